''' <summary>
''' Lists one client's program entries, each a date and a description, as an unbound ActiveReports
''' subreport. ReportStart copies the client name, date range and issuer from the parent report's
''' settings. The first FetchData builds and opens the query, later calls step the recordset, and
''' reaching its end finishes the report. Detail_Format fills the two text boxes, and ReportEnd
''' closes the recordset.
''' </summary>
Public Class rptSubClientPrograms
    Inherits DataDynamics.ActiveReports.ActiveReport3
    Dim WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private EnDate As DataDynamics.ActiveReports.TextBox
    Private EnProgram As DataDynamics.ActiveReports.TextBox
    Private LastName As String
    Private StartDate As Date
    Private EndDate As Date
    Private IssuedBy As String
    ''' <summary>
    ''' Last date string printed, so Detail_Format can blank a date that repeats.
    ''' </summary>
    Private OldDate As String
    ''' <summary>
    ''' Stays Nothing until the first FetchData, which uses that to know it must open the query.
    ''' </summary>
    Private DsPrograms As CADORecordset

    Public Sub New()
        MyBase.New()

        'This call is required by the Active Reports Designer
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataDynamics.ActiveReports.ActiveReport3))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.EnDate = New DataDynamics.ActiveReports.TextBox
        Me.EnProgram = New DataDynamics.ActiveReports.TextBox
        CType(Me.EnDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnProgram, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.EnDate, Me.EnProgram})
        Me.Detail.Height = 0.21875!
        Me.Detail.Name = "Detail"
        '
        'EnDate
        '
        Me.EnDate.Border.BottomColor = System.Drawing.Color.Black
        Me.EnDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EnDate.Border.LeftColor = System.Drawing.Color.Black
        Me.EnDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EnDate.Border.RightColor = System.Drawing.Color.Black
        Me.EnDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EnDate.Border.TopColor = System.Drawing.Color.Black
        Me.EnDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EnDate.Height = 0.1875!
        Me.EnDate.Left = 0.0!
        Me.EnDate.Name = "EnDate"
        Me.EnDate.Style = ""
        Me.EnDate.Text = "EnDate"
        Me.EnDate.Top = 0.0!
        Me.EnDate.Width = 1.25!
        '
        'EnProgram
        '
        Me.EnProgram.Border.BottomColor = System.Drawing.Color.Black
        Me.EnProgram.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EnProgram.Border.LeftColor = System.Drawing.Color.Black
        Me.EnProgram.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EnProgram.Border.RightColor = System.Drawing.Color.Black
        Me.EnProgram.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EnProgram.Border.TopColor = System.Drawing.Color.Black
        Me.EnProgram.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.EnProgram.Height = 0.1875!
        Me.EnProgram.Left = 1.25!
        Me.EnProgram.Name = "EnProgram"
        Me.EnProgram.Style = ""
        Me.EnProgram.Text = "EnProgram"
        Me.EnProgram.Top = 0.0!
        Me.EnProgram.Width = 5.25!
        '
        'rptSubClientPrograms
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.Detail)
        CType(Me.EnDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnProgram, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        'If we've already had this date, turn it off
        If Format(DsPrograms.Fields(0).Value, "short date") = OldDate Then
            EnDate.Text = ""
        Else
            EnDate.Text = Format(DsPrograms.Fields(0).Value, "short date")
            OldDate = EnDate.Text
        End If
        EnProgram.Text = DsPrograms.Fields(1).Value

    End Sub

    Private Sub rptSubClientPrograms_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        Dim SQL As String
        If DsPrograms Is Nothing Then
            SQL = "Select Date, Exercise_Description from Exercise,History, History_Detail where "
            'standard join to get entire program
            SQL += "History_Detail.Exercise_Code = Exercise.Exercise_Code And "
            SQL += "History_Detail.Exercise_Counter = Exercise.Exercise_Counter And "
            SQL += "History.History_Key = History_Detail.History_Key And Standard_Flag = False And "
            ' Quotes in names are doubled, and dates are written as en-US MM/dd/yyyy inside #
            ' literals whatever the machine culture.
            SQL += "Last_Name = '" & Replace(LastName, "'", "''") & "' and Date >= #" & StartDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "# and Date <= #"
            ' Ending at 11:59:59 PM keeps rows from later in the last day.
            SQL += EndDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & " 11:59:59 PM# "
            If Len(IssuedBy) > 0 Then
                SQL += "and Practitioner_Name = '" & Replace(IssuedBy, "'", "''") & "' "
            End If
            ' The second half adds standard-text rows (Standard_Flag True), joined on Text_Counter
            ' instead of exercise code and counter.
            SQL += "union all Select Date, Description from "
            SQL += "Standard_Text, History, History_Detail where History_Detail.Exercise_Counter = "
            SQL += "Standard_Text.Text_Counter and History.History_Key = History_Detail.History_Key "
            SQL += "and Standard_Flag = True and Standard_Flag = True and Last_Name = '" & Replace(LastName, "'", "''") & "' and Date >= #" & StartDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "# and Date <= #"
            SQL += EndDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & " 11:59:59 PM# "
            If Len(IssuedBy) > 0 Then
                SQL += "and Practitioner_Name = '" & Replace(IssuedBy, "'", "''") & "' "
            End If
            ' Sorting by date, then description, keeps equal dates together, which the blanking in
            ' Detail_Format depends on.
            SQL += "order by 1,2 "
            Try
                DsPrograms = New CADORecordset
                DsPrograms.Open(SQL, DB, "", False)
            Catch
                Debug.WriteLine(Err.Description)
            End Try
        Else
            DsPrograms.MoveNext()
        End If
        ' Setting EOF to True ends the detail rows.
        If DsPrograms.EOF Then
            eArgs.EOF = True
        Else
            eArgs.EOF = False
        End If
    End Sub

    Private Sub rptSubClientPrograms_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The parent must be an rptClientHistory, since its rptSettings supply the filters.
        Dim rpt As rptClientHistory = ParentReport
        LastName = rpt.rptSettings.ClientName
        StartDate = rpt.rptSettings.StartDate
        EndDate = rpt.rptSettings.EndDate
        IssuedBy = rpt.rptSettings.IssuedBy
    End Sub

    Private Sub rptSubClientPrograms_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        DsPrograms.Close()
    End Sub
End Class
