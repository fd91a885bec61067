''' <summary>
''' The product reimbursement letter (the reimbursement tab, CTabInfo3): for the client in
''' ClientName, the products ticked there (Items, Color, Quantity and Amount up to ItemLength)
''' with their total, from the practitioner in IssuedBy at the facility in FacilityName.
''' </summary>
Public Class rptReimburse
    Inherits DataDynamics.ActiveReports.ActiveReport3
    ''' <summary>
    ''' Must be set before the report runs: the letter, the total and every row read their values
    ''' from it.
    ''' </summary>
    Public RptSettings As CRptSettings

    Dim WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Dim WithEvents Detail As DataDynamics.ActiveReports.Detail
    Dim WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private TxFacility As DataDynamics.ActiveReports.TextBox
    Private TxDate As DataDynamics.ActiveReports.TextBox
    Private LbTitle As DataDynamics.ActiveReports.Label
    Private TxLetter As DataDynamics.ActiveReports.TextBox
    Private LbItem As DataDynamics.ActiveReports.Label
    Private LbColor As DataDynamics.ActiveReports.Label
    Private LbQuantity As DataDynamics.ActiveReports.Label
    Private LbAmount As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private TxItem As DataDynamics.ActiveReports.TextBox
    Private TxColor As DataDynamics.ActiveReports.TextBox
    Private TxQuantity As DataDynamics.ActiveReports.TextBox
    Private TxAmount As DataDynamics.ActiveReports.TextBox
    Private Line2 As DataDynamics.ActiveReports.Line
    Private LbTotal As DataDynamics.ActiveReports.Label
    Private TxTotal As DataDynamics.ActiveReports.TextBox
    Private TxSignature As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The index of the product being printed; it starts at -1 so that the first FetchData raises
    ''' it to 0.
    ''' </summary>
    Private Item As Integer = -1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.TxFacility = New DataDynamics.ActiveReports.TextBox
        Me.TxDate = New DataDynamics.ActiveReports.TextBox
        Me.LbTitle = New DataDynamics.ActiveReports.Label
        Me.TxLetter = New DataDynamics.ActiveReports.TextBox
        Me.LbItem = New DataDynamics.ActiveReports.Label
        Me.LbColor = New DataDynamics.ActiveReports.Label
        Me.LbQuantity = New DataDynamics.ActiveReports.Label
        Me.LbAmount = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.TxItem = New DataDynamics.ActiveReports.TextBox
        Me.TxColor = New DataDynamics.ActiveReports.TextBox
        Me.TxQuantity = New DataDynamics.ActiveReports.TextBox
        Me.TxAmount = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.LbTotal = New DataDynamics.ActiveReports.Label
        Me.TxTotal = New DataDynamics.ActiveReports.TextBox
        Me.TxSignature = New DataDynamics.ActiveReports.TextBox
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'ReportHeader: the facility, date, subject and letter, then the product columns' headings
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxFacility, Me.TxDate, Me.LbTitle, Me.TxLetter, Me.LbItem, Me.LbColor, Me.LbQuantity, Me.LbAmount, Me.Line1})
        Me.ReportHeader.Height = 2.45!
        Me.ReportHeader.Name = "ReportHeader"
        Me.TxFacility.Left = 0.0! : Me.TxFacility.Top = 0.0! : Me.TxFacility.Width = 6.5! : Me.TxFacility.Height = 0.3!
        Me.TxFacility.Style = "font-size: 14pt; font-weight: bold"
        Me.TxDate.Left = 0.0! : Me.TxDate.Top = 0.45! : Me.TxDate.Width = 6.5! : Me.TxDate.Height = 0.2!
        Me.LbTitle.Left = 0.0! : Me.LbTitle.Top = 0.85! : Me.LbTitle.Width = 6.5! : Me.LbTitle.Height = 0.25!
        Me.LbTitle.Style = "font-size: 12pt; font-weight: bold"
        Me.LbTitle.Text = "Product Reimbursement"
        Me.TxLetter.Left = 0.0! : Me.TxLetter.Top = 1.2! : Me.TxLetter.Width = 6.5! : Me.TxLetter.Height = 0.8!
        Me.LbItem.Left = 0.0! : Me.LbItem.Top = 2.2! : Me.LbItem.Width = 3.4! : Me.LbItem.Height = 0.2!
        Me.LbItem.Style = "font-weight: bold"
        Me.LbItem.Text = "Product"
        Me.LbColor.Left = 3.4! : Me.LbColor.Top = 2.2! : Me.LbColor.Width = 1.3! : Me.LbColor.Height = 0.2!
        Me.LbColor.Style = "font-weight: bold"
        Me.LbColor.Text = "Color"
        Me.LbQuantity.Left = 4.7! : Me.LbQuantity.Top = 2.2! : Me.LbQuantity.Width = 0.6! : Me.LbQuantity.Height = 0.2!
        Me.LbQuantity.Style = "font-weight: bold; text-align: right"
        Me.LbQuantity.Text = "Qty"
        Me.LbAmount.Left = 5.3! : Me.LbAmount.Top = 2.2! : Me.LbAmount.Width = 1.2! : Me.LbAmount.Height = 0.2!
        Me.LbAmount.Style = "font-weight: bold; text-align: right"
        Me.LbAmount.Text = "Amount"
        Me.Line1.X1 = 0.0! : Me.Line1.Y1 = 2.42! : Me.Line1.X2 = 6.5! : Me.Line1.Y2 = 2.42!
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxItem, Me.TxColor, Me.TxQuantity, Me.TxAmount})
        Me.Detail.Height = 0.24!
        Me.Detail.Name = "Detail"
        Me.TxItem.Left = 0.0! : Me.TxItem.Top = 0.02! : Me.TxItem.Width = 3.4! : Me.TxItem.Height = 0.2!
        Me.TxColor.Left = 3.4! : Me.TxColor.Top = 0.02! : Me.TxColor.Width = 1.3! : Me.TxColor.Height = 0.2!
        Me.TxQuantity.Left = 4.7! : Me.TxQuantity.Top = 0.02! : Me.TxQuantity.Width = 0.6! : Me.TxQuantity.Height = 0.2!
        Me.TxQuantity.Style = "text-align: right"
        Me.TxAmount.Left = 5.3! : Me.TxAmount.Top = 0.02! : Me.TxAmount.Width = 1.2! : Me.TxAmount.Height = 0.2!
        Me.TxAmount.Style = "text-align: right"
        '
        'ReportFooter: the total and the practitioner's signature
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line2, Me.LbTotal, Me.TxTotal, Me.TxSignature})
        Me.ReportFooter.Height = 2.0!
        Me.ReportFooter.Name = "ReportFooter"
        Me.Line2.X1 = 0.0! : Me.Line2.Y1 = 0.05! : Me.Line2.X2 = 6.5! : Me.Line2.Y2 = 0.05!
        Me.LbTotal.Left = 3.4! : Me.LbTotal.Top = 0.1! : Me.LbTotal.Width = 1.9! : Me.LbTotal.Height = 0.2!
        Me.LbTotal.Style = "font-weight: bold"
        Me.LbTotal.Text = "Total"
        Me.TxTotal.Left = 5.3! : Me.TxTotal.Top = 0.1! : Me.TxTotal.Width = 1.2! : Me.TxTotal.Height = 0.2!
        Me.TxTotal.Style = "font-weight: bold; text-align: right"
        Me.TxSignature.Left = 0.0! : Me.TxSignature.Top = 0.7! : Me.TxSignature.Width = 6.5! : Me.TxSignature.Height = 1.2!
        '
        'rptReimburse
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private Sub rptReimburse_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim Total As Double = 0

        TxFacility.Text = RptSettings.FacilityName
        TxDate.Text = Format(Now, "long date")
        ' The client's name is used twice: on the patient line and in the body of the letter.
        TxLetter.Text = "Patient: " & RptSettings.ClientName & vbCrLf & vbCrLf & "To whom it may concern:" & vbCrLf & vbCrLf
        TxLetter.Text &= "The products below were prescribed for " & RptSettings.ClientName & " as part of a home exercise program and are "
        TxLetter.Text &= "needed to carry out the exercises given. We ask that they be considered for reimbursement."
        ' The total adds the same rows the detail prints, Amount(0) to Amount(ItemLength - 1); for
        ' example, 12.50 and 30 give 42.50 in the local currency format, and with no items the
        ' total is zero.
        For i As Integer = 0 To RptSettings.ItemLength - 1
            Total += RptSettings.Amount(i)
        Next
        TxTotal.Text = FormatCurrency(Total)
        TxSignature.Text = "Sincerely," & vbCrLf & vbCrLf & vbCrLf & "______________________________" & vbCrLf & RptSettings.IssuedBy & vbCrLf & RptSettings.FacilityName
    End Sub

    Private Sub rptReimburse_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' The index is raised before the test, so with ItemLength 3 the fetches give 0, 1 and 2,
        ' and the fourth ends the data.
        Item += 1
        eArgs.EOF = Item >= RptSettings.ItemLength
    End Sub

    ''' <summary>
    ''' Uses the Item that the fetch just before it set, so each row shows the same index that was
    ''' tested against ItemLength.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        TxItem.Text = RptSettings.Items(Item)
        TxColor.Text = RptSettings.Color(Item)
        TxQuantity.Text = RptSettings.Quantity(Item)
        TxAmount.Text = FormatCurrency(RptSettings.Amount(Item))
    End Sub

    Private Sub rptReimburse_PageEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PageEnd
        ' The watermark goes on each page only in student mode.
        If Security.Student Then RptSettings.PrintWatermark(CurrentPage)
    End Sub
End Class
