' Edits the picture set of one exercise: a main picture shown in the ExPicture viewer and up to
' two extra pictures in ExColor1 and ExColor2. Mouse handlers on ExPicture draw lines, rectangles,
' ellipses, freehand strokes and text straight into the image pixels, using a Transformer to turn
' screen points into image pixels. A band selection in sr feeds cut, copy and delete, and copied
' or stock images float in ImPic, a viewer placed inside ExPicture that can be dragged, resized,
' flipped and rotated before its pixels are combined back into the main image. PictureChanged
' records unsaved edits, while PicName, PicBack and Alignment mirror the main Picture row. Saving
' writes .cmp files under PicPath and Picture rows, with Picture_Seq 0 for the main picture and 1
' or 2 for the others. The Load handler must run first, because it creates ImPic and fills the
' stock list that later handlers use.
Option Strict Off
Option Explicit On

Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing
Imports Leadtools.ImageProcessing.Color
Imports Leadtools.WinForms.CommonDialogs.File
Imports Leadtools

''' <summary>
''' When AddFlag is False the caller must set Exercise before the form loads, because Load reads its
''' counter and code to find the stored pictures.
''' </summary>
Friend Class FmAddPic
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Point where the current drag or shape began. For ImPic it is in ImPic's own client
	''' coordinates; for drawing it is in ExPicture's client coordinates.
	''' </summary>
	Private StartPoint As Point
	''' <summary>
	''' Last mouse position of the shape being drawn; the freehand tool adds a segment from here to
	''' each new position.
	''' </summary>
	Private EndPoint As Point
	''' <summary>
	''' True from a mouse press with a drawing tool until the release; ExPicture's move and up
	''' handlers do nothing while it is False.
	''' </summary>
	Private Drawing As Boolean = False
	''' <summary>
	''' Graphics reused by several methods; each use creates it, draws once and disposes it.
	''' </summary>
	Private g As System.Drawing.Graphics
	''' <summary>
	''' Band selection in ExPicture screen coordinates. While it is empty the cut, copy and delete
	''' menu items are disabled.
	''' </summary>
	Private sr As Rectangle
	''' <summary>
	''' Pen for previews drawn on the screen; PBPoint_Click sets its width to the point size plus
	''' one.
	''' </summary>
	Private p As Pen = New Pen(System.Drawing.Color.Black, 2)
	''' <summary>
	''' Pen used to write into the image pixels. Its width is scaled from screen pixels to image
	''' pixels, so a stroke keeps its visible thickness once it is written.
	''' </summary>
	Private p2 As Pen = New Pen(System.Drawing.Color.Black, 2)
	''' <summary>
	''' Base font for the text tool; its size is scaled by the p2/p width ratio before drawing.
	''' </summary>
	Private f As Font = New Font("Arial", 16, FontStyle.Regular)
	''' <summary>
	''' Half-tone brush behind hp, which outlines the band selection so that it shows on both black
	''' and white areas.
	''' </summary>
	Private hb As System.Drawing.Drawing2D.HatchBrush = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent50, System.Drawing.Color.Black, System.Drawing.Color.White)
	Private hp As Pen = New Pen(hb)
	''' <summary>
	''' Freehand stroke in screen coordinates, used for the live preview.
	''' </summary>
	Private gp As System.Drawing.Drawing2D.GraphicsPath
	''' <summary>
	''' The same freehand stroke in image pixels, used when the stroke is written into the picture.
	''' </summary>
	Private gp2 As System.Drawing.Drawing2D.GraphicsPath
	
	''' <summary>
	''' Set by every edit that alters ExPicture's pixels or layout, and cleared after a load or a
	''' save. PBOk_Click uses it to decide whether to ask about saving.
	''' </summary>
	Private PictureChanged As Boolean
	
	''' <summary>
	''' Floating object viewer. It is created in code in FmAddPic_Load and parented to ExPicture, so
	''' its Left and Top are ExPicture client coordinates.
	''' </summary>
	Private ImPic As Leadtools.WinForms.RasterImageViewer
	''' <summary>
	''' True while ImPic is being moved by the left button.
	''' </summary>
	Private Dragging As Boolean = False
	Private LoadFlag As Short
	''' <summary>
	''' SizingX and SizingY are set when the press falls within 8 pixels of ImPic's right or bottom
	''' edge; both can be set together for a corner resize.
	''' </summary>
	Private SizingX As Boolean = False
	Private SizingY As Boolean = False
	''' <summary>
	''' Becomes True after the first copy or cut, which enables the Paste item in ExPicture's
	''' right-click menu.
	''' </summary>
	Private CanPaste As Boolean = False
	''' <summary>
	''' Stock table rows shown in CMStock; the combo lists them by name and Find maps a chosen name
	''' back to its ID.
	''' </summary>
	Private DsStock As CADORecordset = New CADORecordset
	
	''' <summary>
	''' File base name, without extension, of the main picture under PicPath. It is empty when no
	''' Picture_Seq 0 row exists yet.
	''' </summary>
	Private PicName As String
	''' <summary>
	''' Value written to the OldPicture column, the name PBRestore can copy back.
	''' </summary>
	Private PicBack As String
	''' <summary>
	''' One of "S", "V" or "H", for the square, vertical and horizontal layouts of ExPicture.
	''' </summary>
	Private Alignment As String
	
	Public Exercise As CExercise
	''' <summary>
	''' True when the form creates a new exercise instead of editing Exercise's stored pictures.
	''' </summary>
	Public AddFlag As Boolean = False
	''' <summary>
	''' Set after a save or restore.
	''' </summary>
	Public NewPicFlag As Boolean = False
	''' <summary>
	''' Set when the form closes while still in add mode.
	''' </summary>
	Public BackFlag As Boolean = False
	
	''' <summary>
	''' ExPicture's mouse handlers are attached here by hand, without Handles clauses. ImPic's
	''' handlers are attached in Load, because ImPic only exists after that.
	''' </summary>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		AddHandler ExPicture.MouseUp, AddressOf ExPicture_MouseUp
		AddHandler ExPicture.MouseMove, AddressOf ExPicture_MouseMove
		AddHandler ExPicture.MouseDown, AddressOf ExPicture_MouseDown
	End Sub
	
	Private Sub ImPic_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		' Any release ends a drag or a resize alike.
		Dragging = False
		SizingX = False
		SizingY = False
	End Sub
	
	Private Sub ImPic_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Leaving the floating object drops the move or resize cursor set in ImPic_MouseMove.
		Me.Cursor = Cursors.Default
	End Sub
	
	''' <summary>
	''' Starts a drag of the floating object, or a resize when the press is on its right or
	''' bottom edge.
	''' </summary>
	Private Sub ImPic_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		' The right button is left to ImPic's context menu.
		If e.Button <> MouseButtons.Left Then Exit Sub
		StartPoint = e.Location
		' Presses within 8 pixels of the right or bottom edge resize; any other press moves the
		' object.
		SizingX = e.X >= ImPic.Width - 8
		SizingY = e.Y >= ImPic.Height - 8
		Dragging = Not (SizingX Or SizingY)
	End Sub
	
	Private Sub ImPic_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		If Dragging Then
			' e is in ImPic's own coordinates, which shift with the control, so StartPoint stays
			' valid. For example, a press at X 20 followed by a move to X 25 adds 5 to Left, and
			' the pointer is then back at X 20 relative to the moved control.
			ImPic.Left += e.X - StartPoint.X
			ImPic.Top += e.Y - StartPoint.Y
		ElseIf SizingX Or SizingY Then
			' The new size is the pointer's distance from the top-left corner. Positions at 10 or
			' less are ignored, so the size never drops below 11 pixels.
			If SizingX And e.X > 10 Then ImPic.Width = e.X
			If SizingY And e.Y > 10 Then ImPic.Height = e.Y
			ImPic.Refresh()
		ElseIf e.X >= ImPic.Width - 8 And e.Y >= ImPic.Height - 8 Then
			Me.Cursor = Cursors.SizeNWSE
			Exit Sub
		ElseIf e.X >= ImPic.Width - 8 Then
			Me.Cursor = Cursors.SizeWE
			Exit Sub
		ElseIf e.Y >= ImPic.Height - 8 Then
			Me.Cursor = Cursors.SizeNS
			Exit Sub
		Else
			Me.Cursor = Cursors.SizeAll
			Exit Sub
		End If
		' Refresh and moving the control wipe the handle squares, so they are drawn again after
		' each move or resize.
		DrawRectangles()
	End Sub
	
	''' <summary>
	''' The right button opens the selection menu. With a drawing tool pushed the left button
	''' starts a shape; gp follows the freehand stroke on screen and gp2 the same stroke in image
	''' pixels. The text tool writes the text typed at the point pressed.
	''' </summary>
	Private Sub ExPicture_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		' Maps ExPicture's screen points to image pixels, taking the viewer's current scale and
		' scroll into account.
		Dim T_P As New Transformer(ExPicture.Transform)
		Dim S As String
		
		If e.Button = MouseButtons.Right Then
			' The menu items depend on the current band selection and on whether anything has been
			' copied yet.
			ABCut.Enabled = Not sr.IsEmpty
			ABCopy.Enabled = Not sr.IsEmpty
			ABDelete.Enabled = Not sr.IsEmpty
			ABPaste2.Enabled = CanPaste
			MenuFloat2.Show(ExPicture, e.Location)
			Exit Sub
		End If
		If PBText.Pushed Then
			' InputBox gives an empty string on Cancel, which stops the text tool.
			S = InputBox("Enter the text to add to the picture:", Security.Title)
			If S = "" Then Exit Sub
			' The text goes straight into the image's pixels, so it cannot be undone apart from
			' Restore or New.
			g = ExPicture.Image.CreateGdiPlusGraphics.Graphics
			' The font is scaled like the pen. For example, p width 3 and p2 width 6 turn the
			' 16-point base into 32 points in image pixels.
			Using Fn As New Font(f.FontFamily, f.Size * p2.Width / p.Width), Br As New SolidBrush(p2.Color)
				g.DrawString(S, Fn, Br, T_P.PointToLogical(New PointF(e.X, e.Y)))
			End Using
			g.Dispose()
			ExPicture.Refresh()
			PictureChanged = True
		ElseIf PBLine.Pushed Or PBSquare.Pushed Or PBCircle.Pushed Or PBBand.Pushed Or PBPoint.Pushed Then
			' Start and end are the same, so the first move draws from the press point.
			StartPoint = e.Location
			EndPoint = e.Location
			Drawing = True
			' A new shape drops any earlier band selection.
			sr = Rectangle.Empty
			' Fresh paths for each stroke, so freehand strokes do not join across separate
			' presses.
			gp = New System.Drawing.Drawing2D.GraphicsPath
			gp2 = New System.Drawing.Drawing2D.GraphicsPath
		End If
	End Sub
	
	Private Sub ExPicture_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		Dim T_P As New Transformer(ExPicture.Transform)
		
		If Not Drawing Then Exit Sub
		If PBPoint.Pushed Then
			' Each move adds one segment to both paths: gp in screen points and gp2 converted to
			' image pixels.
			gp.AddLine(EndPoint, e.Location)
			gp2.AddLine(T_P.PointToLogical(New PointF(EndPoint.X, EndPoint.Y)), T_P.PointToLogical(New PointF(e.X, e.Y)))
		End If
		EndPoint = e.Location
		' While the band tool is in use, sr follows the pointer so that Paint can outline it.
		If PBBand.Pushed Then sr = ShapeRectangle(StartPoint, EndPoint)
		' Refresh repaints the image and erases the last preview. The new preview is then drawn on
		' the control's surface, not into the image.
		ExPicture.Refresh()
		g = ExPicture.CreateGraphics()
		DrawShape(g, p, StartPoint, EndPoint, gp)
		g.Dispose()
	End Sub
	
	''' <summary>
	''' Puts the shape drawn into the picture's pixels. A band selection stays on screen for the
	''' menu's cut, copy and delete.
	''' </summary>
	Private Sub ExPicture_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		Dim T_P As New Transformer(ExPicture.Transform)
		
		If Not Drawing Then Exit Sub
		' Drawing is cleared first, so later moves stop drawing previews.
		Drawing = False
		EndPoint = e.Location
		If PBBand.Pushed Then
			' A band selection writes nothing to the image; sr stays for the menu and for Paint.
			sr = ShapeRectangle(StartPoint, EndPoint)
		Else
			g = ExPicture.Image.CreateGdiPlusGraphics.Graphics
			' Both corners are converted to image pixels and drawn with p2. For the point tool
			' DrawShape ignores them and draws gp2 instead.
			DrawShape(g, p2, Point.Round(T_P.PointToLogical(New PointF(StartPoint.X, StartPoint.Y))), Point.Round(T_P.PointToLogical(New PointF(EndPoint.X, EndPoint.Y))), gp2)
			g.Dispose()
			PictureChanged = True
		End If
		ExPicture.Refresh()
	End Sub
	
	Private Function ShapeRectangle(ByVal A As Point, ByVal B As Point) As Rectangle
		' Gives positive width and height whichever way the drag went; for example A(50,40) and
		' B(20,60) give X 20, Y 40, width 30, height 20.
		Return New Rectangle(Math.Min(A.X, B.X), Math.Min(A.Y, B.Y), Math.Abs(B.X - A.X), Math.Abs(B.Y - A.Y))
	End Function
	
	''' <summary>
	''' Draws the pushed tool's shape from A to B, or the freehand Path for the point tool.
	''' </summary>
	Private Sub DrawShape(ByVal Gr As Graphics, ByVal Pn As Pen, ByVal A As Point, ByVal B As Point, ByVal Path As System.Drawing.Drawing2D.GraphicsPath)
		' Band and text tools match no branch here, so nothing is drawn for them.
		If PBLine.Pushed Then
			Gr.DrawLine(Pn, A, B)
		ElseIf PBSquare.Pushed Then
			Gr.DrawRectangle(Pn, ShapeRectangle(A, B))
		ElseIf PBCircle.Pushed Then
			Gr.DrawEllipse(Pn, ShapeRectangle(A, B))
		ElseIf PBPoint.Pushed And Path.PointCount > 0 Then
			Gr.DrawPath(Pn, Path)
		End If
	End Sub
	
	''' <summary>
	''' Draws eight handle squares on ImPic's surface, at the corners and edge midpoints. They are
	''' temporary and vanish on the next repaint. On a 100 pixel wide object the top middle square
	''' starts at X 47.
	''' </summary>
	Private Sub DrawRectangles()
		Dim g As System.Drawing.Graphics
		
		g = ImPic.CreateGraphics()
		g.DrawRectangle(Pens.Black, 0, 0, 5, 5)
		g.DrawRectangle(Pens.Black, 0, ImPic.Height \ 2 - 3, 5, 5)
		g.DrawRectangle(Pens.Black, ImPic.Width \ 2 - 3, 0, 5, 5)
		g.DrawRectangle(Pens.Black, 0, ImPic.Height - 6, 5, 5)
		g.DrawRectangle(Pens.Black, ImPic.Width - 6, 0, 5, 5)
		g.DrawRectangle(Pens.Black, ImPic.Width - 6, ImPic.Height \ 2 - 3, 5, 5)
		g.DrawRectangle(Pens.Black, ImPic.Width \ 2 - 3, ImPic.Height - 6, 5, 5)
		g.DrawRectangle(Pens.Black, ImPic.Width - 6, ImPic.Height - 6, 5, 5)
		g.Dispose()
	End Sub
	
	''' <summary>
	''' Places ImPic at ExPicture's top-left corner and sizes it to show its image at the main
	''' viewer's current scale.
	''' </summary>
	Private Sub SizeImPic()
		
		ImPic.Left = 0
		ImPic.Top = 0
		
		Dim T_P As New Transformer(ExPicture.Transform)
		
		' LengthToPhysical converts the image height to screen pixels. The next line then adds the
		' border (Height minus ClientSize.Height), so the client area, not the outer size,
		' matches. For example, 100 image pixels at scale 0.5 give 50; with 4 pixels of border the
		' client is 46, so the height becomes 54.
		ImPic.Height = CInt(T_P.LengthToPhysical(ImPic.Image.Height))
		ImPic.Height = ImPic.Height + (ImPic.Height - ImPic.ClientSize.Height)
		ImPic.Width = CInt(T_P.LengthToPhysical(ImPic.Image.Width))
		ImPic.Width = ImPic.Width + (ImPic.Width - ImPic.ClientSize.Width)
		
		' BringToFront keeps the floating object above ExPicture's painting.
		ImPic.BringToFront()
		DrawRectangles()
		
		ImPic.Refresh()
		
		ExPicture.Refresh()
		
	End Sub
	
	''' <summary>
	''' Loads the chosen stock object into the floating viewer, to be placed and pasted.
	''' </summary>
	Private Sub CMStock_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMStock.SelectedIndexChanged
		
		Using RC As New Leadtools.Codecs.RasterCodecs
		
		' "<None>" is the entry that stands for no stock object.
		If CMStock.Text = "<None>" Then
			Exit Sub
		End If
		
		Dim Im As RasterImage
		Dim R As DataRow
		Dim PicFn As String
		
		DsStock.MoveFirst()
		' Single quotes in the name are doubled so the Find filter stays a valid quoted string.
		R = DsStock.Find("Name = '" & Replace(CMStock.Text, "'", "''") & "'")
		
		' The file name is built from "S", the zero-padded ID and ".cmp". ABSave_Click builds
		' names with the same pattern, so objects saved there are found here.
		PicFn = PicPath & "S" & PIC.RightStr("00000" & Trim(Str(R.Item("ID"))), 5) & ".cmp"
		
		Try 
			Im = RC.Load(PicFn)
		Catch Ex As Exception
			MsgBox("Unable to find picture.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End Try
		
		' The object only becomes visible after SizeImPic has sized and positioned it.
		ImPic.Image = Im
		
		SizeImPic()
		
		ImPic.Visible = True
		
		' Resets the combo and switches to the normal tool, so clicks on ExPicture while placing
		' the object do not draw.
		CMStock.Text = "<None>"
		PBLine.Pushed = False
		PBCircle.Pushed = False
		PBBand.Pushed = False
		PBSquare.Pushed = False
		PBText.Pushed = False
		PBNormal.Pushed = True
		PBPoint.Pushed = False
		
		End Using
	End Sub
	
	Private Sub FmAddPic_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim ToolTipTxt As String
		Dim ToolTipYN As String
		
		' CShort(True) is -1, so Not LoadFlag is 0 in PBNew_Click and its erase prompt is skipped
		' during load. Setting LoadFlag back to 0 at the end makes Not LoadFlag -1, so the prompt
		' returns.
		LoadFlag = CShort(True)
		PBBack.Visible = False
		PictureChanged = False
		
		' With no built-in interaction, the viewers leave mouse handling to the form's own
		' handlers.
		ExPicture.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
		ExColor1.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
		ExColor2.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
		
		ToolTipTxt = "Bubble"
		ToolTipYN = "True"
		
		' Tooltips are turned off only when the "Bubble" setting read through GetReg is "False".
		If GetReg(ToolTipTxt, ToolTipYN) = "False" Then
			ToolTip1.Active = False
		End If
		
		' Only language code 0 stock objects are listed, by name, after the "<None>" entry.
		DsStock.Open("Select Name, Id, Language_Code from Stock where Language_Code = 0 order by Name", DB, "", False)
		CMStock.Items.Add("<None>")
		
		While Not DsStock.EOF
			CMStock.Items.Add((DsStock.Fields("Name").Value))
			DsStock.MoveNext()
		End While
		CMStock.Text = "<None>"
		
		ImPic = New Leadtools.WinForms.RasterImageViewer
		AddHandler ImPic.MouseMove, AddressOf ImPic_MouseMove
		AddHandler ImPic.MouseDown, AddressOf ImPic_MouseDown
		AddHandler ImPic.MouseUp, AddressOf ImPic_MouseUp
		AddHandler ImPic.MouseLeave, AddressOf ImPic_MouseLeave
		' CreateControl forces the control's handle to exist before it is parented and used.
		ImPic.CreateControl()

		With ImPic
			.Top = 0
			.Left = 0
			' Parenting ImPic to ExPicture puts its position in the same coordinates that
			' ABPaste_Click converts to image pixels.
			.Parent = ExPicture
			.Tag = "ImPic"
			.Name = "ImPic"
			.SizeMode = CType(2, Leadtools.RasterPaintSizeMode)
			.AutoScroll = False
			.Visible = False
			' MenuFloat gives the floating object its flip, rotate, paste, save and remove items.
			.ContextMenu = MenuFloat
		End With
		
		' Add mode starts from a blank square picture; edit mode loads the exercise's stored main
		' and extra pictures.
		If AddFlag = True Then
			PBPicSquare.Pushed = True
			PBBack.Visible = True
			PBCancel.Visible = False
			PBNew_Click(PBNew, New System.EventArgs())
			Me.Text = "Add Exercise Picture"
		Else
			LExerciseCounter.Text = "#" & Str(Exercise.Exercise_Counter)
			Call SelectPicture(False)
			Call SelectColorPictures(False)
		End If
		
		' Builds the pens at point size 1. It must come after a picture is in ExPicture, because
		' p2's width is computed from ExPicture.Image.Width.
		PBPoint_Click(1)
		
		LoadFlag = 0
		
	End Sub
	''' <summary>
	''' Loads every Picture row with Picture_Seq above 0 for the exercise. Sequence 1 goes to
	''' ExColor1 and any other sequence to ExColor2, so a later row overwrites an earlier one.
	''' </summary>
	Private Sub SelectColorPictures(ByVal Restore As Boolean)
		Dim Exercise_Picture As CADORecordset
		Dim Cmd As String
		Dim RC As Leadtools.Codecs.RasterCodecs
		Dim Im2 As RasterImage
		
		Exercise_Picture = New CADORecordset
		RC = New Leadtools.Codecs.RasterCodecs
		
		
		Cmd = "Select * from Picture where Exercise_Counter = "
		Cmd = Cmd & Str(Exercise.Exercise_Counter) & " and Exercise_Code = '" & Exercise.Exercise_Code & "' and Picture_Seq > 0 order by Picture_Seq"
		Exercise_Picture.Open(Cmd, DB, "", False)
		Do While Not Exercise_Picture.EOF
			Try 
				' A file that cannot be loaded clears the matching viewer instead of stopping the
				' loop.
				Im2 = RC.Load(PicPath & Exercise_Picture.Fields("Picture").Value & ".cmp")
				If Exercise_Picture.Fields("Picture_Seq").Value = 1 Then
					ExColor1.Image = Im2
				Else
					ExColor2.Image = Im2
				End If
			Catch 
				If Exercise_Picture.Fields("Picture_Seq").Value = 1 Then
					ExColor1.Image = Nothing
				Else
					ExColor2.Image = Nothing
				End If
			End Try
			
			Exercise_Picture.MoveNext()
		Loop 
		Exercise_Picture.Close()
		RC.Dispose()
	End Sub
	
	Private Sub PBBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBBack.Click
		BackFlag = True
		Me.Close()
	End Sub
	
	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		Me.Close()
	End Sub
	
	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
		System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "exercise_addpicture.htm")
	End Sub
	
	''' <summary>
	''' Fits a source of SW by SH inside a target of TW by TH, keeping the source's proportions,
	''' anchored at 0,0. For example, with a 800x500 target and a 1000x1000 source the wider target
	''' first gives 800x800, and because 800 exceeds 500 the height is capped: 500x500.
	''' </summary>
	Private Function GetTargetRectangle(ByVal TW As Long, ByVal TH As Long, ByVal SW As Long, ByVal SH As Long) As Rectangle
		
		Dim Th_Renamed, Tw_Renamed As Long
		
		If TW > TH Then
			Tw_Renamed = TW
			' "/" yields a Double, which is rounded back into the Long variables under Option
			' Strict Off.
			Th_Renamed = TW / SW * SH
			If Th_Renamed > TH Then
				Th_Renamed = TH
				Tw_Renamed = TH / SH * SW
			End If
		Else
			Th_Renamed = TH
			Tw_Renamed = TH / SH * SW
			If Tw_Renamed > TW Then
				Tw_Renamed = TW
				Th_Renamed = TW / SW * SH
			End If
		End If
		If Tw_Renamed > TW Or Th_Renamed > TH Then
			MsgBox("Picture Truncated.", MsgBoxStyle.OkOnly, Security.Title)
		End If
		
		GetTargetRectangle = New Rectangle(0, 0, CInt(Tw_Renamed), CInt(Th_Renamed))
	End Function
	
	''' <summary>
	''' Imports a picture file as the whole main picture. It chooses a layout from the file's
	''' proportions, resizes the canvas to a fixed pixel size, clears it to white, then scales the
	''' file to fit and combines it at the top-left corner.
	''' </summary>
	Private Sub PBLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBLoad.Click
		Dim Response As Short
		Dim Co As Leadtools.WinForms.CommonDialogs.File.RasterOpenDialog
		Dim Ra As RasterImage
		
		Using RC As New Leadtools.Codecs.RasterCodecs
		
		Co = New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialog(RC)
		
		Call WarningMessage("P")
		
		Co.Multiselect = False
		Co.Title = "Please select your picture"
		Co.InitialDirectory = PicPath
		Co.ShowMultipage = False
		Co.ShowProgressive = False
		Co.ShowPreview = True
		Co.ShowDeletePage = False
		Co.CheckFileExists = True
		Co.CheckPathExists = True
		Co.Filter = New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat() {New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat("All Files", "*.*"), New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat("JPEG", "*.jpg"), New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat("Windows BMP", "*.bmp"), New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat("LEAD", "*.cmp")}
		
		Try
			' ShowDialog returns a DialogResult, and its value 1 is OK, which is what the test
			' below checks.
			Response = Co.ShowDialog(Me)
		Catch ex As Exception
			MsgBox("Unable to load picture.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End Try
		
		
		If Response = 1 Then
			PictureChanged = True
			Try 
				Ra = RC.Load(Co.FileName)
			Catch 
				MsgBox("Unable to load picture.", MsgBoxStyle.OkOnly, Security.Title)
				Exit Sub
			End Try
			
			Dim SC As New SizeCommand
			' A picture counts as square when each side is more than 90 percent of the other. For
			' 1000x950: 1000 > 855 and 950 > 900, so it is square. For 1200x800 the first test
			' holds and the second fails, so it is horizontal; 600x900 is vertical.
			If Ra.Width > Ra.Height - Ra.Height \ 10 And Ra.Height > Ra.Width - Ra.Width \ 10 Then
				Alignment = "S"
				PBPicSquare.Pushed = True
				' The layout routine reshapes ExPicture and may rebuild its canvas first; SC then
				' sets the canvas to 700x700 pixels.
				PBPicSquare_Click()
				SC.Width = 700
				SC.Height = 700
			ElseIf Ra.Width > Ra.Height - Ra.Height \ 10 Then 
				Alignment = "H"
				PBPicHorz.Pushed = True
				PBPicHorz_Click()
				SC.Width = 800
				SC.Height = 500
			ElseIf Ra.Height > Ra.Width - Ra.Width \ 10 Then 
				Alignment = "V"
				PBPicVert.Pushed = True
				PBPicVert_Click()
				SC.Width = 500
				SC.Height = 800
			Else
				Alignment = "S"
				PBPicSquare.Pushed = True
				PBPicSquare_Click()
				SC.Width = 700
				SC.Height = 700
			End If
			
			' The canvas is resized before it is cleared to white, so any margin the imported
			' picture leaves uncovered is white.
			SC.Run(ExPicture.Image)
			
			Dim GC As RasterImageGdiPlusGraphicsContainer = ExPicture.Image.CreateGdiPlusGraphics
			
			' Paste in Bitmap
			Dim gr As Graphics = GC.Graphics
			gr.FillRectangle(Brushes.White, 0, 0, ExPicture.Image.Width, ExPicture.Image.Height)
			gr.Dispose()
			Dim CFC As New CombineFastCommand
			Dim SourcePoint As New Point(0, 0)
			Dim DestPoint As New Point(Ra.Width, Ra.Height)
			Dim DestRect As New Rectangle(SourcePoint.X, SourcePoint.Y, DestPoint.X - SourcePoint.X, DestPoint.Y - SourcePoint.Y)
			Dim SourcePoint2 As New Point(0, 0)
			
			Try
				' The imported image is converted to the canvas's bits per pixel and palette
				' before the combine.
				If Ra.BitsPerPixel <> ExPicture.Image.BitsPerPixel Then
					Dim Col As New ColorResolutionCommand
					If Ra.BitsPerPixel > ExPicture.Image.BitsPerPixel Then
						Col.BitsPerPixel = ExPicture.Image.BitsPerPixel
						Col.SetPalette(ExPicture.Image.GetPalette)
						Col.Run(Ra)
					Else
						Col.BitsPerPixel = ExPicture.Image.BitsPerPixel
						Col.SetPalette(ExPicture.Image.GetPalette)
						Col.Run(Ra)
					End If
				End If
				
				
				CFC.DestinationImage = ExPicture.Image
				' The fit rectangle also sets the size Ra is scaled to, so the combine copies the
				' whole picture. For example, a 1200x800 file on the 800x500 canvas first gives
				' 800x533; because 533 exceeds 500 it becomes 750x500.
				CFC.DestinationRectangle = GetTargetRectangle(ExPicture.Image.Width, ExPicture.Image.Height, Ra.Width, Ra.Height)
				SC.Height = CFC.DestinationRectangle.Height
				SC.Width = CFC.DestinationRectangle.Width
				SC.Run(Ra)
				
				If ExPicture.Image.BitsPerPixel = 1 Then
					CFC.Flags = CType(0, CombineFastCommandFlags)
				Else
					CFC.Flags = CType(0, CombineFastCommandFlags)
				End If
				CFC.SourcePoint = SourcePoint2
				CFC.Run(Ra)
			Catch ex As Exception
				MsgBox("Unable to paste object. Error: " & ex.Message)
			End Try
			
			ExPicture.Refresh()
			PictureChanged = True
		End If
		End Using
	End Sub
	
	''' <summary>
	''' Replaces the main picture with a white canvas in the layout of whichever layout button is
	''' pushed. When ExPicture has no image yet, it loads Blank.cmp to get one.
	''' </summary>
	Private Sub PBNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBNew.Click
		Dim Dummy_Im As RasterImage = Nothing
		Dim GC As RasterImageGdiPlusGraphicsContainer
		
		Using RC As New Leadtools.Codecs.RasterCodecs
		
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
		' Existing work is only erased after confirmation, except during Load, when LoadFlag is -1
		' so Not LoadFlag is 0.
		If PicName <> "" And Not LoadFlag Then
			If MsgBox("Do you really want to erase the current picture and start over?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Erase Picture") = MsgBoxResult.No Then
				System.Windows.Forms.Cursor.Current = Cursors.Default
				Exit Sub
			End If
		End If
		
		' The viewer is hidden while it is rebuilt and shown again at the end.
		ExPicture.Visible = False
		
		
		If PBPicSquare.Pushed = True Then
			PBPicSquare_Click()
			Alignment = "S"
		ElseIf PBPicVert.Pushed = True Then
			PBPicVert_Click()
			Alignment = "V"
		Else
			PBPicHorz_Click()
			Alignment = "H"
		End If
		
		Try
			' With no image yet, reaching through ExPicture.Image fails, and the Catch branch
			' supplies Blank.cmp sized to the viewer's control size.
			GC = ExPicture.Image.CreateGdiPlusGraphics
			g = GC.Graphics
		Catch
			' Load Blank File
			Try 
				Dummy_Im = RC.Load(PicPath & "Blank.cmp")
			Catch 
				' A missing Blank.cmp ends the whole application, through the End statement below.
				MsgBox("Unable to load picture.", MsgBoxStyle.OkOnly, Security.Title)
				End
			End Try
			
			' Size Image
			Dim sizeCommand As New Leadtools.ImageProcessing.SizeCommand
			sizeCommand.Height = ExPicture.Height
			sizeCommand.Width = ExPicture.Width
			sizeCommand.Run(Dummy_Im)
			
			ExPicture.Image = Dummy_Im
			
			GC = ExPicture.Image.CreateGdiPlusGraphics
			g = GC.Graphics
		End Try
		
		' Fill Rectangle
		g.FillRectangle(Brushes.White, 0, 0, ExPicture.Image.Width, ExPicture.Image.Height)
		' The white fill covers the full image, whichever branch supplied it.
		g.Dispose()
		
		ExPicture.Refresh()
		
		ExPicture.Visible = True
		
		PictureChanged = True
		System.Windows.Forms.Cursor.Current = Cursors.Default
		
		End Using
	End Sub
	
	''' <summary>
	''' In add mode, assigns the new exercise its counter, saves the picture file and inserts the
	''' Picture rows. In edit mode it offers to save unsaved changes. The form closes only when
	''' nothing is cancelled.
	''' </summary>
	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
		Dim Response2 As Short
		
		Dim Ex As CADORecordset
		Ex = New CADORecordset
		Dim Cmd As String
		Dim NwRec As String
		
		' Any runtime error in this routine shows its number and text and then ends the
		' application.
		On Error GoTo Error_Trap
		
		' Master installs number exercises under code "E", user installs under "U"; the new
		' counter is one more than the highest in that code.
		If AddFlag = True Then
			If GlobalMaster = True Then
				Cmd = "Select Max(Exercise_Counter) from Exercise where Exercise_Code = 'E'"
				Exercise.Exercise_Code = "E"
			Else
				' A user-made exercise cannot be saved until some picture edit has set
				' PictureChanged.
				If PictureChanged = False Then
					MsgBox("You must add a picture to this exercise in order to save the exercise.", MsgBoxStyle.OkOnly, Security.Title)
					Exit Sub
				End If
				Cmd = "Select Max(Exercise_Counter) from Exercise where Exercise_Code = 'U'"
				Exercise.Exercise_Code = "U"
			End If
			
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			' DoEvents lets the wait cursor appear before the query runs.
			System.Windows.Forms.Application.DoEvents()
			
			Ex.Open(Cmd, DB, "", False)
			
			' An empty table yields a null maximum, so the first exercise gets counter 1.
			If IsDBNull(Ex.Fields(0).Value) Then
				Exercise.Exercise_Counter = 1
			Else
				Exercise.Exercise_Counter = Ex.Fields(0).Value + 1
			End If
			Ex.Close()
			
			If GlobalMaster = True Then
				NwRec = "EX"
			Else
				NwRec = "US"
			End If
			
			' The name is "EX" or "US", the zero-padded counter, "A", then the layout letter.
			' Mid(NwRec, 8, 1) in the insert below reads the layout letter when the counter part
			' is four characters long.
			NwRec = NwRec & PIC.RightStr("000" & Trim(Str(Exercise.Exercise_Counter)), 4) & "A"
			
			If PBPicSquare.Pushed = True Then
				NwRec = NwRec & "S"
			ElseIf PBPicVert.Pushed = True Then 
				NwRec = NwRec & "V"
			Else
				NwRec = NwRec & "H"
			End If
			
			' Only non-master installs write the picture file here; in master mode only the
			' database row is inserted.
			If GlobalMaster = False Then
				Dim RPic As Leadtools.Codecs.RasterCodecs
				RPic = New Leadtools.Codecs.RasterCodecs
				
				RPic.Save(ExPicture.Image, PicPath & NwRec & ".cmp", RasterImageFormat.Cmp, 24)
				RPic.Dispose()
			End If
			
			Cmd = "Insert Into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Update_Date, "
			Cmd = Cmd & "Picture, OldPicture, Alignment) Values ("
			
			Cmd = Cmd & Str(Exercise.Exercise_Counter) & ", '" & Exercise.Exercise_Code
			' The date is written as a literal between # signs with en-US formatting, so month and
			' day order does not depend on the machine's regional settings.
			Cmd = Cmd & "', 0, #" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, '" & NwRec & "', '" 
			Cmd = Cmd & NwRec & "', '" & Mid(NwRec, 8, 1) & "')"
			DC.Execute(Cmd)
			
			' Each extra picture is saved only if its viewer holds an image.
			If Not (ExColor1.Image Is Nothing) Then
				Call SaveColorPicture(1)
			End If
			If Not (ExColor2.Image Is Nothing) Then
				Call SaveColorPicture(2)
			End If
			
			' Clearing AddFlag before Close keeps FmAddPic_Closing from setting BackFlag after a
			' successful add.
			AddFlag = False
		Else
			' If Picture Changed
			If PictureChanged = True Then
				' Yes saves and closes, No closes without saving, and Cancel keeps the form open.
				Response2 = MsgBox("The Picture has changed.  Do you wish to save the changes?", MsgBoxStyle.YesNoCancel, Security.Title)
				If Response2 = MsgBoxResult.Yes Then
					Response2 = SavePicture()
					If Response2 <> True Then
						Exit Sub
					End If
				ElseIf Response2 = MsgBoxResult.Cancel Then 
					Exit Sub
				End If
			End If
		End If
		
		Me.Close()
		Exit Sub
		
Error_Trap: 
		MsgBox("Error in FmAddPic Ok. Error - " & Str(Err.Number) & ": " & Err.Description, MsgBoxStyle.OkOnly, Security.Title)
		End
	End Sub
	
	''' <summary>
	''' Releases every drawing tool, then pushes the toolbar button at index Shape;
	''' TBTools_ButtonClick passes indexes 8 to 14.
	''' </summary>
	Private Sub PBShape_Click(ByVal Shape As Short)
		PBLine.Pushed = False
		PBCircle.Pushed = False
		PBBand.Pushed = False
		PBSquare.Pushed = False
		PBText.Pushed = False
		PBNormal.Pushed = False
		PBPoint.Pushed = False
		TBTools.Buttons.Item(Shape).Pushed = True
		' The repaint drops any band outline left from the previous tool.
		ExPicture.Refresh()
	End Sub
	''' <summary>
	''' Rebuilds both pens for point size Size, in the colour of the pushed Black or White button.
	''' The screen pen is Size + 1 pixels wide. The image pen is scaled by image width over client
	''' width: size 2 on a 1056 pixel image shown 528 wide gives 3 × 2 = 6 image pixels.
	''' </summary>
	Private Sub PBPoint_Click(ByVal Size As Short)
		Dim Col As System.Drawing.Color
		Col = IIf(PBBlack.Pushed = True, System.Drawing.Color.Black, System.Drawing.Color.White)
		p.Dispose()
		p2.Dispose()
		p = New Pen(Col, CInt(Size + 1))
		p2 = New Pen(Col, CSng((Size + 1) * (ExPicture.Image.Width / ExPicture.ClientSize.Width)))
		' Only the button matching Size stays pushed; a Size outside 1 to 6 leaves none pushed.
		PBPoint1.Pushed = False
		PBPoint2.Pushed = False
		PBPoint3.Pushed = False
		PBPoint4.Pushed = False
		PBPoint5.Pushed = False
		PBPoint6.Pushed = False
		Select Case Size
			Case 1
				PBPoint1.Pushed = True
			Case 2
				PBPoint2.Pushed = True
			Case 3
				PBPoint3.Pushed = True
			Case 4
				PBPoint4.Pushed = True
			Case 5
				PBPoint5.Pushed = True
			Case 6
				PBPoint6.Pushed = True
		End Select
	End Sub
	
	Private Sub PBRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBRestore.Click
		
		' An exercise being added has no stored picture to go back to.
		If AddFlag = True Then
			MsgBox("Unable to restore new exercise.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		NewPicFlag = True
		SelectPicture(True)
		Call SelectColorPictures(True)
	End Sub
	
	Private Sub PBSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBSave.Click
		Dim Response As Short
		
		If AddFlag = True Then
			MsgBox("Unable to save new pictures for new exercises. Click OK to save the exercise.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		Response = SavePicture()
	End Sub
	
	''' <summary>
	''' Mirrors the whole main picture left to right, after reminding the user which way pictures
	''' should face.
	''' </summary>
	Private Sub PBFlip_Click()
		MsgBox("Please note that all pictures should be right oriented. You can change the orientation at the time of printing on the final print screen.", MsgBoxStyle.OkOnly, Security.Title)
		
		Dim FC As New FlipCommand
		
		FC.Horizontal = True
		FC.Run(ExPicture.Image)
		ExPicture.Refresh()
		PictureChanged = True
		
	End Sub
	''' <summary>
	''' Lays ExPicture out as a 528x330 landscape area centred on the form (264 is half of 528, and
	''' 330 is 528 × 0.625). An image whose height/width ratio falls outside 0.575 to 0.675 is
	''' rebuilt onto a white canvas of that size.
	''' </summary>
	Private Sub PBPicHorz_Click()
		PBPicSquare.Pushed = False
		PBPicVert.Pushed = False
		
		ExPicture.Left = Me.Width \ 2 - 264
		ExPicture.Top = TBTools.Height + 10
		ExPicture.Width = 528
		ExPicture.Height = ExPicture.Width * 0.625
		
		' Rebuild only when the image does not have the right proportions
		If Not (ExPicture.Image Is Nothing) AndAlso (ExPicture.Image.Height / ExPicture.Image.Width > 0.675 Or ExPicture.Image.Height / ExPicture.Image.Width < 0.575) Then
			Dim Dummy_Im As RasterImage = Nothing
			Dim RC As Leadtools.Codecs.RasterCodecs
			
			RC = New Leadtools.Codecs.RasterCodecs
			
			' Load Blank File
			Try 
				Dummy_Im = RC.Load(PicPath & "Blank.cmp")
			Catch 
				MsgBox("Unable to load picture.", MsgBoxStyle.OkOnly, Security.Title)
				End
			End Try
			' The codecs are only needed for the blank file, so they are disposed straight away.
			RC.Dispose()
			
			' Change Resolution
			Try 
				
				' Size Image
				Dim sizeCommand As New Leadtools.ImageProcessing.SizeCommand
				sizeCommand.Height = ExPicture.Height
				sizeCommand.Width = ExPicture.Width
				sizeCommand.Run(Dummy_Im)

				Dim GC As RasterImageGdiPlusGraphicsContainer = Dummy_Im.CreateGdiPlusGraphics
				g = GC.Graphics
				
				' Fill Rectangle
				g.FillRectangle(Brushes.White, 0, 0, Dummy_Im.Width, Dummy_Im.Height)
				g.Dispose()
				
				' Resize to proportion of existing image
				sizeCommand.Height = ExPicture.Height
				' The existing image is scaled to the canvas height, keeping its proportions. For
				' example, a 700x700 image becomes 330x330 and sits at the left of the 528x330
				' canvas.
				sizeCommand.Width = ((ExPicture.Height / ExPicture.Image.Height) * ExPicture.Image.Width)
				sizeCommand.Run(ExPicture.Image)
				
				' Combine Color Correctly
				Dim ColorRes As New ColorResolutionCommand
				ColorRes.BitsPerPixel = Dummy_Im.BitsPerPixel
				ColorRes.SetPalette(Dummy_Im.GetPalette)
				ColorRes.Run(ExPicture.Image)


				' Combine images
				Dim CFC As New CombineFastCommand
				CFC.DestinationImage = Dummy_Im
				CFC.DestinationRectangle = New Rectangle(0, 0, ExPicture.Width, ExPicture.Height)
				CFC.SourcePoint = New Point(0, 0)
				CFC.Flags = CType(48, CombineFastCommandFlags)
				CFC.Run(ExPicture.Image)
			Catch ex As Exception
			End Try ' Continue Regardless

			' Copy new bitmap image
			ExPicture.Image = Dummy_Im
		End If
		
		PictureChanged = True
		
	End Sub
	
	''' <summary>
	''' Lays ExPicture out as a 330x330 square centred on the form (165 is half of 330). An image
	''' whose height/width ratio falls outside 0.95 to 1.05 is rebuilt onto a white square canvas.
	''' </summary>
	Private Sub PBPicSquare_Click()
		PBPicVert.Pushed = False
		PBPicHorz.Pushed = False
		
		ExPicture.Left = Me.Width \ 2 - 165
		ExPicture.Top = TBTools.Height + 10
		ExPicture.Height = 330
		ExPicture.Width = ExPicture.Height
		
		' Rebuild only when the image does not have the right proportions
		If Not (ExPicture.Image Is Nothing) AndAlso (ExPicture.Image.Height / ExPicture.Image.Width > 1.05 Or ExPicture.Image.Height / ExPicture.Image.Width < 0.95) Then
			Dim Dummy_Im As RasterImage = Nothing
			Dim RC As Leadtools.Codecs.RasterCodecs
			
			RC = New Leadtools.Codecs.RasterCodecs
			
			' Load Blank File
			Try 
				Dummy_Im = RC.Load(PicPath & "Blank.cmp")
			Catch 
				MsgBox("Unable to load picture.", MsgBoxStyle.OkOnly, Security.Title)
				End
			End Try
			RC.Dispose()
			
			' Size Image
			Dim s_c As New Leadtools.ImageProcessing.SizeCommand
			s_c.Height = ExPicture.Height
			s_c.Width = ExPicture.Width
			s_c.Run(Dummy_Im)

			Dim GC As RasterImageGdiPlusGraphicsContainer = Dummy_Im.CreateGdiPlusGraphics
			g = GC.Graphics
			
			' Fill Rectangle
			g.FillRectangle(Brushes.White, 0, 0, Dummy_Im.Width, Dummy_Im.Height)
			g.Dispose()
			
			' A portrait image is scaled to the full canvas height and a landscape one to the full
			' width. For example, an 800x500 image becomes 330 wide and 206 high.
			If ExPicture.Image.Width < ExPicture.Image.Height Then
				s_c.Height = Dummy_Im.Height
				s_c.Width = ((Dummy_Im.Height / ExPicture.Image.Height) * ExPicture.Image.Width)
				s_c.Run(ExPicture.Image)
			Else
				s_c.Height = ((Dummy_Im.Width / ExPicture.Image.Width) * ExPicture.Image.Height)
				s_c.Width = Dummy_Im.Width
				s_c.Run(ExPicture.Image)
			End If

			
			Try 
				' Combine Color Correctly
				Dim CR As New ColorResolutionCommand
				CR.BitsPerPixel = Dummy_Im.BitsPerPixel
				CR.SetPalette(Dummy_Im.GetPalette)
				CR.Run(ExPicture.Image)
				
				Dim CFC As New CombineFastCommand
				CFC.DestinationImage = Dummy_Im
				CFC.DestinationRectangle = New Rectangle(0, 0, ExPicture.Image.Width, ExPicture.Image.Height)
				CFC.SourcePoint = New Point(0, 0)
				CFC.Flags = CType(48, CombineFastCommandFlags)
				CFC.Run(ExPicture.Image)
			Catch ex As Exception
			End Try ' Continue Regardless

			' Copy new bitmap image
			ExPicture.Image = Dummy_Im
		End If
		
		PictureChanged = True
		
	End Sub
	
	''' <summary>
	''' Lays ExPicture out as a portrait area 330 high and 330 × 0.625 = 206.25 wide, which is
	''' stored as 206 (103 is half of that). Images whose width/height ratio falls outside 0.575 to
	''' 0.675 are rebuilt onto a white canvas of that size.
	''' </summary>
	Private Sub PBPicVert_Click()
		PBPicSquare.Pushed = False
		PBPicHorz.Pushed = False
		
		ExPicture.Left = Me.Width \ 2 - 103
		ExPicture.Top = TBTools.Height + 10
		ExPicture.Height = 330
		ExPicture.Width = (ExPicture.Height * 0.625)
		
		' Rebuild only when the image does not have the right proportions
		If Not (ExPicture.Image Is Nothing) AndAlso (ExPicture.Image.Width / ExPicture.Image.Height > 0.675 Or ExPicture.Image.Width / ExPicture.Image.Height < 0.575) Then
			Dim Dummy_Im As RasterImage = Nothing
			Dim RC As Leadtools.Codecs.RasterCodecs
			
			RC = New Leadtools.Codecs.RasterCodecs
			
			' Load Blank File
			Try 
				Dummy_Im = RC.Load(PicPath & "Blank.cmp")
			Catch 
				MsgBox("Unable to load picture.", MsgBoxStyle.OkOnly, Security.Title)
				End
			End Try
			RC.Dispose()
			
			' Change Resolution
			Try 
				' Size Image
				Dim SC As New Leadtools.ImageProcessing.SizeCommand
				SC.Height = ExPicture.Height
				SC.Width = ExPicture.Width
				SC.Run(Dummy_Im)

				Dim GC As RasterImageGdiPlusGraphicsContainer = Dummy_Im.CreateGdiPlusGraphics
				g = GC.Graphics

				' Fill Rectangle
				g.FillRectangle(Brushes.White, 0, 0, Dummy_Im.Width, Dummy_Im.Height)
				g.Dispose()
				
				' Resize to proportion of existing image
				SC.Height = ((ExPicture.Width / ExPicture.Image.Width) * ExPicture.Image.Height)
				SC.Width = ExPicture.Width
				SC.Run(ExPicture.Image)
				
				' Combine Color Correctly
				Dim CR As New ColorResolutionCommand
				CR.BitsPerPixel = Dummy_Im.BitsPerPixel
				CR.SetPalette(Dummy_Im.GetPalette)
				CR.Run(ExPicture.Image)
				
				Dim CFC As New CombineFastCommand
				CFC.DestinationImage = Dummy_Im
				CFC.DestinationRectangle = New Rectangle(0, 0, ExPicture.Width, ExPicture.Height)
				CFC.SourcePoint = New Point(0, 0)
				CFC.Flags = CType(48, CombineFastCommandFlags)
				CFC.Run(ExPicture.Image)
			Catch ex As Exception
			End Try ' Continue Regardless
			
			' Copy new bitmap image
			ExPicture.Image = Dummy_Im
		End If
		
		ExPicture.Refresh()
		PictureChanged = True

	End Sub
	
	''' <summary>
	''' Writes the main picture to a .cmp file and inserts or updates its Picture row, then saves
	''' any extra pictures. It returns True on success; any error shows a message and ends the
	''' application.
	''' </summary>
	Private Function SavePicture() As Short
		Dim RPic As Leadtools.Codecs.RasterCodecs
		Dim Pic As CADORecordset
		Dim Cmd As String
		Dim DRow As DataRow
		Dim Al As String
		
		Pic = New CADORecordset
		
		On Error GoTo Error_Trap
		
		If PBPicSquare.Pushed = True Then
			Al = "S"
		ElseIf PBPicVert.Pushed = True Then 
			Al = "V"
		Else
			Al = "H"
		End If
		
		
		' Master installs, and exercises with no picture yet, use the "EX" name, and OldPicture
		' gets the same name. User installs switch to a "US" name; PicBack takes the previous name
		' only when that name began with "E", so OldPicture keeps pointing at the master picture.
		If GlobalMaster = True Or PicName = "" Then
			PicName = "EX" & Global.Selvotro.PIC.RightStr("0000" & Trim(CStr(Str(Exercise.Exercise_Counter))), 4) & "A" & Al
			PicBack = PicName
		Else
			If Mid(PicName, 1, 1) = "E" Then
				PicBack = PicName
			End If
			PicName = "US" & Global.Selvotro.PIC.RightStr("0000" & Trim(CStr(Str(Exercise.Exercise_Counter))), 4) & "A" & Al
		End If
		
		RPic = New Leadtools.Codecs.RasterCodecs
		RPic.Save(ExPicture.Image, PicPath & PicName & ".cmp", RasterImageFormat.Cmp, 24)
		RPic.Dispose()
		
		Cmd = "Select * from Picture where Exercise_Counter = "
		Cmd = Cmd & Str(Exercise.Exercise_Counter) & " and Exercise_Code = '" & Exercise.Exercise_Code
		' Extra picture rows carry Alignment 'C' (see SaveColorPicture), so this selects the main
		' picture row.
		Cmd = Cmd & "' and Alignment <> 'C' "
		Pic.Open(Cmd, DB, "", False)
		' Without a row one is inserted with Picture_Seq 0; otherwise the existing row is updated
		' in place.
		If Pic.EOF Then
			DRow = Pic.NewRow
			DRow.Item("Exercise_Counter") = Exercise.Exercise_Counter
			DRow.Item("Exercise_Code") = Exercise.Exercise_Code
			DRow.Item("Picture_Seq") = 0
			DRow.Item("Picture") = PicName
			DRow.Item("OldPicture") = PicBack
			DRow.Item("Update_Date") = Now
			DRow.Item("Alignment") = Al
			Pic.Insert(DRow, "Picture")
		Else
			DRow = Pic.GetRow
			DRow.Item("Picture") = PicName
			DRow.Item("OldPicture") = PicBack
			DRow.Item("Update_Date") = Now
			DRow.Item("Alignment") = Al
			Pic.Update(DRow, "Picture")
		End If
		Pic.Close()
		
		If Not (ExColor1.Image Is Nothing) Then
			Call SaveColorPicture(1)
		End If
		If Not (ExColor2.Image Is Nothing) Then
			Call SaveColorPicture(2)
		End If
		
		' After a save nothing is pending, so closing the form no longer prompts.
		NewPicFlag = True
		PictureChanged = False
		
		SavePicture = True
		Exit Function
		
Error_Trap: 
		MsgBox("Error in Save Picture. Error - " & Str(Err.Number) & ": " & Err.Description, MsgBoxStyle.OkOnly, Security.Title)
		End
		
	End Function
	
	''' <summary>
	''' Saves the extra picture number PicNum. Its name is "EX" or "US", the counter, then "BC" for
	''' 1, "CC" for 2 or "DC" otherwise. Its row keeps Alignment 'C' and Picture_Seq equal to
	''' PicNum.
	''' </summary>
	Private Sub SaveColorPicture(ByVal PicNum As Short)
		Dim Pic As CADORecordset
		Dim Cmd As String
		Dim PicF As String
		Dim PicFX As String
		
		Pic = New CADORecordset
		
		If GlobalMaster = True Then
			PicF = "EX" & Global.Selvotro.PIC.RightStr("0000" & Trim(Str(Exercise.Exercise_Counter)), 4)
			If PicNum = 1 Then
				PicF = PicF & "BC"
			ElseIf PicNum = 2 Then 
				PicF = PicF & "CC"
			Else
				PicF = PicF & "DC"
			End If
			PicFX = PicF
		Else
			If Not PicName Is Nothing Then
				If PicName.Substring(0, 1) = "E" Then
					PicFX = PicName
				End If
			End If
			PicF = "US" & Global.Selvotro.PIC.RightStr("0000" & Trim(Str(Exercise.Exercise_Counter)), 4)
			If PicNum = 1 Then
				PicF = PicF & "BC"
			ElseIf PicNum = 2 Then 
				PicF = PicF & "CC"
			Else
				PicF = PicF & "DC"
			End If
		End If
		
		' Looks for an existing row for this sequence to decide between insert and update.
		Cmd = "Select * from Picture where Exercise_Counter = " & Str(Exercise.Exercise_Counter)
		Cmd = Cmd & " and Exercise_Code = '" & Exercise.Exercise_Code & "' and Picture_Seq = " & PicNum
		Pic.Open(Cmd, DB, "", False)
		If Pic.EOF Then
			Cmd = "Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, "
			Cmd = Cmd & "OldPicture, Update_Date, Alignment) Values (" & Exercise.Exercise_Counter
			Cmd = Cmd & ", '" & Exercise.Exercise_Code & "', " & PicNum & ", '" & PicF
			Cmd = Cmd & "', '" & PicF & "', #" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, 'C')"
			DC.Execute(Cmd)
		Else
			' The SET list reads Picture before it changes, so OldPicture receives the previous
			' file name while Picture takes the new one.
			Cmd = "Update Picture Set Picture = '" & PicF & "', OldPicture = Picture, "
			Cmd = Cmd & "Update_Date = #" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "# where Exercise_Counter = "
			Cmd = Cmd & Exercise.Exercise_Counter & " and Exercise_Code = '" & Exercise.Exercise_Code & "' and Picture_Seq = " & PicNum
			DC.Execute(Cmd)
		End If
		Pic.Close()
		
		Dim RPic As Leadtools.Codecs.RasterCodecs
		RPic = New Leadtools.Codecs.RasterCodecs
		
		' The image file is written after the row, using the same name the row holds.
		If PicNum = 1 Then
			RPic.Save(ExColor1.Image, PicPath & PicF & ".cmp", RasterImageFormat.Cmp, 24)
		Else
			RPic.Save(ExColor2.Image, PicPath & PicF & ".cmp", RasterImageFormat.Cmp, 24)
		End If
		RPic.Dispose()
		
	End Sub
	
	''' <summary>
	''' Loads the exercise's main Picture row (Picture_Seq 0) into PicName, PicBack and Alignment,
	''' and shows the picture. With no row it starts a blank picture. With Restore it can first copy
	''' OldPicture back into Picture.
	''' </summary>
	Private Sub SelectPicture(ByRef Restore As Boolean)
		Dim Exercise_Picture As CADORecordset
		Dim Cmd As String
		Dim Response As Short
		
		Exercise_Picture = New CADORecordset
		
		On Error GoTo Error_Trap
		
		Cmd = "Select * from Picture where Exercise_Counter = "
		Cmd = Cmd & Str(Exercise.Exercise_Counter) & " and Exercise_Code = '" & Exercise.Exercise_Code & "' and Picture_Seq = 0 "
		Exercise_Picture.Open(Cmd, DB, "", False)
		' No main row yet: the name fields are cleared and a blank picture is made.
		If Exercise_Picture.EOF Then 'Pull a new picture
			Exercise_Picture.Close()
			PicName = ""
			PicBack = ""
			Alignment = ""
			PBNew_Click(PBNew, New System.EventArgs())
			Exit Sub
		End If

		' The restore offer applies only to master ("E") exercises whose current picture is not a
		' master ("E") file.
		If Exercise.Exercise_Code = "E" And Restore And Exercise_Picture.Fields("Picture").Value.Substring(0, 1) <> "E" Then
			Response = MsgBox("Do you wish to restore the orginal picture which shipped with " & Security.Title & "?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, "Restore Original Picture")
			If Response = MsgBoxResult.Yes Then
				' The update covers every row of the exercise, the extra pictures included, and
				' Requery reloads the main row so the restored name is read below.
				Cmd = "Update Picture Set Picture = OldPicture where Exercise_Counter = "
				Cmd = Cmd & Str(Exercise.Exercise_Counter) & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"
				DC.Execute(Cmd)
				Exercise_Picture.Requery()
			ElseIf Response = MsgBoxResult.Cancel Then 
				Exercise_Picture.Close()
				Exit Sub
			End If
		End If
		
		PicName = Exercise_Picture.Fields("Picture").Value
		PicBack = Exercise_Picture.Fields("OldPicture").Value
		Alignment = Exercise_Picture.Fields("Alignment").Value
		
		' An empty stored name leaves the viewer as it is.
		If PicName <> "" Then 'Enter Picture already Existing
			LoadPicture()
		End If

		Exercise_Picture.Close()
		
		' The layout routines called from LoadPicture set PictureChanged, so it is cleared here; a
		' fresh load counts as unchanged.
		PictureChanged = False
		Exit Sub
		
Error_Trap: 
		' Error 20010 falls back to a blank picture; any other error ends the application.
		If Err.Number = 20010 Then
			MsgBox("Unable to find existing picture. New picture created.", MsgBoxStyle.OkOnly, Security.Title)
			PBNew_Click(PBNew, New System.EventArgs())
		Else
			MsgBox("Error in FmAddPic Load. Error - " & Str(Err.Number) & ": " & Err.Description, MsgBoxStyle.OkOnly, Security.Title)
			End
		End If
	End Sub
	
	''' <summary>
	''' Loads PicName's .cmp file into ExPicture, then applies the stored layout, which may rebuild
	''' the canvas if the proportions do not match. An unknown Alignment leaves the viewer's layout
	''' as it was.
	''' </summary>
	Private Sub LoadPicture()
		Dim Im As RasterImage = Nothing
		Dim RC As Leadtools.Codecs.RasterCodecs
		
		RC = New Leadtools.Codecs.RasterCodecs
		
		Try 
			Im = RC.Load(PicPath & PicName & ".cmp")
		Catch 
			MsgBox("Unable to load picture.", MsgBoxStyle.OkOnly, Security.Title)
			End
		End Try
		RC.Dispose()
		
		ExPicture.Image = Im
		
		Select Case Alignment
			Case "S"
				PBPicSquare.Pushed = True
				PBPicSquare_Click()
			Case "V"
				PBPicVert.Pushed = True
				PBPicVert_Click()
			Case "H"
				PBPicHorz.Pushed = True
				PBPicHorz_Click()
		End Select
		
	End Sub
	
	''' <summary>
	''' Dispatches on the clicked button's index: 1 to 3 set the layout, 5 and 6 the colour, 8 to 14
	''' the drawing tool, 16 to 21 point sizes 1 to 6, and 23 the flip.
	''' </summary>
	Private Sub TBTools_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles TBTools.ButtonClick
		
		Select Case TBTools.Buttons.IndexOf(e.Button)
			Case 1
				PBPicSquare_Click()
			Case 2
				PBPicVert_Click()
			Case 3
				PBPicHorz_Click()
			Case 5
				' Only the colour changes here; both pens keep their widths.
				p.Color = System.Drawing.Color.Black
				p2.Color = System.Drawing.Color.Black
				PBWhite.Pushed = False
			Case 6
				p.Color = System.Drawing.Color.White
				p2.Color = System.Drawing.Color.White
				PBBlack.Pushed = False
			Case 8, 9, 10, 11, 12, 13, 14
				PBShape_Click(CShort(TBTools.Buttons.IndexOf(e.Button)))
			Case 16
				PBPoint_Click(1)
			Case 17
				PBPoint_Click(2)
			Case 18
				PBPoint_Click(3)
			Case 19
				PBPoint_Click(4)
			Case 20
				PBPoint_Click(5)
			Case 21
				PBPoint_Click(6)
			Case 23
				Call PBFlip_Click()
		End Select
		
		Try 
			' Any toolbar click hides the floating object. Its image stays in ImPic, so the Paste
			' menu item can show it again.
			ImPic.Visible = False
		Catch ex As Exception
		End Try
		
	End Sub
	
	Private Sub ExPicture_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExPicture.MouseEnter
		' Shape tools get a cross cursor; the text and normal tools keep the default.
		If PBLine.Pushed = True Or PBPoint.Pushed = True Or PBCircle.Pushed = True Or PBSquare.Pushed = True Or PBBand.Pushed = True Then
			Me.Cursor = Cursors.Cross
		Else
			Me.Cursor = Cursors.Default
		End If
	End Sub

	Private Sub ExPicture_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExPicture.MouseLeave
		Me.Cursor = Cursors.Default
	End Sub


	''' <summary>
	''' Flips only the floating object, not the main picture, then redraws its handles.
	''' </summary>
	Private Sub ABVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABVertical.Click
		Dim FC As New FlipCommand(False)

		FC.Run(ImPic.Image)

		DrawRectangles()
	End Sub

   
	Private Sub ABHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABHorizontal.Click
		Dim FC As New FlipCommand(True)

		FC.Run(ImPic.Image)

		DrawRectangles()
	End Sub


	Private Sub ABRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABRotate.Click
		Dim RC As New RotateCommand()
		Dim Ans As String

		' Non-numeric input only shows a message.
		Ans = InputBox("Enter the rotation amount in degrees:", Security.Title)
		If Not IsNumeric(Ans) Then
			MsgBox("A valid number between -360 and 360 must be entered to rotate the image.", , Security.Title)
		Else
			' The degrees are multiplied by 100 before they reach the command, so 45 becomes 4500.
			' CInt rounds fractions to the nearest even whole number, so 12.5 becomes 12.
			RC.Angle = CInt(Ans) * 100
			RC.FillColor = Leadtools.RasterColor.FromGdiPlusColor(System.Drawing.Color.White)
			RC.Flags = CType(1, Leadtools.ImageProcessing.RotateCommandFlags)
			RC.Run(ImPic.Image)
			ImPic.Refresh()
			DrawRectangles()
		End If
	End Sub


   
	''' <summary>
	''' Combines the floating object into the main picture where it sits on screen. The object's
	''' corners are converted to image pixels, its image is resized to the converted size and its
	''' colour format is matched to the canvas.
	''' </summary>
	Private Sub ABPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABPaste.Click
		Dim SC As New SizeCommand
		Dim Cf As New CombineFastCommand

		Dim T_P As New Transformer(ExPicture.Transform)
		Dim TSourcePoint As Point = New Point(ImPic.Left, ImPic.Top)
		' Both corners go through the same transform as the drawing tools, so the paste lands
		' under the object as the user sees it at any zoom or scroll.
		TSourcePoint = Point.Round(T_P.PointToLogical(New PointF(TSourcePoint.X, TSourcePoint.Y)))
		Dim TDestPoint As Point = New Point(ImPic.Left + ImPic.Width, ImPic.Top + ImPic.Height)
		TDestPoint = Point.Round(T_P.PointToLogical(New PointF(TDestPoint.X, TDestPoint.Y)))
		Dim RectImDest As Rectangle = New Rectangle(TSourcePoint.X, TSourcePoint.Y, TDestPoint.X - TSourcePoint.X, TDestPoint.Y - TSourcePoint.Y)
		Dim RectImSourcePoint As Point = New Point(0, 0)

		Dim RectImSource2 As Size = New Size(Point.Round(T_P.PointToLogical(New PointF(ImPic.Width, ImPic.Height))))

		Try

			SC.Flags = CType(1, RasterSizeFlags)
			SC.Height = RectImSource2.Height
			SC.Width = RectImSource2.Width
			SC.Run(ImPic.Image)

			' Check Color Resolution
			Dim CR As New ColorResolutionCommand
			' Colour conversion runs when the object has more bits per pixel than the canvas, or
			' when the two differ in grayscale mode.
			If ImPic.Image.BitsPerPixel > ExPicture.Image.BitsPerPixel Then
				CR.BitsPerPixel = ExPicture.Image.BitsPerPixel
				CR.SetPalette(ExPicture.Image.GetPalette)
				CR.Run(ImPic.Image)
			ElseIf Not ExPicture.Image.GrayscaleMode = ImPic.Image.GrayscaleMode Then
				CR.BitsPerPixel = ExPicture.Image.BitsPerPixel
				CR.SetPalette(ExPicture.Image.GetPalette)
				CR.Run(ImPic.Image)
			End If

			Cf.DestinationImage = ExPicture.Image
			Cf.DestinationRectangle = RectImDest
			Cf.Flags = CType(48, CombineFastCommandFlags)

			Cf.SourcePoint = RectImSourcePoint
			Cf.Run(ImPic.Image)

		Catch ex As Exception

			MsgBox("Unable to paste object. Error: " & ex.Message)

		End Try

		' The object is hidden and the edit counts even when the combine fails and shows its
		' message.
		ImPic.Visible = False
		PictureChanged = True
	End Sub
	''' <summary>
	''' Saves the floating object as a new stock object. Its ID is one more than the highest in
	''' Stock, or 0 for an empty table. The image is saved to a file named as
	''' CMStock_SelectedIndexChanged expects, then a Stock row is inserted and the combo reloaded.
	''' </summary>
	Private Sub ABSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABSave.Click
		Dim DS As New CADORecordset
		Dim Cmd As String
		Dim NewSt As String

		Dim SName As String = InputBox("Please enter the name for the new stock object.", "Add Stock Object")

		' An empty name, which is also what Cancel gives, saves nothing.
		If Len(SName) > 0 Then


			Cmd = "Select Max(ID) from Stock"

			DS.Open(Cmd, DB, "", False)

			Dim ID As Short



			If IsDBNull(DS.Fields(0).Value) Then
				ID = 0
			Else
				ID = DS.Fields(0).Value + 1
			End If
			DS.Close()

			NewSt = "S" & PIC.RightStr("00000" & Trim(Str(ID)), 5) & ".cmp"
			Try
				Using Rc As New RasterCodecs

				Rc.Save(ImPic.Image, PicPath & NewSt, CType(26, Leadtools.RasterImageFormat), 1)
				End Using

			Catch ex As Exception
				MsgBox("Unable to save stock image. Error: " & ex.Message)
				' No Stock row is added when the file could not be written.
				Exit Sub
			End Try
			' Quotes in the name are doubled so the SQL string literal stays intact.
			Cmd = "Insert Into Stock (ID, Name, Language_Code) Values (" & Str(ID) & ", '" & Replace(SName, "'", "''") & "',0)"

			DC.Execute(Cmd)

			' The stock list is reopened so the new name appears in CMStock and Find can locate
			' it.
			DsStock.Close()
			DsStock.Open("Select Id, Name, Language_Code from Stock where Language_Code = 0 order by Name", DB, "", False)
			CMStock.Items.Clear()
			CMStock.Items.Add("<None>")

			While Not DsStock.EOF
				CMStock.Items.Add(DsStock.Fields("Name").Value)
				DsStock.MoveNext()
			End While
			CMStock.Text = "<None>"
		End If
	End Sub

	Private Sub ABRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABRemove.Click
		ImPic.Visible = False
	End Sub

	''' <summary>
	''' The band outline is drawn on every repaint while the band tool is pushed, so it survives the
	''' Refresh calls made elsewhere.
	''' </summary>
	Private Sub ExPicture_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ExPicture.Paint
		If PBBand.Pushed = True Then
			e.Graphics.DrawRectangle(hp, sr)
		End If
	End Sub

	''' <summary>
	''' Paints the band selection white in the image after converting it to image pixels, then
	''' returns to the normal tool, which hides the outline.
	''' </summary>
	Private Sub ABDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABDelete.Click
		Dim GC As RasterImageGdiPlusGraphicsContainer
		Dim SourcePoint As New Point(sr.X, sr.Y)
		Dim DestPoint As New Point(sr.X + sr.Width, sr.Y + sr.Height)

		' Translate to pixel values according to current scaling factor and scroll position
		Dim T_P As New Transformer(ExPicture.Transform)
		SourcePoint = Point.Round(T_P.PointToLogical(New PointF(SourcePoint.X, SourcePoint.Y)))
		DestPoint = Point.Round(T_P.PointToLogical(New PointF(DestPoint.X, DestPoint.Y)))

		GC = ExPicture.Image.CreateGdiPlusGraphics
		g = GC.Graphics

		' Fill Rectangle
		g.FillRectangle(Brushes.White, SourcePoint.X, SourcePoint.Y, DestPoint.X - SourcePoint.X, DestPoint.Y - SourcePoint.Y)
		g.Dispose()


		PBBand.Pushed = False
		PBNormal.Pushed = True
		ExPicture.Refresh()
		PictureChanged = True
	End Sub

	Private Sub ABCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABCopy.Click
		CopySelection()

	End Sub

	''' <summary>
	''' Copies the band selection from the main picture into ImPic without showing it; Paste in
	''' ExPicture's menu shows it later.
	''' </summary>
	Private Sub CopySelection()
		Dim ViewPerspectiveChanged As Boolean
		Dim OldPerspective As RasterViewPerspective
		Dim img As RasterImage
		Dim SourcePoint As New Point(sr.X, sr.Y)
		Dim DestPoint As New Point(sr.X + sr.Width, sr.Y + sr.Height)

		' Translate to pixel values according to current scaling factor and scroll position
		ViewPerspectiveChanged = False

		Dim T_P As New Transformer(ExPicture.Transform)
		SourcePoint = Point.Round(T_P.PointToLogical(New PointF(SourcePoint.X, SourcePoint.Y)))
		DestPoint = Point.Round(T_P.PointToLogical(New PointF(DestPoint.X, DestPoint.Y)))
		Dim Rect As New Rectangle(SourcePoint.X, SourcePoint.Y, DestPoint.X - SourcePoint.X, DestPoint.Y - SourcePoint.Y)

		img = ExPicture.Image

		' Change view perspective temporarily to AppTopLeft
		If Not img.ViewPerspective = RasterViewPerspective.TopLeft Then
			OldPerspective = img.ViewPerspective
			img.ChangeViewPerspective(RasterViewPerspective.TopLeft)
			ViewPerspectiveChanged = True
		End If

		ImPic.Image = img.Clone(Rect)

		If ViewPerspectiveChanged Then
			img.ChangeViewPerspective(OldPerspective)
		End If

		' SizeImPic fits ImPic to the clone at the current scale, ready for pasting.
		SizeImPic()
		PBBand.Pushed = False
		PBNormal.Pushed = True
		Drawing = False
		ExPicture.Refresh()
		' Enables Paste in ExPicture's right-click menu.
		CanPaste = True

	End Sub

	''' <summary>
	''' Cuts the band selection: it copies it into ImPic, then fills the same area of the image with
	''' white.
	''' </summary>
	Private Sub ABCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABCut.Click

		Dim T_P As New Transformer(ExPicture.Transform)
		Dim SourcePoint As New Point(sr.X, sr.Y)
		Dim DestPoint As New Point(sr.X + sr.Width, sr.Y + sr.Height)

		' Translate to pixel values according to current scaling factor and scroll position
		SourcePoint = Point.Round(T_P.PointToLogical(New PointF(SourcePoint.X, SourcePoint.Y)))
		DestPoint = Point.Round(T_P.PointToLogical(New PointF(DestPoint.X, DestPoint.Y)))
		' The rectangle is converted exactly as CopySelection converts it, so the white fill
		' covers the copied pixels.
		Dim Rect As New Rectangle(SourcePoint.X, SourcePoint.Y, DestPoint.X - SourcePoint.X, DestPoint.Y - SourcePoint.Y)


		' Copying comes before the fill, so the clone keeps the original pixels instead of white.
		CopySelection()

		Dim GC As RasterImageGdiPlusGraphicsContainer = ExPicture.Image.CreateGdiPlusGraphics
		Dim Gr As Graphics = GC.Graphics
		Gr.FillRectangle(Brushes.White, Rect)
		Gr.Dispose()
		ExPicture.Refresh()
		PictureChanged = True
	End Sub

	''' <summary>
	''' Shows the copied object at ExPicture's top-left corner and releases the drawing tools, so
	''' clicks move the object instead of drawing under it.
	''' </summary>
	Private Sub ABPaste2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABPaste2.Click
		ImPic.Top = 0
		ImPic.Left = 0
		ImPic.Visible = True
		PBBand.Pushed = False
		PBPoint.Pushed = False
		PBLine.Pushed = False
		PBSquare.Pushed = False
		PBCircle.Pushed = False
		PBText.Pushed = False
		PBNormal.Pushed = True
		Drawing = False
		ExPicture.Refresh()

	End Sub


	Private Sub FmAddPic_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' In add mode, any close that happens before PBOk_Click clears AddFlag marks the form as
		' backed out.
		If AddFlag = True Then
			BackFlag = True
		End If
	End Sub

	''' <summary>
	''' The radio button switches between editing the main picture and managing the two extra
	''' pictures, showing one set of controls and hiding or disabling the other.
	''' </summary>
	Private Sub RBLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBLine.CheckedChanged
		LPic1.Visible = Not RBLine.Checked
		LPic2.Visible = Not RBLine.Checked
		ExColor1.Visible = Not RBLine.Checked
		ExColor2.Visible = Not RBLine.Checked
		PBLoad1.Visible = Not RBLine.Checked
		PBLoad2.Visible = Not RBLine.Checked

		ExPicture.Visible = RBLine.Checked
		PBNew.Enabled = RBLine.Checked
		PBLoad.Enabled = RBLine.Checked
		TBTools.Enabled = RBLine.Checked
		CMStock.Enabled = RBLine.Checked


	End Sub

	''' <summary>
	''' Loads a file into ExColor1 or ExColor2 without resizing it. SaveColorPicture writes it out
	''' when the exercise is saved.
	''' </summary>
	Private Sub PBLoadPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBLoad1.Click, PBLoad2.Click
		Using RC As New Leadtools.Codecs.RasterCodecs
		Dim Co As New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialog(RC)

		Dim Ra As RasterImage

		Call WarningMessage("P")

		Co.Multiselect = False
		Co.Title = "Please select your picture"
		Co.InitialDirectory = PicPath
		Co.ShowMultipage = False
		Co.ShowProgressive = False
		Co.ShowPreview = True
		Co.ShowDeletePage = False
		Co.CheckFileExists = True
		Co.CheckPathExists = True
		Co.Filter = New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat() {New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat("JPEG", "*.jpg"), New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat("Windows BMP", "*.bmp"), New Leadtools.WinForms.CommonDialogs.File.RasterOpenDialogLoadFormat("LEAD", "*.cmp")}

		If Co.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			PictureChanged = True
			Try
				Ra = RC.Load(Co.FileName)
			Catch
				MsgBox("Unable to load picture.", MsgBoxStyle.OkOnly, Security.Title)
				Exit Sub
			End Try

			' sender is typed as Object, so reading Name is resolved at run time, which Option
			' Strict Off allows.
			If sender.Name = "PBLoad1" Then
				ExColor1.Image = Ra
			Else
				ExColor2.Image = Ra

			End If

		End If
		End Using
	End Sub


End Class
