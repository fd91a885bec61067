' Lets the user set a water line height over each exercise's picture, or choose no line, showing
' eight exercises to a page. On load, each exercise's stored line is copied into the ExerLine grid
' by slot and page. Paging rebuilds the eight slots from that grid, and every bar move or box
' change rewrites the grid and redraws the picture with its line. The grid is written back to the
' exercises only when Next is pressed on the last page, which also closes the form. Exercises must
' be assigned before the form loads.
Imports Leadtools.WinForms
Public Class FmAquatics

    Public Exercises As CExercises
    Private Page As Short = 0
    ''' <summary>
    ''' Indexed (slot, page), and only slot rows 0 to 7 are used. Each cell holds a bar value, -1
    ''' for no line, or 0 for not yet set, which shows as 50.
    ''' </summary>
    Private ExerLine(8, 1) As Short
    ''' <summary>
    ''' Number of leading entries for which IsExercise held. Pages and hidden slots are measured
    ''' against it, not against Exercises.Count.
    ''' </summary>
    Private ExerCount As Short

    ''' <summary>
    ''' The flag is assigned straight to Visible, so True shows the slot's four controls and False
    ''' hides them. A CNum outside 0 to 7 does nothing.
    ''' </summary>
    Private Sub HideShow(ByVal Hide As Boolean, ByVal CNum As Short)

        Select Case CNum
            Case 0
                IM1.Visible = Hide
                VS1.Visible = Hide
                CB1.Visible = Hide
                L1.Visible = Hide
            Case 1
                IM2.Visible = Hide
                VS2.Visible = Hide
                CB2.Visible = Hide
                L2.Visible = Hide
            Case 2
                IM3.Visible = Hide
                VS3.Visible = Hide
                CB3.Visible = Hide
                L3.Visible = Hide
            Case 3
                IM4.Visible = Hide
                VS4.Visible = Hide
                CB4.Visible = Hide
                L4.Visible = Hide
            Case 4
                IM5.Visible = Hide
                VS5.Visible = Hide
                CB5.Visible = Hide
                L5.Visible = Hide
            Case 5
                IM6.Visible = Hide
                VS6.Visible = Hide
                CB6.Visible = Hide
                L6.Visible = Hide
            Case 6
                IM7.Visible = Hide
                VS7.Visible = Hide
                CB7.Visible = Hide
                L7.Visible = Hide
            Case 7
                IM8.Visible = Hide
                VS8.Visible = Hide
                CB8.Visible = Hide
                L8.Visible = Hide
        End Select

    End Sub

    Private Sub SetControls(ByVal N As String, ByVal CNum As Short)

        Select Case CNum
            Case 0
                L1.Text = N
                ' The bar is set before the box because changing Checked raises CheckedChanged,
                ' whose DrawLine reads the bar. A stored 0 shows as 50, and DrawLine then stores
                ' 50.
                VS1.Value = IIf(ExerLine(0, Page) <= 0, 50, ExerLine(0, Page))
                If ExerLine(0, Page) = -1 Then
                    CB1.Checked = True
                Else
                    CB1.Checked = False
                End If
            Case 1
                L2.Text = N
                VS2.Value = IIf(ExerLine(1, Page) <= 0, 50, ExerLine(1, Page))
                If ExerLine(1, Page) = -1 Then
                    CB2.Checked = True
                Else
                    CB2.Checked = False
                End If
            Case 2
                L3.Text = N
                VS3.Value = IIf(ExerLine(2, Page) <= 0, 50, ExerLine(2, Page))
                If ExerLine(2, Page) = -1 Then
                    CB3.Checked = True
                Else
                    CB3.Checked = False
                End If
            Case 3
                L4.Text = N
                VS4.Value = IIf(ExerLine(3, Page) <= 0, 50, ExerLine(3, Page))
                If ExerLine(3, Page) = -1 Then
                    CB4.Checked = True
                Else
                    CB4.Checked = False
                End If
            Case 4
                L5.Text = N
                VS5.Value = IIf(ExerLine(4, Page) <= 0, 50, ExerLine(4, Page))
                If ExerLine(4, Page) = -1 Then
                    CB5.Checked = True
                Else
                    CB5.Checked = False
                End If
            Case 5
                L6.Text = N
                VS6.Value = IIf(ExerLine(5, Page) <= 0, 50, ExerLine(5, Page))
                If ExerLine(5, Page) = -1 Then
                    CB6.Checked = True
                Else
                    CB6.Checked = False
                End If
            Case 6
                L7.Text = N
                VS7.Value = IIf(ExerLine(6, Page) <= 0, 50, ExerLine(6, Page))
                If ExerLine(6, Page) = -1 Then
                    CB7.Checked = True
                Else
                    CB7.Checked = False
                End If
            Case 7
                L8.Text = N
                VS8.Value = IIf(ExerLine(7, Page) <= 0, 50, ExerLine(7, Page))
                If ExerLine(7, Page) = -1 Then
                    CB8.Checked = True
                Else
                    CB8.Checked = False
                End If

        End Select

    End Sub

    Private Sub LoadPicture(ByVal PicFile As String, ByVal CNum As Short)
        Dim RI As RasterImageViewer
        Dim E As CExercise

        Select Case CNum
            Case 0
                RI = IM1
            Case 1
                RI = IM2
            Case 2
                RI = IM3
            Case 3
                RI = IM4
            Case 4
                RI = IM5
            Case 5
                RI = IM6
            Case 6
                RI = IM7
            Case Else
                RI = IM8
        End Select

        ' The exercise is found from the slot and the current page, e.g. slot 3 on page 2 is
        ' exercise 19. Its Alignment gives a 133 by 83, 83 by 133 or square viewer.
        E = Exercises.GetExercise(CNum + Page * 8)

        If E.Alignment = "H" Then
            RI.Width = 133
            RI.Height = 83
        ElseIf E.Alignment = "V" Then
            RI.Width = 83
            RI.Height = 133
        Else
            RI.Width = 133
            RI.Height = 133
        End If

        PIC.LoadPic(RI, PicPath & PicFile)
    End Sub

    Private Sub GetExercises()
        Dim I As Integer
        Dim Exer As CExercise

        For I = 0 To 7
            ' Slots past the last counted exercise are hidden, e.g. with 10 exercises, page 1
            ' shows only slots 0 and 1.
            If I + Page * 8 >= ExerCount Then
                HideShow(False, I)
            Else
                HideShow(True, I)
                Exer = Exercises.GetExercise(I + Page * 8)
                SetControls(Exer.Exercise_Description, I)
                LoadPicture(Exer.Picture, I)
                DrawLine(I)
            End If
        Next

    End Sub


    Private Sub FmAquatics_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Int16

        ' Under 8 exercises the grid keeps its declared 9 by 2 size. Otherwise it gets page
        ' columns 0 to Count \ 8 + 1, e.g. 20 exercises give columns 0 to 3.
        If Exercises.Count \ 8 > 0 Then ReDim ExerLine(0 To 8, 0 To Exercises.Count \ 8 + 1)

        For I = 0 To Exercises.Count - 1
            If Exercises.IsExercise(I) Then
                ExerLine((I - ((I \ 8) * 8)), I \ 8) = IIf(Exercises.GetExercise(I).AquaLine = -1, 0, Exercises.GetExercise(I).AquaLine)
            Else
                Exit For
            End If
        Next

        ExerCount = I

        GetExercises()

        ' Eight or fewer exercises fit on one page, so Next starts as the done button.
        If ExerCount < 9 Then
            PBNext.Image = My.Resources.done_63x39
        End If
        PBPrev.Visible = False
    End Sub

    Private Sub VS_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles _
        VS1.Scroll, VS2.Scroll, VS3.Scroll, VS4.Scroll, VS5.Scroll, VS6.Scroll, VS7.Scroll, VS8.Scroll
        ' The slot comes from the third character of the sender's name, read through late binding,
        ' e.g. VS3 gives slot 2. This only works for single-digit names.
        DrawLine(CShort(sender.name.substring(2, 1)) - 1)
    End Sub

    Private Sub CB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        CB1.CheckedChanged, CB2.CheckedChanged, CB3.CheckedChanged, CB4.CheckedChanged, CB5.CheckedChanged, CB6.CheckedChanged, CB7.CheckedChanged, CB8.CheckedChanged
        ' Same name-to-slot rule as the bars. Setting Checked in SetControls also lands here.
        DrawLine(CShort(sender.name.substring(2, 1)) - 1)
    End Sub

    Private Sub PBNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBNext.Click
        Dim Exer As CExercise
        Dim P, I As Integer

        ' This is the last page when (ExerCount - 1) \ 8 equals Page, e.g. 10 exercises end on
        ' page 1. With no exercises, -1 \ 8 is 0, so page 0 closes at once.
        If (ExerCount - 1) \ 8 = Page Then
            For P = 0 To Page
                For I = 0 To 7
                    If P * 8 + I >= ExerCount Then Exit For
                    Exer = Exercises.GetExercise(P * 8 + I)
                    ' Every page's grid values are copied back, -1 included, so a slot whose box
                    ' is clear keeps its bar value.
                    Exer.AquaLine = ExerLine(I, P)
                Next
            Next
            Me.Close()
        Else
            Page += 1
            PBPrev.Visible = True
            GetExercises()
            ' Next turns to done when no exercise lies beyond this page, e.g. 16 exercises on page
            ' 1 gives 16 < 17.
            If ExerCount < 8 * (Page + 1) + 1 Then
                PBNext.Image = My.Resources.done_63x39
            End If
        End If
    End Sub

    Private Sub PBPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBPrev.Click
        Page -= 1
        If Page = 0 Then PBPrev.Visible = False
        GetExercises()
        ' Any earlier page has a later one, so Next goes back to its next image.
        PBNext.Image = My.Resources.next_63x39
    End Sub

    ''' <summary>
    ''' Keeps the slot's water line (the bar's value, or -1 when "Do Not Add Line" is ticked) and
    ''' draws it across the picture at that height.
    ''' </summary>
    Private Sub DrawLine(ByVal Slot As Short)
        ' Array literals map the slot to its controls. A slot outside 0 to 7 throws here.
        Dim IM As RasterImageViewer = New RasterImageViewer() {IM1, IM2, IM3, IM4, IM5, IM6, IM7, IM8}(Slot)
        Dim VS As VScrollBar = New VScrollBar() {VS1, VS2, VS3, VS4, VS5, VS6, VS7, VS8}(Slot)
        Dim CB As CheckBox = New CheckBox() {CB1, CB2, CB3, CB4, CB5, CB6, CB7, CB8}(Slot)
        Dim Y As Integer

        ExerLine(Slot, Page) = IIf(CB.Checked, -1, VS.Value)
        ' The picture is loaded again and the line drawn into it, so it stays when the viewer repaints.
        LoadPicture(Exercises.GetExercise(Slot + Page * 8).Picture, Slot)
        ' With the box ticked, the freshly loaded picture is left without a line.
        If CB.Checked Or IM.Image Is Nothing Then Exit Sub
        ' The bar value is a percentage of the image height from the top, e.g. height 400 and
        ' value 50 put the line at row 200. The pen is a hundredth of the height but at least 2,
        ' so 4 pixels here.
        Y = IM.Image.Height * VS.Value \ 100
        Using Pn As New Pen(System.Drawing.Color.Blue, Math.Max(2, IM.Image.Height \ 100)), G As Graphics = IM.Image.CreateGdiPlusGraphics().Graphics
            G.DrawLine(Pn, 0, Y, IM.Image.Width, Y)
        End Using
    End Sub

    Private Sub PBHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        ' Opens this screen's help topic from the file at HelpPath.
        Help.ShowHelp(Me, HelpPath, "Converting_Exercises_to_Aquatic.htm")
    End Sub

End Class
