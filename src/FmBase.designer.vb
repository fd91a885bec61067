Partial Class FmBase
    Inherits System.Windows.Forms.Form
    Friend WithEvents ABNewTab As System.Windows.Forms.MenuItem
    Public WithEvents ABAdmin As System.Windows.Forms.MenuItem
    Friend WithEvents GPicHolder As System.Windows.Forms.GroupBox
    Public WithEvents PBDown As System.Windows.Forms.Button
    Public WithEvents PBUp As System.Windows.Forms.Button
    Public WithEvents PBDelete As System.Windows.Forms.Button
    Public WithEvents PBEdit As System.Windows.Forms.Button

#Region " Windows Form Designer generated code "


    Public WithEvents ABExit As System.Windows.Forms.MenuItem
    Public WithEvents ABRegister As System.Windows.Forms.MenuItem
    Public WithEvents ABFile As System.Windows.Forms.MenuItem
    Public WithEvents _ABSearchName_0 As System.Windows.Forms.MenuItem
    Public WithEvents _ABSearchName_1 As System.Windows.Forms.MenuItem
    Public WithEvents ABHolder2 As System.Windows.Forms.MenuItem
    Public WithEvents ABHolder3 As System.Windows.Forms.MenuItem
    Public WithEvents ABSearch As System.Windows.Forms.MenuItem
    Public WithEvents ABNewProtocol As System.Windows.Forms.MenuItem
    Public WithEvents ABNewPatEd As System.Windows.Forms.MenuItem
    Public WithEvents ABTranslate As System.Windows.Forms.MenuItem
    Public WithEvents ABStatistics As System.Windows.Forms.MenuItem
    Public WithEvents ABAdd As System.Windows.Forms.MenuItem
    Public WithEvents ABLastProgram As System.Windows.Forms.MenuItem
    Public WithEvents ABSearchProgram As System.Windows.Forms.MenuItem
    Public WithEvents ABPatient As System.Windows.Forms.MenuItem
    Public WithEvents ABExerPat As System.Windows.Forms.MenuItem
    Public WithEvents ABProtocolSum As System.Windows.Forms.MenuItem
    Public WithEvents ABExerSumm As System.Windows.Forms.MenuItem
    Public WithEvents ABReports As System.Windows.Forms.MenuItem
    Public WithEvents ABClinic As System.Windows.Forms.MenuItem
    Public WithEvents ABProfessional As System.Windows.Forms.MenuItem
    Public WithEvents ABBioEx As System.Windows.Forms.MenuItem
    Public WithEvents ABHolder4 As System.Windows.Forms.MenuItem
    Public WithEvents ABFacility As System.Windows.Forms.MenuItem
    Public WithEvents ABMatrix As System.Windows.Forms.MenuItem
    Public WithEvents ABMaintPract As System.Windows.Forms.MenuItem
    Public WithEvents ABLists As System.Windows.Forms.MenuItem
    Public WithEvents ABPatientHistory As System.Windows.Forms.MenuItem
    Public WithEvents ABRestoreExer As System.Windows.Forms.MenuItem
    Public WithEvents ABRestoreProt As System.Windows.Forms.MenuItem
    Public WithEvents ABExerciseDefaults As System.Windows.Forms.MenuItem
    Public WithEvents ABHelpContents As System.Windows.Forms.MenuItem
    Public WithEvents ABHelpQuestions As System.Windows.Forms.MenuItem
    Public WithEvents ABHolder5 As System.Windows.Forms.MenuItem
    Public WithEvents ABTutorial As System.Windows.Forms.MenuItem
    Public WithEvents ABVideo As System.Windows.Forms.MenuItem
    Public WithEvents ABHolder6 As System.Windows.Forms.MenuItem
    Public WithEvents ABHelpAbout As System.Windows.Forms.MenuItem
    Public WithEvents ABHelp As System.Windows.Forms.MenuItem
#End Region

End Class
