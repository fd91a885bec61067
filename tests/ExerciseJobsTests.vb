Imports System.Reflection

' The exercise screens' jobs as a user does them: add, view, edit, copy, delete, criteria, picture,
' translate, restore, defaults, the video list and the use asked for before printing.
Public Class ExerciseJobsTests

    Private ReadOnly Folder As String = Fresh()
    ''' <summary>The texts of the message boxes answered by Answering, in order.</summary>
    Private ReadOnly Shown As New List(Of String)

    Public Sub New()
        Picture("Blank.cmp", Rectangle.Empty)
        PopulateGlobalLists()
        FBase = New FmBase
    End Sub

    ''' <summary>A 330 x 330 picture file, white with a black rectangle.</summary>
    Private Sub Picture(ByVal Name As String, ByVal Black As Rectangle)
        Using B As New Bitmap(330, 330), G As Graphics = Graphics.FromImage(B)
            G.Clear(Color.White)
            G.FillRectangle(Brushes.Black, Black)
            B.Save(Folder & Name, Imaging.ImageFormat.Png)
        End Using
    End Sub

    Private Function Brightness(ByVal Name As String, ByVal X As Integer, ByVal Y As Integer) As Integer
        Using B As New Bitmap(Folder & Name)
            Return B.GetPixel(X, Y).R
        End Using
    End Function

    ''' <summary>A Stretch exercise as the library ships it (unchanged since 1/1/1900), with its text and square picture.</summary>
    Private Sub Library(ByVal Counter As Integer, ByVal Name As String)
        Dim Pic As String = "EX" & Counter.ToString("0000") & "AS"
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, CommonName, Office_Code, Stretch_Flag, Update_Date) Values (" & Counter & ", 'E', '" & Name & "', '" & Name & "', 'MASTER', True, #1/1/1900#)")
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Sets, Repetitions, Repetition_Code, Times_Code, Update_Date) Values (" & Counter & ", 'E', 0, 'Hold the stretch.', 1, 10, 3, 1, #1/1/1900#)")
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, OldPicture, Alignment) Values (" & Counter & ", 'E', 0, '" & Pic & "', '" & Pic & "', 'S')")
        Picture(Pic & ".cmp", New Rectangle(0, 0, 30, 30))
    End Sub

    ''' <summary>FmView as a search tab's View button opens it.</summary>
    Private Function View(ByVal Counter As Integer) As FmView
        View = New FmView
        View.Exercise = New CExercise(Counter, "E", False)
        View.Exercise.GetFromDB(True)
        View.ForceSaveFlag = True
    End Function

    Private Function Value(ByVal Sql As String) As Object
        Dim R As New CADORecordset
        R.Open(Sql, DB)
        Return If(R.EOF, Nothing, R.Fields(0).Value)
    End Function

    ''' <summary>
    ''' Runs Action and answers, one after the other, the windows it opens modally: a message box
    ''' with the button captioned by the step (its text goes to Shown), an input box with the
    ''' step's text, a screen by calling the step with it. A window with no step left is closed.
    ''' </summary>
    Private Sub Answering(ByVal Action As Action, ByVal ParamArray Steps() As Object)
        Dim Queue As New Queue(Of Object)(Steps)
        Dim Done As New HashSet(Of Form)
        Dim T As New System.Windows.Forms.Timer
        T.Interval = 50
        AddHandler T.Tick, Sub()
                               Dim Top As Form = Nothing
                               For Each F As Form In Application.OpenForms
                                   If F.Modal And F.Visible And Not Done.Contains(F) Then Top = F
                               Next
                               If Top Is Nothing Then Exit Sub
                               Done.Add(Top)
                               Dim S As Object = If(Queue.Count = 0, Nothing, Queue.Dequeue())
                               Top.BeginInvoke(New Action(Sub() Answer(Top, S)))
                           End Sub
        T.Start()
        Try
            Action()
        Finally
            T.Dispose()
        End Try
    End Sub

    Private Sub Answer(ByVal F As Form, ByVal S As Object)
        Dim Box As Boolean = F.GetType().Name = "MessageBoxForm"
        If Box Then Shown.Add(F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F))
        If TypeOf S Is [Delegate] Then
            CType(S, [Delegate]).DynamicInvoke(F)
        ElseIf S Is Nothing Then
            F.Close()
        Else
            For Each C As Control In F.Controls
                If Box And TypeOf C Is Button AndAlso C.Text.Replace("&", "") = S Then CType(C, Button).PerformClick()
                If Not Box And TypeOf C Is TextBox Then C.Text = S
            Next
            If Not Box Then F.AcceptButton.PerformClick()
        End If
    End Sub

    ''' <summary>The check box captioned Text among a form's criteria.</summary>
    Private Function Check(ByVal P As Control, ByVal Text As String) As CheckBox
        For Each C As Control In P.Controls
            If TypeOf C Is CheckBox AndAlso C.Text = Text Then Return C
            Dim Found As CheckBox = Check(C, Text)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    ''' <summary>Picks a tool on FmAddPic's toolbar and drags the mouse over the picture from A to B.</summary>
    Private Sub Drag(ByVal F As FmAddPic, ByVal Tool As ToolBarButton, ByVal A As Point, ByVal B As Point)
        Tool.Pushed = True
        GetType(FmAddPic).GetMethod("TBTools_ButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F.TBTools, New ToolBarButtonClickEventArgs(Tool)})
        Dim Mouse As Action(Of String, Point) = Sub(Name, P) GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.ExPicture, {New MouseEventArgs(MouseButtons.Left, 1, P.X, P.Y, 0)})
        Mouse("OnMouseDown", A)
        Mouse("OnMouseMove", New Point((A.X + B.X) \ 2, (A.Y + B.Y) \ 2))
        Mouse("OnMouseMove", B)
        Mouse("OnMouseUp", B)
    End Sub

    <Fact>
    Public Sub AddNewExerciseWithTextCriteriaAndPicture()
        Answering(Sub() FBase.ABAddExercise_Click(Nothing, Nothing),
                  Sub(F As FmWMsg) F.PBOk.PerformClick(),
                  Sub(F As FmView)
                      F.EnText.Text = "Lie on your back and lift one leg."
                      F.EnSets.Text = "2"
                      F.EnRepetitions.Text = "10"
                      F.CmRepetitions.Text = "repetitions"
                      F.CmTimes.Text = "once a day"
                      F.PBNext.PerformClick()
                  End Sub,
                  Sub(F As FmCriteria)
                      F.EnName.Text = "Straight leg raise"
                      F.EnCommon.Text = "Leg lift"
                      Check(F, "Stretch").Checked = True
                      F.PBNext.PerformClick()
                  End Sub,
                  Sub(F As FmAddPic)
                      Drag(F, F.PBLine, New Point(10, 100), New Point(300, 100))
                      F.PBOk.PerformClick()
                  End Sub)

        Assert.Equal("Straight leg raise", Value("Select Exercise_Description from Exercise where Exercise_Counter = 1 and Exercise_Code = 'U' and Stretch_Flag = True and CommonName = 'Leg lift'"))
        Assert.Equal("Lie on your back and lift one leg.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 1 and Exercise_Code = 'U' and Sets = 2 and Repetitions = 10"))
        Assert.Equal("US0001AS", Value("Select Picture from Picture where Exercise_Counter = 1 and Exercise_Code = 'U'"))
        Assert.Equal(0, Brightness("US0001AS.cmp", 165, 100))
        Assert.Equal(255, Brightness("US0001AS.cmp", 165, 150))
    End Sub

End Class
