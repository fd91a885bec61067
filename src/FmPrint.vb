' Declares the state and controls of a Windows Forms dialog built by the designer. The controls
' are checkboxes grouped in boxes, a date picker, a numeric spinner, radio buttons, a language
' list, text boxes, custom tab pages, and print, email, preview, save, cancel and help buttons.
' Public fields let a caller set values before the form is shown. Private fields hold a data table
' and flags that start at fixed values.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports MailBee.SmtpMail
Imports MailBee.Mime

Partial Friend Class FmPrint
	Inherits System.Windows.Forms.Form
	
	
	Public Exercises As CExercises
	''' <summary>
	''' Public fields with defaults, so a caller that sets none of them gets False and zeros.
	''' </summary>
	Public PrintBlank As Boolean = False
	Public ToPage As Short = 0
	Public ClientId As Integer = 0
	''' <summary>
	''' Created here, so the table is an empty object rather than Nothing from construction on.
	''' </summary>
	Private GridData As System.Data.DataTable = New System.Data.DataTable()
	''' <summary>
	''' Both flags start at -1 rather than zero, which lets code tell an untouched flag from a
	''' zeroed one.
	''' </summary>
	Private LoadFlag As Short = -1
	Private LoadFlag2 As Short = -1
	Private CancelTab As Boolean = False

#Region " Windows Form Designer Definitions "
	''' <summary>
	''' InitializeComponent must run before any control field is used, because until then each
	''' control field is Nothing.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so the contained components are
        ' released only then and not during finalization.
        If Disposing Then
            If Not components Is Nothing Then
                components.dispose()
            End If
        End If
        ' The base form is disposed in both cases, whatever the value of Disposing.
        MyBase.Dispose(Disposing)
    End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents EnChartComment As System.Windows.Forms.TextBox
    Public WithEvents EnComment As System.Windows.Forms.TextBox
    Public WithEvents CMLanguage As System.Windows.Forms.ComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents LIssuedBy As System.Windows.Forms.Label
    Public WithEvents LLanguage As System.Windows.Forms.Label
    Public WithEvents PBPrint As System.Windows.Forms.Button
    Public WithEvents PBEmail As System.Windows.Forms.Button
	Public WithEvents PBPreview As System.Windows.Forms.Button
    Public WithEvents PBSave As System.Windows.Forms.Button
	Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GReports As System.Windows.Forms.GroupBox
	Friend WithEvents CBExercise1 As System.Windows.Forms.CheckBox
	Friend WithEvents CBExercise3 As System.Windows.Forms.CheckBox
	Friend WithEvents CBExercise6 As System.Windows.Forms.CheckBox
	Friend WithEvents CBExercise9 As System.Windows.Forms.CheckBox
	Friend WithEvents CBExercise12 As System.Windows.Forms.CheckBox
	Friend WithEvents CBDateGrid As System.Windows.Forms.CheckBox
	Friend WithEvents CBChartPic As System.Windows.Forms.CheckBox
	Friend WithEvents CBChart As System.Windows.Forms.CheckBox
	Friend WithEvents CBWorkout As System.Windows.Forms.CheckBox
	Friend WithEvents CBWorkoutBlank As System.Windows.Forms.CheckBox
	Friend WithEvents CBSite As System.Windows.Forms.CheckBox
	Friend WithEvents CBCover As System.Windows.Forms.CheckBox
	Friend WithEvents GOptions As System.Windows.Forms.GroupBox
	Friend WithEvents CBCommon As System.Windows.Forms.CheckBox
	Friend WithEvents EnGridDate As System.Windows.Forms.DateTimePicker
    Public WithEvents LGridStartDate As System.Windows.Forms.Label
	Friend WithEvents EnGridDays As System.Windows.Forms.NumericUpDown
    Public WithEvents LGridDays As System.Windows.Forms.Label
	Friend WithEvents GPictures As System.Windows.Forms.GroupBox
	Friend WithEvents RBLeft As System.Windows.Forms.RadioButton
	Friend WithEvents RBRight As System.Windows.Forms.RadioButton
    Public WithEvents CBTitles As System.Windows.Forms.CheckBox
    Friend WithEvents CBNumber As System.Windows.Forms.CheckBox
    Public WithEvents CBBlanks As System.Windows.Forms.CheckBox
    Public WithEvents CBDates As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Declared without WithEvents, so Handles clauses cannot bind to these pages' events; handlers
    ''' would have to be attached with AddHandler.
    ''' </summary>
    Friend TPWarmUp As CTabControlCustom.custom_TabPage
    Friend TPWorkout As CTabControlCustom.custom_TabPage
    Friend TPCoolDown As CTabControlCustom.custom_TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

#End Region


End Class
