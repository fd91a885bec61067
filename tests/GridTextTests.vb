' The program's grid (FmPrint), topic editor (FmPatEd) and topic export to PDF (CTopic), on the
' ComponentOne and TX Text Control stand-ins.
Public Class GridTextTests

    <Fact>
    Public Sub FmPrintGridEditReachesTheExercise()
        Dim Folder As String = NewEnv()
        Dim E As New CExercises
        Exercise(E, 1, "Wall push-up")
        Exercise(E, 2, "Chair squat")
        Dim F As New FmPrint
        F.Exercises = E
        Try
            F.Show()
            Application.DoEvents()
            Dim View As DataGridView = GridView(F, "Grid1")
            Assert.Equal(2, View.Rows.Count)
            Assert.Equal("Chair squat", View.Rows(1).Cells(0).Value)
            Assert.Equal("Reps", View.Columns(2).HeaderText)

            ' A number in Reps reaches the exercise when the row is left.
            Edit(View, 1, 2, "12")
            View.CurrentCell = View.Rows(0).Cells(2)
            Assert.Equal(12, E.GetExercise(1).Repetitions)

            ' A value that is not a number is refused and the old one put back.
            Edit(View, 0, 2, "lots")
            Assert.Equal("Field must be a number from 0 to 999.", AnswerMessageBox(Sub() View.CurrentCell = View.Rows(1).Cells(2)))
            Assert.Equal("10", View.EditingControl.Text)
            Assert.Equal(0, View.CurrentCell.RowIndex)
            View.CancelEdit()
            Assert.Equal(10, E.GetExercise(0).Repetitions)
        Finally
            F.Dispose()
            Done(Folder)
        End Try
    End Sub

    <Fact>
    Public Sub TopicSavedByEditorLoadsBack()
        Dim Folder As String = NewEnv()
        Dim Ed As New FmPatEd
        Ed.ViewStand = -7
        Try
            Ed.Show()
            Dim TX As TXTextControl.TextControl = Ed.Controls.Find("TXMain", True)(0)
            TX.Text = "Ice the knee for 20 minutes." & vbLf & "Rest it on a pillow."
            TX.Select(0, 3)
            TX.SelectionFont = New Font(TX.Font, FontStyle.Bold)
            Ed.ABSave.PerformClick()
            Assert.Equal(7, Ed.ViewStand)
        Finally
            Ed.Dispose()
        End Try
        Topic(7, "PE00007")
        Ed = New FmPatEd
        Ed.ViewStand = 7
        Try
            Ed.Show()
            Dim TX As TXTextControl.TextControl = Ed.Controls.Find("TXMain", True)(0)
            Assert.Equal("Ice the knee for 20 minutes." & vbLf & "Rest it on a pillow.", TX.Text)
            TX.Select(1, 0)
            Assert.True(TX.SelectionFont.Bold)
        Finally
            Ed.Dispose()
            Done(Folder)
        End Try
    End Sub

    <Fact>
    Public Sub TopicExportedToPdfHasItsPages()
        Dim Folder As String = NewEnv()
        Dim Long_ As String = String.Join(" ", Enumerable.Repeat("Keep your back straight and breathe out as you lift.", 400))
        File.WriteAllText(Folder & "PE00003.tx", "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\pard\f0\fs24 " & Long_ & "\par}")
        Dim E As New CExercises
        Dim T As CTopic = E.AddTopic(3)
        T.FileName = "PE00003"
        T.Description = "Lifting"
        Dim TX As New TXTextControl.TextControl
        Try
            E.ExportTopics(Folder & "topics.pdf", False, TX)
            Dim Pdf As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(Folder & "topics.pdf", PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Assert.Equal(TX.Pages, Pdf.PageCount)
            Assert.True(Pdf.PageCount > 1)
        Finally
            TX.Dispose()
            Done(Folder)
        End Try
    End Sub

    ' A fresh database and a licensed start (TestEnv), with the lists the start loads and the main
    ' window the editor takes its icon from.
    Private Shared Function NewEnv() As String
        Dim Folder As String = Fresh()
        PopulateGlobalLists()
        FBase = New FmBase
        Return Folder
    End Function

    Private Shared Sub Done(ByVal Folder As String)
        DB.Close()
        Directory.Delete(Folder, True)
    End Sub

    Private Shared Sub Exercise(ByVal E As CExercises, ByVal Num As Short, ByVal Name As String)
        Dim X As CExercise = E.AddExercise(Num, "E")
        X.Exercise_Description = Name
        X.Sets = 2
        X.Repetitions = 10
        X.Repetition_Units = "Reps"
        X.Times_Units = "Daily"
        X.Weight = ""
        X.Weight_Units = ""
        X.Rest_Units = ""
        X.Hold_Units = ""
        X.Rate_Units = ""
    End Sub

    ' The Standard_Text row the topic editor opens a saved topic by.
    Private Shared Sub Topic(ByVal Num As Short, ByVal FileName As String)
        Dim Cmd As Object = DB.CreateCommand()
        Cmd.CommandText = "Insert into Standard_Text (Text_Counter, Language_Code, Description, FileName) values (?, 0, ?, ?)"
        Cmd.Parameters.AddWithValue("N", Num)
        Cmd.Parameters.AddWithValue("D", "Knee care")
        Cmd.Parameters.AddWithValue("F", FileName)
        Cmd.ExecuteNonQuery()
    End Sub

    Private Shared Function GridView(ByVal F As Form, ByVal Name As String) As DataGridView
        Return CType(F.Controls.Find(Name, True)(0).Controls(0), DataGridView)
    End Function

    ' Types Value into a cell the way a user does.
    Private Shared Sub Edit(ByVal View As DataGridView, ByVal Row As Integer, ByVal Col As Integer, ByVal Value As String)
        View.CurrentCell = View.Rows(Row).Cells(Col)
        View.BeginEdit(True)
        View.EditingControl.Text = Value
        View.NotifyCurrentCellDirty(True)
    End Sub

End Class
