''' <summary>
''' Loads the report returned by RptSettings.GetReport into the viewer VR, so RptSettings must be
''' assigned before the form loads. In demo mode, toolbar tools 2 and 4 are hidden and disabled, and
''' clicking them shows a message naming the supplier instead. Outside demo mode, clicking tool 2
''' when the owner form is named FmPrint prints the exercise topics, clears CancelFlag and closes
''' the form.
''' </summary>
Public Class FmPreview
    Public RptSettings As CRptSettings

#Region " Declarations "
    ''' <summary>
    ''' Stays True unless the FmPrint print path runs before Close, so True means the form closed
    ''' without printing.
    ''' </summary>
    Public CancelFlag As Boolean = True
#End Region

#Region " Constructor "
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

#Region " Procedures "
    Private Sub FmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Icon = FBase.Icon
        Dim RP As DataDynamics.ActiveReports.ActiveReport3 = RptSettings.GetReport
        VR.Document = RP.Document
        If Security.Demo Then
            VR.Toolbar.Tools.Item(2).Visible = False
            VR.Toolbar.Tools.Item(4).Visible = False
            VR.Toolbar.Tools.Item(2).Enabled = False
            VR.Toolbar.Tools.Item(4).Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub VR_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles VR.ToolClick
        ' The demo checks come first, so in demo mode tool 2 shows the message and never reaches
        ' the print branch.
        If Security.Demo And e.Tool.Id = 2 Then
            MsgBox("Handouts may not be printed while running the demo. Please call " & GetReg("Supplier", "Sample Supplier Co.") & " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", , Security.Title)
        ElseIf Security.Demo And e.Tool.Id = 4 Then
            MsgBox("Handouts may not be copied while running the demo. Please call " & GetReg("Supplier", "Sample Supplier Co.") & " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", , Security.Title)
        ElseIf e.Tool.Id = 2 And Me.Owner.Name = "FmPrint" Then
            RptSettings.Exercises.PrintTopics(TX)
            CancelFlag = False
            Close()
        End If
    End Sub
#End Region

End Class
