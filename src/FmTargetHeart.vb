''' <summary>
''' Computes a target exercise heart rate for a client and produces a sentence describing it. On
''' load, if ClientName is set, the client's DOB is looked up and turned into an age, and the
''' calculation runs at once. Otherwise the user types an age. The calculation takes a maximum rate
''' of 220 minus the age and scales it by the chosen percentage. The caller sets ClientName before
''' showing the form and reads CommentText afterwards; CommentText stays empty unless OK is pressed
''' with a filled comment.
''' </summary>
Public Class FmTargetHeart

    Public ClientName As String = ""
    Public CommentText As String = ""
    Public ClientId As Integer = 0
    Private Function Age(ByVal BDate As Date) As Integer
        ' DateDiff counts calendar-year boundaries only, so a birth date of 15 Dec 1980 gives 40
        ' on 10 Mar 2020, and the check below brings that down to 39.
        Dim i As Integer = DateDiff("yyyy", BDate, Now)
        ' Age is adjusted by 1 year if bdate this year comes after now in calendar
        If Now < DateSerial(Year(Now), Month(BDate), Microsoft.VisualBasic.Day(BDate)) Then
            i = i - 1
        End If
        Age = i
    End Function

    Private Sub FmTargetHeart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CClientBox As New CADORecordset
        If Len(ClientName) > 0 Then
            ' Quotes in the name are doubled so the name stays inside the SQL literal; only the
            ' first matching row is read.
            Dim SSQL As String = "Select DOB, Gender from Client where Name = '" & Replace(ClientName, "'", "''") & "'"
            CClientBox.Open(SSQL, DB, "", False)
            ' If no row matches or the DOB is not a date, the age box is left blank and no
            ' calculation runs.
            If CClientBox.EOF = False Then
                If IsDate(CClientBox.Fields("DOB").value) Then
                    EnAge.Text = Age(CClientBox.Fields("DOB").Value)
                    ' Runs the calculation with whichever percentage option is already selected,
                    ' so its validation messages can appear on load.
                    PBCalc_Click(Me, Nothing)
                End If
            End If
            CClientBox.Close()
        End If
    End Sub

    Private Sub PBCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCalc.Click
        Dim TRatio As Double
        If IsNumber(EnAge.Text) = False Then
            MsgBox("Age must be a valid number between 1 and 150", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        ElseIf CInt(EnAge.Text) < 1 Or CInt(EnAge.Text) > 150 Then
            MsgBox("Age must be a valid number between 1 and 150", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If
        ' The custom percentage is only validated when that option is chosen.
        If RBCustom.Checked = True Then
            If IsNumber(EnCustom.Text) = False Then
                MsgBox("A valid number between 0 and 200 must be entered.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If
            If CInt(EnCustom.Text) < 0 Or CInt(EnCustom.Text) > 200 Then
                MsgBox("A valid number between 0 and 200 must be entered.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If
        End If
        ' For example, age 40 gives 180, and at 80% the target is 144.
        Dim i As Integer = 220 - CInt(EnAge.Text)
        LMax.Text = "Max Heart Rate: " & i & " BPM"
        If RB70.Checked = True Then
            TRatio = 0.7
        ElseIf RB80.Checked = True Then
            TRatio = 0.8
        ElseIf RB90.Checked = True Then
            TRatio = 0.9
        Else
            ' Custom text is coerced to a number, so 65 becomes 0.65.
            TRatio = EnCustom.Text * 0.01
        End If
        ' Math.Round rounds exact halves to the nearest even number.
        EnComment.Text = "While exercising maintain a heart rate of " & Math.Round(i * TRatio, 0) & " beats per minute."
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()

    End Sub

    Private Sub PBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOk.Click
        ' The comment box is filled by the calculation.
        If Len(EnComment.Text) = 0 Then
            MsgBox("You must calculate the heart rate. To cancel without adding heart rate information click the cancel button.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        Else
            CommentText = EnComment.Text
            Me.Close()
        End If

    End Sub

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "target_heartrate.htm")

    End Sub

    Private Sub RBCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBCustom.CheckedChanged
        ' The custom box is editable only while the custom option is selected.
        If RBCustom.Checked = True Then
            EnCustom.Enabled = True
        Else
            EnCustom.Enabled = False
        End If

    End Sub

End Class
