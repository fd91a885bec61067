Option Strict Off
Option Explicit On

''' <summary>
''' Downloads Source (a URL) to Target (a file path) while showing its progress. The caller
''' sets both before ShowDialog; the dialog closes itself when the download ends, with OK when it
''' completed.
''' </summary>
Friend Class FmDownloadProgress
    Public Source As String = ""
    Public Target As String = ""
    Private WithEvents WC As New System.Net.WebClient

    Private Sub FmDownloadProgress_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        WC.DownloadFileAsync(New Uri(Source), Target)
    End Sub

    Private Sub WC_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WC.DownloadProgressChanged
        PBar.Value = e.ProgressPercentage
        LStatus.Text = "Downloading the update. " & e.BytesReceived \ 1024 & " KB"
        If e.TotalBytesToReceive > 0 Then LStatus.Text = LStatus.Text & " of " & e.TotalBytesToReceive \ 1024 & " KB"
    End Sub

    Private Sub WC_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WC.DownloadFileCompleted
        ' A cancelled download closes without a message; a failed one says why.
        If Not e.Cancelled And e.Error IsNot Nothing Then
            MsgBox("Unable to download the update. " & e.Error.Message, MsgBoxStyle.OkOnly, Security.Title)
        End If
        If Not e.Cancelled And e.Error Is Nothing Then Me.DialogResult = DialogResult.OK
        WC.Dispose()
        Me.Close()
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing while the download runs stops it; the dialog closes once it has stopped.
    ''' </summary>
    Private Sub FmDownloadProgress_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If WC.IsBusy Then
            WC.CancelAsync()
            e.Cancel = True
        End If
    End Sub
End Class
