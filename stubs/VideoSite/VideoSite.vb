' Stand-in for the video site, which these machines can't reach: a small web server that answers
' its get_video_info service and serves the format files of a catalogue folder.
' Usage: VideoSite.exe PORT CATALOGUE. The catalogue holds one folder per video ID, with the video's
' title in title.txt and one file per format named by its itag, such as 18.mp4. The program reaches
' it unchanged through http_proxy=http://127.0.0.1:PORT, whatever host its links name.
Imports System.IO
Imports System.Net
Imports System.Text

Public Module VideoSite

    Public Sub Main(ByVal args As String())
        Dim listener As New HttpListener()
        ' Mono's HttpListener matches a proxied request's host only against a wildcard prefix, which
        ' listens on every address of the machine.
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Serving {0} on http://127.0.0.1:{1}/", args(1), args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context, args(1))
                context.Response.Close()
            Catch ex As Exception
                context.Response.Abort()
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' get_video_info lists the formats of a known video; videoplayback serves one format's bytes
    ''' when its signature fits; anything else is not found.
    ''' </summary>
    Private Sub Answer(ByVal context As HttpListenerContext, ByVal catalogue As String)
        Dim query = context.Request.QueryString
        Dim id As String = If(query("video_id"), query("id")) & ""
        Dim folder As String = Path.Combine(catalogue, id)
        Dim known As Boolean = id <> "" AndAlso Directory.Exists(folder)

        Select Case context.Request.Url.AbsolutePath
            Case "/get_video_info"
                If Not known Then
                    Send(context, Encoding.UTF8.GetBytes("status=fail&errorcode=100&reason=" & Uri.EscapeDataString("This video does not exist.")))
                    Return
                End If
                Dim entries As New List(Of String)
                For Each format As String In Directory.GetFiles(folder)
                    Dim itag As String = Path.GetFileNameWithoutExtension(format)
                    If Integer.TryParse(itag, Nothing) Then
                        Dim link As String = "http://" & context.Request.UserHostName & "/videoplayback?id=" & id & "&itag=" & itag
                        entries.Add("url=" & Uri.EscapeDataString(link) & "&sig=" & Signature(id, itag) & "&fallback_host=" & context.Request.Url.Host)
                    End If
                Next
                Dim info As String = "status=ok&video_id=" & id & "&url_encoded_fmt_stream_map=" & Uri.EscapeDataString(String.Join(",", entries))
                Dim titleFile As String = Path.Combine(folder, "title.txt")
                If File.Exists(titleFile) Then info &= "&title=" & Uri.EscapeDataString(File.ReadAllText(titleFile).Trim())
                Send(context, Encoding.UTF8.GetBytes(info))
                Return
            Case "/videoplayback"
                Dim formats As String() = If(known, Directory.GetFiles(folder, query("itag") & ".*"), New String() {})
                If formats.Length = 1 AndAlso query("signature") = Signature(id, query("itag")) Then
                    Send(context, File.ReadAllBytes(formats(0)))
                    Return
                End If
        End Select
        context.Response.StatusCode = 404
    End Sub

    Private Function Signature(ByVal id As String, ByVal itag As String) As String
        Return (id & "." & itag).GetHashCode().ToString("X8")
    End Function

    Private Sub Send(ByVal context As HttpListenerContext, ByVal body As Byte())
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
    End Sub
End Module
