' Lets the user step through exercise pictures, starting from an exercise counter entered at load,
' and flip the current picture horizontally on disk. Load queries the first picture of each
' exercise (Picture_Seq = 0) at or above that counter, in counter order, into a recordset that all
' handlers share. LoadPicture sizes the image control from the Alignment field and loads the file
' named by the Picture field. Next and Back move the cursor and redisplay, while Flip rewrites the
' current file and then advances.
Imports System.Data.OleDb

Imports C1.C1PrintDocument
Imports C1.Win.C1TrueDBGrid
Imports System.Drawing.Printing
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing
Imports Leadtools.ImageProcessing.Color


Public Class FmLeftRight

    Dim DsPicture As New CADORecordset
    Private Sub FmLeftRight_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim InputCounter, Ssql As String

        ' Repeats until IsNumber accepts the input; an empty answer closes the form without
        ' querying.
        Do
            InputCounter = InputBox("Enter start exercise")
            If InputCounter = "" Then
                Close()
                Exit Sub
            End If
            If Not IsNumber(InputCounter) Then
                MsgBox("A valid number must be entered.")
            End If
        Loop While (Not IsNumber(InputCounter))

        Ssql = "Select Exercise_Counter, Exercise_Code, Picture, Alignment from Picture "
        ' The counter is appended as literal text, so entering 12 selects exercise 12 onward.
        Ssql = Ssql & "where Picture_Seq = 0 and Exercise_Counter >= " & InputCounter & " order by Exercise_Counter"

        DsPicture.Open(Ssql, DB)
        LoadPicture()
    End Sub
    Private Sub LoadPicture()
        ' Past either end only the message is shown, and the previous picture stays on screen.
        If DsPicture.EOF Or DsPicture.BOF Then
            MsgBox("Last/First Picture")
        Else
            LNumber.Text = DsPicture.Fields("Exercise_Counter").Value
            ' "S" gives 198x198, "V" gives 124x198, and any other value gives 198x124; each layout
            ' keeps the horizontal centre at 148 (48+99, 85+62).
            If DsPicture.Fields("Alignment").Value = "S" Then
                IMPic.Width = 198
                IMPic.Height = 198
                IMPic.Left = 48
                IMPic.Top = 12
            Else
                If DsPicture.Fields("Alignment").Value = "V" Then
                    IMPic.Width = 124
                    IMPic.Height = 198
                    IMPic.Left = 85
                    IMPic.Top = 12
                Else
                    IMPic.Width = 198
                    IMPic.Height = 124
                    IMPic.Left = 48
                    IMPic.Top = 47
                End If
            End If
            LoadPic(IMPic, PicPath & DsPicture.Fields("Picture").Value & ".cmp")
        End If
    End Sub

    Private Sub PBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBNext.Click
        ' At EOF no further move happens, so each later click only repeats the message.
        If Not DsPicture.EOF Then DsPicture.MoveNext()
        LoadPicture()
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Close()
    End Sub

    Private Sub PBBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBBack.Click
        If Not DsPicture.BOF Then DsPicture.MovePrevious()
        LoadPicture()
    End Sub

    Private Sub PBFlip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBFlip.Click
        ' Needs a current record; the path is built the same way as in LoadPicture.
        If DsPicture.EOF Or DsPicture.BOF Then
            MsgBox("Last/First Picture")
            Exit Sub
        End If
        Dim Loader As New RasterCodecs
        Dim MyFlipper As FlipCommand = New FlipCommand
        Dim Picture As RasterImage = Nothing
        Dim Filename As String = PicPath & DsPicture.Fields("Picture").Value & ".cmp"
        Try
            Picture = Loader.Load(Filename)
        Catch
            MsgBox("Error on Load")
            Loader.Dispose()
            Exit Sub
        End Try

        'Flip Picture
        MyFlipper.Horizontal = True

        'Must run before Save:
        MyFlipper.Run(Picture)

        Try
            ' Overwrites the source file as CMP at the image's own bit depth; Finally releases
            ' both objects whether or not the save succeeds.
            Loader.Save(Picture, Filename, Leadtools.RasterImageFormat.Cmp, Picture.BitsPerPixel)
        Catch
            MsgBox("Failed on Save")
            Exit Sub
        Finally
            Picture.Dispose()
            Loader.Dispose()
        End Try
        ' Advances as if Next were clicked, so the flipped image itself is not redisplayed.
        PBNext_Click(PBNext, Nothing)
    End Sub

    Private Sub IMPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IMPic.Click

    End Sub
End Class
