' Button handlers on a print form let the user reorder, view, save, email, preview and print an
' exercise program held in the Exercises object. The program is shown in one of three grids,
' chosen by the TBProgram tab index. The reorder and view handlers change or open items in
' Exercises, then rebuild the active grid by calling GetGridData, FormatGrid and PopulateCombo in
' that order. The output handlers first pass ValidScreen and optionally save history, then build a
' report from GetRptSettings. They may write a dated PDF to a configured directory, pass it to
' HL7, and send its path to a target window through WM_COPYDATA. After a preview, print or email
' that is not cancelled, the form clears and closes unless CBStay is checked.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Collections.Generic
Imports System.IO
Partial Friend Class FmPrint
    Inherits System.Windows.Forms.Form

#Region "Button"

    Private Sub PBDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDown.Click
        Dim HoldSpot As Short
        ' G points at the grid of the active tab: index 0 picks Grid0, 1 picks Grid1, and any
        ' other index picks Grid2.
        Dim G As C1.Win.C1TrueDBGrid.C1TrueDBGrid

        If TBProgram.SelectedIndex = 0 Then
            G = Grid0
        ElseIf TBProgram.SelectedIndex = 1 Then
            G = Grid1
        Else
            G = Grid2
        End If

        ' The bottom row index is Rows.Count - 1, so with 5 rows, row 4 cannot move down.
        If G.Row = G.Splits(0).Rows.Count - 1 Then
            Beep()
            VB.MsgBox("This item is already at the bottom of the list.", 0, Security.Title)
            Exit Sub
        End If

        ' An exercise may not pass a topic that follows it, which keeps every exercise ahead of
        ' the topics. Index + 1 is only read after the bottom-row check has already exited on the
        ' last row.
        If Exercises.IsExercise(GetExerciseIndex) And Not Exercises.IsExercise((GetExerciseIndex + 1)) Then
            Beep()
            VB.MsgBox("Exercises may not be moved after Education Topics.", 0, Security.Title)
            Exit Sub
        End If


        ' The row is remembered before the grid is refilled, so the selection can follow the moved
        ' item one row lower.
        HoldSpot = G.Row
        Exercises.MoveDown(GetExerciseIndex)

        ' Each grid pairs with its own letter for GetGridData: Grid0 with "U", Grid1 with "M" and
        ' Grid2 with "C". The same pairing is used in PBUp and PBView.
        If TBProgram.SelectedIndex = 0 Then
            GetGridData(Grid0, "U")
            FormatGrid(Grid0)
            PopulateCombo(CMLanguage.SelectedIndex, Grid0)
        ElseIf TBProgram.SelectedIndex = 1 Then
            GetGridData(Grid1, "M")
            FormatGrid(Grid1)
            PopulateCombo(CMLanguage.SelectedIndex, Grid1)
        Else
            GetGridData(Grid2, "C")
            FormatGrid(Grid2)
            PopulateCombo(CMLanguage.SelectedIndex, Grid2)
        End If

        G.Row = HoldSpot + 1

    End Sub

    Private Sub PBEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBEmail.Click
        ' In demo mode the handler returns silently when IsValidDemoExercises fails.
        If Security.Demo Then
            If Not Exercises.IsValidDemoExercises Then
                Exit Sub
            End If
        End If
        Dim Email As FmEmail

        ' Any non-empty EPassword registry value turns emailing off.
        If Len(GetReg("EPassword", "")) > 0 Then
            VB.MsgBox("This feature has been disabled. Contact your system administrator to enable it.", 0, Security.Title)
            Exit Sub
        End If


        If ValidScreen() Then
            Email = New FmEmail
            ' Unless CBDoNotSave is checked, history is written before the report settings are
            ' built and handed to the email dialog.
            If Not CBDoNotSave.Checked Then
                SaveHistoryInformation()
            End If
            Email.rptSettings = GetRptSettings()
            Email.ShowDialog()

            ' The form closes only when the email dialog was not cancelled and CBStay is
            ' unchecked. The dialog is disposed in either case.
            If Not Email.CancelFlag And Me.CBStay.Checked = False Then
                ClearScreen()
                Me.Close()
            End If
            Email.Dispose()
        End If
    End Sub

    Private Sub PBPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPreview.Click
        Dim PrintHistoryId As Long
        Dim FilePDF As String = ""
        If ValidScreen() Then
            Dim FmPrev As FmPreview = New FmPreview
            If Not CBDoNotSave.Checked Then
                SaveHistoryInformation()
            End If
            FmPrev.RptSettings = GetRptSettings()
            ' This is only a warning, and the preview still opens afterwards.
            If Exercises.HasTopic() Then
                VB.MsgBox("Education Topics may not be previewed. The topic will print with the program.", 0, Security.Title)
            End If
            FmPrev.ShowDialog(Me)

            ' Auditing, saving, PDF export and the window message run only when the preview was
            ' not cancelled and the session is not a demo.
            If FmPrev.CancelFlag = False And Not Security.Demo Then
                Audit.Add("Exercise Program printed for " & CmClient.Text & ".")
                If Not CBDoNotSave.Checked Then
                    SaveHistoryInformation()
                    ' PrintHistoryId stays 0 when CBDoNotSave is checked, so the PDF name then
                    ' carries 0 as its id.
                    PrintHistoryId = Exercises.SaveHistory(CBBlanks.Checked)
                End If

                If GetReg("SavePDFDirectory", "").Length > 0 Then
                    Dim DirectoryPDF As String
                    DirectoryPDF = GetReg("SavePDFDirectory", "")
                    ' A trailing backslash is added so the file name can be appended directly.
                    If DirectoryPDF.Substring(DirectoryPDF.Length - 1) <> "\" Then
                        DirectoryPDF = DirectoryPDF & "\"
                    End If

                    ' Month and day are padded by prefixing "0" and keeping the last two
                    ' characters. For example, 7 becomes "07" and stays "07", while 12 becomes
                    ' "012" and then "12".
                    Dim strDateMM As String = ("0" & Now.Month.ToString())
                    strDateMM = strDateMM.Substring(strDateMM.Length - 2)
                    Dim strDateDD As String = ("0" & Now.Day.ToString())
                    strDateDD = strDateDD.Substring(strDateDD.Length - 2)
                    ' With month 3, day 9, history id 15 and client text X, the name is the year,
                    ' then "0309", "15", "X" and ".pdf", with no separators.
                    FilePDF = DirectoryPDF & Now.Year.ToString & strDateMM & strDateDD & PrintHistoryId.ToString() & CmClient.Text & ".pdf"

                    SaveHistoryInformation()

                    ''=== Save
                    Dim rpt As DataDynamics.ActiveReports.ActiveReport3 = FmPrev.RptSettings.GetReport()
                    Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
                    pdf.Export(rpt.Document, FilePDF)
                    If HL7 IsNot Nothing Then
                        HL7.GenerateMsg(FilePDF)
                    End If
                    ' HL7 is cleared after one use, so a later output sends no message unless HL7
                    ' is set again.
                    HL7 = Nothing
                End If

                If TargethWndFlag Then
                    Dim nCopyData As New PIC.CopyData
                    ' The payload is the PDF path, a pipe, then the clipboard info. When no PDF
                    ' directory is configured, FilePDF is empty and the payload starts with the
                    ' pipe.
                    FilePDF = FilePDF & "|" & Exercises.GetClipboardInfo()
                    nCopyData.lpData = Runtime.InteropServices.Marshal.StringToHGlobalAuto(FilePDF)
                    ' The byte count is the character count times the system character size, for
                    ' example 2 bytes per character for Unicode.
                    nCopyData.cbData = FilePDF.Length * Runtime.InteropServices.Marshal.SystemDefaultCharSize
                    PIC.SendMessage(TargethWnd, PIC.WM_COPYDATA, Me.Handle, nCopyData)
                    ' SendMessage returns only after the target window has handled the message, so
                    ' the buffer can be freed right away.
                    Runtime.InteropServices.Marshal.FreeHGlobal(nCopyData.lpData)
                    TargethWndFlag = False
                End If

                If Not Me.CBStay.Checked Then
                    ClearScreen()
                    Me.Close()
                End If
            End If
            FmPrev.Dispose()
        End If
    End Sub

    Private Sub PBPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPrint.Click
        Dim PrintHistoryId As Long
        Dim FilePDF As String = ""
        Dim FilePDFTopic As String = ""

        If Security.Demo Then
            If Not Exercises.IsValidDemoExercises Then
                Exit Sub
            End If
        End If

        If Not ValidScreen() Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' With no exercises in the program, RBNone is selected before the report settings are
        ' read.
        If Not Exercises.HasExercise() Then
            RBNone.Checked = True
        End If

        ' Topics are sent to TX before the program report is built.
        Exercises.PrintTopics(TX)
        Dim rptSettings As CRptSettings = GetRptSettings()
        Dim rpt As DataDynamics.ActiveReports.ActiveReport3 = rptSettings.GetReport()

        ' Print report.
        If GetReg("PrintPDF", "False") = "False" Then

            If CBPrintDialog.Checked Then
                ' With the dialog shown, a False result from Print leaves before any history is
                ' saved or any file is written.
                If rpt.Document.Print(True, True) = False Then
                    Exit Sub
                End If
            Else
                rpt.Document.Print(False, True)
            End If
        Else
            Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
            Try
                ' temp.pdf is placed in the executable path with its last 10 characters cut off.
                ' An export failure restores the cursor and stops the handler.
                pdf.Export(rpt.Document, System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.Length - 10) & "\temp.pdf")
            Catch ex As Exception
                MsgBox("Unable to export. " & ex.Message, MsgBoxStyle.OkOnly, Security.Title)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End Try

            ' Dir returns an empty string until the file exists, so this loop waits until temp.pdf
            ' is visible.
            Do While FilePDF = ""
                FilePDF = Dir(System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.Length - 10) & "\temp.pdf", FileAttribute.Normal)
            Loop
            Dim SAcro32 As String = "AcroRd32.exe"
            Dim sPath = System.Windows.Forms.Application.ExecutablePath.Substring(0, System.Windows.Forms.Application.ExecutablePath.Length - 10) & "\Temp.pdf"
            ' Acrobat Reader is started with the /t switch and the quoted temp.pdf path.
            Dim FInfo As New ProcessStartInfo(SAcro32, "/t """ & sPath & """")

            Dim FProc As New Process

            FProc.StartInfo = FInfo
            FProc.Start()
            ' Disposing the Process object releases only this handle and does not stop Acrobat
            ' Reader.
            FProc.Dispose()
        End If

        If Not CBDoNotSave.Checked Then
            SaveHistoryInformation()
            PrintHistoryId = Exercises.SaveHistory(CBBlanks.Checked)
        End If
        'External files

        If GetReg("SavePDFDirectory", "").Length > 0 Then
            Dim DirectoryPDF As String
            DirectoryPDF = GetReg("SavePDFDirectory", "")
            If DirectoryPDF.Substring(DirectoryPDF.Length - 1) <> "\" Then
                DirectoryPDF = DirectoryPDF & "\"
            End If
            Dim strDateMM As String = ("0" & Now.Month.ToString())
            strDateMM = strDateMM.Substring(strDateMM.Length - 2)
            Dim strDateDD As String = ("0" & Now.Day.ToString())
            strDateDD = strDateDD.Substring(strDateDD.Length - 2)
            FilePDF = DirectoryPDF & Now.Year.ToString & strDateMM & strDateDD & PrintHistoryId.ToString() & CmClient.Text & ".pdf"

            SaveHistoryInformation()

            ''=== Save
            Dim rptSave As DataDynamics.ActiveReports.ActiveReport3 = rptSettings.GetReport()
            Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport


            pdf.Export(rptSave.Document, FilePDF)


            If HL7 IsNot Nothing Then
                HL7.GenerateMsg(FilePDF)
            End If
            HL7 = Nothing

            ' If the settings hold no program report, the topics are exported straight into
            ' FilePDF and replace the export above. Otherwise they go to a side file that is
            ' merged in after the program.
            If Not rptSettings.HasReport() And Exercises.HasTopic() Then
                Exercises.ExportTopics(FilePDF, False, TX)
            ElseIf Exercises.HasTopic() Then
                ' The side file name swaps the ".pdf" ending for "Topic.pdf", so "15X.pdf" becomes
                ' "15XTopic.pdf". That side file is left on disk after the merge.
                FilePDFTopic = FilePDF.Substring(0, FilePDF.Length - 4) & "Topic.pdf"
                Exercises.ExportTopics(FilePDFTopic, False, TX)
                Dim fileList As New List(Of Byte())
                fileList.Add(IO.File.ReadAllBytes(FilePDF))
                fileList.Add(IO.File.ReadAllBytes(FilePDFTopic))

                ' The merged bytes overwrite FilePDF with the program pages first, then the topic
                ' pages.
                IO.File.WriteAllBytes(FilePDF, CPdfMerger.MergeFiles(fileList))
            End If
        End If

        If TargethWndFlag Then
            Dim nCopyData As New PIC.CopyData
            FilePDF = FilePDF & "|" & Exercises.GetClipboardInfo()
            nCopyData.lpData = Runtime.InteropServices.Marshal.StringToHGlobalAuto(FilePDF)
            nCopyData.cbData = FilePDF.Length * Runtime.InteropServices.Marshal.SystemDefaultCharSize
            PIC.SendMessage(TargethWnd, PIC.WM_COPYDATA, Me.Handle, nCopyData)
            Runtime.InteropServices.Marshal.FreeHGlobal(nCopyData.lpData)
            TargethWndFlag = False
        End If

        ' Unlike the preview path, this audit entry is written even in demo mode.
        Audit.Add("Exercise Program printed for " & CmClient.Text & ".")
        rpt = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.Default

        If Me.CBStay.Checked Then Exit Sub
        ClearScreen()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Saving ignores CBDoNotSave and writes no PDF. It leaves the form open.
    ''' </summary>
    Private Sub PBSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBSave.Click
        If Not ValidScreen() Then Exit Sub
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        SaveHistoryInformation()
        Exercises.SaveHistory(CBBlanks.Checked)
        Audit.Add("Exercise Program saved for " & CmClient.Text & ".")
        System.Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox("Exercise Program Saved", 0, Security.Title)
    End Sub

    Private Sub PBUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBUp.Click
        Dim HoldSpot As Short
        Dim G As C1.Win.C1TrueDBGrid.C1TrueDBGrid

        If TBProgram.SelectedIndex = 0 Then
            G = Grid0
        ElseIf TBProgram.SelectedIndex = 1 Then
            G = Grid1
        Else
            G = Grid2
        End If
        HoldSpot = G.Row

        ' Row 0 is the top, so it cannot move up.
        If G.Row = 0 Then
            Beep()
            VB.MsgBox("This item is already at the top of the list.", 0, Security.Title)
            Exit Sub
        End If

        ' A topic may not move above an exercise, which keeps the exercises ahead of the topics.
        If Exercises.IsTopic(GetExerciseIndex) And Exercises.IsExercise(GetExerciseIndex - 1) Then
            Beep()
            VB.MsgBox("Education Topics may not be moved before Exercises.", 0, Security.Title)
            Exit Sub
        End If


        Exercises.MoveUp(GetExerciseIndex)

        If TBProgram.SelectedIndex = 0 Then
            GetGridData(Grid0, "U")
            FormatGrid(Grid0)
            PopulateCombo(CMLanguage.SelectedIndex, Grid0)
        ElseIf TBProgram.SelectedIndex = 1 Then
            GetGridData(Grid1, "M")
            FormatGrid(Grid1)
            PopulateCombo(CMLanguage.SelectedIndex, Grid1)
        Else
            GetGridData(Grid2, "C")
            FormatGrid(Grid2)
            PopulateCombo(CMLanguage.SelectedIndex, Grid2)
        End If

        ' The selection follows the item one row higher after the grid is refilled.
        G.Row = HoldSpot - 1

    End Sub

    Private Sub PBView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBView.Click

        If CBBlanks.Checked Then
            VB.MsgBox("Exercises may not be viewed while printing blanks.", 0, Security.Title)
            Exit Sub
        End If

        ' The handler stops when the grid of the active tab has no rows.
        If ((Grid0.Splits(0).Rows.Count = 0) And (Me.TBProgram.SelectedIndex = 0)) Or ((Me.Grid1.Splits(0).Rows.Count = 0) And (Me.TBProgram.SelectedIndex = 1)) Or ((Me.Grid2.Splits(0).Rows.Count = 0) And (Me.TBProgram.SelectedIndex = 2)) Then
            VB.MsgBox("No Exercise Selected", 0, Security.Title)
            Exit Sub
        End If

        ' A Row of -1 means there is no current row, so the current cell is made visible before
        ' the index is read.
        If (Me.Grid0.Row = -1) And (Me.TBProgram.SelectedIndex = 0) Then
            Me.Grid0.CurrentCellVisible = True
        ElseIf (Me.Grid1.Row = -1) And (Me.TBProgram.SelectedIndex = 1) Then
            Me.Grid1.CurrentCellVisible = True
        ElseIf (Me.Grid2.Row = -1) Then
            Me.Grid2.CurrentCellVisible = True
        End If


        ' An exercise opens in FmView. Any other item is treated as a topic and opens in FmPatEd
        ' by its TextNumber, followed by a call to FixFPU.
        If Exercises.IsExercise(GetExerciseIndex) Then
            Dim View As New FmView

            View.Exercise = Exercises.GetExercise(GetExerciseIndex)
            View.ForceSaveFlag = False
            View.ShowDialog(Me)
        Else
            Dim Edit As New FmPatEd
            Edit.ViewStand = Exercises.GetTopic(GetExerciseIndex).TextNumber
            Edit.ShowDialog()
            FixFPU()
        End If


        ' The grid is refilled after the dialog closes, so any changes made there show up.
        If TBProgram.SelectedIndex = 0 Then
            GetGridData(Grid0, "U")
            FormatGrid(Grid0)
            PopulateCombo(CMLanguage.SelectedIndex, Grid0)
        ElseIf TBProgram.SelectedIndex = 1 Then
            GetGridData(Grid1, "M")
            FormatGrid(Grid1)
            PopulateCombo(CMLanguage.SelectedIndex, Grid1)
        Else
            GetGridData(Grid2, "C")
            FormatGrid(Grid2)
            PopulateCombo(CMLanguage.SelectedIndex, Grid2)
        End If

    End Sub


#End Region

#Region "Check Box"

#End Region

End Class
