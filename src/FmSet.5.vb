Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports C1.Win.C1TrueDBGrid
Imports MailBee.Pop3Mail
Imports System.Net.Mail
Imports C1.C1PrintDocument
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Partial Friend Class FmSet
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every check below shows a message and exits before anything is saved, so settings are
    ''' written only once all checks pass. The one exception is the facility toolbar visibility,
    ''' which is changed partway through the checks and stays changed even if a later check exits.
    ''' </summary>
    Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOK.Click
        Dim Work As String
        Dim Password As Boolean
        Dim LoginForm As FmPassword

        ' Only the trimmed length is tested, not whether the path exists. "C:" (2 characters) is
        ' rejected and "C:\" (3) passes.
        If Len(Trim(EnPicPath.Text)) < 3 Then
            Beep()
            MsgBox("A Valid path for the pictures must be entered.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        If Len(Trim(EnDBM.Text)) < 3 Then
            Beep()
            MsgBox("A Valid path for the database must be entered.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        If Len(Trim(EnHelpPath.Text)) < 3 Then
            Beep()
            MsgBox("A Valid path for the help file must be entered.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' Sets and Repetitions must be at least 1, while the two percent fields further down
        ' accept 0 as their minimum.
        If Not ValidateNumberField(EnSets.Text, 1, 50) Then
            MsgBox("Enter a valid value between 1 and 50 for Sets.", MsgBoxStyle.OkOnly, Security.Title)
            EnSets.Focus()
            Exit Sub
        End If

        If Not ValidateNumberField(EnRepetitions.Text, 1, 50) Then
            MsgBox("Enter a valid value between 1 and 50 for Repetitions.", MsgBoxStyle.OkOnly, Security.Title)
            EnRepetitions.Focus()
            Exit Sub
        End If

        If Not ValidateNumberField(EnRepPercent.Text, 0, 100) Then
            MsgBox("Enter a valid value between 0 and 100 for Repetitions Percent.", MsgBoxStyle.OkOnly, Security.Title)
            EnRepPercent.Focus()
            Exit Sub
        End If

        If Not ValidateNumberField(EnWeightPercent.Text, 0, 100) Then
            MsgBox("Enter a valid value between 0 and 100 for Weight.", MsgBoxStyle.OkOnly, Security.Title)
            EnWeightPercent.Focus()
            Exit Sub
        End If

        ' The Matrix flag is stored as the string "True" or "False", and an office is required
        ' only when it is exactly "True". The non-short-circuit And evaluates both sides either
        ' way.
        If CBool(IIf(GetReg("Matrix", "False") = "True", True, False) And Len(Trim(EnOffice.Text)) < 1) Then
            MsgBox("A Valid office must be entered.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' The PDF directory must exist only when saving PDFs is enabled; an unchecked box lets any
        ' text through.
        If CBSavePDF.Checked AndAlso Not Directory.Exists(EnPDFDirectory.Text) Then
            MsgBox("A valid directory must be specified for the PDF location.")
            Exit Sub
        End If

        ' The HL7 directory is likewise checked only when HL7 output is enabled.
        If CBHL7.Checked AndAlso Not Directory.Exists(EnHL7.Text) Then
            MsgBox("A valid directory must be specified for the HL7 message location.")
            Exit Sub
        End If

        ' In Matrix mode, the office names MASTER and ADMIN, compared trimmed and
        ' case-insensitively, require a password before the settings are accepted.
        If CBool(IIf(GetReg("Matrix", "False") = "True", True, False) And (UCase(Trim(EnOffice.Text)) = "MASTER" Or UCase(Trim(EnOffice.Text)) = "ADMIN")) Then
            Password = False
            LoginForm = New FmPassword
            ' Takes the second character of the untrimmed office text: "Master" gives "A" and
            ' "Admin" gives "D". Leading spaces would shift which letter is taken.
            LoginForm.wMsg = UCase(EnOffice.Text.Substring(1, 1))
            LoginForm.ShowDialog(Me)
            Password = LoginForm.LoginSucceeded
            ' LoginSucceeded is read into Password before the dialog is disposed.
            LoginForm.Dispose()
            If Not Password Then
                Exit Sub
            Else
                FBase.ABFacility.Visible = True
                FBase.ABHolder6.Visible = True
            End If
        Else
            ' Any office other than MASTER or ADMIN, or Matrix mode off, hides the facility
            ' toolbar items.
            FBase.ABFacility.Visible = False
            FBase.ABHolder6.Visible = False
        End If

        ' The bounds 5 and 500 themselves are accepted, and the range is enforced only when the
        ' idle timeout is enabled.
        If CBTimeout.Checked AndAlso (EnTimeout.Value < 5 Or EnTimeout.Value > 500) Then
            MsgBox("The timeout value needs to be between 5 and 500 minutes.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' Password protection needs at least one user in the list, otherwise nobody could log in.
        If CBPassword.Checked AndAlso LBUsers.Items.Count = 0 Then
            MsgBox("At least one user must be added.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' Runs before the range test so that CSng on the next check only ever receives numeric
        ' text.
        If Not IsNumber(EnTop.Text) Or Not IsNumber(EnBottom.Text) Or Not IsNumber(EnLeft.Text) Or Not IsNumber(EnRight.Text) Or Not IsNumber(EnCTop.Text) Or Not IsNumber(EnCBottom.Text) Or Not IsNumber(EnCLeft.Text) Or Not IsNumber(EnCRight.Text) Then
            MsgBox("All margin values must be numeric between .25 and 4.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' Bounds are inclusive: 0.25 and 4 pass, while 0.2 or 4.5 fail. Both the first margin set
        ' and the C-prefixed set use the same range.
        If CSng(EnTop.Text) < 0.25 Or CSng(EnTop.Text) > 4 Or CSng(EnBottom.Text) < 0.25 Or CSng(EnBottom.Text) > 4 Or CSng(EnLeft.Text) < 0.25 Or CSng(EnLeft.Text) > 4 Or CSng(EnRight.Text) < 0.25 Or CSng(EnRight.Text) > 4 Or CSng(EnCTop.Text) < 0.25 Or CSng(EnCTop.Text) > 4 Or CSng(EnCBottom.Text) < 0.25 Or CSng(EnCBottom.Text) > 4 Or CSng(EnCLeft.Text) < 0.25 Or CSng(EnCLeft.Text) > 4 Or CSng(EnCRight.Text) < 0.25 Or CSng(EnCRight.Text) > 4 Then
            MsgBox("All margin values must be numeric between .25 and 4.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' A backup interval of 0 disables backups, so the user must confirm it; answering No exits
        ' without saving.
        If EnBackupDays.Value = 0 Then
            If MsgBox("Are you sure you do not want to use " & Security.Title & " to backup the database?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.No Then Exit Sub
        End If

        ' The backup directory must exist even when backups are disabled.
        If Not Directory.Exists(EnBackupDirectory.Text) Then
            MsgBox("Invalid backup directory entered. Please make sure it exists.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        If Not IsNumber(EnGridStart.Value) Or Not IsNumber(EnDays.Value) Then
            MsgBox("Grid Start and Grid Days must both be numeric.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If


        ' Appends a trailing backslash so file names can be concatenated directly, e.g.
        ' "D:\Backups" becomes "D:\Backups\". Empty text never reaches here because
        ' Directory.Exists fails on it.
        If EnBackupDirectory.Text.Substring(Len(EnBackupDirectory.Text) - 1) <> "\" Then EnBackupDirectory.Text &= "\"
        If EnBackupDays.Value = 0 Then
            ' Pushing the backup date 100 years ahead keeps it from ever coming due while backups
            ' are off.
            SetReg("Backup", CStr(DateTime.Now.AddYears(100)))
        Else
            ' Resets the stored date to now when it lies further out than the new interval allows.
            ' For example, a date left 100 years out by a disabled backup, with the interval now 7
            ' days, gives now+7 earlier than that date, so it becomes now. A missing key defaults
            ' to now, which never triggers the reset. CStr and CDate use the current culture for
            ' the round trip.
            If DateTime.Now.AddDays(EnBackupDays.Value) < CDate(GetReg("Backup", CStr(DateTime.Now))) Then
                SetReg("Backup", CStr(DateTime.Now))
            End If
        End If

        SetReg("BackupDays", EnBackupDays.Value.ToString)
        SetReg("BackupDirectory", EnBackupDirectory.Text)

        ' Boolean settings are stored as the strings "True" and "False", which is what the GetReg
        ' comparisons elsewhere expect.
        SetReg("Tool", IIf(CBTips.Checked, "True", "False"))
        SetReg("Bubble", IIf(CBBubble.Checked, "True", "False"))
        SetReg("Multiline", IIf(CBMultiline.Checked, "True", "False"))
        ' Inverted: checking the "no help tip" box stores "False" under ShowHelpTip.
        SetReg("ShowHelpTip", IIf(CBNoHelpTip.Checked, "False", "True"))
        SetReg("List", IIf(RBList.Checked, "True", "False"))
        SetReg("HideToolbar", IIf(CBHideToolbar.Checked, "True", "False"))
        SetReg("SmartSearch", IIf(CBSmartSearch.Checked, "True", "False"))
        SetReg("Metric", IIf(CBMetric.Checked, "True", "False"))
        SetReg("UseActual", IIf(CBActual.Checked, "True", "False"))
        SetReg("PrintPDF", IIf(CBPDF.Checked, "True", "False"))
        SetReg("CheckUpdate", IIf(CBCheckUpdate.Checked, "True", "False"))
        ' Switching units rewrites the database every time the form is saved: weight code 1
        ' becomes 18 for metric, and 18 becomes 1 otherwise. Rows already in the target code are
        ' unaffected.
        If CBMetric.Checked Then
            Work = "Update Exercise_Text Set Weight_Code = 18 where Weight_Code = 1"
        Else
            Work = "Update Exercise_Text Set Weight_Code = 1 where Weight_Code = 18"
        End If
        DC.Execute(Work)
        ' With no selection, the previously stored search tab is left as it was.
        If CmSearchTab.SelectedIndex >= 0 Then SetReg("SearchTab", CmSearchTab.Items.Item(CmSearchTab.SelectedIndex))

        ' Three-way tab style choice, with "Pic" as the fallback when neither of the other two
        ' buttons is checked.
        If RBTabList.Checked Then
            SetReg("DefaultTabStyle", "List")
        Else
            If RBTabPicName.Checked Then
                SetReg("DefaultTabStyle", "PicName")
            Else
                SetReg("DefaultTabStyle", "Pic")
            End If
        End If
        SetReg("Anatomical", IIf(RBAnatomical.Checked, "True", "False"))
        SetReg("Sets", Trim(EnSets.Text))
        SetReg("Repetitions", Trim(EnRepetitions.Text))
        SetReg("WPercent", Trim(EnWeightPercent.Text))
        SetReg("RPercent", Trim(EnRepPercent.Text))
        ' Stored as I (increase), D (decrease) or C when neither of those buttons is checked; the
        ' next line does the same for weight.
        SetReg("RAction", IIf(RBRIncrease.Checked, "I", IIf(RBRDecrease.Checked, "D", "C")))
        SetReg("WAction", IIf(RBWIncrease.Checked, "I", IIf(RBWDecrease.Checked, "D", "C")))
        ' Each exercise radio button gets its own key rather than one key holding the selected
        ' choice.
        SetReg("RExercise1", IIf(RBExercise1.Checked, "True", "False"))
        SetReg("RExercise2", IIf(RBExercise2.Checked, "True", "False"))
        SetReg("RExercise3", IIf(RBExercise3.Checked, "True", "False"))
        SetReg("RExercise4", IIf(RBExercise4.Checked, "True", "False"))
        SetReg("RExercise6", IIf(RBExercise6.Checked, "True", "False"))
        SetReg("RExercise9", IIf(RBExercise9.Checked, "True", "False"))
        SetReg("RExercise12", IIf(RBExercise12.Checked, "True", "False"))
        SetReg("RExercise24", IIf(RBExercise24.Checked, "True", "False"))
        SetReg("RAerobics", IIf(RBAerobics.Checked, "True", "False"))
        SetReg("RNone", IIf(RBNone.Checked, "True", "False"))

        SetReg("RDateGrid", IIf(CBDateGrid.Checked, "True", "False"))
        SetReg("RChartPic", IIf(CBChartPic.Checked, "True", "False"))
        SetReg("RChart", IIf(CBChart.Checked, "True", "False"))
        SetReg("RWorkout", IIf(CBWorkout.Checked, "True", "False"))
        SetReg("RWorkoutBPM", IIf(CBWorkoutBPM.Checked, "True", "False"))
        SetReg("RWorkoutBlank", IIf(CBWorkoutBlank.Checked, "True", "False"))
        SetReg("RSite", IIf(CBSite.Checked, "True", "False"))
        SetReg("RCover", IIf(CBCover.Checked, "True", "False"))
        SetReg("PrintDialog", IIf(CBPrintDialog.Checked, "True", "False"))
        SetReg("DateGridDays", Trim(EnDays.Text))
        SetReg("DateGridStart", Trim(EnGridStart.Text))

        SetReg("PicLeft", IIf(RBLeft.Checked, "True", "False"))
        ' The key name is literally "Security.Titles".
        SetReg("Security.Titles", IIf(CBTitles.Checked, "True", "False"))
        SetReg("GlobalCommon", IIf(CBCommon.Checked, "True", "False"))
        SetReg("ExerciseNum", IIf(CBNumber.Checked, "True", "False"))
        SetReg("PicColor", IIf(CBPics.Checked, "True", "False"))
        SetReg("GlobalBlanks", IIf(CBBlanks.Checked, "True", "False"))
        SetReg("NoDate", IIf(CBDates.Checked, "True", "False"))
        SetReg("NoSignature", IIf(CBSignature.Checked, "True", "False"))
        SetReg("SubLines", IIf(CBSubLines.Checked, "True", "False"))

        SetReg("Clipboard", IIf(CBClipboard.Checked, "True", "False"))
        SetReg("NoRestOneSet", IIf(CBRest.Checked, "True", "False"))
        SetReg("TimeComment", IIf(CBTimeComment.Checked, "True", "False"))

        ' An empty string means PDF saving is off. The same value goes to ElteTo.ini in the
        ' startup folder below, while the HL7 directory is written only to the registry.
        SetReg("SavePDFDirectory", IIf(CBSavePDF.Checked, EnPDFDirectory.Text, ""))

        SetReg("SaveHL7Directory", IIf(CBHL7.Checked, EnHL7.Text, ""))
        PIC.SetIni("ElteTo", "SavePDFDirectory", Application.StartupPath & "\ElteTo.ini", IIf(CBSavePDF.Checked, EnPDFDirectory.Text, ""))

        SetReg("TopMargin", EnTop.Text)
        SetReg("BottomMargin", EnBottom.Text)
        SetReg("LeftMargin", EnLeft.Text)
        SetReg("RightMargin", EnRight.Text)
        SetReg("CTopMargin", EnCTop.Text)
        SetReg("CBottomMargin", EnCBottom.Text)
        SetReg("CLeftMargin", EnCLeft.Text)
        SetReg("CRightMargin", EnCRight.Text)

        ' Website is the only field passed False to DeQuote; every other facility and address
        ' field passes True.
        SetReg("FacilityInfo", DeQuote(EnFacilityInfo.Text, True))
        SetReg("Facility", DeQuote(EnFacility.Text, True))
        SetReg("Slogan", DeQuote(EnSlogan.Text, True))
        SetReg("Address1", DeQuote(EnAddress1.Text, True))
        SetReg("Address2", DeQuote(EnAddress2.Text, True))
        SetReg("Address3", DeQuote(EnAddress3.Text, True))
        SetReg("City", DeQuote(EnCity.Text, True))
        SetReg("State", DeQuote(EnState.Text, True))
        SetReg("Zip", DeQuote(EnZip.Text, True))
        SetReg("Phone", DeQuote(EnPhone.Text, True))
        SetReg("Fax", DeQuote(EnFax.Text, True))
        SetReg("Website", DeQuote(EnWebsite.Text, False))

        ' Choosing no mail server stores an empty server name.
        If RBNoServer.Checked Then
            SetReg("MailServer", "")
        Else
            SetReg("MailServer", Trim(EnServer.Text))
        End If
        SetReg("EmailAuth", IIf(CBAuth.Checked, "True", "False"))
        SetReg("EmailUser", Trim(EnUser.Text))
        SetReg("Emailpassword", Trim(EnPassword.Text))
        SetReg("CC", Trim(EnCCAddress.Text))

        SetReg("SendEmail", IIf(CBSend.Checked, "True", "False"))

        SetReg("Master", IIf(CBMaster.Checked, "True", "False"))
        SetReg("Video", IIf(CBVideo.Checked, "True", "False"))
        ' The in-memory flags are updated too, so the running session sees the change without
        ' rereading the registry.
        GlobalMaster = CBMaster.Checked
        GlobalVideo = CBVideo.Checked
        SetReg("NoNames", IIf(CBNoNames.Checked, "True", "False"))
        SetReg("Translate", IIf(CBTranslate.Checked, "True", "False"))
        SetReg("Review", IIf(CBReview.Checked, "True", "False"))
        SetReg("Office", Trim(EnOffice.Text))

        ' The path is saved trimmed to the registry and ini file, but PicPath keeps the untrimmed
        ' text; HelpPath below is handled the same way.
        SetReg("PicPath", Trim(EnPicPath.Text))
        PIC.SetIni("ElteTo", "PicPath", Application.StartupPath & "\ElteTo.ini", Trim(EnPicPath.Text))
        PicPath = EnPicPath.Text

        SetReg("HelpPath", Trim(EnHelpPath.Text))
        HelpPath = EnHelpPath.Text

        ' The local database path is saved only when the SQLServer flag is "False", or missing,
        ' since it defaults to "False". In SQL Server mode the EnDBM text is length-checked above
        ' but not stored.
        If GetReg("SQLServer", "False") = "False" Then
            SetReg("DBMPath", Trim(EnDBM.Text))
            PIC.SetIni("ElteTo", "DBMPath", Application.StartupPath & "\ElteTo.ini", Trim(EnDBM.Text))
            DBMPath = EnDBM.Text
        End If
        ' "0" marks the idle timeout as disabled, and the value is mirrored to ElteTo.ini.
        SetReg("IdleTime", IIf(CBTimeout.Checked, EnTimeout.Value.ToString, "0"))
        PIC.SetIni("ElteTo", "IdleTime", Application.StartupPath & "\ElteTo.ini", IIf(CBTimeout.Checked, EnTimeout.Value.ToString, "0"))
        SetReg("PPassword", IIf(CBPassword.Checked, "True", "False"))
        PIC.SetIni("ElteTo", "PPassword", Application.StartupPath & "\ElteTo.ini", IIf(CBPassword.Checked, "True", "False"))
        ' The form closes only after every setting has been written.
        Me.Close()
    End Sub
End Class
