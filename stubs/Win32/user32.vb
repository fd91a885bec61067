' Stands in for user32.dll: GetDesktopWindow and SendMessage, whose Declare lines were in PIC.vb.
' There are no window messages between programs here; SendMessage's one use, WM_COPYDATA to the
' window of the program that started this one (FmPrint: "<PDF path>|<clipboard text>"), is handed
' over as one line on standard output, which that program reads.
Partial Module PIC
    ' The desktop's handle only names the owner window that StartDoc passes to ShellExecute, which
    ' needs none here.
    Public Function GetDesktopWindow() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Sends the lParam.cbData bytes at lParam.lpData (a string, as Marshal.StringToHGlobalAuto
    ''' writes it) when Msg is WM_COPYDATA; True when it was sent.
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As CopyData) As Boolean
        If Msg <> WM_COPYDATA Or hWnd = IntPtr.Zero Or lParam.lpData = IntPtr.Zero Then Return False
        Console.Out.WriteLine(Runtime.InteropServices.Marshal.PtrToStringAuto(lParam.lpData, lParam.cbData \ Runtime.InteropServices.Marshal.SystemDefaultCharSize))
        Console.Out.Flush()
        Return True
    End Function
End Module
