' Event handlers for a settings form: one rebuilds the Picture table from .cmp files in PicPath,
' one resets Update_Date in five tables, and others add, edit and delete ProUser rows, open modal
' sub-dialogs, show tab-specific help or enable dependent inputs. Database writes go through
' DC.Execute and user reads through CADORecordset on DB. GetUserList is the single point that
' refills LBUsers, and each user action calls it last so the list matches the table. LoadFlag
' silences the restart prompts and the e-mail password check while it is True, and SkipFlag lets
' the e-mail checkbox revert itself without re-prompting.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Friend Class FmSet
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Empties Picture first, so the table ends up holding only rows built from the files found by
    ''' this scan.
    ''' </summary>
    Private Sub PBPicture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPicture.Click
        Dim FileName As String
        Dim RS As New CADORecordset
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        Dim EC As String
        Dim SQL As String = "Delete From Picture"
        DC.Execute(SQL)
        ' This is Exercise Pictures
        FileName = Dir(PicPath & "*.cmp")
        ' Dir() with no argument returns the next match of the earlier pattern and an empty string
        ' once none remain, which ends the loop.
        Do While FileName <> ""
            SQL = ""
            ' A name passes when it starts with EX (any case) and IsNumber accepts its third
            ' character; other names leave SQL empty and are skipped.
            If FileName.Substring(0, 2).ToUpper = "EX" And IsNumber(FileName.Substring(2, 1)) Then
                EC = FileName.Substring(0, 8)
                SQL = "Insert into Picture (Exercise_Counter, Exercise_Code, Picture, OldPicture, Alignment, Picture_Seq) Values ("
                ' For a file named ex0042al.cmp, EC is ex0042al, Mid(EC, 3, 4) gives 0042 as an
                ' unquoted numeric counter, Picture and OldPicture both get ex0042al, and the
                ' eighth character becomes Alignment 'L'.
                SQL = SQL & Mid(EC, 3, 4) & ", 'E', '" & EC & "', '" & EC & "', '"
                SQL = SQL & UCase(Mid(FileName, 8, 1)) & "', 0)"
            ElseIf FileName.Substring(0, 2).ToUpper = "US" And IsNumber(FileName.Substring(2, 1)) And GlobalMaster = False Then
                EC = FileName.Substring(0, 8)
                SQL = "Insert into Picture (Exercise_Counter, Exercise_Code, Picture, OldPicture, Alignment, Picture_Seq) Values ("
                SQL = SQL & Mid(EC, 3, 4) & ", 'U', '" & EC & "', '" & EC & "', '"
                SQL = SQL & UCase(Mid(FileName, 8, 1)) & "', 0)"
            End If
            ' Only names that matched a branch produce an insert.
            If Len(SQL) > 0 Then
                DC.Execute(SQL)
            End If
            FileName = Dir()
        Loop
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ' Only this one error code resumes at the next statement, so that file is passed over and
        ' the scan goes on; any other error shows a message and End terminates the whole
        ' application.
        If Err.Number = -2147467259 Then
            Resume Next
        End If
        MsgBox("Picture Update error. Error: " & Str(Err.Number) & " - " & ErrorToString(), MsgBoxStyle.OKOnly, Security.Title)
        End
    End Sub

    ''' <summary>
    ''' Sets Update_Date on every row of these five tables to the same fixed date.
    ''' </summary>
    Private Sub PBTimeStamp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBTimeStamp.Click
        Cursor.Current = Cursors.WaitCursor
        DC.Execute("Update Exercise Set Update_Date = CDate('1/1/1900')")
        DC.Execute("Update Exercise_Text Set Update_Date = CDate('1/1/1900')")
        DC.Execute("Update Picture Set Update_Date = CDate('1/1/1900')")
        DC.Execute("Update Protocol Set Update_Date = CDate('1/1/1900')")
        DC.Execute("Update Standard_Text Set Update_Date = CDate('1/1/1900')")
        Cursor.Current = Cursors.Default
    End Sub
	
	''' <summary>
	''' SelectFlag is set False before the list is shown modally, and the form is disposed once it
	''' closes.
	''' </summary>
	Private Sub PBStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBStock.Click
		Dim FmStock As New FmStockList
		FmStock.SelectFlag = False
		FmStock.ShowDialog()
		FmStock.Dispose()
	End Sub
	
	Private Sub PBLanguage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBLanguage.Click
		Dim FmLan As New FmLanguage
		FmLan.ShowDialog()
	End Sub
	
	''' <summary>
	''' Unchecking clears the user and password text as well as disabling them, so no credentials
	''' stay in the fields.
	''' </summary>
	Private Sub CBAuth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBAuth.CheckedChanged
		If CBAuth.Checked = True Then
			EnPassword.Enabled = True
			LPassword.Enabled = True
			EnUser.Enabled = True
			LUser.Enabled = True
		Else
			EnPassword.Text = ""
			EnPassword.Enabled = False
			LPassword.Enabled = False
			EnUser.Text = ""
			EnUser.Enabled = False
			LUser.Enabled = False
		End If
	End Sub

    ''' <summary>
    ''' Setting Checked to the value it already has raises no CheckedChanged, so the success
    ''' branches only confirm the state. Only the failure branches change it back, and that change
    ''' fires this handler again; SkipFlag makes that second call reset the flag and return without
    ''' opening another dialog.
    ''' </summary>
    Private Sub CBEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBEmail.CheckedChanged
        Dim FmAddPass As fmAddPas
        Dim FmPass As FmPassword
        Dim LoginSucceeded As Boolean = False
        If LoadFlag = True Then Exit Sub
        If SkipFlag = True Then
            SkipFlag = False
            Exit Sub
        End If
        ' Turning the option off needs FmPassword to succeed, and only then is EPassword cleared
        ' through SetReg. If it fails, the box is checked again.
        If CBEmail.Checked = False Then
            FmPass = New FmPassword
            With FmPass
                .wMsg = "E"
                .ShowDialog(Me)
                LoginSucceeded = .LoginSucceeded
                .Dispose()
            End With
            If LoginSucceeded = False Then
                SkipFlag = True
                CBEmail.Checked = True
            Else
                SetReg("EPassword", "")
                CBEmail.Checked = False
            End If
        Else
            ' Turning the option on goes through fmAddPas; a failed or cancelled entry unchecks
            ' the box again.
            FmAddPass = New fmAddPas
            With FmAddPass
                .wMsg = "E"
                .ShowDialog(Me)
                LoginSucceeded = .LoginSucceeded
                .Dispose()
            End With
            If LoginSucceeded = False Then
                SkipFlag = True
                CBEmail.Checked = False
            Else
                CBEmail.Checked = True
            End If
        End If
    End Sub

    Private Sub PBLogos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBLogos.Click
        Dim FmLogo As New FmLogos
        FmLogo.ShowDialog(Me)
        FmLogo.Dispose()
    End Sub
	
	''' <summary>
	''' Tabs 1 and 2 open the same reports page, and any index past 5 falls through to the internet
	''' page.
	''' </summary>
	Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
		If TBMain.SelectedIndex = 0 Then
			System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "settings_general.htm")
		ElseIf TBMain.SelectedIndex = 1 Then 
			System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "settings_reports.htm")
		ElseIf TBMain.SelectedIndex = 2 Then 
			System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "settings_reports.htm")
		ElseIf TBMain.SelectedIndex = 3 Then 
			System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "settings_default.htm")
		ElseIf TBMain.SelectedIndex = 4 Then 
			System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "settings_facility.htm")
		ElseIf TBMain.SelectedIndex = 5 Then 
			System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "Defining_Security_Settings.htm")
		Else
			System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "settings_internet.htm")
		End If
	End Sub
	
	''' <summary>
	''' The prompt is held back while LoadFlag is set, so values loaded into the checkbox do not
	''' raise it.
	''' </summary>
	Private Sub CBSmartSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBSmartSearch.CheckedChanged
		If LoadFlag = False Then
			MsgBox("Restart " & Security.Title & " for the change to take place.", MsgBoxStyle.OKOnly, Security.Title)
		End If
	End Sub
	
	Private Sub CBMultiline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBMultiline.CheckedChanged
		If LoadFlag = False Then
			MsgBox("Restart " & Security.Title & " for the change to take place.", MsgBoxStyle.OKOnly, Security.Title)
		End If
	End Sub
	
	Private Sub PBLeftRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBLeftRight.Click
		Dim FmLR As New FmLeftRight
		FmLR.ShowDialog()
		FmLR.Dispose()
	End Sub
	
	''' <summary>
	''' Unchecking clears the directory as well as disabling it.
	''' </summary>
	Private Sub CBSavePDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBSavePDF.CheckedChanged
		If CBSavePDF.Checked = True Then
			EnPDFDirectory.Enabled = True
		Else
			EnPDFDirectory.Enabled = False
			EnPDFDirectory.Text = ""
		End If
	End Sub
	
	Private Sub CBHL7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBHL7.CheckedChanged
		If CBHL7.Checked = True Then
			EnHL7.Enabled = True
		Else
			EnHL7.Enabled = False
			EnHL7.Text = ""
		End If
	End Sub
	
	''' <summary>
	''' Unlike the PDF and HL7 fields, the timeout value is kept when disabled.
	''' </summary>
	Private Sub CBTimeout_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBTimeout.CheckedChanged
		If CBTimeout.Checked = True Then
			EnTimeout.Enabled = True
		Else
			EnTimeout.Enabled = False
		End If
	End Sub
	
	''' <summary>
	''' Each ProUser row, ordered by UserId, becomes a CUser item. Edit and delete read SelectedItem
	''' back as a CUser.
	''' </summary>
	Private Sub GetUserList()
		Dim RS As New CADORecordset
		Dim U As CUser
		Dim sql As String
		
		LBUsers.Items.Clear()
		sql = "Select Userid, UserName, UserType from ProUser order by UserId"
		RS.Open(sql, DB, "", False)
		Do While RS.EOF = False
			U = New CUser
			U.UserName = RS.Fields("UserName").value
			U.UserId = RS.Fields("UserId").value
			U.UserType = RS.Fields("UserType").value
			LBUsers.Items.Add(U)
			RS.MoveNext()
		Loop 
		RS.Close()
	End Sub
	
	Private Sub PBAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAddUser.Click
		Dim FmAUser As New FmAddUser
		' An empty UserId is passed here, whereas the edit button passes the selected user's id.
		FmAUser.UserId = ""
		FmAUser.ShowDialog(Me)
		GetUserList()
	End Sub
	
	Private Sub PBEditUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBEditUser.Click
		Dim u As CUser
		Dim FmAUSer As FmAddUser
		If LBUsers.SelectedIndex = - 1 Then
			MsgBox("A user must be selected before they can be modified.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Sub
		End If
		FmAUSer = New FmAddUser
		u = LBUsers.SelectedItem
		FmAUSer.UserId = u.UserId
		FmAUSer.ShowDialog()
		GetUserList()
	End Sub
	
	Private Sub PBDeleteUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDeleteUser.Click
		Dim sql As String
		Dim RS As CADORecordset
		Dim U As CUser
		If LBUsers.SelectedIndex = - 1 Then
			MsgBox("A user must be selected before they can be deleted.", MsgBoxStyle.OKOnly, Security.Title)
            Exit Sub
		End If
		If MsgBox("Are you sure you want to delete this user?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.No Then Exit Sub
		RS = New CADORecordset
		U = LBUsers.SelectedItem
		' Deleting an administrator is refused unless another row with type 'A' and a different
		' UserId exists. Other user types skip this check.
		If U.UserType = "A" Then
			sql = "Select UserId from ProUser where UserType = 'A' and UserId <> '"
			' Doubling single quotes keeps the id a single SQL literal: O'Neil becomes 'O''Neil'.
			sql = sql & Replace(U.UserId, "'", "''") & "'"
			RS.Open(sql, DB, "", False)
			If RS.EOF = True Then
				MsgBox("At least one user must be an administrator.  You may not delete this user until a new administrator is created.", MsgBoxStyle.OKOnly, Security.Title)
				RS.Close()
				Exit Sub
			End If
			RS.Close()
		End If
		
		sql = "Delete from ProUser where UserId = '" & Replace(U.UserId, "'", "''") & "'"
		DC.Execute(sql)
		GetUserList()
	End Sub
	
	''' <summary>
	''' Resets all eight fields, both the plain and the C-prefixed sets, to .25.
	''' </summary>
	Private Sub PBRestoreDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBRestoreDefaults.Click
		EnLeft.Text = ".25"
		EnRight.Text = ".25"
		EnTop.Text = ".25"
		EnBottom.Text = ".25"
		EnCLeft.Text = ".25"
		EnCRight.Text = ".25"
		EnCTop.Text = ".25"
		EnCBottom.Text = ".25"
	End Sub
	
	''' <summary>
	''' Both radio buttons share this handler. Server fields follow RBServer, and user and password
	''' are enabled only when RBServer and CBAuth are both checked.
	''' </summary>
	Private Sub RBNoServer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBNoServer.CheckedChanged, RBServer.CheckedChanged
		LServer.Enabled = RBServer.Checked
		EnServer.Enabled = RBServer.Checked
		CBAuth.Enabled = RBServer.Checked
		LUser.Enabled = RBServer.Checked And CBAuth.Checked
		EnUser.Enabled = RBServer.Checked And CBAuth.Checked
		LPassword.Enabled = RBServer.Checked And CBAuth.Checked
		EnPassword.Enabled = RBServer.Checked And CBAuth.Checked
		LCC.Enabled = RBServer.Checked
		EnCCAddress.Enabled = RBServer.Checked
		CBSend.Enabled = RBServer.Checked
	End Sub
	
	''' <summary>
	''' The video list is shown modally and disposed once it closes.
	''' </summary>
	Private Sub PBVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBVideo.Click
		Dim Fm As New FmVideoList
		Fm.ShowDialog(Me)
		Fm.Dispose()
	End Sub
End Class
