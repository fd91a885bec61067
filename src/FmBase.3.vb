' Menu and toolbar handlers of the main form, together with AddExercises, which loads a
' comma-separated list of exercises into the form's Exercises collection and the LBSelect list.
' Most menu items have a Popup handler that simply forwards to their Click handler, so opening the
' item runs the same action as clicking it. The three quick-print handlers follow one sequence:
' refuse in demo mode, load a CRptSettings from its stored defaults, switch on the wanted report
' flags, refresh and tidy Exercises, then print the resulting report document. Backup and restore
' do no copying here; they only write registry values and tell the user to restart.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports Keyoti.RapidSpell
Imports System.IO
Partial Friend Class FmBase
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses on ABElteTo_Popup and ABElteTo_Click can
    ''' attach to it.
    ''' </summary>
    Public WithEvents ABElteTo As System.Windows.Forms.MenuItem
	
    ''' <summary>
    ''' Splits S on commas and adds one exercise per item. Each trimmed item must have at least one
    ''' character: its first character goes to AddExercise as the second argument and the remainder
    ''' as the first.
    ''' </summary>
    Public Sub AddExercises(ByVal S As String)
        Dim ExerciseObject As CExercise
        Dim Start, Spos As Integer
        Dim Part As String

        ' Start holds the 1-based position of the last comma found by InStr. Spos is the 0-based
        ' index where the current item begins, which is the same number as that comma's 1-based
        ' position.
        Start = 0
        Spos = 0

        Do
            ' Searching from Start + 1 moves past the comma just found. InStr returns 0 when there
            ' are no more commas, and that also ends the loop.
            Start = InStr(Start + 1, S, ",")

            If Start = 0 Then
                ' With no comma left, the item runs to the end of S. This is also the only pass
                ' when S contains no comma at all.
                Part = S.Substring(Spos)
            Else
                ' Converts the 1-based comma position into a 0-based length. For S = "Aabc,Bdef",
                ' the comma is at 5, so Substring(0, 5 - 0 - 1) gives "Aabc" and Spos becomes 5.
                ' The next pass finds no comma and takes Substring(5), which is "Bdef".
                Part = S.Substring(Spos, Start - Spos - 1)
                Spos = Start
            End If

            ' The third argument is True exactly when the _ABSearchName_1 menu item is checked, so
            ' the current name-search choice is passed with every exercise added.
            ExerciseObject = Exercises.AddExercise(Part.Trim.Substring(1), Part.Trim.Substring(0, 1), IIf(_ABSearchName_1.Checked, True, False), -1)
            ExerciseObject.GetFromDB(True)
            ' An exercise whose Picture is still empty after GetFromDB is dropped by removing the
            ' last entry of Exercises. Only exercises that have a picture reach LBSelect.
            If ExerciseObject.Picture = "" Then
                Exercises.RemoveAt(Exercises.Count - 1)
            Else
                LBSelect.Items.Add(ExerciseObject.Exercise_Description)
                ' Selects each newly added row in turn, so the last accepted exercise ends up
                ' selected.
                LBSelect.SelectedIndex = LBSelect.Items.Count - 1
            End If
        Loop Until Start = 0
        ' CheckOrder and BuildPage run once, after the whole list has been processed, rather than
        ' once per item.
        Exercises.CheckOrder(LBSelect)
        CPicSelect.BuildPage(-1)
    End Sub
	
    ''' <summary>
    ''' Each tutorial handler serves two menu items. It launches one of two executables from
    ''' PicPath, depending on whether Security.Program is "E". The file name is appended directly to
    ''' PicPath, so PicPath must already end with a path separator.
    ''' </summary>
    Private Sub ABTutSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABTutSearch.Click, ABTutSearch2.Click
        If Security.Program = "E" Then
            Process.Start(PicPath & "exercise_expert_search_and_print.exe")
        Else
            Process.Start(PicPath & "search_and_print.exe")
        End If
    End Sub

    Private Sub ABTutHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABTutHistory.Click, ABTutHistory2.Click
        If Security.Program = "E" Then
            Process.Start(PicPath & "exercise_expert_client_history_and_protocols.exe")
        Else
            Process.Start(PicPath & "client_history_and_protocols.exe")
        End If
    End Sub

    Private Sub ABTutAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABTutAdd.Click, ABTutAdd2.Click
        If Security.Program = "E" Then
            Process.Start(PicPath & "exercise_expert_adding_modules_and_exercises.exe")
        Else
            Process.Start(PicPath & "adding_exercises_and_editing_content.exe")
        End If
    End Sub

    Private Sub ABTutSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABTutSet.Click, ABTutSet2.Click
        If Security.Program = "E" Then
            Process.Start(PicPath & "exercise_expert_settings_and_admin.exe")
        Else
            Process.Start(PicPath & "settings_and_admin.exe")
        End If
    End Sub

    Private Sub ABCheckForUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABCheckForUpdate.Click
        ' Passes True to CheckForUpdate because this check was requested from the menu.
        CheckForUpdate(True)
    End Sub

    Private Sub ABLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABLogout.Click
        ' Logout is set before Close so that code running while the form closes can see that a
        ' logout, rather than a plain exit, was requested.
        Logout = True
        Me.Close()
    End Sub

    Private Sub ABLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABLogin.Click
        Logout = True
        Me.Close()
    End Sub

    Public Sub ABBackup_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABBackup.Popup
        ABBackup_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Does not back anything up itself. It records the chosen target file and the current time in
    ''' the registry, and the message tells the user the database is copied there after a restart.
    ''' </summary>
    Public Sub ABBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABBackup.Click
        Dim dlg As New SaveFileDialog

        dlg.Title = "Please select the directory to backup to."
        ' Removes the last 10 characters of the executable path and appends "backup". For example,
        ' "C:\Prog\abcdef.exe" (18 characters) becomes "C:\Prog\" plus "backup", which is
        ' "C:\Prog\backup".
        dlg.InitialDirectory = Mid(Application.ExecutablePath, 1, Len(Application.ExecutablePath) - 10) & "backup"
        dlg.CheckPathExists = True
        dlg.FileName = "Backup.mdb"
        dlg.Filter = "MDB(*.mdb)|*.mdb"
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            MsgBox("Please restart " & Security.Title & " in order to backup the database.  The database will be backed up as '" & dlg.FileName & "'. You may backup this file on a cd or disk to remove the backup from the machine.")
            SetReg("Backup", Now)
            SetReg("BackupDir", dlg.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Both this handler and ABElteTo_Click are attached to ABElteTo and to ABBioEx. Either item
    ''' toggles the check mark on ABElteTo.
    ''' </summary>
    Public Sub ABElteTo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABElteTo.Popup, ABBioEx.Popup
        ABElteTo_Click(eventSender, eventArgs)
    End Sub

    Public Sub ABElteTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABElteTo.Click, ABBioEx.Click
        ABElteTo.Checked = Not ABElteTo.Checked
    End Sub

    Public Sub ABClear_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABClear.Popup
        ABClear_Click(eventSender, eventArgs)
    End Sub

    Public Sub ABClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABClear.Click
        ' Clears both tab sets, because the form shows either CTabs or CTabs2, and then clears the
        ' selection through FBase.
        CTabs.ClearScreen()
        CTabs2.ClearScreen()
        FBase.ClearSelect()
    End Sub

    Private Sub ABUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABUndo.Click
        ' Undo is sent to both tab controls, matching ABClear_Click.
        CTabs.Undo()
        CTabs2.Undo()
    End Sub

    Private Sub ABPrintNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABPrintNumbers.Click
        Dim NumbersForm As New FmNumbers

        NumbersForm.ShowDialog(Me)
        ' The form is disposed after its modal ShowDialog returns, since a dialog shown with
        ' ShowDialog is not disposed when it closes.
        NumbersForm.Dispose()
    End Sub
    ''' <summary>
    ''' Prints exercise handouts using the stored report defaults. When the page tab is visible, the
    ''' per-page choice in CmPerPage overrides the layout.
    ''' </summary>
    Private Sub ABQuickPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABQuickPrint.Click
        Dim Result As DataDynamics.ActiveReports.Document.Document
        Dim Defaults As New CRptSettings

        If Security.Demo Then
            MsgBox("Handouts may not be printed while running the demo. Please call " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "1-800-555-0199") & " to order to program.", , Security.Title)
            Exit Sub
        End If
        ' Checked before any work starts, so an empty program shows a message instead of producing
        ' an empty report.
        If Exercises.Count < 1 Then
            MsgBox("At least one exercise must be selected in order to print.", , Security.Title)
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Defaults.GetDefaults()
        ' All eight layout flags are cleared first so that exactly one of them comes from the
        ' combo box. Indexes 0 to 6 map to 1, 2, 3, 4, 6, 9 and 12 per page; for example, index 4
        ' sets rptExercises6. rptExercises40 is only cleared here, and any index outside 0 to 6
        ' leaves every layout flag off.
        If TBPage.Visible Then
            Defaults.rptExercises1 = False
            Defaults.rptExercises2 = False
            Defaults.rptExercises3 = False
            Defaults.rptExercises4 = False
            Defaults.rptExercises6 = False
            Defaults.rptExercises9 = False
            Defaults.rptExercises12 = False
            Defaults.rptExercises40 = False
            Select Case CmPerPage.SelectedIndex
                Case 0
                    Defaults.rptExercises1 = True
                Case 1
                    Defaults.rptExercises2 = True
                Case 2
                    Defaults.rptExercises3 = True
                Case 3
                    Defaults.rptExercises4 = True
                Case 4
                    Defaults.rptExercises6 = True
                Case 5
                    Defaults.rptExercises9 = True
                Case 6
                    Defaults.rptExercises12 = True
            End Select
        End If
        ' PrintBlanks is only ever switched on here. When the box is unchecked, the value loaded
        ' by GetDefaults stays in effect.
        If CBPrintBlank.Checked Then
            Defaults.PrintBlanks = True
        End If
        ' Order matters: the exercises are reloaded from the database, then duplicates are removed
        ' with LBSelect kept in step, then the list is reordered, all before the report reads
        ' Exercises.
        Exercises.GetFromDB(False)
        Exercises.RemoveDupExercises(True, LBSelect)
        Exercises.Reorder()
        If Not CBPrintBlank.Checked Then
            ' Usage information is gathered only for filled-in handouts. If GetUseInfo returns
            ' False, printing is abandoned.
            If Not Exercises.GetUseInfo Then Exit Sub
        End If

        Defaults.Exercises = Exercises
        Result = Defaults.GetReport.Document
        ' The report document's name is cleared before Print is called.
        Result.Name = ""
        Result.Print(True, True)

        ' The topic printout through TX happens only after the handout itself has been printed.
        Exercises.PrintTopics(TX)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Same flow as ABQuickPrint_Click, except that ResetReports clears the report choices and only
    ''' the grid report is switched on. No topic printout follows.
    ''' </summary>
    Private Sub ABQuickWorkout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABQuickWorkout.Click
        Dim Result As DataDynamics.ActiveReports.Document.Document
        Dim Defaults As New CRptSettings

        If Security.Demo Then
            MsgBox("Handouts may not be printed while running the demo. Please call " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "1-800-555-0199") & " to order to program.", , Security.Title)
            Exit Sub
        End If
        If Exercises.Count < 1 Then
            MsgBox("At least one exercise must be selected in order to print.", , Security.Title)
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Defaults.GetDefaults()
        Defaults.ResetReports()
        Defaults.rptGrid = True
        If CBPrintBlank.Checked Then
            Defaults.PrintBlanks = True
        End If
        Exercises.GetFromDB(False)
        Exercises.RemoveDupExercises(True, LBSelect)
        Exercises.Reorder()
        If Not CBPrintBlank.Checked Then
            If Not Exercises.GetUseInfo Then Exit Sub
        End If

        Defaults.Exercises = Exercises
        Result = Defaults.GetReport.Document
        Result.Name = ""
        Result.Print(True, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Prints the blank grid report. Unlike the other quick prints, it does not require any
    ''' exercises and does not reload or reorder them before assigning Exercises to the report.
    ''' </summary>
    Private Sub ABQuickBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABQuickBlank.Click
        Dim Result As DataDynamics.ActiveReports.Document.Document
        Dim Defaults As New CRptSettings

        If Security.Demo Then
            MsgBox("Handouts may not be printed while running the demo. Please call " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "1-800-555-0199") & " to order to program.", , Security.Title)
            Exit Sub
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Defaults.GetDefaults()
        Defaults.ResetReports()
        Defaults.rptGridBlank = True
        Defaults.Exercises = Exercises
        Result = Defaults.GetReport.Document
        Result.Name = ""
        Result.Print(True, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Public Sub ABClinic_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABClinic.Popup
        ABClinic_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Opening or clicking the item flips its check mark. No other state changes here.
    ''' </summary>
    Public Sub ABClinic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABClinic.Click
        ABClinic.Checked = Not ABClinic.Checked
    End Sub
    Public Sub ABExerciseDefaults_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExerciseDefaults.Popup
        ABExerciseDefaults_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABExerciseDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExerciseDefaults.Click
        Dim Form As New FmDef

        Form.ShowDialog()
    End Sub
    Public Sub ABExerPat_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExerPat.Popup
        ABExerPat_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABExerPat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExerPat.Click
        Dim fm As New FmPat

        fm.ShowDialog(Me)
    End Sub
    Public Sub ABExerSumm_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExerSumm.Popup
        ABExerSumm_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABExerSumm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExerSumm.Click
        Dim frmRpt As FmReport

        frmRpt = New FmReport
        ' The same FmReport form serves several summaries. "E" selects the exercise report here,
        ' and ABProtocolSum_Click passes "P".
        frmRpt.ReportType = "E"
        frmRpt.ShowDialog()
        frmRpt.Dispose()
    End Sub
    Private Sub ABFrequencyReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABFrequencyReport.Click
        Dim FrmFreq As New FmRptFrequency

        FrmFreq.ShowDialog()
    End Sub
    Public Sub ABExit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExit.Popup
        ABExit_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExit.Click
        Me.Close()
    End Sub
    Public Sub ABFacility_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABFacility.Popup
        ABFacility_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABFacility_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABFacility.Click

    End Sub
    Public Sub ABHelpAbout_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABHelpAbout.Popup
        ABHelpAbout_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABHelpAbout.Click
        Dim fm As New FmAbout

        fm.ShowDialog(Me)
    End Sub
    Public Sub ABHelpContents_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABHelpContents.Popup
        ABHelpContents_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABHelpContents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABHelpContents.Click
        ' Opens the help file at HelpPath at its default page. The handlers below open the same
        ' file at a named topic or at the search page.
        Help.ShowHelp(Me, HelpPath)
    End Sub
    Public Sub ABHelpQuestions_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABHelpQuestions.Popup
        ABHelpQuestions_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABHelpQuestions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABHelpQuestions.Click
        Help.ShowHelp(Me, HelpPath, "faq_general.htm")
    End Sub
    ''' <summary>
    ''' Neither this handler nor ABHelpSearch_Click has a Handles clause, so they run only when
    ''' attached with AddHandler or called directly.
    ''' </summary>
    Public Sub ABHelpSearch_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ABHelpSearch_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABHelpSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' HelpNavigator.Find with an empty keyword opens the help search page without running a
        ' search.
        Help.ShowHelp(Me, HelpPath, HelpNavigator.Find, "")
    End Sub

    Public Sub ABLastProgram_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABLastProgram.Popup
        ABLastProgram_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Brings back the program held in LastExercises. Exercises is replaced with
    ''' LastExercises.Clone, and both tab sets and LBSelect are then refreshed from it.
    ''' </summary>
    Public Sub ABLastProgram_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABLastProgram.Click
        If LastExercises Is Nothing Then
            MsgBox("No previous program in memory.  Unable to restore the exercise program.", , Security.Title)
        Else
            Exercises = LastExercises.Clone
            CTabs.UpdateExercises(Exercises)
            CTabs2.UpdateExercises(Exercises)

            Exercises.RepopulateLB(LBSelect)
            ' When LBSelect is hidden, the picture page is rebuilt as well. It passes the first
            ' two characters of the selected per-page item, so an item whose text starts with "12"
            ' passes "12". The call on SelectedItem is late-bound under Option Strict Off.
            If LBSelect.Visible = False Then
                CPicSelect.BuildPage(Exercises, CmPerPage.SelectedItem.SubString(0, 2))
            End If
        End If
    End Sub
    Public Sub ABLists_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABLists.Popup
        ABLists_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABLists_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABLists.Click
        Dim fm As New FmList

        fm.ShowDialog(Me)
    End Sub
    Public Sub ABMaintPract_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABMaintPract.Popup
        ABMaintPract_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABMaintPract_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABMaintPract.Click
        Dim Form As New FmPract

        Form.ShowDialog(Me)
        ' The tabs are refreshed after the dialog closes so that any changes made in it show on
        ' the main form.
        RefreshTabs()
    End Sub
    Public Sub ABNewPatEd_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABNewPatEd.Popup
        ABNewPatEd_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABNewPatEd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABNewPatEd.Click
        ' The warning is shown before the dialog opens. ViewStand is set to -1 before ShowDialog
        ' so the dialog opens with that value.
        WarningMessage("T")

        With New FmPECrit
            .ViewStand = -1
            .ShowDialog()
        End With
    End Sub
    Public Sub ABNewProtocol_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABNewProtocol.Popup
        ABNewProtocol_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABNewProtocol_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABNewProtocol.Click
        ' Starting a new protocol first runs the full clear handler and then opens the editor
        ' through PBEdit_Click, passing Nothing as the event arguments.
        ABClear_Click(ABClear, New System.EventArgs())
        PBEdit_Click(Me, Nothing)
    End Sub
    Public Sub ABPatientHistory_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABPatientHistory.Popup
        ABPatientHistory_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABPatientHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABPatientHistory.Click
        Dim fm As New FmPatHistory
        fm.ShowDialog(Me)
    End Sub
    Public Sub ABProfessional_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABProfessional.Popup
        ABProfessional_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABProfessional_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABProfessional.Click
        ABProfessional.Checked = Not ABProfessional.Checked
    End Sub

    Public Sub ABProtocolSum_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABProtocolSum.Popup
        ABProtocolSum_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABProtocolSum_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABProtocolSum.Click
        Dim frmRpt As FmReport

        frmRpt = New FmReport
        frmRpt.ReportType = "P"
        frmRpt.ShowDialog()
        frmRpt.Dispose()
    End Sub
    Public Sub ABRegister_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRegister.Popup
        ABRegister_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' After the serial dialog closes, the program upgrades only when the expiry date compares
    ''' equal to the fixed date in the test and this is not a demo. In that case the Register item
    ''' is hidden, and Upgrade and LinkPrograms run.
    ''' </summary>
    Public Sub ABRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRegister.Click
        Dim fm As New FmSerial

        fm.ShowDialog()
        If DateValue(Security.ExpireDate) = DateValue("01/01/1900") And Not Security.Demo Then
            ABRegister.Visible = False
            Upgrade()
            LinkPrograms()
        End If
    End Sub

    Private Sub ABRegNewMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABRegNewMod.Click
        Dim fm As New FmSerial

        ' AddModule is set before ShowDialog so the serial dialog opens for adding a module rather
        ' than for first registration.
        fm.AddModule = True
        fm.ShowDialog()

    End Sub
    Public Sub ABRestore_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRestore.Popup
        ABRestore_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Like backup, restore is deferred. After a Yes answer, the registry records the restore
    ''' request and the chosen file for the next start; No or Cancel change nothing.
    ''' </summary>
    Public Sub ABRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRestore.Click
        Dim dlg As New OpenFileDialog
        Dim A As Integer

        dlg.Title = "Please select the directory to restore from."
        ' Uses the same "backup" folder, derived from the executable path, as ABBackup_Click.
        dlg.InitialDirectory = Mid(Application.ExecutablePath, 1, Len(Application.ExecutablePath) - 10) & "backup"
        dlg.CheckFileExists = True
        dlg.FileName = "Backup.mdb"
        dlg.Filter = "MDB(*.mdb)|*.mdb"

        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            A = MsgBox("Are you sure that you wish to restore your backup? You will lose all data entered since you made the backup.", MsgBoxStyle.YesNoCancel, Security.Title)
            If A = vbYes Then
                MsgBox("You must restart " & Security.Title & " to restore your data.", , Security.Title)
                SetReg("Restore", "True")
                SetReg("RestoreDir", dlg.FileName)
            End If
        End If
    End Sub
    Public Sub ABRestoreExer_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRestoreExer.Popup
        ABRestoreExer_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABRestoreExer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRestoreExer.Click
        Dim frmRpt As FmEPRestore
        frmRpt = New FmEPRestore
        ' FmEPRestore uses "E" for exercises here, and ABRestoreProt_Click passes "P".
        frmRpt.ReportType = "E"
        frmRpt.ShowDialog()

    End Sub
    Public Sub ABRestoreProt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRestoreProt.Popup
        ABRestoreProt_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABRestoreProt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRestoreProt.Click
        Dim frmRpt As FmEPRestore
        frmRpt = New FmEPRestore
        frmRpt.ReportType = "P"
        frmRpt.ShowDialog()

    End Sub
    ''' <summary>
    ''' Makes the three search-list items behave like option buttons and mirrors the choice into
    ''' CBList, CBPicNames or CBPics. Clicking the item that is already checked does nothing.
    ''' </summary>
    Public Sub ABSearchList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSearchList0.Click, ABSearchList1.Click, ABSearchList2.Click
        Dim item As System.Windows.Forms.MenuItem = CType(eventSender, System.Windows.Forms.MenuItem)

        If item.Checked Then Exit Sub
        item.Checked = True

        ' Item indexes 3, 4 and 5 under the parent menu map to cases 0, 1 and Else. For example,
        ' the item at index 4 unchecks the other two items and checks CBPicNames. Any index other
        ' than 3 or 4 goes to the picture view.
        Select Case item.Index - 3
            Case 0
                ABSearchList1.Checked = False
                ABSearchList2.Checked = False
                CBList.Checked = True
                CBPicNames.Checked = False
                CBPics.Checked = False
            Case 1
                ABSearchList0.Checked = False
                ABSearchList2.Checked = False
                CBList.Checked = False
                CBPicNames.Checked = True
                CBPics.Checked = False
            Case Else
                ABSearchList0.Checked = False
                ABSearchList1.Checked = False
                CBList.Checked = False
                CBPicNames.Checked = False
                CBPics.Checked = True
        End Select
        ' MenuChange runs once, after the menu items and check boxes agree.
        MenuChange()
    End Sub
    ''' <summary>
    ''' Index 0 checks CBAnatomical, and any other index checks CBCommon. The menu item's own check
    ''' mark is not changed here.
    ''' </summary>
    Public Sub ABSearchName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _ABSearchName_0.Click, _ABSearchName_1.Click
        Dim item As System.Windows.Forms.MenuItem = CType(eventSender, System.Windows.Forms.MenuItem)

        If item.Checked Then Exit Sub

        Select Case item.Index
            Case 0
                CBAnatomical.Checked = True
            Case Else
                CBCommon.Checked = True
        End Select
    End Sub
    Public Sub ABSearchProgram_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSearchProgram.Popup
        ABSearchProgram_Click(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Moves the user to the "Client History " tab on whichever tab control is visible. The match
    ''' is against the exact tab text, including its trailing space.
    ''' </summary>
    Public Sub ABSearchProgram_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSearchProgram.Click
        Dim A As Integer

        A = 0
        MsgBox("Use the Client History search tab below.", , Security.Title)
        If TBMain.Visible Then
            ' A counts up from 0 until the tab text matches. The same counter is reused for
            ' TBMain2 when TBMain is hidden.
            While TBMain.TabPages.Item(A).Text <> "Client History "
                A = A + 1
            End While
            TBMain.SelectedIndex = A
        Else
            While TBMain2.TabPages.Item(A).Text <> "Client History "
                A = A + 1
            End While
            TBMain2.SelectedIndex = A
        End If
    End Sub
    Public Sub ABSetup_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSetup.Popup
        ABSetup_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSetup.Click
        Dim fm As New FmSet

        fm.ShowDialog()
        ' Acts only when the stored HideToolbar value disagrees with the toolbar's current
        ' visibility, so ResizeScreen runs only after a real change. For example, "True" with the
        ' toolbar shown hides it and resizes. Any value other than "True" or "False" leaves the
        ' toolbar as it is.
        If (GetReg("HideToolbar", "False") = "True" And TBarMain.Visible) Or (GetReg("HideToolbar", "False") = "False" And (Not TBarMain.Visible)) Then
            If GetReg("HideToolbar", "False") = "True" Then
                TBarMain.Visible = False
            Else
                TBarMain.Visible = True
            End If
            ResizeScreen()
        End If
    End Sub
    Public Sub ABStatistics_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABStatistics.Popup
        ' Forwards to ABStatistics_Click, like the other Popup handlers.
        ABStatistics_Click(eventSender, eventArgs)
    End Sub

End Class
