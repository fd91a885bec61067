Imports System.Linq

''' <summary>
''' A table: its column headings under the page header of every page and one detail row for each
''' of RowCount rows, filled from RowTexts. Ruled tables are boxes of a fixed height to write in;
''' the others let long texts wrap and draw a rule under each row.
''' </summary>
Public MustInherit Class CRptTable
    Inherits CRptBase
    Private Cells As New List(Of DataDynamics.ActiveReports.TextBox)
    ''' <summary>The columns' headings and their shares of the width, for AddColumns.</summary>
    Protected Headings As New List(Of String), Widths As New List(Of Single)

    Protected MustOverride Function RowTexts(ByVal R As Integer) As String()

    ''' <summary>A row for each exercise, unless the report says otherwise.</summary>
    Protected Overrides Function RowCount() As Integer
        Return Items.Count
    End Function

    ''' <summary>
    ''' Adds the columns of Headings from Left (inches) to the right margin, each as wide as its
    ''' share of Widths, with rows RowHeight inches high.
    ''' </summary>
    Protected Sub AddColumns(ByVal Left As Single, ByVal RowHeight As Single, ByVal Ruled As Boolean)
        Dim X As Single = Left, W As Single
        Dim Head As DataDynamics.ActiveReports.Label, Cell As DataDynamics.ActiveReports.TextBox
        Dim Rule As New DataDynamics.ActiveReports.Line

        For i As Integer = 0 To Headings.Count - 1
            W = (PrintWidth - Left) * Widths(i) / Widths.Sum
            Head = New DataDynamics.ActiveReports.Label
            Head.Left = X : Head.Top = PageHeader.Height : Head.Width = W : Head.Height = 0.35!
            Head.Style = "font-size: 8pt; font-weight: bold; text-align: center"
            Head.Text = Headings(i)
            Head.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
            Cell = New DataDynamics.ActiveReports.TextBox
            Cell.Left = X : Cell.Top = 0.0! : Cell.Width = W : Cell.Height = RowHeight
            Cell.Style = "font-size: 8pt"
            If Ruled Then
                Head.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                Head.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                Head.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                Cell.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                Cell.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                Cell.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                Cell.CanGrow = False
                Cell.Style = "font-size: 8pt; text-align: center"
            Else
                Cell.Top = 0.05! : Cell.Width = W - 0.1! : Cell.Height = RowHeight - 0.1!
            End If
            PageHeader.Controls.Add(Head)
            Detail.Controls.Add(Cell)
            Cells.Add(Cell)
            X += W
        Next
        PageHeader.Height += 0.35!
        Detail.Height = RowHeight
        If Ruled Then
            ' Grids are filled in by hand: no comment or signature under them.
            TxComment.Text = ""
            LbSignature.Visible = False
        Else
            ' Below the texts, so it moves down when one of them grows.
            Rule.X1 = 0.0! : Rule.X2 = PrintWidth : Rule.Y1 = RowHeight : Rule.Y2 = RowHeight
            Rule.LineWeight = 0.5!
            Detail.Controls.Add(Rule)
        End If
    End Sub

    Protected Overrides Sub FillRow(ByVal R As Integer)
        Dim Texts() As String = RowTexts(R)
        For i As Integer = 0 To Cells.Count - 1
            Cells(i).Text = If(i < Texts.Length, Texts(i), "")
        Next
    End Sub
End Class
