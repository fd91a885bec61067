Imports System.Linq
Imports Leadtools
Imports Leadtools.WinForms

' Pictures: loading and saving them, thumbnails, viewers and the picture editor, through the PIC
' module and the screens that use them.
Public Class ImagingTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this initializer gives every test a fresh
    ''' database. Names are appended directly to Folder.
    ''' </summary>
    Private ReadOnly Folder As String = Fresh()

    ''' <summary>Writes a picture as PNG data under a .cmp name, white with a black rectangle.</summary>
    Private Sub WritePicture(ByVal Name As String, ByVal W As Integer, ByVal H As Integer, ByVal Black As Rectangle)
        Using B As New Bitmap(W, H), G As Graphics = Graphics.FromImage(B)
            G.Clear(Color.White)
            G.FillRectangle(Brushes.Black, Black)
            ' PNG data is saved under a .cmp name; the tests expect the picture code to read the
            ' file by its content.
            B.Save(Folder & Name, Imaging.ImageFormat.Png)
        End Using
    End Sub

    Private Function Brightness(ByVal Im As System.Drawing.Image, ByVal X As Integer, ByVal Y As Integer) As Integer
        ' The drawn pictures are black, white or grey only, so the red channel alone measures
        ' brightness.
        Return DirectCast(Im, Bitmap).GetPixel(X, Y).R
    End Function

    Private Function Brightness(ByVal Im As RasterImage, ByVal X As Integer, ByVal Y As Integer) As Integer
        ' The whole raster image is converted for each pixel read, and the copy is disposed right
        ' after.
        Using B As System.Drawing.Image = Im.ConvertToGdiPlusImage()
            Return Brightness(B, X, Y)
        End Using
    End Function

    ''' <summary>Runs Action, answering each dialog it opens: Text goes in an input box, then its default button (or closing) answers.</summary>
    Private Sub Answering(ByVal Text As String, ByVal Action As Action)
        ' A WinForms timer ticks on the UI thread, so it keeps running inside the message loop of
        ' any dialog Action opens and can answer it.
        Dim T As New System.Windows.Forms.Timer
        T.Interval = 100
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms
                                   ' Only modal forms are answered; a form under test that was
                                   ' shown modeless is left alone.
                                   If F.Modal Then
                                       For Each C As Control In F.Controls
                                           ' Only TextBoxes placed directly on the dialog are
                                           ' filled; a box nested in a panel is not reached.
                                           If TypeOf C Is TextBox Then C.Text = Text
                                       Next
                                       ' A dialog without an accept button is closed, which the
                                       ' tests use together with an empty Text to cancel a prompt.
                                       If F.AcceptButton Is Nothing Then F.Close() Else F.AcceptButton.PerformClick()
                                       ' One dialog is answered per tick, so a second dialog waits
                                       ' about 100 ms for the next tick.
                                       Exit For
                                   End If
                               Next
                           End Sub
        T.Start()
        Try
            Action()
        Finally
            ' Disposing in Finally stops the timer even when Action throws.
            T.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ThumbnailTakesTheShapeOfItsNameAndDarkensGreys()
        ' The 300 x 150 picture has a black left third, a grey middle third at 128 and a white
        ' right third.
        Using B As New Bitmap(300, 150), G As Graphics = Graphics.FromImage(B), Grey As New SolidBrush(Color.FromArgb(128, 128, 128))
            G.Clear(Color.White)
            G.FillRectangle(Brushes.Black, 0, 0, 100, 150)
            G.FillRectangle(Grey, 100, 0, 100, 150)
            B.Save(Folder & "EX0001AH.cmp", Imaging.ImageFormat.Png)
        End Using
        Dim T As RasterImage = PIC.LoadPic(Folder & "EX0001AH.cmp", New Size(57, 57))
        ' "H" pictures are 0.625 times as high as wide: 57 x 36.
        Assert.Equal(57, T.Width)
        ' 57 x 0.625 = 35.625, and the test expects 36 rows.
        Assert.Equal(36, T.Height)
        ' Scaled from 300 to 57 wide, the thirds break near x 19 and x 38, so x 8 is black, x 28
        ' is grey and x 50 is white.
        Assert.True(Brightness(T, 8, 18) < 30)
        ' Gamma 25 darkens the grey band (128) far more than the white one.
        Assert.InRange(Brightness(T, 28, 18), 5, 40)
        Assert.True(Brightness(T, 50, 18) > 230)
    End Sub

    <Fact>
    Public Sub ThumbnailOfUnreadablePictureIsNothingAndLogged()
        ' These bytes are no picture format the loader reads, so it should return Nothing and log
        ' the error.
        File.WriteAllBytes(Folder & "EX0002AS.cmp", New Byte() {&H4C, &H45, &H41, &H44, 0, 1, 2, 3})
        Assert.Null(PIC.LoadPic(Folder & "EX0002AS.cmp", New Size(57, 57)))
        ' EX0003AS.cmp is never written, and a missing file is expected to give Nothing and a log
        ' line as well.
        Assert.Null(PIC.LoadPic(Folder & "EX0003AS.cmp", New Size(57, 57)))
        Dim Log As String = File.ReadAllText(Folder & "AAAErrorLog.txt")
        Assert.Contains("EX0002AS.cmp. Error: Unsupported picture format", Log)
        Assert.Contains("EX0003AS.cmp", Log)
    End Sub

    <Fact>
    Public Sub FmLeftRightSavesPictureMirroredInPlace()
        ' The 90 x 60 picture is white with a 30 x 20 black block in its top-left corner.
        WritePicture("EX0001AH.cmp", 90, 60, New Rectangle(0, 0, 30, 20))
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (1, 'E', 0, 'EX0001AH', 'H')")
        ' A second exercise with a picture gives the screen an exercise to move on to after saving
        ' the first.
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (2, 'E', 0, 'EX0002AS', 'S')")
        ' An empty answer at the start prompt closes the screen.
        Using F As New FmLeftRight
            Answering("", AddressOf F.Show)
            Assert.False(F.Visible)
        End Using
        Using F As New FmLeftRight
            ' The answer "1" opens exercise 1 at the start prompt.
            Answering("1", AddressOf F.Show)
            ' The picture fills its 198 x 124 viewer, black block top-left.
            Using Shot As New Bitmap(F.IMPic.Width, F.IMPic.Height)
                F.IMPic.DrawToBitmap(Shot, New Rectangle(Point.Empty, Shot.Size))
                Assert.Equal(New Size(198, 124), Shot.Size)
                ' Scaled to 198 x 124, the black block covers about x 0-65 and y 0-40, so (10,10)
                ' is black and (150,100) is white.
                Assert.True(Brightness(Shot, 10, 10) < 30)
                Assert.True(Brightness(Shot, 150, 100) > 230)
            End Using
            F.PBFlip.PerformClick()
            ' Saved mirrored left to right, the picture moves on to the next exercise.
            Assert.Equal("2", F.LNumber.Text)
        End Using
        Using Saved As System.Drawing.Image = PIC.GetImage(Folder & "EX0001AH.cmp")
            Assert.Equal(New Size(90, 60), Saved.Size)
            ' After mirroring, the block covers x 60-89 and y 0-19: (85,5) is black, (5,5) is left
            ' of it and (80,55) is below it.
            Assert.Equal(0, Brightness(Saved, 85, 5))
            Assert.Equal(255, Brightness(Saved, 5, 5))
            Assert.Equal(255, Brightness(Saved, 80, 55))
        End Using
    End Sub

    <Fact>
    Public Sub FmAddPicTurnsObjectAndSavesPictureMirroredAndWidened()
        ' The 330 x 330 picture has a black block 110 wide and 165 high at its top-left.
        WritePicture("US0007AS.cmp", 330, 330, New Rectangle(0, 0, 110, 165))
        ' The stock object is 80 x 40 with a black strip 20 wide down its left side.
        WritePicture("S00001.cmp", 80, 40, New Rectangle(0, 0, 20, 40))
        WritePicture("Blank.cmp", 10, 10, Rectangle.Empty)
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description) Values (7, 'U', 'Ball squeeze')")
        ' Picture and OldPicture name the same file, and alignment 'S' is the start before the
        ' widening.
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, OldPicture, Alignment) Values (7, 'U', 0, 'US0007AS', 'US0007AS', 'S')")
        ' This is the only stock row; the test picks it at list index 1.
        DC.Execute("Insert into Stock (ID, Name, Language_Code) Values (1, 'Ball', 0)")
        Using F As New FmAddPic
            F.Exercise = New CExercise(7, "U", False)
            F.Show()
            Assert.Equal(New Size(330, 330), New Size(F.ExPicture.Image.Width, F.ExPicture.Image.Height))

            ' The stock object floats over the picture; turned a quarter clockwise its black left side is on top.
            F.CMStock.SelectedIndex = 1
            ' The floating object is the RasterImageViewer named ImPic among ExPicture's child
            ' controls.
            Dim Obj As RasterImageViewer = F.ExPicture.Controls("ImPic")
            Answering("90", AddressOf F.ABRotate.PerformClick)
            Assert.Equal(New Size(40, 80), New Size(Obj.Image.Width, Obj.Image.Height))
            ' Turned a quarter clockwise, 80 x 40 becomes 40 x 80, and the left strip becomes rows
            ' 0-19 at the top: (20,5) is black and (20,60) is white.
            Assert.Equal(0, Brightness(Obj.Image, 20, 5))
            Assert.Equal(255, Brightness(Obj.Image, 20, 60))

            ' TBTools_ButtonClick is private, so reflection calls it with the toolbar and a click
            ' on the given button.
            Dim Click As Reflection.MethodInfo = GetType(FmAddPic).GetMethod("TBTools_ButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Answering("", Sub() Click.Invoke(F, {F.TBTools, New ToolBarButtonClickEventArgs(F.PBFlip)}))
            ' The toggle is pushed before its click is raised, as a user's click would leave it.
            F.PBPicHorz.Pushed = True
            Click.Invoke(F, {F.TBTools, New ToolBarButtonClickEventArgs(F.PBPicHorz)})
            F.PBSave.PerformClick()
        End Using

        Dim R As New CADORecordset
        R.Open("Select Picture, Alignment from Picture where Exercise_Counter = 7 and Picture_Seq = 0", DB)
        ' The alignment letter in the file name moves from S to H, and 330 / 0.625 = 528 gives the
        ' saved width.
        Assert.Equal("US0007AH", R.Fields("Picture").Value)
        ' Mirrored left to right, then put at the left of a wider white canvas.
        Using Saved As System.Drawing.Image = PIC.GetImage(Folder & "US0007AH.cmp")
            Assert.Equal(New Size(528, 330), Saved.Size)
            ' Mirrored, the black block covers x 220-329 of the original 330. The added canvas
            ' from x 330 to 527 stays white, so (450,100) is white.
            Assert.Equal(0, Brightness(Saved, 250, 100))
            Assert.Equal(255, Brightness(Saved, 100, 100))
            Assert.Equal(255, Brightness(Saved, 450, 100))
        End Using
    End Sub

    <Fact>
    Public Sub FindTabProtocolThumbnailsAddTheOneDoubleClicked()
        For Each I As Integer In {1, 2}
            WritePicture("EX000" & I & "AS.cmp", 90, 90, New Rectangle(0, 0, 30 * I, 30))
            DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, Exercise_Description, CommonName) Values (" & I & ", 'E', 'Stretch " & I & "', 'Stretch " & I & "', 'Stretch " & I & "')")
            DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (" & I & ", 'E', 0, 'EX000" & I & "AS', 'S')")
            ' Both exercises belong to protocol 1300, in the order given by Exercise_Seq.
            DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag, Exercise_Text) Values (1300, " & I & ", 'E', " & I & ", 0, 'Do it.')")
        Next
        ' The protocol itself is an Exercise row with code 'P' whose counter matches
        ' Protocol_Counter, and its description holds the word the search looks for.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, Exercise_Description) Values (1300, 'P', 'Knee Rehab', 'after surgery')")
        SetReg("List", "True")
        SetReg("Tool", "False")
        SetReg("ShowHelpTip", "False")
        PopulateGlobalLists()
        FBase = New FmBase
        FBase.Show()
        Try
            ' Protocols found on the Find tab; picking one shows its exercises as thumbnails.
            Dim TP As TabPage = FBase.TBMain.TabPages("TPFind")
            FBase.TBMain.SelectedTab = TP
            ' This picks the "Protocols" radio button from the group boxes on the Find tab.
            TP.Controls.OfType(Of GroupBox)().SelectMany(Function(G) G.Controls.OfType(Of RadioButton)()).First(Function(R) R.Text = "Protocols").Checked = True
            Dim TR As TreeView = Find(TP, "TRProtocol-1")
            Find(TP, "EnFind-1").Text = "Knee"
            CType(Find(TP, "PBSearch-1"), Button).PerformClick()
            TR.SelectedNode = TR.Nodes(0)
            Dim List As RasterImageList = Find(TP, "ImList")
            Assert.True(List.Visible)
            ' A thumbnail's Tag is the exercise code and counter, then "|" and the picture name.
            ' The point (30,30) falls on the first thumbnail.
            Assert.Equal("E1|EX0001AS", List.HitTest(30, 30).Tag)
            Assert.Null(List.HitTest(30, List.Height - 5))

            ' A double click adds the exercise under the mouse to the print list, and nothing when no thumbnail is there.
            Dim DoubleClick As Reflection.MethodInfo = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' OnDoubleClick is protected, so it is invoked by reflection. The MouseEventArgs
            ' carries the point the list hit-tests.
            DoubleClick.Invoke(List, {New MouseEventArgs(MouseButtons.Left, 2, 30, 30, 0)})
            DoubleClick.Invoke(List, {New MouseEventArgs(MouseButtons.Left, 2, 30, List.Height - 5, 0)})
            ' One entry shows that the second double click, over empty space, added nothing.
            Assert.Equal({"Stretch 1"}, FBase.LBSelect.Items.Cast(Of String)().ToArray())
        Finally
            ' FBase is shared between tests, so it is disposed even when an assertion fails.
            FBase.Dispose()
        End Try
    End Sub

End Class
