Public Class GenerateLinksTests

    ''' <summary>
    ''' Turns each row into its cell texts and sorts by the third cell, the file name, so the site's
    ''' listing order doesn't matter; "Clip A-B-C.MP4" sorts before "Clip A-B-C.WebM".
    ''' </summary>
    Private Function Rows(ByVal form As frmMain) As String()()
        Return form.videoInfo.Items.Cast(Of ListViewItem)() _
            .Select(Function(row) row.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(cell) cell.Text).ToArray()) _
            .OrderBy(Function(cells) cells(2)).ToArray()
    End Function

    <Fact>
    Public Sub WatchLinkListsOneRowPerFormat()
        ' The title is expected to come out as "Clip A-B-C": trimmed, with / and \ turned into -
        ' and : " * ? < > | dropped.
        AddVideo("vidWatch001", " Clip: ""A""/B\C*?<>| ", "18.mp4", "43.webm")
        Dim form As frmMain = OpenMain()
        Assert.Null(Generate(form, "https://www.youtube.com/watch?v=vidWatch001"))
        Dim found As String()() = Rows(form)
        Assert.Equal(2, found.Length)
        Assert.Equal({"MP4 360p H.264 Baseline 0.5 AAC 96k", "Clip A-B-C.MP4", "vidWatch001"}, {found(0)(0), found(0)(2), found(0)(3)})
        ' Only the prefix is fixed, because the signature value comes from a hash made on the
        ' site.
        Assert.StartsWith("http://www.youtube.com/videoplayback?id=vidWatch001&itag=18&fallback_host=www.youtube.com&signature=", found(0)(1))
        Assert.Equal({"WebM 360p VP8 0.5 Vorbis 128k", "Clip A-B-C.WebM", "vidWatch001"}, {found(1)(0), found(1)(2), found(1)(3)})
        Assert.StartsWith("http://www.youtube.com/videoplayback?id=vidWatch001&itag=43&", found(1)(1))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub ShortLinkGivesTheSameRows()
        AddVideo("vidShort001", "Short", "22.mp4", "17.3gp")
        Dim form As frmMain = OpenMain()
        Generate(form, "https://www.youtube.com/watch?v=vidShort001")
        Dim fromWatch As String()() = Rows(form)
        ' Two rows after the second click show that the list is replaced, not added to.
        Assert.Null(Generate(form, "https://youtu.be/vidShort001"))
        Assert.Equal(2, fromWatch.Length)
        Assert.Equal(fromWatch, Rows(form))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub UnknownVideoLeavesTheListEmptyWithNoMessage()
        AddVideo("vidKnown001", "Known", "18.mp4")
        Dim form As frmMain = OpenMain()
        Generate(form, "https://www.youtube.com/watch?v=vidKnown001")
        ' The rows left from the known video must be cleared, and no message box may open.
        Assert.Null(Generate(form, "https://www.youtube.com/watch?v=vidUnknown1"))
        Assert.Empty(form.videoInfo.Items)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub OtherTextShowsInvalidUrlAndAsksNothing()
        AddVideo("vidOther001", "Other", "18.mp4")
        Dim form As frmMain = OpenMain()
        Assert.Equal("Invalid URL", Generate(form, "https://vimeo.com/watch?v=vidOther001"))
        Assert.Empty(form.videoInfo.Items)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub TitleEmptyAfterCleaningFallsBackToTheVideoID()
        AddVideo("vidNoName01", " ?*: ", "18.mp4")
        Dim form As frmMain = OpenMain()
        Generate(form, "https://youtu.be/vidNoName01")
        Assert.Equal("vidNoName01.MP4", Rows(form)(0)(2))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub MissingTitleShowsTheError()
        AddVideo("vidNoTitle1", Nothing, "18.mp4")
        Dim form As frmMain = OpenMain()
        ' With no title.txt the site sends no title, and the expected caption is the message of an
        ' ArgumentNullException for "input".
        Assert.Equal(New ArgumentNullException("input").Message, Generate(form, "https://youtu.be/vidNoTitle1"))
        Assert.Empty(form.videoInfo.Items)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub GetExtensionPicksTheFirstListedGroupFound()
        Dim form As New frmMain
        Assert.Equal(".FLV", form.GetExtension("v?itag=5"))
        Assert.Equal(".MP4", form.GetExtension("v?itag=18"))
        Assert.Equal(".3GP", form.GetExtension("v?itag=17"))
        Assert.Equal(".WebM", form.GetExtension("v?itag=43"))
        Assert.Equal(".Unknown", form.GetExtension("v?itag=999"))
        ' Itag 34 comes after 43 in the link, yet .FLV wins, so the groups are tried in a fixed
        ' order rather than the link's.
        Assert.Equal(".FLV", form.GetExtension("v?itag=43&itag=34"))
        Assert.Equal(".MP4", form.GetExtension("v?itag=17&itag=22"))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub GetInfoPicksTheFirstListedTagFound()
        Dim form As New frmMain
        Assert.Equal("MP4 720p H.264 High 2-2.9 AAC 192k", form.GetInfo("v?itag=22"))
        Assert.Equal("WebM 720p VP8 3D Vorbis 192k", form.GetInfo("v?itag=102"))
        Assert.Equal("FLV 240p Sorenson H.263 0.25 MP3 64k", form.GetInfo("v?itag=102&itag=5"))
        Assert.Equal("3GP MPEG-4 Visual 0.5 AAC", form.GetInfo("v?itag=18&itag=13"))
        Assert.Equal("Unknown", form.GetInfo("v?itag=999"))
        form.Dispose()
    End Sub
End Class
