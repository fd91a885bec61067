' The database as the program reaches it: Access SQL through CADOCommand/CADORecordset (CADO.vb) on
' the OleDb stand-in over a fresh database made from the schema script.
Public Class DatabaseTests

    <Fact>
    Public Sub DateLiteralsStoreDatesThatSelectByRange()
        ' Fresh() starts each test on a new database, so rows left by earlier tests cannot change
        ' the counts asserted below.
        Fresh()
        Audit.Add("client opened")
        ' This row is one second before midnight and the next row is at the following midnight, so
        ' a one-day range must take the first row and leave the second out.
        DC.Execute("Insert into ClientHistory (CreateDate, Description) Values (#" & New Date(2020, 3, 4, 23, 59, 59) & "#, 'late')")
        DC.Execute("Insert into ClientHistory (CreateDate, Description) Values (#3/5/2020#, 'next day')")

        Dim LB As New ListBox
        ' The start and end are the same day. One item back means the late-night row falls inside
        ' the range and the next-day row does not.
        Audit.GetList(LB, "03/04/2020", "03/04/2020")
        Assert.Equal(1, LB.Items.Count)
        ' A range of today finds the entry Audit.Add wrote, and each listed item ends with " - "
        ' followed by that entry's text.
        Audit.GetList(LB, Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture), Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture))
        Assert.EndsWith(" - client opened", LB.Items(0))
    End Sub

    <Fact>
    Public Sub SqlServerModeLeavesQuotedTextAsTyped()
        Fresh()
        ' With the SQLServer setting on, the audit text holds a '#' and the word "true", both of
        ' which have meaning in Access SQL. The assertion checks that they come back exactly as
        ' typed.
        SetReg("SQLServer", "True")
        Audit.Add("Room #2 is true")
        Dim LB As New ListBox
        Dim Day As String = Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
        Audit.GetList(LB, Day, Day)
        Assert.EndsWith(" - Room #2 is true", LB.Items(0))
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
        ' After the insert, the first and last rows are different rows, so the update and the
        ' delete leave one row that carries the new email.
        P.MoveFirst()
        P.GetRow()("Email") = "staff@clinic.example"
        P.Update(P.GetRow(), "Practitioner")
        P.MoveLast()
        P.Delete()

        Dim R As New CADORecordset
        R.Open("Select Practitioner_Code, Email from Practitioner", DB)
        Assert.Equal(1, R.RecordCount)
        Assert.Equal("staff@clinic.example", R.Fields("Email").Value)
        ' No error log is written while every call succeeds. The rollback test below reads the
        ' same file for a logged failure.
        Assert.False(File.Exists(DBMPath & "AAAErrorLog.txt"))
    End Sub

    <Fact>
    Public Sub FailedStatementRollsBackTheTransaction()
        Fresh()
        DTrans = DB.BeginTransaction
        DC.Execute("Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) Values (2, 1, 'E')", DTrans)
        ' This insert names two columns but gives three values, so it fails inside the transaction
        ' that also holds the valid first insert.
        DC.Execute("Insert into Favorites (Practitioner_Code, Exercise_Counter) Values (2, 2, 'E')", DTrans)
        ' A second failure in the rolled-back transaction is logged too.
        DC.Execute("Insert into Favorites (Practitioner_Code, Exercise_Counter) Values (2, 3, 'E')", DTrans)

        Dim R As New CADORecordset
        R.Open("Select Exercise_Counter from Favorites", DB)
        ' EOF here means no Favorites row survived, not even the first insert, which was valid.
        Assert.True(R.EOF)
        Assert.Contains("CADOCommand.Execute", File.ReadAllText(DBMPath & "AAAErrorLog.txt"))
    End Sub

End Class
