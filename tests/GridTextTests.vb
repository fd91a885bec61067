' The program's grid (FmPrint) on the ComponentOne stand-in.
Public Class GridTextTests

    <Fact>
    Public Sub FmPrintGridEditReachesTheExercise()
        Dim Folder As String = NewEnv()
        ' A repetition unit left without a description comes first in its list.
        DC.Execute("Insert into ListCode (ListCode, Code, LanguageCode, SubList, Conversion, ListOrder) Values (9, 99, 0, 0, 0, -1)")
        PopulateGlobalLists()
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

    ' A fresh database and a licensed start (TestEnv), with the lists the start loads and the main
    ' window the editor takes its icon from.
    Private Shared Function NewEnv() As String
        Dim Folder As String = Fresh()
        PopulateGlobalLists()
        FBase = New FmBase
        Return Folder
    End Function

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
