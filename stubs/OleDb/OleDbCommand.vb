' Stand-in for System.Data.OleDb.OleDbCommand, OleDbDataAdapter and OleDbCommandBuilder (see README,
' Stand-ins): only the members the program calls. Each statement's Access SQL is translated (JetSql)
' and run by Mono.Data.Sqlite; "?" parameters bind by position, True/False as -1/0 and dates in the
' stored text form.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Inherits Common.DbCommand

        ' Holds the parameters; text, connection and transaction are set on it at each run.
        Private Lite As New SqliteCommand()
        Private Conn As OleDbConnection
        Private Tran As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal CommandText As String, Optional ByVal Connection As OleDbConnection = Nothing, Optional ByVal Transaction As OleDbTransaction = Nothing)
            Me.CommandText = CommandText
            Conn = Connection
            Tran = Transaction
        End Sub

        Public Overrides Property CommandText As String = ""
        ''' <summary>
        ''' The timeout is kept but never handed to SQLite, so a long statement is not stopped after
        ''' it, unlike System.Data's OleDbCommand.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Protected Overrides Property DbConnection As Common.DbConnection
            Get
                Return Conn
            End Get
            Set(ByVal value As Common.DbConnection)
                Conn = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As Common.DbTransaction
            Get
                Return Tran
            End Get
            Set(ByVal value As Common.DbTransaction)
                Tran = value
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return New OleDbParameterCollection(Lite.Parameters)
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As Common.DbParameterCollection
            Get
                Return Lite.Parameters
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As Common.DbParameter
            Return Lite.CreateParameter()
        End Function

        ''' <summary>
        ''' Does nothing here; System.Data's OleDbCommand tries to stop a command that is running.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Does nothing here, while System.Data's OleDbCommand prepares the statement at the
        ''' provider and needs an open connection for it.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        ' Checks as OleDb does, then loads the SQLite command; Nothing for a statement that is a no-op.
        Private Function Ready(ByVal Method As String) As SqliteCommand
            If Conn Is Nothing OrElse Conn.Lite Is Nothing Then Throw New InvalidOperationException(Method & " requires an open and available Connection. The connection's current state is closed.")
            If Tran Is Nothing And Conn.Pending IsNot Nothing Then Throw New InvalidOperationException(Method & " requires the command to have a transaction when the connection assigned to the command is in a pending local transaction.  The Transaction property of the command has not been initialized.")
            If Tran IsNot Nothing And Tran IsNot Conn.Pending Then Throw New InvalidOperationException("The transaction is either not associated with the current connection or has been completed.")
            If CommandType = CommandType.StoredProcedure Then Throw New Runtime.InteropServices.COMException("Stored procedure " & CommandText & " is not in this database.", &H80004005)
            Dim Sql As String = JetSql.Translate(CommandText, Conn)
            If Sql Is Nothing Then Return Nothing
            Lite.CommandText = Sql
            Lite.Connection = Conn.Lite
            Lite.Transaction = If(Tran Is Nothing, Nothing, Tran.Lite)
            For Each P As SqliteParameter In Lite.Parameters
                ' OleDb binds ? placeholders by position whatever the parameters are named.
                P.ParameterName = ""
                If TypeOf P.Value Is Boolean Then
                    P.DbType = DbType.Int32
                    P.Value = If(P.Value, -1, 0)
                ElseIf TypeOf P.Value Is Date Then
                    P.DbType = DbType.String
                    P.Value = JetSql.Stored(P.Value)
                End If
            Next
            Return Lite
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim C As SqliteCommand = Ready("ExecuteNonQuery")
            If C Is Nothing Then Return 0
            Try
                Return C.ExecuteNonQuery()
            Catch ex As SqliteException
                Throw New Runtime.InteropServices.COMException(ex.Message, &H80004005)
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using R As Common.DbDataReader = ExecuteReader()
                Return If(R.Read(), R.GetValue(0), Nothing)
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As Common.DbDataReader
            Dim C As SqliteCommand = Ready("ExecuteReader")
            If C Is Nothing Then C = New SqliteCommand("Select 0 where 0", Conn.Lite)
            Try
                Return C.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
            Catch ex As SqliteException
                Throw New Runtime.InteropServices.COMException(ex.Message, &H80004005)
            End Try
        End Function
    End Class

    ' The parameters as OleDb keeps them: each one added is appended, whatever its name, so every
    ' "?" gets its own (SQLite's collection replaces a parameter added again under the same name).
    Public Class OleDbParameterCollection
        Private ReadOnly Lite As SqliteParameterCollection

        Friend Sub New(ByVal Lite As SqliteParameterCollection)
            Me.Lite = Lite
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Lite.Count
            End Get
        End Property

        ''' <summary>
        ''' The name is dropped; System.Data keeps it as the ParameterName, though it too binds each
        ''' "?" by position.
        ''' </summary>
        Public Function AddWithValue(ByVal Name As String, ByVal Value As Object) As SqliteParameter
            Dim P As New SqliteParameter()
            P.Value = Value
            Lite.Add(P)
            Return P
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits Common.DbDataAdapter

        Public Event RowUpdating As EventHandler(Of Common.RowUpdatingEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(ByVal SelectCommandText As String, ByVal SelectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(SelectCommandText, SelectConnection)
        End Sub

        Public Sub New(ByVal SelectCommandText As String, ByVal SelectConnectionString As String)
            Me.New(SelectCommandText, New OleDbConnection(SelectConnectionString))
        End Sub

        Protected Overrides Sub OnRowUpdating(ByVal value As Common.RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Inherits Common.DbCommandBuilder

        Public Sub New(ByVal Adapter As OleDbDataAdapter)
            DataAdapter = Adapter
        End Sub

        ' A rebuilt command reuses its parameters: each binds by its new value's type, not the old one's.
        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As Common.DbParameter, ByVal datarow As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
            parameter.DbType = DbType.Object
        End Sub

        Protected Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "@p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As Common.DbDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler CType(adapter, OleDbDataAdapter).RowUpdating, AddressOf Updating
            Else
                AddHandler CType(adapter, OleDbDataAdapter).RowUpdating, AddressOf Updating
            End If
        End Sub

        Private Sub Updating(ByVal sender As Object, ByVal e As Common.RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class

End Namespace
