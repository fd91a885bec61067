''' <summary>
''' Shows a small message dialog whose text, title and buttons depend on the one-letter code in
''' wMsg, which the caller must set before the form loads. Load fills the label for that code; for
''' code S it instead shows the tips browser, where the Next and Previous buttons both call GetTip
''' against a tips table. GetTip reads and rewrites a CurrentID column that marks the tip to show
''' next, so that position lasts between runs. On OK, a checked box saves a registry setting chosen
''' by the code, and any error during Load shows the error and ends the whole application.
''' </summary>
Friend Class FmWMsg
	Inherits System.Windows.Forms.Form
	Public wMsg As String
	Private Sub FmWMsg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0

        PBNext.Visible = False
        PBPrev.Visible = False
        LLink.Visible = False

		' A code matching none of these branches leaves the label and buttons as designed.
		If wMsg = "P" Then
			LDescription.Text = "The user is cautioned that he or she is solely responsible for user supplied materials. The user should exercise caution to avoid copying or otherwise misusing any third party copyrights or other intellectual property. Example Software, Inc. assumes no responsibility for user supplied materials. If you are interested in having Example Software draw the picture for you please contact us at (800) 555-0100.  We are always happy to add new exercises for our customers."
        ElseIf wMsg = "A" Then
            LLink.Visible = True
            LDescription.Visible = False
            LLink.Text = "More Exercises and Content available at http://www.exercise.example. Purchase online and receive an activation code that will allow you to start using your additional content immediately. When purchasing your serial number is: " & MODULE11.Security.SerialNumber & "."
            ' Only the given span of the label text is clickable; the rest reads as plain text.
            LLink.LinkArea = New System.Windows.Forms.LinkArea(40, 27)
        ElseIf wMsg = "C" Then
			LDescription.Text = "Some exercises do not have alternate/color images. If an alternate/color image does not exist the black and white line drawing will be used."
		ElseIf wMsg = "E" Then 
			LDescription.Text = "By adding your own exercise the artwork will not be consistent. If you are interested in having Example Software draw the picture and add the exercise for you, please contact us at (800) 555-0100.  We are always happy to add new exercises for our customers."
		ElseIf wMsg = "T" Then 
			LDescription.Text = "If you add artwork to your education topic it will not be consistent.  If you are interested in having Example Software add the topic for you please contact us at (800) 555-0100.  We are always happy to add new education topics for our customers."
		ElseIf wMsg = "I" Then 
			LDescription.Text = "Hint: To move or resize a picture hold down the ALT key and then click on the picture holding down the mouse button."
		ElseIf wMsg = "S" Then 
			PBNext.Visible = True
			PBPrev.Visible = True
			' Tips mode shows the next tip at once, moving the stored position forward as Next
			' does.
			GetTip((True))
			CBNoMsg.Text = "Do not show tips at start"
			Me.Text = Security.Title & " Tips"
		ElseIf wMsg = "R" Then 
			LDescription.Text = "Your current screen resolution is 800 x 600. While " & Security.Title & " works just fine at this resolution it will display more exercies during the searches if you increase your screen resolution to 1024 x 768 or higher. We recommend increasing your resolution. To change the resolution right mouse click on an empty spot on the desktop, select properties, and then select the settings tab. Change the resolution on the tab."
		ElseIf wMsg = "H" Then 
			LDescription.Text = "There are many ways to learn about all of the features of " & Security.Title & ". Please see the Video Tutorials. They can be found at the top of the screen next to the Help Menu. Each tutorial will take less than 5 minutes." & vbNewLine & vbNewLine & "Also see the Getting Started Guide under the Help Menu for a quick way to see the basic features. In less than 10 minutes the Getting Start Guide can get you going." & vbNewLine & vbNewLine & "For a complete reference on " & Security.Title & " please see the Online Help and the Manual under Help. Also remember additional help is always availabe at Support@exercise.example."
			CBNoMsg.Text = "Do Not Show this Message for 14 days"
			Me.Text = "Learn More about " & Security.Title
        End If
		Exit Sub
L0:
        MsgBox("Error: " & Err.Number & " - " & ErrorToString())
		End
	End Sub
	Private Sub PBNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBNext.Click
		GetTip((True))
	End Sub
	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
		' Nothing is saved unless the box is ticked, so the message appears again next time.
		If CBNoMsg.Checked = True Then 
			If wMsg = "S" Then 
				Call SetReg("Tool", "False")
			ElseIf wMsg = "H" Then 
				' Stores the date 14 days from now rather than a flag, matching the checkbox
				' caption set in Load.
				Call SetReg("HelpTip", DateAdd("d", 14, Now))
			Else
				' Other codes get their own key, such as PNoMessage for code P.
				Call SetReg(wMsg & "NoMessage", "True")
			End If
		End If
		Me.Close()
	End Sub
	Public Sub GetTip(ByRef TNext As Boolean)

		Dim i As Short
		Dim RS As New CADORecordset
		Dim SQL As String
		
		' The expert program keeps its tips in a separate table with the same columns.
		If Security.Program = "E" Then 
			SQL = "Select Description, ID, CurrentID from Expert_Tips order by ID"
		Else
			SQL = "Select Description, ID, CurrentID from Tips order by ID"
		End If
		RS.Open(SQL, DB, "", False)
		
		' Find the row marked current, where CurrentID is not zero. On reaching the end, or after
		' more than RecordCount moves, with no match, start from the first tip.
		i = 0
		Do While RS.Fields("CurrentID").Value = 0
			RS.MoveNext()
			i = i + 1
			If RS.EOF = True OrElse i > RS.RecordCount Then
				RS.MoveFirst()
				Exit Do
			End If
		Loop
		
		' Going forward needs no move, since the marked row is the tip to show.
		If TNext = True Then
		Else
			' Going back takes two steps, wrapping from the first row to the last. With tips 1 to
			' 5 and tip 3 just shown, the mark sits on 4, so this lands on 2.
			For i = 0 To 1
				RS.MovePrevious()
				If RS.BOF = True Then RS.MoveLast()
			Next i
		End If
		
		LDescription.Text = RS.Fields(0).Value
		' The row after the shown tip, wrapping to the first, becomes the new mark, so the mark
		' always points one past what is on screen.
		RS.MoveNext()
		If RS.EOF = True Then RS.MoveFirst()
		
		If Security.Program = "E" Then 
			' All marks are cleared before the new one is set, so at most one row is marked;
			' swapping these steps would clear the new mark too.
			DC.Execute("Update Expert_Tips set CurrentID = 0")
			DC.Execute("Update Expert_Tips set CurrentID = -1 where id = " & RS.Fields("ID").Value)
		Else
			DC.Execute("Update Tips set CurrentID = 0")
			DC.Execute("Update Tips set CurrentID = -1 where id = " & RS.Fields("ID").Value)
		End If
		
        RS.Close()
    End Sub

	Private Sub PBPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPrev.Click
        GetTip((False))
	End Sub
    Private Sub LLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLink.LinkClicked
        Process.Start("http://www.exercise.example/ExpertList.htm")
        ' Marking the link visited changes its colour after the browser opens.
        LLink.LinkVisited = True
    End Sub
End Class
