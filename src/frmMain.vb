' A Windows Forms front end that lists a YouTube video's available download formats and starts
' downloads into a folder under My Documents. GenerateLinks takes a pasted watch or youtu.be URL,
' fetches the video's info from get_video_info, and splits its stream map into one row per format
' in videoInfo. GetInfo and GetExtension label each row from the itag value in its link. The
' Download Selected button reads a selected row back by column index and hands it to a new
' Downloader control placed in Stack. The remaining handlers clear rows from Stack, open the
' download folder, and move the form to and from the tray.
Imports System.Web
Imports System.Text.RegularExpressions
Imports System.Collections.Specialized

Public Class frmMain
    ''' <summary>
    ''' Ends with a backslash because file names are appended by plain concatenation when a download
    ''' starts; frmMain_Load creates the folder if it is missing.
    ''' </summary>
    Dim DownloadDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\YouTube Downloads\"
    Public Function GetExtension(ByVal link As String) As String
        ' Matches are substring tests anywhere in the link, and the first group that matches
        ' decides. A link with no known tag still gets ".Unknown", which becomes part of the saved
        ' file name.
        If link.Contains("itag=34") OrElse link.Contains("itag=35") OrElse link.Contains("itag=5") OrElse link.Contains("itag=6") OrElse link.Contains("itag=120") Then
            Return ".FLV"
        End If
        If link.Contains("itag=18") OrElse link.Contains("itag=22") OrElse link.Contains("itag=37") OrElse link.Contains("itag=38") OrElse link.Contains("itag=82") OrElse link.Contains("itag=83") OrElse link.Contains("itag=84") OrElse link.Contains("itag=85") Then
            Return ".MP4"
        End If
        If link.Contains("itag=13") OrElse link.Contains("itag=17") OrElse link.Contains("itag=36") Then
            Return ".3GP"
        End If
        If link.Contains("itag=43") OrElse link.Contains("itag=44") OrElse link.Contains("itag=45") OrElse link.Contains("itag=46") OrElse link.Contains("itag=100") OrElse link.Contains("itag=101") OrElse link.Contains("itag=102") Then
            Return ".WebM"
        End If
        Return ".Unknown"
    End Function

    Public Function GetInfo(ByVal link As String) As String
        ' The tests run in this fixed order and the first hit wins. The result becomes the first
        ' column of the row, and "Unknown" is returned when no tag matches.
        If link.Contains("itag=13") Then
            Return "3GP MPEG-4 Visual 0.5 AAC"
        End If

        If link.Contains("itag=17") Then
            Return "3GP 144p MPEG-4 Visual Simple 0.05 AAC 24k"
        End If

        If link.Contains("itag=36") Then
            Return "3GP 240p MPEG-4 Visual Simple 0.17 AAC 38k"
        End If

        If link.Contains("itag=5") Then

            Return "FLV 240p Sorenson H.263 0.25 MP3 64k"

        End If

        If link.Contains("itag=6") Then

            Return "FLV 270p Sorenson H.263 0.8 MP3 64k"
        End If

        If link.Contains("itag=34") Then
            Return "FLV 360p H.264 Main 0.5 AAC 128k"
        End If

        If link.Contains("itag=35") Then
            Return "FLV 480p H.264 Main 0.8-1 AAC 128k"
        End If
        If link.Contains("itag=120") Then

            Return "FLV 720p AVC Main@L3.1 2 AAC 128k"

        End If

        If link.Contains("itag=18") Then

            Return "MP4 360p H.264 Baseline 0.5 AAC 96k"

        End If

        If link.Contains("itag=22") Then
            Return "MP4 720p H.264 High 2-2.9 AAC 192k"
        End If

        If link.Contains("itag=37") Then

            Return "MP4 1080p H.264 High 3–4.3 AAC 192k"
        End If
        If link.Contains("itag=38") Then
            Return "MP4 3072p H.264 High 3.5-5 AAC 192k"
        End If

        If link.Contains("itag=82") Then

            Return "MP4 360p H.264 3D 0.5 AAC 96k"
        End If
        If link.Contains("itag=83") Then

            Return "MP4 240p H.264 3D 0.5 AAC 96k"
        End If
        If link.Contains("itag=84") Then

            Return "MP4 720p H.264 3D 2-2.9 AAC 152k"
        End If
        If link.Contains("itag=85") Then

            Return "MP4 520p H.264 3D 2-2.9 AAC 152k"
        End If
        If link.Contains("itag=43") Then

            Return "WebM 360p VP8 0.5 Vorbis 128k"
        End If
        If link.Contains("itag=44") Then

            Return "WebM 480p VP8 1 Vorbis 128k"
        End If
        If link.Contains("itag=45") Then

            Return "WebM 720p VP8 2 Vorbis 192k"
        End If
        If link.Contains("itag=46") Then

            Return "WebM 1080p VP8 Vorbis 192k"
        End If
        If link.Contains("itag=100") Then

            Return "WebM 360p VP8 3D Vorbis 128k"
        End If
        If link.Contains("itag=101") Then

            Return "WebM 360p VP8 3D Vorbis 192k"
        End If
        If link.Contains("itag=102") Then

            Return "WebM 720p VP8 3D Vorbis 192k"
        End If

        Return "Unknown"
    End Function


    Private Sub GenerateLinks(ByVal Url As String)
        Try

            videoInfo.Items.Clear()
            Dim videoID As String = HttpUtility.ParseQueryString(New Uri(Url).Query)("v")
            If String.IsNullOrEmpty(videoID) AndAlso Url.Contains("youtu.be/") Then
                videoID = New Uri(Url).AbsolutePath.Trim("/"c)
            End If
            ' Runs synchronously on the UI thread, so the form is unresponsive until the response
            ' arrives. The body is itself query-string encoded, which is why it is parsed the same
            ' way as a URL query.
            Dim video As NameValueCollection = HttpUtility.ParseQueryString(New Net.WebClient().DownloadString(String.Format( _
                "http://www.youtube.com/get_video_info?&video_id={0}&el=detailpage&ps=default&eurl=&gl=US&hl=en", _
                videoID)))
            Dim map As String = video("url_encoded_fmt_stream_map")

            ' In VB, comparing Nothing to String.Empty is True, so a response without the stream
            ' map also returns here and leaves the list empty.
            If map = String.Empty Then
                Return
            End If

            ' Each comma-separated entry is its own query string describing one format. Blank
            ' entries are skipped below.
            Dim formats As New List(Of String)(Regex.Split(map, ","))
            formats.ForEach(Sub(format As String)

                                If Not String.IsNullOrEmpty(format.Trim()) Then

                                    Dim innerContent As NameValueCollection = HttpUtility.ParseQueryString(format)
                                    Dim formatUrl As String = innerContent("url")
                                    ' The fallback host and the "sig" value, appended as
                                    ' "signature", go onto the stream URL. A missing value is
                                    ' appended as an empty parameter.
                                    formatUrl += String.Format("&fallback_host={0}&signature={1}", _
                                    innerContent("fallback_host"), innerContent("sig"))

                                    Dim title As String = video("title")
                                    ' Strips characters Windows forbids in file names, then turns
                                    ' slashes into dashes. For example, "A/B: Test?" becomes "A-B
                                    ' Test".
                                    title = Regex.Replace(title, "[:\*\?""\<\>\|]", String.Empty)
                                    title = title.Replace("\", "-").Replace("/", "-").Trim()

                                    If String.IsNullOrEmpty(title) Then title = videoID

                                    ' Decoded once here, and the decoded form is what GetInfo,
                                    ' GetExtension and the download all see.
                                    Dim link As String = HttpUtility.UrlDecode(formatUrl)

                                    ' Column order is fixed: info, link, file name, video ID.
                                    ' btnDownloadSelected_Click reads SubItems 1 to 3 by these
                                    ' positions, so both places must change together.
                                    Dim Info As New ListViewItem(GetInfo(link))
                                    Info.SubItems.Add(link)
                                    Info.SubItems.Add(title & GetExtension(link))
                                    Info.SubItems.Add(videoID)
                                    videoInfo.Items.Add(Info)
                                End If
                            End Sub)

        Catch ex As Exception
            ' Any failure, including one inside the ForEach, ends up here. The list may be left
            ' cleared or only partly filled.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, ex.Message)
        End Try
    End Sub

    Private Sub btnGenerateLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateLinks.Click

        ' Only a substring check. The real parsing and any failure happen in GenerateLinks.
        If txtURL.Text.Contains("youtube.com/") OrElse txtURL.Text.Contains("youtu.be/") Then
            GenerateLinks(txtURL.Text)
        Else
            MsgBox("Please enter a valid youtube video url!", MsgBoxStyle.Exclamation, "Invalid URL")
        End If
    End Sub

    Private Sub btnDownloadSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadSelected.Click
        ' Does nothing unless exactly one row is selected.
        If videoInfo.SelectedItems.Count = 1 Then
            Dim Link As String = videoInfo.SelectedItems(0).SubItems(1).Text
            Dim FileName As String = videoInfo.SelectedItems(0).SubItems(2).Text
            Dim VideoID As String = videoInfo.SelectedItems(0).SubItems(3).Text
            Dim Download As New Downloader

            Download.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            ' Sized to fit Stack's width less a margin and anchored so it stretches when the form
            ' is resized.
            Download.Width = Stack.Width - 30

            ' The path is DownloadDir plus the row's title and extension. Download is called
            ' before the control is added to Stack.
            Download.Download(Link, DownloadDir + FileName, VideoID)
            Stack.Controls.Add(Download)

        End If
    End Sub

    Private Sub txtURL_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtURL.MouseHover
        ' Hovering over the box replaces its text with the clipboard contents, but only when they
        ' look like a YouTube link.
        If Clipboard.GetText().Contains("youtube.com/") OrElse Clipboard.GetText().Contains("youtu.be/") Then
            txtURL.Text = Clipboard.GetText()
        End If
    End Sub

    Private Sub btnClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnClear.LinkClicked
        Dim i As Integer
        Dim row As Control
        ' Walks backwards because removing a control shifts the indices of the ones after it.
        For i = Stack.Controls.Count - 1 To 0 Step -1
            row = Stack.Controls(i)
            ' Only rows whose Name contains "Remove!" are taken out. They are disposed as well as
            ' removed, so their resources are released.
            If row.Name.Contains("Remove!") Then
                Stack.Controls.Remove(row)
                row.Dispose()
            End If
        Next
    End Sub

    Private Sub btnDownloads_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnDownloads.LinkClicked
        ' Opens the folder in the shell.
        System.Diagnostics.Process.Start(DownloadDir)
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If IO.Directory.Exists(DownloadDir) = False Then
            IO.Directory.CreateDirectory(DownloadDir)
        End If
    End Sub

    ''' <summary>
    ''' Anything other than Normal, including Maximized, takes the restore branch and comes back as
    ''' Normal.
    ''' </summary>
    Public Sub ShowHide()
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Minimized
            Me.Hide()
            MinimizeToTrayToolStripMenuItem.Text = "Show to Destop"
            ' The balloon is shown for 3000 ms after the form hides, since the tray icon is then
            ' the only visible part of the program.
            NotifyIcon1.ShowBalloonTip(3000, "YouTube Video Downloader", "Minimize to Tray", ToolTipIcon.Info)
        Else
            Me.Show()
            Me.WindowState = FormWindowState.Normal
            MinimizeToTrayToolStripMenuItem.Text = "Minimize to Tray"
        End If
    End Sub


    ''' <summary>
    ''' Only the left button toggles, so a right click just opens the tray menu.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = MouseButtons.Left Then ShowHide()
    End Sub

    Private Sub MinimizeToTrayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinimizeToTrayToolStripMenuItem.Click
        ShowHide()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Close()
    End Sub

    ''' <summary>
    ''' Mono's NotifyIcon does not join the components container it is given, so the form disposes it
    ''' itself; left to its finalizer, it hangs the program's exit.
    ''' </summary>
    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        NotifyIcon1.Dispose()
    End Sub
End Class
