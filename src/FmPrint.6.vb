' Code-behind for a print form that edits one exercise program spread over three tabbed grids,
' holding programs "U", "M" and "C". Switching tabs first commits the grid being left, then
' reloads, formats and fills the dropdowns of the grid being shown. Scroll bars beside the grids
' step numeric cells up and down. GetExerciseIndex maps a grid row back to a position in the
' shared Exercises collection. ValidScreen gates printing, SaveHistoryInformation copies header
' fields into Exercises, and GetRptSettings turns the form's options into a CRptSettings object.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports TXTextControl
Imports C1.Win.C1PrintDocument
Imports C1.Win.C1TrueDBGrid

Partial Friend Class FmPrint
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Rebuilds the dropdown lists for grid columns 3, 4, 6, 8, 10 and 13 from the Rep, Times,
	''' Weight and Time recordsets, keeping only rows whose LanguageCode equals Language. Each list
	''' is cleared first, so calling this again after every reload never duplicates entries.
	''' </summary>
	Public Sub PopulateCombo(ByRef Language As Short, ByRef G As C1TrueDBGrid)
        Dim lvalue As C1.Win.C1TrueDBGrid.ValueItem
        Dim Values As C1.Win.C1TrueDBGrid.ValueItems

        Values = G.Columns(3).ValueItems
        Values.Values.Clear()
		' Rewinding is needed because the previous call left the cursor at EOF; without MoveFirst
		' the loop would add nothing on the second call.
		DsRep.MoveFirst()
		Do While Not DsRep.EOF
            ' Language is the selected index of CMLanguage, so the combo's position doubles as the
            ' language code stored in the data.
            If DsRep.Fields("LanguageCode").Value = Language Then
                lvalue = New C1.Win.C1TrueDBGrid.ValueItem
                lvalue.Value = DsRep.Fields("Description").Value
                lvalue.DisplayValue = DsRep.Fields("Description")
                Values.Values.Add(lvalue)
            End If
            DsRep.MoveNext()
        Loop
        ' The presentation is switched only after the list is filled, turning the column's editor
        ' into a dropdown of these descriptions.
        Values.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox

        Values = G.Columns(4).ValueItems
        Values.Values.Clear()
        DsTimes.MoveFirst()
        Do While Not DsTimes.EOF
            If DsTimes.Fields("LanguageCode").Value = Language Then
                lvalue = New C1.Win.C1TrueDBGrid.ValueItem
                lvalue.Value = DsTimes.Fields("Description").Value
                lvalue.DisplayValue = DsTimes.Fields("Description")
                Values.Values.Add(lvalue)
            End If
            DsTimes.MoveNext()
        Loop
        Values.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox

        Values = G.Columns(6).ValueItems
        Values.Values.Clear()
        DsWeight.MoveFirst()
        Do While Not DsWeight.EOF
            ' The Weight and Time lists also skip rows with a null Description, which the Rep and
            ' Times lists above do not.
            If DsWeight.Fields("LanguageCode").Value = Language And Not IsDBNull(DsWeight.Fields("Description").Value) Then
                lvalue = New C1.Win.C1TrueDBGrid.ValueItem
                lvalue.Value = DsWeight.Fields("Description").Value
                lvalue.DisplayValue = DsWeight.Fields("Description")
                Values.Values.Add(lvalue)
            End If
            DsWeight.MoveNext()
        Loop
        Values.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox

        Values = G.Columns(8).ValueItems
        Values.Values.Clear()
        DsTime.MoveFirst()
        Do While Not DsTime.EOF
            If DsTime.Fields("LanguageCode").Value = Language And Not IsDBNull(DsTime.Fields("Description").Value) Then
                lvalue = New C1.Win.C1TrueDBGrid.ValueItem
                lvalue.Value = DsTime.Fields("Description").Value
                lvalue.DisplayValue = DsTime.Fields("Description")
                Values.Values.Add(lvalue)
            End If
            DsTime.MoveNext()
        Loop
        Values.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox

        ' Columns 8, 10 and 13 share the same DsTime source, so each pass rewinds the same
        ' recordset and builds an identical list.
        Values = G.Columns(10).ValueItems
        Values.Values.Clear()
        DsTime.MoveFirst()
        Do While Not DsTime.EOF
            If DsTime.Fields("LanguageCode").Value = Language And Not IsDBNull(DsTime.Fields("Description").Value) Then
                lvalue = New C1.Win.C1TrueDBGrid.ValueItem
                lvalue.Value = DsTime.Fields("Description").Value
                lvalue.DisplayValue = DsTime.Fields("Description")
                Values.Values.Add(lvalue)
            End If
            DsTime.MoveNext()
        Loop
        Values.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox

        Values = G.Columns(13).ValueItems
        Values.Values.Clear()
        DsTime.MoveFirst()
        Do While Not DsTime.EOF
            If DsTime.Fields("LanguageCode").Value = Language And Not IsDBNull(DsTime.Fields("Description").Value) Then
                lvalue = New C1.Win.C1TrueDBGrid.ValueItem
                lvalue.Value = DsTime.Fields("Description").Value
                lvalue.DisplayValue = DsTime.Fields("Description")
                Values.Values.Add(lvalue)
            End If
            DsTime.MoveNext()
        Loop
        Values.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox


    End Sub

    ''' <summary>
    ''' One handler serves three scroll bars used as spin buttons; the sender's name picks the grid,
    ''' and any name other than SGrid0 or SGrid1 falls through to Grid2.
    ''' </summary>
    Private Sub SGrid_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SGrid0.Scroll, SGrid1.Scroll, SGrid2.Scroll
        Dim G As C1TrueDBGrid

        If sender.name = "SGrid0" Then
            G = Grid0
        ElseIf sender.name = "SGrid1" Then
            G = Grid1
        Else
            G = Grid2
        End If
        ' Blank or non-numeric cells are left alone, so the arithmetic below only runs on text
        ' that converts to a number.
        If G.Columns(G.Col).Text = "" Then Exit Sub
        If Not IsNumber(G.Columns(G.Col).Text) Then Exit Sub
        ' A larger NewValue or a bar resting at Minimum lowers the cell by one, never below "0".
        ' Example: cell "5" with Value 2 and NewValue 3 becomes "4", while "0" stays "0".
        If e.NewValue > sender.value Or sender.value = sender.Minimum Then
            If Not G.Columns(G.Col).Text = "0" Then G.Columns(G.Col).Text = G.Columns(G.Col).Text - 1
        ElseIf e.NewValue < sender.value Or sender.value = sender.Maximum Then
            ' With Option Strict Off, the text is converted for the arithmetic, so "5" + 1 writes
            ' back "6".
            G.Columns(G.Col).Text = G.Columns(G.Col).Text + 1
        End If
        G.Refresh()
    End Sub

    ''' <summary>
    ''' Copies the client, practitioner, language, comments and date-grid fields into Exercises,
    ''' chooses its office code, optionally puts its clipboard text on the clipboard, and resets
    ''' ClientId.
    ''' </summary>
    Sub SaveHistoryInformation()
        Dim Matrix As Boolean
        Dim Kindred As Boolean
        Dim Physio As Boolean

        ' Empty comment boxes are replaced by a single space, so Exercises never receives an empty
        ' string for either comment.
        If EnComment.Text = "" Then EnComment.Text = " "
        If EnChartComment.Text = "" Then EnChartComment.Text = " "

        Exercises.Last_Name = DeQuote(CmClient.Text, True)
        Exercises.Practitioner_Name = DeQuote(CmPractitioner.Text, True)
        ' The language is stored as the combo index, the same number PopulateCombo and
        ' GetRptSettings use as the language code.
        Exercises.Language = CMLanguage.SelectedIndex
        Exercises.Comment = DeQuote(EnComment.Text, True)
        Exercises.ChartComment = DeQuote(EnChartComment.Text, True)
        Exercises.GridStart = EnGridDate.Value
        Exercises.GridDays = EnGridDays.Value

        ' Registry flags count as set only when they read exactly "True"; a missing value defaults
        ' to "False".
        Matrix = GetReg("Matrix", "False") = "True"
        Kindred = GetReg("Kindred", "False") = "True"
        Physio = GetReg("Physio", "False") = "True"
        ' The office code is read from the registry only when one of the three flags is set;
        ' otherwise it is always "MASTER".
        If Matrix Or Kindred Or Physio Then
            Exercises.Office_Code = GetReg("Office", "MASTER")
        Else
            Exercises.Office_Code = "MASTER"
        End If

        If GetReg("Clipboard", "False") = "True" Then Clipboard.SetDataObject(Exercises.GetClipboardInfo)

        ' Clearing ClientId means the target heart rate dialog no longer receives the previous
        ' client's id.
        ClientId = 0
    End Sub
    ''' <summary>
    ''' Commits any pending cell edit in the tab being left before SelectedIndexChanged reloads the
    ''' next grid; otherwise the typed value would be lost.
    ''' </summary>
    Private Sub TBProgram_Deselecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TBProgram.Deselecting
        If TBProgram.SelectedIndex = 0 Then
            Grid0.UpdateData()
        ElseIf TBProgram.SelectedIndex = 1 Then
            Grid1.UpdateData()
        Else
            Grid2.UpdateData()
        End If

        ' CancelTab is a one-shot flag: it blocks this single tab change and is reset at once, so
        ' the next change goes through.
        If CancelTab Then
            e.Cancel = True
        End If
        CancelTab = False

    End Sub

    Private Sub TBProgram_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBProgram.SelectedIndexChanged
        Dim lTab As TabControl

        ' While LoadFlag is set, tab changes do not reload the grids.
        If LoadFlag Then Exit Sub

        lTab = sender
        ' Each tab loads its own program letter, then formats the grid, and fills the dropdowns
        ' last so the lists attach to the freshly loaded columns.
        If lTab.SelectedIndex = 0 Then
            Me.GetGridData(Grid0, "U")
            Me.FormatGrid(Grid0)
            PopulateCombo(CShort(CMLanguage.SelectedIndex), Grid0)
        ElseIf lTab.SelectedIndex = 1 Then
            Me.GetGridData(Grid1, "M")
            Me.FormatGrid(Grid1)
            PopulateCombo(CShort(CMLanguage.SelectedIndex), Grid1)
        Else
            Me.GetGridData(Grid2, "C")
            Me.FormatGrid(Grid2)
            PopulateCombo(CShort(CMLanguage.SelectedIndex), Grid2)
        End If

    End Sub
    ''' <summary>
    ''' Builds report settings from the form. Each checkbox only ever sets its flag one way, so
    ''' unchecked boxes keep the CRptSettings defaults; Titles is the one flag switched off when its
    ''' box is unchecked.
    ''' </summary>
    Private Function GetRptSettings() As CRptSettings
        Dim Rpt As New CRptSettings

        If CBBlanks.Checked Then Rpt.PrintBlanks = True
        If CBDates.Checked Then Rpt.NoDate = True
        If CBNoSignature.Checked Then Rpt.NoSignature = True
        If CBNumber.Checked Then Rpt.ExerciseNumbers = True
        If Not CBTitles.Checked Then Rpt.Titles = False
        If CBCommon.Checked Then Rpt.Common = True
        If RBRight.Checked Then Rpt.PicRight = True


        Rpt.ClientName = CmClient.Text
        Rpt.IssuedBy = CmPractitioner.Text

        If RBExercise1.Checked Then Rpt.rptExercises1 = True
        If RBExercise2.Checked Then Rpt.rptExercises2 = True
        If RBExercise3.Checked Then Rpt.rptExercises3 = True
        If RBExercise4.Checked Then Rpt.rptExercises4 = True
        If RBExercise6.Checked Then Rpt.rptExercises6 = True
        If RBExercise9.Checked Then Rpt.rptExercises9 = True
        If RBExercise12.Checked Then Rpt.rptExercises12 = True
        ' RBExercise24 sets rptExercises40, as the code stands.
        If RBExercise24.Checked Then Rpt.rptExercises40 = True
        If RBAerobics.Checked Then Rpt.rptAerobics = True
        If CBDateGrid.Checked Then Rpt.rptDateGrid = True
        If CBChartPic.Checked Then Rpt.rptChartPic = True
        If CBChart.Checked Then Rpt.rptChart = True
        If CBWorkout.Checked Then Rpt.rptGrid = True
        If CBWorkoutBPM.Checked Then Rpt.rptGridBPM = True
        If CBWorkoutBlank.Checked Then Rpt.rptGridBlank = True
        If CBSite.Checked Then Rpt.rptSite = True
        If CBCover.Checked Then Rpt.rptCover = True
        If CBPics.Checked Then Rpt.ColorPics = True

        Rpt.Exercises = Exercises

        Rpt.LanguageCode = CMLanguage.SelectedIndex

        ' "<None>" clears the logo; any other entry is loaded by name through GetLogo.
        If CmLogo.SelectedItem = "<None>" Then
            Rpt.Logo = ""
        Else
            Rpt.GetLogo(CmLogo.SelectedItem)
        End If
        Rpt.GridStart = EnGridDate.Value
        Rpt.GridDays = EnGridDays.Value
        Rpt.Comment = EnComment.Text
        Rpt.ChartComment = EnChartComment.Text

        ' Only these three choices turn text flags off; any other selection keeps all three
        ' defaults. Example: "Print Picture/Sets/Reps Only" keeps PrintSetsReps but clears
        ' PrintText and PrintUseEtc.
        If CmTextOptions.SelectedItem = "Print Picture Only" Then
            Rpt.PrintSetsReps = False
            Rpt.PrintText = False
            Rpt.PrintUseEtc = False
        ElseIf CmTextOptions.SelectedItem = "Print Picture/Sets/Reps Only" Then
            Rpt.PrintText = False
            Rpt.PrintUseEtc = False
        ElseIf CmTextOptions.SelectedItem = "Print Picture/Instructions Only" Then
            Rpt.PrintSetsReps = False
            Rpt.PrintUseEtc = False
        End If

        Return Rpt
    End Function
    ''' <summary>
    ''' Checks run in order and the first failure shows its message and returns False. The database
    ''' lookups run only while CBMaker is visible, and either missing record can be accepted by the
    ''' user.
    ''' </summary>
    Private Function ValidScreen() As Boolean
        Dim Practitioner_Code As Int16 = -1
        Dim SQL As String
        Dim TestRS As CADORecordset
        Dim Retval As Boolean = False

        If Len(Trim(CmClient.Text)) < 1 Then
            MsgBox("A client name must be entered.", MsgBoxStyle.OkOnly, Security.Title)
            CmClient.Focus()
        ElseIf Len(Trim(CmPractitioner.Text)) < 1 Then
            MsgBox("A practitioner name must be entered.", MsgBoxStyle.OkOnly, Security.Title)
            CmPractitioner.Focus()
        ElseIf Exercises.Count = 0 Then
            MsgBox("No Exercises. Return to main screen and choose exercises and/or education topics.", MsgBoxStyle.OkOnly, Security.Title)
        ElseIf Not IsNumber(EnGridDays.Text) Then
            MsgBox("A valid number of Grid Days must be entered.", MsgBoxStyle.OkOnly, Security.Title)
        ElseIf Not IsDate(EnGridDate.Value) Then
            MsgBox("A valid Grid Date must be entered.", MsgBoxStyle.OkOnly, Security.Title)
        Else
            If CBMaker.Visible Then
                TestRS = New CADORecordset

                ' DBQuote escapes the typed name for the quoted SQL literal; only practitioners
                ' with a non-null PractitionerType count as found.
                SQL = "Select PractitionerType, Practitioner_Code from Practitioner where Practitioner_Name = '"
                SQL = SQL & DBQuote(CmPractitioner.Text) & "' and Not PractitionerType is null"
                TestRS.Open(SQL, DB, "", False)
                If TestRS.EOF Then
                    If MsgBox("The trainer for this exercise program is not in Fitness/Nutrition Maker. You will be unable to find the program in Fitness/Nutrition Maker. Do you still want to Print/Save the program?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.No Then
                        TestRS.Close()
                        ' Exit Function returns the function's default of False, so answering No
                        ' stops the print or save.
                        Exit Function
                    End If
                Else
                    Practitioner_Code = TestRS.Fields("Practitioner_Code").Value
                End If
                TestRS.Close()

                SQL = "Select ClientId from Client where Name = '" & DBQuote(CmClient.Text) & "' and "
                ' If the practitioner was not found, the code is still -1, so this lookup matches
                ' only clients stored under -1 and usually asks the second question as well.
                SQL = SQL & "Practitioner_Code = " & DBQuote(Practitioner_Code.ToString)
                TestRS.Open(SQL, DB, "", False)
                If TestRS.EOF Then
                    If MsgBox("The client for this exercise program is not in Fitness/Nutrition Maker. You will be unable to find the program in Fitness/Nutrition Maker. Do you still want to Print/Save the program?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.No Then
                        TestRS.Close()
                        Exit Function
                    End If
                Else
                    ' A matched client's id is written into Exercises; when no client matches,
                    ' Exercises.ClientId is not changed here.
                    Exercises.ClientId = TestRS.Fields("ClientId").Value
                End If
                TestRS.Close()
            End If

            ' True is also returned when the user chose to continue despite a missing practitioner
            ' or client.
            Retval = True
        End If

        Return Retval

    End Function
    Private Sub PBStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBStock.Click

        Dim FmStockList1 As FmStockList

        FmStockList1 = New FmStockList
        FmStockList1.ShowDialog()

        ' Nothing changes when the list returns no text; otherwise the selection is appended, on a
        ' new line if a comment already exists.
        If Len(FmStockList1.SelectText) > 0 Then
            If Len(EnComment.Text) > 0 Then
                EnComment.Text &= vbCrLf
            End If
            EnComment.Text &= FmStockList1.SelectText
        End If
        FmStockList1.Dispose()

    End Sub

    ''' <summary>
    ''' Opens the target heart rate dialog for the current client and appends its comment text the
    ''' same way as the stock list does.
    ''' </summary>
    Private Sub PBHeart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBTargetHeartRate.Click

        Dim FmTargetHeart1 As FmTargetHeart

        FmTargetHeart1 = New FmTargetHeart
        FmTargetHeart1.ClientName = CmClient.Text
        FmTargetHeart1.ClientId = Me.ClientId
        FmTargetHeart1.ShowDialog()

        If Len(FmTargetHeart1.CommentText) > 0 Then
            If Len(EnComment.Text) > 0 Then
                EnComment.Text &= vbCrLf
            End If
            EnComment.Text &= FmTargetHeart1.CommentText
        End If

    End Sub

    Private Sub PBPyramids_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPyramids.Click

        Dim FmPyramids As FmPyramids

        ' Topics cannot take pyramids; the row index is resolved before the empty-grid check
        ' below.
        If Exercises.IsTopic(Me.GetExerciseIndex) Then
            MsgBox("You must select an Exercise to give it Pyramids.", MsgBoxStyle.OkOnly, Security.Title)
        Else
            If (Grid0.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 0) Or (Grid1.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 1) Or (Grid2.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 2) Then
                MsgBox("No Exercise Selected", MsgBoxStyle.OkOnly, Security.Title)
            Else
                FmPyramids = New FmPyramids
                FmPyramids.Exercise = Exercises.GetExercise(Me.GetExerciseIndex)
                FmPyramids.ShowDialog()
                FmPyramids.Dispose()

                ' The dialog edits the exercise directly, so the current tab's grid is reloaded,
                ' reformatted and its dropdowns refilled to show the change.
                If TBProgram.SelectedIndex = 0 Then
                    GetGridData(Grid0, "U")
                    Me.FormatGrid(Grid0)
                    PopulateCombo(CMLanguage.SelectedIndex, Grid0)
                ElseIf TBProgram.SelectedIndex = 1 Then
                    GetGridData(Grid1, "M")
                    Me.FormatGrid(Grid1)
                    PopulateCombo(CMLanguage.SelectedIndex, Grid1)
                Else
                    GetGridData(Grid2, "C")
                    Me.FormatGrid(Grid2)
                    PopulateCombo(CMLanguage.SelectedIndex, Grid2)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the current grid row into an index in Exercises, relying on the collection holding
    ''' its "U" entries first and then its "M" entries. Example: with 3 "U" and 2 "M" entries, row 1
    ''' of Grid2 gives 1 + 5 = 6.
    ''' </summary>
    Private Function GetExerciseIndex() As Int16
        Dim Ndx As Int16 = 0

        If TBProgram.SelectedIndex = 0 Then
            Return Grid0.Row
        Else
            Do While Exercises.GetProgram(Ndx) = "U"
                Ndx = Ndx + 1
            Loop
            If TBProgram.SelectedIndex = 1 Then
                ' When column 1 of the current Grid1 row is blank, the value Exercises returns for
                ' "C" is added to the offset as well.
                If Grid1.Columns(1).CellValue(Grid1.Row) = "" Then
                    Return Grid1.Row + Ndx + Exercises("C")
                Else
                    Return Grid1.Row + Ndx
                End If
            Else
                Do While Exercises.GetProgram(Ndx) = "M"
                    Ndx = Ndx + 1
                Loop
                Return Grid2.Row + Ndx
            End If
        End If


    End Function

End Class
