Imports System.Reflection

' Settings and administration, each job as a user walks it: login and reminder, settings, users,
' staff, logos, languages, lists, facility, backup and restore, registration, about, update check,
' idle logout, conversion of a previous version's data.
Public Class AdminJobsTests

    ''' <summary>
    ''' The reminder button shows the stored question for the typed user id. Start inserts it as 'My
    ''' cat''s name', which SQL reads as one apostrophe. A correct password then shows FBase, hides
    ''' the start screen, takes the user type 'A' from the ProUser row and leaves one Network row
    ''' with WSFlag -1.
    ''' </summary>
    <Fact>
    Public Sub LoginShowsTheReminderAndOpensTheMainWindow()
        Dim Folder As String = Start()
        Dim F As FmStart = LoginScreen()
        F.EnUserId.Text = "ann"
        ' Answer returns the text of each modal window in the order they come up. Here just one
        ' message box opens, holding the question; Click("OK") closes it, so PerformClick can
        ' return.
        Assert.Equal({"My cat's name"}, Answer(AddressOf F.PBReminder.PerformClick, Click("OK")))
        F.EnPassword.Text = "secret"
        F.PBLogin.PerformClick()
        Assert.True(FBase.Visible)
        Assert.False(F.Visible)
        Assert.Equal("A", GlobalUserType)
        Assert.Equal(1, Rows("Select NetworkCode from Network where WSFlag = -1").Count)
        FBase.Dispose()
        Done(Folder)
    End Sub

    ''' <summary>
    ''' The stored password is 'secret', so 'Secret' differs only in case and must still be refused.
    ''' </summary>
    <Fact>
    Public Sub WrongPasswordIsRefused()
        Dim Folder As String = Start()
        Dim F As FmStart = LoginScreen()
        ' Start has already assigned a main window. Clearing FBase first means Assert.Null
        ' afterwards shows that the refused login built none.
        FBase = Nothing
        F.EnUserId.Text = "ann"
        F.EnPassword.Text = "Secret"
        Assert.Equal({"Invalid User Id and/or password."}, Answer(AddressOf F.PBLogin.PerformClick, Click("OK")))
        Assert.Null(FBase)
        Assert.True(F.Visible)
        Done(Folder)
    End Sub

    ''' <summary>
    ''' Each value changed on FmSet must survive an OK, a second open-and-OK with nothing changed,
    ''' and a third open that reads it back.
    ''' </summary>
    <Fact>
    Public Sub SettingsOfEveryTabAreKept()
        Dim Folder As String = Start()
        ' The ini sits beside the program rather than in the test folder, so its text is saved
        ' here and put back in Finally.
        Dim Ini As String = Application.StartupPath & "/ElteTo.ini"
        Dim Before As String = If(File.Exists(Ini), File.ReadAllText(Ini), Nothing)
        GlobalMaster = True
        Dim S As New FmSet
        Try
            S.Show()
            S.CBTips.Checked = False
            S.CmSearchTab.SelectedIndex = 2
            S.EnBackupDays.Value = 7
            S.RBExercise6.Checked = True
            S.EnDays.Value = 21
            S.EnTop.Text = "0.5"
            S.CBSavePDF.Checked = True
            S.EnPDFDirectory.Text = Folder & "backup"
            S.EnSets.Value = 4
            S.EnFacility.Text = "Riverside Clinic"
            S.CBTimeout.Checked = True
            S.EnTimeout.Value = 15
            S.RBServer.Checked = True
            S.EnServer.Text = "127.0.0.1"
            S.CBAuth.Checked = True
            S.EnPassword.Text = "mailpw"
            S.CBReview.Checked = True
            ' An empty result means pressing OK opened no modal window, so no value set above drew
            ' a complaint.
            Assert.Empty(Answer(AddressOf S.PBOK.PerformClick))
            ' Opened and closed again unchanged, then once more to read what was kept.
            S = New FmSet
            S.Show()
            Assert.Empty(Answer(AddressOf S.PBOK.PerformClick))
            S = New FmSet
            S.Show()
            ' The radio buttons and check boxes for the server and authentication aren't read
            ' back; only the server and password texts that go with them are.
            Assert.Equal({"False", S.CmSearchTab.Items(2), "7", "True", "21", "0.5", Folder & "backup", "4", "Riverside Clinic", "15", "127.0.0.1", "mailpw", "True"},
                         {S.CBTips.Checked.ToString(), S.CmSearchTab.Text, S.EnBackupDays.Value.ToString(), S.RBExercise6.Checked.ToString(), S.EnDays.Text, S.EnTop.Text, S.EnPDFDirectory.Text, S.EnSets.Text, S.EnFacility.Text, S.EnTimeout.Value.ToString(), S.EnServer.Text, S.EnPassword.Text, S.CBReview.Checked.ToString()})
        Finally
            S.Dispose()
            ' File.Delete does nothing when there is no file, so the restore step also holds when
            ' OK wrote no ini.
            If Before Is Nothing Then File.Delete(Ini) Else File.WriteAllText(Ini, Before)
        End Try
        Done(Folder)
    End Sub

    ''' <summary>
    ''' The only administrator can't be deleted while an ordinary user can, and editing changes only
    ''' the name.
    ''' </summary>
    <Fact>
    Public Sub UsersAreAddedEditedAndDeletedKeepingAnAdministrator()
        Dim Folder As String = Start()
        Dim S As FmSet = SecurityTab()
        ' Admin = False checks RBUser, so Bob joins as an ordinary user.
        Answer(AddressOf S.PBAddUser.PerformClick, User("Bob Ray", "bob", "pw2", False))
        S.LBUsers.SelectedIndex = 1
        ' Nothing for the id and password leaves those boxes as the edit dialog filled them, so
        ' only the name changes.
        Answer(AddressOf S.PBEditUser.PerformClick, User("Robert Ray", Nothing, Nothing, False))
        Assert.Equal("Ann Lee (Administrator), Robert Ray", Users(S))
        S.LBUsers.SelectedIndex = 0
        ' Item 0 is the Yes/No confirmation and item 1 is the refusal, so the refusal comes only
        ' after the delete is confirmed.
        Assert.Equal("At least one user must be an administrator.  You may not delete this user until a new administrator is created.", Answer(AddressOf S.PBDeleteUser.PerformClick, Click("Yes"), Click("OK"))(1))
        S.LBUsers.SelectedIndex = 1
        Answer(AddressOf S.PBDeleteUser.PerformClick, Click("Yes"))
        Assert.Equal("Ann Lee (Administrator)", Users(S))
        S.Dispose()
        Done(Folder)
    End Sub

    ''' <summary>
    ''' Adding a second user with an id already in ProUser is refused, and the first user's row
    ''' stays as it was.
    ''' </summary>
    <Fact>
    Public Sub DuplicateUserIdKeepsTheFirstUser()
        Dim Folder As String = Start()
        Dim S As FmSet = SecurityTab()
        ' After the refusal, the add dialog comes back on top with 'Other Ann' still typed. It is
        ' closed by its button named PBCancel, since its buttons show pictures. Item 0 is that
        ' dialog's title and item 1 is the message.
        Assert.Equal("This User Id is already in use.", Answer(AddressOf S.PBAddUser.PerformClick, User("Other Ann", "ann", "x", True), Click("OK"), Click("PBCancel"))(1))
        Assert.Equal("Ann Lee (Administrator)", Users(S))
        ' One password row, still 'secret', shows that nothing was overwritten and no second row
        ' was added.
        Assert.Equal({"secret"}, Rows("Select Password from ProUser"))
        S.Dispose()
        Done(Folder)
    End Sub

    <Fact>
    Public Sub NewUserNeedsNameIdAndMatchingPasswords()
        Dim Folder As String = Start()
        Dim S As FmSet = SecurityTab()
        ' Fill builds a reply that fills the four FmAddUser boxes and presses OK. After each
        ' refusal the same dialog comes back on top, is counted again and gets the next Fill. That
        ' is why the replies alternate between Fill and Click("OK").
        Dim Fill As Func(Of String, String, String, String, Action(Of Form)) =
            Function(Name, Id, P1, P2) Sub(F As Form)
                                           Dim U As FmAddUser = F
                                           U.EnUserName.Text = Name : U.EnUserId.Text = Id
                                           U.EnPassword1.Text = P1 : U.EnPassword2.Text = P2
                                           U.PBOk.PerformClick()
                                       End Sub
        Assert.Equal({"A User Name must be entered.", "A User Id must be entered.", "A password must be entered.", "The passwords must match."},
                     Answer(AddressOf S.PBAddUser.PerformClick, Fill("", "carl", "x", "x"), Click("OK"), Fill("Carl", "", "x", "x"), Click("OK"),
                            Fill("Carl", "carl", "", ""), Click("OK"), Fill("Carl", "carl", "x", "y"), Click("OK"), Fill("Carl", "carl", "o'k", "o'k")).Where(Function(T) T.EndsWith(".")))
        ' Only the last, valid Fill adds a row, so carl appears once beside ann.
        Assert.Equal({"ann", "carl"}, Rows("Select UserId from ProUser order by 1"))
        S.Dispose()
        ' The password is typed at the login as it was typed twice.
        Dim L As FmStart = LoginScreen()
        L.EnUserId.Text = "carl"
        L.EnPassword.Text = "o'k"
        ' An empty result means the login opened no message box, so the password with the
        ' apostrophe matched as stored.
        Assert.Empty(Answer(AddressOf L.PBLogin.PerformClick))
        Assert.True(FBase.Visible)
        FBase.Dispose()
        Done(Folder)
    End Sub

    ''' <summary>
    ''' Index 0 of the staff list is 'Therapist', which the fresh database already has. An empty
    ''' email is accepted, but a bad one is refused until it is corrected.
    ''' </summary>
    <Fact>
    Public Sub StaffAreAddedEditedAndDeleted()
        Dim Folder As String = Start()
        Dim P As New FmPract
        P.Show()
        Answer(AddressOf P.PBAdd.PerformClick, Staff("Dana Cole", "dana@clinic.example"))
        Answer(AddressOf P.PBAdd.PerformClick, Staff("Adams, Kim", ""))
        P.LBPract.SelectedIndex = 1
        ' On the second pass Staff(Nothing, ...) keeps 'Dana Cole-Smith' from the first pass in
        ' the dialog that came back, and corrects only the email.
        Assert.Equal("If you decide to enter an email address it must be valid.",
                     Answer(AddressOf P.PBEdit.PerformClick, Staff("Dana Cole-Smith", "bad"), Click("OK"), Staff(Nothing, "dana@smith.example"))(1))
        Assert.Equal({"Therapist", "Dana Cole-Smith", "Adams, Kim"}, P.LBPract.Items.Cast(Of String))
        ' The || operator joins name and email, so one row shows that the edit kept code 3 and
        ' stored both new values.
        Assert.Equal({"Dana Cole-Smith dana@smith.example"}, Rows("Select Practitioner_Name || ' ' || Email from Practitioner where Practitioner_Code = 3"))
        P.LBPract.SelectedIndex = 0
        ' Index 0 is 'Therapist', so this deletes the staff member the fresh database started
        ' with.
        Answer(AddressOf P.PBDelete.PerformClick, Click("Yes"))
        ' After a delete the list follows the staff's name order, so the one selected is the one deleted.
        P.LBPract.SelectedItem = "Dana Cole-Smith"
        Answer(AddressOf P.PBDelete.PerformClick, Click("Yes"))
        Assert.Equal({"Adams, Kim"}, P.LBPract.Items.Cast(Of String))
        ' The table and the list agree, so the two deletes removed rows and not just list entries.
        Assert.Equal({"Adams, Kim"}, Rows("Select Practitioner_Name from Practitioner"))
        P.Dispose()
        Done(Folder)
    End Sub

    ''' <summary>
    ''' One picture file is added twice under two descriptions; the second is made the default and
    ''' the first is deleted.
    ''' </summary>
    <Fact>
    Public Sub LogosAreAddedMadeDefaultAndDeleted()
        Dim Folder As String = Start()
        ' A blank 60 by 30 bitmap saved as PNG is enough to be picked as a logo.
        Using B As New Bitmap(60, 30)
            B.Save(Folder & "backup/acme.png", Imaging.ImageFormat.Png)
        End Using
        SetReg("PNoMessage", "True")
        Dim L As New FmLogos
        L.Show()
        ' PickFile answers the open dialog and Type answers the input box that asks for the
        ' description.
        Answer(AddressOf L.PBAdd.PerformClick, PickFile(Folder & "backup/acme.png"), Type("Acme Clinic"))
        Answer(AddressOf L.PBAdd.PerformClick, PickFile(Folder & "backup/acme.png"), Type("Second"))
        ' Adding the picture leaves a file named after its base name, with the extension cmp, in
        ' the data folder.
        Assert.True(File.Exists(Folder & "acme.cmp"))
        L.LBLogos.SelectedIndex = 1
        L.PBDefault.PerformClick()
        Assert.Equal({"Acme Clinic", "Second (Default)"}, L.LBLogos.Items.Cast(Of String))
        L.LBLogos.SelectedIndex = 0
        Answer(AddressOf L.PBDelete.PerformClick, Click("Yes"))
        ' One ListCode 30 row remains, and its description text is 'Second|acme'.
        Assert.Equal({"Second|acme"}, Rows("Select Description from ListCode where ListCode = 30"))
        L.Dispose()
        Done(Folder)
    End Sub

    <Fact>
    Public Sub LanguagesAreAddedAndDeletedButSpanishStays()
        Dim Folder As String = Start()
        Dim L As New FmLanguage
        L.Show()
        ' Type fills the input box with the new language, and Click("OK") answers the message that
        ' follows it.
        Answer(AddressOf L.PBAdd.PerformClick, Type("French"), Click("OK"))
        ' Ordered by Code, French comes after English and Spanish.
        Assert.Equal({"English", "Spanish", "French"}, Rows("Select Description from ListCode where ListCode = 11 order by Code"))
        L.LBList.SelectedIndex = 0
        Assert.Equal({"Spanish may not be deleted."}, Answer(AddressOf L.PBDelete.PerformClick, Click("OK")))
        L.LBList.SelectedIndex = 1
        ' Deleting French opens no window, so the click is made directly. Had a modal box opened,
        ' nothing would answer it and the test would hang.
        L.PBDelete.PerformClick()
        Assert.Equal({"Spanish"}, L.LBList.Items.Cast(Of String))
        Assert.Equal({"English", "Spanish"}, Rows("Select Description from ListCode where ListCode = 11 order by Code"))
        L.Dispose()
        Done(Folder)
    End Sub

    <Fact>
    Public Sub ListEntriesAreAddedTranslatedAndDeleted()
        Dim Folder As String = Start()
        Dim L As New FmList
        L.Show()
        ' Index 1 of CmList is the list stored as ListCode 7, as the Rows check after the delete
        ' shows.
        L.CmList.SelectedIndex = 1
        Answer(AddressOf L.PBAdd.PerformClick, ListItem("Weeks"))
        L.LBList.SelectedIndex = 0
        ' Entry 0 is locked, so only a message appears and no confirmation is asked.
        Assert.Equal({"This list item may not be deleted."}, Answer(AddressOf L.PBDelete.PerformClick, Click("OK")))
        L.LBList.SelectedIndex = 2
        Answer(AddressOf L.PBDelete.PerformClick, Click("Yes"))
        Assert.Empty(Rows("Select Code from ListCode where ListCode = 7 and Description = 'Weeks'"))
        Answer(AddressOf L.PBAdd.PerformClick, ListItem("Fortnights"))
        ' On the second language, entries with no translation show their first-language text
        ' followed by '(not translated)'. Editing entry 2 stores 'Quincenas' as its translation.
        L.CmLanguage.SelectedIndex = 1
        L.LBList.SelectedIndex = 2
        Answer(AddressOf L.PBEdit.PerformClick, ListItem("Quincenas"))
        Assert.Equal({"seconds (not translated)", "minutes (not translated)", "Quincenas"}, L.LBList.Items.Cast(Of String))
        ' A translation whose sub list has no row in its language opens with no sub list chosen.
        DC.Execute("Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, [Default], Conversion, Locked, Other, ListOrder) Values (6, 2, 1, 'banda', 12, 0, 0, -1, '1', 2)")
        L.CmList.SelectedIndex = 0
        L.LBList.SelectedIndex = 1
        Answer(AddressOf L.PBEdit.PerformClick, ListItem("banda elastica"))
        ' The inserted row had SubList 12; saving with no sub list chosen writes 0 over it.
        Assert.Equal({"banda elastica|0"}, Rows("Select Description, SubList from ListCode where ListCode = 6 and Code = 2 and LanguageCode = 1"))
        ' A conversion typed with a decimal comma is stored as its number.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' In de-DE the comma is the decimal separator, so '0,5' reads as one half. The thread's
        ' culture is restored in Finally so later code parses as before.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Answer(AddressOf L.PBAdd.PerformClick, ListItem("Halbminuten", "0,5"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
        Assert.Equal({"0.5"}, Rows("Select Conversion from ListCode where Description = 'Halbminuten'"))
        ' Closing reloads the program's drop-down lists.
        L.Close()
        ' DsTime is searched for the entry edited on the second language; finding it shows the
        ' lists were loaded again when the window closed.
        Assert.NotNull(DsTime.Find("Description = 'Quincenas'"))
        L.Dispose()
        Done(Folder)
    End Sub

    ' A Physio site: ElteTo.ini names its SQL Server database, which the stand-in opens as PTA.mdb;
    ' the facility list comes from a stored procedure that database does not have.
    <Fact>
    Public Sub ChoosingAFacilityWithoutItsStoredProcedureClearsTheFacility()
        Dim Folder As String = Start()
        Dim Ini As String = Application.StartupPath & "/ElteTo.ini"
        Dim Before As String = If(File.Exists(Ini), File.ReadAllText(Ini), Nothing)
        File.Copy(Folder & "velviza4.mdb", Folder & "PTA.mdb")
        ' The Physio flag goes into the data folder's ElteTo.ini, while the connection string goes
        ' into the one beside the program, which Ini names and Finally restores.
        PIC.SetIni("ElteTo", "Physio", Folder & "ElteTo.ini", "True")
        PIC.SetIni("ElteTo", "SQLDSN", Ini, "Provider=sqloledb;Data Source=pta;Initial Catalog=PTA;User Id=pta;Password=pta;")
        ' A facility is set first so that clearing it can be seen.
        SetReg("Facility", "Old Clinic")
        Try
            FBase.Show()
            Assert.True(FBase.ABChooseFacility.Visible)
            FBase.ABChooseFacility.PerformClick()
            ' GetReg would return the default '?' for a missing setting, so '' shows that Office
            ' and Facility were written as empty rather than removed.
            Assert.Equal({"", ""}, {GetReg("Office", "?"), GetReg("Facility", "?")})
            ' Both failures are written to AAAErrorLog.txt in the data folder instead of being
            ' shown in a message box.
            Assert.Contains("Stored procedure uspPTA_GetFacility_ByUser is not in this database.", File.ReadAllText(Folder & "AAAErrorLog.txt"))
            Assert.Contains("Unable to get the Facility Id for user", File.ReadAllText(Folder & "AAAErrorLog.txt"))
        Finally
            FBase.Dispose()
            If Before Is Nothing Then File.Delete(Ini) Else File.WriteAllText(Ini, Before)
        End Try
        Done(Folder)
    End Sub

    <Fact>
    Public Sub BackupIsMadeAtLogoutAndRestoreIsRecorded()
        Dim Folder As String = Start()
        Dim F As FmStart = LoginScreen()
        ' StartFMBase is called on the start screen without typing a login.
        F.StartFMBase()
        ' PickFile names the backup file in the save dialog, and Click("OK") answers the message
        ' that follows.
        Answer(AddressOf FBase.ABBackup.PerformClick, PickFile(Folder & "backup/Monday.mdb"), Click("OK"))
        FBase.ABLogout.PerformClick()
        Assert.True(F.Visible)
        ' After logout, the Backup setting holds a date more than 13 days ahead of now.
        Assert.True(CDate(GetReg("Backup", "")) > Now.AddDays(13))
        ' The backup file is opened directly as an SQLite database; finding ann there shows it is
        ' a full copy despite its mdb name.
        Using Copy As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Folder & "backup/Monday.mdb")
            Copy.Open()
            Assert.Equal("ann", New Mono.Data.Sqlite.SqliteCommand("Select UserId from ProUser", Copy).ExecuteScalar())
        End Using
        F.StartFMBase()
        ' Restore asks for confirmation (Yes) and then shows a message (OK). The setting checked
        ' next holds the restore flag and the chosen file.
        Answer(AddressOf FBase.ABRestore.PerformClick, PickFile(Folder & "backup/Monday.mdb"), Click("Yes"), Click("OK"))
        Assert.Equal({"True", Folder & "backup/Monday.mdb"}, {GetReg("Restore", ""), GetReg("RestoreDir", "")})
        FBase.Dispose()
        Done(Folder)
    End Sub

    <Fact>
    Public Sub RegistrationScreensRefuseMadeUpCodes()
        Dim Folder As String = Start("E")
        ' Code types a made-up serial into FmSerial and presses OK. After the refusal, FmSerial
        ' comes back and is closed by its PBCancel button.
        Dim Code As Action(Of Form) = Sub(F As Form)
                                          CType(F, FmSerial).EnCode.Text = "7A3F-19C2-88D0-4E6B"
                                          CType(F, FmSerial).PBOk.PerformClick()
                                      End Sub
        ' Item 0 is the FmSerial title and item 1 is the refusal.
        Assert.Equal("Invalid Code.  Please try again.", Answer(AddressOf FBase.ABRegNewMod.PerformClick, Code, Click("OK"), Click("PBCancel"))(1))
        TestEnv.Licensed("A")
        Dim S As New FmSet
        S.Show()
        Assert.Equal("Invalid Code.  Please try again.", Answer(AddressOf S.PBExerPro.PerformClick, Code, Click("OK"), Click("PBCancel"))(1))
        ' The code typed into the input box here has three groups, and it too is refused.
        Assert.Equal("Invalid Code.  Please try again.", Answer(AddressOf S.PBAdd.PerformClick, Type("5A5A-1234-ABCD"), Click("OK"))(1))
        ' Nothing was stored: the serial setting is still empty and Network still has only its '-'
        ' row.
        Assert.Equal("", GetSetting(Security.OldTitle, Security.Section, "SerialNumber", ""))
        Assert.Equal({"-"}, Rows("Select NetworkCode from Network"))
        S.Dispose()
        Done(Folder)
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleAndTheOwnedModules()
        Dim Folder As String = Start("E")
        ' Module 0 is inserted with a name and a description, so the About box has one owned
        ' module to list.
        Exec("Insert into Modules ([Module], [Name], [Description]) values (0, 'Orthopedic', 'Core exercises')")
        Dim Seen As String = Nothing
        ' The label and list items are read inside the reply, while FmAbout is still open, and
        ' then it is closed with its Cancel button.
        Answer(AddressOf FBase.ABHelpAbout.PerformClick, Sub(F As Form)
                                                             Dim A As FmAbout = F
                                                             Seen = A.Label1.Text & " | " & String.Join("; ", A.LBModule.Items.Cast(Of String))
                                                             A.PBCancel.PerformClick()
                                                         End Sub)
        ' For program E the label reads 'Exercise Expert V5'. The module shows as name, dash,
        ' description, followed by a fixed line about new modules.
        Assert.Equal("Exercise Expert V5 | Orthopedic - Core exercises; Contact your sales representative to find out about new modules.", Seen)
        Done(Folder)
    End Sub

    ' The update host is fixed in the code; http_proxy points it at a server on this machine.
    <Fact>
    Public Sub UpdateCheckAsksTheUpdateHostThroughTheProxy()
        Dim Folder As String = Start()
        Dim Requests As New List(Of String)
        ' The version published as the About box shows it, this program's own.
        Dim Version As String = "5.091"
        ' Port 0 lets the system choose a free port, which is read back from LocalEndpoint when
        ' http_proxy is set.
        Dim Server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Server.Start()
        ' Each connection serves one request. The request line is recorded, the headers are read
        ' up to the blank line, and Version is sent back as the body. Only a path containing
        ' proupg.txt gets 200. Version is captured by the lambda, so changing it changes the next
        ' reply. Server.Stop makes AcceptTcpClient throw, which the empty Catch turns into the end
        ' of the thread.
        Dim T As New Threading.Thread(Sub()
                                          Try
                                              Do
                                                  Using C As Net.Sockets.TcpClient = Server.AcceptTcpClient(), R As New StreamReader(C.GetStream())
                                                      Requests.Add(R.ReadLine())
                                                      Do While R.ReadLine() <> ""
                                                      Loop
                                                      Dim Status As String = If(Requests.Last().Contains("proupg.txt"), "200 OK", "404 Not Found")
                                                      ' The reply is ASCII, so Version.Length characters
                                                      ' equals the Content-Length in bytes; for '5.091'
                                                      ' that is 5.
                                                      Dim Reply As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.0 " & Status & vbCrLf & "Content-Length: " & Version.Length & vbCrLf & vbCrLf & Version)
                                                      C.GetStream().Write(Reply, 0, Reply.Length)
                                                  End Using
                                              Loop
                                          Catch
                                          End Try
                                      End Sub)
        ' As a background thread it can't keep the test process alive if Stop is never reached.
        T.IsBackground = True
        T.Start()
        Dim Proxy As String = Environment.GetEnvironmentVariable("http_proxy")
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & CType(Server.LocalEndpoint, Net.IPEndPoint).Port & "/")
        ' The default proxy is rebuilt after http_proxy changes so that the program's web requests
        ' go through the local server.
        Net.WebRequest.DefaultWebProxy = Net.WebRequest.GetSystemWebProxy()
        ' The server answers 5.091, this program's own version, so no upgrade is offered.
        Assert.Equal({"You already have the latest version."}, Answer(AddressOf FBase.ABCheckForUpdate.PerformClick, Click("OK")))
        Version = "5.092"
        Assert.Equal({"A new version is available on the internet. Would you like to upgrade your software?"}, Answer(AddressOf FBase.ABCheckForUpdate.PerformClick, Click("No")))
        ' Through a proxy the request line carries the full URL, so the first request shows the
        ' fixed update host and the path asked for.
        Assert.Equal("GET http://www.updates.example/demo/proupg.txt HTTP/1.1", Requests(0))
        ' A download of the upgrade that fails is not run.
        Dim Ok As Action(Of Form) = Sub(F As Form) If F.Text <> "Download Update" Then Click("OK")(F)
        ' Only proupg.txt gets 200, so the download itself gets 404. Dropping the 'Download
        ' Update' titles leaves two texts: the upgrade offer and the failure message.
        Dim Said As String() = Answer(AddressOf FBase.ABCheckForUpdate.PerformClick, Click("Yes"), Ok, Ok).Where(Function(S) S <> "Download Update").ToArray()
        Assert.Equal(2, Said.Length)
        Assert.StartsWith("Unable to download the update. ", Said(1))
        ' The old proxy is put back and the server stopped; stopping ends the listener thread's
        ' loop.
        Environment.SetEnvironmentVariable("http_proxy", Proxy)
        Net.WebRequest.DefaultWebProxy = Net.WebRequest.GetSystemWebProxy()
        Server.Stop()
        Done(Folder)
    End Sub

    <Fact>
    Public Sub IdleTimeoutCountsDownAndCancelKeepsTheProgram()
        Dim Folder As String = Start()
        ' A new timer is assigned so that Application_Idle has a fresh one to set and start.
        IdleTimer = New Timers.Timer
        ' IdleTime 5 is in minutes: 5 × 60 × 1000 gives the 300000 ms interval asserted below.
        SetReg("IdleTime", "5")
        Application_Idle(Nothing, Nothing)
        Assert.True(IdleTimer.Enabled)
        Assert.Equal(300000.0, IdleTimer.Interval)
        ' The timer is stopped so it can't fire by itself; the tick is then called directly.
        IdleTimer.Stop()
        Dim Count As Integer
        ' The tick shows FmTimerMsg titled 'Exercise Pro V5'. The reply reads its progress bar's
        ' maximum (30) and then presses Cancel.
        Assert.Equal({"Exercise Pro V5"}, Answer(Sub() IdleTimer_Tick(Nothing, Nothing), Sub(F As Form)
                                                                                         Count = CType(F, FmTimerMsg).PBar.Maximum
                                                                                         CType(F, FmTimerMsg).PBCancel.PerformClick()
                                                                                     End Sub))
        Assert.Equal(30, Count)
        ' After the cancel the database connection is still open, so the program keeps running.
        Assert.Equal(ConnectionState.Open, DB.State)
        Done(Folder)
    End Sub

    <Fact>
    Public Sub Version4DataIsConverted()
        Dim Old As String = OldDatabase("A")
        ' The old program's registry settings point at the old folder and carry a slogan; Finally
        ' deletes that section even if the conversion throws.
        SaveSetting("Exercise Pro - Active Care", "ActiveCare", "DBMPath", Old)
        SaveSetting("Exercise Pro - Active Care", "ActiveCare", "PicPath", Old)
        SaveSetting("Exercise Pro - Active Care", "ActiveCare", "Slogan", "Moving well")
        Dim Folder As String = Start("A")
        ' Topic 1 already exists in the new database before conversion, which forces the old
        ' topics to move up.
        DC.Execute("Insert into Standard_Text (Text_Counter, Description) Values (1, 'Knee care')")
        Try
            Assert.True(ConvertData())
        Finally
            DeleteSetting("Exercise Pro - Active Care")
        End Try
        Assert.Equal("Moving well", GetReg("Slogan", ""))
        ' After the conversion the repetitions list, ordered by code, ends with the old 'laps'
        ' entry.
        Assert.Equal({"repetitions", "minutes", "minutes", "laps"}, Rows("Select Description from ListCode where ListCode = 9 order by Code"))
        Assert.Equal({"Doe"}, Rows("Select Last_Name from History"))
        Assert.Equal({"Wall push"}, Rows("Select Exercise_Description from Exercise where Exercise_Code = 'U'"))
        ' The old topics 1 and 2 become 2 and 3, and the client's program keeps its topic.
        Assert.Equal({"2|Old knee care"}, Rows("Select Exercise_Counter, Description from History_Detail, Standard_Text where Exercise_Counter = Text_Counter order by Exercise_Counter"))
        Done(Folder)
        Directory.Delete(Old, True)
    End Sub

    <Fact>
    Public Sub Version3DataIsConverted()
        Dim Old As String = OldDatabase("P")
        ' ConvertData3 is given a folder whose database file is named velviza3.mdb.
        File.Move(Old & "velviza4.mdb", Old & "velviza3.mdb")
        ' Exerpro3.ini in the old folder holds the data path and the mail server the conversion
        ' reads.
        PIC.SetIni("ExercisePro", "DBMPath", Old & "Exerpro3.ini", Old)
        PIC.SetIni("ExercisePro", "MailServer", Old & "Exerpro3.ini", "mail.clinic.example")
        Dim Folder As String = Start()
        DC.Execute("Insert into Standard_Text (Text_Counter, Description) Values (1, 'Knee care')")
        ' A protocol already on topic 1 must keep it after the old topics move up.
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (10, 1, 'P', 0, True)")
        Assert.True(ConvertData3("ExercisePro", Old & "Exerpro3.ini"))
        Assert.Equal("mail.clinic.example", GetReg("MailServer", ""))
        Assert.Equal({"repetitions", "minutes", "laps"}, Rows("Select Description from ListCode where ListCode = 9 order by Code"))
        ' Unlike the version 4 conversion, first and last name end up together in Last_Name.
        Assert.Equal({"Jane Doe"}, Rows("Select Last_Name from History"))
        ' The old topics 1 and 2 become 2 and 3: the client's program keeps its topic, and the
        ' protocol already here keeps topic 1.
        Assert.Equal({"1|Knee care", "2|Old knee care"}, Rows("Select Exercise_Counter, Description from History_Detail, Standard_Text where Exercise_Counter = Text_Counter union all Select Exercise_Counter, Description from Protocol, Standard_Text where Exercise_Counter = Text_Counter order by 1"))
        Done(Folder)
        Directory.Delete(Old, True)
    End Sub

    ' A previous version's data folder: the schema with the lists and the detail flag of version 3
    ' added, a user list entry in each, a staff member, a client's program with a user topic, a
    ' user exercise.
    Private Shared Function OldDatabase(ByVal Program As String) As String
        Dim Old As String = Fresh(Program)
        ' These four code tables are the version 3 lists that the converted data starts from.
        Exec("Create Table Rep_Code (Rep_Code SMALLINT, Language_Code SMALLINT, Rep_Description TEXT(50))")
        Exec("Create Table Times_Code (Times_Code SMALLINT, Language_Code SMALLINT, Times_Description TEXT(50), PerWeek SMALLINT)")
        Exec("Create Table Time_Code (Time_Code SMALLINT, Language_Code SMALLINT, Time_Description TEXT(50))")
        Exec("Create Table Weight_Code (Weight_Code SMALLINT, Language_Code SMALLINT, Weight_Description TEXT(50), Qualifier TEXT(10))")
        Exec("Insert into Rep_Code values (5, 0, 'laps')")
        Exec("Insert into ListCode (ListCode, Code, LanguageCode, Description) values (9, 7, 0, 'laps')")
        Exec("Insert into Practitioner (Practitioner_Code, Practitioner_Name) values (5, 'Old Staff')")
        Exec("Insert into History (History_Key, First_Name, Last_Name, Practitioner_Name, [Date], [Language], Comment, Office_Code, GridDays, ChartComment) values (1, 'Jane', 'Doe', 'Old Staff', '2003-03-04 00:00:00', 0, 'knee', 'MASTER', 14, '')")
        Exec("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description) values (3, 'U', 'Wall push')")
        ' History_Detail gets the version 3 detail flag column before its row is inserted.
        Exec("Alter Table History_Detail Add Column Repetitions_Flag BIT")
        Exec("Insert into Standard_Text (Text_Counter, Description, FileName, Update_Date) values (1, 'Old knee care', 'PE00001', '2003-03-04 00:00:00')")
        Exec("Insert into Standard_Text (Text_Counter, Description, FileName, Update_Date) values (2, 'Old back care', 'PE00002', '2003-03-04 00:00:00')")
        ' The client's detail row points at old topic 1, which the conversion must move to 2.
        Exec("Insert into History_Detail (Standard_Flag, History_Key, Exercise_Counter, Exercise_Code) values (-1, 1, 1, 'P')")
        DB.Close()
        Return Old
    End Function

    ' A licensed start on a fresh database with its lists loaded, a login user and the main window
    ' object the screens refer to.
    Private Shared Function Start(Optional ByVal Program As String = "P") As String
        Dim Folder As String = Fresh(Program)
        SetReg("Tool", "False")
        SetReg("ShowHelpTip", "False")
        SetReg("RNoMessage", "True")
        ' The doubled apostrophe stores the question as "My cat's name", which the login test
        ' expects.
        Exec("Insert into ProUser (UserId, UserName, Password, Question, UserType) values ('ann', 'Ann Lee', 'secret', 'My cat''s name', 'A')")
        PopulateGlobalLists()
        ' A new main window each time, so earlier tests' disposed windows aren't reused.
        FBase = New FmBase
        Return Folder
    End Function

    ' The start screen with its login panel, as FmStart shows it when a login is required.
    Private Shared Function LoginScreen() As FmStart
        Dim F As New FmStart
        ' Timer1 is turned off before Show so it can't fire while the test drives the screen.
        F.Timer1.Enabled = False
        F.Show()
        F.Height = 430
        Return F
    End Function

    ''' <summary>
    ''' Tab index 6 holds the user list, and CBPassword is checked before its buttons are used.
    ''' </summary>
    Private Shared Function SecurityTab() As FmSet
        Dim S As New FmSet
        S.Show()
        S.TBMain.SelectedIndex = 6
        S.CBPassword.Checked = True
        Return S
    End Function

    Private Shared Function Users(ByVal S As FmSet) As String
        ' Items are joined with ', ', the form the user tests compare against.
        Return String.Join(", ", S.LBUsers.Items.Cast(Of Object))
    End Function

    Private Shared Function User(ByVal Name As String, ByVal Id As String, ByVal Password As String, ByVal Admin As Boolean) As Action(Of Form)
        Return Sub(F As Form)
                   Dim U As FmAddUser = F
                   U.EnUserName.Text = Name
                   If Id IsNot Nothing Then U.EnUserId.Text = Id
                   ' On a one-line If both statements after Then are conditional, so Nothing
                   ' leaves both password boxes untouched; otherwise both get the same text.
                   If Password IsNot Nothing Then U.EnPassword1.Text = Password : U.EnPassword2.Text = Password
                   ' Exactly one of the two radio buttons is checked, chosen by Admin.
                   U.RBAdmin.Checked = Admin
                   U.RBUser.Checked = Not Admin
                   U.PBOk.PerformClick()
               End Sub
    End Function

    Private Shared Function Staff(ByVal Name As String, ByVal Email As String) As Action(Of Form)
        Return Sub(F As Form)
                   Dim A As FmAddPra = F
                   ' A Nothing name keeps whatever the dialog already shows, but the email is
                   ' always written, so '' clears it.
                   If Name IsNot Nothing Then A.EnPract.Text = Name
                   A.EnEmail.Text = Email
                   A.PBOk.PerformClick()
               End Sub
    End Function

    Private Shared Function ListItem(ByVal Description As String, Optional ByVal Conversion As String = "") As Action(Of Form)
        Return Sub(F As Form)
                   CType(F, FmEditList).EnDescription.Text = Description
                   ' An empty Conversion leaves the box as the dialog filled it.
                   If Conversion <> "" Then CType(F, FmEditList).EnConversion.Text = Conversion
                   CType(F, FmEditList).PBOk.PerformClick()
               End Sub
    End Function

    Private Shared Sub Exec(ByVal SQL As String)
        ' DB is used late-bound, so this works with whatever command type its connection creates.
        Dim Cmd As Object = DB.CreateCommand()
        Cmd.CommandText = SQL
        Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Runs Action and answers, one after another, the modal windows it brings to the top (message
    ''' and input boxes, file dialogs, the program's dialogs); a window comes back on top after a
    ''' box it opened is answered; one beyond the replies is closed. Returns each window's text: a
    ''' message box's message, else the title.
    ''' </summary>
    Private Shared Function Answer(ByVal Action As Action, ByVal ParamArray Replies() As Action(Of Form)) As List(Of String)
        Dim Texts As New List(Of String)
        Dim Last As Form = Nothing
        ' The reply timer's Tick fires on the UI thread. It keeps firing while Action sits in a
        ' modal window's message loop, which is how windows get answered during the call.
        Dim T As New Timer With {.Interval = 50}
        AddHandler T.Tick, Sub()
                               Dim Top As Form = Nothing
                               For Each F As Form In Application.OpenForms
                                   ' The last visible modal form in OpenForms is taken as the one
                                   ' on top.
                                   If F.Visible AndAlso F.Modal Then Top = F
                               Next
                               ' Skipping the window already answered stops it from being answered
                               ' twice. When a box it opened closes, it comes back on top, differs
                               ' from Last, and is counted again.
                               If Top Is Nothing OrElse Top Is Last Then Exit Sub
                               Last = Top
                               ' A message box's message is read from its private field
                               ' msgbox_text, since its title is not the message.
                               Texts.Add(If(Top.GetType().Name = "MessageBoxForm", FieldOf(Top, "msgbox_text"), Top.Text))
                               ' Texts.Count is the 1-based number of this window. With two
                               ' replies, the third window found just gets Close.
                               Dim Reply As Action(Of Form) = If(Texts.Count > Replies.Length, Sub(F As Form) F.Close(), Replies(Texts.Count - 1))
                               ' BeginInvoke posts the reply, so the Tick handler returns before
                               ' the reply opens modal windows of its own.
                               Top.BeginInvoke(Sub() Reply(Top))
                           End Sub
        T.Start()
        ' Action returns only after every modal window it opened has closed, either answered or
        ' closed as extra.
        Action()
        T.Dispose()
        Return Texts
    End Function

    ' Clicks the button showing Text or named Text (the program's buttons show pictures).
    Private Shared Function Click(ByVal Text As String) As Action(Of Form)
        ' '&' is removed because it marks an access key in button text. First throws when no
        ' button matches.
        Return Sub(F As Form) Buttons(F).First(Function(B) B.Text.Replace("&", "") = Text Or B.Name = Text).PerformClick()
    End Function

    Private Shared Function Buttons(ByVal C As Control) As IEnumerable(Of Button)
        ' Buttons directly on the control come first, then the buttons inside each child, searched
        ' recursively.
        Return C.Controls.OfType(Of Button).Concat(C.Controls.Cast(Of Control).SelectMany(AddressOf Buttons))
    End Function

    ' Answers an input box.
    Private Shared Function Type(ByVal Text As String) As Action(Of Form)
        Return Sub(F As Form)
                   ' The first TextBox directly on the form is the input box's entry field.
                   F.Controls.OfType(Of TextBox).First().Text = Text
                   Click("OK")(F)
               End Sub
    End Function

    ' Answers an open or save dialog with a file.
    Private Shared Function PickFile(ByVal Path As String) As Action(Of Form)
        Return Sub(F As Form)
                   ' The dialog form's private field owner holds the dialog object, whose file
                   ' name box and open/save button are reached by reflection.
                   Dim Dialog As Object = FieldOf(F, "owner")
                   CType(FieldOf(Dialog, "fileNameComboBox"), ComboBox).Text = Path
                   CType(FieldOf(Dialog, "openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Private Shared Function FieldOf(ByVal O As Object, ByVal Name As String) As Object
        Dim T As System.Type = O.GetType()
        ' The search walks up base types until a type declares the private field. If none does, T
        ' becomes Nothing and the next GetField call throws.
        Do Until T.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
            T = T.BaseType
        Loop
        Return T.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(O)
    End Function
End Class
