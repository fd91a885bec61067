' Stands in for shell32.dll: ShellExecuteA, whose Declare line was in PIC.vb. StartDoc uses it to open
' a PDF guide with the program the desktop associates with it; Process.Start with UseShellExecute
' does that under Mono (xdg-open).
Partial Module PIC
    ''' <summary>
    ''' Opens lpFile; like Windows, returns a value above 32 on success, 2 when the file doesn't
    ''' exist and 31 when nothing can open it.
    ''' </summary>
    Public Function ShellExecute(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Dim F As String = (lpFile & "").Replace("\"c, IO.Path.DirectorySeparatorChar)
        Dim D As String = (lpDirectory & "").Replace("\"c, IO.Path.DirectorySeparatorChar)
        If Not IO.File.Exists(F) And Not IO.Directory.Exists(F) Then Return 2
        Dim Info As New ProcessStartInfo(F, lpParameters & "")
        Info.UseShellExecute = True
        If lpOperation <> "" Then Info.Verb = lpOperation
        If D <> "" AndAlso IO.Directory.Exists(D) Then Info.WorkingDirectory = D
        Try
            Process.Start(Info)
            Return 33
        Catch ex As ComponentModel.Win32Exception
            Return 31
        End Try
    End Function
End Module
