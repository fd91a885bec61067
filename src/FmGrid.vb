' Prompts for one value to apply to all exercises. The caller sets Grid to a field code before
' showing the form. Load then builds the caption and shows either the number box or a drop-down
' filled from a record set, and OK writes the chosen text back into Grid. CancelFlag is set True
' on load and cleared only by a validated OK, so any other way of closing leaves it True. Pressing
' Enter in either input runs the OK handler directly.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class FmGrid
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' On entry this holds the field code, "1" to "13". After a successful OK it holds the entered
	''' or selected text instead, so callers must check CancelFlag before using it.
	''' </summary>
	Public Grid As String
	
	''' <summary>
	''' The False initializer is overwritten on Load, so callers see False only after OK passes
	''' validation.
	''' </summary>
	Public CancelFlag As Boolean = False
	
	
	Private Sub CmDrop_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CmDrop.KeyPress
		' Key code 13 is Enter, which submits the form just as clicking OK does.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            PBOk_Click(PBOk, New System.EventArgs())
        End If
		' A zero key code is marked handled so the box does not process it.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
        End If
	End Sub
	
	Private Sub EnNum_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles EnNum.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            PBOk_Click(PBOk, New System.EventArgs())
        End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
        End If
	End Sub
	
	Private Sub FmGrid_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim LanguageCode As Object = Nothing
		LCaption.Text = "Please enter the "

        ' Each case adds the field name to the caption and shows exactly one input. A code not
        ' listed adds no name, giving "Please enter the for all exercises:", and shows no input
        ' here.
        Select Case Grid
            Case "1"
                LCaption.Text = LCaption.Text & "Sets "
                EnNum.Visible = True
                EnNum.Focus()
            Case "2"
                LCaption.Text = LCaption.Text & "Repetitions "
                EnNum.Visible = True
                EnNum.Focus()
            Case "3"
                LCaption.Text = LCaption.Text & "Repetition Units "
                CmDrop.Visible = True

                ' The record set is rewound first so every row is scanned even if an earlier pass
                ' left it at EOF. Only rows whose LanguageCode matches are added, each by its
                ' Description.
                DsRep.MoveFirst()
                Do While Not DsRep.EOF
                    If DsRep.Fields("LanguageCode").Value = LanguageCode Then
                        CmDrop.Items.Add(DsRep.Fields("Description").Value)
                    End If

                    DsRep.MoveNext()
                Loop
                CmDrop.Focus()
            Case "4"
                LCaption.Text = LCaption.Text & "Repetition Frequency "
                CmDrop.Visible = True

                DsTimes.MoveFirst()
                Do While Not DsTimes.EOF
                    If DsTimes.Fields("LanguageCode").Value = LanguageCode Then
                        CmDrop.Items.Add(DsTimes.Fields("Description").Value)
                    End If

                    DsTimes.MoveNext()
                Loop
                CmDrop.Focus()
            Case "9"
                LCaption.Text = LCaption.Text & "Hold Amount "
                EnNum.Visible = True
                EnNum.Focus()
            Case "10"
                LCaption.Text = LCaption.Text & "Hold Units "
                CmDrop.Visible = True

                ' Codes "10", "8" and "13" all read DsTime, so they offer the same unit list.
                DsTime.MoveFirst()
                Do While Not DsTime.EOF
                    If DsTime.Fields("LanguageCode").Value = LanguageCode Then
                        CmDrop.Items.Add(DsTime.Fields("Description").Value)
                    End If

                    DsTime.MoveNext()
                Loop
                CmDrop.Focus()
            Case "7"
                LCaption.Text = LCaption.Text & "Rest "
                EnNum.Visible = True
                EnNum.Focus()
            Case "8"
                LCaption.Text = LCaption.Text & "Rest Units "
                CmDrop.Visible = True

                DsTime.MoveFirst()
                Do While Not DsTime.EOF
                    If DsTime.Fields("LanguageCode").Value = LanguageCode Then
                        CmDrop.Items.Add(DsTime.Fields("Description").Value)
                    End If

                    DsTime.MoveNext()
                Loop
                CmDrop.Focus()
            Case "5"
                LCaption.Text = LCaption.Text & "Weight "
                EnNum.Visible = True
                ' The weight box takes the drop-down's width and left position.
                EnNum.Width = CmDrop.Width
                EnNum.Left = CmDrop.Left
                EnNum.Focus()
            Case "6"
                LCaption.Text = LCaption.Text & "Weight Units "
                CmDrop.Visible = True

                DsWeight.MoveFirst()
                Do While Not DsWeight.EOF
                    If DsWeight.Fields("LanguageCode").Value = LanguageCode Then
                        CmDrop.Items.Add(DsWeight.Fields("Description").Value)
                    End If

                    DsWeight.MoveNext()
                Loop
                CmDrop.Focus()
            Case "11"
                LCaption.Text = LCaption.Text & "Rate "
                EnNum.Visible = True
                EnNum.Focus()
            Case "12"
                LCaption.Text = LCaption.Text & "Rate Frequency "
                EnNum.Visible = True
                EnNum.Focus()
            Case "13"
                LCaption.Text = LCaption.Text & "Rate Units "
                CmDrop.Visible = True

                DsTime.MoveFirst()
                Do While Not DsTime.EOF
                    If DsTime.Fields("LanguageCode").Value = LanguageCode Then
                        CmDrop.Items.Add(DsTime.Fields("Description").Value)
                    End If

                    DsTime.MoveNext()
                Loop
                CmDrop.Focus()
        End Select

		' Set here so that closing any way other than a validated OK reports cancellation.
		CancelFlag = True

		' For example, code "2" gives "Please enter the Repetitions for all exercises:".
		LCaption.Text = LCaption.Text & "for all exercises:"
	End Sub
	
	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		' CancelFlag stays True and Grid still holds the incoming code.
		Me.Close()
	End Sub
	
	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
		' Validation follows the visible control. A visible drop-down needs non-blank text. If
		' EnNum is hidden, its text must be non-blank. Otherwise EnNum must pass IsNumeric, so
		' "12" or "1.5" are accepted, while "" or "abc" bring up a message and keep the form open.
		If CmDrop.Visible = True Then
	       If Len(Trim(CmDrop.Text)) = 0 Then
                MsgBox("Please enter a valid value.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            Else
                Grid = CmDrop.Text
            End If
        ElseIf EnNum.Visible = False Then
            If Len(Trim(EnNum.Text)) < 1 Then
                MsgBox("Please enter a valid value.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            Else
                Grid = EnNum.Text
            End If
        Else
            If Not IsNumeric(EnNum.Text) Then
                MsgBox("Please enter a valid value.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            Else
                Grid = EnNum.Text
            End If
        End If

		' Cleared only after Grid has taken the new value.
		CancelFlag = False
		Me.Close()
	End Sub
End Class
