' Stands in for gdi32.dll: CreateDC, GetDeviceCaps and DeleteDC, whose Declare lines were in PIC.vb.
' CRptSettings.GetMargins opens a printer's device context and PIC.GetHardMargins asks it for the
' printer's unprintable margins. Here a device context is a handle to the printer's PrinterSettings
' and the capabilities come from its default page settings.
Imports System.Drawing.Printing

Partial Module PIC
    Private PrinterDCs As New Dictionary(Of IntPtr, PrinterSettings)
    Private LastPrinterDC As Integer

    ''' <summary>
    ''' A device context for the printer lpDeviceName (the default printer when Nothing), or
    ''' IntPtr.Zero when there is no such printer.
    ''' </summary>
    Public Function CreateDC(ByVal lpDriverName As String, ByVal lpDeviceName As String, ByVal lpOutput As String, ByVal lpInitData As IntPtr) As IntPtr
        Dim P As New PrinterSettings
        If lpDeviceName <> "" Then
            ' Mono fails on a printer name that isn't installed.
            For Each N As String In PrinterSettings.InstalledPrinters
                If N = lpDeviceName Then P.PrinterName = N
            Next
            If P.PrinterName <> lpDeviceName Then Return IntPtr.Zero
        End If
        If Not P.IsValid Then Return IntPtr.Zero
        LastPrinterDC += 1
        PrinterDCs.Add(New IntPtr(LastPrinterDC), P)
        Return New IntPtr(LastPrinterDC)
    End Function

    ''' <summary>
    ''' The printable area's size in millimetres (HORZSIZE, VERTSIZE) and in device pixels (HORZRES,
    ''' VERTRES), and the hard margins in device pixels (PHYSICALOFFSETX/Y). 0 for an unknown context
    ''' or capability.
    ''' </summary>
    Public Function GetDeviceCaps(ByVal hDc As IntPtr, ByVal funct As Integer) As Integer
        Dim P As PrinterSettings = Nothing
        If Not PrinterDCs.TryGetValue(hDc, P) Then Return 0
        Dim PS As PageSettings = P.DefaultPageSettings
        ' Page settings are in hundredths of an inch; a printer that reports no resolution is taken
        ' at 300 dpi.
        Dim DpiX As Single = IIf(PS.PrinterResolution.X > 0, PS.PrinterResolution.X, 300) / 100
        Dim DpiY As Single = IIf(PS.PrinterResolution.Y > 0, PS.PrinterResolution.Y, 300) / 100
        Dim Area As RectangleF = PS.PrintableArea
        Dim W As Single = IIf(PS.Landscape, PS.PaperSize.Height, PS.PaperSize.Width)
        Dim H As Single = IIf(PS.Landscape, PS.PaperSize.Width, PS.PaperSize.Height)
        ' Mono reports no printable area: then it is the paper less the hard margins.
        If Area.Width <= 0 Or Area.Height <= 0 Then Area = New RectangleF(0, 0, W - 2 * PS.HardMarginX, H - 2 * PS.HardMarginY)
        Select Case funct
            Case HORZSIZE : Return CInt(Area.Width * 0.254)
            Case VERTSIZE : Return CInt(Area.Height * 0.254)
            Case HORZRES : Return CInt(Area.Width * DpiX)
            Case VERTRES : Return CInt(Area.Height * DpiY)
            Case PHYSICALOFFSETX : Return CInt(PS.HardMarginX * DpiX)
            Case PHYSICALOFFSETY : Return CInt(PS.HardMarginY * DpiY)
        End Select
        Return 0
    End Function

    Public Function DeleteDC(ByRef hDC As IntPtr) As Boolean
        Return PrinterDCs.Remove(hDC)
    End Function
End Module
