''' <summary>
''' Holds one field's value, name, .NET type and nullability, and ValueType renders the value as
''' literal text for a SQL statement. Numbers and booleans are converted to plain strings, and dates
''' are wrapped in # in the invariant MM/dd/yyyy HH:mm:ss format. Other types are quoted after
''' passing through DBQuote. DBNull becomes Null, except that a non-nullable column gets a
''' single-space string instead.
''' </summary>
Public Class CFields
    Public Value As Object
    Public Count As Int16
    Public Name As String
    Public FieldType As System.Type
    Public AllowDBNull As Boolean
    Public Function ValueType() As String

        Select Case FieldType.ToString
            Case "System.Double", "System.Int32", "System.Int16", "System.Boolean"
                If IsDBNull(Value) Then
                    Return "Null"
                Else
                    Return CType(Value, String)
                End If
            Case "System.DateTime"
                If IsDBNull(Value) Then
                    Return "Null"
                Else
                    Return "#" & CDate(Value).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
                End If
            Case Else
                ' Empty strings in non-nullable columns also become "' '", so such a column never
                ' receives Null or an empty literal.
                If IsDBNull(Value) And Not AllowDBNull Then
                    Return "' '"
                End If
                If IsDBNull(Value) And AllowDBNull Then
                    Return "Null"
                End If
                If Len(Value) = 0 And Not AllowDBNull Then
                    Return "' '"
                Else
                    Return "'" & DBQuote(CType(Value, String)) & "'"
                End If
        End Select
    End Function
End Class
