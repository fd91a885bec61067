Imports System.Reflection

' The start: settings in INI files and the registry, the registration dialog, the command line.
Public Class StartTests

    <Fact>
    Public Sub GetRegFallsBackToRegistry()
        ' The folder is named with backslashes and a trailing one, as DBMPath is joined with file
        ' names, but it is created and deleted through its forward-slash form.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "selvotro-" & Guid.NewGuid().ToString("N")).Replace("/", "\") & "\"
        Directory.CreateDirectory(Folder.Replace("\", "/"))
        ' GetReg reads DBMPath\ElteTo.ini first, the registry (CheckUpdate=False there) when the file has no value.
        TestEnv.Licensed("P")
        DBMPath = Folder
        Try
            ' Each default passed is the opposite of the expected answer, so neither read can pass
            ' by falling through to its default.
            Assert.Equal("False", GetReg("CheckUpdate", "True"))
            PIC.SetIni("ElteTo", "CheckUpdate", Folder & "ElteTo.ini", "True")
            Assert.Equal("True", GetReg("CheckUpdate", "False"))
        Finally
            Directory.Delete(Folder.Replace("\", "/"), True)
        End Try
    End Sub

    <Fact>
    Public Sub FmSerialRefusesMadeUpCode()
        TestEnv.Licensed("P")
        Dim F As New FmSerial
        F.Show()
        ' A made-up code must be refused with this message, leave Register false and the form
        ' open, and store no SerialNumber under the settings name Licensed cleared.
        F.EnCode.Text = "3F2A-91C4-7D0E-55B8-A6E1-0C93-4B7F-D218"
        Assert.Equal("Invalid Code.  Please try again.", AnswerMessageBox(AddressOf F.PBOk.PerformClick))
        Assert.False(F.Register)
        Assert.True(F.Visible)
        Assert.Equal("", GetSetting(MODULE11.Security.OldTitle, MODULE11.Security.Section, "SerialNumber", ""))
        F.PBCancel.PerformClick()
        Assert.False(F.Register)
        F.Dispose()
    End Sub

    <Fact>
    Public Sub FmStartReadsClientOrHL7FromCommandLine()
        Dim F As New FmStart
        Dim G As Guid = Guid.NewGuid()
        Try
            ' Fields are split at "|": client id (read back as a Long), name, practitioner, guid
            ' and exercise list, then a window handle, 4660 here, which sets TargethWnd and its
            ' flag.
            F.ReadCommandLine("42|Smith, John|Dr. Jones|" & G.ToString() & "|E12, U7|4660")
            Assert.Equal(42L, FieldOf(F, "ClientId"))
            Assert.Equal("Smith, John", FieldOf(F, "ClientName"))
            Assert.Equal("Dr. Jones", FieldOf(F, "PractitionerName"))
            Assert.Equal(G, FieldOf(F, "ClientGuid"))
            Assert.Equal("E12, U7", FieldOf(F, "ExerciseString"))
            Assert.True(MODULE11.TargethWndFlag)
            Assert.Equal(New IntPtr(4660), MODULE11.TargethWnd)
            Assert.Null(MODULE11.HL7)

            ' A line beginning with HL7 fills MODULE11.HL7 instead. Names arrive last name first,
            ' so Smith|John reads as "John Smith" and Jones|Ann as "Ann Jones".
            F.ReadCommandLine("HL7|P1|77|Smith|John|19600101|20240102|D9|Jones|Ann")
            Assert.True(MODULE11.HL7.Valid)
            Assert.Equal("John Smith", MODULE11.HL7.ClientName)
            Assert.Equal("Ann Jones", MODULE11.HL7.IssuedBy)
        Finally
            F.Dispose()
            MODULE11.HL7 = Nothing
            MODULE11.TargethWndFlag = False
            MODULE11.TargethWnd = IntPtr.Zero
        End Try
    End Sub

    ' A Matrix start, once the licence is accepted, opens the site's database VelviZa3 and finds the
    ' user's facility by the session's logon.
    <Fact>
    Public Sub MatrixStartNamesTheUsersFacilityAndOffice()
        Dim Folder As String = Fresh()
        Facilities()
        DC.Execute("Insert into Associate (AssocId, FacilityId, UserLogon) Values (7, 3, '" & Environment.UserName & "')")
        DC.Execute("Insert into AssocRights (AssocId, AssocCode) Values (7, 'm')")
        ' The database is closed before its file is renamed to the name this start opens.
        DB.Close()
        File.Move(Folder & "velviza4.mdb", Folder & "VelviZa3.mdb")
        ' Office starts as EAST; the start is expected to set it back to MASTER and to add
        ' facility 3's name, the one linked to the logon, to the title.
        SetReg("Office", "EAST")
        SetReg("MatrixDSN", "matrix")
        Dim F As New FmStart
        ' The form's timer is stopped, so the start runs only through the private method called by
        ' reflection.
        F.Timer1.Enabled = False
        Try
            GetType(FmStart).GetMethod("GetMatrixInfo", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
            Assert.Equal("Exercise Pro V5 - East Clinic", Security.Title)
            Assert.Equal("MASTER", GetReg("Office", ""))
        Finally
            F.Dispose()
            Done(Folder)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a private instance field by name, where FmStart keeps what it parsed from the command
    ''' line.
    ''' </summary>
    Private Function FieldOf(ByVal O As Object, ByVal Name As String) As Object
        Return O.GetType().GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(O)
    End Function

End Class
