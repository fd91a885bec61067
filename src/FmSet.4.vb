' Fills the settings form from stored preferences when it opens, and lets the user add network
' licences, close the form or open the serial dialog. Load reads each setting through GetReg,
' always passing a default string, and copies it into a control. It also reads the tab names from
' the Tabs table and the licence code from the Network table. LoadFlag is set True before any
' control is touched and set False only after the last one. PBAdd_Click writes the same Network
' row that Load reads.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class FmSet
	Inherits System.Windows.Forms.Form
	
	Private Sub FmSet_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim RSTables As New CADORecordset
        Dim MyQuery, sec, rg As String
        Dim RowA As DataRow

        LoadFlag = True
		' Edition "A" shows the button with its current image, "E" swaps in the add-module image,
		' and any other edition hides it, so PBExerPro_Click can only run for "A" or "E".
		If Security.Program = "A" Then
			PBExerPro.Visible = True
		ElseIf Security.Program = "E" Then 
			PBExerPro.Image = My.Resources.add_module_63x39
			PBExerPro.Visible = True
		Else
			PBExerPro.Visible = False
		End If
		' Tooltips are switched off only when the stored value is exactly "False"; a missing value
		' falls back to "True" and leaves them as designed.
		If GetReg("Bubble", "True") = "False" Then ToolTip1.Active = False
		' The flag column depends on the edition: "P" uses ProFlag, "A" uses ActiveFlag, and
		' anything else uses ExpertFlag. For edition "E" the query becomes "Select Name from Tabs
		' where ExpertFlag = True order by TabOrder".
		MyQuery = "Select Name from Tabs where "
		If Security.Program = "P" Then
			MyQuery = MyQuery & "ProFlag = True "
		ElseIf Security.Program = "A" Then 
			MyQuery = MyQuery & "ActiveFlag = True "
		Else
			MyQuery = MyQuery & "ExpertFlag = True "
		End If
		MyQuery = MyQuery & "order by TabOrder"
		RSTables.Open(MyQuery, DB, "", False)
		' Tab names are added in TabOrder sequence; an empty result leaves the list empty but does
		' not stop the load.
		Do While Not RSTables.EOF
			CmSearchTab.Items.Add(RSTables.Fields(0).Value)
			RSTables.MoveNext()
		Loop 
		RSTables.Close()
		' The text is set after the items are added and may hold a stored name that is not in the
		' list.
		CmSearchTab.Text = GetReg("SearchTab", "Body Area")
		' "List" selects the list style and "Pic" selects the picture style; any other value,
		' including the default "PicName", selects picture-with-name.
		If GetReg("DefaultTabStyle", "PicName") = "List" Then
			RBTabList.Checked = True
		ElseIf GetReg("DefaultTabStyle", "PicName") = "Pic" Then 
			RBTabPic.Checked = True
		Else
			RBTabPicName.Checked = True
		End If
		' Each checkbox here is ticked only on an exact string match; otherwise it keeps its
		' designer state.
		If GetReg("Tool", "True") = "True" Then CBTips.Checked = True
		If GetReg("Bubble", "True") = "True" Then CBBubble.Checked = True
		If GetReg("PPassword", "False") = "True" Then CBPassword.Checked = True
		EnBackupDays.Value = CInt(GetReg("BackupDays", "14"))
		' An empty stored directory falls back to the database path plus "backup".
		If GetReg("BackupDirectory", "") = "" Then
			EnBackupDirectory.Text = DBMPath & "backup"
		Else
			EnBackupDirectory.Text = GetReg("BackupDirectory", "")
		End If
		GetUserList()
		' The email box is ticked when a stored email password has at least one non-space
		' character.
		If Len(Trim(GetReg("EPassword", ""))) > 0 Then CBEmail.Checked = True
		' "0", or a missing value, means the idle timeout is off; any other value ticks the box,
		' enables the field and loads the minutes into it.
		If Trim(GetReg("IdleTime", "0")) <> "0" Then
			CBTimeout.Checked = True
			EnTimeout.Enabled = True
			EnTimeout.Value = CInt(GetReg("IdleTime", ""))
		End If
		If GetReg("CheckUpdate", "True") = "True" Then CBCheckUpdate.Checked = True
		If GetReg("HideToolbar", "False") = "True" Then CBHideToolbar.Checked = True
		If GetReg("ShowHelpTip", "True") = "False" Then CBNoHelpTip.Checked = True
		If GetReg("Multiline", "True") = "True" Then CBMultiline.Checked = True
		If GetReg("SmartSearch", "False") = "True" Then CBSmartSearch.Checked = True
		If GetReg("Metric", "False") = "True" Then CBMetric.Checked = True
		If GetReg("UseActual", "False") = "True" Then CBActual.Checked = True
		If GetReg("PrintPDF", "False") = "True" Then CBPDF.Checked = True
		
		If GetReg("List", "False") = "True" Then
			RBList.Checked = True
		Else
			RBPicture.Checked = True
		End If
		
		If GetReg("Anatomical", "True") = "True" Then
			RBAnatomical.Checked = True
		Else
			RBCommon.Checked = True
		End If
		
		' Only the row with WSFlag False is used, and its NetworkCode is decrypted to the licence
		' count. For example, a code that decrypts to 5 shows "Number of Licensed Copies:  5",
		' because Str adds a leading space.
		If GetReg("Network", "True") = "True" Then
			LNetworkCopies.Enabled = True
			GNetwork.Enabled = True
			sec = "Select NetworkCode, WSFlag from Network"
			RSTables.Open(sec, DB, "", False)
			RSTables.MoveFirst()
			RowA = RSTables.Find("WSFlag = False")
			LNetworkCopies.Text = "Number of Licensed Copies: " & Str(Security.DecryptNetwork(CStr(RowA("NetworkCode"))))
			RSTables.Close()
		Else
			GNetwork.Enabled = False
			LNetworkCopies.Text = "Not Network Enabled."
		End If
		' Defaults are 3 sets, 10 repetitions, 25 weight percent and 0 repetition percent.
		EnSets.Text = GetReg("Sets", "3")
		EnRepetitions.Text = GetReg("Repetitions", "10")
		EnWeightPercent.Text = GetReg("WPercent", "25")
		EnRepPercent.Text = GetReg("RPercent", "0")
		
		' "C" means constant and "D" means decrease; any other letter means increase. Repetitions
		' default to constant.
		rg = GetReg("RAction", "C")
		Select Case rg
			Case "C"
				RBRConstant.Checked = True
			Case "D"
				RBRDecrease.Checked = True
			Case Else
				RBRIncrease.Checked = True
		End Select
		
		' Weight defaults to "D", so it decreases unless another value is stored.
		rg = GetReg("WAction", "D")
		Select Case rg
			Case "C"
				RBWConstant.Checked = True
			Case "D"
				RBWDecrease.Checked = True
			Case Else
				RBWIncrease.Checked = True
		End Select
		
		If GetReg("RExercise1", "False") = "True" Then RBExercise1.Checked = True
		If GetReg("RExercise2", "False") = "True" Then RBExercise2.Checked = True
		
		' RExercise3 is the only option here that defaults to "True", so it is the selection when
		' nothing has been stored.
		If GetReg("RExercise3", "True") = "True" Then RBExercise3.Checked = True
		
		If GetReg("RExercise4", "False") = "True" Then RBExercise4.Checked = True
		
		If GetReg("RExercise6", "False") = "True" Then RBExercise6.Checked = True
		If GetReg("RExercise9", "False") = "True" Then RBExercise9.Checked = True
		If GetReg("RExercise12", "False") = "True" Then RBExercise12.Checked = True
		If GetReg("RExercise24", "False") = "True" Then RBExercise24.Checked = True
		If GetReg("RAerobics", "False") = "True" Then RBAerobics.Checked = True
		If GetReg("RNone", "False") = "True" Then RBNone.Checked = True
		
		If GetReg("RDateGrid", "True") = "True" Then CBDateGrid.Checked = True
		
		If GetReg("RChartPic", "True") = "True" Then CBChartPic.Checked = True
		
		If GetReg("RChart", "False") = "True" Then CBChart.Checked = True
		
		If GetReg("RWorkout", "False") = "True" Then CBWorkout.Checked = True
		If GetReg("RWorkoutBPM", "False") = "True" Then CBWorkoutBPM.Checked = True
		If GetReg("RWorkoutBlank", "False") = "True" Then CBWorkoutBlank.Checked = True
		If GetReg("RSite", "False") = "True" Then CBSite.Checked = True
		If GetReg("RCover", "False") = "True" Then CBCover.Checked = True
		If GetReg("PrintDialog", "False") = "True" Then CBPrintDialog.Checked = True
		
		EnDays.Text = GetReg("DateGridDays", "14")
		EnGridStart.Text = GetReg("DateGridStart", "0")
		
		If GetReg("PicLeft", "False") = "True" Then
			RBLeft.Checked = True
		Else
			RBRight.Checked = True
		End If
		If GetReg("Security.Titles", "True") = "True" Then CBTitles.Checked = True
		
		If GetReg("GlobalCommon", "False") = "True" Then CBCommon.Checked = True
		
		If GetReg("ExerciseNum", "False") = "True" Then CBNumber.Checked = True
		If GetReg("PicColor", "False") = "True" Then CBPics.Checked = True
		If GetReg("GlobalBlanks", "False") = "True" Then CBBlanks.Checked = True
		If GetReg("NoDate", "False") = "True" Then CBDates.Checked = True
		If GetReg("NoSignature", "False") = "True" Then CBSignature.Checked = True
		If GetReg("SubLines", "False") = "True" Then CBSubLines.Checked = True
		If GetReg("Clipboard", "False") = "True" Then CBClipboard.Checked = True
		
		If GetReg("NoRestOneSet", "True") = "True" Then CBRest.Checked = True
		If GetReg("TimeComment", "False") = "True" Then CBTimeComment.Checked = True
		' A non-empty stored directory both ticks the box and enables the path field; an empty one
		' leaves the field disabled.
		If GetReg("SavePDFDirectory", "") <> "" Then
			CBSavePDF.Checked = True
			EnPDFDirectory.Enabled = True
			EnPDFDirectory.Text = GetReg("SavePDFDirectory", "")
		Else
			EnPDFDirectory.Enabled = False
		End If
		
		If GetReg("SaveHL7Directory", "") <> "" Then
			CBHL7.Checked = True
			EnHL7.Enabled = True
			EnHL7.Text = GetReg("SaveHL7Directory", "")
		Else
			EnHL7.Enabled = False
		End If
		
		' The margin defaults follow the current culture's decimal separator, giving ",25" where a
		' comma is used and ".25" otherwise, so the text stays parseable in that culture.
		Try
			If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
				EnTop.Text = GetReg("TopMargin", ",25")
				EnBottom.Text = GetReg("BottomMargin", ",25")
				EnLeft.Text = GetReg("LeftMargin", ",25")
				EnRight.Text = GetReg("RightMargin", ",25")
				EnCTop.Text = GetReg("CTopMargin", ",25")
				EnCBottom.Text = GetReg("CBottomMargin", ",25")
				EnCLeft.Text = GetReg("CLeftMargin", ",25")
				EnCRight.Text = GetReg("CRightMargin", ",25")
			Else
				EnTop.Text = GetReg("TopMargin", ".25")
				EnBottom.Text = GetReg("BottomMargin", ".25")
				EnLeft.Text = GetReg("LeftMargin", ".25")
				EnRight.Text = GetReg("RightMargin", ".25")
				EnCTop.Text = GetReg("CTopMargin", ".25")
				EnCBottom.Text = GetReg("CBottomMargin", ".25")
				EnCLeft.Text = GetReg("CLeftMargin", ".25")
				EnCRight.Text = GetReg("CRightMargin", ".25")
			End If
		Catch
			'Set to default in case of error
			EnTop.Text = 0.25
			EnBottom.Text = 0.25
			EnLeft.Text = 0.25
			EnRight.Text = 0.25
			EnCTop.Text = 0.25
			EnCBottom.Text = 0.25
			EnCLeft.Text = 0.25
			EnCRight.Text = 0.25
		End Try
		
		EnFacilityInfo.Text = GetReg("FacilityInfo", "")
		EnFacility.Text = GetReg("Facility", "")
		EnSlogan.Text = GetReg("Slogan", "")
		EnAddress1.Text = GetReg("Address1", "")
		EnAddress2.Text = GetReg("Address2", "")
		EnAddress3.Text = GetReg("Address3", "")
		EnCity.Text = GetReg("City", "")
		EnState.Text = GetReg("State", "")
		EnZip.Text = GetReg("Zip", "")
		EnPhone.Text = GetReg("Phone", "")
		EnFax.Text = GetReg("Fax", "")
		EnWebsite.Text = GetReg("Website", "")
        EnServer.Text = GetReg("MailServer", "")
		' The server option follows only whether a mail server name is stored.
		If EnServer.Text = "" Then
			RBNoServer.Checked = True
		Else
			RBServer.Checked = True
		End If
		If GetReg("EmailAuth", "False") = "True" Then CBAuth.Checked = True
		EnUser.Text = GetReg("EmailUser", "")
		EnPassword.Text = GetReg("Emailpassword", "")
		EnCCAddress.Text = GetReg("CC", "")
		If GetReg("SendEmail", "False") = "True" Then CBSend.Checked = True
		If GetReg("Master", "False") = "True" Then CBMaster.Checked = True
		If GetReg("Video", "False") = "True" Then CBVideo.Checked = True
		If GetReg("NoNames", "False") = "True" Then CBNoNames.Checked = True
		If GetReg("Translate", "False") = "True" Then CBTranslate.Checked = True
		If GetReg("Review", "False") = "True" Then CBReview.Checked = True
		EnOffice.Text = GetReg("Office", "MASTER")
		
		EnPicPath.Text = PicPath
		EnHelpPath.Text = HelpPath
		' When the SQL Server flag is set, the label shows a fixed caption instead of the database
		' path.
		If GetReg("SQLServer", "False") = "True" Then
			EnDBM.Text = "SQL SERVER"
		Else
			EnDBM.Text = DBMPath
		End If
		
		
		' TP is assigned before the page is removed. Removing index 8 drops the ninth tab for
		' non-master users, and index 7 stays valid either way.
		TP = TPMaster
		If Not GlobalMaster Then TBMain.TabPages.RemoveAt(8)
		If MailSet Then
			TBMain.SelectedIndex = 7
		Else
			TBMain.SelectedIndex = 0
		End If
		LoadFlag = False
	End Sub
	
	Private Sub PBAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBAdd.Click
		' Any error in this handler shows the error number and description, then ends the whole
		' application.
		On Error GoTo errline
		Dim numb As String
		Dim C As Short
		Dim ss As String
		
		If GetReg("Network", "True") <> "True" Then
			MsgBox("The network features are not enabled, unable to add additional licenses.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		numb = InputBox("Please enter the network code.", "Add Network Licenses")
		' InputBox returns an empty string on Cancel, so cancelling leaves everything unchanged.
		If numb = "" Then Exit Sub
		C = Security.DecryptNetwork(numb)
		' Only decrypted counts from 1 to 9999 are accepted. A count of 25 updates the label and
		' stores the code as typed; anything outside that range only shows "Invalid Code."
		If C > 0 And C < 10000 Then
			LNetworkCopies.Text = "Number of Licensed Copies: " & Str(C)
			' Single quotes are doubled so the code can sit inside the SQL string literal. Every
			' row with WSFlag False is updated, which is the row Load reads.
			ss = "Update Network Set NetworkCode = '" & Replace(numb, "'", "''") & "' where WSFlag = False"
			DC.Execute(ss)
		Else
			MsgBox("Invalid Code.  Please try again.",  , Security.Title)
		End If
		Exit Sub
errline: 
		MsgBox("Error in Add Network.  Error - " & Str(Err.Number) & ": " & Err.Description, MsgBoxStyle.OkOnly, Security.Title)
		End
	End Sub
	
	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		Me.Close()
	End Sub
	
	Private Sub PBExerPro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBExerPro.Click
		Dim A As New FmSerial
		' Edition "E" opens the serial dialog in add-module mode and any other edition opens it in
		' upgrade mode. The dialog is modal, owned by this form.
		If Security.Program = "E" Then
			A.AddModule = True
		Else
			A.Upgrade = True
		End If
		A.ShowDialog(Me)
	End Sub
End Class
