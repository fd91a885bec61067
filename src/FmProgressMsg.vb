Option Strict Off
Option Explicit On

''' <summary>
''' Modeless "please wait" window. Callers set Msg, then Show and Refresh it before slow work
''' (closing, backing up, converting data) and Close it afterwards.
''' </summary>
Friend Class FmProgressMsg

    Public Property Msg() As String
        Get
            Return LMsg.Text
        End Get
        Set(ByVal Value As String)
            LMsg.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Callers Refresh the window and go straight on with their work, so the pending painting is
    ''' done here (under Mono the window and its message only reach the screen that way).
    ''' </summary>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
        Application.DoEvents()
    End Sub

    Private Sub FmProgressMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Security.Title
    End Sub
End Class
