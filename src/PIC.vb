' Gathers stand-alone helpers: Win32 interop for INI files, printer margins and the
' terminal-services user name; LEADTOOLS image loading and rescaling; and small null-tolerant
' string checks. The module keeps no state between calls. Each image routine creates its own
' RasterCodecs, loads the file, and converts through a GDI+ image so it can redraw onto a new
' raster with high-quality interpolation. Image failures are written through WriteEvent and turned
' into a Nothing or False result instead of propagating.
Option Strict Off
Option Explicit On
Imports System.Text.StringBuilder
Imports Leadtools.WinForms
Imports Leadtools.Codecs
Imports VB = Microsoft.VisualBasic
Imports Leadtools

Module PIC

    Public Const WM_COPYDATA = &H4A
    ''' <summary>
    ''' Laid out like the Win32 COPYDATASTRUCT sent with WM_COPYDATA: cbData is the byte count of
    ''' the block that lpData points to, and dwData is a caller-defined value.
    ''' </summary>
    Public Structure CopyData
        Dim dwData As IntPtr
        Dim cbData As Integer
        Dim lpData As IntPtr
    End Structure
    Public Const FORMAT_MESSAGE_ALLOCATE_BUFFER = &H100S
    Public Const FORMAT_MESSAGE_FROM_SYSTEM = &H1000S
    Public Const FORMAT_MESSAGE_IGNORE_INSERTS = &H200S
    Public Const SW_SHOWNORMAL = 1S
    ''' <summary>
    ''' GetDeviceCaps indexes: offsets and resolutions are in device pixels, and the sizes are in
    ''' millimetres.
    ''' </summary>
    Private Const PHYSICALOFFSETX = 112
    Private Const PHYSICALOFFSETY = 113
    Private Const HORZRES = 8
    Private Const VERTRES = 10
    Private Const HORZSIZE = 4
    Private Const VERTSIZE = 6
    Public Const WS_MAXIMIZEBOX As Integer = &H10000
    Public Const WS_THICKFRAME As Integer = &H40000
    Public Const WS_BORDER As Integer = &H800000
    Public Const GWL_STYLE As Short = (-16)
    Public Const TVM_SETBKCOLOR As Short = 4381
    Public Const TVM_GETBKCOLOR As Short = 4383
    Public Const TVS_HASLINES As Short = 2
    ''' <summary>
    ''' WinHelp command codes.
    ''' </summary>
    Public Const HELP_CONTEXT As Short = &H1
    Public Const HELP_QUIT As Short = &H2
    Public Const HELP_INDEX As Short = &H3
    Public Const HELP_HELPONHELP As Short = &H4
    Public Const HELP_SETINDEX As Short = &H5
    Public Const HELP_KEY As Short = &H101
    Public Const HELP_PARTIALKEY As Short = &H105
    Public Const HELP_MULTIKEY As Short = &H201
    ''' <summary>
    ''' Works in inches. Pixels per inch is HORZRES divided by HORZSIZE converted from mm. For
    ''' example, 4800 pixels over 203.2 mm is 8 in, giving 600 px/in. A 75-pixel offset then gives
    ''' Left 0.125, and Right = 0.125 + 8 = 8.125. Right and Bottom add the printable size to the
    ''' offset, not the full paper size.
    ''' </summary>
    Public Sub GetHardMargins(ByVal hDC As IntPtr, ByRef Left As Single, ByRef Top As Single, ByRef Right As Single, ByRef Bottom As Single)
        ' Return the size of the page and the hard margins

        Dim HardOriginX As Single
        Dim HardOriginY As Single
        Dim ScaleX As Single
        Dim ScaleY As Single
        Dim PhysicalSizeX As Single
        Dim PhysicalSizeY As Single
        Dim TotalSizeX As Single
        Dim TotalSizeY As Single

        ' Calculate the hard margins
        HardOriginX = GetDeviceCaps(hDC, PHYSICALOFFSETX)
        HardOriginY = GetDeviceCaps(hDC, PHYSICALOFFSETY)
        ScaleX = GetDeviceCaps(hDC, HORZRES)
        ScaleY = GetDeviceCaps(hDC, VERTRES)
        ' Dividing millimetres by 25.4 converts them to inches.
        PhysicalSizeX = GetDeviceCaps(hDC, HORZSIZE) / 25.4F
        PhysicalSizeY = GetDeviceCaps(hDC, VERTSIZE) / 25.4F
        ScaleX = ScaleX / PhysicalSizeX
        ScaleY = ScaleY / PhysicalSizeY

        Left = HardOriginX / ScaleX

        Top = HardOriginY / ScaleY

        Bottom = Top + PhysicalSizeY

        Right = Left + PhysicalSizeX


    End Sub

    ''' <summary>
    ''' Reads at most 149 characters, because the 150-character buffer also holds the terminating
    ''' null. A missing key, section or file yields an empty string.
    ''' </summary>
    Public Function GetIni(ByVal Section As String, ByVal Key As String, ByVal Filename As String) As String
        ' Get preferences

        Dim Success As Integer
        Dim Retval As New System.Text.StringBuilder(150)
        Dim DefaultString As String
        DefaultString = ""
        Success = GetPrivateProfileString(Section, Key, DefaultString, Retval, 150, Filename)
        GetIni = Retval.ToString
    End Function

    ''' <summary>
    ''' WritePrivateProfileString creates the file, section or key as needed. Its success code is
    ''' not checked.
    ''' </summary>
    Public Sub SetIni(ByVal Section As String, ByVal Key As String, ByVal Filename As String, ByVal Val As String)
        ' Set Preferences.
        Dim Success As Integer

        Success = WritePrivateProfileString(Section, Key, Val, Filename)
    End Sub

    Public Function GetLocaleInfo(ByVal LocaleType As Integer) As String
        ' Get Country code.
        Dim ReturnStr As String
        Dim nTmp As Short
        ReturnStr = New String(" ", 0, 100)
        ' InStr is 1-based, so nTmp is the null's position, and 0 means the text holds no null.
        nTmp = InStr(ReturnStr, VB.Chr(0))
        If nTmp > 0 Then
            GetLocaleInfo = Left(ReturnStr, nTmp)
        Else
            GetLocaleInfo = ReturnStr
        End If

    End Function

    Public Function WTSUserID() As String
        Dim pBuffer As IntPtr
        Dim pBytesReturned As Integer
        Dim hServer As Integer
        Dim SessionID As Integer
        Dim lngRet As Integer
        Dim strRet As String
        Dim strLib As String
        ' -1 and 0 are the WTS API's values for the current session and the current server.
        SessionID = -1
        hServer = 0
        strLib = "wtsapi32"
        ' Does this application is running terminal server?
        If LoadLibrary(strLib) Then
            lngRet = WTSQuerySessionInformation(hServer, SessionID, WTS_INFO_CLASS.WTSUserName, pBuffer, pBytesReturned)
            strRet = Space(pBytesReturned - 1)
            ' Copy the memory from the API function in to my buffer
            strRet = Runtime.InteropServices.Marshal.PtrToStringAnsi(pBuffer, pBytesReturned - 1)
            ' Do not forget to free the memory
            lngRet = WTSFreeMemory(pBuffer)
        Else
            strRet = "Not running terminal server!"
        End If
        WTSUserID = strRet
    End Function

    Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal Destination As Integer, ByVal Source As IntPtr, ByVal Length As Integer)
    Public Declare Function lstrcpy Lib "kernel32" Alias "lstrcpyA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer
    Public Declare Function GetLastError Lib "kernel32" () As Integer
    Public Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" (ByVal dwFlags As Integer, ByRef lpSource As Integer, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer, ByVal lpBuffer As String, ByVal nSize As Integer, ByRef Arguments As Integer) As Integer
    Public Declare Function WTSQueryUserConfig Lib "wtsapi32" Alias "WTSQueryUserConfigA" (ByVal pServerName As String, ByVal pUserName As String, ByVal WTSConfigClass As WTS_CONFIG_CLASS, ByRef ppBuffer As Integer, ByRef pBytesReturned As Integer) As Integer

    Public Enum WTS_CONFIG_CLASS
        WTSUserConfigInitialProgram = 0
        WTSUserConfigWorkingDirectory = 1
        WTSUserConfigfInheritInitialProgram = 2
        WTSUserConfigfAllowLogonTerminalServer = 3
        WTSUserConfigTimeoutSettingsConnections = 4
        WTSUserConfigTimeoutSettingsDisconnections = 5
        WTSUserConfigTimeoutSettingsIdle = 6
        WTSUserConfigfDeviceClientDrives = 7
        WTSUserConfigfDeviceClientPrinters = 8
        WTSUserConfigfDeviceClientDefaultPrinter = 9
        WTSUserConfigBrokenTimeoutSettings = 10
        WTSUserConfigReconnectSettings = 11
        WTSUserConfigModemCallbackSettings = 12
        WTSUserConfigModemCallbackPhoneNumber = 13
        WTSUserConfigShadowingSettings = 14
        WTSUserConfigTerminalServerProfilePath = 15
        WTSUserConfigTerminalServerHomeDir = 16
        WTSUserConfigTerminalServerHomeDirDrive = 17
        WTSUserConfigfTerminalServerRemoteHomeDir = 18
    End Enum
    Public Enum WTS_INFO_CLASS
        WTSInitialProgram = 0
        WTSApplicationName = 1
        WTSWorkingDirectory = 2
        WTSOEMId = 3
        WTSSessionId = 4
        ''' <summary>
        ''' WTSUserName (5) is the class WTSUserID queries.
        ''' </summary>
        WTSUserName = 5
        WTSWinStationName = 6
        WTSDomainName = 7
        WTSConnectState = 8
        WTSClientBuildNumber = 9
        WTSClientName = 10
        WTSClientDirectory = 11
        WTSClientProductId = 12
        WTSClientHardwareId = 13
        WTSClientAddress = 14
        WTSClientDisplay = 15
        WTSClientProtocolType = 16
    End Enum
    ''' <summary>
    ''' The executable path is whatever GetReg returns for ExePath, with the literal folder as its
    ''' second argument. That text must end in a backslash because demo32.exe is appended directly.
    ''' strDoc is passed unquoted after a space, so a path containing spaces must already be quoted
    ''' by the caller.
    ''' </summary>
    Public Function StartDemo(ByRef strDoc As String) As Boolean
        On Error GoTo er

        Shell(GetReg("ExePath", "d:\exerpro\") & "demo32.exe " & strDoc, VB.AppWinStyle.NormalFocus)
        StartDemo = True
        Exit Function
' Shell raises an error when the program cannot be started. The function then shows a message and
' returns the default False.
er:
        MsgBox("Unable to find tutorial.", , Security.Title)
        Exit Function
    End Function

    ''' <summary>
    ''' Counts DBNull and Nothing as length 0. Any other value is measured through ToString, so 123
    ''' gives 3.
    ''' </summary>
    Public Function DBLen(ByVal S As Object) As Integer
        If IsDBNull(S) Or S Is Nothing Then
            DBLen = 0
        Else
            DBLen = Len(S.ToString)
        End If
    End Function
    Public Function GetImage(ByVal S As String) As System.Drawing.Image
        Dim Raster As RasterCodecs = New RasterCodecs
        Dim Pic As RasterImage
        Try
            ' Any load failure is logged with the VB Err description and gives Nothing instead of
            ' an exception.
            Pic = Raster.Load(S)
        Catch
            WriteEvent("Pic.GetImage: " & Err.Description)
            Debug.WriteLine(Err.Description)
            Return Nothing
        End Try
        Return Pic.ConvertToGdiPlusImage
    End Function
    Public Function GetExportImage(ByVal S As String) As System.Drawing.Image
        Dim Raster As RasterCodecs = New RasterCodecs
        Dim Pic As Leadtools.RasterImage
        Dim GD As System.Drawing.Image
        Dim PicOut As Leadtools.RasterImage = Nothing
        Dim g As Drawing.Graphics
        Try
            Pic = Raster.Load(S)
        Catch
            Debug.WriteLine("Unable to export image " & S)
            WriteEvent("Unable to export image " & S)
            Return Nothing
        End Try
        Try
            GD = Pic.ConvertToGdiPlusImage
            PicOut = New Leadtools.RasterImage(GD)
            Dim Gr As Leadtools.RasterImageGdiPlusGraphicsContainer = PicOut.CreateGdiPlusGraphics()
            g = Gr.Graphics
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            ' Drawing at -1,-1 with width W+1 spans x = -1 to W. For W = 100, the leftmost column
            ' and top row fall outside the canvas, and the rest is stretched by 101/100.
            g.DrawImage(GD, -1, -1, Pic.Width + 1, Pic.Height + 1)
            g.Dispose()
            GD.Dispose()
            Return PicOut.ConvertToGdiPlusImage
        Catch ex As Exception
            Debug.WriteLine("Unable to export image " & S)
            WriteEvent("Unable to export image " & S)
        End Try
    End Function
    Public Function LoadPic(ByVal S As String, ByVal Si As System.Drawing.Size) As Leadtools.RasterImage
        Dim Raster As RasterCodecs = New RasterCodecs
        Dim g As Drawing.Graphics
        Dim Pic As Image
        Dim PicOut As RasterImage = Nothing
        Dim Gray As New Leadtools.ImageProcessing.CreateGrayscaleImageCommand
        Dim Ht As Short, Wt As Short
        Dim Un As IntPtr
        Dim Image As Leadtools.RasterImage
        Try
            Image = Raster.Load(S)
        Catch ex As Exception
            WriteEvent("Unable to perform codecs.load on " & S & ". Error: " & ex.Message)
            Return Nothing
        End Try
        Try
            ' The test is a case-sensitive search of the whole path string, folders included, and
            ' H is tested before V. For Si.Width = 800, H gives 800x500 (landscape), V gives
            ' 500x800 (portrait), and neither keeps Si as given. Si.Height is ignored in the H and
            ' V cases.
            If InStr(S, "H") Then
                Wt = Si.Width
                ' Wt and Ht are Short, so a width above 32767 overflows. The Single product is
                ' rounded on assignment.
                Ht = Si.Width * 0.625
            ElseIf InStr(S, "V") Then
                Wt = Si.Width * 0.625
                Ht = Si.Width
            Else
                Wt = Si.Width
                Ht = Si.Height
            End If
            Gray.BitsPerPixel = 8
            ' The grayscale command works on the loaded image in place at 8 bits per pixel before
            ' it is handed to GDI+.
            Gray.Run(Image)
            Pic = Image.ConvertToGdiPlusImage
            ' The target is a blank 16-bit BGR raster of the chosen size, stored bottom-up. The
            ' drawing below fills it with the scaled grayscale picture.
            PicOut = New Leadtools.RasterImage(Leadtools.RasterMemoryFlags.Conventional, Wt, Ht, 16, Leadtools.RasterByteOrder.Bgr, Leadtools.RasterViewPerspective.BottomLeft, Nothing, Un, 0)
            Dim Gr As Leadtools.RasterImageGdiPlusGraphicsContainer = PicOut.CreateGdiPlusGraphics()
            g = Gr.Graphics
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.DrawImage(Pic, -1, -1, Wt + 1, Ht + 1)
            g.Dispose()
            Pic.Dispose()
        Catch ex As Exception
            WriteEvent("Unable to perform picture resize on " & S & ". Error: " & ex.Message)
        End Try

        Dim Gam As New Leadtools.ImageProcessing.Color.GammaCorrectCommand

        ' Correct gamma.

        Gam.Gamma = 25

        ' Gamma correction runs on the resized output, not the source, so it sees the final pixel
        ' count.
        Gam.Run(PicOut)

        ' Return the corrected image.
        Return PicOut
    End Function
    ''' <summary>
    ''' Follows the same load, grayscale and redraw steps, but sizes the output to the viewer
    ''' control's current Width and Height. It uses no smoothing mode and applies no gamma step. It
    ''' returns False only when loading fails. If the resize step throws, the viewer still receives
    ''' PicOut, which is then Nothing, and True is returned.
    ''' </summary>
    Public Function LoadPic(ByVal Pic As Leadtools.WinForms.RasterImageViewer, ByVal S As String) As Boolean
        Dim Raster As RasterCodecs = New RasterCodecs
        Dim g As Drawing.Graphics
        Dim GDI As Drawing.Image
        Dim PicOut As RasterImage = Nothing
        Dim Gray As New Leadtools.ImageProcessing.CreateGrayscaleImageCommand
        Dim Un As IntPtr
        Dim Image As Leadtools.RasterImage
        Try
            Image = Raster.Load(S)
        Catch ex As Exception
            WriteEvent("Unable to perform codecs.load on " & S & ". Error: " & ex.Message)
            Return False
        End Try
        Try
            Gray.BitsPerPixel = 8
            Gray.Run(Image)
            GDI = Image.ConvertToGdiPlusImage
            PicOut = New Leadtools.RasterImage(Leadtools.RasterMemoryFlags.Conventional, Pic.Width, Pic.Height, 16, Leadtools.RasterByteOrder.Bgr, Leadtools.RasterViewPerspective.BottomLeft, Nothing, Un, 0)
            Dim Gr As Leadtools.RasterImageGdiPlusGraphicsContainer = PicOut.CreateGdiPlusGraphics()
            g = Gr.Graphics
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(GDI, -1, -1, Pic.Width + 1, Pic.Height + 1)
            g.Dispose()
            GDI.Dispose()
        Catch ex As Exception
            WriteEvent("Unable to perform picture resize on " & S & ". Error: " & ex.Message)
        End Try
        Pic.Image = PicOut
        Return True
    End Function
    ''' <summary>
    ''' With Option Strict Off the comparison is late-bound, and VB treats Nothing as equal to "".
    ''' So Nothing, DBNull and "" all return True.
    ''' </summary>
    Public Function IsEmpty(ByVal S As Object) As Boolean
        If IsDBNull(S) Then Return True
        If S = "" Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Returns the last i characters, for example "ABCDE" with 2 gives "DE". i = 0 gives "". An i
    ''' larger than the length makes Substring throw.
    ''' </summary>
    Public Function RightStr(ByVal S As String, ByVal i As Integer) As String
        Return S.Substring(Len(S) - i, i)
    End Function
End Module
