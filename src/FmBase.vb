' Declares the common Form that the application's other windows build on, holding references to
' its menus, context menu, toolbar buttons, check boxes, labels, combo box and image viewer, along
' with state fields for tab and picture helpers, two exercise lists, a client id and a logout
' flag. The constructor runs InitializeComponent to build the controls. Dispose releases the
' component container before passing control to the base Form.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CustomLists


Partial Friend Class FmBase
    Inherits System.Windows.Forms.Form

    'This class is the base form for everything else
    'that makes up this application

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 and MainMenu1 are declared without WithEvents, so no Handles clause can bind to
    ''' their events; a handler for them has to be attached with AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' WithEvents lets methods attach to these items with Handles clauses, and assigning a new
    ''' object to such a field unhooks the old object's handlers and hooks up the new one's.
    ''' </summary>
    Public WithEvents ABClear As System.Windows.Forms.MenuItem
    Public WithEvents ABSetup As System.Windows.Forms.MenuItem
    Public WithEvents ABHolder As System.Windows.Forms.MenuItem
    Public WithEvents ABBackup As System.Windows.Forms.MenuItem
    Public WithEvents ABRestore As System.Windows.Forms.MenuItem
    Public WithEvents ABHolder1 As System.Windows.Forms.MenuItem
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents LSelected As System.Windows.Forms.Label
    Friend WithEvents ImPic As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents ABMaintainTabs As System.Windows.Forms.MenuItem
    Friend WithEvents PLine As System.Windows.Forms.Panel
    Friend WithEvents CBAnatomical As System.Windows.Forms.CheckBox
    Friend WithEvents LSearchOptions As System.Windows.Forms.Label
    Friend WithEvents CBPics As System.Windows.Forms.CheckBox
    Friend WithEvents CBCommon As System.Windows.Forms.CheckBox
    Friend WithEvents CBPicNames As System.Windows.Forms.CheckBox
    Friend WithEvents CBList As System.Windows.Forms.CheckBox
    Friend WithEvents CBTabs As System.Windows.Forms.CheckBox
    Friend WithEvents CBVisual As System.Windows.Forms.CheckBox
    Friend WithEvents LSearch As System.Windows.Forms.Label
    Friend WithEvents TBarMain As System.Windows.Forms.ToolBar
    Friend WithEvents MMSelect As System.Windows.Forms.ContextMenu
    Friend WithEvents ABWarmup As System.Windows.Forms.MenuItem
    Friend WithEvents ABWorkout As System.Windows.Forms.MenuItem
    Friend WithEvents ABCoolDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents ABViewEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ABRemove As System.Windows.Forms.MenuItem
    Friend WithEvents ABMoveUp As System.Windows.Forms.MenuItem
    Friend WithEvents ABMoveDown As System.Windows.Forms.MenuItem
    Friend WithEvents CmPerPage As System.Windows.Forms.ComboBox
    Friend WithEvents ABHolder7 As System.Windows.Forms.MenuItem
    Friend WithEvents ABPrintManual As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ToolBarButton raises no click event of its own, so a click on any of these buttons arrives
    ''' through TBarMain's ButtonClick event, whose argument identifies the button.
    ''' </summary>
    Friend WithEvents BBClear As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBSettings As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBAddExercise As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBAddProtocol As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBAddTopic As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBLastProgram As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBClientReport As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBProtocolReport As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBExerciseReport As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBStaff As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBLists As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBArchive As System.Windows.Forms.ToolBarButton
    Friend WithEvents BBRestoreExercise As System.Windows.Forms.ToolBarButton
    Friend WithEvents ABTutSet2 As System.Windows.Forms.MenuItem
    Friend WithEvents ABChooseFacility As System.Windows.Forms.MenuItem
    Friend WithEvents ABChooseFacilityLine As System.Windows.Forms.MenuItem
    Friend WithEvents ABTabsLine As System.Windows.Forms.MenuItem

    'This field is used by other objects in the application to determine
    'if a form is initializing or loading up for the first time.
    'When composite forms are being loaded sequentially, you will want to 
    'avoid calling an object's Click or Change events; however you may want to call that
    'object's functionality (methods).  This field allows you avoid running unnecessary code
    Public IsInitializing As Boolean = True

    ''' <summary>
    ''' Both fields have the type CTabs, so the form can hold two independent instances; the first
    ''' field has the same name as its type.
    ''' </summary>
    Friend CTabs As CTabs
    Friend CTabs2 As CTabs
    Friend CPicSelect As CPicSelect
    Public Exercises As CExercises
    Public LastExercises As CExercises

    ''' <summary>
    ''' Starts at 0 on every new form, and because it is Public, any code in the assembly can change
    ''' it.
    ''' </summary>
    Public ClientId As Integer = 0
    ''' <summary>
    ''' Private and starts False, so only FmBase's own code can change it.
    ''' </summary>
    Private Logout As Boolean = False

    ''' <summary>
    ''' Private and not WithEvents, unlike the other menu items, so its clicks reach a handler only
    ''' through AddHandler.
    ''' </summary>
    Private ABUser As MenuItem

    ''' <summary>
    ''' Control fields hold Nothing until InitializeComponent assigns them, so this call must run
    ''' before any code touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposing is True for an explicit Dispose call and False during finalization, when managed
    ''' objects must not be touched.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                ' The container is Nothing if no component was ever added to it, and this check
                ' prevents a NullReferenceException in that case.
                components.Dispose()
            End If
        End If
        ' Runs for both flag values, so the base Form always frees its own handle and child
        ' controls, after the container has been released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
