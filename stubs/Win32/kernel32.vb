' Stands in for kernel32.dll: GetPrivateProfileStringA and WritePrivateProfileStringA (the INI files
' behind PIC.GetIni/SetIni) and LoadLibraryA, whose Declare lines were in PIC.vb. Same names and
' signatures, in the same module, so PIC's calls bind here.
Imports System.IO

Partial Module PIC

    ''' <summary>
    ''' Copies [Section] Key= of the INI file into the buffer and returns the number of characters
    ''' copied. Section and key names compare without case; the value is trimmed and loses enclosing
    ''' quotes; it is cut to nSize - 1 characters. A missing file, section or key gives the default.
    ''' </summary>
    Private Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim Lines As List(Of String) = IniRead(lpFileName)
        Dim K As Integer = IniKey(Lines, lpApplicationName, lpKeyName)
        Dim Value As String
        If K < 0 Then
            Value = (lpDefault & "").TrimEnd()
        Else
            Value = Lines(K).Substring(Lines(K).IndexOf("="c) + 1).Trim()
            If Value.Length > 1 AndAlso (Value(0) = """"c Or Value(0) = "'"c) AndAlso Value(Value.Length - 1) = Value(0) Then
                Value = Value.Substring(1, Value.Length - 2)
            End If
        End If
        If Value.Length > nSize - 1 Then Value = Value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString.Length = 0
        lpReturnedString.Append(Value)
        Return Value.Length
    End Function

    ''' <summary>
    ''' Writes Key=Value into [Section], replacing the key where it stands, adding the section or the
    ''' file when missing. A Nothing value deletes the key, a Nothing key the whole section. Returns 0
    ''' when the file can't be written (e.g. its folder doesn't exist), otherwise non-zero.
    ''' </summary>
    Private Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim Lines As List(Of String) = IniRead(lpFileName)
        Dim S As Integer = IniSection(Lines, lpApplicationName)
        Dim K As Integer
        If lpKeyName Is Nothing Then
            If S >= 0 Then Lines.RemoveRange(S, IniSectionEnd(Lines, S) - S)
        Else
            K = IniKey(Lines, lpApplicationName, lpKeyName)
            If lpString Is Nothing Then
                If K >= 0 Then Lines.RemoveAt(K)
            ElseIf K >= 0 Then
                Lines(K) = lpKeyName & "=" & lpString
            ElseIf S >= 0 Then
                ' The new key goes after the section's last entry, before any blank lines.
                K = IniSectionEnd(Lines, S)
                Do While K > S + 1 AndAlso Lines(K - 1).Trim() = ""
                    K -= 1
                Loop
                Lines.Insert(K, lpKeyName & "=" & lpString)
            Else
                Lines.Add("[" & lpApplicationName & "]")
                Lines.Add(lpKeyName & "=" & lpString)
            End If
        End If
        Try
            If IniPath(lpFileName).StartsWith(WindowsDirectory()) Then Directory.CreateDirectory(WindowsDirectory())
            File.WriteAllLines(IniPath(lpFileName), Lines.ToArray())
            Return 1
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The libraries the program loads by name are those stood in for here; any other name fails (0).
    ''' </summary>
    Public Function LoadLibrary(ByVal lpLibFileName As String) As Integer
        Dim Names() As String = {"kernel32", "gdi32", "user32", "shell32", "wtsapi32", "msvcrt"}
        Return Array.IndexOf(Names, Path.GetFileNameWithoutExtension(lpLibFileName.Replace("\"c, "/"c)).ToLower()) + 1
    End Function

    ''' <summary>
    ''' Windows keeps INI files named without a folder in its own directory: WINDIR when set, else a
    ''' "Windows" folder in the user's local application data.
    ''' </summary>
    Private Function WindowsDirectory() As String
        Dim W As String = Environment.GetEnvironmentVariable("WINDIR")
        If W = "" Then W = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Windows")
        Return W
    End Function

    Private Function IniPath(ByVal FileName As String) As String
        ' The code builds paths with backslashes.
        Dim P As String = FileName.Replace("\"c, Path.DirectorySeparatorChar)
        If P.IndexOf(Path.DirectorySeparatorChar) < 0 Then P = Path.Combine(WindowsDirectory(), P)
        Return P
    End Function

    Private Function IniRead(ByVal FileName As String) As List(Of String)
        If File.Exists(IniPath(FileName)) Then Return New List(Of String)(File.ReadAllLines(IniPath(FileName)))
        Return New List(Of String)
    End Function

    ''' <summary>Index of the line "[Section]", or -1.</summary>
    Private Function IniSection(ByVal Lines As List(Of String), ByVal Section As String) As Integer
        Dim L As String
        For I As Integer = 0 To Lines.Count - 1
            L = Lines(I).Trim()
            If L.StartsWith("[") AndAlso L.IndexOf("]"c) > 0 AndAlso String.Compare(L.Substring(1, L.IndexOf("]"c) - 1).Trim(), Section, True) = 0 Then Return I
        Next
        Return -1
    End Function

    ''' <summary>Index of the line after the section that starts at line S.</summary>
    Private Function IniSectionEnd(ByVal Lines As List(Of String), ByVal S As Integer) As Integer
        Dim I As Integer = S + 1
        Do While I < Lines.Count AndAlso Not Lines(I).Trim().StartsWith("[")
            I += 1
        Loop
        Return I
    End Function

    ''' <summary>Index of the line "Key=..." in [Section], or -1.</summary>
    Private Function IniKey(ByVal Lines As List(Of String), ByVal Section As String, ByVal Key As String) As Integer
        Dim S As Integer = IniSection(Lines, Section)
        Dim P As Integer
        If S < 0 Then Return -1
        For I As Integer = S + 1 To IniSectionEnd(Lines, S) - 1
            P = Lines(I).IndexOf("="c)
            If P > 0 AndAlso String.Compare(Lines(I).Substring(0, P).Trim(), Key.Trim(), True) = 0 Then Return I
        Next
        Return -1
    End Function
End Module
