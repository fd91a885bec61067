''' <summary>
''' One staff member in a practitioner combo: the combo shows the name, and the code is read back
''' from the selected item (-1 stands for "All Users").
''' </summary>
Public Class CPractitioner
    Public Name As String
    Public Code As Integer

    Public Sub New(ByVal N As String, ByVal C As Integer)
        Name = N
        Code = C
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
