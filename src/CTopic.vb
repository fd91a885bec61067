' Represents one standard text topic, keyed by its counter in Standard_Text, that can be saved
' into a protocol or history table and printed or exported to PDF. The numbered constructor loads
' the description and a flag. Print fills FileName through GetFromDB when it is empty and switches
' to a language-specific file if one exists. It then loads the .tx document into the supplied
' TextControl and sends it to a printer, or through a temporary print file into a PDF exporter.
' PrintPage draws the header and footer on each page, using the Page counter that Print resets and
' the flag read by the constructor.
Option Strict Off
Option Explicit On
Imports TXTextControl
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO

Public Class CTopic
    Implements System.ICloneable
    ''' <summary>
    ''' Matches Standard_Text.Text_Counter and is written as Exercise_Counter when the topic is
    ''' saved.
    ''' </summary>
    Public TextNumber As Short
    ''' <summary>
    ''' Base name of the .tx file under PicPath, without extension; Print loads it through GetFromDB
    ''' when it is empty.
    ''' </summary>
    Public FileName As String
    Public Description As String
    ''' <summary>
    ''' When above zero, Print looks for a variant file whose name has this code inserted after its
    ''' first two characters.
    ''' </summary>
    Public Language_Code As Short
    ''' <summary>
    ''' Written to History_Detail.Program, with single quotes doubled before insertion.
    ''' </summary>
    Public Program As String = "T"
    ''' <summary>
    ''' Written as Exercise_Seq when the topic is saved into a protocol.
    ''' </summary>
    Public Seq As Short
    ''' <summary>
    ''' The copy is built through the numbered constructor, so Standard_Text is queried again and
    ''' the flag re-read before the public fields are copied over.
    ''' </summary>
    Function Clone() As Object Implements System.ICloneable.Clone
        Dim C As New CTopic((TextNumber))
        C.FileName = FileName
        C.Description = Description
        C.Language_Code = Language_Code
        C.Program = Program
        C.Seq = Seq
        Return C
    End Function

    ''' <summary>
    ''' Fonts used by PrintPage: regular for values, bold for labels, small bold for footer lines.
    ''' </summary>
    Private Font As New System.Drawing.Font("Arial", 12)
    Private FontBold As New System.Drawing.Font("Arial", 12, FontStyle.Bold)
    Private FontSmall As New System.Drawing.Font("Arial", 8, FontStyle.Bold)
    ''' <summary>
    ''' Page number shown in the header; Print sets it to zero and PrintPage increments it before
    ''' drawing, so the first page shows 1.
    ''' </summary>
    Private Page As Short
    Private PicCounter As Integer
    Private Dranolor As Boolean = False
    Private PDocument As System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' Reads the first returned row; a NULL flag leaves Dranolor False.
    ''' </summary>
    Sub New(ByVal TNum As Short)
        Dim R As New CADORecordset
        Dim SQL As String
        TextNumber = TNum
        SQL = "Select Description, TheraBand_Flag from Standard_Text where Text_Counter = " & TNum
        R.Open(SQL, DB, "", False)
        Description = R.Fields("Description").Value
        If (Not IsDBNull(R.Fields("TheraBand_Flag").value)) AndAlso CBool(R.Fields("TheraBand_Flag").value) Then
            Dranolor = True
        End If
        R.Close()
    End Sub
    ''' <summary>
    ''' Leaves every field at its default, so TextNumber stays 0 until the caller sets it.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Both FileName and Description are replaced from the row for TextNumber.
    ''' </summary>
    Sub GetFromDB(ByVal Overwrite As Boolean)
        Dim R As New CADORecordset
        Dim SQL As String

        SQL = "Select FileName, Description from Standard_Text where Text_Counter = " & TextNumber
        R.Open(SQL, DB, "", False)
        FileName = R.Fields("FileName").Value
        Description = R.Fields("Description").Value
        R.Close()


    End Sub


    ''' <summary>
    ''' Deletes any existing standard 'P' row for this topic in the protocol before inserting, so
    ''' repeated saves leave a single row rather than duplicates.
    ''' </summary>
    Sub SaveToProtocolDB(ByVal ProtNum As Short)
        Dim Rx As New CADORecordset
        Dim SQL As String

        'delete any standard topics that may already be there
        SQL = "Delete From Protocol where Protocol_Counter = " & ProtNum
        SQL = SQL & " and Exercise_Counter = " & TextNumber & " and Exercise_Code = 'P' and "
        SQL = SQL & " Standard_Flag = True "
        DC.Execute(SQL)
        'insert the topic into the protocol
        SQL = "Insert Into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, "
        SQL = SQL & "Exercise_Seq, Standard_Flag, "
        SQL = SQL & "Exercise_Text, Exercise_Special_Instructions, Sets, Repetitions, "
        SQL = SQL & "Repetition_Code, Times_Code, Weight, Weight_Code, Rest, Rest_Code, Hold, Hold_Code, "
        SQL = SQL & "Update_Date) VALUES (" & ProtNum & ", "
        SQL = SQL & Str(TextNumber) & ", 'P', " & Seq & ", True, ''"
        ' The timestamp uses en-US month/day/year order and is wrapped in # as a date literal, so
        ' it reads the same whatever the machine's locale.
        SQL = SQL & ",'', 0, 0, 0, 0, '', 0, 0, 0, 0, 0, #" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#)"
        ' Insert failures are logged and swallowed; the caller is not told, and the delete above
        ' has already run.
        Try
            DC.Execute(SQL)
        Catch e As Exception
            WriteEvent("CTopic.SaveToProtocolDB: " & e.Message)
            Debug.WriteLine(e.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds one History_Detail row with code 'S' inside the caller's transaction DTrans, so it
    ''' commits or rolls back together with the caller's other rows.
    ''' </summary>
    Public Sub SaveHistory(ByVal Key As Integer, ByVal PrintBlanks As Boolean, ByVal POrder As Short, ByRef DTrans As OleDbTransaction)
        Dim SQL As String
        SQL = "Insert into History_Detail (History_Key, Exercise_Counter, Program, Exercise_Code, Standard_Flag, "
        SQL = SQL & "ProgramOrder) values (" & Key.ToString() & ", " & TextNumber.ToString & ", '"
        SQL = SQL & Replace(Program, "'", "''") & "', 'S', "
        SQL = SQL & "True, " & POrder.ToString & ") "
        DC.Execute(SQL, DTrans, False)
    End Sub
    ''' <summary>
    ''' Runs for each image while a .tx document loads. It keeps the part of the image path after
    ''' the last backslash and repoints the image to PicPath plus that name, so "C:\a\logo.bmp"
    ''' becomes PicPath &amp; "logo.bmp". Any error jumps to the end, so one bad image does not stop
    ''' the load.
    ''' </summary>
    Private Sub TXImageCreated(ByVal sender As Object, ByVal e As ImageEventArgs)
        On Error GoTo L0
        Dim L As Short
        Dim CX As String, NF As String
        NF = ""
        CX = e.Image.FileName
        L = Len(CX)
        ' Walks backward one character at a time, prepending to NF until it reaches a backslash or
        ' the start; with no backslash, NF is the whole name.
        Do
            CX = Mid(e.Image.FileName, L, 1)
            If CX <> "\" Then NF = CX & NF
            L = L - 1
        Loop Until L = 0 Or CX = "\"
        e.Image.FileName = PicPath & NF
        PicCounter = PicCounter + 1
L0:
    End Sub
    ''' <summary>
    ''' Loads this topic's document into Tx and prints it. With OutFileName set, the output goes to
    ''' a PDF and Dialog controls the exporter's options window. Otherwise Dialog decides whether a
    ''' print dialog appears first.
    ''' </summary>
    Public Sub Print(ByVal Dialog As Boolean, ByRef Tx As TXTextControl.TextControl, Optional ByVal OutFileName As String = "")
        Dim ls As LoadSettings, pRect As New System.Drawing.Rectangle, PDlg As Windows.Forms.PrintDialog
        Dim PDoc As System.Drawing.Printing.PrintDocument, TempPageSetup As System.Drawing.Printing.PageSettings
        Dim RenderOut As C1.C1PrintDocument.Export.PdfExporter
        Page = 0
        TempPageSetup = New System.Drawing.Printing.PageSettings
        PDoc = New Printing.PrintDocument

        ' Sizes the control to the default page's printable area, bounds minus margins; for
        ' example, 850 wide with 100 margins on each side gives 650.
        pRect.Width = TempPageSetup.Bounds.Width - TempPageSetup.Margins.Left - TempPageSetup.Margins.Right
        pRect.Height = TempPageSetup.Bounds.Height - TempPageSetup.Margins.Top - TempPageSetup.Margins.Bottom
        Tx.Bounds = pRect
        If FileName = "" Then GetFromDB(True)
        ' FileName "AB1234" with Language_Code 5 gives "AB" & "5" & "1234" = "AB51234", used only
        ' if PicPath & "AB51234.tx" exists.
        If Language_Code > 0 Then
            If File.Exists(PicPath & FileName.Substring(0, 2) & Language_Code & Right(FileName, 4) & ".tx") Then
                FileName = FileName.Substring(0, 2) & Language_Code & Right(FileName, 4)
            End If
        End If
        PicCounter = 0
        ls = New LoadSettings
        ls.ImageSearchPath = PicPath
        ls.PageMargins.Right = 100
        ls.PageMargins.Left = 100
        ls.PageMargins.Top = 100
        ls.PageMargins.Bottom = 100
        ' Shows and then hides the control and calls CreateControl, so the control is created
        ' while staying invisible before Load and Print use it.
        Tx.Visible = True
        Tx.Visible = False
        Tx.Top = 1
        Tx.Left = 1
        Tx.CreateControl()
        ' The handler is attached only around Load, so image paths are rewritten for this document
        ' alone.
        AddHandler Tx.ImageCreated, New ImageEventHandler(AddressOf TXImageCreated)
        Tx.Load(PicPath & FileName & ".tx", TXTextControl.StreamType.RichTextFormat, ls)
        RemoveHandler Tx.ImageCreated, New ImageEventHandler(AddressOf TXImageCreated)
        ' PrintPage runs for each page that Tx.Print sends through PDoc.
        AddHandler PDoc.PrintPage, AddressOf PrintPage
        System.Threading.Thread.Sleep(500)
        ' For export, Tx prints to a temporary print file under DBMPath named from the NetworkCode
        ' setting. Page is reset so the exporter's pass numbers from 1, PDoc goes to the PDF
        ' exporter, and the temporary file is deleted afterwards. Errors are logged, not raised.
        If OutFileName <> "" Then
            Try
                PDoc.PrinterSettings.PrintToFile = True
                PDoc.PrinterSettings.PrintFileName = DBMPath & GetReg("NetworkCode", "123")
                Tx.Print(PDoc)
                Page = 0
                RenderOut = New C1.C1PrintDocument.Export.PdfExporter
                RenderOut.Document = PDoc
                RenderOut.OutputFileName = OutFileName
                RenderOut.ShowOptions = Dialog
                RenderOut.Export()
                File.Delete(DBMPath & GetReg("NetworkCode", "123"))

            Catch ex As Exception
                Console.WriteLine(ex.Message)
                WriteEvent("Export Topics: " & ex.Message)
            End Try
        Else
            ' The dialog allows only the whole document, and printing happens only when the user
            ' confirms with OK.
            If Dialog Then
                PDlg = New Windows.Forms.PrintDialog()
                PDlg.Document = PDoc
                PDlg.AllowSomePages = False
                PDlg.AllowPrintToFile = False
                PDlg.PrinterSettings.FromPage = 1
                PDlg.PrinterSettings.ToPage = Tx.Pages
                If PDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Tx.Print(PDoc)
                End If
            Else
                Tx.Print(PDoc)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the default ListCode 30 entry as a logo scaled to fit within 200 wide by 100 high,
    ''' keeping its aspect ratio. Returns Nothing when there is no row or the image fails to load;
    ''' the caller disposes the result.
    ''' </summary>
    Private Function GetLogo() As System.Drawing.Image
        Dim ImageScale As Double
        Dim ImageWidth As Double
        Dim R As New CADORecordset()
        Dim Pic As String, L As String
        Dim Code As New Leadtools.Codecs.RasterCodecs
        L = "Select Description, Default from ListCode where ListCode = 30 and Default = True"
        Dim PicImage As Leadtools.RasterImage
        R.Open(L, DB, "", False)
        Dim NewImage As System.Drawing.Image
        If Not R.EOF Then
            Pic = R.Fields("Description").Value
            ' "Clinic|logo" gives InStr 7 and length 11, so the last 4 characters are taken,
            ' giving "logo.cmp".
            Pic = RightStr(Pic, Len(Pic) - InStr(Pic, "|")) & ".cmp"
            Try
                PicImage = Code.Load(PicPath & Pic)

                ' Height at width 200. A 400x300 image gives 150, which is over 100, so height
                ' becomes 100 and width 400*100/300 = 133.3.
                ImageScale = PicImage.Height * (200 / PicImage.Width)
                ImageWidth = 200
                If ImageScale > 100 Then
                    ImageScale = 100
                    ImageWidth = PicImage.Width * (100 / PicImage.Height)
                    While ImageWidth > 200
                        ImageScale = ImageScale - 1
                        ImageWidth = PicImage.Width * (ImageScale / PicImage.Height)
                    End While
                End If
                Dim Cmd1 As Leadtools.ImageProcessing.SizeCommand
                ' CInt rounds the sizes, for example 133.3 to 133.
                Cmd1 = New Leadtools.ImageProcessing.SizeCommand(CInt(ImageWidth), CInt(ImageScale), Leadtools.RasterSizeFlags.Bicubic)
                Cmd1.Run(PicImage)

                NewImage = PicImage.ConvertToGdiPlusImage()
                PicImage.Dispose()
            Catch
                If PicImage IsNot Nothing Then PicImage.Dispose()
                NewImage = Nothing
                R.Close()
                Code.Dispose()
                Return NewImage
            End Try
        Else
            NewImage = Nothing
        End If
        R.Close()
        Code.Dispose()

        Return NewImage
    End Function
    Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim G As System.Drawing.Graphics
        Dim X As Short
        Dim Y As Short
        Dim D As RectangleF
        Dim DSize As SizeF
        Dim PicImage As System.Drawing.Image
        Page = Page + 1
        G = e.Graphics

        PicImage = GetLogo()
        If Not PicImage Is Nothing Then
            G.DrawImage(PicImage, 5, 5, PicImage.Width, PicImage.Height)
            PicImage.Dispose()
        End If
        ' Each label starts at the width of "DATE: 99/99/9999" from the right edge, less 45. Its
        ' value starts at the width of "99/99/9999", so values line up to the right of the labels.
        DSize = G.MeasureString("DATE: 99/99/9999", FontBold)
        X = CShort(e.PageBounds.Width - DSize.Width - 45)
        Y = 5
        G.DrawString("Date:", FontBold, Brushes.Black, X, Y)
        DSize = G.MeasureString("99/99/9999", FontBold)
        X = CShort(e.PageBounds.Width - DSize.Width - 45)
        G.DrawString(Format(Now, "short date"), Font, Brushes.Black, X, Y)
        DSize = G.MeasureString("DATE: 99/99/9999", FontBold)
        X = CShort(e.PageBounds.Width - DSize.Width - 45)
        DSize = G.MeasureString("DATE: 99/99/9999", FontBold)
        ' The second header row sits one bold line height plus 6 below the top.
        Y = DSize.Height + 6
        G.DrawString("Page:", FontBold, Brushes.Black, X, Y)
        DSize = G.MeasureString("99/99/9999", FontBold)
        X = CShort(e.PageBounds.Width - DSize.Width - 45)
        G.DrawString(CStr(Page), Font, Brushes.Black, X, Y)
        DSize = G.MeasureString("M", FontSmall)
        D = e.PageBounds
        X = 1
        ' The disclaimer sits two small line heights plus 40 above the page bottom, with the
        ' facility line one line below it.
        Y = CShort(D.Bottom - (DSize.Height * 2) - 40)
        G.DrawString("This information is to be used only under the direction of a licensed, qualified professional.", FontSmall, Brushes.Black, X, Y)
        D = e.PageBounds
        X = 1
        Y = CShort(D.Bottom - DSize.Height - 39)
        G.DrawString(GetReg("FacilityInfo", ""), FontSmall, Brushes.Black, X, Y)
        If Dranolor Then
            D = e.PageBounds
            DSize = G.MeasureString("© 2007-2009. The Dranolor Corporation", FontSmall)
            X = CShort(D.Right - DSize.Width - 45)
            G.DrawString("© 2007-2009. The Dranolor Corporation", FontSmall, Brushes.Black, X, Y)
        Else
            D = e.PageBounds
            DSize = G.MeasureString("Except as to user supplied materials, Copyright 1995-2013 ElteTo Systems, Inc.", FontSmall)
            X = CShort(D.Right - DSize.Width - 40)
            G.DrawString("Except as to user supplied materials, Copyright 1995-2013 ElteTo Systems, Inc.", FontSmall, Brushes.Black, X, Y)
        End If
    End Sub
End Class
