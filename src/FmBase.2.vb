' Declares a Windows Forms form's buttons, list box, check box, tab controls and menu items as
' public WithEvents fields, so that methods with Handles clauses can bind to their events.
Partial Friend Class FmBase
    Inherits System.Windows.Forms.Form

    Public WithEvents PBPrint As System.Windows.Forms.Button
    Public WithEvents PBClear As System.Windows.Forms.Button
    Public WithEvents LBSelect As System.Windows.Forms.ListBox
    Public WithEvents CBPrintBlank As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Typed as CTabControlCustom, unlike TBPage, which uses the standard TabControl.
    ''' </summary>
    Public WithEvents TBMain As CTabControlCustom

    Public WithEvents ABAddExercise As System.Windows.Forms.MenuItem

    Public WithEvents TBPage As System.Windows.Forms.TabControl
    Public WithEvents TBMain2 As CTabControlCustom
    ''' <summary>
    ''' Each numbered menu item is a separate field and raises its own events.
    ''' </summary>
    Public WithEvents ABSearchList0 As System.Windows.Forms.MenuItem
    Public WithEvents ABSearchList1 As System.Windows.Forms.MenuItem
    Public WithEvents ABSearchList2 As System.Windows.Forms.MenuItem
    Public WithEvents ABSearchScreen0 As System.Windows.Forms.MenuItem
    Public WithEvents ABSearchScreen1 As System.Windows.Forms.MenuItem
End Class
