Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives frmMain from the tests, against the stand-in video site serving a catalogue the tests make,
''' reached through http_proxy as the program reaches it.
''' </summary>
Module Harness
    Public ReadOnly Catalogue As String = StartSite()

    Private Function StartSite() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
        Dim site As New Threading.Thread(Sub() VideoSite.VideoSite.Main({port.ToString(), folder}))
        site.IsBackground = True
        site.Start()
        Do
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Return folder
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(50)
            End Try
        Loop
    End Function

    ''' <summary>
    ''' Adds a video to the catalogue: its title (none when Nothing) and the named format files.
    ''' </summary>
    Public Sub AddVideo(ByVal id As String, ByVal title As String, ByVal ParamArray formats As String())
        Directory.CreateDirectory(Path.Combine(Catalogue, id))
        If title IsNot Nothing Then File.WriteAllText(Path.Combine(Catalogue, id, "title.txt"), title)
        For Each format As String In formats
            File.WriteAllText(Path.Combine(Catalogue, id, format), id & " in format " & format)
        Next
    End Sub

    ''' <summary>
    ''' Shows frmMain as the program does, with its download folder moved to a new temporary folder.
    ''' </summary>
    Public Function OpenMain() As frmMain
        Dim form As New frmMain
        DownloadDirField.SetValue(form, Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "\YouTube Downloads\")
        form.Show()
        Pump(Function() form.Visible)
        Return form
    End Function

    Private ReadOnly DownloadDirField As FieldInfo = GetType(frmMain).GetField("DownloadDir", BindingFlags.NonPublic Or BindingFlags.Instance)

    Public Function DownloadDir(ByVal form As frmMain) As String
        Return DownloadDirField.GetValue(form)
    End Function

    ''' <summary>
    ''' Lets events run until done holds or the time is up.
    ''' </summary>
    Public Sub Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 20)
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Raises an event the way the control itself does, through its On... method.
    ''' </summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' Types the link and clicks "Generate Links"; closes the message box this opens, if any, and
    ''' returns its caption (Nothing when none opened).
    ''' </summary>
    Public Function Generate(ByVal form As frmMain, ByVal url As String) As String
        Dim caption As String = Nothing
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                    If box IsNot Nothing Then
                                        caption = box.Text
                                        box.Close()
                                    End If
                                End Sub
        closer.Start()
        form.txtURL.Text = url
        form.btnGenerateLinks.PerformClick()
        closer.Dispose()
        Return caption
    End Function
End Module
