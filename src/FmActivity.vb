' Form that lists audit activity between two dates and prints or previews an activity report for
' the same range. On load the range is set to the current month. If the Kindred or Physio setting
' is on, the user is asked for an id to filter by. Every change to either date reloads the list,
' and the print and view buttons pass the dates and id through CRptSettings.
Option Strict Off
Option Explicit On

Public Class FmActivity
    Public UserId As String = ""

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub FmActivity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Subtracting the day of the month minus one gives the first of the month at the current
        ' time. For example, on the 17th the offset is -17+1 = -16, which lands on day 1.
        Me.EnStart.Value = DateAdd(DateInterval.Day, DatePart(DateInterval.Day, Now) * -1 + 1, Now)
        Me.EnEnd.Value = Now

        If GetReg("Kindred", "False") = "True" Then
            UserId = InputBox("Please enter the user id or facility number to see.", "User id", "")
        ElseIf GetReg("Physio", "False") = "True" Then
            UserId = InputBox("Please enter the user id or facility code to see.", "User id", "")
        End If
        ' The list is reloaded here so that it uses the id just entered.
        If UserId <> "" Then EnEndStart_ValueChanged(Me, EventArgs.Empty)

    End Sub

    Private Sub PBPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPrint.Click
        Dim repA As New rptActivity
        Dim setting As New CRptSettings

        setting.StartDate = EnStart.Text
        setting.EndDate = EnEnd.Text
        setting.UserId = UserId
        repA.rptSettings = setting

        repA.Run()
        repA.Document.Name = ""
        repA.Document.Print(True, False)

    End Sub

    Private Sub PBView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBView.Click
        Dim FmPrint As New FmPreview
        Dim RptSettings As New CRptSettings

        RptSettings.StartDate = EnStart.Text
        RptSettings.EndDate = EnEnd.Text
        RptSettings.UserId = UserId
        RptSettings.rptActivity = True
        FmPrint.RptSettings = RptSettings
        ' ShowDialog blocks until the preview closes, so the preview is disposed only after use.
        FmPrint.ShowDialog(Me)
        FmPrint.Dispose()
    End Sub

    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "activity_log.htm")
    End Sub

    Private Sub EnEndStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnEnd.ValueChanged, EnStart.ValueChanged

        If (GetReg("Kindred", "False") = "True") Or (GetReg("Physio", "False") = "True") Then
            ' A numeric entry goes in the last argument as a facility filter, and anything else
            ' goes in the user argument.
            If IsNumber(UserId) Then
                Audit.GetList(LBActivity, Me.EnStart.Text, Me.EnEnd.Text, "", UserId)
            Else
                Audit.GetList(LBActivity, Me.EnStart.Text, Me.EnEnd.Text, UserId, "")
            End If
        Else
            ' Without either setting, UserId is never prompted for, so the list is unfiltered.
            Audit.GetList(LBActivity, Me.EnStart.Text, Me.EnEnd.Text, "", "")
        End If
    End Sub

End Class
