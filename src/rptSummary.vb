''' <summary>
''' The exercise summary, or with rptType "P" the protocol summary (FmReport): the number and name
''' of each exercise or protocol the criteria in SQLQ select, each protocol with its exercises and
''' topics in their order.
''' </summary>
Public Class rptSummary
    Inherits rptReportBase

    Dim WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private LbNumber As DataDynamics.ActiveReports.Label
    Private LbName As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private TxNumber As DataDynamics.ActiveReports.TextBox
    Private TxName As DataDynamics.ActiveReports.TextBox
    Private TxItems As DataDynamics.ActiveReports.TextBox
    Private Protocols As Boolean
    Private DsSummary As CADORecordset

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.LbNumber = New DataDynamics.ActiveReports.Label
        Me.LbName = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.TxNumber = New DataDynamics.ActiveReports.TextBox
        Me.TxName = New DataDynamics.ActiveReports.TextBox
        Me.TxItems = New DataDynamics.ActiveReports.TextBox
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader: the columns' headings under the title
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.LbNumber, Me.LbName, Me.Line1})
        Me.PageHeader.Height = 0.7!
        Me.LbNumber.Left = 0.0! : Me.LbNumber.Top = 0.45! : Me.LbNumber.Width = 0.7! : Me.LbNumber.Height = 0.2!
        Me.LbNumber.Style = "font-weight: bold"
        Me.LbNumber.Text = "No."
        Me.LbName.Left = 0.7! : Me.LbName.Top = 0.45! : Me.LbName.Width = 6.8! : Me.LbName.Height = 0.2!
        Me.LbName.Style = "font-weight: bold"
        Me.Line1.X1 = 0.0! : Me.Line1.Y1 = 0.67! : Me.Line1.X2 = 7.5! : Me.Line1.Y2 = 0.67!
        '
        'Detail: TxItems lists a protocol's exercises and topics and is hidden for exercises
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxNumber, Me.TxName, Me.TxItems})
        Me.Detail.Height = 0.5!
        Me.Detail.Name = "Detail"
        Me.TxNumber.Left = 0.0! : Me.TxNumber.Top = 0.02! : Me.TxNumber.Width = 0.7! : Me.TxNumber.Height = 0.2!
        Me.TxName.Left = 0.7! : Me.TxName.Top = 0.02! : Me.TxName.Width = 6.8! : Me.TxName.Height = 0.2!
        Me.TxItems.Left = 0.95! : Me.TxItems.Top = 0.25! : Me.TxItems.Width = 6.55! : Me.TxItems.Height = 0.2!
        Me.TxItems.Style = "font-size: 9pt"
        Me.Sections.Add(Me.Detail)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private Sub rptSummary_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' ReportStart is raised before any FetchData, so Protocols, the headings and DsSummary are
        ' set before the first row is read.
        Protocols = (RptSettings.rptType = "P")
        If Protocols Then
            LbTitle.Text = "Protocol Summary"
            LbName.Text = "Protocol"
        Else
            LbTitle.Text = "Exercise Summary"
            LbName.Text = "Exercise"
            ' An exercise row has no item list, so the detail shrinks to just the number and name
            ' line (TxNumber's top 0.02 plus height 0.2 fits in 0.24).
            TxItems.Visible = False
            Detail.Height = 0.24!
        End If
        DsSummary = OpenRecordset(SummarySQL(RptSettings.SQLQ, Protocols))
    End Sub

    ''' <summary>
    ''' The engine's EOF starts True, so copying the recordset's EOF lets each row print; an empty
    ''' selection prints no detail rows.
    ''' </summary>
    Private Sub rptSummary_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' The recordset opens on its first row and Detail_Format moves on after each.
        eArgs.EOF = DsSummary.EOF
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        TxNumber.Text = ExerciseNumber(DsSummary)
        If Protocols Then
            TxName.Text = DsSummary.Fields("Exercise_Description").Value & ""
            ' When the short description has length it leads the name, e.g. "Knee" and "Knee
            ' rehab" become "Knee - Knee rehab".
            If DBLen(DsSummary.Fields("Exercise_Short_Description").Value) > 0 Then TxName.Text = DsSummary.Fields("Exercise_Short_Description").Value & " - " & TxName.Text
            TxItems.Text = ProtocolItems(DsSummary.Fields("Exercise_Counter").Value)
        Else
            TxName.Text = ExerciseName(DsSummary, RptSettings.Common)
        End If
        ' Advancing here, after the row is read, is what moves FetchData on; without it the first
        ' row would repeat forever.
        DsSummary.MoveNext()
    End Sub

    ''' <summary>
    ''' The protocol's exercises (with their numbers) and topics, one a line, in the order the
    ''' protocol keeps them (Exercise_Seq), as FmProt1 loads them.
    ''' </summary>
    Private Function ProtocolItems(ByVal ProtNum As Integer) As String
        Dim RS As CADORecordset
        Dim SQL As String
        Dim Items As String = ""

        ' Exercises (Standard_Flag 0) are united with topics from Standard_Text (flag nonzero);
        ' topics get code 'S', and "order by 5" sorts by Exercise_Seq, so both interleave in
        ' protocol order.
        SQL = "Select A.Exercise_Counter, A.Exercise_Code, A.Exercise_Description, A.CommonName, B.Exercise_Seq from Exercise A, Protocol B "
        SQL &= "where A.Exercise_Counter = B.Exercise_Counter and A.Exercise_Code = B.Exercise_Code and B.Standard_Flag = 0 "
        SQL &= "and A.Exercise_Code <> 'P' and B.Protocol_Counter = ? "
        SQL &= "Union All Select B.Text_Counter, 'S', B.Description, '', A.Exercise_Seq from Protocol A, Standard_Text B "
        SQL &= "where A.Exercise_Counter = B.Text_Counter and A.Standard_Flag <> 0 and A.Protocol_Counter = ? order by 5"
        ' Both placeholders take the same protocol number, one for each half of the union.
        RS = OpenRecordset(SQL, ProtNum, ProtNum)
        Do While Not RS.EOF
            If RS.Fields("Exercise_Code").Value = "S" Then
                Items &= "Topic: " & RS.Fields("Exercise_Description").Value & vbCrLf
            Else
                Items &= ExerciseNumber(RS) & "  " & ExerciseName(RS, RptSettings.Common) & vbCrLf
            End If
            RS.MoveNext()
        Loop
        RS.Close()
        ' TrimEnd drops the final line break; a protocol with no items yields "", which draws
        ' nothing and does not grow the box.
        Return Items.TrimEnd()
    End Function

    Private Sub rptSummary_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        DsSummary.Close()
    End Sub
End Class
