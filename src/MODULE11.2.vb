Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Threading

Partial Friend Module MODULE11

    ''' <summary>
    ''' Compares the version number published in a remote text file with Application.ProductVersion.
    ''' If the remote number is larger and the user agrees, it downloads and runs the installer,
    ''' then ends this program. With ShowMsg False the check stays silent unless an upgrade is
    ''' found; with True it also reports "latest version" and any failure.
    ''' </summary>
    Public Sub CheckForUpdate(Optional ByVal ShowMsg As Boolean = False)
        'From a file we will get the version of the software that is downloadable. If we are older, we alert the user that we
        'can be upgraded.
        Dim WC As New System.Net.WebClient
        Dim ProductUpdate As String
        Dim BSr As StreamReader
        Dim SProg As String
        Try
            ' Any network or read error lands in the Catch below. An empty response skips the
            ' comparison with no message, even when ShowMsg is True.
            BSr = New StreamReader(WC.OpenRead("http://www.updates.example/demo/proupg.txt"))
            ProductUpdate = BSr.ReadToEnd
            BSr.Close()
            If ProductUpdate <> "" Then
                SProg = ProductUpdate
                Do Until InStr(SProg, ".") = 0
                    SProg = SProg.Remove(InStr(SProg, ".") - 1, 1)
                Loop
                ProductUpdate = SProg
                SProg = Application.ProductVersion
                Do Until InStr(SProg, ".") = 0
                    SProg = SProg.Remove(InStr(SProg, ".") - 1, 1)
                Loop
                ' If the remote text is not numeric once the dots are removed, CLng throws, and
                ' this is reported through the Catch like a network failure.
                If CLng(ProductUpdate) > CLng(SProg) Then
                    If MsgBox("A new version is available on the internet. Would you like to upgrade your software?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.Yes Then
                        ' Source and Target must be set before ShowDialog. The Target path is the
                        ' same one started below, so the two must be changed together.
                        Dim FDown As FmDownloadProgress = New FmDownloadProgress()

                        FDown.Source = "https://www.updates.example/demo/pro5upg.exe"
                        FDown.Target = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\pro5upg.exe"
                        ' Only a download that completed is run.
                        If FDown.ShowDialog() <> DialogResult.OK Then Exit Sub
                        ' The runas verb asks Windows for elevation before the installer starts.
                        ' On either branch the End that follows stops this process at once,
                        ' without closing forms or the database.
                        If System.Environment.OSVersion.Version.Major >= 6 Then ' Windows Vista or higher 
                            Dim psi As New System.Diagnostics.ProcessStartInfo()
                            psi.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\pro5upg.exe"
                            psi.Verb = "runas"
                            System.Diagnostics.Process.Start(psi)
                        Else ' No need to prompt for elevation 
                            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\pro5upg.exe")
                        End If
                        End
                    End If
                Else
                    If ShowMsg Then
                        MsgBox("You already have the latest version.", , Security.Title)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Failures go only to the debug output unless ShowMsg is True, so an automatic check
            ' never interrupts the user.
            Debug.WriteLine("Error on CheckforUpdate: " & ex.Message)
            If ShowMsg Then
                MsgBox("Unable to check for updates: " & ex.Message, , Security.Title)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Registered in Main for unhandled exceptions on the UI thread. It reports the error and logs
    ''' it through WriteEvent, and the application keeps running afterwards rather than closing.
    ''' </summary>
    Public Sub Application_ThreadException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        MsgBox("A fatal error has occured in the application. Unable to perform this action. For more details please see the windows application event log. It is recommended that you restart your application.", , Security.Title)
        'Log the error
        WriteEvent("Fatal Error: " & e.Exception.Message & " " & e.Exception.StackTrace)
    End Sub

    ''' <summary>
    ''' Raised every four hours by NetworkTimer. No SynchronizingObject is set on that timer, so
    ''' this runs on a thread-pool thread, not the UI thread. The local DC only tests that the
    ''' Network table has a CreateDate column; the update goes through the module-level DC.
    ''' </summary>
    Public Sub NetworkTimer_Tick(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Dim DC As New CADORecordset

        If DC.Exists("Select CreateDate from Network", DB) Then
            ' Refreshes CreateDate on this workstation's row, matched by the NetworkCode setting
            ' and WSFlag, using the current time as a #-delimited month/day/year literal.
            ' InvariantCulture keeps that order and those separators whatever the user's regional
            ' settings are.
            Selvotro.MODULE11.DC.Execute("Update Network Set CreateDate = #" & Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "# where WSFlag = True and NetworkCode = '" & DBQuote(GetReg("NetworkCode", "")) & "'")
        End If
    End Sub

    ''' <summary>
    ''' Runs on FStart's UI thread because Main sets IdleTimer.SynchronizingObject. If the countdown
    ''' is cancelled, the timer keeps running (AutoReset) and fires again after another full
    ''' interval. Otherwise this workstation's Network row is deleted, the database is closed and
    ''' the process ends.
    ''' </summary>
    Public Sub IdleTimer_Tick(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Dim FM As FmTimerMsg = New FmTimerMsg()

        FM.Msg = Security.Title & " will close in 30 seconds. Data may be lost. Push Cancel to prevent the application from closing."
        FM.TCount = 30
        FM.ShowDialog()
        If FM.CancelFlag Then Exit Sub
        Selvotro.MODULE11.DC.Execute("Delete From Network where NetworkCode = '" & DBQuote(GetReg("NetworkCode", "")) & "'")
        DB.Close()
        End
    End Sub

    ''' <summary>
    ''' Raised each time the UI message queue empties. Setting Interval on a running
    ''' System.Timers.Timer restarts its count, so every burst of user activity pushes the idle
    ''' deadline back. IdleTimer_Tick therefore fires only after the configured minutes pass with no
    ''' idle event.
    ''' </summary>
    Public Sub Application_Idle(ByVal sender As Object, ByVal e As EventArgs)
        Dim FV As Short

        If Security Is Nothing Then Exit Sub
        ' An IdleTime of 0 (the default) or less never starts the timer. A value of 15 gives 15 *
        ' 60 * 1000 = 900000 ms.
        FV = CInt(GetReg("IdleTime", "0"))
        If FV > 0 Then
            IdleTimer.Interval = FV * 60 * 1000 'minutes to milliseconds.
            IdleTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' Entry point. All handlers and both timers are wired before Application.Run, which blocks
    ''' until FStart closes. The network heartbeat starts immediately, while IdleTimer is started
    ''' only from Application_Idle.
    ''' </summary>
    <STAThread()> _
    Public Sub Main()
        AddHandler Application.ThreadException, AddressOf Application_ThreadException
        IdleTimer = New Timers.Timer
        IdleTimer.AutoReset = True
        AddHandler IdleTimer.Elapsed, AddressOf IdleTimer_Tick
        AddHandler Application.Idle, AddressOf Application_Idle
        NetworkTimer = New Timers.Timer
        NetworkTimer.AutoReset = True
        AddHandler NetworkTimer.Elapsed, AddressOf NetworkTimer_Tick
        NetworkTimer.Interval = 14400000 'Four hours;
        NetworkTimer.Start()
        ' The idle countdown (FmTimerMsg) runs on the UI thread, where its timer can close it.
        FStart = New FmStart()
        ' This must be set before Application.Run, since the first Application_Idle can start
        ' IdleTimer as soon as the message loop runs.
        IdleTimer.SynchronizingObject = FStart
        Application.Run(FStart)
    End Sub

    ''' <summary>
    ''' Appends a timestamped line to AAAErrorLog.txt. DBMPath is joined without a separator, so it
    ''' must already end with one. A failed write is swallowed and goes only to the debug output, so
    ''' logging never raises an error of its own.
    ''' </summary>
    Public Sub WriteEvent(ByVal S As String)
        'Allways ready to modify to print to printer or show a screen.
        Dim Sw As StreamWriter

        Try
            Sw = New StreamWriter(DBMPath & "AAAErrorLog.txt", True)
            Sw.WriteLine(DateTime.Now.ToShortDateString & " " & DateTime.Now.ToLongTimeString & ": " & S)
            Sw.Flush()
            Sw.Close()
        Catch
            Debug.WriteLine("Error in WriteEvent")
        End Try
    End Sub

    ''' <summary>
    ''' True only for major version 4 with minor version 10 or 90; every other version, other
    ''' major-4 minors included, gives False.
    ''' </summary>
    Public Function IsWin98ME() As Boolean
        If Environment.OSVersion.Version.Major = 4 And (Environment.OSVersion.Version.Minor = 10 Or Environment.OSVersion.Version.Minor = 90) Then
            'We are running win98.
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Opens the shared practitioner, list, muscle and colour recordsets from DB and finishes by
    ''' reloading the tab lists. Each ListCode list selects one ListCode value.
    ''' </summary>
    Public Sub PopulateGlobalLists()
        'We load sorted xxxlist recordsets.
        Dim Z As String

        Z = "Select Practitioner_Name, Practitioner_Code, Office_Code, PractitionerPassword, "
        Z = Z + "PractitionerType, PractitionerLogin, Question, Email from Practitioner "
        ' In Matrix mode with an office other than MASTER, only practitioners of MASTER and that
        ' office are loaded. Otherwise, in Link mode, rows are filtered only when ManageExists,
        ' and no where clause is added without it. Outside Link mode "Sample Trainer" is excluded
        ' and the ManageExists filter joins with "and".
        If IIf(GetReg("Matrix", "False") = "True", True, False) And GetReg("Office", "MASTER") <> "MASTER" Then
            Z = Z + "where Office_Code in ('MASTER', '" + DBQuote(GetReg("Office", "MASTER")) + "') "
        Else
            If GetReg("Link", "False") = "True" Then
                If ManageExists Then
                    Z = Z + "where Practitioner_Code > 1 and DeleteFlag = False "
                End If
            Else
                Z = Z + "where Practitioner_Name <> 'Sample Trainer' "
                If ManageExists Then
                    Z = Z + "and Practitioner_Code > 1 and DeleteFlag = False "
                End If
            End If
        End If
        Z = Z + "order by Practitioner_Name"
        DsPractitioner.Open(Z, DB, "", False)
        Z = "Select ListCode, Code, LanguageCode, Description, SubList, Default, Conversion, "
        Z = Z + "Locked, Other, ListOrder from ListCode where ListCode = 7 order by ListOrder"
        DsTime.Open(Z, DB, "", False)
        Z = "Select ListCode, Code, LanguageCode, Description, SubList, Default, Conversion, "
        Z = Z + "Locked, Other, ListOrder from ListCode where ListCode = 6 order by ListOrder"
        DsWeight.Open(Z, DB, "", False)
        Z = "Select ListCode, Code, LanguageCode, Description, SubList, Default, Conversion, "
        Z = Z + "Locked, Other, ListOrder from ListCode where ListCode = 8 order by ListOrder"
        DsTimes.Open(Z, DB, "", False)
        Z = "Select ListCode, Code, LanguageCode, Description, SubList, Default, Conversion, "
        ' The language list is the one list ordered by Code rather than ListOrder.
        Z = Z + "Locked, Other, ListOrder from ListCode where ListCode = 11 order by Code"
        DsLanguage.Open(Z, DB, "", False)

        Z = "Select ListCode, Code, LanguageCode, Description, SubList, Default, Conversion, "
        Z = Z + "Locked, Other, ListOrder from ListCode where ListCode = 12 order by ListOrder"
        DsElastic.Open(Z, DB, "", False)
        Z = "Select ListCode, Code, LanguageCode, Description, SubList, Default, Conversion, "
        Z = Z + "Locked, Other, ListOrder from ListCode where ListCode = 9 order by ListOrder"
        DsRep.Open(Z, DB, "", False)

        Z = "Select ListCode, Code, LanguageCode, Description, SubList, Default, Conversion, "
        Z = Z + "Locked, Other, ListOrder from ListCode where ListCode = 10 order by ListOrder"
        DsPrint.Open(Z, DB, "", False)
        'Muscles recordset
        Z = "SELECT distinct Muscle_Name, Muscles.Muscle_Number FROM MCLink, Muscles, Catagories where MCLink.Muscle_Number = "
        Z = Z + "Muscles.Muscle_Number and MCLink.Catagory_Number = Catagories.Catagory_Number "
        ' Program "A" leaves out only the links through categories 1 and 5. A muscle also linked
        ' to another category still appears, and distinct keeps it to one row.
        If Security.Program = "A" Then
            Z = Z + "and Catagories.Catagory_Number not in (1,5) "
        End If
        Z = Z + "order by Muscle_Name"
        DsMuscles.Open(Z, DB, "", False)
        Z = "Select ListCode, Code, LanguageCode, Description, SubList, Default, Conversion, "
        Z = Z + "Locked, Other, ListOrder from ListCode where ListCode = 12 order by ListOrder"
        DsColors.Open(Z, DB, "", False)
        PopulateTabLists()
    End Sub

    ''' <summary>
    ''' The tabs and search check boxes that the search tabs (CTab) and criteria groups
    ''' (CSearchGroup) read. Reloaded when the tabs are rebuilt, so changed tabs are seen.
    ''' DsTabCriteria is ordered by TabId: a tab's rows are read as one contiguous run.
    ''' </summary>
    Public Sub PopulateTabLists()
        DsTabs.Open("Select * from Tabs order by TabId", DB, "", False)
        DsSearchCategory.Open("Select CategoryId, Name, Exclusive from SearchCategory order by CategoryId", DB, "", False)
        ' Criteria come out grouped by category and, within each category, in CriteriaOrder.
        DsSearchCriteria.Open("Select CriteriaId, Name, Criteria, CategoryId, CriteriaOrder, NotActive, NotExpert from SearchCriteria order by CategoryId, CriteriaOrder", DB, "", False)
        DsTabCriteria.Open("Select TabId, CriteriaId from TabCriteria order by TabId, CriteriaId", DB, "", False)
    End Sub

    ''' <summary>
    ''' Returns "" for DBNull or blank text. With SQuote True each double quote becomes a single
    ''' quote. With SQuote False, double and single quotes are removed and each "#" becomes "Number
    ''' ". For example Size #5 "big" with SQuote False becomes Size Number 5 big.
    ''' </summary>
    Public Function DeQuote(ByVal O As Object, ByVal SQuote As Boolean) As String
        'Need to replace quotation marks.
        Dim S As String
        Dim Pos As Short

        If IsDBNull(O) Then
            Return ""
        End If
        S = O
        If Len(Trim(S)) = 0 Then
            Return ""
        End If

        Pos = 1
        Pos = InStr(Pos, S, Chr(34))
        Do Until Pos = 0
            If SQuote Then
                S = Left(S, Pos - 1) + Chr(39) + Right(S, Len(S) - Pos)
            Else
                S = Left(S, Pos - 1) + Right(S, Len(S) - Pos)
            End If
            ' The search resumes at Pos because, after a removal or a one-for-one swap, the next
            ' unchecked character now sits at Pos.
            Pos = InStr(Pos, S, Chr(34))
        Loop

        If Not SQuote Then
            Pos = 1
            Pos = InStr(Pos, S, Chr(39))
            Do Until Pos = 0
                S = Left(S, Pos - 1) + Right(S, Len(S) - Pos)
                Pos = InStr(Pos, S, Chr(39))
            Loop

            Pos = 1
            Pos = InStr(Pos, S, "#")
            Do Until Pos = 0
                S = Left(S, Pos - 1) + "Number " + Right(S, Len(S) - Pos)
                ' Resuming at Pos rescans the inserted "Number " text, which holds no "#", so the
                ' loop still ends.
                Pos = InStr(Pos, S, "#")
            Loop

        End If
        Return S
    End Function

    Public Function DBQuote(ByVal S As String) As String
        ' Doubles each single quote so S can sit inside a '...' SQL literal; for example O'Brien
        ' becomes O''Brien.
        DBQuote = Replace(S, "'", "''")
    End Function

    ''' <summary>
    ''' A bookmarked common name as an SQL value without the "*" the bookmark put in front: quoted
    ''' text, or Null when the name is null (a bookmark set where no common name was stored).
    ''' </summary>
    Public Function UnstarredSql(ByVal Name As Object) As String
        If IsDBNull(Name) Then Return "Null"
        ' Substring(1) drops the first character whatever it is, so a non-null name must have at
        ' least one character. The rest is quoted through DBQuote.
        Return "'" & DBQuote(CStr(Name).Substring(1)) & "'"
    End Function

    ''' <summary>
    ''' Returns True (-1) when no non-null value in Column, once trimmed, equals Holder, and False
    ''' (0) when one does. Holder itself is not trimmed, so a Holder with outer spaces never
    ''' matches. On a match the record pointer is left on the matching row; otherwise T ends at EOF.
    ''' </summary>
    Public Function NewItem(ByRef Holder As String, ByRef T As CADORecordset, ByRef Column As String) As Short
        'Function returns true if are a new value or does not match any value on any field on recordset
        '"T"
        'Returns False if we match the value in column to the value on the record pointer.
        On Error GoTo L0
        Dim Avail As Short

        Avail = False
        ' An empty recordset returns True without calling MoveFirst.
        If T.RecordCount = 0 Then
            NewItem = True
            Exit Function
        End If
        T.MoveFirst()
        Do Until (T.EOF) Or (Avail)
            If IsDBNull(T.Fields(Column).Value) Then
                T.MoveNext()
            Else
                If Trim(T.Fields(Column).Value) = Holder Then
                    Avail = True
                Else
                    T.MoveNext()
                End If
            End If
        Loop
        If T.EOF Then
            NewItem = True
        Else
            NewItem = False
        End If

        Exit Function
L0:
        ' Error 3021 counts as not found. Any other error resumes at the next statement, so the
        ' scan carries on past the failing step.
        If Err.Number = 3021 Then
            NewItem = True
            Exit Function
        End If
        Resume Next
    End Function

    ''' <summary>
    ''' Removes the first comma-separated value from S and returns it. S is shortened ByRef, so a
    ''' caller can keep calling until "" comes back. A ' or # toggles Quoted, which starts at -1 and
    ''' stays nonzero outside a delimited run. Commas inside a run are kept and the delimiters
    ''' themselves are dropped. For 'a,b',c the first call returns a,b and leaves c; the next
    ''' returns c and leaves ""; a third returns "".
    ''' </summary>
    Public Function GetToken(ByRef S As String, ByRef Pos As Short) As String
        Dim C As String
        Dim SPos, I As Short
        Dim Quoted As Short
        Dim Hold As String
        Dim NullF As Short

        I = Len(S)
        If I = 0 Then
            'No more tokens.
            Return ""
        End If
        SPos = 0
        Quoted = -1
        NullF = False
        Hold = ""
        Do
            SPos = SPos + 1
            C = Mid(S, SPos, 1)
            ' NullF is set only when Hold reads NULL at the start of a step while Quoted is 0,
            ' that is, inside a delimited run. The token is then returned as "".
            If Not Quoted And Hold = "NULL" Then
                NullF = True
            End If
            If C = "#" Or C = "'" Then
                If Quoted Then
                    Quoted = False
                Else
                    Quoted = True
                End If
            Else
                If Not (C = Chr(44) And Quoted) Then
                    Hold = Hold + C
                End If
            End If
            ' The loop stops at the first comma outside a delimited run or at the last character.
            ' Right then keeps only what follows SPos, so the stopping comma is consumed too.
            If (C = Chr(44) And Quoted) Or SPos = I Then
                Exit Do
            End If
        Loop
        S = Right(S, I - SPos)
        If NullF Then
            Return ""
        Else
            Return Trim(Hold)
        End If
    End Function

    ''' <summary>
    ''' Shows S in FmWMsg unless the setting named S followed by "NoMessage" reads "True". The
    ''' setting key therefore depends on the exact message text.
    ''' </summary>
    Public Sub WarningMessage(ByRef S As String)
        Dim FM As FmWMsg
        Dim Z As String

        Z = Space(100)
        If GetReg(S & "NoMessage", "False") = "True" Then
            Exit Sub
        End If
        FM = New FmWMsg
        FM.wMsg = S
        FM.ShowDialog()
    End Sub

    ''' <summary>
    ''' Counts spaces and line feeds plus one, so each consecutive separator adds a word: "a b"
    ''' gives 2 and "a  b" gives 3.
    ''' </summary>
    Public Function WordCount(ByVal S As String) As Short
        Dim Index, Cnt As Short

        If S = "" Then
            Return 0
        End If
        If Len(S) < 1 Then
            Return 0
        End If
        Cnt = 1
        For Index = 1 To Len(S)
            If Mid(S, Index, 1) = Chr(32) Or Mid(S, Index, 1) = Chr(10) Then
                Cnt = Cnt + 1
            End If
        Next Index
        Return Cnt
    End Function

    Public Function ValidEmail(ByRef S As String) As Boolean
        If InStr(1, S, "@") < 2 Or Len(S) < 5 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Opens strDoc through PIC.ShellExecute with the desktop window as owner, no verb and C:\ as
    ''' the working folder. A return code of 32 or less is treated as failure. The message always
    ''' names the tutorial, whatever strDoc is.
    ''' </summary>
    Public Function StartDoc(ByRef strDoc As String) As Boolean
        '--Open a file and associated program with it.
        Dim hWndDesktop As Integer
        Dim ReturnCode As Integer

        hWndDesktop = PIC.GetDesktopWindow()

        ReturnCode = PIC.ShellExecute( _
                hWndDesktop, _
                vbNullString, _
                strDoc, _
                vbNullString, _
                "C:\", _
                1)
        If ReturnCode <= 32 Then
            MsgBox("Unable to find the tutorial.", , Security.Title)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Builds a comma-separated list of quoted office codes for an IN (...) clause from three FBase
    ''' menu check states. MASTER and the current office come from the first two checks. The third
    ''' adds each ancestor found by following ParentId upward. Example: office C, whose parent B has
    ''' parent A with a null ParentId, gives 'MASTER','C','B','A' when all three are checked.
    ''' </summary>
    Public Function GetMatrixOffice() As String
        Dim FacString As String
        Dim DS As CADORecordset
        Dim Q As String
        Dim Value As Short

        DS = New CADORecordset()
        FacString = ""
        If FBase.ABElteTo.Checked Then
            FacString = "'MASTER',"
        End If
        If FBase.ABClinic.Checked Then
            FacString = FacString & "'" & DBQuote(GetReg("Office", "MASTER")) & "',"
        End If
        If FBase.ABProfessional.Checked Then
            Q = "Select ParentId from Facility where GarvizaCode = '" & DBQuote(GetReg("Office", "MASTER")) & "'"
            DS.Open(Q, DB, "", False)
            If Not DS.EOF() Then
                ' The walk stops when a ParentId is null or when a lookup finds no row. DS is
                ' reused, with each Open running the next query on it.
                Do Until IsDBNull(DS.Fields(0).Value)
                    Value = DS.Fields(0).Value
                    Q = "Select GarvizaCode from Facility where FacilityId = " & Value
                    DS.Open(Q, DB, "", False)
                    If DS.EOF Then
                        Exit Do
                    End If
                    FacString = FacString & "'" & DBQuote(DS.Fields(0).Value & "") & "',"
                    Q = "Select ParentId from Facility where FacilityId = " & Value
                    DS.Open(Q, DB, "", False)
                    If DS.EOF Then
                        Exit Do
                    End If
                Loop
            End If
        End If
        If FacString = "" Then
            MsgBox("You must select at least one search criteria under the Facility Menu setting.", MsgBoxStyle.OkOnly, Security.Title)
            'Abort process.
            FacString = "0"
        Else
            ' Drops the trailing comma left by the last appended code.
            FacString = Left(FacString, Len(FacString) - 1)
        End If
        Return FacString
    End Function

    ''' <summary>
    ''' Returns the code of Office's parent in one query. It returns "" when Office is not found,
    ''' when Office has a null ParentId (the inner select then yields null, which equals nothing),
    ''' or when the parent's code is null.
    ''' </summary>
    Public Function GetMatrixParent(ByRef Office As String) As String
        Dim Rs As CADORecordset
        Rs = New CADORecordset
        Dim Q As String

        Q = "Select GarvizaCode from Facility where FacilityId = (select ParentId from Facility where GarvizaCode = '" & DBQuote(Office) & "')"
        Rs.Open(Q, DB, "", False)
        If Rs.EOF Then
            Return ""
        End If
        If IsDBNull(Rs.Fields(0).Value) Then
            Return ""
        End If
        Return Rs.Fields(0).Value
    End Function

    ''' <summary>
    ''' Returns the code of the first facility with a null ParentId, in whatever order the query
    ''' returns rows. No ordering is given, so with several roots the choice is not fixed.
    ''' </summary>
    Public Function GetMatrixTop() As String
        Dim Rs As CADORecordset
        Rs = New CADORecordset
        Dim Q As String

        Q = "Select GarvizaCode from Facility where ParentId is null"
        Rs.Open(Q, DB, "", False)
        Return Rs.Fields(0).Value
    End Function

    ''' <summary>
    ''' The ElteTo.ini file in DBMPath wins. Only when it gives "" is the registry read through
    ''' GetSetting, and only there does Def apply. SetReg writes to the registry alone, so a name
    ''' that also has an INI entry keeps reading the INI value.
    ''' </summary>
    Public Function GetReg(ByRef Name As String, ByRef Def As String) As String
        Dim A As String
        A = PIC.GetIni("ElteTo", Name, DBMPath & "ElteTo.ini")
        If A = "" Then
            A = GetSetting(Security.OldTitle, Security.Section, Name, Def)
        End If
        Return A
    End Function

    Public Function SetReg(ByVal Key As String, ByVal Val As String) As Boolean
        SaveSetting(Security.OldTitle, Security.Section, Key, Val)
        Return True
    End Function

    ''' <summary>
    ''' For program "E", returns an SQL fragment matching rows with any enabled module among 0 to
    ''' 25. For example, modules 2 and 7 give "and (Module2 = True or Module7 = True)". With no
    ''' module enabled, "and (False)" matches no rows. Other programs get "", so no module filter is
    ''' added.
    ''' </summary>
    Public Function ModuleSearchCriteria() As String
        'Selection of modules for reports or labels query.
        Dim SQL As String
        Dim C As Short

        If Security.Program <> "E" Then
            Return ""
        End If
        SQL = "and ("
        For C = 0 To 25
            If Security.GetModule(C) Then
                SQL = SQL & "Module" & Trim(CStr(C)) & " = True or "
            End If
        Next C
        If SQL = "and (" Then
            Return "and (False)"
        End If
        ' Cuts the trailing " or " (four characters) before closing the parenthesis.
        SQL = SQL.Substring(0, Len(SQL) - 4) & ")"
        Return SQL
    End Function

    ''' <summary>
    ''' Accepts only digits and decimal separators, so signs, spaces and exponents are rejected:
    ''' "12.5" is True, while "-5" and "" are False. With a period separator at most one "." is
    ''' allowed, so "1.2.3" fails. With a comma separator periods are also accepted and only a
    ''' second comma fails, so "1.234,5" passes.
    ''' </summary>
    Public Function IsNumber(ByVal Value As Object) As Boolean
        'Purpose : Returns true if expression is a number
        Dim S As String
        If Value Is Nothing OrElse IsDBNull(Value) Then
            Return False
        End If

        S = CStr(Value)

        If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            ' Comma is the decimal separator
            Return Not S Like "*[!0-9.,]*" And Not S Like "*,*,*" And _
                Len(S) > 0 And S <> "," And S <> "."
        Else
            ' Period is the decimal separator
            Return Not S Like "*[!0-9.]*" And Not S Like "*.*.*" And _
                Len(S) > 0 And S <> "."
        End If
    End Function

    ''' <summary>
    ''' Bounds are inclusive: "7" passes for 1 to 10 and "11" fails. A decimal string passes
    ''' IsNumber and is then rounded by CInt before the comparison.
    ''' </summary>
    Public Function ValidateNumberField(ByVal F As String, ByVal Min As Integer, ByVal Max As Integer) As Boolean
        If Not IsNumber(F) Then
            Return False
        End If
        If CInt(F) < Min Then
            Return False
        End If
        If CInt(F) > Max Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Turns free text using and, or, not and parentheses into a condition on column C. Keywords
    ''' (with their trailing space) and parentheses are copied in their original case, spaces
    ''' between parts are skipped, and each other run of text becomes C like '%text%'. For C = Notes
    ''' and T = cat and (dog or bird) the result is Notes like '%cat%' and (Notes like '%dog%' or
    ''' Notes like '%bird%' ).
    ''' </summary>
    Public Function FreeTextSQL(ByVal C As String, ByVal T As String) As String
        'Column C, Text T;
        Dim SQL, S As String
        Dim I As Short

        SQL = ""
        I = 0 'Pointer for T;
        Do Until I = T.Length
            If T.Substring(I, 1) = "(" Or T.Substring(I, 1) = ")" Then
                SQL = SQL & T.Substring(I, 1)
                I = I + 1
            ElseIf I + 3 < Len(T) AndAlso (T.Substring(I, 4).ToLower = "and " Or T.Substring(I, 4).ToLower = "not ") Then
                SQL = SQL & T.Substring(I, 3) & " "
                I = I + 3
            ElseIf I + 2 < Len(T) AndAlso T.Substring(I, 3).ToLower = "or " Then
                SQL = SQL & T.Substring(I, 2) & " "
                I = I + 2
            ElseIf T.Substring(I, 1) = " " Then
                I = I + 1
            Else
                S = "" 'Keeper string;
                Do Until I = Len(T) OrElse T.Substring(I, 1) = ")" OrElse T.Substring(I, 1) = "(" OrElse _
                    (I + 3 < Len(T) AndAlso T.Substring(I, 3).ToLower = "or ") OrElse _
                    (I + 4 < Len(T) AndAlso (T.Substring(I, 4).ToLower = "and " Or T.Substring(I, 4).ToLower = "not "))
                    S = S & T.Substring(I, 1)
                    I = I + 1
                Loop
                If S.Substring(S.Length - 1) = " " Then
                    I = I - 1
                    S = S.Substring(0, S.Length - 1)
                End If
                SQL = SQL & C & " like '%" & DBQuote(S) & "%' "
            End If
        Loop
        Return SQL
    End Function


End Module
