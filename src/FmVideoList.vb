' Edits two tables in two grids: ExerciseVideo (creation dates with exercise counters) and
' ExerciseVideoNote (notes keyed by exercise counter). Each grid is bound to a DataTable filled by
' its own OleDb data adapter. Load creates either table when Exists reports false for its probe
' query, fills both tables, then clears StartFlag. While StartFlag is set, row validation fills
' invalid cells with placeholders; afterward it rejects them. Edits are saved only on close,
' ExerciseVideo first, then ExerciseVideoNote.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Public Class FmVideoList
    Dim DT As New DataTable
    Dim DA As OleDb.OleDbDataAdapter
    Dim CB As OleDb.OleDbCommandBuilder
    Dim DT2 As New DataTable
    Dim DA2 As OleDb.OleDbDataAdapter
    Dim CB2 As OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' True only while Load runs; both RowValidating handlers read it.
    ''' </summary>
    Dim StartFlag As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub FmVideoList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Validate pushes pending edits through the validating events, and a rejected row cancels
        ' the close so the user can correct it.
        If Not Me.Validate Then
            e.Cancel = True
        Else
            Try
                ' If this update throws, DA2.Update is skipped; the user may stay to correct the
                ' rows or close without saving.
                DA.Update(DT)
                DA2.Update(DT2)
            Catch ex As Exception
                ' Answering No keeps the form open with its edits; Yes closes it and drops
                ' whatever was not yet saved.
                e.Cancel = MsgBox("Unable to save data. " + ex.Message & vbCrLf & "Close without saving?", MsgBoxStyle.YesNo) = MsgBoxResult.No
            End Try
        End If
    End Sub
    Private Sub FmVideoList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ADOR As New CADORecordset
        Dim T As String
        If Not ADOR.Exists("Select Exercise_Counter from ExerciseVideo", DB) Then
            T = "CREATE TABLE ExerciseVideo (Exercise_Counter Long PRIMARY KEY, CreateDate DateTime)"
            DC.Execute(T)
        End If
        If Not ADOR.Exists("Select Exercise_Counter from ExerciseVideoNote", DB) Then
            T = "CREATE TABLE ExerciseVideoNote (Exercise_Counter Long PRIMARY KEY, Notes Text(255))"
            DC.Execute(T)
        End If

        DA = New OleDb.OleDbDataAdapter("Select CreateDate, Exercise_Counter from ExerciseVideo order by CreateDate, Exercise_Counter", DB)
        ' The builder derives the insert, update and delete commands that Update needs from the
        ' select, which relies on the primary key created above.
        CB = New OleDb.OleDbCommandBuilder(DA)
        DA.Fill(DT)
        Me.GRExList.DataSource = DT
        GRExList.Columns(0).Width = 100
        DA2 = New OleDb.OleDbDataAdapter("Select Exercise_Counter, Notes from ExerciseVideoNote order by Exercise_Counter", DB)
        CB2 = New OleDb.OleDbCommandBuilder(DA2)
        DA2.Fill(DT2)
        Me.GRNotes.DataSource = DT2
        GRNotes.Columns(0).Width = 100
        StartFlag = False
    End Sub
    Private Sub PBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOk.Click
        ' Unlike AndAlso, And runs EndEdit on both grids even when the first fails; the form
        ' closes only if both commit, and the save happens in FormClosing.
        If GRExList.EndEdit And GRNotes.EndEdit Then Me.Close()
    End Sub

    Private Sub GRExList_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles GRExList.DataError
        MsgBox("Invalid data")
    End Sub
    Private Sub GRNotes_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles GRNotes.RowValidating
        ' Column 0 is the exercise counter and column 1 the note. During startup, a counter
        ' failing IsNumber becomes the negated row index, so row 3 gets -3 and rows stay distinct.
        If e.ColumnIndex = 0 And Not IsNumber(GRNotes.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
            If StartFlag Then
                GRNotes.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = e.RowIndex * -1 'Hack to get around it working twice on startup
            Else
                MsgBox("A valid exercise number must be entered.")
                e.Cancel = True
            End If
        ElseIf e.ColumnIndex = 1 And Len(GRNotes.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) <= 0 Then
            If StartFlag Then
                GRNotes.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "A" 'Hack to get around it working twice on startup
            Else
                MsgBox("A valid note must be entered.")
                e.Cancel = True
            End If
        End If
    End Sub


    Private Sub GRExList_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles GRExList.RowValidating 'Col 0 date, col 1 ID
        ' During startup an invalid date becomes 1/1/1900, and a counter failing IsNumber becomes
        ' the negated row index. Afterward, Cancel keeps focus on the invalid row.
        If e.ColumnIndex = 0 And Not IsDate(GRExList.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
            If StartFlag Then
                GRExList.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "1/1/1900" 'Hack to get around it working twice on startup
            Else
                MsgBox("A valid date must be entered.")
                e.Cancel = True
            End If
        ElseIf e.ColumnIndex = 1 And Not IsNumber(GRExList.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
            If StartFlag Then
                GRExList.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = e.RowIndex * -1 'Hack to get around it working twice on startup
            Else
                MsgBox("A valid exercise number must be entered.")
                e.Cancel = True
            End If
        End If
    End Sub
End Class
