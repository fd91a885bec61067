''' <summary>
''' The client's handout: Columns x Rows exercises a page, each with its heading, its picture (when
''' pictures print) and its printed text. With instructions, or in one column, the picture stands
''' beside the text (at the left, or at the right when so chosen); otherwise above it. An elastic
''' band or tube in the program adds the eye-protection caution after the comment.
''' </summary>
Public MustInherit Class CRptHandout
    Inherits CRptBase
    Private Columns, Rows As Integer
    Private Instructions As Boolean
    Private TxNames(), TxTexts() As DataDynamics.ActiveReports.TextBox
    Private PicExercises() As DataDynamics.ActiveReports.Picture

    Protected Sub New(ByVal Columns As Integer, ByVal Rows As Integer, ByVal Instructions As Boolean)
        MyBase.New()
        Me.Columns = Columns
        Me.Rows = Rows
        Me.Instructions = Instructions
        ReDim TxNames(Columns - 1), TxTexts(Columns - 1), PicExercises(Columns - 1)
        For i As Integer = 0 To Columns - 1
            TxNames(i) = New DataDynamics.ActiveReports.TextBox
            TxNames(i).CanGrow = False
            TxNames(i).Style = IIf(Columns * Rows > 6, "font-size: 8pt; font-weight: bold", "font-size: 10pt; font-weight: bold")
            PicExercises(i) = New DataDynamics.ActiveReports.Picture
            PicExercises(i).SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
            TxTexts(i) = New DataDynamics.ActiveReports.TextBox
            TxTexts(i).CanGrow = False
            TxTexts(i).Style = IIf(Columns * Rows > 12, "font-size: 7pt", IIf(Columns * Rows > 6, "font-size: 8pt", "font-size: 9pt"))
            Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {TxNames(i), PicExercises(i), TxTexts(i)})
        Next
    End Sub

    Protected Overrides Sub Start()
        Dim W, H, P, NameHeight, TextHeight As Single
        Dim Side As Boolean = Instructions Or Columns = 1

        ' Rows of a fixed height, so that Rows of them fill each page and leave room for the
        ' comment and signature after the last.
        W = PrintWidth / Columns
        H = (BodyHeight - ReportFooter.Height - 0.01!) / Rows
        Detail.Height = H
        NameHeight = IIf(Columns * Rows > 6, 0.18!, 0.22!)
        For i As Integer = 0 To Columns - 1
            TxNames(i).Left = i * W : TxNames(i).Top = 0.05! : TxNames(i).Width = W - 0.1! : TxNames(i).Height = NameHeight
            PicExercises(i).Visible = RptSettings.Pictures
            If Side Then
                ' Without pictures P = -0.1 gives the text the whole width.
                P = IIf(RptSettings.Pictures, Math.Min(W * 0.45!, H - NameHeight - 0.15!), -0.1!)
                PicExercises(i).Left = i * W + IIf(RptSettings.PicRight, W - P - 0.1!, 0)
                PicExercises(i).Top = NameHeight + 0.1! : PicExercises(i).Width = P : PicExercises(i).Height = P
                TxTexts(i).Left = i * W + IIf(RptSettings.PicRight, 0, P + 0.1!)
                TxTexts(i).Top = NameHeight + 0.1! : TxTexts(i).Width = W - P - 0.2! : TxTexts(i).Height = H - NameHeight - 0.15!
            Else
                ' Sets and repetitions under the picture: three lines of the small print.
                TextHeight = IIf(RptSettings.Pictures, 0.4!, H - NameHeight - 0.15!)
                PicExercises(i).Left = i * W : PicExercises(i).Top = NameHeight + 0.1!
                PicExercises(i).Width = W - 0.1! : PicExercises(i).Height = H - NameHeight - TextHeight - 0.2!
                TxTexts(i).Left = i * W : TxTexts(i).Top = H - TextHeight - 0.05!
                TxTexts(i).Width = W - 0.1! : TxTexts(i).Height = TextHeight
            End If
        Next

        If Exercises.HasElastic Then
            DsPrint.MoveFirst()
            Do Until DsPrint.EOF
                If DsPrint.Fields("Code").Value = 29 And DsPrint.Fields("LanguageCode").Value = RptSettings.LanguageCode Then
                    If TxComment.Text <> "" Then TxComment.Text &= vbCrLf
                    TxComment.Text &= DsPrint.Fields("Description").Value
                End If
                DsPrint.MoveNext()
            Loop
        End If
    End Sub

    Protected Overrides Function RowCount() As Integer
        Return (Items.Count + Columns - 1) \ Columns
    End Function

    Protected Overrides Sub FillRow(ByVal R As Integer)
        Dim Ex As CExercise
        For i As Integer = 0 To Columns - 1
            TxNames(i).Visible = R * Columns + i < Items.Count
            TxTexts(i).Visible = TxNames(i).Visible
            PicExercises(i).Visible = TxNames(i).Visible And RptSettings.Pictures
            If TxNames(i).Visible Then
                Ex = Items(R * Columns + i)
                TxNames(i).Text = ExerciseTitle(Ex)
                TxTexts(i).Text = ExerciseText(Ex, Instructions)
                If PicExercises(i).Visible Then PicExercises(i).Image = ExercisePicture(Ex)
            End If
        Next
    End Sub
End Class
