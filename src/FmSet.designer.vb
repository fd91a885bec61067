Partial Class FmSet
    Inherits System.Windows.Forms.Form

    Friend WithEvents RBNoServer As System.Windows.Forms.RadioButton
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RBServer As System.Windows.Forms.RadioButton
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents CBSend As System.Windows.Forms.CheckBox
    Public WithEvents EnCCAddress As System.Windows.Forms.TextBox
    Public WithEvents LCC As System.Windows.Forms.Label
    Public WithEvents GServer As System.Windows.Forms.GroupBox
    Public WithEvents CBAuth As System.Windows.Forms.CheckBox
    Public WithEvents EnPassword As System.Windows.Forms.TextBox
    Public WithEvents EnUser As System.Windows.Forms.TextBox
    Public WithEvents EnServer As System.Windows.Forms.TextBox
    Public WithEvents LPassword As System.Windows.Forms.Label
    Public WithEvents LUser As System.Windows.Forms.Label
    Public WithEvents LServer As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents CBNoHelpTip As System.Windows.Forms.CheckBox
    Public WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents RBTabPicName As System.Windows.Forms.RadioButton
    Friend WithEvents RBTabList As System.Windows.Forms.RadioButton
    Friend WithEvents RBTabPic As System.Windows.Forms.RadioButton
    Public WithEvents CBVideo As System.Windows.Forms.CheckBox
    Public WithEvents PBVideo As System.Windows.Forms.Button
    Public WithEvents CBMultiline As System.Windows.Forms.CheckBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CBHL7 As System.Windows.Forms.CheckBox
    Public WithEvents EnPDFDirectory As System.Windows.Forms.TextBox
    Friend WithEvents CBSavePDF As System.Windows.Forms.CheckBox
    Friend WithEvents CBClipboard As System.Windows.Forms.CheckBox
    Public WithEvents EnHL7 As System.Windows.Forms.TextBox
End Class
