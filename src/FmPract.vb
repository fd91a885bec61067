' Maintains the practitioner (staff) list. The list box is filled from the DsPractitioner
' recordset in record order, so list index N is taken to be record N, and edit and delete walk the
' recordset forward from the first record to the selected index before acting. Add and edit both
' use the FmAddPra dialog, read back its PractName and PractEmail, and write through
' DsPractitioner, while delete runs SQL through DC and then reloads the list. Records that
' ManagementUser reports as having a login cannot be edited or deleted here, and Alt-letter
' shortcuts and Escape route to the button handlers.
Option Strict Off
Option Explicit On

Friend Class FmPract
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set while a delete is in progress so that double-click and the Edit button ignore the list
    ''' until it has been refilled.
    ''' </summary>
    Private DeleteFlag As Boolean
    Private Sub FmPract_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' KeyData carries modifier bits above the low 16 bits, so dividing by &H10000 leaves 1 for
        ' Shift, 2 for Control and 4 for Alt. The test below therefore accepts Alt alone
        ' (Alt+Shift gives 5) or Escape with any modifiers.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If Shift = 4 Or KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Each shortcut accepts two codes, such as 97 or 65 for A. Escape reaches only the
            ' last branch, since its code matches none of the letter codes.
            If KeyCode = 97 Or KeyCode = 65 Then
                PBAdd_Click(PBAdd, New System.EventArgs())
            ElseIf KeyCode = 104 Or KeyCode = 72 Then
                PBHelp_Click(PBHelp, New System.EventArgs())
            ElseIf KeyCode = 69 Or KeyCode = 101 Then
                PBEdit_Click(PBEdit, New System.EventArgs())
            ElseIf KeyCode = 68 Or KeyCode = 100 Then
                PBDelete_Click(PBDelete, New System.EventArgs())
            ElseIf KeyCode = 99 Or KeyCode = 67 Or KeyCode = System.Windows.Forms.Keys.Escape Then
                PBCancel_Click(PBCancel, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub FmPract_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ERR_FmPract_Load
        ' Copy the data to the first screen
        DsPractitioner.MoveFirst()
        ' Names are added in recordset order, and the index walks in PractEdit and PBDelete_Click
        ' depend on this order matching the list.
        Do Until DsPractitioner.EOF
            LBPract.Items.Add(DsPractitioner.Fields("Practitioner_Name").Value)
            DsPractitioner.MoveNext()
        Loop

        ' Also reset here because PBDelete_Click calls this handler to refill the list.
        DeleteFlag = False

        Exit Sub

ERR_FmPract_Load: 
        If Err.Number = 3021 Then
            'There are no records in the database just exit the screen
            Exit Sub
        Else
            ' Other errors are skipped, and loading continues with the statement after the one
            ' that failed.
            Resume Next
        End If
    End Sub

    Private Sub LBPract_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBPract.DoubleClick
        If DeleteFlag Then
            Exit Sub
        Else
            PractEdit()
        End If
    End Sub

    Private Sub PBAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBAdd.Click
        Dim StaffDg As New FmAddPra
        Dim NewRow As DataRow
        Dim NewID As Short
        Dim Query As String
        Dim ADORS As CADORecordset
        ADORS = New CADORecordset

        On Error GoTo ERR_PBAdd_Click

        'Add new staff member put focus on the name field
        StaffDg.PractName = ""
        StaffDg.ShowDialog(Me)
        ' A blank or all-space name coming back from the dialog means nothing is added.
        If Len(Trim(StaffDg.PractName)) > 0 Then
            Query = "Select Max(Practitioner_Code) from Practitioner"
            ADORS.Open(Query, DB, "", False)
            ' Max over an empty table returns null, so the first code is 1. Otherwise the new code
            ' is one above the highest, so a highest code of 7 gives 8.
            If IsDBNull(ADORS.Fields(0).Value) Then
                NewID = 1
            Else
                NewID = ADORS.Fields(0).Value + 1
            End If
            ADORS.Close()

            'Copy the data to the first screen
            DsPractitioner.MoveFirst()
            NewRow = DsPractitioner.NewRow
            NewRow("Practitioner_Name") = StaffDg.PractName
            NewRow("Practitioner_Code") = NewID
            NewRow("Office_Code") = GetReg("Office", "MASTER")
            NewRow("Email") = StaffDg.PractEmail
            DsPractitioner.Insert(NewRow, "Practitioner")

            LBPract.Items.Add(StaffDg.PractName)
            
        End If
        Exit Sub

ERR_PBAdd_Click: 
        ' Error 3021 resumes at the next statement. Any other error shows its number and text, and
        ' End then stops the whole application.
        If Err.Number = 3021 Then
            Resume Next
        End If
        MsgBox("Error in Add Practitioner.  Error = " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
        End
    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when ManageExists is set and the practitioner with this code has a
    ''' non-null PractitionerLogin. Such users are barred from being edited or deleted on this form.
    ''' </summary>
    Private Function ManagementUser(ByVal Code As Long) As Boolean
        Dim ADORS As CADORecordset
        Dim Query As String

        ADORS = New CADORecordset

        If ManageExists Then
            Query = "Select PractitionerLogin from Practitioner where Practitioner_Code = "
            Query = Query & Code.ToString()
            ADORS.Open(Query, DB, "", False)

            If IsDBNull(ADORS.Fields(0).Value) Then
                ManagementUser = False
            Else
                ManagementUser = True
            End If
            ADORS.Close()
        Else
            ManagementUser = False
        End If
    End Function

    Private Sub PBDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDelete.Click
        Dim X As Short
        Dim STMT As String
        Dim RC As Short
        Dim ADORS As CADORecordset


        ADORS = New CADORecordset
        If LBPract.SelectedIndex = -1 Then
            Beep()
            MsgBox("You must select a row in order to delete it.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        RC = MsgBox("Are you sure you want to delete the staff member?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "")
        If RC = MsgBoxResult.No Then Exit Sub
        ' Advances one record per list index so the selected practitioner becomes the current
        ' record; for example, selected index 2 means two MoveNext calls.
        DsPractitioner.MoveFirst()
        X = 0
        Do Until X = LBPract.SelectedIndex
            X = X + 1
            DsPractitioner.MoveNext()
        Loop

        If ManagementUser(DsPractitioner.Fields("Practitioner_Code").value) Then
            MsgBox("You can not delete this user from here.  Use Mangement Maker to delete.", MsgBoxStyle.OkOnly, Security.Title)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' See if the staff member has favorites
        STMT = "Select Practitioner_Code from Favorites where Practitioner_Code = "
        STMT = STMT & DsPractitioner.Fields("Practitioner_Code").value.ToString
        ADORS.Open(STMT, DB, "", False)

        ' Any row in Favorites for this code means favorites exist, and the user can back out
        ' before anything is deleted.
        If Not ADORS.EOF Then
            If MsgBox("This staff member has exercises marked as favorites. If you delete this staff member those favorites will be deleted. Are you sure you want to continue?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.No Then
                ADORS.Close()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If
        ADORS.Close()

        ' Delete the row from the Practitioner table
        DeleteFlag = True 'If you don't do this the dblclick event fires and gets an invalid focus
        ' Favorites rows are removed before the Practitioner row they refer to.
        STMT = "Delete from Favorites where Practitioner_Code = " & CStr(DsPractitioner.Fields("Practitioner_Code").value)
        DC.Execute(STMT)
        STMT = "Delete from Practitioner Where Practitioner_Code = " & CStr(DsPractitioner.Fields("Practitioner_Code").value)
        DC.Execute(STMT)
        ' The recordset is reloaded in name order and the list refilled from it, so list index N
        ' stays record N.
        DsPractitioner.Requery()
        ' The list is cleared first because FmPract_Load only appends, and refilling without
        ' clearing would duplicate every name.
        LBPract.Items.Clear()
        FmPract_Load(Me, New System.EventArgs())
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        DeleteFlag = False
    End Sub

    Private Sub PBEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBEdit.Click
        If DeleteFlag Then
            Exit Sub
        Else
            PractEdit()
            PBEdit.Focus()
        End If
    End Sub

    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "staff_maintain.htm")
    End Sub

    Private Sub PractEdit()
        Dim EditDg As FmAddPra
        Dim X As Short
        Dim NewRow As DataRow

        If LBPract.SelectedIndex = -1 Then
            Beep()
            MsgBox("You must select a row in order to edit it.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        DsPractitioner.MoveFirst()
        X = 0
        ' Uses the same forward walk as PBDelete_Click to make the selected practitioner the
        ' current record.
        Do Until X = LBPract.SelectedIndex
            X = X + 1
            DsPractitioner.MoveNext()
        Loop

        If ManagementUser(DsPractitioner.Fields("Practitioner_Code").value) Then
            MsgBox("You can not edit this user from here.  Use Mangement Maker to edit.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        EditDg = New FmAddPra
        ' The dialog is prefilled from the list text and the record's Email, with a null Email
        ' shown as an empty string.
        EditDg.PractName = LBPract.Items.Item(LBPract.SelectedIndex)

        EditDg.PractEmail = IIf(IsDBNull(DsPractitioner.Fields("Email").Value), "", DsPractitioner.Fields("Email").Value)
        EditDg.ShowDialog(Me)
        ' A blank name after the dialog leaves the record unchanged.
        If Len(Trim(EditDg.PractName)) > 0 Then
            ' The recordset is positioned on the selected index again before the row is taken, so
            ' the update goes to the record for the selected list entry.
            DsPractitioner.MoveFirst()
            X = 0
            Do Until X = LBPract.SelectedIndex
                X = X + 1
                DsPractitioner.MoveNext()
            Loop
            ' Only name and email are written; the other columns of the row keep their stored
            ' values.
            NewRow = DsPractitioner.GetRow
            NewRow("Practitioner_Name") = EditDg.PractName
            NewRow("Email") = EditDg.PractEmail
            DsPractitioner.Update(NewRow, "Practitioner")
            ' The list entry is renamed in place at the same index rather than the list being
            ' reloaded.
            LBPract.Items.Item(LBPract.SelectedIndex) = EditDg.PractName
        End If
    End Sub

End Class
