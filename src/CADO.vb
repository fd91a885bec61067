' Wraps OleDb for the rest of the program. CADOCommand runs SQL that returns no rows,
' CADORecordset loads query or stored-procedure results into a DataTable and walks it with a row
' cursor, CADOParameters carries stored-procedure arguments, and CAudit writes and lists
' ClientHistory entries on top of them. When GetReg reports the "SQLServer" setting as "True", SQL
' text first goes through a ConvertToSQL pass. A recordset must be opened before its cursor,
' field, Find or write methods are used, because they all act on the table and adapter that Open
' leaves behind. Caught failures go to the console and WriteEvent, and to a message box when
' DebugFlag is set, instead of being thrown.
Imports System.Data.OleDb
Public Class CADOCommand
	''' <summary>
	''' Replaced on every Execute call, so it only ever holds the last command run.
	''' </summary>
	Dim Command As OleDb.OleDbCommand
	Public Function ConvertToSQL(S As String) As String
		'
		'  Changes #'s to ' and True to -1, outside quoted text.
		'
		Dim Parts() As String = Split(S, "'")
		For i As Integer = 0 To UBound(Parts) Step 2
			S = Parts(i)
			S = Replace(S, "#", "'")
			' The "= True" forms come before the bare "True" replacement; otherwise "=True" would
			' turn into "=-1" first.
			S = Replace(S, "= True", "= -1")
			S = Replace(S, "=True", "= -1")
			S = Replace(S, "=False", "= 0")
			S = Replace(S, "= False", "= 0")
			S = Replace(S, "True", "-1")
			S = Replace(S, "False", "0")
			Parts(i) = S
		Next
		Return Join(Parts, "'")
	End Function
	Sub Execute(SQLQ As String)
		'
		'  Can be called in or outside a transaction.
		'
		Try
			' Any value other than exactly "True" leaves the SQL untouched.
			Dim Convert As String = GetReg("SQLServer", "False")
			If Convert = "True" Then
				SQLQ = ConvertToSQL(SQLQ)
			End If

            Command = New System.Data.OleDb.OleDbCommand(SQLQ, DB)
            Command.ExecuteNonQuery()
        Catch ex As Exception
            ' Only this exact provider message triggers the retry: DTrans is rolled back and the
            ' same text is executed again. Any other error is only logged.
            If ex.Message = "ExecuteNonQuery requires the command to have a transaction when the connection assigned to the command is in a pending local transaction.  The Transaction property of the command has not been initialized." Then
                DTrans.Rollback()
                Execute(SQLQ)
            Else
                Console.WriteLine(ex.Message)
                WriteEvent("CADOCommand.Execute: " & ex.Message & " SQL: " & SQLQ)
                If DebugFlag Then MsgBox(ex.Message)
            End If
        End Try
	End Sub
	''' <summary>
	''' ForceNoConvert lets a caller send text that must not be rewritten, even when the "SQLServer"
	''' setting is "True".
	''' </summary>
	Sub Execute(SQLQ As String, ByRef Tran As OleDb.OleDbTransaction, Optional Byval ForceNoConvert As Boolean = False)
		Try
			'
			'  A transaction alternative.
			'
            Dim Convert As String = GetReg("SQLServer", "False")
            If Convert = "True" And Not ForceNoConvert Then
                SQLQ = ConvertToSQL(SQLQ)
            End If

			' Binding the command to Tran is what allows it to run while that transaction is
			' pending on the connection.
			Command = New OleDb.OleDbCommand(SQLQ, DB, Tran)
            Command.ExecuteNonQuery()
        Catch ex As Exception
            ' A transaction that an earlier failure has already rolled back is not rolled back again.
            If Tran.Connection IsNot Nothing Then Tran.Rollback()
            ' The error is not rethrown, so a caller can only see the failure through Tran having
            ' been rolled back.
            Console.WriteLine(ex.Message)
            WriteEvent("CADOCommand.Execute: " & ex.Message & " SQL: " & SQLQ)
            If DebugFlag Then MsgBox(ex.Message)
        End Try
	End Sub
End Class
Public Class CADOParameter
	Public Name As String
	Public Value As Object
    Sub New(ByVal N As String, ByVal V As Object)
		Name = N
		Value = V
	End Sub
End Class
''' <summary>
''' Parameters keep the order of the Add calls, and OpenStoredProc passes them to the command in
''' that same order.
''' </summary>
Public Class CADOParameters
	Inherits CollectionBase
	Sub Add(ByVal Name As String, ByVal Value As Object)
        Dim P As New CADOParameter(Name, Value)
        List.Add(P)
	End Sub
End Class
Public Class CADORecordset
	''' <summary>
	''' Cursor into Ds. EOF, BOF, Fields, GetRow and Delete all read the row at this index.
	''' </summary>
	Dim Row As Integer
	Dim Ds As New DataTable
	''' <summary>
	''' The text as last opened, stored after any conversion, which Requery reruns.
	''' </summary>
	Dim SQLQ As String
	Dim Connection As OleDb.OleDbConnection
	''' <summary>
	''' Adapter from the last Open, reused by Insert, Update and Delete to generate their write
	''' commands.
	''' </summary>
	Dim DA As OleDbDataAdapter
	Public ReadOnly Property DataTable() As DataTable
		Get
			Return Ds
		End Get
	End Property
	ReadOnly Property EOF As Boolean
		Get
			' With an empty table, EOF is already True right after Open, because Row is 0.
			If Row >= Ds.Rows.Count Then Return True
			Return False
		End Get
	End Property
	ReadOnly Property BOF As Boolean
		Get
			If Row < 0 Then Return True
			Return False
		End Get
	End Property
	ReadOnly Property RowValue As Integer
		Get
			Return Row
		End Get
	End Property
	ReadOnly Property RecordCount As Integer
		Get
			Return Ds.Rows.Count
		End Get
	End Property
	Public Function ConvertToSQL(S As String) As String
		'
		'  Changes #'s to ' and True to -1, outside quoted text.
		'
		Dim Parts() As String = Split(S, "'")
		For i As Integer = 0 To UBound(Parts) Step 2
			S = Parts(i)
			S = Replace(S, "#", "'")
			' Unlike CADOCommand's version, an equality test on True becomes "<> 0", so any
			' non-zero flag matches. For example, "Flag = True" becomes "Flag <> 0". Lower-case
			' spellings are handled as well.
			S = Replace(S, "= True", "<> 0")
			S = Replace(S, "= true", "<> 0")
			S = Replace(S, "=True", "<> 0")
			S = Replace(S, "=true", "<> 0")
			S = Replace(S, "=False", "= 0")
			S = Replace(S, "=false", "= 0")
			S = Replace(S, "= False", "= 0")
			S = Replace(S, "= false", "= 0")
			S = Replace(S, "True", "-1")
			S = Replace(S, "true", "-1")
			S = Replace(S, "False", "0")
			S = Replace(S, "false", "0")
			' Also brackets Default, turns "Union S" into "Union All S" and turns UCase into
			' Upper, again only outside quoted text.
			S = Replace(S, "Default ", "[Default] ")
			S = Replace(S, "Default,", "[Default],")
			S = Replace(S, "Union S", "Union All S")
			S = Replace(S, "UCase", "Upper")
			S = Replace(S, "Ucase", "Upper")
			Parts(i) = S
		Next
		Return Join(Parts, "'")
	End Function
    Sub OpenStoredProc(ByVal StoredName As String, ByRef DC As OleDb.OleDbConnection, ByRef ADOParameters As CADOParameters)
        '
        ' Similar to OpenTrans but uses Stored Procedures.
        '
        Dim SPCommand As New System.Data.OleDb.OleDbCommand
        SQLQ = StoredName
        Connection = DC
        Try
            DA = New OleDb.OleDbDataAdapter

            SPCommand.CommandType = CommandType.StoredProcedure
            SPCommand.CommandText = StoredName
            ' The CADOParameter entries are cast back out of CollectionBase's list.
            For Each ADOParameter As CADOParameter In ADOParameters
                SPCommand.Parameters.AddWithValue(ADOParameter.Name, ADOParameter.Value)
            Next

            SPCommand.Connection = DC
            DA.SelectCommand = SPCommand

            ' Ds is not reset here, so Fill adds to whatever rows the table already holds.
            DA.Fill(Ds)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("CADORecordset - " & SQLQ & " Open: " & ex.Message)
            If DebugFlag Then MsgBox(ex.Message)

        End Try

        ' The cursor is reset even after a failed fill, leaving EOF true when no rows loaded.
        Row = 0
    End Sub
    Sub Open(SQL As String, ByRef DC As OleDb.OleDbConnection, Optional Holder As String = "", Optional ByVal NoSQLServer As Boolean = False)
        Dim StartTime As DateTime
        If DebugFlag Then StartTime = Now
        SQLQ = SQL
        Connection = DC
        Try
            Dim Convert As String = GetReg("SQLServer", "False")

            ' NoSQLServer skips the rewrite for text that is already in the target dialect.
            If Not NoSQLServer Then
                If Convert = "True" Then SQLQ = ConvertToSQL(SQLQ)
            End If

            DA = New OleDb.OleDbDataAdapter(SQLQ, DC)

            ' Reset clears both the rows and the columns, so a new query can have a different
            ' shape.
            Ds.Reset()
            DA.Fill(Ds)

        Catch ex As Exception
            ' On this exact message, DTrans is rolled back and the same adapter is filled again
            ' without a transaction.
            If ex.Message = "ExecuteReader requires the command to have a transaction when the connection assigned to the command is in a pending local transaction.  The Transaction property of the command has not been initialized." Then
                DTrans.Rollback()
                DA.Fill(Ds)
            Else
                Console.WriteLine(ex.Message)
                WriteEvent("CADORecordset.Open: " & ex.Message & " SQL = " & SQLQ)
                If DebugFlag Then MsgBox(ex.Message)
            End If
        End Try
        Row = 0

        If DebugFlag Then
            Dim EndTime As DateTime, TotalTime As New System.TimeSpan, TimeTaken As Double
            EndTime = Now
            TotalTime = EndTime.Subtract(StartTime)
            TimeTaken = TotalTime.TotalMilliseconds
            DebugTotalTime += TimeTaken
            DebugQueryCount += 1
            If TimeTaken > DebugMaxTime Then DebugMaxTime = TimeTaken
            ' A DebugMinTime of 0 counts as no minimum recorded yet.
            If TimeTaken < DebugMinTime Or DebugMinTime = 0 Then DebugMinTime = TimeTaken
        End If
    End Sub
    ''' <summary>
    ''' The transaction-bound variant. Conversion is applied whenever the setting is "True"; this
    ''' overload has no opt-out.
    ''' </summary>
    Sub Open(SQL As String, ByRef DC As OleDb.OleDbConnection, ByRef Trans As OleDb.OleDbTransaction)
        Dim StartTime As DateTime
        If DebugFlag Then StartTime = Now
        SQLQ = SQL
        Connection = DC
        Try
            Dim Convert As String = GetReg("SQLServer", "False")
            If Convert = "True" Then SQLQ = ConvertToSQL(SQLQ)
            DA = New OleDb.OleDbDataAdapter
            DA.SelectCommand = New System.Data.OleDb.OleDbCommand(SQLQ)
            DA.SelectCommand.Connection = DC
            DA.SelectCommand.Transaction = Trans

            Ds.Reset()
            DA.Fill(Ds)
        Catch ex As Exception
            If ex.Message = "ExecuteReader requires the command to have a transaction when the connection assigned to the command is in a pending local transaction.  The Transaction property of the command has not been initialized." Then
                DTrans.Rollback()
                DA.Fill(Ds)
            Else
                'When in a transaction, consider a rollback. Also, could have inserted a Threading Sleep statement.
                Console.WriteLine(ex.Message)
                WriteEvent("CADORecorset.OpenTrans: " & ex.Message & " SQL: " & SQLQ)
                If DebugFlag Then MsgBox(ex.Message)
            End If
        End Try
        Row = 0
        If DebugFlag Then
            Dim EndTime As DateTime, TotalTime As New System.TimeSpan, TimeTaken As Double
            EndTime = Now
            TotalTime = EndTime.Subtract(StartTime)
            TimeTaken = TotalTime.TotalMilliseconds
            DebugTotalTime += TimeTaken
            DebugQueryCount += 1
            If TimeTaken > DebugMaxTime Then DebugMaxTime = TimeTaken
            If TimeTaken < DebugMinTime Or DebugMinTime = 0 Then DebugMinTime = TimeTaken
        End If
    End Sub
	Sub MoveNext()
		Row += 1
	End Sub
	Sub MovePrevious()
		Row -= 1
	End Sub
	Sub MoveFirst()
		Row = 0
	End Sub
	Sub MoveLast()
		' On an empty table this sets Row to -1, so BOF becomes True.
		Row = Ds.Rows.Count - 1
	End Sub
	Sub Close()
		Ds.Reset()
	End Sub
	''' <summary>
	''' An index out of range for the current row or column is caught, and an empty CFields is
	''' returned. For example, reading past EOF yields a default Value rather than an error.
	''' </summary>
	Function Fields(Col As Integer) As CFields
		Dim CField As New CFields
		Try
			CField.Value = Ds.Rows(Row).Item(Col)
			CField.Name = Ds.Columns(Col).ColumnName()
			CField.FieldType = Ds.Columns(Col).DataType()
			CField.AllowDBNull = Ds.Columns(Col).AllowDBNull
		Catch ex As Exception
			Console.WriteLine(ex.Message)
		End Try
		Return CField
	End Function
	''' <summary>
	''' Same lookup as the index overload but by column name. It is typed as Object, so callers
	''' reading .Value bind late.
	''' </summary>
	Function Fields(ColName As String) As Object
		Dim CField As New CFields
		Try
			CField.Value = Ds.Rows(Row).Item(ColName)
			CField.Name = Ds.Columns(ColName).ColumnName()
			CField.FieldType = Ds.Columns(ColName).DataType()
			CField.AllowDBNull = Ds.Columns(ColName).AllowDBNull
		Catch ex As Exception
			Console.WriteLine(ex.Message)
		End Try
		Return CField
	End Function
	Function Fields() As CFields
		'
		'  Not tested.
		'
		Dim CField As New CFields
		Try
			CField.Count = Ds.Columns.Count()
		Catch ex As Exception
			Console.WriteLine(ex.Message)
		End Try
		Return CField
	End Function
	''' <summary>
	''' Reruns the stored text through the non-transaction Open, so a transaction given to an
	''' earlier Open is not used again.
	''' </summary>
	Sub Requery()
		Close()
		Open(SQLQ, Connection, "")
	End Sub
	Function NewRow() As DataRow
		Return Ds.NewRow
	End Function
    ''' <summary>
    ''' The command builder derives the INSERT from DA's SelectCommand. Insert therefore needs a
    ''' prior Open on a single-table query, and the brackets let column names such as Default be
    ''' quoted.
    ''' </summary>
    Sub Insert(ByRef DsRow As DataRow, ByVal TName As String)
        Try
            If DA.InsertCommand Is Nothing Then
                Dim db As New OleDb.OleDbCommandBuilder(DA)
                db.QuotePrefix = "["
                db.QuoteSuffix = "]"
                db.RefreshSchema()
                db.GetInsertCommand()
            End If
            ' DsRow should come from NewRow so that its columns match Ds.
            Ds.Rows.Add(DsRow)
            DA.Update(Ds)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("CADORecordset.Insert: " & ex.Message)
            If DebugFlag Then MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' DA.Update writes every pending change in Ds, so edit a row obtained from GetRow or Find on
    ''' this recordset before calling this.
    ''' </summary>
    Sub Update(ByRef Dsrow As DataRow, ByVal TName As String)
        Try
            If DA.UpdateCommand Is Nothing Then
                Dim db As New OleDb.OleDbCommandBuilder(DA)
                db.QuotePrefix = "["
                db.QuoteSuffix = "]"
                db.RefreshSchema()
                db.GetUpdateCommand()
            End If
            DA.Update(Ds)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("CADORecordset.Update: " & ex.Message)
            If DebugFlag Then MsgBox(ex.Message)
        End Try
    End Sub
    Function GetRow() As DataRow
        Return Ds.Rows(Row)
    End Function
	Sub Delete()
		' This command-builder setup sits outside the Try, so a failure here reaches the caller.
		If DA.DeleteCommand Is Nothing Then
			Dim db As New OleDb.OleDbCommandBuilder(DA)
			db.QuotePrefix = "["
			db.QuoteSuffix = "]"
			db.RefreshSchema()
			db.GetDeleteCommand()
		End If
		Try
			' Marks the row at the cursor as deleted, then sends that deletion to the database.
			' The cursor is not moved.
			Ds.Rows(Row).Delete()
			DA.Update(Ds)
		Catch ex As Exception
			Console.WriteLine(ex.Message)
            WriteEvent("CADORecordset.Delete: " & ex.Message)
            If DebugFlag Then MsgBox(ex.Message)
        End Try
	End Sub
	Function Find(S As String) As DataRow
		'
		'  Returns the first row that meets the supplied criteria.
		'
		Try
            ' S uses DataTable filter syntax on the rows already loaded, not SQL, and no
            ' conversion is applied.
            Dim Dr() As DataRow = Ds.Select(S)
            If Dr.Length = 0 Then
                Return Nothing
            End If
            Return Dr(0)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            WriteEvent("CADORecordset.Find: " & ex.Message)
            If DebugFlag Then MsgBox(ex.Message)
            Return Nothing
        End Try
	End Function
	''' <summary>
	''' The parameter hides the SQLQ field, so Requery still uses the earlier text. True means only
	''' that the query ran without error; a query that returns zero rows still gives True.
	''' </summary>
	Function Exists(SQLQ As String, ByRef DC As OleDb.OleDbConnection) As Boolean

		Try
			' This replaces DA and Ds, discarding what an earlier Open loaded.
			DA = New OleDb.OleDbDataAdapter(SQLQ, DC)
			Ds.Reset()
			DA.Fill(Ds)
		Catch ex As Exception
			Return False
		End Try
        Return True
    End Function
End Class
Public Class CAudit
	Public Sub Add(S As String)
		'
		'  Used in the clients form. 
		'
		Dim SQLQ As String
		Dim UserId As String = System.Security.Principal.WindowsIdentity.GetCurrent.Name
		' An empty user name is stored as a single space.
		If UserId = "" Then UserId = " "
        ' With the "SQLServer" setting on, the Id is computed as Max(Id)+1, so a Max of 41 inserts
        ' 42, and an empty table, where Max is null, gives 1. Otherwise the Id column is left out
        ' of the insert.
        If GetReg("SQLServer", "False") = "True" Then
			'
			'  Keep for now.
			'
			SQLQ = "Select Max(Id) from ClientHistory"
			Dim Data As New CADORecordset
			Dim Id As Long
			Data.Open(SQLQ, DB, "")
			If IsDBNull(Data.Fields(0).Value) Then
				Id = 1
			Else
				Id = Data.Fields(0).Value + 1
			End If
			' The date is wrapped in # delimiters. Under the "SQLServer" setting, Execute's
			' conversion turns these into quotes.
			SQLQ = "Insert into ClientHistory (Id, CreateDate, Description, UserId, Office_Code) Values (" & Id & ", #"
			' Fixed en-US formatting keeps the month/day order independent of the machine's
			' culture.
			SQLQ &= Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, '" & DBQuote(S) & "', '" & DBQuote(UserId) & "', '" & DBQuote(GetReg("Office", "")) & "')"
		Else
			SQLQ = "Insert into ClientHistory (CreateDate, Description, UserId, Office_Code) Values (#"
			SQLQ &= Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, '" & DBQuote(S) & "', '" & DBQuote(UserId) & "', '" & DBQuote(GetReg("Office", "")) & "')"
		End If
		DC.Execute(SQLQ)
	End Sub
	''' <summary>
	''' Fills LB with "UserId - CreateDate - Description" lines, newest first, optionally narrowed
	''' by user and office.
	''' </summary>
	Sub GetList(ByRef LB As ListBox, StartDate As String, EndDate As String, Optional UserId As String = "", Optional Office As String = "")
        Dim Data As New CADORecordset
        LB.Items.Clear()
        Dim USCulture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.GetCultureInfo("en-US")
        Dim FromDate As Date
        Dim ToDate As Date
        ' Both dates are parsed as en-US. If either fails, the box stays cleared and only a log
        ' entry is written.
        If Not Date.TryParse(StartDate, USCulture, System.Globalization.DateTimeStyles.None, FromDate) _
            OrElse Not Date.TryParse(EndDate, USCulture, System.Globalization.DateTimeStyles.None, ToDate) Then
            WriteEvent("CAudit.GetList: invalid date range " & StartDate & " - " & EndDate)
            Exit Sub
        End If
        ' Adding 23:59:59 to the end date includes the whole last day in the range.
        Dim SQLQ As String = "Select UserId, CreateDate, Description from ClientHistory where CreateDate >= #" _
                         & FromDate.ToString("MM/dd/yyyy", USCulture.DateTimeFormat) & "# and CreateDate <= #" _
                         & ToDate.ToString("MM/dd/yyyy", USCulture.DateTimeFormat) & " 23:59:59# "
        If UserId <> "" Then
            SQLQ &= "and UserId = '" & DBQuote(UserId.Trim) & "' "
        End If
        If Office <> "" Then
            SQLQ &= "and Office_Code = '" & DBQuote(Office.Trim) & "' "
        End If
        SQLQ &= " order by CreateDate DESC "
        ' This Open call does not pass NoSQLServer, so the # delimiters go through conversion when
        ' the setting is on.
        Data.Open(SQLQ, DB, "")
        While Not Data.EOF
            LB.Items.Add(Data.Fields("UserId").Value & " - " & Data.Fields("CreateDate").Value & " - " & Data.Fields("Description").Value)
            Data.MoveNext()
        End While
    End Sub
End Class
