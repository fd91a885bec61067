''' <summary>
''' Reads a comma-separated list of exercise numbers typed by the user, checks each one, and sends
''' the resulting exercise collection to one of several print paths. PopulateExercises fills the
''' form-level Exercises field, and the Print and Quick Print handlers call it first, using that
''' field only when it returns True. Print loads the exercises and hands them to a modal FmPrint.
''' Quick Print loads, removes duplicates, reorders and prints with default report settings, then
''' closes the form. Thumbnails and Worksheet print without reading the typed numbers.
''' </summary>
Public Class FmNumbers
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Written by PopulateExercises and read by both print handlers afterwards.
    ''' </summary>
    Dim Exercises As CExercises

    Private Sub PBCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub PBPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPrint.Click
        If PopulateExercises() = True Then
            ' Reached only with a fully validated list; GetUseInfo decides whether the print form
            ' opens.
            Exercises.GetFromDB(True)
            If Exercises.GetUseInfo = True Then
                Dim printForm As New FmPrint
                printForm.Exercises = Exercises
                printForm.ShowDialog(Me)
                ' Disposed explicitly because a form shown with ShowDialog is not disposed when it
                ' closes.
                printForm.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when every entry passes. On the first bad entry it shows a message and
    ''' returns False, and any entries already added stay in Exercises.
    ''' </summary>
    Private Function PopulateExercises() As Boolean
        If Len(Trim(EnNumbers.Text)) = 0 Then
            MsgBox("Valid exercise numbers must be entered.", MsgBoxStyle.OkOnly, Security.Title)
            PopulateExercises = False
            Exit Function
        End If
        ' A new collection on each call, so numbers from an earlier attempt never carry over.
        Exercises = Nothing
        Exercises = New CExercises
        Dim Text As String = Trim(EnNumbers.Text)
        Dim separators(1) As Char
        separators(0) = ","c

        ' Splits into at most 100 parts; "5, 12u" gives "5" and " 12u".
        Dim NumArray As String() = Text.Split(separators, 100)

        Dim count, ub As Integer
        For count = 0 To NumArray.Length - 1
            ' A U or u anywhere in an entry marks it as type U. The letters are stripped, so "12u"
            ' is checked as "12"; other entries are checked as typed, trimmed.
            If InStr(NumArray(count), "U") > 0 Or InStr(NumArray(count), "u") > 0 Then
                Text = NumArray(count).Replace("U", "")
                Text = Text.Replace("u", "")
                If IsNumber(Trim(Text)) = False Then
                    MsgBox(NumArray(count) + " is not a valid number.", MsgBoxStyle.OkOnly, Security.Title)
                    PopulateExercises = False
                    Exit Function
                End If
            Else
                If IsNumber(Trim(NumArray(count))) = False Then
                    MsgBox(NumArray(count) + " is not a valid number.", MsgBoxStyle.OkOnly, Security.Title)
                    PopulateExercises = False
                    Exit Function
                End If
            End If

            ' Text still holds the stripped value, so "12u" verifies and adds exercise 12 as type
            ' U; every other entry becomes type E.
            If InStr(NumArray(count), "U") > 0 Or InStr(NumArray(count), "u") > 0 Then
                If Exercises.VerifyExercise(CType(Text, Integer), "U") Then
                    Exercises.AddExercise(CType(Text, Integer), "U")
                Else
                    MsgBox("Exercise Number " + NumArray(count) + " not found.", MsgBoxStyle.OkOnly, Security.Title)
                    PopulateExercises = False
                    Exit Function
                End If
            Else
                If Exercises.VerifyExercise(CType(NumArray(count), Integer), "E") Then
                    Exercises.AddExercise(CType(NumArray(count), Integer), "E")
                Else
                    MsgBox("Exercise Number " + NumArray(count) + " not found.", MsgBoxStyle.OkOnly, Security.Title)
                    PopulateExercises = False
                    Exit Function
                End If

            End If

        Next
        Return True
    End Function


    ''' <summary>
    ''' Opens the report form with ReportType "E", whatever the typed numbers are.
    ''' </summary>
    Private Sub PBThumbnails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBThumbnails.Click
        Dim printForm As New FmReport
        printForm.ReportType = "E"
        printForm.ShowDialog(Me)
        printForm.Dispose()
    End Sub

    Private Sub PBWorksheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBWorksheet.Click
        Dim rpt As New rptWorksheet
        rpt.Run()
        rpt.Document.Name = ""
        rpt.Document.Print(True, False)
    End Sub

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "quickprint_rapidgenerate.htm")
    End Sub

    Private Sub PBQuickPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBQuickPrint.Click
        Dim rptSetting As New CRptSettings, RptDocument As DataDynamics.ActiveReports.Document.Document
        ' Demo mode blocks this print path entirely.
        If Security.Demo = True Then
            MsgBox("Handouts may not be printed while running the demo. Please call " + GetReg("Supplier", "Example Supplier, Inc.") + " at " + GetReg("SupplierPhone", "1-800-555-0100") + " to order to program.", MsgBoxStyle.OkOnly, Security.Title)
        Else
            If PopulateExercises() = True Then
                Cursor.Current = Cursors.WaitCursor
                rptSetting.GetDefaults()
                Exercises.GetFromDB(False)
                ' Duplicates are removed and the list is reordered after loading and before the
                ' report is built.
                Exercises.RemoveDupExercises(True)
                Exercises.Reorder()
                If Not Exercises.GetUseInfo Then Exit Sub
                rptSetting.Exercises = Exercises
                RptDocument = rptSetting.GetReport.Document
                RptDocument.Name = ""
                RptDocument.Print(True, True)
                Cursor.Current = Cursors.Default
                ' The form closes only after printing has been started.
                Me.Close()
            End If

        End If
    End Sub
End Class
