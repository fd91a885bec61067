' Shows Msg beside a progress bar that Timer1 advances one step per tick, closing the form once
' the bar reaches TCount. Msg and TCount must be set before Load copies them into the controls.
Option Strict Off
Option Explicit On

Public Class FmTimerMsg
    Public Msg As String
    Public TCount As Short
    Public CancelFlag As Boolean = False

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub FmTimerMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Selvotro.Security.Title
        LMsg.Text = Msg
        PBar.Value = 0
        PBar.Maximum = TCount
        Application.DoEvents()
    End Sub

    Private Sub PBCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        ' CancelFlag stays False when the timer closes the form, which tells a cancel apart from a
        ' timed close.
        CancelFlag = True
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        PBar.Value += 1
        If PBar.Value = PBar.Maximum Then
            Timer1.Stop()
            Me.Close()
        End If
    End Sub
End Class
