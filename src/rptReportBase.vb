''' <summary>
''' The page of the listed reports (client history, summaries, activity log, frequency): a
''' centred title in the page header, which each report extends with its own headings, half-inch
''' margins, a footer with the day printed and the page number, and the student watermark.
''' </summary>
Public MustInherit Class rptReportBase
    Inherits DataDynamics.ActiveReports.ActiveReport3
    ''' <summary>
    ''' Must be set before the report runs; in student mode the page end prints its watermark
    ''' through it.
    ''' </summary>
    Public RptSettings As CRptSettings

    ''' <summary>
    ''' Protected so that each report can add its own headings and make the header taller, as the
    ''' frequency report does with 0.85 inches.
    ''' </summary>
    Protected WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Dim WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Protected LbTitle As DataDynamics.ActiveReports.Label
    Private TxPrinted As DataDynamics.ActiveReports.TextBox
    Private TxPage As DataDynamics.ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.LbTitle = New DataDynamics.ActiveReports.Label
        Me.TxPrinted = New DataDynamics.ActiveReports.TextBox
        Me.TxPage = New DataDynamics.ActiveReports.TextBox
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Controls.Add(Me.LbTitle)
        Me.PageHeader.Height = 0.35!
        Me.PageHeader.Name = "PageHeader"
        Me.LbTitle.Left = 0.0! : Me.LbTitle.Top = 0.0! : Me.LbTitle.Width = 7.5! : Me.LbTitle.Height = 0.3!
        Me.LbTitle.Style = "font-size: 14pt; font-weight: bold; text-align: center"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxPrinted, Me.TxPage})
        Me.PageFooter.Height = 0.25!
        Me.PageFooter.Name = "PageFooter"
        Me.TxPrinted.Left = 0.0! : Me.TxPrinted.Top = 0.05! : Me.TxPrinted.Width = 3.0! : Me.TxPrinted.Height = 0.2!
        Me.TxPrinted.Style = "font-size: 8pt"
        Me.TxPage.Left = 4.5! : Me.TxPage.Top = 0.05! : Me.TxPage.Width = 3.0! : Me.TxPage.Height = 0.2!
        Me.TxPage.Style = "font-size: 8pt; text-align: right"
        '
        'rptReportBase
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Left = 0.5! : Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5! : Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.PageFooter)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private Sub rptReportBase_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        TxPrinted.Text = "Printed " & Format(Now, "short date")
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' Read as each footer is formatted, so every page shows its own number.
        TxPage.Text = "Page " & PageNumber
    End Sub

    Private Sub rptReportBase_PageEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PageEnd
        If Security.Student Then RptSettings.PrintWatermark(CurrentPage)
    End Sub
End Class
