Imports System.Globalization
Imports System.Net

''' <summary>
''' Drives webdownloader with real requests and checks the order and content of its events, as well
''' as FormatFileSize.
''' </summary>
Public Class DownloaderTests

    Private ReadOnly target As String = Path.Combine(Path.GetTempPath(), "IDM.Tests.download")

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this resets shared state before every test:
    ''' the proxy (which one test replaces), the stop flag (which an earlier test may have left
    ''' True) and the target file.
    ''' </summary>
    Public Sub New()
        WebRequest.DefaultWebProxy = Stand.Proxy
        webdownloader.filedone = False
        File.Delete(target)
    End Sub

    <Fact>
    Public Sub DownloadReportsSizeGrowingProgressAndCompletion()
        Dim downloader As New webdownloader
        Dim size As Long = 0
        Dim progress As New List(Of Long)
        Dim complete As Boolean = False
        ' DownloadFileWithProgress raises all its events before it returns, so these locals are
        ' complete by the time the asserts run.
        AddHandler downloader.FileDownloadSizeObtained, Sub(s) size = s
        AddHandler downloader.AmountDownloadedChanged, Sub(p) progress.Add(p)
        ' complete records whether the file existed when the event fired; the event follows
        ' file.Close.
        AddHandler downloader.FileDownloadComplete, Sub() complete = File.Exists(target)
        downloader.DownloadFileWithProgress("http://www.vendor.example/IDM/us/IDMSetup.exe", target)
        Dim installer() As Byte = File.ReadAllBytes(Path.Combine(Stand.Folder, "IDMSetup.exe"))
        Assert.Equal(installer.Length, size)
        ' The file arrives over several reads, and each report carries the running total. So the
        ' list must already be sorted and must end at the announced size.
        Assert.True(progress.Count > 1)
        Assert.Equal(progress.OrderBy(Function(p) p), progress)
        Assert.Equal(size, progress.Last())
        Assert.True(complete)
        Assert.Equal(installer, File.ReadAllBytes(target))
    End Sub

    <Fact>
    Public Sub DownloadOfAMissingOrCutShortFileFails()
        Dim downloader As New webdownloader
        Dim failure As Exception = Nothing
        AddHandler downloader.FileDownloadFailed, Sub(ex) failure = ex
        AddHandler downloader.FileDownloadComplete, Sub() Assert.Fail("completed")
        ' A 404 makes GetResponse throw WebException, which reaches FileDownloadFailed through the
        ' Catch.
        downloader.DownloadFileWithProgress("http://www.vendor.example/IDM/us/missing.exe", target)
        Assert.IsType(Of WebException)(failure)
        ' A server that closes the connection before the length it announced has arrived.
        Dim server As New Sockets.TcpListener(IPAddress.Loopback, 0)
        server.Start()
        ' The next request goes to this listener; the constructor restores Stand.Proxy for later
        ' tests.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(server.LocalEndpoint, IPEndPoint).Port)
        Dim answer As New Thread(
            Sub()
                Using client As Sockets.TcpClient = server.AcceptTcpClient()
                    Dim stream As Sockets.NetworkStream = client.GetStream()
                    Dim request(4095) As Byte
                    ' A single Read is taken as the whole request, because the answer does not
                    ' depend on it.
                    stream.Read(request, 0, request.Length)
                    ' The answer announces 7680 bytes but sends only 1024 and then closes. The
                    ' download therefore ends short and must fail with IOException, not complete.
                    Dim head() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 7680" & vbCrLf & vbCrLf & New String("x"c, 1024))
                    stream.Write(head, 0, head.Length)
                End Using
                server.Stop()
            End Sub)
        answer.Start()
        downloader.DownloadFileWithProgress("http://www.vendor.example/IDM/us/IDMSetup.exe", target)
        Assert.IsType(Of IOException)(failure)
    End Sub

    <Fact>
    Public Sub FiledoneStopsTheDownloadWithoutCompletion()
        Dim downloader As New webdownloader
        Dim chunks As Integer = 0
        ' The handler sets filedone after the first chunk, so the loop returns on its next pass.
        ' That gives exactly one progress event, and the Return skips both the completion and the
        ' failure event.
        AddHandler downloader.AmountDownloadedChanged,
            Sub()
                chunks += 1
                webdownloader.filedone = True
            End Sub
        AddHandler downloader.FileDownloadComplete, Sub() Assert.Fail("completed")
        AddHandler downloader.FileDownloadFailed, Sub() Assert.Fail("failed")
        downloader.DownloadFileWithProgress("http://www.vendor.example/IDM/us/IDMSetup.exe", target)
        Assert.Equal(1, chunks)
        File.Delete(target)
    End Sub

    <Fact>
    Public Sub FormatFileSizeUsesTheLargestFittingUnit()
        ' The invariant culture makes the decimal separator a point. 1023 stays below 1024 and
        ' prints as whole bytes. 1536/1024 = 1.5 gives "1.50 KB". 7602176 is divided twice to give
        ' 7.25 MB. 3221225472 is divided three times to reach GB.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Assert.Equal("1023 bytes", webdownloader.FormatFileSize(1023))
        Assert.Equal("1.50 KB", webdownloader.FormatFileSize(1536))
        Assert.Equal("7.25 MB", webdownloader.FormatFileSize(7602176))
        Assert.Equal("3.00 GB", webdownloader.FormatFileSize(3221225472L))
    End Sub

End Class
