Option Strict Off
Option Explicit On

Imports Leadtools.RasterSupport
Imports Leadtools
Imports Leadtools.Codecs

Partial Friend Class FmStart
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each title constant is compared with the form caption (Me.Text) in Timer1_Tick to pick the
	''' key passed to Security.Init. The caption must match exactly. Any other caption falls through
	''' to the default key in the final Else.
	''' </summary>
	Private Const ProTitle As String = "Exercise Pro V5"
	Private Const ActiveTitle As String = "Exercise Pro - Active Care V5"
	Private Const ExpertTitle As String = "Exercise Expert V5"
	Private Const TelsatecTitle As String = "Exercise Expert Thera-Band® Collection V5"
    Private Const Telsatec2Title As String = "Thera-Band® Exercise Software V5"
    ''' <summary>
    ''' -1 means no client was handed over. StartFMBase passes ClientId to the main window only when
    ''' it is greater than zero.
    ''' </summary>
    Private ClientId As Long = -1
    Private PractitionerName As String = ""
    Private ClientName As String = ""
    ''' <summary>
    ''' Assigning Nothing gives Guid.Empty. ReadCommandLine also leaves Guid.Empty here when field 3
    ''' does not parse, because TryParse writes the empty value on failure.
    ''' </summary>
    Private ClientGuid As Guid = Nothing
    Private ExerciseString As String = ""

    ''' <summary>
    ''' Registering this form in FStart comes before the command line is read, so this form instance
    ''' is known globally even when ReadCommandLine hands off to CHL7.
    ''' </summary>
    Private Sub FmStart_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Args() As String = Environment.GetCommandLineArgs()

        ' Logging out of the main window shows this form again.
        FStart = Me
        ' Element 0 of GetCommandLineArgs is the executable path, so the join starts at index 1.
        ' Joining with spaces puts back a message that the shell split at its spaces. With no
        ' arguments the count is 0, the result is an empty string, and every field keeps its
        ' default.
        ReadCommandLine(String.Join(" ", Args, 1, Args.Length - 1))
    End Sub

    ''' <summary>
    ''' The program that starts this one passes a pipe-delimited message on the command line: either
    ''' an HL7 message (first field "HL7", see CHL7) or the client to hand over to the main window,
    ''' "ClientId|ClientName|PractitionerName|ClientGuid|ExerciseString|window handle", where the
    ''' window handle receives the printed program (FmPrint, WM_COPYDATA). Fields left empty keep
    ''' their defaults.
    ''' </summary>
    Friend Sub ReadCommandLine(ByVal S As String)
        ' A message with no pipe gives a single field. The ReDim below still makes indexes 1 to 5
        ' usable.
        Dim Fields() As String = S.Trim().Split("|"c)

        ' The HL7 check compares the untrimmed first field. "HL7|..." matches, but "HL7 |..." does
        ' not and is parsed as a client message.
        If Fields(0) = "HL7" Then
            HL7 = New CHL7(S.Trim())
            Exit Sub
        End If
        ' ReDim Preserve resizes the array to exactly six elements. Missing trailing fields become
        ' Nothing, which Trim turns into "" and Val turns into 0. Fields past the sixth are
        ' dropped. Example: "42|Smith|Jones" gives ClientId 42, ClientName "Smith",
        ' PractitionerName "Jones", an empty GUID and exercise string, and no target window.
        ReDim Preserve Fields(5)
        ' IsNumeric guards CLng, so a non-numeric id keeps the -1 default instead of raising an
        ' error.
        If IsNumeric(Fields(0)) Then ClientId = CLng(Fields(0))
        ClientName = Trim(Fields(1))
        PractitionerName = Trim(Fields(2))
        Guid.TryParse(Trim(Fields(3)), ClientGuid)
        ExerciseString = Trim(Fields(4))
        ' Val reads leading digits and stops at the first other character, so "1234abc" yields
        ' 1234. A zero or unreadable handle leaves TargethWndFlag unset.
        If Val(Fields(5)) <> 0 Then
            TargethWnd = New IntPtr(CLng(Val(Fields(5))))
            TargethWndFlag = True
        End If
    End Sub


    ''' <summary>
    ''' The timer is stopped first so this whole startup sequence runs only once. Everything after
    ''' On Error is covered by the L0 handler, including every schema statement below. Handled codes
    ''' either resume at the following statement or end the program.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

        Dim sPath As String
        Dim brs As New CADORecordset
        Dim SQLUser As String
        Dim SQLPass As String
        Dim SQLConnect As String

        On Error GoTo L0

        Timer1.Stop()
        Security = New CSecurity
        ' The Security.Init key is chosen by exact caption match in this order. The last Else
        ' catches any caption not listed above.
        If Me.Text = ActiveTitle Then
            Security.Init("ActiveCare", Me.Text)
        ElseIf Me.Text = ExpertTitle Then
            Security.Init("ExerciseExpert", Me.Text)
        ElseIf Me.Text = TelsatecTitle Then
            Security.Init("ExerciseExpertTelsatec", Me.Text)
        ElseIf Me.Text = Telsatec2Title Then
            Security.Init("ExerciseExpertTelsatec2", Me.Text)
        Else
            Security.Init("ExercisePro", Me.Text)
        End If
        ' Refresh followed by a short sleep lets the form paint before the slower update check and
        ' file work below.
        Me.Refresh()
        Threading.Thread.Sleep(100)

        If GetReg("CheckUpdate", "True") = "True" Then
            CheckForUpdate(False)
        End If

        'Check if database is on a different drive than exe
        sPath = PIC.GetIni("ElteTo", "DBMPath", Application.StartupPath & "\ElteTo.ini")
        ' DBMPath is resolved in a fixed order: the ini file next to the executable, then the
        ' registry, then a database file found in the startup folder. Whichever source wins is
        ' written back to the others, so later runs find it in the ini.
        If Len(Trim(sPath)) = 0 Then
            DBMPath = GetReg("DBMPath", "")
            If DBMPath.Trim().Length = 0 Then
                ' File.Exists and Dir are both case-insensitive on Windows, so the different
                ' capitalisation here and at the later Dir check names the same file.
                If System.IO.File.Exists(Application.StartupPath & "\Velviza4.mdb") Then
                    DBMPath = Application.StartupPath & "\"
                    SetReg("DBMPath", DBMPath)
                    PIC.SetIni("ElteTo", "DBMPath", Application.StartupPath & "\ElteTo.ini", DBMPath)
                Else
                    'ok... it could possibly be a v4 install. But there is no point checking since you need E5 database as well
                    DBMPath = Application.StartupPath & "\"
                End If
            Else
                PIC.SetIni("ElteTo", "DBMPath", Application.StartupPath & "\ElteTo.ini", DBMPath)
            End If
        Else
            DBMPath = sPath
            SetReg("DBMPath", sPath)
        End If
        'check elteto.ini config files.
        sPath = PIC.GetIni("ElteTo", "Convert5", DBMPath & "ElteTo.ini")
        ' Convert5 is read from the ini in the database folder, not the startup folder. A
        ' non-empty value is copied into the registry and into both ini files so the two stay in
        ' step.
        If Len(Trim(sPath)) > 0 Then
            SetReg("Convert5", sPath)
            PIC.SetIni("ElteTo", "Convert5", DBMPath & "ElteTo.ini", sPath)
            PIC.SetIni("ElteTo", "Convert5", Application.StartupPath & "\ElteTo.ini", sPath)
        End If

        ' Unlike the flags below, SavePDFDirectory is written to the registry even when the ini
        ' value is empty, so clearing it in the ini clears the registry too.
        sPath = PIC.GetIni("ElteTo", "SavePDFDirectory", Application.StartupPath & "\ElteTo.ini")
        SetReg("SavePDFDirectory", sPath)

        ' The loop repeats until the entered folder holds velviza4.mdb. An empty answer, including
        ' Cancel on the InputBox, ends the program at once.
        If Len(Dir(DBMPath & "velviza4.mdb")) = 0 Then
            Do
                sPath = InputBox("Database not found. Enter the correct path for Velviza4.mdb.", Security.Title)
                If sPath = "" Then End
                sPath = Trim(sPath)
                ' A trailing backslash is added because every later use joins DBMPath directly to
                ' a file name, as in DBMPath & "velviza4.mdb".
                If Not sPath.EndsWith("\") Then
                    sPath = sPath & "\"
                End If
                SetReg("DBMPath", sPath)
                DBMPath = sPath
            Loop Until Len(Dir(DBMPath & "velviza4.mdb")) > 0
        End If

        'Check license code
        GlobalMaster = IIf(GetReg("Master", "False") = "True", True, False)
        GlobalVideo = IIf(GetReg("Video", "False") = "True", True, False)

        'Check if Pictures are on a diffrent drive
        sPath = PIC.GetIni("ElteTo", "PicPath", Application.StartupPath & "\ElteTo.ini")
        ' PicPath follows the same ini, then registry, then file-probe order as DBMPath. The probe
        ' first checks the startup folder and then a sibling Common folder.
        If Len(Trim(sPath)) = 0 Then
            PicPath = GetReg("PicPath", "")
            If PicPath.Trim().Length = 0 Then
                If System.IO.File.Exists(Application.StartupPath & "\Ex0018as.cmp") Then
                    PicPath = Application.StartupPath & "\"
                    PIC.SetIni("ElteTo", "PicPath", Application.StartupPath & "\ElteTo.ini", PicPath)
                    SetReg("PicPath", PicPath)
                Else
                    Dim sCommon As String = Application.StartupPath
                    ' Characters are stripped from the end of the startup path up to its last
                    ' backslash to reach the parent folder. Example: "C:\Prog\App" becomes
                    ' "C:\Prog\", and then "C:\Prog\Common\" is probed.
                    Do While sCommon.Substring(sCommon.Length() - 1, 1) <> "\"
                        sCommon = sCommon.Substring(0, sCommon.Length() - 1)
                    Loop
                    sCommon &= "Common\"
                    If System.IO.File.Exists(sCommon & "Ex0018as.cmp") Then
                        PicPath = sCommon
                        PIC.SetIni("ElteTo", "PicPath", Application.StartupPath & "\ElteTo.ini", PicPath)
                        SetReg("PicPath", PicPath)
                    Else
                        ' Jumping to L0 without a raised error matches none of the handled codes.
                        ' The handler therefore shows its closing "Startup error" box and ends the
                        ' program.
                        GoTo L0
                    End If
                End If
            Else
                PIC.SetIni("ElteTo", "PicPath", Application.StartupPath & "\ElteTo.ini", PicPath)
            End If
        Else
            PicPath = sPath
            SetReg("PicPath", sPath)
        End If

        'Check if doing privavo
        sPath = PIC.GetIni("ElteTo", "Privavo", Application.StartupPath & "\ElteTo.ini")
        ' This flag and the ones that follow are copied to the registry only when the ini gives a
        ' non-empty value. Removing a key from the ini therefore leaves the earlier registry value
        ' in force.
        If Len(Trim(sPath)) > 0 Then
            SetReg("Privavo", sPath)
        End If

        sPath = PIC.GetIni("ElteTo", "Physio", Application.StartupPath & "\ElteTo.ini")
        If Len(Trim(sPath)) > 0 Then
            SetReg("Physio", sPath)
        End If

        'Check if doing sql server
        sPath = PIC.GetIni("ElteTo", "SQLServer", Application.StartupPath & "\ElteTo.ini")
        If Len(Trim(sPath)) > 0 Then
            SetReg("SQLServer", sPath)
        End If
        sPath = PIC.GetIni("ElteTo", "SQLDSN", Application.StartupPath & "\ElteTo.ini")
        If Len(Trim(sPath)) > 0 Then
            SetReg("SQLDSN", sPath)
        End If

        'Check for Password prompt
        sPath = PIC.GetIni("ElteTo", "PPassword", Application.StartupPath & "\ElteTo.ini")
        If Len(Trim(sPath)) > 0 Then
            SetReg("PPassword", sPath)
        End If

        'Check for idle time
        sPath = PIC.GetIni("ElteTo", "IdleTime", Application.StartupPath & "\ElteTo.ini")
        If Len(Trim(sPath)) > 0 Then
            SetReg("IdleTime", sPath)
        End If


        ' The default help path is used only when the registry has no HelpPath value.
        HelpPath = GetReg("HelpPath", "d:\exerpro\selvotro.chm")

        'Check for an update to the db
        If Not CheckPermissions() Then
            End
        End If

        ' The restore copies the saved file over velviza4.mdb before any connection is opened, so
        ' the file is not in use. Both registry values are then cleared so the restore runs only
        ' once.
        If GetReg("Restore", "") = "True" And GetReg("RestoreDir", "") <> "" Then
            FileCopy(GetReg("RestoreDir", ""), DBMPath & "velviza4.mdb")
            SetReg("Restore", "")
            SetReg("RestoreDir", "")
            MsgBox("Finished restoring data.", , Security.Title)
        End If

        'Connect to an SQL Server
        SQLConnect = GetReg("SQLPassword", "")
        SQLUser = GetReg("SQLUser", "")
        SQLPass = GetReg("SQLDSN", "")

        sPath = Space(100)
        ' The connection is chosen in this order: Privavo, Physio, Matrix, then plain SQL Server
        ' or Jet. The Privavo and Physio paths run CheckNetwork here. StartFMBase calls
        ' CheckNetwork again, but that second call finds this workstation's code already in the
        ' Network table and inserts nothing.
        If GetReg("Privavo", "False") = "True" Then
            GetPrivavoInfo()
            CheckNetwork()
            Me.Refresh()
        ElseIf GetReg("Physio", "False") = "True" Then
            GetPhysioInfo()
            CheckNetwork()
            Me.Refresh()
        ElseIf IIf(GetReg("Matrix", "False") = "True", True, False) Then
            GetMatrixInfo()
        Else
            ' Only the local-database branch forces Office to MASTER. The Matrix branch may
            ' instead set MASTER or ADMIN from the associate's rights.
            SetReg("Office", "MASTER")
            ' In SQL Server mode the registry SQLDSN value is used whole as the connection string.
            ' Otherwise Jet opens velviza4.mdb in DBMPath.
            If GetReg("SQLServer", "False") = "True" Then
                If SQLConnect = "" And SQLUser = "" Then
                    DB.ConnectionString = SQLPass
                Else
                    DB.ConnectionString = SQLPass
                End If
            Else
                DB.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DBMPath & "velviza4.mdb;"
            End If
            DB.Open()
        End If

        '''Start Rasterizer Start Up
        RasterCodecs.Startup()


        ' RasterCodecs.Startup has already run, so the LEADTOOLS document support is unlocked
        ' before any form that uses it is created.
        RasterSupport.Unlock(RasterSupportType.Document, "YOUR-LEADTOOLS-UNLOCK-KEY")

        ' brs.Exists is used as a probe: it selects a column and reports whether the query works.
        ' A database without Favorites.Exercise_Counter is treated as version 4, and the program
        ' ends.
        If Not brs.Exists("Select Exercise_Counter from Favorites", DB) Then
            MsgBox(Security.Title & " has been pointed a version 4 database. Unable to continue. Please edit the ElteTo.ini file at " & Application.StartupPath & ". Modify the DBMPath and PicPath to point at version 5 directories. Each path must end with a \.", , Security.Title)
            End
        End If

        'Disable search criteria not active.
        DC.Execute("Update SearchCriteria set NotActive = -1 where CriteriaId in (14,15)")

        DC.Execute("Delete From Protocol where Exercise_Counter = 823 and Exercise_Code = 'E'")

        ' Each probe and ALTER pair below changes the schema once. After the column exists, the
        ' probe succeeds and the block is skipped on later starts.
        If Not brs.Exists("Select VisibleFlag from Tabs", DB) Then
            DC.Execute("ALTER TABLE Tabs ADD VisibleFlag Bit default -1")
            DC.Execute("ALTER TABLE Tabs ADD TelsatecFlag Bit")
            DC.Execute("Update Tabs set VisibleFlag = True")
        End If

        If Not brs.Exists("Select UserId from Favorites", DB) Then
            DC.Execute("ALTER TABLE Favorites ADD COLUMN UserId Text(255)")
        End If

        If brs.Exists("Select FrontOfficeFlag from Practitioner", DB) Then
            ManageExists = True
        End If

        ' Widening the short description with ALTER COLUMN is done only when none of the Privavo,
        ' Physio or SQLServer flags is set.
        If GetReg("Privavo", "False") = "False" And GetReg("Physio", "False") = "False" And GetReg("SQLServer", "False") = "False" Then
            DC.Execute("ALTER TABLE Exercise ALTER COLUMN Exercise_Short_Description Text(255)")
        End If

        ' Finding list 10, code 29 marks this block as already done. Description is widened to
        ' Memo before the inserts because the Spanish text runs past 255 characters, beyond what a
        ' Jet Text column holds.
        brs.Open("Select ListCode from ListCode where ListCode = 10 and Code = 29", DB)
        If brs.EOF Then
            DC.Execute("ALTER TABLE ListCode ALTER COLUMN Description Memo")
            Dim sSQL As String
            sSQL = "Insert into ListCode (ListCode, Code, LanguageCode, Description, Sublist, "
            sSQL = sSQL & "[Default], Conversion, Locked) Values (10, 29, 0, 'Caution: User must wear suitable "
            sSQL = sSQL & "eye protection such as safety goggles during this exercise to protect against "
            sSQL = sSQL & "possibility of eye injury as a result of the band or tube snapping towards the "
            sSQL = sSQL & "face if grip is lost or if the band or tube breaks.', 0, False, 0, False)"
            DC.Execute(sSQL)
            ' The same list code is inserted twice, as LanguageCode 0 and LanguageCode 1, one row
            ' per language.
            sSQL = "Insert into ListCode (ListCode, Code, LanguageCode, Description, Sublist, "
            sSQL = sSQL & "[Default], Conversion, Locked) Values (10, 29, 1, 'Precaución: El usuario debe "
            sSQL = sSQL & "protegerse los ojos adecuadamente con unos lentes de seguridad para protegerse "
            sSQL = sSQL & "de algúna posible herida en la cara que pueda eventualmente ocasionarse en caso "
            sSQL = sSQL & "de que el tubo o la banda se llegasen a romper o desprenderse de la "
            sSQL = sSQL & "agarradera.', 0, False, 0, False)"
            DC.Execute(sSQL)
        End If


        If Not brs.Exists("Select Office_Code from StockComments", DB) Then
            DC.Execute("ALTER TABLE StockComments ADD Office_Code Text(50)")
            DC.Execute("Update StockComments Set Office_Code = 'MASTER'")
        End If

        If Not brs.Exists("Select Office_Code from ClientHistory", DB) Then
            DC.Execute("ALTER TABLE ClientHistory ADD Office_Code Text(50) NULL")
            DC.Execute("Update ClientHistory Set Office_Code = 'MASTER'")
        End If

        If Not brs.Exists("Select ClientGuid from History", DB) Then
            DC.Execute("ALTER TABLE History ADD [ClientGUID] text(50) NULL")
        End If

        If Not brs.Exists("Select TelsaTec_Flag from Standard_Text", DB) Then
            DC.Execute("ALTER TABLE Standard_Text ADD Telsatec_Flag Bit default 0")
        End If

        If Not brs.Exists("Select UserId from ClientHistory", DB) Then
            DC.Execute("ALTER TABLE ClientHistory ADD UserId Text(255) NULL")
        End If

        ' Adding Functional_Flag also marks existing exercises whose description starts with
        ' "Func". It rewrites the criteria of tabs 36 and 37 to require the flag, adds search
        ' criterion 137 for it, and links that criterion to tab 12, all in the same single pass.
        If Not brs.Exists("Select Functional_Flag from Exercise", DB) Then
            Dim sSQL As String

            DC.Execute("ALTER TABLE Exercise ADD Functional_Flag Bit default 0")

            DC.Execute("Update Exercise Set Functional_Flag = -1 where Exercise_Description like 'Func%'")

            sSQL = "Update Tabs Set Criteria = '((SLSL_Flag <> 0 or SLDL_Flag <> 0 or DLDL_Flag <> 0 or LegReach_Flag<>0) and Functional_Flag <> 0)'"
            sSQL = sSQL & " where TabId = 36 "
            DC.Execute(sSQL)

            sSQL = "Update Tabs Set Criteria = '((SSArm_Flag <> 0 or OSArm_Flag <> 0 or DAReach_Flag <> 0) and Functional_Flag <> 0)'"
            sSQL = sSQL & " where TabId = 37 "
            DC.Execute(sSQL)

            sSQL = "Insert Into SearchCriteria (CriteriaId, Name, Criteria, CategoryId, CriteriaOrder, NotActive, NotExpert) "
            sSQL = sSQL & "Values (137, 'Functional', 'Functional_Flag', 3, 16, 0, 0) "
            DC.Execute(sSQL)
            sSQL = "Insert into SearchCriteria (TabId, CriteriaId) Values (12, 137)"
            DC.Execute(sSQL)
        End If

        ' The 47Update registry flag makes this tab reordering a one-time step. Security.Program
        ' "E" gets one order and every other program gets the second. Setting List to False goes
        ' with the new order.
        If GetReg("47Update", "False") = "False" Then
            If Security.Program = "E" Then
                DC.Execute("Update Tabs Set TabOrder = 1 where TabId = 26")
                DC.Execute("Update Tabs Set TabOrder = 2 where TabId = 27")
                DC.Execute("Update Tabs Set TabOrder = 3 where TabId = 17")
                DC.Execute("Update Tabs Set TabOrder = 4 where TabId = 19")
                DC.Execute("Update Tabs Set TabOrder = 5 where TabId = 20")
                DC.Execute("Update Tabs Set TabOrder = 6 where TabId = 15")
                DC.Execute("Update Tabs Set TabOrder = 7 where TabId = 16")
                DC.Execute("Update Tabs Set TabOrder = 8 where TabId = 18")
                DC.Execute("Update Tabs Set TabOrder = 9 where TabId = -1")
                DC.Execute("Update Tabs Set TabOrder = 10 where TabId = -17")
                DC.Execute("Update Tabs Set TabOrder = 11 where TabId = -4")
                DC.Execute("Update Tabs Set TabOrder = 12 where TabId = -7")
                DC.Execute("Update Tabs Set TabOrder = 13 where TabId = 10")
                DC.Execute("Update Tabs Set TabOrder = 14 where TabId = 25")
                DC.Execute("Update Tabs Set TabOrder = 15 where TabId = 21")
                DC.Execute("Update Tabs Set TabOrder = 16 where TabId = 23")
                DC.Execute("Update Tabs Set TabOrder = 17 where TabId = 22")
                DC.Execute("Update Tabs Set TabOrder = 18 where TabId = 24")
                DC.Execute("Update Tabs Set TabOrder = 19 where TabId = 38")
                DC.Execute("Update Tabs Set TabOrder = 20 where TabId = 6")
                DC.Execute("Update Tabs Set TabOrder = 21 where TabId = 7")
                DC.Execute("Update Tabs Set TabOrder = 22 where TabId = 36")
                DC.Execute("Update Tabs Set TabOrder = 23 where TabId = 37")
                DC.Execute("Update Tabs Set TabOrder = 24 where TabId = 13")
            Else
                DC.Execute("Update Tabs Set DefaultSearchType = 'N', TabOrder = 1 where TabId = -5")
                DC.Execute("Update Tabs Set TabOrder = 2 where TabId = 1")
                DC.Execute("Update Tabs Set TabOrder = 3 where TabId = 5")
                DC.Execute("Update Tabs Set TabOrder = 4 where TabId = -1")
                DC.Execute("Update Tabs Set TabOrder = 5 where TabId = -17")
                DC.Execute("Update Tabs Set TabOrder = 6 where TabId = -4")
                DC.Execute("Update Tabs Set TabOrder = 7 where TabId = -7")
                DC.Execute("Update Tabs Set TabOrder = 8 where TabId = -6")
                DC.Execute("Update Tabs Set TabOrder = 9 where TabId = 28")
                DC.Execute("Update Tabs Set TabOrder = 10 where TabId = 30")
                DC.Execute("Update Tabs Set TabOrder = 11 where TabId = 10")
                DC.Execute("Update Tabs Set TabOrder = 12 where TabId = 37")
                DC.Execute("Update Tabs Set TabOrder = 13 where TabId = 36")
                DC.Execute("Update Tabs Set TabOrder = 14 where TabId = 39")
                DC.Execute("Update Tabs Set TabOrder = 15 where TabId = 6")
                DC.Execute("Update Tabs Set TabOrder = 16 where TabId = 7")
                DC.Execute("Update Tabs Set DefaultSearchType = 'N', TabOrder = 17 where TabId = 13")
                DC.Execute("Update Tabs Set TabOrder = 18 where TabId = 29")
                DC.Execute("Update Tabs Set TabOrder = 19 where TabId = 11")
                DC.Execute("Update Tabs Set TabOrder = 20 where TabId = 14")
                DC.Execute("Update Tabs Set TabOrder = 21 where TabId = 2")
                DC.Execute("Update Tabs Set TabOrder = 22 where TabId = 3")
                DC.Execute("Update Tabs Set TabOrder = 23 where TabId = 4")
                DC.Execute("Update Tabs Set TabOrder = 24 where TabId = 12")
                DC.Execute("Update Tabs Set TabOrder = 25 where TabId = -18")
            End If
            SetReg("List", "False")
            SetReg("47Update", "True")

        End If

        ' These two statements run on every start. The existing History_Detail primary key is
        ' dropped and rebuilt over the six listed columns. Any error they raise goes to the L0
        ' handler.
        DC.Execute("ALTER TABLE History_Detail DROP CONSTRAINT [PrimaryKey]")
        DC.Execute("ALTER TABLE History_Detail ADD PRIMARY KEY (Standard_Flag, History_Key, Exercise_Counter, Exercise_Code, Program, ProgramOrder)")

        PopulateGlobalLists()
        ' With no password prompt configured, the main window opens at once. Otherwise the form
        ' grows to 430 and waits for PBLogin to call StartFMBase.
        If GetReg("PPassword", "False") = "False" Then

            StartFMBase()
        Else
            Me.Height = 430
        End If
        Exit Sub

L0:
        ' Codes 53 and 3204 are ignored: execution resumes at the statement after the one that
        ' failed, and startup continues.
        If Err.Number = 53 Then
            Resume Next
        End If

        If Err.Number = 482 Then
            MsgBox("Invalid Printer.  Make sure a valid windows printer is selected as default.", , Security.Title)
            End
        End If

        ' Each remaining handled code shows its own message and then ends the program. Any other
        ' code reaches the generic message at the bottom, which also ends it.
        If Err.Number = 3051 Or Err.Number = 3000 Or Err.Number = 70 Then
            MsgBox(Security.Title & " is already open!", , Security.Title)
            End
        End If
        If Err.Number = 3204 Then
            Resume Next
        End If

        If Err.Number = 3050 Then
            MsgBox("Unable to run " & Security.Title & " until share.exe is added to the autoexec.bat file.  Add 'C:\Dos\Share.EXE /L:500' on its own line in the Autoexec.bat file.  Remember to reboot after making the change.", , Security.Title)
            End
        End If

        If Err.Number = 3056 Then
            MsgBox("Database corrupted. Call Technical support at (800) 555-0100 for help.", , Security.Title)
            End
        End If

        If Err.Number = 68 Then
            MsgBox("A print driver must be loaded in Windows for " & Security.Title & " to run.  Please install a printer.", , Security.Title)
            End
        End If

        MsgBox("Startup error.  Error - " & Str(Err.Number) & ": " & ErrorToString, , Security.Title)
        End

    End Sub

    ''' <summary>
    ''' StartFMBase is reached from two places: directly at the end of Timer1_Tick, or after a
    ''' successful PBLogin. Demo builds skip both the workstation count check and LinkPrograms.
    ''' </summary>
    Public Sub StartFMBase()

        Dim w As FmWMsg

        If Not Security.Demo Then
            CheckNetwork()
        End If

        ' A screen 800 pixels wide or less triggers the warning dialog unless RNoMessage is set.
        ' DoEvents around the pause lets the screen repaint after the modal dialog closes.
        If Screen.PrimaryScreen.Bounds.Width < 801 And GetReg("RNoMessage", "False") = "False" Then
            w = New FmWMsg
            w.wMsg = "R"
            w.ShowDialog()
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(300)
            System.Windows.Forms.Application.DoEvents()
        End If

        ' On small screens, tabs other than tab 12 are switched once to search type L. StartFormat
        ' then turns False so the change is not repeated.
        If Screen.PrimaryScreen.Bounds.Width < 801 And GetReg("StartFormat", "True") = "True" Then
            DC.Execute("Update Tabs Set DefaultSearchType2 = 'L' where TabId <> 12")
            SetReg("StartFormat", "False")
        End If


        Upgrade()
        If Not Security.Demo Then
            LinkPrograms()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The cursor is loaded from an embedded resource named picture.ico, looked up relative to
        ' this form's type.
        PicCursor = New System.Windows.Forms.Cursor(Me.GetType(), "picture.ico")
        FBase = New FmBase
        FBase.Show()

        ' The loop spins until the new main window reports a Normal or Maximized state. Only then
        ' are client details passed to it.
        Do Until FBase.WindowState = FormWindowState.Normal Or FBase.WindowState = FormWindowState.Maximized
        Loop

        If ClientId > 0 Then
            FBase.ClientId = ClientId

        End If
        ' Practitioner name, GUID and exercises are handed over only when a client name arrived on
        ' the command line. ClientId is handled on its own above, so it can be passed without a
        ' name.
        If ClientName <> "" Then
            FBase.Exercises.Last_Name = ClientName
            FBase.Exercises.Practitioner_Name = PractitionerName
            FBase.Exercises.ClientGuid = ClientGuid
            If ExerciseString <> "" Then
                FBase.AddExercises(ExerciseString)
            End If
        End If

        ' The form is hidden, not closed, so the FStart reference set in FmStart_Load stays usable
        ' when the user logs out.
        Me.Hide()

    End Sub

    ''' <summary>
    ''' CheckNetwork counts running copies through the Network table. Rows with a date older than
    ''' one day are purged, and each workstation holds one row keyed by its registry NetworkCode. A
    ''' new workstation is admitted only while the other rows stay under the licensed count, and
    ''' then it adds its own row.
    ''' </summary>
    Private Sub CheckNetwork()

        Dim rs As New CADORecordset
        Dim rs2 As New CADORecordset
        Dim iNetwork As Integer
        Dim sSQL As String
        Dim brw As DataRow


        ' The first probe adds CreateDate to older databases. The second probe repeats the check
        ' so the purge runs only where the column now exists.
        If Not rs.Exists("Select CreateDate from Network", DB) Then
            DC.Execute("ALTER TABLE Network ADD CreateDate DateTime NULL")

        End If

        If rs.Exists("Select CreateDate from Network", DB) Then
            sSQL = "Delete From Network where CreateDate < #"
            ' The date is formatted with en-US MM/dd/yyyy because the #...# date literal is read
            ' as month/day/year whatever the machine's culture is. Rows with a null CreateDate are
            ' never purged by this statement.
            sSQL = sSQL & Now.AddDays(-1).ToString("MM/dd/yyyy",
            System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat)
            sSQL = sSQL & "# and not CreateDate is null"
            DC.Execute(sSQL)
        End If

        sSQL = "Select NetworkCode, WSFlag from Network"
        rs.Open(sSQL, DB)

        ' A row already holding this workstation's code means it is registered, and the licence
        ' check is skipped.
        brw = rs.Find("NetworkCode = '" & GetReg("NetworkCode", "") & "'")
        If brw Is Nothing Then
            'Does not currently have a network code.  Create one.
            sSQL = "Select Count(*) from Network"
            rs2.Open(sSQL, DB)

            rs.MoveFirst()
            ' The licensed count is decrypted from the code of a row with WSFlag False. If no such
            ' row exists, or the count falls outside 1 to 10000, it becomes 1, except when Matrix
            ' is set.
            brw = rs.Find("WSFlag = False")

            If brw Is Nothing Then
                iNetwork = -1
            Else
                iNetwork = Security.DecryptNetwork(brw("NetworkCode"))
            End If


            If (iNetwork < 1 Or iNetwork > 10000) And Not IIf(GetReg("Matrix", "False") = "True", True, False) Then
                iNetwork = 1
            End If
            ' One row is subtracted from the total before comparing with the count. Example: with
            ' a count of 3, four rows give 3 >= 3 and startup is refused, while three rows give 2
            ' and the workstation is admitted. Matrix mode skips this limit.
            If rs2.Fields(0).Value - 1 >= iNetwork And Not IIf(GetReg("Matrix", "False") = "True", True, False) Then
                If iNetwork = 1 Then
                    MsgBox("1 copy of " & Security.Title & " is already being run on the network.  Unable to start " & _
                    Security.Title & " until a copy on the network is closed.  Call (800) 555-0100 to order additional copies of " & _
                    Security.Title & ".", MsgBoxStyle.Information, "Unable to Start " & Security.Title)
                Else
                    If GetReg("Physio", "False") = "True" Then
                        MsgBox("Exercise Pro has reached the license limit, please try again in a few moments.  You will be able to start Exercise Pro when a copy on the network is closed." _
                        & vbCrLf & vbCrLf & "Reminder, please log out of Exercise pro once you have completed the patient’s exercises to free up the application for others.  Note, Exercise Pro does auto log out users upon 5 minutes of inactivity." & vbCrLf & vbCrLf _
                        & "If you have further issues contact Customer Care.", MsgBoxStyle.OkOnly, Security.Title)
                    Else
                        MsgBox(Str(iNetwork) & " copies of " & Security.Title & _
                        " are already being run on the network.  Unable to start " & _
                        Security.Title & " until a copy on the network is closed.  Call (800) 555-0100 to order additional copies of " & _
                        Security.Title & ".", MsgBoxStyle.Information, "Unable to Start " & Security.Title)
                    End If
                End If
                ' Both recordsets and the database connection are closed before End stops the
                ' program.
                rs.Close()
                rs2.Close()
                DB.Close()
                End
            End If

            ' The stored code is replaced with a random one when it is empty or equals 22578.
            ' Int(32001 * Rnd()) ranges from 0 to 32000.
            If GetReg("NetworkCode", "") = "" Or GetReg("NetworkCode", "") = "22578" Then
                Randomize()
                SetReg("NetworkCode", CStr(CInt(Int(32001 * Rnd()))))
            End If
            If GetReg("NetworkCode", "") = "" Then
                SetReg("NetworkCode", "12345")
                MsgBox("Network Error", , Security.Title)
            End If
            ' Whether CreateDate is written depends on the column being present, so older tables
            ' still accept the row. The inserted row has WSFlag True, which marks it as a
            ' workstation entry and not the licence row.
            If rs.Exists("Select CreateDate from Network", DB) Then
                sSQL = "Insert into Network (NetworkCode, WSFlag, CreateDate) Values ('"
                sSQL = sSQL & Replace(GetReg("NetworkCode", ""), "'", "''") & "', True, #"
                sSQL = sSQL & Now.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat)
                sSQL = sSQL & "#)"
            Else
                sSQL = "Insert into Network (NetworkCode, WSFlag) Values ('"
                sSQL = sSQL & Replace(GetReg("NetworkCode", ""), "'", "''") & "', True)"
            End If
            DC.Execute(sSQL)
            rs2.Close()

        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' After the facility helpers run, the connection is reopened with the SQLDSN value read
    ''' straight from the ini next to the executable.
    ''' </summary>
    Private Sub GetPrivavoInfo()

        Dim rs As New CADORecordset
        Call GetKindredFacilityIds(rs)
        Call SetKindredFacility(rs, -1)
        DB.Close()
        DB.ConnectionString = PIC.GetIni("ElteTo", "SQLDSN", Application.StartupPath & "\ElteTo.ini")
        DB.Open()
    End Sub

    ''' <summary>
    ''' Mirrors GetPrivavoInfo, with the Physio facility helpers and an empty string in place of -1.
    ''' It ends by reconnecting through the ini SQLDSN value.
    ''' </summary>
    Private Sub GetPhysioInfo()

        Dim rs As New CADORecordset

        Call GetPhysioFacilityIds(rs)
        Call SetPhysioFacility(rs, "")

        DB.Close()
        DB.ConnectionString = PIC.GetIni("ElteTo", "SQLDSN", Application.StartupPath & "\ElteTo.ini")
        DB.Open()
    End Sub

    ''' <summary>
    ''' The SQL Server connection string is built from the MatrixDSN, MatrixUser and MatrixPassword
    ''' registry values against catalog VelviZa3. The associate is matched to the Windows session
    ''' user from PIC.WTSUserID. The first matching row supplies the facility name for the title and
    ''' the AssocId used to look up rights.
    ''' </summary>
    Private Sub GetMatrixInfo()
        Dim rs As New CADORecordset
        Dim bev As String
        Dim sSQL As String
        Dim sUser As String
        Dim sPass As String
        Dim sWTSID As String
        Dim sDSN As String

        sDSN = GetReg("MatrixDSN", "")
        sUser = GetReg("MatrixUser", "")
        sPass = GetReg("MatrixPassword", "")
        DB.ConnectionString = "Provider=sqloledb;Data Source=" & sDSN & ";Initial Catalog=VelviZa3;User Id=" & sUser & ";Password=" & sPass & ";"

        DB.Open()

        sWTSID = PIC.WTSUserID()

        sSQL = "SELECT Facility.FacilityId, Facility.FacilityName, GarvizaCode, AssocId FROM Associate Associate, Facility " & _
        " WHERE Facility.FacilityId = Associate.FacilityId and Associate.UserLogon = '" & Replace(sWTSID, "'", "''") & "'"
        rs.Open(sSQL, DB)

        bev = rs.Fields("GarvizaCode").Value
        Security.Title = Security.Title & " - " & rs.Fields(1).Value

        sSQL = "Select AssocCode from AssocRights where AssocId = " & rs.Fields("AssocId").Value

        rs.Close()
        rs.Open(sSQL, DB)
        ' Rights code M sets Office to MASTER and A sets ADMIN. Any other code, or no rights row
        ' at all, leaves Office unchanged.
        If Not rs.EOF Then
            If UCase(rs.Fields(0).Value) = "M" Then
                SetReg("Office", "MASTER")
            ElseIf UCase(rs.Fields(0).Value) = "A" Then
                SetReg("Office", "ADMIN")
            End If
        End If

        ' The connection is closed and reopened with the identical string before Timer1_Tick goes
        ' on to use DB.
        DB.Close()
        DB.ConnectionString = "Provider=sqloledb;Data Source=" & sDSN & ";Initial Catalog=VelviZa3;User Id=" & sUser & ";Password=" & sPass & ";"
        DB.Open()

    End Sub

    ''' <summary>
    ''' A test file is written and deleted in DBMPath, and then in its backup subfolder. The backup
    ''' folder must already exist. Any exception from either step produces the message naming the
    ''' current Windows user and returns False, which makes Timer1_Tick end the program.
    ''' </summary>
    Private Function CheckPermissions() As Boolean

        Dim FileNum As Integer

        Try
            FileNum = FreeFile()
            FileOpen(FileNum, DBMPath & "testfile.txt", OpenMode.Append)
            Write(FileNum, "test")
            FileClose(FileNum)
            Kill(DBMPath & "testfile.txt")

            FileNum = FreeFile()
            FileOpen(FileNum, DBMPath & "backup\testfile.txt", OpenMode.Append)
            Write(FileNum, "test")
            FileClose(FileNum)
            Kill(DBMPath & "backup\testfile.txt")

            Return True
        Catch ex As Exception
            Dim IDUser As String = System.Security.Principal.WindowsIdentity.GetCurrent().Name
            MsgBox(IDUser & " does not have proper rights on the " & DBMPath & " or " & DBMPath & "backup directories. " & IDUser & " needs Read/Write/Modify/Delete/Create permissions.", , Security.Title)
            Return False
        End Try

    End Function

    Private Sub PBExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBExit.Click
        End
    End Sub

    Private Sub PBLogin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBLogin.Click
        Dim rs As New CADORecordset
        Dim i As Integer

        rs.Open("Select UserId, Password, UserType from ProUser where UserId = '" & Replace(EnUserId.Text, "'", "''") & "'", DB)

        ' Login succeeds only when a row exists for the user id and its Password equals DeQuote
        ' applied to the typed password. Here i is 0 for success and 1 for failure.
        If (Not rs.EOF) AndAlso Not (rs.Fields("Password").value <> DeQuote(EnPassword.Text, False)) Then
            i = 0
        Else
            i = 1
        End If

        If i <> 0 Then
            MsgBox("Invalid User Id and/or password.", , Security.Title)
        Else
            ' GlobalUserType is taken from the matched row before it is closed. The entry boxes
            ' are then cleared so a later logout shows an empty login.
            GlobalUserType = rs.Fields("UserType").value
            rs.Close()
            EnUserId.Text = ""
            EnPassword.Text = ""
            EnUserId.Focus()
            StartFMBase()
        End If

    End Sub

    Private Sub PBReminder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBReminder.Click
        Dim rs As New CADORecordset
        Dim i As Integer
        If EnUserId.Text.Length = 0 Then
            MsgBox("A user id must be entered.", , Security.Title)
            Exit Sub
        End If

        rs.Open("Select [Question] from ProUser where UserId = '" & Replace(EnUserId.Text, "'", "''") & "'", DB)
        ' A reminder is shown only when the row exists and Question is neither DBNull nor empty.
        ' The checks are ordered with AndAlso so that length is never read on a null value.
        If (Not rs.EOF) AndAlso Not IsDBNull(rs.Fields("Question").value) AndAlso rs.Fields("Question").value.length <> 0 Then
            i = 0
        Else
            i = 1
        End If

        If i = 1 Then
            MsgBox("There is no password reminder information for this user id.", , Security.Title)
        Else
            MsgBox(rs.Fields("Question").value.ToString, , Security.Title & " - Password Reminder")
            rs.Close()
        End If

    End Sub

End Class
