' Lists the exercises that match the criteria carried by SaveTab and shows each one's picture when
' it is selected. On Done, it creates a new ExerciseCriteria row, saves the tab, links the tab to
' that row, and links every checked exercise to it. DsExercises stays open from Load until
' FormClosed. Its row order matches the list's item order, which is how list indexes map to
' exercise rows.
Option Strict Off
Option Explicit On

Imports Leadtools.WinForms
Imports DrawingColor = System.Drawing.Color

Public Class FmAddTab7
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the form loads, because Load builds its query from TabCriteria and
    ''' TabExclusiveCriteria.
    ''' </summary>
    Public SaveTab As CSaveTab
    Public CancelFlag As Boolean = False
    ''' <summary>
    ''' Shared by Load, selection, Done and FormClosed; rows are in the same order as LBList items.
    ''' </summary>
    Dim DsExercises As New CADORecordset
    Private Sub FmAddTab7_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Sql As String
        Dim ExclusiveCriteria As String
        Dim I As Integer

        Sql = "Select Exercise.Exercise_Counter, Exercise.Exercise_Code, Exercise_Description, "
        Sql = Sql & "Picture, Alignment from Exercise, Picture where Exercise.Exercise_Counter = "
        Sql = Sql & "Picture.Exercise_Counter and Exercise.Exercise_Code = Picture.Exercise_Code and "
        Sql = Sql & "Picture_Seq = 0 and "
        Sql = Sql & SaveTab.TabCriteria
        ExclusiveCriteria = SaveTab.TabExclusiveCriteria
        If Len(ExclusiveCriteria) > 0 Then
            Sql = Sql & " and " + SaveTab.TabExclusiveCriteria
        End If
        Sql = Sql & " and Exercise.Exercise_Code <> 'P' "
        ' When Program is "E", rows are kept only if at least one enabled module flag is set. For
        ' example, enabled modules 2 and 5 give "and (Module2 = True or Module5 = True) ".
        If Security.Program = "E" Then
            Sql = Sql & "and ("
            For I = 0 To 25
                If Security.GetModule(I) Then
                    Sql = Sql & "Module" & Trim(I) + " = True or "
                End If
            Next I
            ' Drops the last four characters, the trailing " or ", before closing the parenthesis.
            Sql = Sql.Substring(0, Len(Sql) - 4) + ") "
        End If
        Sql = Sql + "order by Exercise_Description"

        DsExercises.Open(Sql, DB, "", False)
        While Not DsExercises.EOF
            LBList.Items.Add(DsExercises.Fields("Exercise_Description").Value)
            DsExercises.MoveNext()
        End While
    End Sub
    Private Sub PBBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBBack.Click
        Me.Close()
    End Sub
    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        CancelFlag = True
        Me.Close()
    End Sub
    Private Sub PBDone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDone.Click
        Dim DsExerciseCriteria As New CADORecordset
        Dim ExerciseCriteriaId, I As Integer
        Dim Sql As String
        Sql = "Select Max(ExerciseCriteriaId) from ExerciseCriteria"
        DsExerciseCriteria.Open(Sql, DB, "", False)
        ' Max over an empty table returns null, so numbering starts at 1; otherwise it is the
        ' current maximum plus one (7 gives 8).
        If IsDBNull(DsExerciseCriteria.Fields(0).Value) Then
            ExerciseCriteriaId = 1
        Else
            ExerciseCriteriaId = DsExerciseCriteria.Fields(0).Value + 1
        End If
        DsExerciseCriteria.Close()
        'Save selections to table.
        Sql = "Insert into ExerciseCriteria (ExerciseCriteriaId, Description) Values ("
        Sql = Sql & ExerciseCriteriaId & ", '"
        Sql = Sql & Replace(SaveTab.CriteriaName, "'", "''") & "')"
        DC.Execute(Sql)
        ' TabId is read only after Save has been called.
        SaveTab.Save()
        Sql = "Insert into TabExerciseCriteria (TabId, ExerciseCriteriaId) Values ("
        Sql = Sql & SaveTab.TabId & ", " & ExerciseCriteriaId & ")"
        DC.Execute(Sql)
        DsExercises.MoveFirst()
        For I = 0 To LBList.Items.Count - 1
            If LBList.GetItemChecked(I) Then
                Sql = "Insert into ExerciseCriteriaLink (Exercise_Counter, Exercise_Code, "
                Sql = Sql & "ExerciseCriteriaId) Values (" & DsExercises.Fields("Exercise_Counter").Value
                Sql += ", '" & Replace(DsExercises.Fields("Exercise_Code").Value & "", "'", "''") & "', " & ExerciseCriteriaId & ")"
                DC.Execute(Sql)
            End If
            DsExercises.MoveNext()
        Next

        CancelFlag = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Steps from the first row to the selected index to find that exercise's picture and
    ''' alignment.
    ''' </summary>
    Private Sub LBList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBList.SelectedIndexChanged

        Dim I As Integer
        I = 0
        DsExercises.MoveFirst()
        Do While I <> LBList.SelectedIndex
            DsExercises.MoveNext()
            I = I + 1
        Loop
        ' "H" gives a 144x90 box, "V" gives 90x144, and any other value gives 144x144.
        If DsExercises.Fields("Alignment").Value = "H" Then
            ImPic.Width = 144
            ImPic.Height = 90
        ElseIf DsExercises.Fields("Alignment").Value = "V" Then
            ImPic.Width = 90
            ImPic.Height = 144
        Else
            ImPic.Width = 144
            ImPic.Height = 144
        End If
        ' The file path is PicPath, then the Picture value, then ".cmp".
        LoadPic(ImPic, PicPath & DsExercises.Fields("Picture").Value & ".cmp")
    End Sub
    Private Sub FmAddTab7_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the recordset that was held open since Load.
        DsExercises.Close()
    End Sub
End Class
