''' <summary>
''' The exercise frequency report (FmRptFrequency): how many times each exercise, or with rptType
''' "T" each education topic, was given in the programs saved from StartDate to EndDate, most
''' given first.
''' </summary>
Public Class rptExerciseFrequency
    Inherits rptReportBase

    ''' <summary>
    ''' Detail is the only section this report adds; it is added to Sections after the page header
    ''' and footer that the base class set up, and its Format event fills one row from DsFrequency.
    ''' </summary>
    Dim WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private TxCriteria As DataDynamics.ActiveReports.TextBox
    Private LbNumber As DataDynamics.ActiveReports.Label
    Private LbName As DataDynamics.ActiveReports.Label
    Private LbTimes As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private TxNumber As DataDynamics.ActiveReports.TextBox
    Private TxName As DataDynamics.ActiveReports.TextBox
    Private TxTimes As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Set in ReportStart from rptType and read by Detail_Format, so the fields filled always match
    ''' the query that was chosen.
    ''' </summary>
    Private Topics As Boolean
    ''' <summary>
    ''' Opened in ReportStart, advanced one row per detail in Detail_Format and closed at ReportEnd.
    ''' </summary>
    Private DsFrequency As CADORecordset

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.TxCriteria = New DataDynamics.ActiveReports.TextBox
        Me.LbNumber = New DataDynamics.ActiveReports.Label
        Me.LbName = New DataDynamics.ActiveReports.Label
        Me.LbTimes = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.TxNumber = New DataDynamics.ActiveReports.TextBox
        Me.TxName = New DataDynamics.ActiveReports.TextBox
        Me.TxTimes = New DataDynamics.ActiveReports.TextBox
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader: under the title, the dates chosen and the columns' headings
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxCriteria, Me.LbNumber, Me.LbName, Me.LbTimes, Me.Line1})
        Me.PageHeader.Height = 0.85!
        Me.TxCriteria.Left = 0.0! : Me.TxCriteria.Top = 0.35! : Me.TxCriteria.Width = 7.5! : Me.TxCriteria.Height = 0.2!
        Me.TxCriteria.Style = "text-align: center"
        Me.LbNumber.Left = 0.0! : Me.LbNumber.Top = 0.6! : Me.LbNumber.Width = 0.7! : Me.LbNumber.Height = 0.2!
        Me.LbNumber.Style = "font-weight: bold"
        Me.LbName.Left = 0.7! : Me.LbName.Top = 0.6! : Me.LbName.Width = 5.5! : Me.LbName.Height = 0.2!
        Me.LbName.Style = "font-weight: bold"
        Me.LbTimes.Left = 6.2! : Me.LbTimes.Top = 0.6! : Me.LbTimes.Width = 1.3! : Me.LbTimes.Height = 0.2!
        Me.LbTimes.Style = "font-weight: bold; text-align: right"
        Me.LbTimes.Text = "Times given"
        Me.Line1.X1 = 0.0! : Me.Line1.Y1 = 0.82! : Me.Line1.X2 = 7.5! : Me.Line1.Y2 = 0.82!
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxNumber, Me.TxName, Me.TxTimes})
        Me.Detail.Height = 0.22!
        Me.Detail.Name = "Detail"
        Me.TxNumber.Left = 0.0! : Me.TxNumber.Top = 0.02! : Me.TxNumber.Width = 0.7! : Me.TxNumber.Height = 0.2!
        Me.TxName.Left = 0.7! : Me.TxName.Top = 0.02! : Me.TxName.Width = 5.5! : Me.TxName.Height = 0.2!
        Me.TxTimes.Left = 6.2! : Me.TxTimes.Top = 0.02! : Me.TxTimes.Width = 1.3! : Me.TxTimes.Height = 0.2!
        Me.TxTimes.Style = "text-align: right"
        Me.Sections.Add(Me.Detail)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private Sub rptExerciseFrequency_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim SQL As String

        ' Any rptType other than "T" gives the exercise frequency.
        Topics = (RptSettings.rptType = "T")
        If Topics Then
            LbTitle.Text = "Education Topic Frequency"
            LbName.Text = "Education topic"
            ' Topic lines of a program are its History_Detail rows with Standard_Flag set.
            SQL = "Select Text_Counter, Description, Count(*) as Times from Standard_Text, History, History_Detail where "
            SQL &= "History_Detail.Exercise_Counter = Standard_Text.Text_Counter and History.History_Key = History_Detail.History_Key "
            ' The two ? markers take, in order, the two dates passed to OpenRecordset below; ties
            ' in the count fall back to the topic description.
            SQL &= "and Standard_Flag <> 0 and [Date] >= ? and [Date] <= ? group by Text_Counter, Description "
            SQL &= "order by Count(*) desc, Description"
        Else
            LbTitle.Text = "Exercise Frequency"
            LbNumber.Text = "No."
            LbName.Text = "Exercise"
            SQL = "Select Exercise.Exercise_Counter, Exercise.Exercise_Code, Exercise_Description, CommonName, Count(*) as Times "
            SQL &= "from Exercise, History, History_Detail where History_Detail.Exercise_Code = Exercise.Exercise_Code and "
            ' The history row must match the exercise on both code and counter, and Standard_Flag
            ' = 0 leaves out the topic lines counted by the other query.
            SQL &= "History_Detail.Exercise_Counter = Exercise.Exercise_Counter and History.History_Key = History_Detail.History_Key "
            SQL &= "and Standard_Flag = 0 and [Date] >= ? and [Date] <= ? "
            SQL &= "group by Exercise.Exercise_Counter, Exercise.Exercise_Code, Exercise_Description, CommonName "
            SQL &= "order by Count(*) desc, Exercise_Description"
        End If
        ' StartDate is cut to midnight, so a program saved at any hour of the first day still
        ' passes the >= test; the end bound comes from DayEnd.
        DsFrequency = OpenRecordset(SQL, RptSettings.StartDate.Date, DayEnd(RptSettings.EndDate))
        TxCriteria.Text = Format(RptSettings.StartDate, "short date") & " to " & Format(RptSettings.EndDate, "short date")
    End Sub

    ''' <summary>
    ''' When no program falls in the range, the first fetch already sees EOF and the report prints
    ''' only its headers.
    ''' </summary>
    Private Sub rptExerciseFrequency_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' The recordset opens on its first row and Detail_Format moves on after each.
        eArgs.EOF = DsFrequency.EOF
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        If Topics Then
            ' Appending "" turns a null Description into an empty string before it is assigned.
            TxName.Text = DsFrequency.Fields("Description").Value & ""
        Else
            ' Only exercises get a number, so in topic mode TxNumber and LbNumber stay empty.
            TxNumber.Text = ExerciseNumber(DsFrequency)
            TxName.Text = ExerciseName(DsFrequency, RptSettings.Common)
        End If
        TxTimes.Text = DsFrequency.Fields("Times").Value
        ' This move is what advances the data; without it FetchData would never see EOF and the
        ' first row would repeat.
        DsFrequency.MoveNext()
    End Sub

    Private Sub rptExerciseFrequency_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        DsFrequency.Close()
    End Sub
End Class
