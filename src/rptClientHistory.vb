''' <summary>
''' The client history report (FmPat): the programs given from StartDate to EndDate, listed by
''' rptSubClientPrograms, for the one client in ClientName or, when it is empty, for each client
''' in turn (of the staff member in IssuedBy, when given).
''' </summary>
Public Class rptClientHistory
    Inherits rptReportBase
    ' rptSubClientPrograms reads ClientName, StartDate, EndDate and IssuedBy from RptSettings.

    Dim WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private TxCriteria As DataDynamics.ActiveReports.TextBox
    Private LbDate As DataDynamics.ActiveReports.Label
    Private LbProgram As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private TxClient As DataDynamics.ActiveReports.TextBox
    Private SubPrograms As DataDynamics.ActiveReports.SubReport
    Private Clients As New List(Of String)
    Private ClientIndex As Integer = -1
    Private ClientName As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.TxCriteria = New DataDynamics.ActiveReports.TextBox
        Me.LbDate = New DataDynamics.ActiveReports.Label
        Me.LbProgram = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.TxClient = New DataDynamics.ActiveReports.TextBox
        Me.SubPrograms = New DataDynamics.ActiveReports.SubReport
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader: under the title, the choices and the columns' headings
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxCriteria, Me.LbDate, Me.LbProgram, Me.Line1})
        Me.PageHeader.Height = 1.05!
        Me.LbTitle.Text = "Client History Report"
        Me.TxCriteria.Left = 0.0! : Me.TxCriteria.Top = 0.35! : Me.TxCriteria.Width = 7.5! : Me.TxCriteria.Height = 0.4!
        Me.TxCriteria.Style = "text-align: center"
        Me.LbDate.Left = 0.0! : Me.LbDate.Top = 0.8! : Me.LbDate.Width = 1.25! : Me.LbDate.Height = 0.2!
        Me.LbDate.Style = "font-weight: bold"
        Me.LbDate.Text = "Date"
        Me.LbProgram.Left = 1.25! : Me.LbProgram.Top = 0.8! : Me.LbProgram.Width = 5.25! : Me.LbProgram.Height = 0.2!
        Me.LbProgram.Style = "font-weight: bold"
        Me.LbProgram.Text = "Exercise / Topic"
        Me.Line1.X1 = 0.0! : Me.Line1.Y1 = 1.02! : Me.Line1.X2 = 7.5! : Me.Line1.Y2 = 1.02!
        '
        'Detail: a client's name over the rows rptSubClientPrograms lists for that client
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxClient, Me.SubPrograms})
        Me.Detail.Height = 0.3!
        Me.Detail.Name = "Detail"
        Me.TxClient.Left = 0.0! : Me.TxClient.Top = 0.05! : Me.TxClient.Width = 7.5! : Me.TxClient.Height = 0.2!
        Me.TxClient.Style = "font-weight: bold"
        Me.SubPrograms.Left = 0.0! : Me.SubPrograms.Top = 0.25! : Me.SubPrograms.Width = 7.5! : Me.SubPrograms.Height = 0.0!
        Me.Sections.Add(Me.Detail)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private Sub rptClientHistory_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim RS As CADORecordset
        Dim SQL As String
        Dim Values As List(Of Object)

        ClientName = RptSettings.ClientName
        If Len(ClientName) > 0 Then
            ' One client: the header names it, so the detail prints no name over its rows.
            Clients.Add(ClientName)
            TxClient.Visible = False
            SubPrograms.Top = 0.0!
            TxCriteria.Text = "Client: " & ClientName
        Else
            Values = New List(Of Object) From {RptSettings.StartDate.Date, DayEnd(RptSettings.EndDate)}
            SQL = "Select distinct Last_Name from History where [Date] >= ? and [Date] <= ? "
            If Len(RptSettings.IssuedBy) > 0 Then
                SQL &= "and Practitioner_Name = ? "
                Values.Add(RptSettings.IssuedBy)
            End If
            RS = OpenRecordset(SQL & "order by Last_Name", Values.ToArray())
            Do While Not RS.EOF
                Clients.Add(RS.Fields(0).Value & "")
                RS.MoveNext()
            Loop
            RS.Close()
            TxCriteria.Text = "All clients"
        End If
        If Len(RptSettings.IssuedBy) > 0 Then TxCriteria.Text &= "     Staff: " & RptSettings.IssuedBy
        TxCriteria.Text &= vbCrLf & Format(RptSettings.StartDate, "short date") & " to " & Format(RptSettings.EndDate, "short date")
    End Sub

    Private Sub rptClientHistory_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ClientIndex += 1
        eArgs.EOF = ClientIndex >= Clients.Count
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The sub-report reads the client from RptSettings, and a report runs only once, so each
        ' client gets a new one.
        TxClient.Text = Clients(ClientIndex)
        RptSettings.ClientName = Clients(ClientIndex)
        SubPrograms.Report = New rptSubClientPrograms
    End Sub

    Private Sub rptClientHistory_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        RptSettings.ClientName = ClientName
    End Sub
End Class
