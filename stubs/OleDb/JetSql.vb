' Part of the System.Data.OleDb stand-in (see README, Stand-ins): turns the Access (Jet) SQL the program
' sends into SQLite SQL, token by token so that text inside quotes is left alone. Dates are stored as
' text "yyyy-MM-dd HH:mm:ss" (sortable); Yes/No columns hold -1/0.
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Shared ReadOnly Tokens As New Regex("'(?:[^']|'')*'|#[^#]*#|\[[^\]]*\]|[A-Za-z_][A-Za-z0-9_]*|[0-9.]+|<>|<=|>=|\s+|.", RegexOptions.Singleline)
        Private Shared ReadOnly Compare() As String = {"=", "<>", "<", ">", "<=", ">="}

        ' A date in the stored form, from a Date or from text as Jet reads it: US month-first, else the
        ' machine's format. Nothing when the text is no date.
        Friend Shared Function Stored(ByVal V As Object) As String
            Dim D As Date
            If TypeOf V Is Date Then
                D = V
            ElseIf Not Date.TryParse(CStr(V).Trim(), Globalization.CultureInfo.GetCultureInfo("en-US"), Globalization.DateTimeStyles.None, D) AndAlso Not Date.TryParse(CStr(V).Trim(), D) Then
                Return Nothing
            End If
            Return D.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        End Function

        ' Nothing when SQLite can't do the statement and Jet's effect doesn't matter here (ALTER COLUMN,
        ' DROP CONSTRAINT, ADD PRIMARY KEY).
        Friend Shared Function Translate(ByVal Sql As String, ByVal Conn As OleDbConnection) As String
            Dim T As New List(Of String)
            For Each M As Match In Tokens.Matches(Sql)
                T.Add(M.Value)
            Next
            Dim W As New List(Of String)     ' the words and symbols, upper case, without blanks
            For Each S As String In T
                If S.Trim() <> "" Then W.Add(S.ToUpperInvariant())
            Next
            If W.Count = 0 Then Return Sql
            Dim DDL As Boolean = W(0) = "ALTER" Or W(0) = "CREATE"
            If W(0) = "ALTER" AndAlso W.Count > 4 AndAlso (W(3) = "ALTER" Or W(3) = "DROP" Or (W(3) = "ADD" And (W(4) = "PRIMARY" Or W(4) = "CONSTRAINT"))) Then Return Nothing

            ' Insert: the column each value goes to.
            Dim Cols As New List(Of String)
            Dim ValuesAt As Integer = -1
            If W(0) = "INSERT" Then
                Dim I As Integer = T.IndexOf("(")
                Do While I > 0 AndAlso I < T.Count AndAlso T(I) <> ")"
                    If Regex.IsMatch(T(I), "^[\[A-Za-z_]") Then Cols.Add(T(I).Trim("["c, "]"c))
                    I += 1
                Loop
                ValuesAt = T.FindIndex(Function(S) S.ToUpperInvariant() = "VALUES")
            End If

            Dim Out As New Text.StringBuilder()
            Dim Depth As Integer = 0, ValueNo As Integer = 0
            Dim Closers As New Dictionary(Of Integer, String)   ' depth -> text before its ")"
            Dim LeftAt As Integer = -1, CDateNext As Boolean = False
            Dim Prev As Integer = -1, Prev2 As Integer = -1      ' the last two tokens that aren't blank
            For I As Integer = 0 To T.Count - 1
                Dim S As String = T(I), U As String = S.ToUpperInvariant(), R As String = S
                If S.Trim() = "" Then
                    Out.Append(S)
                    Continue For
                End If
                Dim NextTok As String = ""
                For J As Integer = I + 1 To T.Count - 1
                    If T(J).Trim() <> "" Then NextTok = T(J).ToUpperInvariant() : Exit For
                Next
                ' The column a literal here is compared with or written to.
                Dim Col As String = ""
                If ValuesAt >= 0 And I > ValuesAt And Depth = 1 And ValueNo < Cols.Count Then
                    Col = Cols(ValueNo)
                ElseIf Prev >= 0 AndAlso Prev2 >= 0 AndAlso Array.IndexOf(Compare, T(Prev)) >= 0 Then
                    Col = T(Prev2).Trim("["c, "]"c)
                End If

                If S = "(" Then
                    Depth += 1
                ElseIf S = ")" Then
                    If Closers.ContainsKey(Depth) Then R = Closers(Depth) & ")" : Closers.Remove(Depth)
                    Depth -= 1
                ElseIf S = "," Then
                    If ValuesAt >= 0 And I > ValuesAt And Depth = 1 Then ValueNo += 1
                    If LeftAt = Depth Then R = ", 1," : LeftAt = -1
                ElseIf S.StartsWith("#") Then
                    Dim D As String = Stored(S.Trim("#"c))
                    R = "'" & If(D, S.Trim("#"c)) & "'"
                ElseIf S.StartsWith("'") Then
                    If CDateNext Or Conn.DateCols.Contains(Col) Then
                        Dim D As String = Stored(S.Substring(1, S.Length - 2).Replace("''", "'"))
                        If D IsNot Nothing Then R = "'" & D & "'"
                        CDateNext = False
                    ElseIf Conn.FlagCols.Contains(Col) And (U = "'TRUE'" Or U = "'FALSE'") Then
                        R = If(U = "'TRUE'", "-1", "0")
                    End If
                ElseIf Char.IsDigit(S(0)) Then
                    If Conn.FlagCols.Contains(Col) AndAlso Val(S) <> 0 Then R = If(Prev >= 0 AndAlso T(Prev) = "-", "1", "-1")
                ElseIf DDL Then
                    If U = "LONG" Then R = "INT"
                    If U = "BIT" Then R = "YESNO NOT NULL" & If(NextTok = "DEFAULT", "", " DEFAULT 0")
                ElseIf NextTok = "(" And (U = "UCASE" Or U = "LCASE" Or U = "LEN") Then
                    R = If(U = "UCASE", "upper", If(U = "LCASE", "lower", "length"))
                ElseIf NextTok = "(" And (U = "CSTR" Or U = "VAL") Then
                    R = "CAST"
                    Closers(Depth + 1) = If(U = "CSTR", " AS TEXT", " AS REAL")
                ElseIf NextTok = "(" And U = "LEFT" Then
                    R = "substr"
                    LeftAt = Depth + 1
                ElseIf NextTok = "(" And U = "CDATE" Then
                    R = ""
                    CDateNext = True
                ElseIf U = "TRUE" Or U = "FALSE" Then
                    R = If(U = "TRUE", "-1", "0")
                ElseIf U = "DISTINCTROW" Then
                    R = "DISTINCT"
                ElseIf U = "DEFAULT" Then
                    R = "[Default]"
                ElseIf S = "+" AndAlso ((Prev >= 0 AndAlso T(Prev).StartsWith("'")) Or NextTok.StartsWith("'") Or NextTok = "CSTR") Then
                    R = "||"
                End If
                Out.Append(R)
                Prev2 = Prev
                Prev = I
            Next
            Return Out.ToString()
        End Function
    End Class

End Namespace
