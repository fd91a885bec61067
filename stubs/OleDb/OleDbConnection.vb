' Stand-in for System.Data.OleDb.OleDbConnection and OleDbTransaction (the Access/Jet and SQL Server
' OLE DB providers, see README, Stand-ins): only the members the program calls, over an SQLite file
' through Mono.Data.Sqlite. "Data Source" names the file; a connection string with an "Initial
' Catalog" (a SQL Server site) opens the file named after that database in the data folder. Provider
' errors, a duplicate key among them, come as a COMException with Jet's HRESULT 0x80004005 (E_FAIL),
' which is what Err.Number reports.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits Common.DbConnection

        Private Conn As String = ""
        Friend Lite As SqliteConnection
        Friend Pending As OleDbTransaction
        ' Names of the DATETIME and Yes/No columns, for the SQL translation (JetSql).
        Friend DateCols, FlagCols As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
        End Sub

        Public Sub New(ByVal ConnectionString As String)
            Conn = ConnectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return Conn
            End Get
            Set(ByVal value As String)
                Conn = value
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return IO.Path.GetFileNameWithoutExtension(DataSource)
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim B As New Common.DbConnectionStringBuilder()
                B.ConnectionString = Conn
                If B.ContainsKey("Initial Catalog") Then Return Selvotro.MODULE11.DBMPath & B("Initial Catalog") & ".mdb"
                If B.ContainsKey("Data Source") Then Return B("Data Source")
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' When the connection is closed, Lite is Nothing, so this stub fails with a
                ' NullReferenceException, whereas OleDbConnection throws InvalidOperationException
                ' for a closed connection.
                Return Lite.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Lite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            ' OleDbConnection switches an open connection to the named database, while this stub
            ' always throws NotSupportedException.
            Throw New NotSupportedException()
        End Sub

        Public Overrides Sub Open()
            If Lite IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim File As String = FindFile(DataSource)
            If Not IO.File.Exists(File) Then Throw New Runtime.InteropServices.COMException("Could not find file '" & DataSource & "'.", &H80004005)
            Lite = New SqliteConnection("Data Source=" & File)
            Lite.Open()
            DateCols.Clear()
            FlagCols.Clear()
            Using C As New SqliteCommand("Select p.name, upper(p.type) from sqlite_master m, pragma_table_info(m.name) p where m.type = 'table'", Lite)
                Using R As SqliteDataReader = C.ExecuteReader()
                    While R.Read()
                        If R.GetString(1) = "DATETIME" Then DateCols.Add(R.GetString(0))
                        If R.GetString(1) = "YESNO" Or R.GetString(1) = "BIT" Then FlagCols.Add(R.GetString(0))
                    End While
                End Using
            End Using
        End Sub

        ' The program writes Windows paths (backslashes, any case); SQLite opens the file itself, so
        ' each part is matched to the name on disk.
        Private Shared Function FindFile(ByVal P As String) As String
            Dim Parts() As String = P.Trim().Replace("\", "/").Split("/"c)
            Dim Found As String = If(Parts(0) = "", "/", Parts(0))
            For I As Integer = 1 To Parts.Length - 1
                If Parts(I) = "" Then Continue For
                Dim Name As String = IO.Path.Combine(Found, Parts(I))
                If Not IO.File.Exists(Name) And Not IO.Directory.Exists(Name) And IO.Directory.Exists(Found) Then
                    For Each E As String In IO.Directory.GetFileSystemEntries(Found)
                        If String.Equals(IO.Path.GetFileName(E), Parts(I), StringComparison.OrdinalIgnoreCase) Then Name = E
                    Next
                End If
                Found = Name
            Next
            Return Found
        End Function

        Public Overrides Sub Close()
            If Lite Is Nothing Then Exit Sub
            Pending = Nothing
            Lite.Close()
            Lite = Nothing
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return BeginDbTransaction(IsolationLevel.ReadCommitted)
        End Function

        ''' <summary>
        ''' The requested isolation level is ignored here, and the transaction always reports
        ''' ReadCommitted, whereas OleDb hands the requested level to the provider and reports that
        ''' level back.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As Common.DbTransaction
            If Pending IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            Pending = New OleDbTransaction(Me)
            Return Pending
        End Function

        Protected Overrides Function CreateDbCommand() As Common.DbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    Public Class OleDbTransaction
        Inherits Common.DbTransaction

        Private Conn As OleDbConnection
        Friend Lite As SqliteTransaction

        Friend Sub New(ByVal C As OleDbConnection)
            Conn = C
            Lite = C.Lite.BeginTransaction()
        End Sub

        Protected Overrides ReadOnly Property DbConnection As Common.DbConnection
            Get
                Return Conn
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return IsolationLevel.ReadCommitted
            End Get
        End Property

        Public Overrides Sub Commit()
            Finish().Commit()
        End Sub

        Public Overrides Sub Rollback()
            Finish().Rollback()
        End Sub

        Private Function Finish() As SqliteTransaction
            If Conn Is Nothing OrElse Conn.Pending IsNot Me Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            Conn.Pending = Nothing
            Conn = Nothing
            Return Lite
        End Function
    End Class

End Namespace
