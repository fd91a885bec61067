' Handlers behind the main form's menus and the selected-list context menu. Statistics,
' translation, review and add-exercise items build FmView dialogs in different modes, and the tab
' items manage custom search tabs and which tab collection is shown. Every tab change ends with
' RefreshTabs and, in most cases, resets CTabs and CTabs2 to a saved tab. List actions use
' LBSelect.SelectedIndex to look up entries in Exercises, and the choice of menu items enabled
' depends on whether that entry is an exercise or a topic. Closing saves the window bounds,
' removes this station's Network row, closes the database and may rotate backup copies of the data
' file.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class FmBase
    Inherits System.Windows.Forms.Form

    Friend WithEvents ABTelsatecTabs As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Runs four queries in turn on one recordset, closing it before each reopen: the count of
    ''' exercises in range, the count of translated rows, and the word totals for source text and
    ''' translated text. The result is shown in a single message box.
    ''' </summary>
    Public Sub ABStatistics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABStatistics.Click
        Dim RS As New CADORecordset
        Dim WordCounter As Integer
        Dim Translated As Short
        ' Supplies the closing parenthesis for the "(Exercise_Counter >= " group opened in each
        ' query, so the OR stays inside the counter filter; the first query reads "...
        ' Exercise_Code = 'E' and (Exercise_Counter >= 2944 or Exercise_Counter in (1893))".
        Dim SCriteria1 As String = " or Exercise_Counter in (1893))"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim TranslatedWords As Integer
        Dim SQL As String
        Dim Start1 As Short = 2944
        SQL = "Select Count(*) from Exercise where Exercise_Code = 'E' and (Exercise_Counter >= " & Str(Start1) & SCriteria1
        RS.Open(SQL, DB, "", False)
        Translated = RS.Fields(0).Value
        Dim TranslatedCount As Integer
        ' Val keeps only the leading number of the TranslateCode registry text (default "1"), so
        ' text with no leading digits selects language 0, the same language summed as source text
        ' below.
        SQL = "Select Count(*) from Exercise_Text where Exercise_Code = 'E' and Language_Code = " & CStr(Val(GetReg("TranslateCode", "1"))) & " and "
        SQL = SQL & "(Exercise_Counter >= " & Start1 & SCriteria1
        RS.Close()
        RS.Open(SQL, DB, "", False)
        TranslatedCount = RS.Fields(0).Value

        ' Language_Code 0 rows are what the message reports as English words to translate.
        SQL = "Select Exercise_Text, Exercise_Special_Instructions from Exercise_Text where Exercise_Code = 'E' and "
        SQL = SQL & "Language_Code = 0 and (Exercise_Counter >= " & Str(Start1) & SCriteria1
        RS.Close()
        RS.Open(SQL, DB, "", False)
        WordCounter = 0
        Do Until RS.EOF
            ' Only the special-instructions field is null-checked; the exercise text field goes to
            ' WordCount as it is.
            WordCounter = WordCounter + WordCount(RS.Fields(0).Value)
            If Not IsDBNull(RS.Fields(1).Value) Then WordCounter = WordCounter + WordCount(RS.Fields(1).Value)
            RS.MoveNext()
        Loop

        SQL = "Select Exercise_Text, Exercise_Special_Instructions from Exercise_Text where Exercise_Code = 'E' and "
        SQL = SQL & "Language_Code = " & CStr(Val(GetReg("TranslateCode", "1"))) & " and (Exercise_Counter >= " & Str(Start1) & SCriteria1
        RS.Close()
        RS.Open(SQL, DB, "", False)
        TranslatedWords = 0
        Do Until RS.EOF
            TranslatedWords = TranslatedWords + WordCount(RS.Fields(0).Value)
            If Not IsDBNull(RS.Fields(1).Value) Then TranslatedWords = TranslatedWords + WordCount(RS.Fields(1).Value)
            RS.MoveNext()
        Loop
        RS.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Str puts a leading space before a positive number, which separates each figure from the
        ' colon before it.
        MsgBox("Statistics. Number of Exercises to Translate:" & Str(Translated) & " Translated:" & Str(TranslatedCount) & " English Words to Translate:" & Str(WordCounter) & " Total Words Translated:" & Str(TranslatedWords), MsgBoxStyle.OkOnly, Security.Title)

    End Sub

    ''' <summary>
    ''' The Popup event forwards to the Click handler so the same action runs whichever event the
    ''' menu item raises.
    ''' </summary>
    Public Sub ABTranslate_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABTranslate.Popup
        ABTranslate_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Opens the exercise viewer in translation mode as a modal dialog.
    ''' </summary>
    Public Sub ABTranslate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABTranslate.Click
        Dim R As New FmView
        R.TranslateFlag = True

        R.ShowDialog()
    End Sub

    Public Sub ABTutorial_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABTutorial.Popup

        ABTutorial_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABTutorial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABTutorial.Click
        ' The guide file name depends on Security.Program; both files are looked for in the
        ' PicPath registry folder.
        If Security.Program = "E" Then
            StartDoc(GetReg("PicPath", "d:\exerpro\") & "exexpertGSG5.pdf")
        Else
            StartDoc(GetReg("PicPath", "d:\exerpro\") & "velvizaGSG5.pdf")
        End If
    End Sub

    Public Sub ABAddExercise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABAddExercise.Popup
        ABAddExercise_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' After the warning, opens FmView in add mode with a blank exercise of counter -1. When
    ''' GlobalMaster is set, it keeps opening a fresh add form until one returns with CancelFlag
    ''' set, copying the previous form's exercise and special text into the next one so each new
    ''' entry starts from the last one's text.
    ''' </summary>
    Public Sub ABAddExercise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABAddExercise.Click
        Dim ExerciseText As String = ""
        Dim R As FmView
        Dim SpecialText As String = ""
        WarningMessage("E")
        R = New FmView
        R.Exercise = New CExercise(-1, "", False)
        R.AddFlag = True
        R.ExerciseText = ExerciseText
        R.SpecialText = SpecialText
        R.ShowDialog()
        If GlobalMaster Then
            Do Until R.CancelFlag
                ExerciseText = R.ExerciseText
                SpecialText = R.SpecialText
                R = Nothing
                R = New FmView
                R.Exercise = New CExercise(-1, "", False)
                R.AddFlag = True
                R.ExerciseText = ExerciseText
                R.SpecialText = SpecialText
                R.ShowDialog()
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Custom search tabs use only the ids 1000 and 1001, so at most two can exist. Rows come back
    ''' ordered by TabId: with none the new tab gets 1000, and if the first row is 1000 it gets
    ''' 1001. Otherwise the first row is 1001 and the new tab gets 1000; for example, with only 1001
    ''' present the new tab takes 1000.
    ''' </summary>
    Private Sub ABNewTab_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABNewTab.Click
        Dim RS As New CADORecordset
        Dim FmT As FmAddTab1
        ' VB And does not short-circuit, so GetModule(14) is evaluated even when Program is not
        ' "E".
        If Security.Program = "E" And Not Security.GetModule(14) Then
            MsgBox("The advanced features module must be purchased to enable this feature.", MsgBoxStyle.OkOnly, Security.Title)
            Return
        End If
        RS.Open("Select TabId from Tabs where TabId in (1000, 1001) order by TabId", DB, "", False)
        If RS.RecordCount = 2 Then
            MsgBox("Only 2 Custom Search Tabs may be added. To add a new custom search tab remove an existing custom search tab by selecting Admin/Maintain Custom Search Tab from the menu.", MsgBoxStyle.OkOnly, Security.Title)
            RS.Close()
            Return
        End If
        FmT = New FmAddTab1
        If RS.EOF Then FmT.TabId = 1000 Else If RS.Fields("TabId").Value = 1000 Then FmT.TabId = 1001 Else FmT.TabId = 1000
        RS.Close()
        FmT.ShowDialog()
        FmT.Dispose()
        ' Rebuilds the tabs after the dialog so any tab it added is shown.
        RefreshTabs()
    End Sub

    Private Sub ABMaintainTabs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABMaintainTabs.Click
        Dim FmT As FmMaintainTabs = New FmMaintainTabs
        FmT.ShowDialog()
        RefreshTabs()
    End Sub

    ''' <summary>
    ''' Both search-screen items share this handler. A sender at menu index 7 selects the first
    ''' layout and any other index the second, keeping the two items and CBTabs/CBVisual mutually
    ''' exclusive.
    ''' </summary>
    Private Sub ABSearchScreen_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABSearchScreen0.Click, ABSearchScreen1.Click
        Dim MI1 As MenuItem

        MI1 = sender
        If MI1.Index = 7 Then
            ABSearchScreen0.Checked = True
            ABSearchScreen1.Checked = False
            CBVisual.Checked = False
            CBTabs.Checked = True
        Else
            ABSearchScreen0.Checked = False
            ABSearchScreen1.Checked = True
            CBVisual.Checked = True
            CBTabs.Checked = False
        End If
    End Sub

    Private Sub ABWeb_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABWeb.Click
        Process.Start("http://" & GetReg("SupplierWeb", "www.exercisesupplier.example"))
    End Sub

    Private Sub ABTechSupport_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABTechSupport.Click
        Process.Start("http://www.exercisesupplier.example/support.aspx")

    End Sub

    ''' <summary>
    ''' Cancelling the input box returns an empty string, which goes through the same IsNumber
    ''' check. A number that passes is loaded as an exercise of code "E" before the viewer opens in
    ''' review mode.
    ''' </summary>
    Private Sub ABReview_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABReview.Click
        Dim F As String
        Dim Ex As CExercise
        Dim R As FmView
        F = InputBox("Enter the number of the exercise you want to start with.", Security.Title)
        If Not IsNumber(F) Then
            MsgBox("A valid number must be entered.", MsgBoxStyle.OkOnly, Security.Title)
            Return
        End If
        Ex = New CExercise(CInt(F), "E", False)
        Ex.GetFromDB(True)
        R = New FmView
        R.ReviewFlag = True
        R.Exercise = Ex
        R.ShowDialog()
    End Sub

    Private Sub ABActivityLog_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABActivityLog.Click
        Dim R As New FmActivity
        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it is
        ' disposed here.
        R.ShowDialog(Me)
        R.Dispose()
    End Sub

    Private Sub ABReviewTranslations_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABReviewTranslations.Click
        Dim R As New FmView
        R.TranslateFlag = True
        R.TranslateReviewFlag = True
        R.ShowDialog()
    End Sub

    Private Sub ABPrintWorksheet_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABPrintWorksheet.Click
        ' Run builds the report pages, and the document is printed only after that step.
        Dim R As New rptWorksheet
        R.Run()
        R.Document.Name = ""
        R.Document.Print(True, False)
    End Sub

    ''' <summary>
    ''' Uses the same module gate as adding a tab, then opens the tab maintenance form limited to
    ''' custom tabs.
    ''' </summary>
    Private Sub ABMaintainCustomTabs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABMaintainCustomTabs.Click
        If Security.Program = "E" And Not Security.GetModule(14) Then
            MsgBox("The advanced features module must be purchased to enable this feature.", MsgBoxStyle.OkOnly, Security.Title)
            Return
        End If
        Dim fmT As New FmMaintainTabs
        fmT.Custom = True
        fmT.ShowDialog()
        RefreshTabs()

    End Sub
    Private Sub ABPrintManual_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABPrintManual.Click
        If Security.Program = "E" Then
            StartDoc(GetReg("PicPath", "d:\exerpro\") & "exexpertUM5.pdf")
        Else
            StartDoc(GetReg("PicPath", "d:\exerpro\") & "velvizaUM5.pdf")
        End If
    End Sub

    ''' <summary>
    ''' After the tab chooser closes, both tab controls go back to the SearchTab registry value
    ''' (default "Body Area").
    ''' </summary>
    Private Sub ABShowTabs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABShowTabs.Click
        Dim FMS As New FmShowTabs
        FMS.ShowDialog(Me)
        RefreshTabs()
        CTabs.SetTab(GetReg("SearchTab", "Body Area"))
        CTabs2.SetTab(GetReg("SearchTab", "Body Area"))
    End Sub

    ''' <summary>
    ''' This handler and the three after it act as a radio group: each one checks its own item,
    ''' unchecks the other three, refreshes the tabs and resets both tab controls.
    ''' </summary>
    Private Sub ABExerciseProTabs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABExerciseProTabs.Click
        ABExerciseProTabs.Checked = True
        ABExpertTabs.Checked = False
        ABActiveCareTabs.Checked = False
        ABTherabandTabs.Checked = False
        MsgBox("This is a demonstration copy of Exercise Pro for rehabilitation. All content may be viewed but not printed. To return to the Thera-Band® Collection choose Search Tabs from the menu and select Thera-Band® Collection.", MsgBoxStyle.OkOnly, Security.Title)
        RefreshTabs()
        CTabs.SetTab(GetReg("SearchTab", "Body Area"))
        CTabs2.SetTab(GetReg("SearchTab", "Body Area"))
    End Sub

    Private Sub ABActiveCareTabs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABActiveCareTabs.Click
        ABExerciseProTabs.Checked = False
        ABExpertTabs.Checked = False
        ABActiveCareTabs.Checked = True
        ABTherabandTabs.Checked = False
        MsgBox("This is a demonstration copy of Exercise Pro - Active Care for Chiropractic. All content may be viewed but not printed. To return to the Thera-Band® Collection choose Search Tabs from the menu and select Thera-Band® Collection.", MsgBoxStyle.OkOnly, Security.Title)
        RefreshTabs()
        CTabs.SetTab(GetReg("SearchTab", "Body Area"))
        CTabs2.SetTab(GetReg("SearchTab", "Body Area"))
    End Sub

    Private Sub ABExpertTabs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABExpertTabs.Click
        ABExerciseProTabs.Checked = False
        ABExpertTabs.Checked = True
        ABActiveCareTabs.Checked = False
        ABTherabandTabs.Checked = False
        MsgBox("This is a demonstration copy of Exercise Expert for personal training and general wellness. All content may be viewed but not printed. To return to the Thera-Band® Collection choose Search Tabs from the menu and select Thera-Band® Collection.", MsgBoxStyle.OkOnly, Security.Title)
        RefreshTabs()
        CTabs.SetTab(GetReg("SearchTab", "Body Area"))
        CTabs2.SetTab(GetReg("SearchTab", "Body Area"))
    End Sub

    ''' <summary>
    ''' Handles ABTherabandTabs.Click. Unlike the demo collections it shows no message and selects
    ''' tab 0 rather than the saved tab name.
    ''' </summary>
    Private Sub ABTelsatecTabs_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABTherabandTabs.Click
        ABExerciseProTabs.Checked = False
        ABExpertTabs.Checked = False
        ABActiveCareTabs.Checked = False
        ABTherabandTabs.Checked = True
        RefreshTabs()
        CTabs.SetTab(0)
        CTabs2.SetTab(0)
    End Sub
    ''' <summary>
    ''' With no selection every item is disabled; otherwise all are enabled and the three program
    ''' checks are cleared. An entry that is neither an exercise nor a topic disables everything
    ''' again. A topic disables the program, favorites and move items, and an exercise has exactly
    ''' one program item checked.
    ''' </summary>
    Private Sub MMSelect_Popup(ByVal sender As System.Object, ByVal e As EventArgs) Handles MMSelect.Popup
        Dim MI1 As MenuItem
        If LBSelect.SelectedIndex = -1 Then
            For Each MI1 In MMSelect.MenuItems
                MI1.Enabled = False
            Next
        Else
            For Each MI1 In MMSelect.MenuItems
                MI1.Enabled = True
            Next
            ABWarmup.Checked = False
            ABWarmup.Enabled = True
            ABWorkout.Checked = False
            ABWorkout.Enabled = True
            ABCoolDown.Checked = False
            ABCoolDown.Enabled = True
            If Not Exercises.IsExercise(LBSelect.SelectedIndex) Then
                If Not Exercises.IsTopic(LBSelect.SelectedIndex) Then
                    For Each MI1 In MMSelect.MenuItems
                        MI1.Enabled = False
                    Next
                Else
                    ABWarmup.Enabled = False
                    ABWorkout.Enabled = False
                    ABCoolDown.Enabled = False
                    ABFavorites.Enabled = False
                    ABMoveUp.Enabled = False
                    ABMoveDown.Enabled = False
                End If
            Else
                ' Program "U" checks Warm Up, "C" checks Cool Down, and any other code, such as
                ' "M", checks Workout.
                If Exercises.GetProgram(LBSelect.SelectedIndex) = "U" Then
                    ABWarmup.Checked = True
                ElseIf Exercises.GetProgram(LBSelect.SelectedIndex) = "C" Then
                    ABCoolDown.Checked = True
                Else
                    ABWorkout.Checked = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause. Menu index 0 stores the favorite under practitioner code -1, and
    ''' index n moves DsPractitioner to its nth record; for index 3 that is MoveFirst followed by
    ''' two MoveNext calls, the third record.
    ''' </summary>
    Private Sub ABUser_Click(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim Counter As Integer = 0
        Dim Code As Integer
        Dim MI1 As MenuItem = sender
        Dim SQL As String
        If MI1.Index = 0 Then
            Code = -1
        Else
            DsPractitioner.MoveFirst()
            Counter = 0
            ' For index 1 the loop ends at once and the first record is used.
            Do Until Counter = MI1.Index - 1
                DsPractitioner.MoveNext()
                Counter = Counter + 1
            Loop
            Code = DsPractitioner.Fields("Practitioner_Code").value
        End If
        SQL = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) "
        SQL = SQL & "Values (" & Code & ", "
        SQL = SQL & Exercises.GetExercise(LBSelect.SelectedIndex).Exercise_Counter.ToString & ", '"
        ' Single quotes in the exercise code are doubled so the value stays inside its SQL string
        ' literal.
        SQL = SQL & Replace(Exercises.GetExercise(LBSelect.SelectedIndex).Exercise_Code, "'", "''") & "')"
        Try
            DC.Execute(SQL)
        Catch MyexceptionVariable As Exception
            'Doing nothing with the errors here.
            'Specifically looking for duplicate rows.
        End Try

    End Sub

    ''' <summary>
    ''' This and the next two handlers reuse the push-button handlers, passing the form as sender
    ''' and no event arguments.
    ''' </summary>
    Private Sub ABRemove_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABRemove.Click
        PBDelete_Click(Me, Nothing)
    End Sub

    Private Sub ABMoveUp_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABMoveUp.Click
        PBUp_Click(Me, Nothing)
    End Sub

    Private Sub ABMoveDown_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABMoveDown.Click
        PBDown_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' An exercise whose description is still empty is loaded from the database before the viewer
    ''' opens. A topic opens FmPatEd at its text number instead, and FixFPU runs after that dialog
    ''' closes.
    ''' </summary>
    Private Sub ABViewEdit_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABViewEdit.Click
        Dim R As FmView
        Dim TB As FmPatEd

        If Exercises.IsExercise(LBSelect.SelectedIndex) Then
            R = New FmView
            If Exercises.GetExercise(LBSelect.SelectedIndex).Exercise_Description = "" Then Exercises.GetFromDB(False)
            R.Exercise = Exercises.GetExercise(LBSelect.SelectedIndex)
            R.ShowDialog(Me)
        Else
            TB = New FmPatEd
            TB.ViewStand = Exercises.GetTopic(LBSelect.SelectedIndex).TextNumber
            TB.ShowDialog()
            FixFPU()
        End If
    End Sub

    Private Sub ABWarmup_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABWarmup.Click
        ChangeExercise("U")
    End Sub

    Private Sub ABWorkout_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABWorkout.Click
        ChangeExercise("M")
    End Sub

    Private Sub ABCoolDown_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ABCoolDown.Click
        ChangeExercise("C")
    End Sub


    ''' <summary>
    ''' Sets the selected exercise's program code and relabels its list entry; for example, T = "C"
    ''' gives "Cool Down - " plus the exercise name. Reorder and RepopulateLB run even when the
    ''' selection is not an exercise.
    ''' </summary>
    Private Sub ChangeExercise(ByVal T As String)
        Dim Ex As CExercise
        If Exercises.IsExercise(LBSelect.SelectedIndex) Then
            Ex = Exercises.GetExercise(LBSelect.SelectedIndex)
            If Ex.Exercise_Description = "" Then
                Exercises.GetFromDB(False)
                ' Fetches the exercise again after GetFromDB so Ex refers to the entry as it
                ' stands after the load.
                Ex = Exercises.GetExercise(LBSelect.SelectedIndex)
            End If
            Ex.Program = T
            If T = "U" Then
                LBSelect.Items(LBSelect.SelectedIndex) = "Warm Up - " & Ex.ExerciseName
            ElseIf T = "M" Then
                LBSelect.Items(LBSelect.SelectedIndex) = Ex.ExerciseName
            Else
                LBSelect.Items(LBSelect.SelectedIndex) = "Cool Down - " & Ex.ExerciseName
            End If
        End If
        Exercises.Reorder()
        Exercises.RepopulateLB(LBSelect)
    End Sub

    ''' <summary>
    ''' Errors jump to CloseError. The half-second sleeps keep each progress message on screen long
    ''' enough to be seen.
    ''' </summary>
    Private Sub FmBase_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim P1 As FmProgressMsg = New FmProgressMsg
        Dim FiletoDelete As String = ""
        Dim DirectoryofInterest As String
        On Error GoTo CloseError
        P1.Msg = "Closing " & Security.Title & "."
        P1.Show()
        P1.Refresh()
        Threading.Thread.Sleep(500)
        SetReg("X", Me.Left)
        SetReg("Y", Me.Top)
        SetReg("Width", Me.Width)
        SetReg("Height", Me.Height)
        ' Removes this station's Network row, doubling quotes in the NetworkCode registry value.
        DC.Execute("Delete From Network where NetworkCode = '" & Replace(GetReg("NetworkCode", ""), "'", "''") & "'")
        If Not Logout Then DB.Close()
        ' A backup runs only when the Backup registry value is a date that has been reached and
        ' neither the Kindred nor the Physio flag is set.
        If IsDate(GetReg("Backup", Now)) Then  'New Backup Code - Once every 2 weeks
            If Now >= GetReg("Backup", Now) And GetReg("Kindred", "False") = "False" And GetReg("Physio", "False") = "False" Then
                Dim BackUpDate As Date
                Dim FirstFileDate As Date
                Dim BackupCount As Short
                Dim PossibleBackupDirectory As String
                Dim AllBackupFiles As String()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                P1.Close()
                P1 = New FmProgressMsg
                P1.Msg = "Backing up data."
                P1.Show()
                P1.Refresh()
                Threading.Thread.Sleep(500)
                ' Attribute 16 is vbDirectory, so Dir returns an empty string when the backup
                ' folder does not exist.
                If Dir(DBMPath & "backup", 16) = "" Then
                    System.IO.Directory.CreateDirectory(DBMPath & "backup") 'Add Directory
                End If
                ' An empty BackupDir means normal rotation into BackupDirectory, or into DBMPath's
                ' backup folder when that value is empty.
                If GetReg("BackupDir", "") = "" Then
                    DirectoryofInterest = GetReg("BackupDirectory", "")
                    If DirectoryofInterest = "" Then
                        DirectoryofInterest = DBMPath & "backup\"
                    Else
                        DirectoryofInterest = GetReg("BackupDirectory", "")
                    End If
                    ' Starts the oldest-date tracker far in the future so the first matching file
                    ' always replaces it.
                    FirstFileDate = CDate("1/1/2100")
                    BackupCount = 0
                    AllBackupFiles = System.IO.Directory.GetFiles(DirectoryofInterest, "Backup*.mdb")

                    ' Only files whose upper-cased path contains BACKUP1.MDB, BACKUP2.MDB or
                    ' BACKUP3.MDB are counted, and the one with the earliest last-write time is
                    ' remembered.
                    For Each PossibleBackupDirectory In AllBackupFiles
                        If PossibleBackupDirectory.ToUpper.Contains("BACKUP1.MDB") Or PossibleBackupDirectory.ToUpper.Contains("BACKUP2.MDB") Or PossibleBackupDirectory.ToUpper.Contains("BACKUP3.MDB") Then
                            BackUpDate = System.IO.File.GetLastWriteTime(PossibleBackupDirectory)
                            BackupCount = BackupCount + 1
                            If BackUpDate < FirstFileDate Then
                                FiletoDelete = PossibleBackupDirectory
                                FirstFileDate = BackUpDate
                            End If
                        End If
                    Next
                    If BackupCount < 3 Then
                        ' The addition binds tighter than the concatenation, so with two backups
                        ' counted the copy is named backup3.mdb; with three, the oldest file is
                        ' overwritten.
                        FileCopy(DBMPath & "velviza4.mdb", DirectoryofInterest & "backup" & BackupCount + 1 & ".mdb")
                    Else
                        FileCopy(DBMPath & "velviza4.mdb", FiletoDelete)
                    End If
                Else
                    ' A BackupDir value names a one-off target file; it is cleared after the copy
                    ' so the next backup returns to rotation.
                    FileCopy(DBMPath & "velviza4.mdb", GetReg("BackupDir", ""))
                    SetReg("BackupDir", "")
                End If
                ' The next backup falls BackupDays days from now, 14 by default.
                SetReg("Backup", DateAdd("d", Val(GetReg("BackupDays", 14)), Now))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
        P1.Close()
        ' End stops the application unless the user is logging out, in which case the start form
        ' is shown again.
        If Not Logout Then End
        FStart.Show()
        Exit Sub
CloseError:
        ' Error 91, an object reference not set, is skipped with Resume Next; any other error
        ' shows its number and ends the program.
        If VB.Err.Number = 91 Then Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox("Close Error: " & VB.Str(Err.Number), MsgBoxStyle.OkOnly, Security.Title)
        End
    End Sub

    ''' <summary>
    ''' Leaves the Activated event without doing anything.
    ''' </summary>
    Private Sub FmBase_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Exit Sub
    End Sub

End Class
