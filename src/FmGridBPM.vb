''' <summary>
''' Dialog that works out a target heart rate from an age and a chosen percentage, leaving text such
''' as "144 BPM" in Answer for the caller to read after the form closes. On load, a non-empty
''' ClientName pre-fills the age from that client's DOB. OK checks the age and, for the custom
''' option, the custom percentage before computing. Cancel closes without setting Answer.
''' </summary>
Public Class FmGridBPM

    Public Answer As String
    Public ClientName As String = ""

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Help.ShowHelp(Me, HelpPath, "Specify_a_Password_for_a_User.htm")

    End Sub

    ''' <summary>
    ''' Counts calendar years between the dates, then subtracts one if this year's birthday is still
    ''' ahead; e.g. born 15 June 1990, checked 1 March 2024, DateDiff gives 34 and the result is 33.
    ''' </summary>
    Private Function Age(ByVal BDate As Date) As Integer

        ' Subtract year birthdate
        Age = DateDiff("yyyy", BDate, Now)
        If Now < DateSerial(Year(Now), Month(BDate), Microsoft.VisualBasic.Day(BDate)) Then Age = Age - 1

    End Function

    Private Sub PBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOk.Click

        Dim HRMax As Integer
        Dim Percentage As Double

        ' Is age correct
        If Not IsNumber(EnAge.Text) Then
            MsgBox("Age must be a valid number between 1 and 150", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' Is age correct
        If CInt(EnAge.Text) < 1 Or CInt(EnAge.Text) > 150 Then
            MsgBox("Age must be a valid number between 1 and 150", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' Is it custom
        If RBCustom.Checked Then
            If Not IsNumber(EnCustom.Text) Then
                MsgBox("A valid number between 0 and 200 must be entered.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If
            If CInt(EnCustom.Text) < 0 Or CInt(EnCustom.Text) > 200 Then
                MsgBox("A valid number between 0 and 200 must be entered.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If
        End If

        ' Calculate the maximum heart rate
        HRMax = 220 - CInt(EnAge.Text)

        ' What percentage
        If RB70.Checked Then
            Percentage = 0.7
        ElseIf RB80.Checked Then
            Percentage = 0.8
        ElseIf RB90.Checked Then
            Percentage = 0.9
        Else
            ' Reached when none of the fixed options is checked; the custom text was range-checked
            ' above, so 75 becomes 0.75 and age 40 gives (220-40)*0.75 = 135 BPM.
            Percentage = EnCustom.Text * 0.01
        End If

        ' Calculate the result
        Answer = Math.Round(HRMax * Percentage, 0) & " BPM"
        ' Answer is set before closing so the caller can read it afterwards.
        Me.Close()

    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click

        ' Answer keeps whatever value it already had.
        Me.Close()

    End Sub

    Private Sub FmGridBPM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim RsTemp As New CADORecordset
        Dim Stemp As String

        ' Load age for workout grid
        If Len(ClientName) > 0 Then
            ' Single quotes in the name are doubled so it stays inside the SQL string literal.
            Stemp = "Select DOB, Gender from Client where Name = '" & Replace(ClientName, "'", "''") & "'"
            RsTemp.Open(Stemp, DB, , False)
            If Not RsTemp.EOF Then
                ' With no matching row or a non-date DOB, EnAge keeps its current text.
                If IsDate(RsTemp.Fields("DOB").value) Then EnAge.Text = Age(RsTemp.Fields("DOB").Value)
            End If
            RsTemp.Close()
        End If

    End Sub

    Private Sub RBCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCustom.CheckedChanged

        ' The custom box is editable only while the custom option is selected.
        If RBCustom.Checked Then
            EnCustom.Enabled = True
        Else
            EnCustom.Enabled = False
        End If

    End Sub
End Class
