' Edits one protocol: a named, ordered list of exercises and education topics. It is stored as an
' Exercise header row with code 'P' plus one Protocol row per item. On load it sets the office and
' promotion controls from registry settings, builds the body-area search groups and fills the
' favorites menu from the practitioner recordset. It then calls RestoreProtocol to read the
' protocol into the shared Exercises collection. Buttons and context-menu items reorder, remove,
' view or retag entries in Exercises and then redraw the list box, whose indexes must stay aligned
' with Exercises. The Changed flag decides whether closing prompts, and ValidateProtocol must pass
' before SaveProt rewrites the header and the item rows.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class FmProt1
    Inherits System.Windows.Forms.Form

    ' *** Variables ***
    Public Exercises As CExercises          ' Program array used while adding/editing a protocol
    ''' <summary>
    ''' Any value above -1 makes RestoreProtocol load from the database. SaveProt stores the newly
    ''' assigned counter here, so later saves in the same session reuse that counter instead of
    ''' allocating another.
    ''' </summary>
    Public ProtNum As Short = -1         ' Protocol identifier, -1 if add protocol
    ''' <summary>
    ''' Created in the Load handler. ValidateProtocol, PBExer_Click, SaveProt and RestoreProtocol
    ''' all call into it, so none of them can run before Load has finished.
    ''' </summary>
    Private CSearchGroups As CSearchGroups  ' Class encapsulating group management for radio buttons
    ''' <summary>
    ''' Set by each edit handler and cleared after RestoreProtocol and after a successful SaveProt.
    ''' PBOk_Click only offers to save while it is True.
    ''' </summary>
    Private Changed As Boolean

    Private ABUser As MenuItem  'Add to Favorites for

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' There is no Handles clause here, so this marks the protocol dirty only for the control
    ''' events that other code attaches to it.
    ''' </summary>
    Friend Sub CB_Click(ByVal sender As Object, ByVal e As EventArgs)
        Changed = True
    End Sub

    ''' <summary>
    ''' Assigning the text boxes in RestoreProtocol and ValidateProtocol also fires these handlers,
    ''' which is why Load and PBRestore_Click reset Changed after restoring.
    ''' </summary>
    Private Sub EnDescription_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnDescription.TextChanged
        Changed = True
    End Sub

    Private Sub EnOffice_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnOffice.TextChanged
        Changed = True
    End Sub

    Private Sub EnShort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnShort.TextChanged
        Changed = True
    End Sub

    ''' <summary>
    ''' Load decides which office and promotion controls are visible, builds the search groups and
    ''' menus, and restores the protocol. It clears Changed last because restoring fills text boxes
    ''' and sets the flag.
    ''' </summary>
    Private Sub FmProt1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '*** Initialize the variables in the form ***
        Dim Promote As Boolean = IIf(GetReg("Matrix", "False") = "True", True, False)
        ' True when the Office setting is MASTER or ADMIN. An unset Office value defaults to
        ' MASTER, so it also counts as an admin office.
        Dim AdminOffice As Boolean = GetReg("Office", "MASTER") = "MASTER" _
                                Or GetReg("Office", "MASTER") = ("ADMIN")

        ' The office field and both promote buttons appear only with Matrix on at a MASTER or
        ' ADMIN office. Kindred or Physio at the MASTER office shows the office field without
        ' promotion. Every other combination hides all four controls.
        If Promote And AdminOffice Then
            LOffice.Visible = True
            EnOffice.Visible = True
            PBPromote.Visible = True
            PBPromoteTop.Visible = True
        Else
            Dim Kindred As Boolean = GetReg("Kindred", "False") = "True"
            Dim Physio As Boolean = GetReg("Physio", "False") = "True"

            If (Kindred Or Physio) And GetReg("Office", "MASTER") = "MASTER" Then
                LOffice.Visible = True
                EnOffice.Visible = True
                PBPromote.Visible = False
                PBPromoteTop.Visible = False
            Else
                LOffice.Visible = False
                EnOffice.Visible = False
                PBPromote.Visible = False
                PBPromoteTop.Visible = False
            End If
        End If

        ' Only the exact value "False" turns tooltips off; any other stored value leaves them
        ' active.
        If GetReg("Bubble", "True") = "False" Then ToolTip1.Active = False

        ' Starts as the local office. RestoreProtocol overwrites it with the saved protocol's
        ' Office_Code. The search groups built next are placed just below EnComment, so the
        ' comment box's position and height must already be final.
        EnOffice.Text = GetReg("Office", "MASTER")

        '*** Set up the searchable criteria ***
        CSearchGroups = New CSearchGroups(-6, Me, 5, EnComment.Top + EnComment.Height + 1, 465, 150)

        CSearchGroups.SetStar("Body Area:", Me)

        ' Security.Program "B" hides the Both check box, but RestoreProtocol still sets its
        ' Checked state and SaveProt still writes it.
        If Security.Program = "B" Then CBBoth.Visible = False


        ' Menu index 0 is "All Users", and menu index n for n >= 1 is the n-th practitioner
        ' record. ABUser_Click relies on this order to find the practitioner by walking the
        ' recordset.
        ABFavorites.MenuItems.Add("All Users", AddressOf ABUser_Click)
        ' Rewinds the shared practitioner recordset so the menu lists every record from the first
        ' one, wherever an earlier reader left the cursor.
        DsPractitioner.MoveFirst()
        Do While Not DsPractitioner.EOF
            ABFavorites.MenuItems.Add(DsPractitioner.Fields("Practitioner_Name").value, AddressOf ABUser_Click)
            DsPractitioner.MoveNext()
        Loop

        ' The context menu's items are enabled or disabled per selection in MMenu_Popup.
        LBExercise.ContextMenu = MMenu

        '*** The following pertain to the database specific items ***
        RestoreProtocol()

        '*** Reset the changed flag ***
        Changed = False

  End Sub

    ''' <summary>
    ''' Rebuilds the list box from Exercises in the same order, so list index i always refers to
    ''' Exercises item i. The last step selects index 0, so callers that want another selection must
    ''' set SelectedIndex after calling this.
    ''' </summary>
    Private Sub FormatList()
        LBExercise.Items.Clear()
        Dim ProgramStr As String
        For Each TheObj As Object In Exercises
            ' Entries whose runtime type is CExercise get a program prefix; any other entry, such
            ' as an education topic, shows its Description as it is.
            If TheObj.GetType().ToString = "Selvotro.CExercise" Then
                ' Program "U" shows as Warm Up and "C" as Cool Down. Any other code, for example
                ' "M" set by ABWorkout, shows no prefix.
                If TheObj.Program = "U" Then
                    ProgramStr = "Warm Up - "
                ElseIf TheObj.Program = "C" Then
                    ProgramStr = "Cool Down - "
                Else
                    ProgramStr = ""
                End If
                ' A missing description still adds an empty line, so list indexes stay aligned
                ' with Exercises.
                LBExercise.Items.Add(IIf(TheObj.Exercise_Description Is Nothing, "", ProgramStr + TheObj.Exercise_Description))
            Else
                LBExercise.Items.Add(IIf(TheObj.Description Is Nothing, "", TheObj.Description))
            End If
        Next TheObj

        ' An empty collection shows the placeholder picture instead of the exercise image.
        If Exercises.Count = 0 Then
            PicHolder.Visible = True
            IMView.Visible = False
        Else
            PicHolder.Visible = False
            IMView.Visible = True
        End If

        ' Setting the index raises SelectedIndexChanged, which loads the first item's picture.
        If Exercises.Count > 0 Then LBExercise.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Shows the picture of the selected exercise, or the placeholder when the selection is a
    ''' topic, has no picture, or nothing is selected.
    ''' </summary>
    Private Sub LBExercise_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBExercise.SelectedIndexChanged

        Dim TmpExercise As CExercise            ' Temporary reference to the exercise object

        '*** Are we an exercise pointer? ***
        If Not Exercises.IsExercise(LBExercise.SelectedIndex) Then
            '*** No exercise, so clear the picture ***
            IMView.Visible = False
            PicHolder.Visible = True
            '*** Yes, we have an exercise, update the image ***
        Else
            '*** Get a temporary reference to the exercise object  ***
            TmpExercise = Exercises.GetExercise(LBExercise.SelectedIndex)

            ' An exercise with an empty Picture string falls to the placeholder branch below.
            If Len(TmpExercise.Picture) > 0 Then

                ' The image box keeps its left edge at 480 and its top at 125 within a 142 by 142
                ' area. "V" uses a tall 89-wide box, "H" a wide 89-high box, and anything else a
                ' square.
                If TmpExercise.Alignment = "V" Then
                    IMView.Height = 142
                    IMView.Width = 89
                    IMView.Top = 125
                    IMView.Left = 480
                ElseIf TmpExercise.Alignment = "H" Then
                    IMView.Height = 89
                    IMView.Width = 142
                    ' A horizontal picture is centred vertically in the 142-high area: 125 + (142
                    ' - 89) \ 2 = 125 + 26 = 151.
                    IMView.Top = 125 + (142 - IMView.Height) \ 2
                    IMView.Left = 480
                Else    'S or something else
                    IMView.Height = 142
                    IMView.Width = 142
                    IMView.Top = 125
                    IMView.Left = 480
                End If

                ' Picture holds a file name relative to PicPath.
                LoadPic(IMView, PicPath + TmpExercise.Picture)

                IMView.Visible = True
                PicHolder.Visible = False
            Else
                IMView.Visible = False
                PicHolder.Visible = True
            End If
        End If

    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the selected entry, exercise or topic, from Exercises by index. FormatList then
    ''' redraws the list, keeping both aligned, and leaves the first item selected.
    ''' </summary>
    Private Sub PBDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDelete.Click
        If LBExercise.SelectedIndex = -1 Then
            Beep()
            MsgBox("You must select an exercise in order to remove it.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        Exercises.RemoveAt(LBExercise.SelectedIndex)
        FormatList()
        Changed = True
    End Sub

    ''' <summary>
    ''' Deletes the saved protocol from the database after confirmation and closes the dialog.
    ''' </summary>
    Private Sub PBDiskDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDiskDelete.Click
        Dim Reply As Short      ' Store the reply of the user
        Dim StSqlStmt As String
        Dim strProtNum As String

        ' An "original" protocol is one whose office is MASTER while the local office is not and
        ' any of Matrix, Kindred or Physio is on. Such a protocol cannot be deleted from here. The
        ' same test guards saving and printing.
        If (GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" And Trim(EnOffice.Text) = "MASTER" Then
            MsgBox("Original protocols may not be deleted.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If


        ' A negative ProtNum means the protocol was never written, so there are no rows to delete.
        If ProtNum < 0 Then
            MsgBox("You can not delete an unsaved protocol.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        Reply = MsgBox("Are you sure you want to delete this protocol?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "")
        If Reply = MsgBoxResult.No Then Exit Sub

        ' Str puts a leading space before a positive number (Str(12) is " 12"), and Trim strips it
        ' before the number goes into the SQL text.
        strProtNum = Trim(Str(ProtNum))

        Cursor.Current = Cursors.WaitCursor

        ' Both deletes share one transaction so the protocol header and its rows go together. A
        ' failing commit is reported, and the dialog still closes.
        DTrans = DB.BeginTransaction

        ' Removes the protocol's header row, the Exercise row with code 'P' whose counter is the
        ' protocol number.
        StSqlStmt = "Delete from Exercise where Exercise_Code = 'P' and Exercise_Counter = "
        StSqlStmt = StSqlStmt & strProtNum
        DC.Execute(StSqlStmt, DTrans, False)

        ' Removes the Protocol rows that link each exercise and topic to this protocol.
        StSqlStmt = "Delete from Protocol where Protocol_Counter = "
        StSqlStmt = StSqlStmt & strProtNum

        DC.Execute(StSqlStmt, DTrans, False)

        Try
            DTrans.Commit()
        Catch ex As Exception
            WriteEvent("FmProt1.PBDiskDelete: " & ex.Message)
            MsgBox("Error deleting protocol - " & ex.Message, MsgBoxStyle.OkOnly, Security.Title)
        End Try

        Cursor.Current = Cursors.Default

        ' *** Last but not least, remove the protocol from the list ***
        Close()

    End Sub

    ''' <summary>
    ''' Moves the selected exercise one place down, keeping topics fixed in position.
    ''' </summary>
    Private Sub PBDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDown.Click
        Dim Temp As Short       ' Temporary variable holding the current selected index in list

        '*** Is there anything in the listbox selected? ***
        If LBExercise.SelectedIndex = -1 Then
            Beep()
            MsgBox("You must select an exercise in the list to move it down.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
            '*** Exercise selected cant be already the last in list ***
        ElseIf LBExercise.SelectedIndex = LBExercise.Items.Count - 1 Then
            Beep()
            MsgBox("This exercise is already at the bottom of the list.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' *** Is the topic a topic ***
        If Exercises.IsTopic(LBExercise.SelectedIndex) Then
            MsgBox("Education Topics may not be moved.", MsgBoxStyle.OkOnly, Security.Title)
        ElseIf Exercises.IsTopic(LBExercise.SelectedIndex + 1) Then
            MsgBox("Exercises may not be moved below Education Topics.", MsgBoxStyle.OkOnly, Security.Title)
        Else
            '*** Move the exercise down ***
            Temp = LBExercise.SelectedIndex
            Exercises.MoveDown(LBExercise.SelectedIndex)

            '*** Reformat the list and set the selected index to temp + 1 ***
            FormatList()
            ' FormatList has just selected index 0, so the selection is moved back to the item at
            ' its new position.
            LBExercise.SelectedIndex = Temp + 1

            Changed = True
        End If

    End Sub

    ''' <summary>
    ''' Opens FmProt2 to add or change exercises. A name, a description and a body area are required
    ''' first.
    ''' </summary>
    Private Sub PBExer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBExer.Click

        Dim Temp As FmProt2

        '*** Ensure the user has entered in a description ***
        If (Len(Trim(EnDescription.Text)) < 1) Or (Len(Trim(EnShort.Text)) < 1) Then
            Beep()
            MsgBox("You must enter a protocol description and name in order to add/modify exercises in the protocol.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        '*** Be sure that we have something checked as a criteria ***
        If Not CSearchGroups.HasOneFlag Then
            Beep()
            MsgBox("You must select a body area for protocol search criteria before exercises can be added or modified.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' *** Show the second protocol screen to edit the exercises ***
        Temp = New FmProt2
        ' The collection is handed over and read back after the dialog closes, in case FmProt2
        ' replaced the reference.
        Temp.Exercises = Exercises
        Temp.ShowDialog(Me)
        Exercises = Temp.Exercises
        FormatList()

        ' Marked as changed whenever the exercise dialog has been opened, whether or not anything
        ' was edited there.
        Changed = True

    End Sub

    ''' <summary>
    ''' ProtNum -1 means a new protocol, so the creation help page opens; any other value opens the
    ''' editing page.
    ''' </summary>
    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        If ProtNum = -1 Then
            Help.ShowHelp(Me, HelpPath, "protocols_create.htm")
        Else
            Help.ShowHelp(Me, HelpPath, "protocols_editing.htm")
        End If
    End Sub

    ''' <summary>
    ''' Closes the dialog, first offering to save unsaved changes.
    ''' </summary>
    Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
        '*** Are we done? ***
        Dim Reply As Short      ' Holds the reply of messagebox
        Dim ReplyMsg As String 'Holds the msgbox message


        '*** Do we need to save? ***
        If Changed Then
            ' An original protocol cannot be saved from here, so the only choices are to discard
            ' the changes and close, or to cancel and keep editing.
            If (GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" And Trim(EnOffice.Text) = "MASTER" Then
                Reply = MsgBox("Changes may not be saved to the original protocols.", MsgBoxStyle.OkCancel, Security.Title)
                If Reply = MsgBoxResult.Cancel Then Exit Sub
                Close()
                Exit Sub
            End If
            '** Do we want to save first ***
            If ProtNum < 0 Then
                ReplyMsg = "This protocol has not yet been saved do you wish to save the protocol?"
            Else
                ReplyMsg = "This protocol has changed to you wish to save the changes?"
            End If

            Reply = MsgBox(ReplyMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, Security.Title)
            If Reply = MsgBoxResult.Cancel Then Exit Sub
            ' SaveProt returns -1 or 0, which convert to True and False. The dialog stays open if
            ' validation fails or SaveProt returns 0.
            If Reply = MsgBoxResult.Yes Then
                '*** Save the protocol ***
                If ValidateProtocol() Then If SaveProt() Then Close()
            Else
                Close()
            End If
        Else
            '*** Since no changes we can just quit
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 when the protocol was saved, or deleted because it became empty, and 0 when the
    ''' user should keep editing. Callers test it as a Boolean. Each item writes its own Protocol
    ''' row; this method then replaces the single 'P' header row in Exercise with the current name,
    ''' description, office, flags and search groups.
    ''' </summary>
    Private Function SaveProt() As Short
        Dim DBExercise As CADORecordset = New CADORecordset ' Database connection to exercise table
        Dim CGroupOptions As String = ""        ' All exsisting group options.  Used to pick a single best option
        Dim Reply As Short                      ' Tempoarary response for five buttons
        Dim SpecifiedOffice As String           ' Office after searching for the proper office
        Dim StProtCounter As Short
        Dim StSqlStmt As String = ""
        Dim StExerciseValues As String = ""

        ' Any runtime error jumps to SaveProtError at the end of this method.
        On Error GoTo SaveProtError

        '*** If no exercises have been added to the protocol, give an option of deleting the protocol ***
        '*** or returning to the editing of the protocol                                              ***
        If Exercises.Count < 1 Then
            ' Only a protocol with a positive number can be offered for deletion. A new, empty
            ' protocol just gets a message and stays open.
            If ProtNum > 0 Then
                Reply = MsgBox("All exercise have been removed from this protocol. Do you wish to delete it?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Protocol?")
                If Reply = MsgBoxResult.Yes Then
                    StSqlStmt = "Delete From Exercise where Exercise_Code = 'P' and Exercise_Counter = "
                    StSqlStmt = StSqlStmt + Str(ProtNum)
                    DC.Execute(StSqlStmt)
                    StSqlStmt = "Delete From Protocol where Protocol_Counter = " + Str(ProtNum)
                    DC.Execute(StSqlStmt)
                    ' -1 lets PBOk_Click close the dialog after the delete.
                    SaveProt = -1
                Else
                    SaveProt = 0
                End If
            Else
                Beep()
                MsgBox("You must associate exercises with the protocol in order to save it.", MsgBoxStyle.OkOnly, Security.Title)
                SaveProt = 0
            End If
            Exit Function
        End If

        Cursor.Current = Cursors.WaitCursor

        '*** Begin the save process ***

        '*** Get assign the protocol an protocol number if it does not have one ***
        If ProtNum <= 0 Then

            ' A new protocol gets the highest 'P' counter plus one, or 1 when there are none. For
            ' example, if the highest is 41 the new protocol becomes 42.
            StSqlStmt = "Select Max(Exercise_Counter) from Exercise where Exercise_Code = 'P'"
            DBExercise.Open(StSqlStmt, DB, "", False)
            If IsDBNull(DBExercise.Fields(0).Value) Then
                StProtCounter = 1
            Else
                StProtCounter = DBExercise.Fields(0).Value + 1
            End If
            DBExercise.Close()
        Else
            '*** Reset the group number ***
            StProtCounter = ProtNum
            ' For an existing protocol, its Protocol rows are deleted first, so the item saves
            ' below write a fresh, complete set.
            StSqlStmt = "Delete from Protocol where Protocol_Counter = " & Str(StProtCounter)
            DC.Execute(StSqlStmt)
        End If

        '*** Save the linked data ***

        For g As Short = 0 To Exercises.Count - 1
            ' Each item's sequence becomes its list position g, so RestoreProtocol's ORDER BY on
            ' the sequence reproduces the current order. Exercises carry the protocol number as a
            ' property, while topics receive it as an argument.
            If Exercises.IsExercise(g) Then
                Exercises.GetExercise(g).Seq = g
                Exercises.GetExercise(g).ProtNum = StProtCounter
                Exercises.GetExercise(g).SaveToProtocolDB()
            Else
                Exercises.GetTopic(g).Seq = g
                Exercises.GetTopic(g).SaveToProtocolDB(StProtCounter)
            End If
        Next

        ' The old header row is deleted here and re-inserted below, so an existing protocol never
        ' ends up with two 'P' rows.
        If ProtNum > 0 Then
            '*** remove original work BEFORE moving so reorders are not messed up ***
            StSqlStmt = "Delete from Exercise where Exercise_Counter = " & ProtNum & " and Exercise_Code = 'P'"
            DC.Execute(StSqlStmt)
        End If

        '*** Create Exercise record ***
        StSqlStmt = "Insert Into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, "
        ' GetInsertValues appends the search-group column names to StExerciseValues and their
        ' values to CGroupOptions. The two outputs must stay in matching order, since one ends the
        ' column list and the other ends the value list.
        StSqlStmt = StSqlStmt & "Exercise_Description, Update_Date, Office_Code, Delete_Flag, Both_Flag, "

        CSearchGroups.GetInsertValues(StExerciseValues, CGroupOptions)

        StSqlStmt = StSqlStmt & StExerciseValues & ") Values ("

        ' The values follow the column order: counter, code 'P', short name, description, update
        ' date, office, Delete_Flag 0, Both_Flag, then the group values.
        StSqlStmt = StSqlStmt & StProtCounter & ", "
        StSqlStmt = StSqlStmt & "'" & "P" & "'" & ", "
        StSqlStmt = StSqlStmt & "'" + DBQuote(EnShort.Text) & "'" & ", "
        StSqlStmt = StSqlStmt & "'" + DBQuote(EnDescription.Text) & "'" & ", "
        ' The timestamp is written as a #-delimited date literal in en-US format, so month and day
        ' order does not depend on the machine's culture.
        StSqlStmt = StSqlStmt & "#" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat)
        StSqlStmt = StSqlStmt & "#, "

        SpecifiedOffice = DeQuote(EnOffice.Text, False)

        ' When the office field is shown, the office typed there is used; when it is hidden, the
        ' registry office is stored.
        StSqlStmt = StSqlStmt & "'" & DBQuote(IIf(EnOffice.Visible, SpecifiedOffice, GetReg("Office", "MASTER"))) & "'"

        StSqlStmt = StSqlStmt & ", 0, "


        ' A checked Both box is stored as -1 and an unchecked one as 0.
        StSqlStmt = StSqlStmt & IIf(CBBoth.Checked = True, "-1", "0") & ", "

        StSqlStmt = StSqlStmt & CGroupOptions & ")"

        DC.Execute(StSqlStmt)

        ' The same comment is written to every Protocol row of this counter; a blank comment skips
        ' the update entirely.
        If Len(Trim(EnComment.Text)) > 0 Then
            StSqlStmt = "Update Protocol Set Comment = '" & DBQuote(EnComment.Text) & "' "
            StSqlStmt = StSqlStmt & "where Protocol_Counter = " & StProtCounter
            DC.Execute(StSqlStmt)
        End If

        Cursor.Current = Cursors.Default

        SaveProt = -1
        Changed = False
        ' From now on ProtNum holds the saved counter, so Delete, Restore and later saves act on
        ' this row.
        ProtNum = StProtCounter

        Exit Function
SaveProtError:
        ' Shows the error number and message, and then End terminates the whole application.
        MsgBox("Error in Save Protocol. Error - " & Str(Err.Number) + ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
        End
    End Function

    ''' <summary>
    ''' Prints the protocol through FmPrint after validating it and, unless it is an original
    ''' protocol, saving it first.
    ''' </summary>
    Private Sub PBPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPrint.Click
        '*** Tell the program otherwise to be mad at it ***
        If LBExercise.Items.Count < 1 Then
            Beep()
            MsgBox("You must have at least one exercise in order to print.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        Dim Result As Short     'result of an actions

        If Not ValidateProtocol() Then Exit Sub

        ' Printing saves first, except for an original protocol in a non-master office, and the
        ' result is not checked, so printing goes on even if the save is refused.
        If Not ((GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" And Trim(EnOffice.Text) = "MASTER") Then
            Result = SaveProt()
        End If
        ' Reorder, GetFromDB and RemoveDupExercises run on the live collection, so the list being
        ' edited is changed by printing as well.
        Exercises.Reorder()

        '*** Send the comment from the current protocol to the exercises class ***
        Exercises.Comment = EnComment.Text

        '*** Reformat all the topics and exercises.  This way we can have the comment inserted with each topic/exercise ***
        Exercises.GetFromDB(False)
        ' Receives the list box as well, so duplicates can be removed from both the collection and
        ' its display.
        Exercises.RemoveDupExercises(True, LBExercise)

        '*** Collect UP and Use for all programs searched while searching for the appropriate one ***
        If Not Exercises.GetUseInfo() Then Exit Sub

        '*** Print the document ***
        Dim Temp As FmPrint
        ' FmPrint receives the same collection and is disposed after its modal dialog closes.
        Temp = New FmPrint
        Temp.Exercises = Exercises
        Temp.ShowDialog(Me)
        Temp.Dispose()

        'If we removed all the exercises with the use and up criteria, then skip out
        If Exercises.Count < 1 Then Close()

    End Sub

    ''' <summary>
    ''' Reloads the saved protocol and throws away all edits. Changed is cleared afterwards because
    ''' the text box assignments during the reload set it.
    ''' </summary>
    Private Sub PBRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBRestore.Click
        If ProtNum > -1 Then
            RestoreProtocol()
            Changed = False
        Else
            MsgBox("Only protocols which have been saved can be restored.", MsgBoxStyle.OkOnly, Security.Title)
        End If
    End Sub

    ''' <summary>
    ''' Saves without closing. Original protocols and empty lists are refused before validation
    ''' runs.
    ''' </summary>
    Private Sub PBSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBSave.Click

        Dim Result As Short     'result of an action

        If (GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" And Trim(EnOffice.Text) = "MASTER" Then
            MsgBox("Original protocols may not be changed. Create a new protocol to achieve the desired result.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        If LBExercise.Items.Count < 1 Then
            MsgBox("Unable to save Protocol because it has no exercises.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        If Not ValidateProtocol() Then Exit Sub

        Result = SaveProt()

    End Sub

    ''' <summary>
    ''' Moves the selected entry one place up, unless it is a topic or already first.
    ''' </summary>
    Private Sub PBUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBUp.Click
        Dim Temp As Short       ' Store the current selected index

        '*** Is there anything in the listbox selected? ***
        If LBExercise.SelectedIndex = -1 Then
            Beep()
            MsgBox("You must select an exercise in the list to move it up.", MsgBoxStyle.OkOnly, Security.Title)
            ' Focus is moved to the list and then back to the Up button after the message box.
            LBExercise.Focus()
            PBUp.Focus()
            Exit Sub
            '*** Exercise selected cant be already the first in list ***
        ElseIf LBExercise.SelectedIndex = 0 Then
            Beep()
            MsgBox("This exercise is already at the top of the list.", MsgBoxStyle.OkOnly, Security.Title)
            LBExercise.Focus()
            PBUp.Focus()
            Exit Sub
        End If

        '*** Is the topic other then a topic ***
        If Exercises.IsTopic(LBExercise.SelectedIndex) Then
            MsgBox("Education Topics may not be moved.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' The target index is taken before MoveUp, because FormatList then resets the selection to
        ' index 0.
        Temp = LBExercise.SelectedIndex - 1
        '*** Move the topic/exercise up ***
        Exercises.MoveUp(LBExercise.SelectedIndex)

        '*** Reformat the list and set the selected index to temp - 1 ***
        FormatList()
        LBExercise.SelectedIndex = Temp

        Changed = True
    End Sub

    ''' <summary>
    ''' Exercises open in FmView for editing, and topics open in FmPatEd to be viewed by their text
    ''' number.
    ''' </summary>
    Private Sub PBView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBView.Click
        Dim tmp As FmView               ' Holds the temporary viewing class
        Dim PatientEd As FmPatEd
        If LBExercise.SelectedIndex < 0 Then
            MsgBox("An exercise must be selected before it can be viewed.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        '*** Check to see if topic or exercise ***
        If Exercises.IsExercise(LBExercise.SelectedIndex) Then
            '*** Create a temporary reference to a new instance of the view class ***
            tmp = New FmView
            ' FmView receives the CExercise object held in the collection itself, and Changed is
            ' set afterwards because the exercise may have been edited.
            tmp.Exercise = Exercises.GetExercise(LBExercise.SelectedIndex)
            tmp.ForceSaveFlag = True
            tmp.IsProtocol = True
            tmp.ShowDialog(Me)
            Changed = True
        Else     ' *** Topic ***
            PatientEd = New FmPatEd
            PatientEd.ViewStand = Exercises.GetTopic(LBExercise.SelectedIndex).TextNumber
            PatientEd.ShowDialog()
            FixFPU()
        End If

    End Sub

    ''' <summary>
    ''' Loads the header row, the search flags, the Both flag and the ordered item rows for ProtNum
    ''' into a new Exercises collection, then redraws the list. For a new protocol (ProtNum -1) the
    ''' collection set by the caller is kept and simply redisplayed.
    ''' </summary>
    Public Sub RestoreProtocol()

        Dim DBExercise As CADORecordset = New CADORecordset     ' Database connection to exercise table
        Dim StSqlStmt As String                 ' String to execute database function
        Dim G As Integer                        ' Temporary int for loops

        Cursor.Current = Cursors.WaitCursor

        '*** Clear Exercise list ***
        LBExercise.Items.Clear()
        '*** Is the current protocol a valid number then load the information from the database otherwise item was added so we dont need to update ***
        If ProtNum > -1 Then

            '*** Clear the program array ***
            Exercises = New CExercises

            '*** Get the protocol information from the database ***
            StSqlStmt = "Select * from Exercise where Exercise_Code = 'P' and Exercise_Counter =" + Str(ProtNum)
            ' Reads the protocol's 'P' header row. The fields below come from its current record,
            ' so one header row is expected.
            DBExercise.Open(StSqlStmt, DB, "", False)

            '*** Create a header with a description of the exercise ***
            Me.Text = "Edit Protocol - " & DBExercise.Fields("Exercise_Short_Description").Value

            '*** Initialize the protocol fields ***
            EnShort.Text = DBExercise.Fields("Exercise_Short_Description").Value
            EnDescription.Text = DBExercise.Fields("Exercise_Description").Value
            EnOffice.Text = DBExercise.Fields("Office_Code").Value

            StSqlStmt = ""
            ' Every header column whose name ends in "FLAG" and whose value is True becomes a
            ' "[name] = value," fragment. The joined list is handed to SetCriteria to tick the
            ' matching body-area check boxes.
            For G = 0 To DBExercise.Fields.Count - 1
                If DBExercise.Fields(G).Name.Substring(Len(DBExercise.Fields(G).Name) - 4, 4).ToUpper = "FLAG" Then
                    If IsDBNull(DBExercise.Fields(G).Value) Then
                    ElseIf DBExercise.Fields(G).Value = True Then
                        StSqlStmt = StSqlStmt & "[" & DBExercise.Fields(G).Name & "] = " & DBExercise.Fields(G).Value & ","
                    End If
                End If
            Next G

            '*** Initialize the protocol option as one of the groups checkbox ***
            CSearchGroups.SetCriteria(StSqlStmt)
            ' Any nonzero Both_Flag, including -1 as SaveProt writes it, checks the box.
            If DBExercise.Fields("Both_Flag").Value <> 0 Then
                CBBoth.Checked = True
            Else
                CBBoth.Checked = False
            End If

            '*** Create query statement Use, UP, and Text_Number are currently defaulted to zero... ***
            StSqlStmt = "Select A.Exercise_Description, B.Exercise_Seq, A.Office_Code, A.Exercise_Counter, A.Exercise_Code, "
            ' Columns by index: 0 description, 1 sequence, 2 office, 3 counter, 4 code, 5 topic
            ' marker, 6 zero, 7 KCriteria, 8 ICD9, 9 protocol counter, 10 comment, 11 program. The
            ' first half returns linked exercises, and the second half returns standard-text
            ' topics with code 'S', marker -1 and program 'M'.
            StSqlStmt = StSqlStmt + "0, 0, B.KCriteria, B.ICD9, Protocol_Counter, Comment, Program "
            StSqlStmt = StSqlStmt & "from Exercise A, Protocol B Where "
            StSqlStmt = StSqlStmt & "A.Exercise_Counter = B.Exercise_Counter and A.Exercise_Code = B.Exercise_Code "
            StSqlStmt = StSqlStmt & "and B.Standard_Flag = 0 and A.Exercise_Code <> 'P' "
            StSqlStmt = StSqlStmt & "and B.Protocol_Counter = " & Str(ProtNum) & " "
            StSqlStmt = StSqlStmt & "Union "
            StSqlStmt = StSqlStmt & "Select B.Description, A.Exercise_Seq, B.Office_Code, "
            StSqlStmt = StSqlStmt & "B.Text_Counter, 'S', -1, 0, '', A.ICD9, Protocol_Counter, Comment, 'M' "
            StSqlStmt = StSqlStmt & "from Protocol A, Standard_Text B Where "
            StSqlStmt = StSqlStmt & "A.Exercise_Counter=B.Text_Counter "
            StSqlStmt = StSqlStmt & "and A.Standard_Flag <> 0 "
            StSqlStmt = StSqlStmt & "and A.Protocol_Counter = " & Str(ProtNum) & " "
            ' Sorting by column 2, the sequence, restores the order that SaveProt wrote.
            StSqlStmt = StSqlStmt & "Order by 2"
            '*** Open the exercise table to allow to head on ***
            DBExercise.Open(StSqlStmt, DB, "", False)

            '*** Add the topics and exercises to LBExercise ***
            Do While Not DBExercise.EOF
                ' Column 5 is -1 only for rows from the Standard_Text half, so those become
                ' topics.
                If DBExercise.Fields(5).Value = -1 Then
                    '*** Topic ***
                    Exercises.AddTopic(CInt(DBExercise.Fields(3).Value))
                Else
                    '*** Exercise ***
                    Exercises.AddExercise(CInt(DBExercise.Fields(3).Value), DBExercise.Fields(4).Value, False, ProtNum)
                End If

                ' When several rows carry an ICD9 or comment value, the last one in sequence order
                ' is the one kept.
                If Not IsDBNull(DBExercise.Fields(8).Value) Then EnICD9.Text = DBExercise.Fields(8).Value

                '*** Reload Comment ***
                If Not IsDBNull(DBExercise.Fields(10).Value) Then
                    If Len(DBExercise.Fields(10).Value) > 0 Then EnComment.Text = DBExercise.Fields(10).Value
                End If

                DBExercise.MoveNext()
            Loop

            DBExercise.Close()

            If Exercises.Count > 0 Then
                '*** Can input into listbox control directly so now tuff the part about a default text ***
                StSqlStmt = "Select Comment from Protocol where Exercise_Seq = 0 and Protocol_Counter = "
                StSqlStmt = StSqlStmt & ProtNum

                DBExercise.Open(StSqlStmt, DB, "", False)
                If Not DBExercise.EOF Then
                    If Not IsDBNull(DBExercise.Fields(0).Value) Then EnComment.Text = DBExercise.Fields(0).Value
                End If
                DBExercise.Close()
            End If

        End If
        '*** Collect new info on UP & Use ***
        Exercises.GetFromDB(True)
        ' GetFromDB(True) has just filled in details for the loaded items, so FormatList can show
        ' their descriptions and program prefixes.
        FormatList()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True when the name, description, at least one body area and, in Matrix, Kindred or
    ''' Physio mode, an office code are all present. The first failure shows its message and returns
    ''' False.
    ''' </summary>
    Public Function ValidateProtocol() As Boolean
        '*** What is the typical stuff? ***

        EnShort.Text = DeQuote(EnShort.Text, True)
        ' Writing the DeQuote results back into the boxes fires TextChanged, which marks the
        ' protocol changed.
        EnDescription.Text = DeQuote(EnDescription.Text, True)

        If (Len(Trim(EnDescription.Text)) < 1) Or (Len(Trim(EnShort.Text)) < 1) Then
            Beep()
            MsgBox("You must enter a protocol description and name in order to save the protocol.", MsgBoxStyle.OkOnly, Security.Title)
            ValidateProtocol = False
            Exit Function
        End If

        '*** Be sure that we have something checked as a criteria ***
        If Not CSearchGroups.HasOneFlag Then
            Beep()
            MsgBox("You must select a body area for protocol search criteria.", MsgBoxStyle.OkOnly, Security.Title)
            ValidateProtocol = False
            Exit Function
        End If

        ' The office code is only required when one of the three modes is on.
        If (GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And Len(Trim(EnOffice.Text)) < 1 Then
            MsgBox("You must enter a valid Office Code.", MsgBoxStyle.OkOnly, Security.Title)
            ValidateProtocol = False
            Exit Function
        End If

        ValidateProtocol = True
    End Function

    ''' <summary>
    ''' Moves the saved protocol's header row to the parent office straight away, without going
    ''' through Save. An empty parent means the office is already at the top.
    ''' </summary>
    Private Sub PBPromote_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPromote.Click
        Dim Parent As String
        Dim StSqlStmt As String

        Parent = GetMatrixParent(EnOffice.Text)

        If Parent = "" Then
            MsgBox("You are already at the top.")
            Exit Sub
        End If

        ' Only the 'P' header row is updated; the Protocol item rows keep their own data.
        StSqlStmt = "Update Exercise Set Office_Code = '" & DBQuote(Parent) & "' where Exercise_Counter = "
        StSqlStmt = StSqlStmt & ProtNum & " and Exercise_Code = 'P'"
        DC.Execute(StSqlStmt)

        EnOffice.Text = Parent
    End Sub

    ''' <summary>
    ''' Like PBPromote_Click, but assigns the top office returned by GetMatrixTop in one step.
    ''' </summary>
    Private Sub PBPromoteTop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPromoteTop.Click
        Dim StSqlStmt As String
        Dim Top As String

        Top = GetMatrixTop()

        StSqlStmt = "Update Exercise Set Office_Code = '" & DBQuote(Top) & "' where Exercise_Counter = "
        StSqlStmt = StSqlStmt & ProtNum & " and Exercise_Code = 'P'"
        DC.Execute(StSqlStmt)

        EnOffice.Text = Top

    End Sub

    Private Sub CBBoth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBBoth.CheckedChanged
        Changed = True
    End Sub

    Private Sub EnComment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnComment.TextChanged
        Changed = True
    End Sub

    ''' <summary>
    ''' Enables menu items for the current selection. With nothing selected, or an entry that is
    ''' neither an exercise nor a topic, every item is disabled. A topic gets everything except the
    ''' three program items. An exercise gets its current program checked.
    ''' </summary>
    Private Sub MMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MMenu.Popup
        Dim item As MenuItem

        If LBExercise.SelectedIndex = -1 Then
            For Each item In MMenu.MenuItems
                item.Enabled = False
            Next
            Exit Sub
        Else
            For Each item In MMenu.MenuItems
                item.Enabled = True
            Next
        End If
        ' Program checks from the previous popup are cleared before the current one is marked.
        ABWarmUp.Checked = False
        ABWarmUp.Enabled = True
        ABWorkout.Checked = False
        ABWorkout.Enabled = True
        ABCoolDown.Checked = False
        ABCoolDown.Enabled = True


        If Not Exercises.IsExercise(Me.LBExercise.SelectedIndex) Then
            If Not Exercises.IsTopic(Me.LBExercise.SelectedIndex) Then
                For Each item In MMenu.MenuItems
                    item.Enabled = False
                Next
            Else
                ABWarmUp.Enabled = False
                ABWorkout.Enabled = False
                ABCoolDown.Enabled = False
            End If
        Else
            If Exercises.GetProgram(LBExercise.SelectedIndex) = "U" Then
                ABWarmUp.Checked = True
            ElseIf Exercises.GetProgram(LBExercise.SelectedIndex) = "C" Then
                ABCoolDown.Checked = True
            Else
                ABWorkout.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds the selected exercise to the favorites of the chosen practitioner, or of all users.
    ''' </summary>
    Private Sub ABUser_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim x As Integer = 0
        Dim prac As Integer
        Dim item As MenuItem
        Dim SqlStmt As String
        item = DirectCast(sender, MenuItem)

        ' Item 0 is "All Users", which is stored as practitioner code -1.
        If item.Index = 0 Then
            prac = -1
        Else
            DsPractitioner.MoveFirst()
            x = 0
            ' Menu item n maps to practitioner record n, so the cursor moves n - 1 times from the
            ' first record. For example, item 3 moves twice and lands on the third practitioner.
            Do Until x = item.Index - 1
                DsPractitioner.MoveNext()
                x = x + 1
            Loop
            prac = DsPractitioner.Fields("Practitioner_Code").value
        End If
        SqlStmt = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) "
        SqlStmt = SqlStmt + "Values (" + prac.ToString + ", "
        ' GetExercise is used on the selected index; the Favorites row stores the exercise's
        ' counter and code.
        SqlStmt = SqlStmt + Exercises.GetExercise(Me.LBExercise.SelectedIndex).Exercise_Counter.ToString + ", '"
        SqlStmt = SqlStmt + Exercises.GetExercise(Me.LBExercise.SelectedIndex).Exercise_Code + "')"

        ' Any exception from the insert is caught and not reported to the user.
        Try
            DC.Execute(SqlStmt)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The context-menu commands reuse the matching button handlers, so they behave the same,
    ''' including their messages.
    ''' </summary>
    Private Sub ABRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABRemove.Click
        PBDelete_Click(Me, Nothing)
    End Sub

    Private Sub ABMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABMoveUp.Click
        PBUp_Click(Me, Nothing)
    End Sub

    Private Sub ABMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABMoveDown.Click
        PBDown_Click(Me, Nothing)
    End Sub

    Private Sub ABViewEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABViewEdit.Click
        PBView_Click(Me, Nothing)
    End Sub

    Private Sub ABWarmup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABWarmUp.Click
        ChangeExercise("U")
    End Sub

    Private Sub ABWorkout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABWorkout.Click
        ChangeExercise("M")
    End Sub

    Private Sub ABCoolDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABCoolDown.Click
        ChangeExercise("C")
    End Sub

    ''' <summary>
    ''' Sets the selected exercise's program to U (warm up), M (workout) or C (cool down), updates
    ''' its list text, and has the collection reorder and redraw the list.
    ''' </summary>
    Private Sub ChangeExercise(ByVal T As String)
        Dim E As CExercise
        If Exercises.IsExercise(LBExercise.SelectedIndex) Then
            E = Exercises.GetExercise(LBExercise.SelectedIndex)
            ' An empty description means the exercise's details have not been loaded. After
            ' GetFromDB(False) the entry is fetched again from the collection.
            If E.Exercise_Description = "" Then
                Exercises.GetFromDB(False)
                E = Exercises.GetExercise(LBExercise.SelectedIndex)
            End If
            E.Program = T
            If T = "U" Then
                ' The list text gets the same prefixes that FormatList uses for U and C; M shows
                ' the bare name.
                LBExercise.Items(LBExercise.SelectedIndex) = "Warm Up - " + E.ExerciseName
            ElseIf T = "M" Then
                LBExercise.Items(LBExercise.SelectedIndex) = E.ExerciseName
            Else
                LBExercise.Items(LBExercise.SelectedIndex) = "Cool Down - " + E.ExerciseName
            End If
        End If
        ' Changing the program can change the entry's position, so the collection reorders and
        ' rewrites the whole list box.
        Exercises.Reorder()
        Exercises.RepopulateLB(LBExercise)
    End Sub
End Class
