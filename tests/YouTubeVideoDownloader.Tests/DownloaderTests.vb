Imports System.IO
Imports System.Drawing

''' <summary>
''' Each test builds rows the way a user does, through frmMain and the catalogue served over
''' http_proxy, and then pumps events until the row ends. Downloads only progress while events are
''' pumped, because WebClient posts its progress and completion events to the UI thread.
''' </summary>
Public Class DownloaderTests

    ''' <summary>
    ''' Selects the listed format with that itag and clicks "Download Selected Video"; returns the new row.
    ''' </summary>
    Private Function DownloadFormat(ByVal form As frmMain, ByVal itag As String) As Downloader
        form.TabControl1.SelectedTab = form.TabPage1
        ' The trailing "&" keeps itag 18 from also matching an "itag=180" link. First throws if no
        ' listed link carries that itag.
        form.videoInfo.Items.Cast(Of ListViewItem)().First(Function(row) row.SubItems(1).Text.Contains("itag=" & itag & "&")).Selected = True
        form.btnDownloadSelected.PerformClick()
        form.TabControl1.SelectedTab = form.TabPage2
        ' Each click adds one row to Stack. Last is taken as the newest, so two rows for the same
        ' format can be told apart.
        Return form.Stack.Controls.OfType(Of Downloader)().Last()
    End Function

    Private Function Ended(ByVal row As Downloader) As Boolean
        ' Waits up to Pump's default of 20 seconds, then checks again. A timeout therefore returns
        ' False and fails the assertion instead of hanging.
        Pump(Function() row.Name.Contains("Remove!"))
        Return row.Name.Contains("Remove!")
    End Function

    <Fact>
    Public Sub DownloadsTheSelectedFormatIntoTheDownloadFolder()
        ' AddVideo writes "vidLoad0001 in format 43.webm" into that file. The 18.mp4 content
        ' differs, so the byte comparison below proves the selected format was fetched.
        AddVideo("vidLoad0001", "Loaded", "18.mp4", "43.webm")
        Dim form As frmMain = OpenMain()
        Generate(form, "https://www.youtube.com/watch?v=vidLoad0001")
        Dim row As Downloader = DownloadFormat(form, "43")
        ' Nothing has been pumped since the click, so the completion handler cannot have run yet
        ' and the name is still the bare ID.
        Assert.Equal("vidLoad0001", row.Name)
        Assert.Single(form.Stack.Controls)
        Assert.True(Ended(row))
        Assert.Equal("vidLoad0001Remove!", row.Name)
        Assert.Equal(100, row.PBar1.Value)
        ' The saved name is the title plus the extension for itag 43: "Loaded" & ".WebM", inside
        ' the moved download folder.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Catalogue, "vidLoad0001", "43.webm")), File.ReadAllBytes(DownloadDir(form) & "Loaded.WebM"))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub NoSelectedRowAddsNothing()
        AddVideo("vidNone0001", "None", "18.mp4")
        Dim form As frmMain = OpenMain()
        Generate(form, "https://www.youtube.com/watch?v=vidNone0001")
        form.btnDownloadSelected.PerformClick()
        Assert.Empty(form.Stack.Controls)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub CancelledRowEndsAsCancelledAndIsRemovable()
        AddVideo("vidCancel01", "Cancelled", "22.mp4")
        ' A VB array bound of 16 * 1024 * 1024 gives 16,777,217 zero bytes. This keeps the
        ' download running long enough for the first cancel click to reach CancelAsync.
        File.WriteAllBytes(Path.Combine(Catalogue, "vidCancel01", "22.mp4"), New Byte(16 * 1024 * 1024) {})
        Dim form As frmMain = OpenMain()
        Generate(form, "https://www.youtube.com/watch?v=vidCancel01")
        Dim row As Downloader = DownloadFormat(form, "22")
        row.btnCancel.PerformClick()
        Assert.True(Ended(row))
        Assert.Equal("Cancelled", row.PBar1.Text)
        ' After the row has ended, the same button removes the row from its parent and disposes
        ' it.
        row.btnCancel.PerformClick()
        Assert.Empty(form.Stack.Controls)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub FailedDownloadShowsTheErrorAndIsRemovable()
        AddVideo("vidFail0001", "Failed", "18.mp4")
        Dim form As frmMain = OpenMain()
        Generate(form, "https://www.youtube.com/watch?v=vidFail0001")
        ' Deleted after the links were listed, so the site finds no format file and answers 404.
        ' The WebException message shown in the bar then contains "404".
        File.Delete(Path.Combine(Catalogue, "vidFail0001", "18.mp4"))
        Dim row As Downloader = DownloadFormat(form, "18")
        Assert.True(Ended(row))
        Assert.Contains("404", row.PBar1.Text)
        row.btnCancel.PerformClick()
        Assert.Empty(form.Stack.Controls)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub ClearAllRemovesTheEndedRowsOnly()
        AddVideo("vidClear001", "Cleared", "18.mp4")
        Dim form As frmMain = OpenMain()
        Generate(form, "https://www.youtube.com/watch?v=vidClear001")
        Assert.True(Ended(DownloadFormat(form, "18")))
        ' This row is not pumped before Clear all runs, so it has not ended and must survive.
        Dim running As Downloader = DownloadFormat(form, "18")
        ' btnClear is a LinkLabel. OnLinkClicked with its first link takes the same path as a real
        ' click.
        Raise(form.btnClear, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(form.btnClear.Links(0)))
        Assert.Equal(New Control() {running}, form.Stack.Controls.Cast(Of Control)())
        Assert.True(Ended(running))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub CollapsedRowStillPaintsItsBar()
        Using row As New Downloader With {.Width = 0}, canvas As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(canvas)
            Assert.Equal(0, row.PBar1.Width)
            ' PBar1 follows the row to width 0. The test passes only if painting with an empty
            ' clip rectangle does not throw.
            Raise(row.PBar1, "OnPaint", New PaintEventArgs(g, Rectangle.Empty))
        End Using
    End Sub
End Class
