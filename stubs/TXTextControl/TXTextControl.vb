' Stand-in for TX Text Control (see README, Stand-ins): only the members the program calls.
' The editor is a RichTextBox. Documents are kept as RTF (the "internal format" too; loading
' tells RTF from plain text by content), with the page format and the images placed at fixed
' positions written into the RTF. Printing lays the formatted text out in pages through the
' caller's PrintDocument.
Imports System.Drawing.Printing
Imports System.Text
Imports System.Text.RegularExpressions

Namespace TXTextControl

    Public Enum StreamType
        InternalFormat = 1
        RichTextFormat = 4
        MSWord = 16
    End Enum

    Public Enum ViewMode
        Normal = 0
        PageView = 2
    End Enum

    Public Enum ImageSaveMode
        Auto = 0
    End Enum

    Public Enum ImageInsertionMode
        AsCharacter = 1
    End Enum

    ' Page margins in 1/100 inch.
    Public Class PageMargins
        Public Property Left As Integer = 100
        Public Property Right As Integer = 100
        Public Property Top As Integer = 100
        Public Property Bottom As Integer = 100
    End Class

    ' Paper size in 1/100 inch (Letter unless a document says otherwise).
    Public Class PageSize
        Public Property Width As Integer = 850
        Public Property Height As Integer = 1100
    End Class

    Public Class LoadSettings
        ' Another folder to look for a document's images in.
        Public Property ImageSearchPath As String
        Public Property PageMargins As New PageMargins
        Public Property PageSize As New PageSize
        ' The file of the last successful load.
        Public Property LoadedFile As String
    End Class

    ' An image placed on the first page at a fixed position (twips from the page's corner).
    Public Class Image
        Public Property FileName As String
        Public Property SaveMode As ImageSaveMode
        Friend Location As Point
        Friend Picture As System.Drawing.Image
        Friend Box As ImageBox
    End Class

    Public Class ImageEventArgs
        Inherits EventArgs
        Public ReadOnly Image As Image
        Public Sub New(ByVal image As Image)
            Me.Image = image
        End Sub
    End Class

    Public Delegate Sub ImageEventHandler(ByVal sender As Object, ByVal e As ImageEventArgs)

    Public Class ImageCollection
        Private ReadOnly Owner As TextControl
        Friend ReadOnly List As New List(Of Image)

        Friend Sub New(ByVal owner As TextControl)
            Me.Owner = owner
        End Sub

        ' Places an image; without a file name the user picks the file. False when none is picked.
        Public Function Add(ByVal image As Image, ByVal location As Point, ByVal mode As ImageInsertionMode) As Boolean
            If String.IsNullOrEmpty(image.FileName) Then
                Using D As New OpenFileDialog
                    D.Filter = "Images|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.tif;*.tiff|All files|*.*"
                    If D.ShowDialog(Owner.FindForm()) <> DialogResult.OK Then Return False
                    ' Handed on in Windows form, as the program takes the name after the last "\".
                    image.FileName = D.FileName.Replace("/"c, "\"c)
                End Using
            End If
            ' The insertion mode argument is ignored, so this stub always pins the image at the
            ' given position on the first page, whereas TX Text Control puts an AsCharacter image
            ' into the text flow like a character.
            image.Location = location
            Owner.PlaceImage(image, Nothing)
            Return True
        End Function
    End Class

    Public Class Selection
        Private ReadOnly Owner As TextControl
        Friend Sub New(ByVal owner As TextControl)
            Me.Owner = owner
        End Sub
        Public Property Text As String
            Get
                Return Owner.SelectedText
            End Get
            Set(ByVal value As String)
                Owner.SelectedText = value
            End Set
        End Property
    End Class

    ' Shows a placed image in the editor; drag it to move it, Delete removes it.
    Friend Class ImageBox
        Inherits Control
        Private ReadOnly Owner As TextControl
        Friend ReadOnly Img As Image
        Private Grip As Point, Dragging As Boolean, Moved As Boolean

        Friend Sub New(ByVal owner As TextControl, ByVal img As Image)
            Me.Owner = owner
            Me.Img = img
            SetStyle(ControlStyles.Selectable Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            Cursor = Cursors.SizeAll
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Img.Picture IsNot Nothing Then
                e.Graphics.DrawImage(Img.Picture, ClientRectangle)
            Else
                e.Graphics.FillRectangle(Brushes.WhiteSmoke, ClientRectangle)
                e.Graphics.DrawString(IO.Path.GetFileName(Img.FileName), Font, Brushes.Gray, 2, 2)
            End If
            If Focused Then ControlPaint.DrawFocusRectangle(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            Grip = e.Location
            Dragging = True
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If Not Dragging Then Return
            Location = New Point(Left + e.X - Grip.X, Top + e.Y - Grip.Y)
            Moved = True
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            Dragging = False
            If Moved Then Owner.ImageBoxMoved(Me)
            Moved = False
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Delete Then Owner.DeleteImage(Img)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            Invalidate()
        End Sub
    End Class

    ' Font, size, bold/italic/underline and alignment of the linked editor's selection.
    Public Class ButtonBar
        Inherits ToolStrip
        Private Editor As TextControl
        Private ReadOnly FontName As New ToolStripComboBox
        Private ReadOnly FontSize As New ToolStripComboBox
        Private ReadOnly Styles As New Dictionary(Of ToolStripButton, FontStyle)
        Private ReadOnly Aligns As New Dictionary(Of ToolStripButton, HorizontalAlignment)

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            GripStyle = ToolStripGripStyle.Hidden
            For Each F As FontFamily In FontFamily.Families
                FontName.Items.Add(F.Name)
            Next
            FontSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "24", "28", "36", "48"})
            FontSize.AutoSize = False
            FontSize.Width = 50
            AddHandler FontName.SelectedIndexChanged, Sub(s, e) SetFont()
            AddHandler FontSize.SelectedIndexChanged, Sub(s, e) SetFont()
            Items.Add(FontName)
            Items.Add(FontSize)
            Items.Add(New ToolStripSeparator)
            For Each S As FontStyle In New FontStyle() {FontStyle.Bold, FontStyle.Italic, FontStyle.Underline}
                Dim B As New ToolStripButton(S.ToString().Substring(0, 1))
                B.Font = New Font(Font, S)
                B.ToolTipText = S.ToString()
                Styles.Add(B, S)
                AddHandler B.Click, AddressOf StyleClick
                Items.Add(B)
            Next
            Items.Add(New ToolStripSeparator)
            For Each A As HorizontalAlignment In New HorizontalAlignment() {HorizontalAlignment.Left, HorizontalAlignment.Center, HorizontalAlignment.Right}
                Dim B As New ToolStripButton(A.ToString())
                Aligns.Add(B, A)
                AddHandler B.Click, Sub(s, e) If Editor IsNot Nothing Then Editor.SelectionAlignment = Aligns(CType(s, ToolStripButton)) : Editor.FormatChanged() : ShowSelection()
                Items.Add(B)
            Next
        End Sub

        Friend Sub Attach(ByVal editor As TextControl)
            Me.Editor = editor
            AddHandler editor.SelectionChanged, Sub(s, e) ShowSelection()
            ShowSelection()
        End Sub

        Private Sub ShowSelection()
            If Editor Is Nothing Then Return
            Dim F As Font = Editor.SelectionFont
            FontName.Text = If(F Is Nothing, "", F.Name)
            FontSize.Text = If(F Is Nothing, "", CStr(Math.Round(Editor.TrueFont(F).SizeInPoints, 1)))
            For Each B As ToolStripButton In Styles.Keys
                B.Checked = F IsNot Nothing AndAlso F.Style.HasFlag(Styles(B))
            Next
            For Each B As ToolStripButton In Aligns.Keys
                B.Checked = Editor.SelectionAlignment = Aligns(B)
            Next
        End Sub

        Private Sub SetFont()
            If Editor Is Nothing OrElse Editor.SelectionFont Is Nothing Then Return
            Dim Size As Single
            If FontName.Text = "" OrElse Not Single.TryParse(FontSize.Text, Size) OrElse Size <= 0 Then Return
            Editor.SelectionFont = Editor.ShownFont(New Font(FontName.Text, Size, Editor.SelectionFont.Style))
            Editor.FormatChanged()
            Editor.Focus()
        End Sub

        Private Sub StyleClick(ByVal sender As Object, ByVal e As EventArgs)
            If Editor Is Nothing OrElse Editor.SelectionFont Is Nothing Then Return
            Dim F As Font = Editor.SelectionFont
            Editor.SelectionFont = New Font(F, F.Style Xor Styles(CType(sender, ToolStripButton)))
            Editor.FormatChanged()
            ShowSelection()
        End Sub
    End Class

    ' The ruler over the text: an empty bar.
    Public Class RulerBar
        Inherits Control

        ''' <summary>
        ''' Attach does nothing here, so the bar stays blank, whereas the TX Text Control ruler
        ''' shows the indents and tab stops of the linked editor and lets the user drag them.
        ''' </summary>
        Friend Sub Attach(ByVal editor As TextControl)
        End Sub
    End Class

    ' Line and column of the caret in the linked editor.
    Public Class StatusBar
        Inherits System.Windows.Forms.StatusBar

        Friend Sub Attach(ByVal editor As TextControl)
            AddHandler editor.SelectionChanged, Sub(s, e) Show(editor)
            Show(editor)
        End Sub

        Private Overloads Sub Show(ByVal editor As TextControl)
            Dim Pos As Integer = editor.SelectionStart
            Dim Line As Integer = editor.GetLineFromCharIndex(Pos)
            Text = "Line " & (Line + 1) & "   Column " & (Pos - editor.GetFirstCharIndexFromLine(Line) + 1)
        End Sub
    End Class

    Public Class TextControl
        Inherits RichTextBox

        Public Event ImageCreated As ImageEventHandler
        Public Event ImageMoved As ImageEventHandler
        Public Event ImageDeleted As ImageEventHandler
        Public Event Changed As EventHandler

        Private Loading As Boolean
        Private mZoom As Integer = 100
        Private mButtonBar As ButtonBar, mRulerBar As RulerBar, mStatusBar As StatusBar
        Private ReadOnly Jobs As New Runtime.CompilerServices.ConditionalWeakTable(Of PrintDocument, PrintJob)

        ''' <summary>
        ''' This stub only stores the mode, so the editor draws the same in every mode, while TX
        ''' Text Control shows the text on page outlines in PageView.
        ''' </summary>
        Public Property ViewMode As ViewMode
        ' Formatting marks on or off (a RichTextBox cannot show them).
        Public Property ControlChars As Boolean
        Public Property PageMargins As New PageMargins
        Public Property PageSize As New PageSize
        Public ReadOnly Property Images As ImageCollection
        Public ReadOnly Property Selection As Selection

        Public Sub New()
            Images = New ImageCollection(Me)
            Selection = New Selection(Me)
            HideSelection = False
        End Sub

        Public Property ButtonBar As ButtonBar
            Get
                Return mButtonBar
            End Get
            Set(ByVal value As ButtonBar)
                mButtonBar = value
                value.Attach(Me)
            End Set
        End Property

        Public Property RulerBar As RulerBar
            Get
                Return mRulerBar
            End Get
            Set(ByVal value As RulerBar)
                mRulerBar = value
                value.Attach(Me)
            End Set
        End Property

        Public Property StatusBar As StatusBar
            Get
                Return mStatusBar
            End Get
            Set(ByVal value As StatusBar)
                mStatusBar = value
                value.Attach(Me)
            End Set
        End Property

        ' Zoom in percent. (Mono's RichTextBox does not draw its own zoom, so the text is shown in
        ' fonts scaled by the zoom; the document keeps its true sizes.)
        Public Shadows Property ZoomFactor As Integer
            Get
                Return mZoom
            End Get
            Set(ByVal value As Integer)
                If value <= 0 OrElse value = mZoom Then Return
                Dim Doc As List(Of Para) = Paragraphs()
                mZoom = value
                ShowFonts(Doc)
                For Each Img As Image In Images.List
                    PlaceBox(Img)
                Next
            End Set
        End Property

        ' A font as shown at the zoom, and back.
        Friend Function ShownFont(ByVal f As Font) As Font
            If mZoom = 100 Then Return f
            Return New Font(f.FontFamily, f.SizeInPoints * mZoom / 100.0F, f.Style, GraphicsUnit.Point)
        End Function

        Friend Function TrueFont(ByVal f As Font) As Font
            If mZoom = 100 Then Return f
            Return New Font(f.FontFamily, f.SizeInPoints * 100.0F / mZoom, f.Style, GraphicsUnit.Point)
        End Function

        ' Sets each run's font as shown at the current zoom.
        Private Sub ShowFonts(ByVal Doc As List(Of Para))
            Dim Start As Integer = SelectionStart, Length As Integer = SelectionLength
            Dim Pos As Integer = 0
            Loading = True
            Try
                For Each P As Para In Doc
                    For Each R As Run In P.Runs
                        If R.Chars.Length > 0 Then
                            [Select](Pos, R.Chars.Length)
                            SelectionFont = ShownFont(R.Font)
                            Pos += R.Chars.Length
                        End If
                    Next
                    Pos += 1
                Next
            Finally
                [Select](Start, Length)
                Loading = False
            End Try
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not Loading Then RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ' A format change is a change of the document too.
        Friend Sub FormatChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Overloads Sub Clear()
            MyBase.Clear()
            ClearImages()
        End Sub

#Region "Files"

        Public Overloads Sub Load(ByVal path As String, ByVal type As StreamType)
            Dim S As New LoadSettings
            S.PageMargins = PageMargins
            S.PageSize = PageSize
            Load(path, type, S)
        End Sub

        ' Reads RTF or plain text, whatever the type says; anything else (binary) is refused.
        Public Overloads Sub Load(ByVal path As String, ByVal type As StreamType, ByVal settings As LoadSettings)
            Dim Data As String = IO.File.ReadAllText(path, Encoding.Default)
            Dim IsRtf As Boolean = Data.TrimStart().StartsWith("{\rtf")
            ' TX Text Control reads its own binary internal format and Word .doc files, but this
            ' stub reads only RTF or text, so a binary file of either kind (any NUL character) is
            ' refused here.
            If Data.IndexOf(Chr(0)) >= 0 OrElse (type = StreamType.MSWord AndAlso Not IsRtf) Then
                Throw New IO.InvalidDataException("The file is not in a format this control reads: " & path)
            End If
            Dim Placed As New List(Of Image)
            If IsRtf Then
                For Each M As Match In Regex.Matches(Data, "\{\\\*\\txfixedimage (-?\d+) (-?\d+) ((?:\\.|[^\\}])*)\}")
                    Dim Img As New Image
                    Img.Location = New Point(CInt(M.Groups(1).Value), CInt(M.Groups(2).Value))
                    Img.FileName = Regex.Replace(M.Groups(3).Value, "\\(.)", "$1")
                    Placed.Add(Img)
                Next
                Data = Regex.Replace(Data, "\{\\\*\\txfixedimage (?:\\.|[^\\}])*\}", "")
                settings.PageSize.Width = RtfNumber(Data, "paperw", settings.PageSize.Width)
                settings.PageSize.Height = RtfNumber(Data, "paperh", settings.PageSize.Height)
                settings.PageMargins.Left = RtfNumber(Data, "margl", settings.PageMargins.Left)
                settings.PageMargins.Right = RtfNumber(Data, "margr", settings.PageMargins.Right)
                settings.PageMargins.Top = RtfNumber(Data, "margt", settings.PageMargins.Top)
                settings.PageMargins.Bottom = RtfNumber(Data, "margb", settings.PageMargins.Bottom)
            End If
            Loading = True
            Try
                If IsRtf Then Rtf = Data Else Text = Data
            Finally
                Loading = False
            End Try
            If mZoom <> 100 Then
                Dim Z As Integer = mZoom
                mZoom = 100
                Dim Doc As List(Of Para) = Paragraphs()
                mZoom = Z
                ShowFonts(Doc)
            End If
            ClearImages()
            For Each Img As Image In Placed
                PlaceImage(Img, settings.ImageSearchPath)
            Next
            PageMargins = settings.PageMargins
            PageSize = settings.PageSize
            settings.LoadedFile = path
            [Select](0, 0)
        End Sub

        ' A page value of the RTF (twips) in 1/100 inch, or the default when the RTF has none.
        Private Shared Function RtfNumber(ByVal rtf As String, ByVal word As String, ByVal dflt As Integer) As Integer
            Dim M As Match = Regex.Match(rtf, "\\" & word & "(\d+)")
            Return If(M.Success, CInt(CInt(M.Groups(1).Value) / 14.4), dflt)
        End Function

        ' Writes the document as RTF (both stream types the program saves with).
        Public Sub Save(ByVal path As String, ByVal type As StreamType)
            ' TX Text Control writes its binary format for InternalFormat and a Word .doc for
            ' MSWord, but this stub gives every stream type the same RTF, with placed images kept
            ' by file name only.
            Dim Fonts As New List(Of String), Colors As New List(Of Color)
            Dim Body As New StringBuilder
            For Each P As Para In Paragraphs()
                If Body.Length > 0 Then Body.Append("\par" & vbCrLf)
                Body.Append("\pard" & If(P.Align = HorizontalAlignment.Center, "\qc", If(P.Align = HorizontalAlignment.Right, "\qr", "\ql")))
                For Each R As Run In P.Runs
                    If Not Fonts.Contains(R.Font.Name) Then Fonts.Add(R.Font.Name)
                    If Not Colors.Contains(R.Color) Then Colors.Add(R.Color)
                    Body.Append("\plain\f" & Fonts.IndexOf(R.Font.Name) & "\fs" & CInt(R.Font.SizeInPoints * 2))
                    If R.Font.Bold Then Body.Append("\b")
                    If R.Font.Italic Then Body.Append("\i")
                    If R.Font.Underline Then Body.Append("\ul")
                    If R.Font.Strikeout Then Body.Append("\strike")
                    Body.Append("\cf" & (Colors.IndexOf(R.Color) + 1) & " ")
                    For Each C As Char In R.Chars.ToString()
                        If C = "\"c OrElse C = "{"c OrElse C = "}"c Then
                            Body.Append("\" & C)
                        ElseIf C = vbTab Then
                            Body.Append("\tab ")
                        ElseIf AscW(C) > 127 OrElse AscW(C) < 32 Then
                            Body.Append("\u" & CShort(AscW(C)) & "?")
                        Else
                            Body.Append(C)
                        End If
                    Next
                Next
            Next
            Dim Doc As New StringBuilder("{\rtf1\ansi\deff0")
            Doc.Append("\paperw" & CInt(PageSize.Width * 14.4) & "\paperh" & CInt(PageSize.Height * 14.4))
            Doc.Append("\margl" & CInt(PageMargins.Left * 14.4) & "\margr" & CInt(PageMargins.Right * 14.4))
            Doc.Append("\margt" & CInt(PageMargins.Top * 14.4) & "\margb" & CInt(PageMargins.Bottom * 14.4) & vbCrLf & "{\fonttbl")
            For I As Integer = 0 To Fonts.Count - 1
                Doc.Append("{\f" & I & " " & Fonts(I) & ";}")
            Next
            Doc.Append("}" & vbCrLf & "{\colortbl;")
            For Each C As Color In Colors
                Doc.Append("\red" & C.R & "\green" & C.G & "\blue" & C.B & ";")
            Next
            Doc.Append("}" & vbCrLf)
            For Each Img As Image In Images.List
                Doc.Append("{\*\txfixedimage " & Img.Location.X & " " & Img.Location.Y & " " & Regex.Replace(Img.FileName, "([\\{}])", "\$1") & "}" & vbCrLf)
            Next
            Doc.Append(Body).Append("}" & vbCrLf)
            IO.File.WriteAllText(path, Doc.ToString(), Encoding.ASCII)
        End Sub

#End Region

#Region "Images"

        ' Puts a new image in the document: the program may re-point its file in ImageCreated.
        Friend Sub PlaceImage(ByVal img As Image, ByVal searchPath As String)
            RaiseEvent ImageCreated(Me, New ImageEventArgs(img))
            Dim Path As String = img.FileName
            If Not IO.File.Exists(Path) AndAlso Not String.IsNullOrEmpty(searchPath) Then
                Path = IO.Path.Combine(searchPath, IO.Path.GetFileName(Path.Replace("\", "/")))
            End If
            Try
                img.Picture = New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(Path)))
            Catch
                img.Picture = Nothing
            End Try
            Images.List.Add(img)
            img.Box = New ImageBox(Me, img)
            PlaceBox(img)
            Controls.Add(img.Box)
        End Sub

        ' Sizes and places an image's box at the zoom (the text area's corner is the box's origin).
        Private Sub PlaceBox(ByVal img As Image)
            Dim Z As Single = 0.96F * mZoom / 100
            Dim S As SizeF = PictureSize(img)
            img.Box.Size = New Size(CInt(S.Width * Z), CInt(S.Height * Z))
            img.Box.Location = New Point(Math.Max(0, CInt((img.Location.X / 14.4F - PageMargins.Left) * Z)), Math.Max(0, CInt((img.Location.Y / 14.4F - PageMargins.Top) * Z)))
        End Sub

        Friend Sub ImageBoxMoved(ByVal box As ImageBox)
            Dim Z As Single = 0.96F * mZoom / 100
            box.Img.Location = New Point(CInt((box.Left / Z + PageMargins.Left) * 14.4F), CInt((box.Top / Z + PageMargins.Top) * 14.4F))
            RaiseEvent ImageMoved(Me, New ImageEventArgs(box.Img))
        End Sub

        Friend Sub DeleteImage(ByVal img As Image)
            Images.List.Remove(img)
            img.Box.Dispose()
            Focus()
            RaiseEvent ImageDeleted(Me, New ImageEventArgs(img))
        End Sub

        Private Sub ClearImages()
            For Each Img As Image In Images.List
                Img.Box.Dispose()
            Next
            Images.List.Clear()
        End Sub

        ' The image's printed size in 1/100 inch.
        Friend Shared Function PictureSize(ByVal img As Image) As SizeF
            If img.Picture Is Nothing Then Return New SizeF(100, 100)
            Return New SizeF(img.Picture.Width * 100.0F / img.Picture.HorizontalResolution, img.Picture.Height * 100.0F / img.Picture.VerticalResolution)
        End Function

#End Region

#Region "Dialogs"

        Public Overloads Sub Find()
            Using D As New FindDialog(Me, False)
                D.ShowDialog(FindForm())
            End Using
        End Sub

        Public Sub Replace()
            Using D As New FindDialog(Me, True)
                D.ShowDialog(FindForm())
            End Using
        End Sub

        ' Font, size, style and colour of the selection.
        Public Sub FontDialog()
            Using D As New System.Windows.Forms.FontDialog
                D.ShowColor = True
                If SelectionFont IsNot Nothing Then D.Font = TrueFont(SelectionFont)
                D.Color = SelectionColor
                If D.ShowDialog(FindForm()) = DialogResult.OK Then
                    SelectionFont = ShownFont(D.Font)
                    SelectionColor = D.Color
                    FormatChanged()
                End If
            End Using
        End Sub

        ' Alignment of the selected paragraphs.
        Public Sub ParagraphFormatDialog()
            ' The TX Text Control paragraph dialog also sets indents, spacing and line spacing,
            ' while this stub offers alignment alone.
            Using D As New Form, Box As New ComboBox, OK As New Button, Cancel As New Button
                D.Text = "Paragraph"
                D.FormBorderStyle = FormBorderStyle.FixedDialog
                D.MinimizeBox = False
                D.MaximizeBox = False
                D.ClientSize = New Size(250, 80)
                Box.DropDownStyle = ComboBoxStyle.DropDownList
                Box.Items.AddRange(New Object() {"Left", "Centered", "Right"})
                Box.SelectedIndex = If(SelectionAlignment = HorizontalAlignment.Center, 1, If(SelectionAlignment = HorizontalAlignment.Right, 2, 0))
                Box.SetBounds(10, 10, 230, 21)
                OK.Text = "OK"
                OK.DialogResult = DialogResult.OK
                OK.SetBounds(80, 45, 75, 25)
                Cancel.Text = "Cancel"
                Cancel.DialogResult = DialogResult.Cancel
                Cancel.SetBounds(165, 45, 75, 25)
                D.Controls.AddRange(New Control() {Box, OK, Cancel})
                D.AcceptButton = OK
                D.CancelButton = Cancel
                If D.ShowDialog(FindForm()) = DialogResult.OK Then
                    SelectionAlignment = {HorizontalAlignment.Left, HorizontalAlignment.Center, HorizontalAlignment.Right}(Box.SelectedIndex)
                    FormatChanged()
                End If
            End Using
        End Sub

#End Region

#Region "Printing"

        ' A paragraph: its alignment and its runs of equally formatted text.
        Private Class Para
            Public Align As HorizontalAlignment
            Public ReadOnly Runs As New List(Of Run)
        End Class

        Private Class Run
            Public ReadOnly Chars As New StringBuilder
            Public Font As Font
            Public Color As Color
        End Class

        ' A laid-out piece of a line, positioned from the text area's left edge.
        Private Class Piece
            Public Text As String
            Public Font As Font
            Public Color As Color
            Public X As Single
            Public Width As Single
            Public Ink As Single
            Public Ascent As Single
        End Class

        Private Class Line
            Public ReadOnly Pieces As New List(Of Piece)
            Public Top As Single
            Public Height As Single
            Public Ascent As Single
        End Class

        ' The document's paragraphs, read format by format from the editor. (Mono's RichTextBox reports
        ' a character's format reliably only with the caret just after it.)
        Private Function Paragraphs() As List(Of Para)
            Dim Result As New List(Of Para)
            Dim All As String = Text
            Dim Start As Integer = SelectionStart, Length As Integer = SelectionLength
            Dim P As Para = Nothing
            Dim R As Run = Nothing
            Loading = True
            Try
                For I As Integer = 0 To All.Length - 1
                    [Select](I + 1, 0)
                    Dim F As Font = TrueFont(If(SelectionFont, Font)), C As Color = SelectionColor
                    If P Is Nothing Then
                        P = New Para With {.Align = SelectionAlignment}
                        Result.Add(P)
                    End If
                    If All(I) = vbLf Then
                        If P.Runs.Count = 0 Then P.Runs.Add(New Run With {.Font = F, .Color = C})
                        P = Nothing
                        R = Nothing
                    ElseIf All(I) <> vbCr Then
                        If R Is Nothing OrElse Not F.Equals(R.Font) OrElse C <> R.Color Then
                            R = New Run With {.Font = F, .Color = C}
                            P.Runs.Add(R)
                        End If
                        R.Chars.Append(All(I))
                    End If
                Next
                If P Is Nothing Then
                    P = New Para With {.Align = HorizontalAlignment.Left}
                    P.Runs.Add(New Run With {.Font = Font, .Color = ForeColor})
                    Result.Add(P)
                End If
            Finally
                [Select](Start, Length)
                Loading = False
            End Try
            Return Result
        End Function

        ' Lays the text out in pages of the given area (sizes in the graphics' units, 1/100 inch when
        ' printing). Lines beside the first page's images are shortened to pass them.
        Private Function Paginate(ByVal G As Graphics, ByVal Area As SizeF) As List(Of List(Of Line))
            Dim Pages As New List(Of List(Of Line))
            Pages.Add(New List(Of Line))
            Dim SF As StringFormat = Measure()
            Dim Y As Single = 0
            For Each P As Para In Paragraphs()
                Dim Words As New List(Of Piece)
                For Each R As Run In P.Runs
                    For Each M As Match In Regex.Matches(R.Chars.ToString(), "\S+\s*|\s+")
                        Words.Add(NewPiece(G, SF, M.Value, R))
                    Next
                Next
                If Words.Count = 0 Then Words.Add(NewPiece(G, SF, "", P.Runs(0)))
                Dim I As Integer = 0
                Do
                    Dim H As Single = Words(I).Font.GetHeight(G)
                    If Y + H > Area.Height AndAlso Pages(Pages.Count - 1).Count > 0 Then
                        Pages.Add(New List(Of Line))
                        Y = 0
                    End If
                    Dim Lft As Single = 0, Rgt As Single = Area.Width
                    If Pages.Count = 1 Then
                        For Each Img As Image In Images.List
                            Dim B As RectangleF = ImageArea(Img)
                            If B.Top < Y + H AndAlso B.Bottom > Y Then
                                If B.Left - Lft >= Rgt - B.Right Then Rgt = Math.Min(Rgt, B.Left - 10) Else Lft = Math.Max(Lft, B.Right + 10)
                            End If
                        Next
                        If Rgt - Lft < 100 Then
                            Y += H
                            Continue Do
                        End If
                    End If
                    Dim L As New Line With {.Top = Y}
                    Dim X As Single = Lft
                    Do While I < Words.Count
                        If X + Words(I).Ink > Rgt AndAlso L.Pieces.Count > 0 Then Exit Do
                        Words(I).X = X
                        X += Words(I).Width
                        L.Pieces.Add(Words(I))
                        I += 1
                    Loop
                    Dim Used As Single = L.Pieces(L.Pieces.Count - 1).X + L.Pieces(L.Pieces.Count - 1).Ink - Lft
                    Dim Shift As Single = If(P.Align = HorizontalAlignment.Center, (Rgt - Lft - Used) / 2, If(P.Align = HorizontalAlignment.Right, Rgt - Lft - Used, 0))
                    For Each Pc As Piece In L.Pieces
                        Pc.X += Math.Max(0, Shift)
                        L.Height = Math.Max(L.Height, Pc.Font.GetHeight(G))
                        L.Ascent = Math.Max(L.Ascent, Pc.Ascent)
                    Next
                    Pages(Pages.Count - 1).Add(L)
                    Y += L.Height
                Loop While I < Words.Count
            Next
            Return Pages
        End Function

        Private Shared Function Measure() As StringFormat
            Dim SF As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
            SF.FormatFlags = SF.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            Return SF
        End Function

        Private Shared Function NewPiece(ByVal G As Graphics, ByVal SF As StringFormat, ByVal Word As String, ByVal R As Run) As Piece
            Dim Fam As FontFamily = R.Font.FontFamily
            Return New Piece With {.Text = Word, .Font = R.Font, .Color = R.Color,
                .Width = G.MeasureString(Word, R.Font, PointF.Empty, SF).Width,
                .Ink = G.MeasureString(Word.TrimEnd(), R.Font, PointF.Empty, SF).Width,
                .Ascent = R.Font.GetHeight(G) * Fam.GetCellAscent(R.Font.Style) / Fam.GetLineSpacing(R.Font.Style)}
        End Function

        ' Where an image sits, in 1/100 inch from the text area's corner.
        Private Function ImageArea(ByVal img As Image) As RectangleF
            Return New RectangleF(New PointF(img.Location.X / 14.4F - PageMargins.Left, img.Location.Y / 14.4F - PageMargins.Top), PictureSize(img))
        End Function

        Private Sub DrawPage(ByVal G As Graphics, ByVal Area As RectangleF, ByVal Lines As List(Of Line), ByVal First As Boolean)
            Dim SF As StringFormat = Measure()
            If First Then
                For Each Img As Image In Images.List
                    Dim B As RectangleF = ImageArea(Img)
                    B.Offset(Area.Location)
                    If Img.Picture IsNot Nothing Then G.DrawImage(Img.Picture, B)
                Next
            End If
            For Each L As Line In Lines
                For Each Pc As Piece In L.Pieces
                    Using Br As New SolidBrush(Pc.Color)
                        G.DrawString(Pc.Text, Pc.Font, Br, Area.Left + Pc.X, Area.Top + L.Top + L.Ascent - Pc.Ascent, SF)
                    End Using
                Next
            Next
        End Sub

        ' The number of pages the document takes on its page format.
        Public ReadOnly Property Pages As Integer
            Get
                Using B As New Bitmap(1, 1)
                    B.SetResolution(100, 100)
                    Using G As Graphics = Graphics.FromImage(B)
                        Return Paginate(G, New SizeF(PageSize.Width - PageMargins.Left - PageMargins.Right, PageSize.Height - PageMargins.Top - PageMargins.Bottom)).Count
                    End Using
                End Using
            End Get
        End Property

        ' Prints the document through the caller's PrintDocument, whose own PrintPage handlers also
        ' draw on each page. The control stays attached, so printing the document again prints the
        ' text again. A print to file runs the pages without a printer.
        Public Sub Print(ByVal doc As PrintDocument)
            Dim Job As PrintJob = Nothing
            If Not Jobs.TryGetValue(doc, Job) Then
                Job = New PrintJob(Me)
                Jobs.Add(doc, Job)
                AddHandler doc.BeginPrint, AddressOf Job.BeginPrint
                AddHandler doc.PrintPage, AddressOf Job.PrintPage
            End If
            If doc.PrinterSettings.PrintToFile Then
                Dim Old As PrintController = doc.PrintController
                doc.PrintController = New NoPrinter
                Try
                    doc.Print()
                Finally
                    doc.PrintController = Old
                End Try
            ElseIf Type.GetType("Mono.Runtime") IsNot Nothing Then
                Dim Old As PrintController = doc.PrintController
                doc.PrintController = New PointPrinter(If(Old, New StandardPrintController))
                Try
                    doc.Print()
                Finally
                    doc.PrintController = Old
                End Try
            Else
                ' Mono's printer draws the Display unit as points, so there the page is given in
                ' points: what the handlers place from the page bounds lands on the paper.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then AddHandler doc.QueryPageSettings, AddressOf InPoints
                Try
                    doc.Print()
                Finally
                    RemoveHandler doc.QueryPageSettings, AddressOf InPoints
                End Try
            End If
        End Sub

        Private Shared Sub InPoints(ByVal sender As Object, ByVal e As QueryPageSettingsEventArgs)
            Dim P As PaperSize = e.PageSettings.PaperSize
            e.PageSettings.PaperSize = New PaperSize(P.PaperName, CInt(P.Width * 0.72), CInt(P.Height * 0.72))
        End Sub

        Private Class PrintJob
            Private ReadOnly Owner As TextControl
            Private Pages As List(Of List(Of Line))
            Private Index As Integer

            Public Sub New(ByVal owner As TextControl)
                Me.Owner = owner
            End Sub

            Public Sub BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
                Pages = Nothing
                Index = 0
            End Sub

            Public Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
                Dim M As PageMargins = Owner.PageMargins
                Dim Area As New RectangleF(e.PageBounds.Left + M.Left, e.PageBounds.Top + M.Top, e.PageBounds.Width - M.Left - M.Right, e.PageBounds.Height - M.Top - M.Bottom)
                If Pages Is Nothing Then Pages = Owner.Paginate(e.Graphics, Area.Size)
                If Index < Pages.Count Then Owner.DrawPage(e.Graphics, Area, Pages(Index), Index = 0)
                Index += 1
                e.HasMorePages = Index < Pages.Count
            End Sub
        End Class

        ' Mono's printer takes the page's units (1/100 inch) as points; scaled to them, the text and
        ' what the caller's own PrintPage handlers draw come out at their size.
        Private Class PointPrinter
            Inherits PrintController
            Private ReadOnly Inner As PrintController

            Public Sub New(ByVal inner As PrintController)
                Me.Inner = inner
            End Sub

            Public Overrides Sub OnStartPrint(ByVal document As PrintDocument, ByVal e As PrintEventArgs)
                Inner.OnStartPrint(document, e)
            End Sub

            Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
                Dim G As Graphics = Inner.OnStartPage(document, e)
                G.ScaleTransform(0.72F, 0.72F)
                Return G
            End Function

            Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
                Inner.OnEndPage(document, e)
            End Sub

            Public Overrides Sub OnEndPrint(ByVal document As PrintDocument, ByVal e As PrintEventArgs)
                Inner.OnEndPrint(document, e)
            End Sub
        End Class

        ' Runs a print without a printer: each page is drawn on a bitmap that is thrown away.
        Private Class NoPrinter
            Inherits PrintController
            Private Shot As Bitmap

            Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
                Shot = New Bitmap(Math.Max(1, e.PageBounds.Width), Math.Max(1, e.PageBounds.Height))
                Shot.SetResolution(100, 100)
                Return Graphics.FromImage(Shot)
            End Function

            Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
                Shot.Dispose()
            End Sub
        End Class

#End Region

    End Class

    ' Find and replace in the editor.
    Friend Class FindDialog
        Inherits Form
        Private ReadOnly Editor As TextControl
        Private ReadOnly What As New TextBox, With_ As New TextBox, MatchCase As New CheckBox

        Friend Sub New(ByVal editor As TextControl, ByVal replacing As Boolean)
            Me.Editor = editor
            Text = If(replacing, "Replace", "Find")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MinimizeBox = False
            MaximizeBox = False
            ShowInTaskbar = False
            ClientSize = New Size(380, If(replacing, 110, 80))
            AddLabel("Find what:", 12)
            What.SetBounds(95, 10, 180, 21)
            What.Text = editor.SelectedText
            Controls.Add(What)
            Dim Y As Integer = 40
            If replacing Then
                AddLabel("Replace with:", 42)
                With_.SetBounds(95, 40, 180, 21)
                Controls.Add(With_)
                Y = 70
            End If
            MatchCase.Text = "Match case"
            MatchCase.SetBounds(10, Y + 5, 120, 21)
            Controls.Add(MatchCase)
            Dim NextButton As Button = AddButton("Find Next", 10, AddressOf FindNext)
            AcceptButton = NextButton
            If replacing Then
                AddButton("Replace", 40, AddressOf ReplaceOne)
                AddButton("Replace All", 70, AddressOf ReplaceAll)
            End If
            CancelButton = AddButton("Close", If(replacing, 100, 40), Sub(s, e) Close())
            If replacing Then ClientSize = New Size(380, 135)
        End Sub

        Private Sub AddLabel(ByVal caption As String, ByVal y As Integer)
            Dim L As New Label
            L.Text = caption
            L.SetBounds(10, y, 85, 20)
            Controls.Add(L)
        End Sub

        Private Function AddButton(ByVal caption As String, ByVal y As Integer, ByVal click As EventHandler) As Button
            Dim B As New Button
            B.Text = caption
            B.SetBounds(285, y, 85, 25)
            AddHandler B.Click, click
            Controls.Add(B)
            Return B
        End Function

        Private ReadOnly Property Options As RichTextBoxFinds
            Get
                Return If(MatchCase.Checked, RichTextBoxFinds.MatchCase, RichTextBoxFinds.None)
            End Get
        End Property

        ' Selects the next match after the selection, going round to the start once.
        Private Function FindFrom(ByVal start As Integer) As Boolean
            If What.Text = "" Then Return False
            Dim At As Integer = If(start < Editor.TextLength, Editor.Find(What.Text, start, Options), -1)
            If At < 0 AndAlso start > 0 Then At = Editor.Find(What.Text, 0, Options)
            Return At >= 0
        End Function

        Private Sub FindNext(ByVal sender As Object, ByVal e As EventArgs)
            If Not FindFrom(Editor.SelectionStart + Editor.SelectionLength) Then MessageBox.Show(Me, "The text was not found.", Text)
        End Sub

        Private Function Selected() As Boolean
            Return String.Compare(Editor.SelectedText, What.Text, Not MatchCase.Checked) = 0 AndAlso What.Text <> ""
        End Function

        Private Sub ReplaceOne(ByVal sender As Object, ByVal e As EventArgs)
            If Selected() Then Editor.SelectedText = With_.Text
            FindNext(sender, e)
        End Sub

        Private Sub ReplaceAll(ByVal sender As Object, ByVal e As EventArgs)
            Dim Count As Integer = 0
            Dim From As Integer = 0
            Do While What.Text <> "" AndAlso From < Editor.TextLength
                Dim At As Integer = Editor.Find(What.Text, From, Options)
                If At < 0 Then Exit Do
                Editor.SelectedText = With_.Text
                From = At + With_.Text.Length
                Count += 1
            Loop
            MessageBox.Show(Me, Count & " replaced.", Text)
        End Sub
    End Class

End Namespace
