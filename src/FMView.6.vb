' Holds the save, close and pyramid logic of the exercise editing form. ViewSave copies the edited
' controls back into the shared Exercise object and writes it to the protocol store or to disk,
' and the Closing handler calls it depending on the Changed flag, the registry settings and the
' form's mode flags. The value-change handlers set Changed, and ViewSave clears it. SpanishKeys
' inserts accented letters on Alt key combinations. The pyramid handlers swap the sets,
' repetitions and weight controls for labels once pyramids are attached.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Friend Class FmView
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The prompt appears only when Message is true and Exercise_Counter is above -1; answering No
  ''' leaves both the object and Changed untouched. Save only matters for the non-protocol path,
  ''' where False updates the object in memory without writing it.
  ''' </summary>
  Private Sub ViewSave(ByRef Message As Boolean, ByVal Save As Boolean)
    Dim Ctr As Double
    If Message And Exercise.Exercise_Counter > -1 And IsProtocol Then
      Ctr = MsgBox("Are you sure you want to overwrite the parameters for the exercise for this protocol?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Security.Title)
      If Ctr = MsgBoxResult.No Then Exit Sub
    ElseIf Message And Exercise.Exercise_Counter > -1 Then
      Ctr = MsgBox("Are you sure you want to overwrite the parameters for the exercise on the disk?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Security.Title)
      If Ctr = MsgBoxResult.No Then Exit Sub
    End If
    Exercise.Update_Date = Now
    ' While the English text control is visible, the edits go into the second text and instruction
    ' fields; otherwise they go into the primary ones.
    If EnEnglishText.Visible = True Then
      Exercise.Exercise_Text2 = EnText.Text
      Exercise.Exercise_Special_Instructions2 = EnSpecial.Text
    Else
      Exercise.Exercise_Text = EnText.Text
      Exercise.Exercise_Special_Instructions = EnSpecial.Text
    End If
    ' With pyramids attached, sets, repetitions and weight are left as they were, because the
    ' controls are hidden or read "Pyr". CInt raises an error on non-numeric text.
    If Exercise.HasPyramids = False Then Exercise.Sets = CInt(EnSets.Text)
    If Exercise.HasPyramids = False Then Exercise.Repetitions = CInt(EnRepetitions.Text)
    ' Each unit lookup rewinds the recordset and scans until a Description equals the combo text,
    ' then takes that row's Code. The combo text must therefore match a row exactly.
    DsRep.MoveFirst()
    Do Until CmRepetitions.Text = DsRep.Fields("Description").Value
      DsRep.MoveNext()
    Loop
    Exercise.Repetition_Code = DsRep.Fields("Code").Value
    Exercise.Repetition_Units = CmRepetitions.Text
    DsTimes.MoveFirst()
    Do Until CmTimes.Text = DsTimes.Fields("Description").Value
      DsTimes.MoveNext()
    Loop
    Exercise.Times_Code = DsTimes.Fields("Code").Value
    Exercise.Times_Units = CmTimes.Text
    ' An unchecked option stores zero value, zero code and empty units, so a cleared option leaves
    ' no stale unit behind.
    If CBUse.CheckState = System.Windows.Forms.CheckState.Unchecked Then
      Exercise.Weight = 0
      Exercise.Weight_Code = 0
      Exercise.Weight_Units = ""
    Else
      If Exercise.HasPyramids = False Then Exercise.Weight = EnUse.Text
      DsWeight.MoveFirst()
      Do Until CmWeight.Text = DsWeight.Fields("Description").Value
        DsWeight.MoveNext()
      Loop
      Exercise.Weight_Code = DsWeight.Fields("Code").Value
      Exercise.Weight_Units = CmWeight.Text
    End If

    If CBRest.CheckState = System.Windows.Forms.CheckState.Unchecked Then
      Exercise.Rest = 0
      Exercise.Rest_Code = 0
      Exercise.Rest_Units = ""
    Else
      Exercise.Rest = EnRest.Text
      ' Rest, Hold and Rate all look up their units in the same DsTime recordset, so each one
      ' rewinds it before scanning.
      DsTime.MoveFirst()
      Do Until CmRest.Text = DsTime.Fields("Description").Value
        DsTime.MoveNext()
      Loop
      Exercise.Rest_Code = DsTime.Fields("Code").Value
      Exercise.Rest_Units = CmRest.Text
    End If

    If CBHold.CheckState = System.Windows.Forms.CheckState.Unchecked Then
      Exercise.Hold = 0
      Exercise.Hold_Code = 0
      Exercise.Hold_Units = ""
    Else
      Exercise.Hold = CInt(EnHold.Text)
      DsTime.MoveFirst()
      Do Until CmHold.Text = DsTime.Fields("Description").Value
        DsTime.MoveNext()
      Loop
      Exercise.Hold_Code = DsTime.Fields("Code").Value
      Exercise.Hold_Units = CmHold.Text
    End If

    If CBRate.CheckState = System.Windows.Forms.CheckState.Unchecked Then
      Exercise.RateVal = 0
      Exercise.Rate2 = 0
      Exercise.Rate_Code = 0
      Exercise.Rate_Units = ""
    Else
      Exercise.RateVal = EnRate.Text
      Exercise.Rate2 = EnRate2.Text
      DsTime.MoveFirst()
      Do Until CmRate.Text = DsTime.Fields("Description").Value
        DsTime.MoveNext()
      Loop
      Exercise.Rate_Code = DsTime.Fields("Code").Value
      Exercise.Rate_Units = CmRate.Text
    End If
    ' A protocol exercise is always written. Otherwise the pyramid warning is shown, but the save
    ' still goes ahead when Save is True.
    If IsProtocol = True Then
      Exercise.SaveToProtocolDB()
    Else
      If Exercise.HasPyramids = True Then
        MsgBox("Unable to save Exercise Pyramids. Pyramids may only be created at the time of printing.", MsgBoxStyle.OkOnly, Security.Title)
      End If
      If Save = True Then Exercise.SaveToDB()
    End If
    ' Taking a snapshot of the texts and clearing Changed stops the Closing handler from prompting
    ' again for edits that are already saved.
    ExerciseText = EnText.Text
    SpecialText = EnSpecial.Text
    Changed = False
  End Sub
  ''' <summary>
  ''' Shift is the modifier bitmask (1 Shift, 2 Ctrl, 4 Alt), so values below 4 mean Alt is not
  ''' held. Shift = 5 is Alt+Shift and produces the capital letter. Each KeyCode is tested against
  ''' both its upper and lower ASCII codes.
  ''' </summary>
  Sub SpanishKeys(ByRef KeyCode As Short, ByRef Shift As Short)
    Dim Ayt As System.Windows.Forms.TextBox
    Dim SelX As Short
    Dim StrVar As String
    StrVar = ActiveControl.Text
    ' Assigning ActiveControl to a TextBox variable requires the focused control to be a TextBox.
    Ayt = ActiveControl
    If Shift < 4 Then
      'Nevmindski
    Else
      ' The caret is saved first because replacing Text resets the selection. For example, with
      ' "ma" and the caret at 2, Alt+N inserts Chr(241), giving "mañ", and the caret moves to 3.
      SelX = Ayt.SelectionStart
      If KeyCode = 97 Or KeyCode = 65 Then 'A/a
        If Shift = 5 Then
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(193))
        Else
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(225))
        End If
      ElseIf KeyCode = 69 Or KeyCode = 101 Then 'E/e
        If Shift = 5 Then
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(201))
        Else
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(233))
        End If
      ElseIf KeyCode = 73 Or KeyCode = 105 Then 'I/i
        If Shift = 5 Then
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(205))
        Else
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(237))
        End If
      ElseIf KeyCode = 79 Or KeyCode = 111 Then 'O/o
        If Shift = 5 Then
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(211))
        Else
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(243))
        End If
      ElseIf KeyCode = 85 Or KeyCode = 117 Then 'U/u
        If Shift = 5 Then
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(218))
        Else
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(250))
        End If
      ElseIf KeyCode = 89 Or KeyCode = 121 Then 'Y/y
        If Shift = 5 Then
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(221))
        Else
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(253))
        End If
      ElseIf KeyCode = 78 Or KeyCode = 110 Then 'N/n
        If Shift = 5 Then
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(209))
        Else
          StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(241))
        End If
      ElseIf KeyCode = 191 And Shift = 5 Then '¿
        StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(191))
      ElseIf KeyCode = 49 And Shift = 5 Then '¡
        StrVar = StrVar.Insert(Ayt.SelectionStart, Chr(161))
      Else
        'NevMind
        Exit Sub
      End If
      Ayt.Text = StrVar
      Ayt.SelectionStart = SelX + 1
      Ayt.SelectionLength = 0
    End If

  End Sub

  Private Sub FmView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    Dim Ctr As MsgBoxResult
    On Error GoTo ErrorTrap
    ' In the registry-flagged, non-MASTER office case for code "E", ForceSaveFlag only gives a
    ' warning with the choice to cancel. Otherwise the edits are copied into the object but not
    ' written.
    If Changed And (GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" AndAlso Exercise.Exercise_Code = "E" Then
      If ForceSaveFlag = True Then
        Ctr = MsgBox("Changes may not be saved to the original exercises.", MsgBoxStyle.OkCancel, Security.Title)
        If Ctr = MsgBoxResult.Cancel Then e.Cancel = True : Exit Sub
      Else
        ViewSave(False, False)
      End If
    ElseIf AddFlag And Changed Then
      ' When program "E" lacks module 14, the handler returns before the prompt and the form
      ' closes without any save.
      If Security.Program = "E" And Security.GetModule(14) = False Then Exit Sub
      Ctr = MsgBox("Exit without saving this exercise?", MsgBoxStyle.YesNo, Security.Title)
      If Ctr = MsgBoxResult.No Then e.Cancel = True : Exit Sub
    ElseIf Changed And ForceSaveFlag Then
      If Security.Program = "E" And Security.GetModule(14) = False Then Exit Sub
      If IsProtocol = True Then
        Ctr = MsgBox("Changes have been made to this exercise.  Do you wish to save them for this protocol?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, Security.Title)
      Else
        Ctr = MsgBox("Changes have been made to this exercise.  Do you wish to save them to disk?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, Security.Title)
      End If
      ' Cancel sets e.Cancel to keep the form open. No closes it without saving, and Yes writes
      ' the changes.
      If Ctr = MsgBoxResult.Cancel Then e.Cancel = True : Exit Sub
      If Ctr = MsgBoxResult.Yes Then
        ViewSave(False, True)
      End If
    ElseIf Changed = 0 Then
    Else
      ' This is reached when Changed is set but neither AddFlag nor ForceSaveFlag applies: the
      ' edits go into Exercise in memory only.
      ViewSave(False, False)
    End If
    Exit Sub
ErrorTrap:
    ' Error 91 (object not set) resumes at the next statement. Any other error is reported, and
    ' the close continues.
    If Err.Number = 91 Then Resume Next 'Ignore error message
    MsgBox("Error Closing FMView.  Error - " & Str(Err.Number) & ": " & ErrorToString, MsgBoxStyle.OkOnly, Security.Title)
    Exit Sub
  End Sub


  ''' <summary>
  ''' Both TextChanged and ValueChanged are handled, so typing in the box marks the form changed as
  ''' well as using the spinner.
  ''' </summary>
  Private Sub EnSets_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnSets.TextChanged, EnSets.ValueChanged
    Changed = True 'Text Changed
  End Sub
  Private Sub EnRepetitions_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnRepetitions.ValueChanged, EnRepetitions.TextChanged
    Changed = True
  End Sub
  Private Sub EnRate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnRate.ValueChanged, EnRate.TextChanged
    Changed = True
  End Sub
  Private Sub EnRate2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnRate2.ValueChanged, EnRate2.TextChanged
    Changed = True
  End Sub
  Private Sub EnHold_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnHold.ValueChanged, EnHold.TextChanged
    Changed = True
  End Sub
  Private Sub EnRest_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnRest.ValueChanged, EnRest.TextChanged
    Changed = True
  End Sub

  Private Sub PBPyramids_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBPyramids.Click
    ' Pyramids are refused for new, force-saved or protocol exercises.
    If AddFlag Or ForceSaveFlag Or IsProtocol Then
      MsgBox("Pyramids may only be added to exercises at the time of printing.", MsgBoxStyle.OkOnly, Security.Title)
    Else
      Dim Pyramids As New FmPyramids
      ' The dialog edits its own Exercise reference, which is read back after it closes, before
      ' the controls are refreshed.
      Pyramids.Exercise = Exercise
      Pyramids.ShowDialog()
      Exercise = Pyramids.Exercise
      Pyramids.Dispose()
      HasPyramids()
    End If
  End Sub
  ''' <summary>
  ''' This switches the controls according to Exercise.HasPyramids. "Pyr" with EnUse disabled goes
  ''' with ViewSave skipping EnUse when pyramids exist.
  ''' </summary>
  Private Sub HasPyramids()
    If Exercise.HasPyramids = True Then
      EnSets.Visible = False
      LPyramids1.Visible = True
      EnRepetitions.Visible = False
      LPyramids2.Visible = True
      EnUse.Text = "Pyr"
      EnUse.Enabled = False
    Else
      EnSets.Visible = True
      LPyramids1.Visible = False
      EnRepetitions.Visible = True
      LPyramids2.Visible = False
      ' Restores the stored weight into EnUse, replacing the "Pyr" placeholder.
      EnUse.Text = Exercise.Weight
      EnUse.Enabled = True
    End If
  End Sub

  Private Sub PBRemovePyramids_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBRemovePyramids.Click
    If Exercise.HasPyramids = False Then
      MsgBox("No Pyramids have been associated with the exercise.", MsgBoxStyle.OkOnly, Security.Title)
    Else
      ' Clears the pyramids and then refreshes the controls from Exercise.HasPyramids.
      Exercise.Pyramids = Nothing
      HasPyramids()
    End If
  End Sub

  Private Sub ExPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExPicture.Click
  End Sub
End Class
