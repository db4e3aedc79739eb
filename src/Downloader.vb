''' <summary>
''' One row of the Downloads tab: downloads a link to a file with its progress in a pBar, and can be
''' cancelled while it runs. Once it ends, its Name holds "Remove!" so that "Clear all" removes it.
''' </summary>
Public Class Downloader
    Private WithEvents Client As New Net.WebClient
    Private Ended As Boolean

    ''' <summary>
    ''' Starts downloading Link to FileName in the background; the row is named after the video ID.
    ''' </summary>
    Public Sub Download(ByVal Link As String, ByVal FileName As String, ByVal ID As String)
        Me.Name = ID
        lblFileName.Text = FileName.Substring(FileName.LastIndexOf("\") + 1)
        Client.DownloadFileAsync(New Uri(Link), FileName)
    End Sub

    Private Sub Client_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles Client.DownloadProgressChanged
        PBar1.Text = e.ProgressPercentage & "%"
        PBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub Client_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles Client.DownloadFileCompleted
        If e.Cancelled Then
            PBar1.Text = "Cancelled"
        ElseIf e.Error IsNot Nothing Then
            PBar1.Text = e.Error.Message
        Else
            PBar1.Text = "Completed"
        End If
        PBar1.Invalidate()
        btnCancel.Image = My.Resources.Close
        Me.Name &= "Remove!"
        Ended = True
    End Sub

    ''' <summary>
    ''' Cancels the download while it runs; once it ended, removes this row.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Ended Then
            Parent.Controls.Remove(Me)
            Dispose()
        Else
            Client.CancelAsync()
        End If
    End Sub
End Class
