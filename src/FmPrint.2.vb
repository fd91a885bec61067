' Builds the print-options form for an exercise program: on load it restores each checkbox and
' radio button from settings read with GetReg, fills the logo, stock-comment and language lists
' from the database, then fills the client and practitioner combos from one of four sources.
' CBMaker must be set before PopulateDropDowns runs, because that method picks its source by
' checking CBMaker first, then the Kindred and Physio settings. After the lists are filled, Load
' overwrites the client and practitioner text from Exercises, HL7 or a Client lookup, applies grid
' and comment values carried by Exercises, and FormatTabs labels the three tabs with per-type
' counts.
Imports TXTextControl
Imports Leadtools.Codecs

Partial  Friend Class FmPrint
	Inherits System.Windows.Forms.Form
	
    '============================================================================================
    Private Sub PopulateDropDowns()

        ' One recordset serves every query in this method, so each Open is closed before the next
        ' Open, and the Catch blocks close it again.
        Dim ClientRs As New CADORecordset
        Dim sSql As String
        ' Both lists are emptied first so a call never appends to entries left from an earlier
        ' call.
        CmClient.Items.Clear()
        CmPractitioner.Items.Clear()

        ' When CBMaker is checked this branch wins, and the Kindred and Physio settings are not
        ' looked at here.
        If CBMaker.Checked Then 'PDF Maker
            sSql = "Select Name, ClientPTId from Client where " & _
                "Status='A' order by Name"
            ClientRs.Open(sSql, DB)
            Do While ClientRs.EOF = False
                ' Field 0 is Name, so only client names go into the list.
                CmClient.Items.Add(ClientRs.Fields(0).Value)
                ClientRs.MoveNext()
            Loop
            ClientRs.Close()

            ' The guard skips MoveFirst on an empty set, and MoveFirst rewinds a cursor an earlier
            ' pass may have left at EOF.
            If DsPractitioner.RecordCount > 0 Then
                DsPractitioner.MoveFirst()
                Do While DsPractitioner.EOF = False
                    ' Only practitioners with a non-null PractitionerType are listed here, while
                    ' the default branch below lists every practitioner.
                    If IsDBNull(DsPractitioner.Fields("PractitionerType").Value) = False Then
                        CmPractitioner.Items.Add(DsPractitioner.Fields("Practitioner_Name").Value)
                    End If
                    DsPractitioner.MoveNext()
                Loop
            End If
        ElseIf GetReg("Kindred", "False") = "True" Then
            'opens separate DB and only want therapists from Kindred tables
            Dim cnnGetTherapists As New OleDb.OleDbConnection
            Try
                ' The connection string comes from the SQLPOC key of ElteTo.ini in the startup
                ' folder, whereas the Physio branch reads SQLDSN.
                cnnGetTherapists.ConnectionString = PIC.GetIni("ElteTo", "SQLPOC", Application.StartupPath & "\ElteTo.ini")
                cnnGetTherapists.Open()

                Dim cmdSearch As New CADOParameters
                cmdSearch.Add("@Facility_ID", GetReg("KindredOffice", "-1"))

                'this is the new call that returns a recordset of all Therapists
                ClientRs.OpenStoredProc("GetAllTherapistsElteToSystems_001", cnnGetTherapists, cmdSearch)
                ' An empty result only shows a message and processing continues, so the client
                ' list is still filled below.
                If ClientRs.EOF Then
                    MsgBox("No Therapists returned.")
                End If

                Dim Fname As String
                Dim Lname As String
                Dim sUsrCD As String
                While Not ClientRs.EOF
                    ' A null name part becomes an empty string, so a row with no first name and
                    ' last name Lee is listed as " Lee".
                    Fname = IIf(IsDBNull(ClientRs.Fields("First_Name").value), "", ClientRs.Fields("First_Name").value)
                    Lname = IIf(IsDBNull(ClientRs.Fields("Last_Name").value), "", ClientRs.Fields("Last_Name").value)
                    CmPractitioner.Items.Add(Fname & " " & Lname)

                    'Mod 68s (11/06)
                    'set NT name as default name for Therapist 
                    sUsrCD = IIf(IsDBNull(ClientRs.Fields("UserName").value), "", ClientRs.Fields("UserName").value)
                    ' The comparison is trimmed and case-insensitive against the full Windows
                    ' identity name, which usually includes the domain, so UserName must be stored
                    ' in that form to match, and if several rows match the last one stays
                    ' selected.
                    If sUsrCD.ToUpper.Trim = System.Security.Principal.WindowsIdentity.GetCurrent.Name.ToString.ToUpper.Trim Then
                        CmPractitioner.SelectedIndex = CmPractitioner.Items.Count - 1
                    End If

                    ClientRs.MoveNext()
                End While
                ClientRs.Close()

                ' DropDownList limits the practitioner to the listed therapists, unlike the
                ' editable Physio branch.
                CmPractitioner.DropDownStyle = ComboBoxStyle.DropDownList

                ' The therapist connection is closed before the History query, which runs on the
                ' main DB connection instead.
                cnnGetTherapists.Close()

                'from kindred
                sSql = "Select distinct Last_Name from History where inactive = false "
                ' Doubling single quotes keeps the office code inside the SQL literal, so O'Hara
                ' becomes O''Hara.
                sSql = sSql & "and Office_Code = '" & Replace(GetReg("KindredOffice", "-1"), "'", "''") & "' "
                sSql = sSql & "order by Last_Name"
                ClientRs.Open(sSql, DB)
                Do While ClientRs.EOF = False
                    CmClient.Items.Add(ClientRs.Fields(0).Value)
                    ClientRs.MoveNext()
                Loop
                ClientRs.Close()
            Catch E As Exception
                ' The error is logged and not rethrown, so entries added before the failure remain
                ' in the combos.
                Console.WriteLine(E.Message)
                WriteEvent("PopulateDropDowns: " & E.Message)
                ' The recordset may not be open at the point of failure, so any error from Close
                ' is swallowed.
                Try
                    ClientRs.Close()
                Catch
                End Try
            Finally
                ' Dispose runs on success and failure alike, releasing the separate connection.
                cnnGetTherapists.Dispose()
            End Try
        ElseIf GetReg("Physio", "False") = "True" Then
            'opens separate DB and only want therapists from Physio tables
            Dim PhysioConnection As OleDb.OleDbConnection = Nothing
            Try
                ' The connection starts as Nothing and is created inside the Try, so the Finally
                ' check still works when GetIni or the constructor fails.
                PhysioConnection = New OleDb.OleDbConnection(PIC.GetIni("ElteTo", "SQLDSN", Application.StartupPath & "\ElteTo.ini"))
                PhysioConnection.Open()

                Dim cmdSearch As New CADOParameters
                ' The facility code defaults to "-1" when PhysioOffice is unset.
                cmdSearch.Add("@strFacCD", GetReg("PhysioOffice", "-1"))

                'this is the new call that returns a recordset of all Therapists
                ClientRs.OpenStoredProc("uspPTA_GetTherapists_ByFacility", PhysioConnection, cmdSearch)
                If ClientRs.EOF Then
                    MsgBox("No Therapists returned.")
                End If

                Dim Fname As String
                Dim Lname As String
                Dim sUsrCD As String
                While Not ClientRs.EOF
                    Fname = IIf(IsDBNull(ClientRs.Fields("FName").value), "", ClientRs.Fields("FName").value)
                    Lname = IIf(IsDBNull(ClientRs.Fields("LName").value), "", ClientRs.Fields("LName").value)
                    CmPractitioner.Items.Add(Fname & " " & Lname)

                    'Mod 68s (11/06)
                    'set NT name as default name for Therapist 
                    sUsrCD = IIf(IsDBNull(ClientRs.Fields("UsrCD").value), "", ClientRs.Fields("UsrCD").value)
                    If sUsrCD.ToUpper.Trim = System.Security.Principal.WindowsIdentity.GetCurrent.Name.ToString.ToUpper.Trim Then
                        CmPractitioner.SelectedIndex = CmPractitioner.Items.Count - 1
                    End If

                    ClientRs.MoveNext()
                End While
                ClientRs.Close()

                'put Therapist in editable so you can add some if needed
                CmPractitioner.DropDownStyle = ComboBoxStyle.DropDown

                Dim cmdSearchPts As New CADOParameters
                ' This patient query defaults PhysioOffice to an empty string, unlike the
                ' therapist query's "-1".
                cmdSearchPts.Add("@strFacCD", GetReg("PhysioOffice", ""))

                'this is the new call that returns a recordset of all (non md, non ja) Patients for the specific facility
                ClientRs.OpenStoredProc("uspPTA_GetPatients_ByFacility", PhysioConnection, cmdSearchPts)
                While Not ClientRs.EOF
                    CmClient.Items.Add(ClientRs.Fields("FName").value & " " & ClientRs.Fields("LName").value)
                    ClientRs.MoveNext()
                End While
                ClientRs.Close()

                PhysioConnection.Close()
            Catch E As Exception
                Console.WriteLine(E.Message)
                WriteEvent("PopulateDropDowns: " & E.Message)
                Try
                    ClientRs.Close()
                Catch
                End Try
            Finally
                If PhysioConnection IsNot Nothing Then PhysioConnection.Dispose()
            End Try
            ' The client combo is made editable even when the Try failed, because this line
            ' follows the Try block.
            CmClient.DropDownStyle = ComboBoxStyle.DropDown
        Else
            ' The default branch lists distinct last names across all offices, with no office
            ' filter.
            sSql = "Select distinct Last_Name from History where inactive = false order by Last_Name "
            ClientRs.Open(sSql, DB)
            Do While ClientRs.EOF = False
                CmClient.Items.Add(ClientRs.Fields(0).Value)
                ClientRs.MoveNext()
            Loop
            ClientRs.Close()

            If DsPractitioner.RecordCount > 0 Then
                DsPractitioner.MoveFirst()
                Do While DsPractitioner.EOF = False
                    CmPractitioner.Items.Add(DsPractitioner.Fields("Practitioner_Name").Value)
                    DsPractitioner.MoveNext()
                Loop
            End If
        End If

    End Sub

    '=================================================================================
    Private Sub FmPrint_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Dim LogoRs As New CADORecordset
        Dim LogoStr As String
        Dim LogoSql As String

        ' ToPage 0 restores the saved class-count choice; any other value checks the matching
        ' button directly, and a value outside 1, 2, 3, 4, 6, 9 and 12 checks none here.
        If ToPage = 0 Then
            If GetReg("RExercise1", "False") = "True" Then RBExercise1.Checked = True
            If GetReg("RExercise2", "False") = "True" Then RBExercise2.Checked = True
            ' Only RExercise3 defaults to "True", so with no saved settings RBExercise3 is the one
            ' checked.
            If GetReg("RExercise3", "True") = "True" Then RBExercise3.Checked = True
            If GetReg("RExercise4", "False") = "True" Then RBExercise4.Checked = True
            If GetReg("RExercise6", "False") = "True" Then RBExercise6.Checked = True '6/18/2018 uc-1068 Change Class Number values
            If GetReg("RExercise9", "False") = "True" Then RBExercise9.Checked = True '6/18/2018 uc-1068 Change Class Number values
            If GetReg("RExercise12", "False") = "True" Then RBExercise12.Checked = True '6/18/2018 uc-1068 Change Class Number values
            If GetReg("RExercise24", "False") = "True" Then RBExercise24.Checked = True '6/18/2018 uc-1068 Change Class Number values
            If GetReg("RAerobics", "False") = "True" Then RBAerobics.Checked = True
        Else
            If ToPage = 1 Then
                RBExercise1.Checked = True
            ElseIf ToPage = 2 Then
                RBExercise2.Checked = True
            ElseIf ToPage = 3 Then
                RBExercise3.Checked = True
            ElseIf ToPage = 4 Then
                RBExercise4.Checked = True
            ElseIf ToPage = 6 Then '6/18/2018 uc-1068 Change Class Number values
                RBExercise6.Checked = True
            ElseIf ToPage = 9 Then '6/18/2018 uc-1068 Change Class Number values
                RBExercise9.Checked = True
            ElseIf ToPage = 12 Then '6/18/2018 uc-1068 Change Class Number values
                RBExercise12.Checked = True
            End If
        End If
        ' RBNone is applied after the class-count block, so a saved "True" here is set last.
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

        ' The single-line If/Else always checks exactly one of RBLeft and RBRight.
        If GetReg("PicLeft", "False") = "True" Then RBLeft.Checked = True Else RBRight.Checked = True
        If GetReg("Security.Titles", "True") = "True" Then CBTitles.Checked = True
        ' CBool parses the text, so a PicColor value that is not a Boolean string raises an
        ' exception here instead of reading as False.
        If CBool(GetReg("PicColor", "False")) = True Then CBPics.Checked = True
        If GetReg("GlobalCommon", "False") = "True" Then CBCommon.Checked = True
        If GetReg("ExerciseNum", "False") = "True" Then CBNumber.Checked = True
        If GetReg("GlobalBlanks", "False") = "True" Then CBBlanks.Checked = True
        If GetReg("NoDate", "False") = "True" Then CBDates.Checked = True
        If GetReg("NoSignature", "False") = "True" Then CBNoSignature.Checked = True
        EnGridDays.Value = CInt(GetReg("DateGridDays", "14"))

        ' The grid start is today offset by DateGridStart days, so "3" shows the date three days
        ' from now in short-date format.
        EnGridDate.Text = Format(DateAdd(DateInterval.Day, CInt(GetReg("DateGridStart", "0")), Now), "short date")

        EnComment.Text = ""
        If GetReg("TimeComment", "False") = "True" Then
            PBTime_Click(Me, Nothing)
        End If
        If GetReg("Bubble", "True") = "False" Then
            ToolTip1.Active = False
        End If
        ' PrintBlank turns blanks on whatever GlobalBlanks says.
        If PrintBlank Then
            CBBlanks.Checked = True
        End If
        ' "<None>" sits at index 0 and stays selected unless a logo row is marked Default.
        CmLogo.Items.Add("<None>")
        CmLogo.SelectedIndex = 0
        LogoSql = "Select Description, Default from ListCode where ListCode = 30 " & _
            "order by Description"
        LogoRs.Open(LogoSql, DB)
        Do While LogoRs.EOF = False
            LogoStr = LogoRs.Fields("Description").Value
            ' Only the text before the first "|" is shown; InStr is 1-based, so "Clinic A|x" gives
            ' 9 and Substring(0, 8) yields "Clinic A", while a description without "|" gives a
            ' length of -1 and throws.
            CmLogo.Items.Add(LogoStr.Substring(0, InStr(LogoStr, "|") - 1))
            ' If several rows are marked Default, the last in Description order is selected.
            If LogoRs.Fields("Default").Value = True Then CmLogo.SelectedIndex = CmLogo.Items.Count - 1
            LogoRs.MoveNext()
        Loop
        LogoRs.Close()

        LogoSql = "Select [Comment] from StockComments Where [Default]=True "
        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            ' In Kindred or Physio mode, stock comments are limited to the MASTER office plus the
            ' current Office setting.
            LogoSql &= " and Office_Code in ('MASTER', '" & Replace(GetReg("Office", "MASTER"), "'", "''") & "') "
        End If
        LogoRs.Open(LogoSql, DB)
        Do While LogoRs.EOF = False
            EnComment.Text += LogoRs.Fields(0).Value
            LogoRs.MoveNext()
            ' A line break is added only when another row follows, so the joined comment has no
            ' trailing newline.
            If Not LogoRs.EOF Then EnComment.Text &= vbNewLine
        Loop
        LogoRs.Close()

        ' Unlike DsPractitioner, this set is rewound with no RecordCount check.
        DsLanguage.MoveFirst()
        Do While DsLanguage.EOF = False
            CMLanguage.Items.Add(DsLanguage.Fields("Description").Value)
            DsLanguage.MoveNext()
        Loop

        'Allow only Admins to override the default language
        'Mod 122 6/16/2008
        If Security.Program = "E" Then
            ' In program "E" the language list is locked unless GetModule(13) grants access.
            If Not Security.GetModule(13) Then CMLanguage.Enabled = False
        End If

        'PDF #658 (11/06)
        If GetReg("Link", "False") <> "False" Then
            CBMaker.Checked = True
        Else
            CBMaker.Visible = False
        End If

        PopulateDropDowns()

        If GetReg("Kindred", "False") = "True" Then
            CmClient.Text = Exercises.Last_Name
            CBMaker.Checked = False
        ElseIf GetReg("Physio", "False") = "True" Then
            CmClient.Text = Exercises.Last_Name
            CmPractitioner.Text = Exercises.Practitioner_Name
            CBMaker.Checked = False
        Else    'TES
            ' With a positive ClientId, a join of Client and Practitioner supplies both names; the
            ' id is numeric, so CStr needs no quoting.
            If ClientId > 0 Then
                LogoSql = "Select Name, Practitioner_Name from Client, Practitioner where "
                LogoSql &= "Client.Practitioner_Code = Practitioner.Practitioner_Code and ClientId = "
                LogoSql &= CStr(ClientId)
                LogoRs.Open(LogoSql, DB)
                If Not LogoRs.EOF Then
                    CmClient.Text = LogoRs.Fields("Name").Value
                    CmPractitioner.Text = LogoRs.Fields("Practitioner_Name").Value
                End If
                LogoRs.Close()
            ElseIf Not HL7 Is Nothing Then
                If CBMaker.Checked = True Then CBMaker.Checked = False
                CmClient.Text = HL7.ClientName
                CmPractitioner.Text = HL7.IssuedBy
            Else      'video prog.
                If CBMaker.Checked = True Then CBMaker.Checked = False
                CmClient.Autocomplete = False
                CmClient.Text = Exercises.Last_Name
                CmClient.Autocomplete = True
                CmPractitioner.Text = Exercises.Practitioner_Name
            End If
        End If

        ' Grid values stored on Exercises replace the setting-based days and start date only when
        ' GridDays is positive.
        If Exercises.GridDays > 0 Then
            EnGridDays.Text = CStr(Exercises.GridDays)
            EnGridDate.Text = Exercises.GridStart
        End If
        ' A non-blank Exercises comment replaces the stock comments gathered above.
        If Len(Trim(Exercises.Comment)) > 0 Then
            EnComment.Text = Exercises.Comment
        End If
        If Len(Trim(Exercises.ChartComment)) > 0 Then
            EnChartComment.Text = Exercises.ChartComment
        End If
        ' English is selected at the end of every load.
        CMLanguage.SelectedItem = "English"
        CmTextOptions.SelectedIndex = 0
        LoadFlag = 0
        FormatTabs()
        ' Index 1 is the Workout tab, so the form opens there.
        TBProgram.SelectedIndex = 1
        CmClient.Focus()

    End Sub

    ''' <summary>
    ''' Tab labels come from Exercises.CountType for "U", "M", "T" and "C"; one workout exercise and
    ''' two topics give "Workout (1 Exercise and 2 Topics)", and no topics give "Workout (1
    ''' Exercise)".
    ''' </summary>
    Private Sub FormatTabs()
        Dim iCount As Long

        iCount = Exercises.CountType("U")
        ' The singular form is used only for exactly 1, so a count of 0 reads "0 Exercises".
        TBProgram.TabPages(0).Text = "Warm Up (" & iCount.ToString & " Exercise" & IIf(iCount = 1, "", "s") & ")"

        iCount = Exercises.CountType("M")
        ' The closing parenthesis is left off here and added by whichever branch below runs.
        TBProgram.TabPages(1).Text = "Workout (" & iCount.ToString & " Exercise" & IIf(iCount = 1, "", "s")
        iCount = Exercises.CountType("T")
        If iCount > 0 Then
            TBProgram.TabPages(1).Text += " and " & iCount.ToString & " Topic" & IIf(iCount = 1, "", "s") & ")"
        Else
            TBProgram.TabPages(1).Text += ")"
        End If


        iCount = Exercises.CountType("C")
        TBProgram.TabPages(2).Text = "Cool Down (" & iCount.ToString & " Exercise" & IIf(iCount = 1, "", "s") & ")"

    End Sub

End Class
