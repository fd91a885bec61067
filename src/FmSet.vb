' Settings form split across tab pages for general, reports, facility, email, master, exercise,
' security, margins and documentation options, with check boxes, radio buttons, numeric up-downs,
' a user list and network controls. The constructor builds the controls through
' InitializeComponent, and Dispose releases the shared components container before handing off to
' the base form. A few Boolean flags and a tab page reference hold form state between event
' handlers.
Partial Friend Class FmSet
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The tab pages are declared without WithEvents, so their events cannot be wired with Handles
    ''' clauses and would need AddHandler instead.
    ''' </summary>
    Friend TPGeneral As CTabControlCustom.custom_TabPage
    Public WithEvents CBTips As System.Windows.Forms.CheckBox
    Public WithEvents CBBubble As System.Windows.Forms.CheckBox
    Public WithEvents PBExerPro As System.Windows.Forms.Button
    Public WithEvents GNetwork As System.Windows.Forms.GroupBox
    Public WithEvents LNetworkCopies As System.Windows.Forms.Label
    Friend TPReports As CTabControlCustom.custom_TabPage
    Friend TPFacility As CTabControlCustom.custom_TabPage
    Friend TPEmail As CTabControlCustom.custom_TabPage
    Friend TPMaster As CTabControlCustom.custom_TabPage
    Public WithEvents EnOffice As System.Windows.Forms.TextBox
    Public WithEvents LOffice As System.Windows.Forms.Label
    Friend TPExercise As CTabControlCustom.custom_TabPage
    Friend WithEvents EnRepetitions As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnSets As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RBExercise4 As System.Windows.Forms.RadioButton
    Friend WithEvents RBExercise9 As System.Windows.Forms.RadioButton
    Friend WithEvents RBExercise24 As System.Windows.Forms.RadioButton
    Friend WithEvents RBNone As System.Windows.Forms.RadioButton
    Friend WithEvents RBAerobics As System.Windows.Forms.RadioButton
    Friend WithEvents RBExercise12 As System.Windows.Forms.RadioButton
    Friend WithEvents RBExercise6 As System.Windows.Forms.RadioButton
    Friend WithEvents RBExercise3 As System.Windows.Forms.RadioButton
    Friend WithEvents RBExercise2 As System.Windows.Forms.RadioButton
    Friend WithEvents RBExercise1 As System.Windows.Forms.RadioButton
    Friend WithEvents GReports As System.Windows.Forms.GroupBox
    Friend WithEvents CBCover As System.Windows.Forms.CheckBox
    Friend WithEvents CBSite As System.Windows.Forms.CheckBox
    Friend WithEvents CBWorkoutBlank As System.Windows.Forms.CheckBox
    Friend WithEvents CBWorkout As System.Windows.Forms.CheckBox
    Friend WithEvents CBChart As System.Windows.Forms.CheckBox
    Friend WithEvents CBChartPic As System.Windows.Forms.CheckBox
    Friend WithEvents CBDateGrid As System.Windows.Forms.CheckBox
    Friend WithEvents CBRest As System.Windows.Forms.CheckBox
    Friend TPSecurity As CTabControlCustom.custom_TabPage
    Friend WithEvents GUsers As System.Windows.Forms.GroupBox
    Friend WithEvents LBUsers As System.Windows.Forms.ListBox
    Friend WithEvents PBDeleteUser As System.Windows.Forms.Button
    Friend WithEvents EnTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents CBSubLines As System.Windows.Forms.CheckBox
    Friend WithEvents CBPrintDialog As System.Windows.Forms.CheckBox
    Friend WithEvents CBTimeComment As System.Windows.Forms.CheckBox
    Friend WithEvents EnBackupDays As System.Windows.Forms.NumericUpDown
    Friend TPMargins As CTabControlCustom.custom_TabPage
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents CBWorkoutBPM As System.Windows.Forms.CheckBox
    Friend TPDocumentation As CTabControlCustom.custom_TabPage
    ''' <summary>
    ''' Public so code outside the form can read or set it; it starts False for each new instance.
    ''' </summary>
    Public MailSet As Boolean = False
    ''' <summary>
    ''' Class-level Dim fields are private to the form; this flag starts True while the next one
    ''' starts False.
    ''' </summary>
    Dim LoadFlag As Boolean = True
    Dim SkipFlag As Boolean = False
    ''' <summary>
    ''' Holds a tab page reference, which is Nothing until code assigns one.
    ''' </summary>
    Dim TP As TabPage

    ''' <summary>
    ''' The base Form must be constructed first, because InitializeComponent creates controls and
    ''' adds them to it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposing is True when Dispose is called explicitly and False when called from the
    ''' finalizer, where managed objects must not be touched.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' The container can be Nothing when no component needed one, so it is checked before
            ' being disposed.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Always runs, in either mode, so the base form can release its window handle and child
        ' controls.
        MyBase.Dispose(Disposing)
    End Sub
End Class
