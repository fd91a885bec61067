''' <summary>
''' Builds a two-letter picture layout code in Orientation from the radio buttons when OK is
''' pressed, and clears it on Cancel; either button then closes the form.
''' </summary>
Friend Class FMPicSiz
	Inherits System.Windows.Forms.Form
	
	Dim Orientation As String
	
	
	Private Sub FMPicSiz_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' With these defaults, pressing OK without changes yields "SN".
		RBNoStretch.Checked = True
		RBSquare.Checked = True
	End Sub
	
	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		' An empty code marks the dialog as cancelled.
		Orientation = ""
		Me.Close()
		
	End Sub
	
	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
		Help.ShowHelp(Me, HelpPath, "exercise_picturesize.htm")
	End Sub
	
	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
		
		If RBSquare.Checked = True Then
			Orientation = "S"
		ElseIf RBVertical.Checked = True Then 
			Orientation = "V"
		Else 
			Orientation = "H"
		End If
		
		' The second letter is S when stretching, otherwise N.
		If RBStretch.Checked = True Then
			Orientation = Orientation & "S"
		Else 
			Orientation = Orientation & "N"
		End If
		
		Me.Close()
	End Sub
End Class
