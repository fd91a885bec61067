''' <summary>
''' The activity log (FmActivity): the audit entries (ClientHistory) from StartDate to EndDate,
''' newest first as FmActivity lists them; a UserId given narrows them to that user, or, when it
''' is a number, to that facility's entries.
''' </summary>
Public Class rptActivity
    Inherits rptReportBase

    Dim WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private TxCriteria As DataDynamics.ActiveReports.TextBox
    Private LbUser As DataDynamics.ActiveReports.Label
    Private LbDate As DataDynamics.ActiveReports.Label
    Private LbDescription As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private TxUser As DataDynamics.ActiveReports.TextBox
    Private TxDate As DataDynamics.ActiveReports.TextBox
    Private TxDescription As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Opened in ReportStart, read and advanced by Detail_Format, and closed in ReportEnd.
    ''' </summary>
    Private DsActivity As CADORecordset

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.TxCriteria = New DataDynamics.ActiveReports.TextBox
        Me.LbUser = New DataDynamics.ActiveReports.Label
        Me.LbDate = New DataDynamics.ActiveReports.Label
        Me.LbDescription = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.TxUser = New DataDynamics.ActiveReports.TextBox
        Me.TxDate = New DataDynamics.ActiveReports.TextBox
        Me.TxDescription = New DataDynamics.ActiveReports.TextBox
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader: under the title, the dates and user chosen and the columns' headings
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxCriteria, Me.LbUser, Me.LbDate, Me.LbDescription, Me.Line1})
        Me.PageHeader.Height = 0.85!
        Me.LbTitle.Text = "Activity Log"
        Me.TxCriteria.Left = 0.0! : Me.TxCriteria.Top = 0.35! : Me.TxCriteria.Width = 7.5! : Me.TxCriteria.Height = 0.2!
        Me.TxCriteria.Style = "text-align: center"
        Me.LbUser.Left = 0.0! : Me.LbUser.Top = 0.6! : Me.LbUser.Width = 1.6! : Me.LbUser.Height = 0.2!
        Me.LbUser.Style = "font-weight: bold"
        Me.LbUser.Text = "User"
        Me.LbDate.Left = 1.6! : Me.LbDate.Top = 0.6! : Me.LbDate.Width = 1.7! : Me.LbDate.Height = 0.2!
        Me.LbDate.Style = "font-weight: bold"
        Me.LbDate.Text = "Date"
        Me.LbDescription.Left = 3.3! : Me.LbDescription.Top = 0.6! : Me.LbDescription.Width = 4.2! : Me.LbDescription.Height = 0.2!
        Me.LbDescription.Style = "font-weight: bold"
        Me.LbDescription.Text = "Activity"
        Me.Line1.X1 = 0.0! : Me.Line1.Y1 = 0.82! : Me.Line1.X2 = 7.5! : Me.Line1.Y2 = 0.82!
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxUser, Me.TxDate, Me.TxDescription})
        Me.Detail.Height = 0.22!
        Me.Detail.Name = "Detail"
        Me.TxUser.Left = 0.0! : Me.TxUser.Top = 0.02! : Me.TxUser.Width = 1.55! : Me.TxUser.Height = 0.2!
        Me.TxDate.Left = 1.6! : Me.TxDate.Top = 0.02! : Me.TxDate.Width = 1.7! : Me.TxDate.Height = 0.2!
        Me.TxDescription.Left = 3.3! : Me.TxDescription.Top = 0.02! : Me.TxDescription.Width = 4.2! : Me.TxDescription.Height = 0.2!
        Me.Sections.Add(Me.Detail)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private Sub rptActivity_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim SQL As String = "Select UserId, CreateDate, Description from ClientHistory where CreateDate >= ? and CreateDate <= ? "
        Dim UserId As String = Trim(RptSettings.UserId)

        TxCriteria.Text = Format(RptSettings.StartDate, "short date") & " to " & Format(RptSettings.EndDate, "short date")
        ' With no UserId, the entries of every user and facility are listed.
        If Len(UserId) = 0 Then
            ' DayEnd turns the end date into its last second, so entries made late on EndDate are
            ' still in range. The start is taken from midnight of StartDate.
            DsActivity = OpenRecordset(SQL & "order by CreateDate DESC", RptSettings.StartDate.Date, DayEnd(RptSettings.EndDate))
        Else
            ' As FmActivity asks: a number is a facility, other text a user id.
            If IsNumber(UserId) Then
                ' The filter is added after the two date bounds, so UserId is passed third and
                ' binds to this last "?".
                SQL &= "and Office_Code = ? "
                ' The header then shows the facility or user after the dates.
                TxCriteria.Text &= "     Facility: " & UserId
            Else
                SQL &= "and UserId = ? "
                TxCriteria.Text &= "     User: " & UserId
            End If
            DsActivity = OpenRecordset(SQL & "order by CreateDate DESC", RptSettings.StartDate.Date, DayEnd(RptSettings.EndDate), UserId)
        End If
    End Sub

    Private Sub rptActivity_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' The recordset opens on its first row and Detail_Format moves on after each.
        eArgs.EOF = DsActivity.EOF
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        TxUser.Text = DsActivity.Fields("UserId").Value & ""
        TxDate.Text = Format(DsActivity.Fields("CreateDate").Value, "General Date")
        TxDescription.Text = DsActivity.Fields("Description").Value & ""
        ' Moving on after the fields are read lets the next FetchData see EOF once the last row
        ' has printed.
        DsActivity.MoveNext()
    End Sub

    Private Sub rptActivity_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        DsActivity.Close()
    End Sub
End Class
