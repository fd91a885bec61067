' Declares the controls of a Windows Forms dialog as fields, along with the form's construction
' and disposal. The constructor calls InitializeComponent, and Dispose releases the shared
' components container only on explicit disposal, then always hands off to the base Form.
Partial Friend Class FmDef
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can attach to this tooltip's events; only
    ''' controls marked WithEvents can be wired that way.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets event handlers in other parts of this partial class bind to these radio
    ''' buttons through Handles clauses.
    ''' </summary>
    Public WithEvents RBPResisted As System.Windows.Forms.RadioButton
    Public WithEvents RBPActive As System.Windows.Forms.RadioButton
    Public WithEvents RBPSensory As System.Windows.Forms.RadioButton
    Public WithEvents RBPMotor As System.Windows.Forms.RadioButton
    Public WithEvents RBPADL As System.Windows.Forms.RadioButton
    Public WithEvents RBPSkills As System.Windows.Forms.RadioButton
    Public WithEvents RBPPositioning As System.Windows.Forms.RadioButton
    Public WithEvents RBPStabilize As System.Windows.Forms.RadioButton
    Public WithEvents RBPIsometric As System.Windows.Forms.RadioButton
    Public WithEvents RBPStretch As System.Windows.Forms.RadioButton
    Public WithEvents RBPPassive As System.Windows.Forms.RadioButton
    Public WithEvents GPediatrics As System.Windows.Forms.GroupBox
    Public WithEvents RBMain As System.Windows.Forms.RadioButton
    Public WithEvents RBPediatrics As System.Windows.Forms.RadioButton
    Public WithEvents GCatagory As System.Windows.Forms.GroupBox
    Public WithEvents CmRate As System.Windows.Forms.ComboBox
    Public WithEvents CmRepetitions As System.Windows.Forms.ComboBox
    Public WithEvents CMHold As System.Windows.Forms.ComboBox
    Public WithEvents CMRest As System.Windows.Forms.ComboBox
    Public WithEvents CmTimes As System.Windows.Forms.ComboBox
    Public WithEvents RBCardioVascular As System.Windows.Forms.RadioButton
    Public WithEvents RBResisted As System.Windows.Forms.RadioButton
    Public WithEvents RBAROM As System.Windows.Forms.RadioButton
    Public WithEvents RBAAROM As System.Windows.Forms.RadioButton
    Public WithEvents RBMobilization As System.Windows.Forms.RadioButton
    Public WithEvents RBStabilization As System.Windows.Forms.RadioButton
    Public WithEvents RBPROM As System.Windows.Forms.RadioButton
    Public WithEvents RBIsometrics As System.Windows.Forms.RadioButton
    Public WithEvents RBStretch As System.Windows.Forms.RadioButton
    Public WithEvents GMain As System.Windows.Forms.GroupBox
    Public WithEvents CBRate As System.Windows.Forms.CheckBox
    Public WithEvents CBHold As System.Windows.Forms.CheckBox
    Public WithEvents CBRest As System.Windows.Forms.CheckBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    ''' <summary>
    ''' Friend rather than Public, so unlike the other controls this button is reachable only from
    ''' inside the same assembly.
    ''' </summary>
    Friend WithEvents PBSave As System.Windows.Forms.Button
    Public WithEvents EnRest As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' InitializeComponent must run before any code reads these control fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only when Dispose is called explicitly; the components container is
        ' released only in that case, not during finalization.
        If Disposing Then
            ' Guards against the case where no component was ever added to the container.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in every case, so the base Form always gets to release its own resources.
        MyBase.Dispose(Disposing)
    End Sub
End Class
