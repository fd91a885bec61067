''' <summary>
''' Holds a user's name, id and type; ToString appends " (Administrator)" to the name when UserType
''' is "A".
''' </summary>
Public Class CUser
    Public UserName As String
    Public UserId As String
    Public UserType As String
    Public Overrides Function ToString() As String
        Dim ret As String = UserName
        If UserType = "A" Then
            ret = ret & " (Administrator)"
        End If
        Return ret
    End Function
End Class
