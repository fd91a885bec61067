' Lets the user pick exercises or protocols and overwrite them in the working database with their
' copies from velviza4.mdb in the backup folder under DBMPath. On load, ReportType picks the mode.
' The list box is then filled with items whose Update_Date is not the 1/1/1900 default, plus
' backup items that the counter merge does not find in the working database. Every list entry ends
' in 100 spaces and the Exercise_Counter, which the restore handler cuts back out of the entry's
' last ten characters. Restoring deletes the selected rows and their dependent rows inside the
' shared DTrans transaction on DB, copies the backup rows in column by column, and commits.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Friend Class FmEPRestore
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' "E" puts the form in exercise mode and any other value means protocols. Load reads it, so
    ''' the caller must set it before the form is shown.
    ''' </summary>
    Public ReportType As String

    Private Sub FmEPRestore_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim DBMDB As OleDbConnection = New OleDbConnection
        Dim TRec, TRec2, TextRec As CADORecordset
        Dim Lsql As String


        TRec = New CADORecordset
        TRec2 = New CADORecordset
        TextRec = New CADORecordset

        On Error GoTo Err_Renamed

        ' Error 5 is handled below as a missing backup file: the user is told and Load exits,
        ' leaving the list empty.
        DBMDB.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & (DBMPath & "backup\velviza4.mdb;")
        DBMDB.Open()

        'Change window based on report type
        If ReportType = "E" Then
            Me.Text = "Restore Exercise"
            Me.Label1.Text = "Select the exercises you want to restore:"
            Lsql = "Select * from Exercise where "


            ' The subquery limits the list to exercises that have an Exercise_Text row whose
            ' Update_Date differs from 1/1/1900.
            Lsql = Lsql & "Exercise_Counter in (Select Exercise_Counter "
            Lsql = Lsql & "from Exercise_Text where Update_Date <> "
            Lsql = Lsql & "#1/1/1900 12:00 AM# and Exercise_Code = 'E') and Exercise_Code = 'E' "
            Lsql = Lsql & "order by Exercise_Description"
            TRec.Open(Lsql, DB, "", False)
            TRec.MoveFirst()

            While Not TRec.EOF
                ' The entry is the trimmed description, 100 spaces, then the counter, so "Squat"
                ' with counter 42 becomes "Squat" & Space(100) & "42".
                Me.LBList.Items.Add(Trim(CStr(TRec.Fields("Exercise_Description").Value)) & Space(100) & CStr(TRec.Fields("Exercise_Counter").Value))
                TRec.MoveNext()
            End While

            'Open option to go ahead and insert any items that may no longer be valid.  For instance, if the description has changed greatly
            Lsql = "Select Exercise_Counter, Exercise_Description from Exercise where Exercise_Code = 'E' order by Exercise_Counter"

            ' Both sides use the same query ordered by Exercise_Counter, so the loop below walks
            ' them like a merge. Equal counters advance both sides. A backup counter with no match
            ' at the current position is listed, and only the backup side moves on.
            TRec.Open((Lsql), DB, "", False)
            TRec2.Open((Lsql), DBMDB, "", False)

            While Not TRec2.EOF
                If TRec.Fields(0).Value = TRec2.Fields(0).Value Then
                    TRec.MoveNext()
                    TRec2.MoveNext()
                Else
                    ' Str gives a positive number a leading space. The Trim in PBRestore_Click
                    ' removes it when the counter is read back.
                    Me.LBList.Items.Add(Trim(CStr(TRec2.Fields("Exercise_Description").Value)) & Space(100) & Str(TRec2.Fields(0).Value))
                    TRec2.MoveNext()
                End If
                ' Once the working-database rows run out, every remaining backup row is listed
                ' without further comparison.
                If (TRec.EOF And Not TRec2.EOF) Then
                    While Not TRec2.EOF
                        Me.LBList.Items.Add(Trim(CStr(TRec2.Fields("Exercise_Description").Value)) & Space(100) & Str(TRec2.Fields(0).Value))
                        TRec2.MoveNext()
                    End While
                End If
            End While
        Else
            'Report type = Protocol
            Me.Text = "Restore Protocol"
            Me.Label1.Text = "Select the protocols you want to restore:"

            Lsql = "Select * from Exercise where Update_Date <> #1/1/1900 12:00 AM# "
            ' Only protocol counters below 1201 are offered from the working database.
            Lsql = Lsql & "and Exercise_Code = 'P' and Exercise_Counter < 1201 "
            Lsql = Lsql & "order by Exercise_Short_Description, Exercise_Description"
            TRec.Open(Lsql, DB, "", False)
            TRec.MoveFirst()

            While Not TRec.EOF
                ' Protocol entries join the short description and the description with " - "
                ' before the padding and counter.
                Me.LBList.Items.Add(Trim(CStr(TRec.Fields("Exercise_Short_Description").Value)) & " - " & Trim(CStr(TRec.Fields("Exercise_Description").Value)) & Space(100) & Str(TRec.Fields("Exercise_Counter").Value))
                TRec.MoveNext()
            End While
            'Open option to go ahead and insert any items that may no longer be valid.  For instance, if the description has changed greatly
            Lsql = "Select Exercise_Counter, Exercise_Short_Description, Exercise_Description from Exercise "
            Lsql = Lsql & "where Exercise_Code = 'P' order by Exercise_Counter"

            TRec.Open((Lsql), DB, "", False)
            TRec2.Open((Lsql), DBMDB, "", False)

            While Not TRec2.EOF
                ' This is the same counter merge as in the exercise branch, using the three-column
                ' protocol query.
                If TRec.Fields(0).Value = TRec2.Fields(0).Value Then
                    TRec.MoveNext()
                    TRec2.MoveNext()
                Else
                    Me.LBList.Items.Add(Trim(CStr(TRec2.Fields("Exercise_Short_Description").Value)) & " - " & Trim(CStr(TRec2.Fields("Exercise_Description").Value)) & Space(100) & Str(TRec2.Fields(0).Value))
                    TRec2.MoveNext()
                End If
                If (TRec.EOF And Not TRec2.EOF) Then
                    While Not TRec2.EOF
                        Me.LBList.Items.Add(Trim(CStr(TRec2.Fields("Exercise_Short_Description").Value)) & " - " & Trim(CStr(TRec2.Fields("Exercise_Description").Value)) & Space(100) & Str(TRec2.Fields(0).Value))
                        TRec2.MoveNext()
                    End While
                End If
            End While
        End If 'End if choice was Exercise
        TRec.Close()
        TRec2.Close()
        DBMDB.Close()

        Exit Sub

Err_Renamed:

        'Catch errors
        If Err.Number = 3021 Then Resume Next
        ' Errors 3021 and 68 resume at the statement after the one that failed, so loading carries
        ' on.
        If Err.Number = 68 Then Resume Next
        If Err.Number = 5 Then
            MsgBox("Unable to find the velviza4.mdb file in the backup directory.  Unable to restore.")
            Exit Sub
        End If
        ' Any other error ends the whole application after the message.
        MsgBox("Error in FmEPRest. Error: " & Str(Err.Number) & " " & ErrorToString(), , Security.Title)
        End
    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        If (ReportType = "E") Then
            ' The help topic follows the same mode switch as ReportType.
            Help.ShowHelp(Me, HelpPath, "exercises_restore.htm")
        Else
            Help.ShowHelp(Me, HelpPath, "protocols_restore.htm")
        End If
    End Sub

    Private Sub PBRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBRestore.Click
        Dim DBMDB As OleDbConnection = New OleDbConnection
        Dim TRec, TRec2, TRec3, TRec4, TRec5, TRec6 As CADORecordset
        Dim TRow As DataRow
        Dim Iloop, Col As Short
        Dim ET, StrList, DelMessage, SelType, DeleteWhereTarget, WhereTarget, DWhere, SelMessage As String
        Dim Continue_Renamed As Short

        TRec = New CADORecordset
        TRec2 = New CADORecordset
        TRec3 = New CADORecordset
        TRec4 = New CADORecordset
        TRec5 = New CADORecordset
        TRec6 = New CADORecordset

        On Error GoTo Err_Renamed

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' A SelectedIndex of -1 means no entry is selected.
        If Me.LBList.SelectedIndex = -1 Or Me.LBList.Items.Count = 0 Then
            If (ReportType = "E") Then
                MsgBox("You must select at least one exercise in order to restore.", , Security.Title)
            Else
                MsgBox("You must select at least one protocol in order to restore.", , Security.Title)
            End If
            Exit Sub
        End If

        'Open default database
        Continue_Renamed = MsgBox("All selected information will be overwritten with the orginal information.  Are you sure you wish to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Warning")
        ' Nothing has been opened or deleted yet, so declining only restores the cursor.
        If Continue_Renamed = MsgBoxResult.No Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        DBMDB.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & (DBMPath & "backup\velviza4.mdb;")
        DBMDB.Open()
        If ReportType = "E" Then
            SelType = "E"

        Else
            SelType = "P"
        End If

        StrList = ""
        'Build SELECT where clause to pull the appropriate exercise information
        For Iloop = 0 To LBList.Items.Count - 1

            If (LBList.GetSelected(Iloop)) Then
                'Go through listbox and pull out exercise
                DWhere = CStr(Me.LBList.Items(Iloop))
                ' "Squat" & Space(100) & "42" has eight spaces and "42" as its last ten
                ' characters, and Trim leaves "42". This depends on the 100-space padding and on
                ' counters of at most ten characters.
                DWhere = Trim(Mid(DWhere, Len(DWhere) - 9, 10))
                StrList = StrList & DWhere & ", "

            End If
        Next
        ' With no selected entry StrList stays empty, and the handler exits before any transaction
        ' starts.
        If Len(StrList) < 1 Then
            MsgBox("You must select at least one on exercise in order to restore.", , Security.Title)
            DBMDB.Close()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' DTrans is shared with DC.Execute and the DB recordsets below, so every delete and insert
        ' on DB commits or rolls back together.
        DTrans = DB.BeginTransaction()

        ' This drops the trailing ", ", so "42, 57, " becomes "42, 57".
        StrList = Microsoft.VisualBasic.Left(StrList, Len(StrList) - 2)
        WhereTarget = "Select * from Exercise where Exercise_Code = '" & SelType & "' and Exercise_Counter in ("
        WhereTarget = WhereTarget & StrList & ")"

        'Delete all exercises - used substring because in the event the table name changes then the where target will be renamed appropriately
        ET = WhereTarget.Substring(28)
        DelMessage = "Delete from Exercise Where " & ET
        DC.Execute(DelMessage, DTrans, False)

        'String out the WHERE condition from the SELECT statement in order to point to the Exercise_Counter.
        TRec.Open((WhereTarget), DB, DTrans)
        TRec2.Open((WhereTarget), DBMDB, "", False)

        If (ReportType = "E") Then

            'Remove any pictures
            ET = WhereTarget.Substring(28)
            DelMessage = "Delete From Picture Where " & ET
            DC.Execute(DelMessage, DTrans, False)

            SelMessage = "Select * from Picture Where " & ET & " order by Exercise_Counter"

            TRec5.Open((SelMessage), DB, DTrans)
            TRec6.Open((SelMessage), DBMDB, "", False)
            ' Each backup picture row is copied into a new row of the working database before
            ' Exercise_Text is handled.
            TRec6.MoveFirst()

            While Not TRec6.EOF
                TRow = TRec5.NewRow
                Col = 0
                Do
                    ' Columns are copied by position, so both databases must keep the same column
                    ' order in this table.
                    TRow(Col) = TRec6.Fields(Col).Value
                    Col = Col + 1
                Loop Until Col = TRec6.Fields.Count
                TRec5.Insert(TRow, "Picture")
                TRec6.MoveNext()
            End While

            'Remove any text for the exercise
            ET = WhereTarget.Substring(28)
            DelMessage = "Delete from Exercise_Text Where " & ET
            DC.Execute(DelMessage, DTrans, False)

            SelMessage = "Select * from Exercise_Text Where " & ET & " order by Exercise_Counter"

        Else

            ' With a one-character SelType, index 72 is the space before "(", so DeleteWhereTarget
            ' becomes " (42, 57)". The same counters then select Protocol rows by
            ' Protocol_Counter.
            ET = WhereTarget.Substring(72)
            DeleteWhereTarget = ET

            DelMessage = "Delete from Protocol where Protocol_Counter in " & DeleteWhereTarget
            DC.Execute(DelMessage, DTrans, False)

            SelMessage = "Select * from Protocol where Protocol_Counter in " & DeleteWhereTarget
            SelMessage = SelMessage & " order by Protocol_Counter, Exercise_Counter"

        End If

        ' SelMessage comes from whichever branch ran, so TRec3 and TRec4 cover Exercise_Text rows
        ' for exercises or Protocol rows for protocols.
        TRec3.Open((SelMessage), DB, DTrans)
        TRec4.Open((SelMessage), DBMDB, "", False)

        ' The backup Exercise rows are copied first, column by column, into the transaction.
        TRec2.MoveFirst()

        While Not TRec2.EOF
            TRow = TRec.NewRow

            Col = 0
            Do
                TRow(Col) = TRec2.Fields(Col).Value
                Col = Col + 1
            Loop Until Col = TRec2.Fields.Count
            TRec.Insert(TRow, "Exercise")
            TRec2.MoveNext()
        End While

        ' The dependent rows chosen by SelMessage are copied the same way.
        TRec4.MoveFirst()

        While Not TRec4.EOF

            TRow = TRec3.NewRow
            Col = 0
            Do
                TRow(Col) = TRec4.Fields(Col).Value
                Col = Col + 1
            Loop Until Col = TRec4.Fields.Count
            TRec3.Insert(TRow, "Protocol")
            TRec4.MoveNext()
        End While

        ' The commit comes only after all deletes and inserts have succeeded. Until then DB can
        ' still be rolled back.
        DTrans.Commit()

        TRec2.Close()
        TRec.Close()
        TRec3.Close()
        TRec4.Close()
        DBMDB.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox("Successfully restored data.", , Security.Title)

        'Close window if there is no error in restoring.
        Me.Close()

        Exit Sub

Err_Renamed:

        ' Error 3021 rolls back the deletes and keeps the form open, so the user can choose
        ' different entries.
        If Err.Number = 3021 Then
            'Catch error while doing SELECT statement.  This is only the case in doing a protocol restore.
            'Rollback delete.
            DTrans.Rollback()
            MsgBox("Unable to find protocol.  Only protocols which shipped with " & Security.Title & " can be restored.", , Security.Title)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Else
            'For all other possible errors show user error.  Bad news - they will not know what has happened and they should havea 
            'good database backup in which they can get the restored information back into the database again.
            MsgBox("Error in EPRestore. Error - " & Str(Err.Number) & ": " & ErrorToString(), , Security.Title)
            End
        End If
    End Sub

    Private Sub LBList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBList.KeyDown
        Dim iloop As Integer

        ' Ctrl+A selects every entry, which works with the multi-selection loop in
        ' PBRestore_Click.
        If e.Control = True And (e.KeyValue = Asc("A") Or e.KeyValue = Asc("a")) Then
            'Select All Items
            For iloop = 0 To LBList.Items.Count - 1
                LBList.SetSelected(iloop, True)
            Next iloop
        End If

    End Sub


End Class
