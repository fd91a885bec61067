' The database as the program reaches it: Access SQL through CADOCommand/CADORecordset (CADO.vb) on
' the OleDb stand-in over a fresh database made from the schema script.
Public Class DatabaseTests

    <Fact>
    Public Sub DateLiteralsStoreDatesThatSelectByRange()
        Fresh()
        Audit.Add("client opened")
        DC.Execute("Insert into ClientHistory (CreateDate, Description) Values (#" & New Date(2020, 3, 4, 23, 59, 59) & "#, 'late')")
        DC.Execute("Insert into ClientHistory (CreateDate, Description) Values (#3/5/2020#, 'next day')")

        Dim LB As New ListBox
        Audit.GetList(LB, "03/04/2020", "03/04/2020")
        Assert.Equal(1, LB.Items.Count)
        Audit.GetList(LB, Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture), Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture))
        Assert.EndsWith(" - client opened", LB.Items(0))

        Dim R As New CADORecordset
        R.Open("Select CreateDate, Description from ClientHistory where CreateDate > #3/4/2020 11:00 PM# and CreateDate <= #03/05/2020 00:00:00# order by CreateDate", DB)
        Assert.Equal(2, R.RecordCount)
        Assert.Equal(New Date(2020, 3, 4, 23, 59, 59), R.Fields("CreateDate").Value)
    End Sub

    <Fact>
    Public Sub YesNoWrittenAsTrueOrAnyNumberReadsBackAsBoolean()
        Fresh()
        DC.Execute("Update SearchCriteria set NotExpert = True where CriteriaId = 3")
        DC.Execute("Update SearchCriteria set NotExpert = 1 where CriteriaId = 4")
        DC.Execute("Update SearchCriteria set NotExpert = -1 where CriteriaId = 5")

        Dim R As New CADORecordset
        R.Open("Select CriteriaId, NotExpert from SearchCriteria where NotExpert = -1 order by CriteriaId", DB)
        Assert.Equal(3, R.RecordCount)
        Assert.Equal(True, R.Fields("NotExpert").Value)
        R.Open("Select CriteriaId, NotExpert from SearchCriteria", DB)
        Assert.Equal(3, R.DataTable.Select("NotExpert = True").Length)
    End Sub

    <Fact>
    Public Sub RecordsetInsertsUpdatesAndDeletesRows()
        Fresh()
        Dim P As New CADORecordset
        P.Open("Select Practitioner_Name, Practitioner_Code, Office_Code, Email from Practitioner order by Practitioner_Code", DB, "", False)
        Dim Row As DataRow = P.NewRow
        Row("Practitioner_Name") = "Lee"
        Row("Practitioner_Code") = 3
        Row("Office_Code") = "MASTER"
        P.Insert(Row, "Practitioner")
        P.MoveFirst()
        P.GetRow()("Email") = "staff@clinic.example"
        P.Update(P.GetRow(), "Practitioner")
        P.MoveLast()
        P.Delete()

        Dim R As New CADORecordset
        R.Open("Select Practitioner_Code, Email from Practitioner", DB)
        Assert.Equal(1, R.RecordCount)
        Assert.Equal("staff@clinic.example", R.Fields("Email").Value)
        Assert.False(File.Exists(DBMPath & "AAAErrorLog.txt"))
    End Sub

    <Fact>
    Public Sub FailedStatementRollsBackTheTransaction()
        Fresh()
        DTrans = DB.BeginTransaction
        DC.Execute("Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) Values (2, 1, 'E')", DTrans)
        DC.Execute("Insert into Favorites (Practitioner_Code, Exercise_Counter) Values (2, 2, 'E')", DTrans)

        Dim R As New CADORecordset
        R.Open("Select Exercise_Counter from Favorites", DB)
        Assert.True(R.EOF)
        Assert.Contains("CADOCommand.Execute", File.ReadAllText(DBMPath & "AAAErrorLog.txt"))
    End Sub

    <Fact>
    Public Sub ReadingOutsideAPendingTransactionRollsItBack()
        Fresh()
        DTrans = DB.BeginTransaction
        DC.Execute("Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) Values (2, 1, 'E')", DTrans)

        Dim R As New CADORecordset
        R.Open("Select Exercise_Counter from Favorites", DB)
        Assert.True(R.EOF)
        Assert.False(File.Exists(DBMPath & "AAAErrorLog.txt"))
    End Sub

    <Fact>
    Public Sub DuplicateKeyRaisesTheAccessErrorNumber()
        Fresh()
        Dim Number As Integer = 0
        Dim Ins As Common.DbCommand = DB.CreateCommand()
        Ins.CommandText = "Insert into Practitioner (Practitioner_Code, Practitioner_Name) Values (2, 'Again')"
        Try
            Ins.ExecuteNonQuery()
        Catch
            Number = Err.Number
        End Try
        Assert.Equal(-2147467259, Number)
    End Sub

    <Fact>
    Public Sub StartListsHoldEachTabsCriteriaAsOneRun()
        Fresh()
        PopulateGlobalLists()

        Dim Seen As New List(Of Integer)
        DsTabCriteria.MoveFirst()
        Do Until DsTabCriteria.EOF
            If Seen.Count = 0 OrElse Seen(Seen.Count - 1) <> DsTabCriteria.Fields("TabId").Value Then Seen.Add(DsTabCriteria.Fields("TabId").Value)
            DsTabCriteria.MoveNext()
        Loop
        Assert.Equal(New HashSet(Of Integer)(Seen).Count, Seen.Count)
        Assert.Contains(12, Seen)
        Assert.NotNull(DsTabs.Find("TabId = 12 and DefaultSearchType = 'N'"))
        Assert.Equal(4, DsSearchCategory.RecordCount)
        Assert.False(File.Exists(DBMPath & "AAAErrorLog.txt"))
    End Sub

End Class
