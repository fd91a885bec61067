Partial Class FmView
    Inherits System.Windows.Forms.Form

    Public WithEvents PBDelete As System.Windows.Forms.Button
    Public WithEvents PBCopy As System.Windows.Forms.Button
    Public WithEvents PBModify As System.Windows.Forms.Button
    Public WithEvents PBCriteria As System.Windows.Forms.Button
    Public WithEvents PBRestore As System.Windows.Forms.Button
    Public WithEvents PBSave As System.Windows.Forms.Button
    Friend WithEvents PBHelp As System.Windows.Forms.Button
    Friend WithEvents EnSpecial As Keyoti.RapidSpell.AYTTextBox
    Friend WithEvents Spell As Keyoti.RapidSpell.RapidSpellAsYouType
    Friend WithEvents EnText As Keyoti.RapidSpell.AYTTextBox
    Public WithEvents PBPyramids As System.Windows.Forms.Button
    Public WithEvents PBRemovePyramids As System.Windows.Forms.Button
    Public WithEvents LPyramids1 As System.Windows.Forms.Label
    Public WithEvents LPyramids2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
