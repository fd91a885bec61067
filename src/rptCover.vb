''' <summary>
''' The cover page of the printed program: the logo, the title, who it is for and from, the
''' facility, the date (unless printed without) and the client comment.
''' </summary>
Public Class rptCover
    Inherits CRptBase
    Private PicCover As New DataDynamics.ActiveReports.Picture
    Private LbCover As New DataDynamics.ActiveReports.Label
    Private TxCover As New DataDynamics.ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        '
        'Detail: as wide as the page (set in Start), centred
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.PicCover, Me.LbCover, Me.TxCover})
        Me.Detail.Height = 9.0!
        Me.PicCover.Top = 1.0! : Me.PicCover.Height = 2.0!
        Me.PicCover.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.LbCover.Top = 3.5! : Me.LbCover.Height = 0.6!
        Me.LbCover.Style = "font-size: 28pt; font-weight: bold; text-align: center"
        Me.LbCover.Text = "Exercise Program"
        Me.TxCover.Top = 4.6! : Me.TxCover.Height = 3.0!
        Me.TxCover.Style = "font-size: 14pt; text-align: center"
    End Sub

    Protected Overrides Sub Start()
        ' One page of its own: no page header, footer or closing comment.
        PageHeader.Visible = False
        PageFooter.Visible = False
        ReportFooter.Visible = False
        For Each C As DataDynamics.ActiveReports.ARControl In Detail.Controls
            C.Left = 0.0!
            C.Width = PrintWidth
        Next
        PicCover.Image = Logo
        TxCover.Text = "Prepared for" & vbCrLf & RptSettings.ClientName & vbCrLf & vbCrLf & "Prepared by" & vbCrLf & RptSettings.IssuedBy
        If Len(RptSettings.FacilityName) > 0 Then TxCover.Text &= vbCrLf & RptSettings.FacilityName
        If Not RptSettings.NoDate Then TxCover.Text &= vbCrLf & vbCrLf & Format(Today, "long date")
        TxCover.Text &= vbCrLf & vbCrLf & Trim(RptSettings.Comment)
    End Sub

    Protected Overrides Function RowCount() As Integer
        Return 1
    End Function

    Protected Overrides Sub FillRow(ByVal R As Integer)
    End Sub
End Class
