''' <summary>
''' Checks frmMain's window behaviour: the download folder it creates on load, pasting a clipboard
''' video link when the pointer hovers over the URL box, and hiding and showing the window through
''' the tray menu item and the tray icon. Hover and icon clicks are raised through their On...
''' methods. A right click is expected to change nothing. It is checked after Pump, with a condition
''' that never holds, has simply let events run for one second. Clicking Close is expected to leave
''' the form disposed.
''' </summary>
Public Class WindowTests

    <Fact>
    Public Sub LoadCreatesTheDownloadFolder()
        Dim form As frmMain = OpenMain()
        Assert.True(IO.Directory.Exists(DownloadDir(form)))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub HoveringPastesOnlyAVideoLink()
        Dim form As frmMain = OpenMain()
        form.txtURL.Text = "typed"
        Clipboard.SetText("some other text")
        Raise(form.txtURL, "OnMouseHover", EventArgs.Empty)
        Assert.Equal("typed", form.txtURL.Text)
        Clipboard.SetText("https://youtu.be/vidHover01")
        Raise(form.txtURL, "OnMouseHover", EventArgs.Empty)
        Assert.Equal("https://youtu.be/vidHover01", form.txtURL.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub TrayHidesAndShowsTheWindowAndCloseEndsIt()
        Dim form As frmMain = OpenMain()
        Dim item As ToolStripMenuItem = form.MinimizeToTrayToolStripMenuItem
        item.PerformClick()
        Pump(Function() form.WindowState = FormWindowState.Minimized)
        Assert.False(form.Visible)
        Assert.Equal("Show to Destop", item.Text)
        item.PerformClick()
        Pump(Function() form.WindowState = FormWindowState.Normal)
        Assert.True(form.Visible)
        Assert.Equal("Minimize to Tray", item.Text)

        Raise(form.NotifyIcon1, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Pump(Function() False, 1)
        Assert.True(form.Visible)
        Raise(form.NotifyIcon1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Pump(Function() form.WindowState = FormWindowState.Minimized)
        Assert.False(form.Visible)
        Raise(form.NotifyIcon1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Pump(Function() form.WindowState = FormWindowState.Normal)
        Assert.True(form.Visible)

        form.CloseToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class
