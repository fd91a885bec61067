' Declares a window form's controls, a set of public Boolean flags, text fields and private state
' such as an exercise object and a recordset. The constructor builds the controls, and disposal
' frees the component container before the base form cleans up. Because the flags and text fields
' are public, other code can set or read them on an instance; every flag starts as False.
Imports Leadtools.WinForms

Partial Friend Class FmView
	Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 lacks WithEvents, so no Handles clause can bind to its events, while the WithEvents
    ''' controls below can have handlers attached that way.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents EnUse As System.Windows.Forms.TextBox
    Public WithEvents CmRate As System.Windows.Forms.ComboBox
    Public WithEvents EnEnglishSpecial As System.Windows.Forms.TextBox
    Public WithEvents EnEnglishText As System.Windows.Forms.TextBox
    Public WithEvents CMLanguage As System.Windows.Forms.ComboBox
    Public WithEvents CmTimes As System.Windows.Forms.ComboBox
    Public WithEvents FOptions As System.Windows.Forms.GroupBox
    Public WithEvents CmRepetitions As System.Windows.Forms.ComboBox
    Public WithEvents CmWeight As System.Windows.Forms.ComboBox
    Public WithEvents CmHold As System.Windows.Forms.ComboBox
    Public WithEvents CmRest As System.Windows.Forms.ComboBox
    Public WithEvents PBBack As System.Windows.Forms.Button
    Public WithEvents CBRate As System.Windows.Forms.CheckBox
    Public WithEvents PBNext As System.Windows.Forms.Button
    Public WithEvents CBUse As System.Windows.Forms.CheckBox
    Public WithEvents CBHold As System.Windows.Forms.CheckBox
    Public WithEvents CBRest As System.Windows.Forms.CheckBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents LExerciseNumber As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Line1 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' These controls are Friend rather than Public, so only code in the same assembly can reach
    ''' them directly.
    ''' </summary>
    Friend WithEvents EnRest As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnHold As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnRate2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnSets As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnRepetitions As System.Windows.Forms.NumericUpDown
    Friend WithEvents LNoPicture As System.Windows.Forms.Label
    Friend WithEvents ExPicture As Leadtools.WinForms.RasterImageViewer
    Public WithEvents PBOk As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' These initializers run during construction, so each new form starts with all flags False
    ''' whatever a previous instance held.
    ''' </summary>
    Public TranslateFlag As Boolean = False
    Public AddFlag As Boolean = False
    Public ForceSaveFlag As Boolean = False
    Public DeleteFlag As Boolean = False
    Public CancelFlag As Boolean = False
    Public IsProtocol As Boolean = False
    Public ReviewFlag As Boolean = False
    Public TranslateReviewFlag As Boolean = False
    Public ExerciseText As String
    Public SpecialText As String
    Private Changed As Double
    Public Exercise As CExercise
    Private DsTranslate As CADORecordset
    Private StartLanguage As Short = -1

    ''' <summary>
    ''' InitializeComponent must run first, because until it does, every control field above is
    ''' still Nothing and any access would fail.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only an explicit dispose call, with Disposing True, releases the container; the Nothing
        ' check covers a form whose container was never created.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs whether or not Disposing is True, so the form's own resources are
        ' always released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
