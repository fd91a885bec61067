' Stands in for wtsapi32.dll: WTSQuerySessionInformationA and WTSFreeMemory, whose Declare lines were
' in PIC.vb. PIC.WTSUserID asks for the name of the user logged on to this session.
Imports System.Runtime.InteropServices

Partial Module PIC
    ''' <summary>
    ''' For the current session (-1) of the current server (0), WTSUserName gives the logged-on user's
    ''' name in a buffer to be freed with WTSFreeMemory, and its byte count with the closing null.
    ''' Returns 0 (failure) for anything else.
    ''' </summary>
    Public Function WTSQuerySessionInformation(ByVal hServer As Integer, ByVal SessionID As Integer, ByVal WTSInfoClass As WTS_INFO_CLASS, ByRef lpReturnValue As IntPtr, ByRef pBytesReturned As Integer) As Integer
        If hServer <> 0 Or SessionID <> -1 Or WTSInfoClass <> WTS_INFO_CLASS.WTSUserName Then Return 0
        lpReturnValue = Marshal.StringToHGlobalAnsi(Environment.UserName)
        pBytesReturned = 1
        Do Until Marshal.ReadByte(lpReturnValue, pBytesReturned - 1) = 0
            pBytesReturned += 1
        Loop
        Return 1
    End Function

    Public Function WTSFreeMemory(ByVal ppBuffer As IntPtr) As Integer
        Marshal.FreeHGlobal(ppBuffer)
        Return 1
    End Function
End Module
