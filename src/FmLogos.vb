' Manages logo images stored as ListCode rows with ListCode 30, where each Description holds a
' display name and a file stem joined by "|", and each image is kept as a file under PicPath.
' RefreshLB reopens the shared DsLogos recordset and rebuilds the list box from it. The selection,
' delete and default handlers all read DsLogos at its current row, and GetRow moves it there by
' matching names. The list text and the recordset must therefore stay in step. Adding a logo loads
' an image, inserts its row, saves a .cmp copy and refreshes the list.
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing
Imports Leadtools.ImageProcessing.Color
Imports Leadtools.WinForms
Imports Leadtools.WinForms.CommonDialogs.File
Public Class FmLogos
    ''' <summary>
    ''' Shared recordset over the logo rows. GetRow positions it on the selected logo, and the
    ''' delete and default handlers read its Code from there.
    ''' </summary>
    Dim DsLogos As New CADORecordset

    Private Sub FmLogos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call RefreshLB()
    End Sub

    Public Sub RefreshLB()
        LBLogos.Items.Clear() 'Refresh listbox
        If DsLogos IsNot Nothing Then DsLogos.Close()
        Dim sql As String = "Select Code, Description, [Default] from ListCode where ListCode = 30 order by Code"
        DsLogos.Open(sql, DB, "", False)
        Dim S As String
        While DsLogos.EOF = False
            S = DsLogos.Fields("Description").Value
            ' Keeps only the display name before the first "|". For example, "Main|crest" is shown
            ' as "Main".
            S = S.Substring(0, InStr(S, "|") - 1)
            ' The suffix is " (Default)", 10 characters including the space, which GetRow strips
            ' to match names again.
            If DsLogos.Fields("Default").Value Then S += " (Default)"
            LBLogos.Items.Add(S)
            DsLogos.MoveNext()
        End While

        ' The list has just been rebuilt with no selection, so the preview is cleared to match.
        ImPic.Image = Nothing
    End Sub

    Private Sub PBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAdd.Click
        Using Codecs As RasterCodecs = New RasterCodecs()
        WarningMessage("P")
        Dim AryImg As RasterImage
        With (New RasterOpenDialog(Codecs))
            .Multiselect = False
            .Title = "Please select your logo"
            .InitialDirectory = PicPath
            .ShowMultipage = False
            .ShowProgressive = False
            .ShowPreview = True
            .ShowDeletePage = False
            .CheckFileExists = True
            .CheckPathExists = True
            .Filter = New RasterOpenDialogLoadFormat() {New RasterOpenDialogLoadFormat("All Files", "*.*"), _
                                                        New RasterOpenDialogLoadFormat("JPEG", "*.jpg"), _
                                                        New RasterOpenDialogLoadFormat("Windows BMP", "*.bmp"), _
                                                        New RasterOpenDialogLoadFormat("LEAD", "*.cmp")}

            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Try
                    AryImg = Codecs.Load(.FileName)
                Catch
                    MsgBox("Unable to load logo.", , Security.Title)
                    Exit Sub
                End Try

                Dim LogoName As String = InputBox("Enter logo name.", Security.Title)
                If LogoName = "" Then Exit Sub
                Dim S As String = "" 'Build name of logo file
                ' Walks back from the last character and collects characters until a directory
                ' separator, which yields the file name. For example, "C:\pics\crest.jpg" gives
                ' "crest.jpg".
                Dim n As Int16 = Len(.FileName) - 1
                While .FileName.Substring(n, 1) <> IO.Path.DirectorySeparatorChar
                    S = .FileName.Substring(n, 1) & S
                    n -= 1
                    If n = 0 Then Exit While
                End While
                ' Cuts at the first dot, so "crest.jpg" becomes the stem "crest" and "my.logo.jpg"
                ' becomes "my".
                If InStr(S, ".") > 0 Then S = S.Substring(0, InStr(S, ".") - 1)

                Dim RS As CADORecordset
                Dim sql As String = "Select Max(Code) from ListCode where ListCode = 30"
                RS = New CADORecordset
                RS.Open(sql, DB, "", False)
                Dim Logo As Int16
                ' Next Code is the current maximum plus one, or 0 when no logo rows exist yet. For
                ' example, existing codes 0 and 3 give 4.
                If IsDBNull(RS.Fields(0).Value) Then Logo = 0 Else Logo = RS.Fields(0).Value + 1
                RS.Close()

                sql = "Insert into ListCode (ListCode, Code, LanguageCode, Description, [Default], Locked) values ("
                ' Single quotes are doubled so names containing them stay valid SQL. The first
                ' logo added while the list is empty becomes the default.
                sql += "30, " & Logo & ", 0, '" & LogoName.Replace("'", "''") & "|" & S.Replace("'", "''") & "'," & IIf(LBLogos.Items.Count = 0, "True", "False") & ", False)"
                DC.Execute(sql)

                'Save logo in picpath
                Try
                    ' The image is stored as 24-bit CMP under PicPath, named by the stem saved in
                    ' Description, which is how the selection handler finds it again.
                    Codecs.Save(AryImg, PicPath & S & ".cmp", RasterImageFormat.Cmp, 24)
                Catch ex As Exception
                    MsgBox("Unable to save logo. Error: " & ex.Message, , Security.Title)
                End Try
                Call RefreshLB() 'refresh logos lb
            Else
                Exit Sub
            End If
        End With
        End Using
    End Sub

    Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDelete.Click
        If LBLogos.SelectedIndex = -1 Then
            MsgBox("A logo must be selected to delete.", , Security.Title)
            Exit Sub
        End If
        If MsgBox("Are you sure you want to delete this logo?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.Yes Then
            ' Moves DsLogos to the selected logo's row so the Code used in the delete is the right
            ' one.
            GetRow() 'makes sure on right row
            DC.Execute("Delete From ListCode where ListCode = 30 and Code = " & DsLogos.Fields("Code").Value)
            Call RefreshLB()
        End If
    End Sub

    Private Sub GetRow()
        DsLogos.MoveFirst()
        Dim S As String = DsLogos.Fields("Description").Value
        S = S.Substring(0, InStr(S, "|") - 1)
        Dim ListBoxS_Display As String = LBLogos.SelectedItem
        ' Strips the default marker before comparing. For example, "Crest (Default)" has length
        ' 15, ends in "(Default)", and is cut to its first 5 characters, "Crest".
        If Len(ListBoxS_Display) > 9 Then
            If RightStr(ListBoxS_Display, 9) = "(Default)" Then
                ListBoxS_Display = ListBoxS_Display.Substring(0, Len(ListBoxS_Display) - 10)
            End If
        End If

        ' Advances row by row until the display name matches the selection. When two logos share a
        ' name, the first one in Code order is the one found.
        While S <> ListBoxS_Display
            DsLogos.MoveNext()
            S = DsLogos.Fields("Description").Value
            S = S.Substring(0, InStr(S, "|") - 1)
            ListBoxS_Display = LBLogos.SelectedItem
            If Len(ListBoxS_Display) > 9 Then
                If RightStr(ListBoxS_Display, 9) = "(Default)" Then
                    ListBoxS_Display = ListBoxS_Display.Substring(0, Len(ListBoxS_Display) - 10)
                End If
            End If
        End While
    End Sub

    Private Sub PBDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDefault.Click
        If LBLogos.SelectedIndex = -1 Then
            MsgBox("A logo must be selected to set it as default.", , Security.Title)
            Exit Sub
        End If

        DC.Execute("Update ListCode set [Default] = False where ListCode = 30")
        ' Uses DsLogos's current row, which GetRow set when the selection changed. All other logos
        ' are cleared first so that only one is the default.
        DC.Execute("Update ListCode set [Default] = -1 where ListCode = 30 and Code = " & DsLogos.Fields("Code").Value)

        Call RefreshLB()
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub LBLogos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBLogos.SelectedIndexChanged
        Using Codecs As RasterCodecs = New RasterCodecs()
        Dim AryImg As RasterImage
        If LBLogos.SelectedIndex < 0 Then
            ImPic.Image = Nothing
            Exit Sub
        End If

        Call GetRow() 'Finds proper row
        ' Takes the text after the first "|". For example, "Main|crest" has length 10 and "|" at
        ' position 5, so the right 5 characters give "crest".
        Dim S As String = RightStr(DsLogos.Fields("Description").Value, (Len(DsLogos.Fields("Description").Value) - InStr(DsLogos.Fields("Description").Value, "|")))
        Try
            ' A stem without a dot gets ".cmp" appended, while one containing a dot is used as a
            ' full file name under PicPath.
            If S.Contains(".") = False Then
                AryImg = Codecs.Load(PicPath & S & ".cmp")
            Else
                AryImg = Codecs.Load(PicPath & S)
            End If
            ' A missing or unreadable file clears the preview.
            ImPic.Image = AryImg
        Catch
            ImPic.Image = Nothing
        End Try
        End Using
    End Sub

    Private Sub PBHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        ' Opens the logos topic from the help file at HelpPath.
        Help.ShowHelp(Me, HelpPath, "settings_faculty_logos.htm")
    End Sub
End Class
