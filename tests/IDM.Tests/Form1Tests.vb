Imports System.Drawing
Imports System.Globalization
Imports System.Net
Imports System.Reflection

Public Class Form1Tests

    ''' <summary>
    ''' Shared initializers run before the first constructor replaces filelocation, so this keeps
    ''' the window's own default folder.
    ''' </summary>
    Private Shared ReadOnly defaultLocation As String = CStr(Form1.filelocation)
    ''' <summary>
    ''' Each test instance gets a fresh folder, so files left behind by one test never reach
    ''' another.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "IDM.Tests." & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' These are the bytes every finished download is compared with.
    ''' </summary>
    Private ReadOnly installer() As Byte = File.ReadAllBytes(Path.Combine(Stand.Folder, "IDMSetup.exe"))

    ''' <summary>
    ''' The shared fields of Form1 and webdownloader outlive each instance, so every one a test
    ''' changes is reset here.
    ''' </summary>
    Public Sub New()
        WebRequest.DefaultWebProxy = Stand.Proxy
        Directory.CreateDirectory(folder)
        Form1.filelocation = folder
        Form1.test = 1
        Form1.closehandled = False
        webdownloader.filedone = False
    End Sub

    Private Function MainWindow(ByVal language As String) As Form1
        ' Set before the window is created, which the tests expect to load this language when
        ' shown.
        Form1.selectedlanguage = language
        Dim main As New Form1
        main.Show()
        Return main
    End Function

    Private Shared Function Color(ByVal image As Image) As Color
        ' Reads one pixel near the top left corner, which the tests compare with the colour
        ' expected for each picture.
        Return CType(image, Bitmap).GetPixel(5, 5)
    End Function

    <Fact>
    Public Sub MainWindowLoadsTheChosenLanguage()
        Stand.OnWindowThread(
            Sub()
                Dim main As Form1 = MainWindow("Deutsch")
                ' "Deutsch" must resolve to id "2", the id GetTotalLanguage lists for it.
                Assert.Equal("2", Form1.selectedlanguageid)
                Assert.EndsWith("/deutsch.html", Form1.GuideUrl)
                Assert.Equal(ColorTranslator.FromHtml("#fff2cc").ToArgb(), Color(Stand.Control(Of PictureBox)(main, "picture_center").Image).ToArgb())
                Assert.Equal(ColorTranslator.FromHtml("#70ad47").ToArgb(), Color(Stand.Control(Of PictureBox)(main, "btn_download").Image).ToArgb())
                Assert.Equal("von", Form1.DownloadCounter_Of)
                Assert.Equal("Download abbrechen und beenden?", Form1.ValidateExit)
                ' Showing the window sends SetLog, whose arguments are appended to setlog.log
                ' separated by tabs. The last line must start with the site and then the language
                ' id.
                Assert.StartsWith("CNET" & vbTab & "2" & vbTab & "http://www.vendor.example/IDM/", File.ReadAllLines(Path.Combine(Stand.Folder, "setlog.log")).Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub FileToDownloadIsTheUsFileOnlyInAUsRegion()
        ' filetodownload is private and shared, so it is read through reflection.
        Dim filetodownload As FieldInfo = GetType(Form1).GetField("filetodownload", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim original As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            For Each region In {"en-US", "de-DE"}
                Thread.CurrentThread.CurrentCulture = New CultureInfo(region)
                ' ClearCachedData drops cached culture and region data, so the region follows the
                ' culture just set.
                CultureInfo.CurrentCulture.ClearCachedData()
                ' Under en-US the US file must be chosen; under de-DE the EMEA file must be
                ' chosen.
                Call New Form1().getfiletodownload(1)
                Assert.EndsWith(If(region = "en-US", "/us/IDMSetup.exe", "/emea/IDMSetup.exe"), CStr(filetodownload.GetValue(Nothing)))
            Next
        Finally
            ' The culture belongs to the test thread, so it is restored even when an assert fails.
            Thread.CurrentThread.CurrentCulture = original
            CultureInfo.CurrentCulture.ClearCachedData()
        End Try
    End Sub

    <Fact>
    Public Sub ChecksBeforeADownload()
        Dim main As New Form1
        ' loadtexts(1) gives checkpath its English messages.
        main.loadtexts(1)
        Assert.True(Directory.Exists(defaultLocation))
        Form1.filelocation = ""
        Assert.Equal("Please choose a folder for the download.", main.checkpath())
        Form1.filelocation = Path.Combine(folder, "missing")
        Assert.Equal("The download folder does not exist.", main.checkpath())
        ' A missing folder must also fail the write check.
        Assert.False(main.verifywriteaccess(Form1.filelocation))
        Form1.filelocation = folder
        Assert.Equal("", main.checkpath())
        Assert.True(main.verifywriteaccess(folder))
        Dim target As String = Path.Combine(folder, "IDMSetup.exe")
        Assert.False(main.FileInUse(target))
        ' FileShare.None makes any other open fail, and FileInUse must report that. Once the Using
        ' closes the file, it is free again.
        Using File.Open(target, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            Assert.True(main.FileInUse(target))
        End Using
        Assert.False(main.FileInUse(target))
    End Sub

    <Fact>
    Public Sub DownloadShowsProgressThenTheCompletionDialogAndStartsTheFile()
        Dim log As String = Path.Combine(Path.GetTempPath(), "IDMSetup.log")
        File.Delete(log)
        Dim progress As New List(Of String)
        Dim dialogs As List(Of String) = Nothing
        Stand.OnWindowThread(
            Sub()
                Dim main As Form1 = MainWindow("English")
                ' Every text the label takes is recorded. With 7680 bytes arriving 1024 at a time,
                ' the first is "1.00 KB" and the last is "7.50 KB" (7680 / 1024).
                AddHandler Stand.Control(Of Label)(main, "lblprogress").TextChanged, Sub(label, e) progress.Add(CType(label, Label).Text)
                dialogs = Stand.AnswerDialogs(DialogResult.Cancel)
                Stand.Raise(main, "btn_download_mouseclick")
                ' The window disposes itself after the download. The started file writes its log
                ' somewhat later, hence the second wait.
                Stand.PumpUntil(Function() main.IsDisposed)
                Stand.PumpUntil(Function() File.Exists(log))
            End Sub)
        ' Answering Cancel must still leave exactly one dialog: the completion message.
        Assert.Equal({"Download complete"}, dialogs)
        Assert.Equal("1.00 KB of 7.50 KB downloaded", progress.First())
        Assert.Equal("7.50 KB of 7.50 KB downloaded", progress.Last())
        Assert.Equal(installer, File.ReadAllBytes(Path.Combine(folder, "IDMSetup.exe")))
        Assert.Contains("installer started", File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub FailedChecksShowTheServiceTexts()
        Stand.OnWindowThread(
            Sub()
                Dim main As Form1 = MainWindow("English")
                Dim dialogs As List(Of String) = Stand.AnswerDialogs(DialogResult.OK)
                ' The file is held open with no sharing, so the first click must fail the in-use
                ' check. The second click fails the folder check. Both messages must appear, in
                ' this order.
                Using File.Open(Path.Combine(folder, "IDMSetup.exe"), FileMode.Create, FileAccess.ReadWrite, FileShare.None)
                    Stand.Raise(main, "btn_download_mouseclick")
                End Using
                Form1.filelocation = Path.Combine(folder, "missing")
                Stand.Raise(main, "btn_download_mouseclick")
                Assert.Equal({"The file is in use. Please close it and try again.", "The download folder does not exist."}, dialogs)
            End Sub)
    End Sub

    <Fact>
    Public Sub QuitBeforeADownloadEndsWithoutAsking()
        Stand.OnWindowThread(
            Sub()
                Dim main As Form1 = MainWindow("English")
                Dim dialogs As List(Of String) = Stand.AnswerDialogs(DialogResult.OK)
                ' With no download running, quitting must close at once and ask nothing.
                Stand.Raise(main, "btn_cancel_mouseclick")
                Assert.True(Form1.closehandled)
                Assert.Empty(dialogs)
            End Sub)
    End Sub

    <Fact>
    Public Sub QuitDuringADownloadAsksAndStopsIt()
        Stand.OnWindowThread(
            Sub()
                Dim main As Form1 = MainWindow("English")
                Stand.Raise(main, "btn_download_mouseclick")
                ' Waiting for progress ensures the download thread is inside its read loop before
                ' the quit.
                Stand.PumpUntil(Function() Stand.Control(Of ProgressBar)(main, "ProgressBar").Value > 0)
                Dim dialogs As List(Of String) = Stand.AnswerDialogs(DialogResult.OK)
                Stand.Raise(main, "btn_cancel_mouseclick")
                Assert.Equal({"Do you want to stop the download and quit?"}, dialogs)
                Assert.True(Form1.closehandled)
                ' Quitting must set filedone, after which the private download thread must end
                ' within 5 seconds.
                Assert.True(webdownloader.filedone)
                Assert.True(CType(GetType(Form1).GetField("start_thread_download", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), Thread).Join(5000))
            End Sub)
        ' A file shorter than the installer proves the download stopped early.
        Assert.True(New FileInfo(Path.Combine(folder, "IDMSetup.exe")).Length < installer.Length)
    End Sub

    <Fact>
    Public Sub ClosingBeforeTheDownloadCompletedStartsNothing()
        Dim log As String = Path.Combine(Path.GetTempPath(), "IDMSetup.log")
        File.Delete(log)
        Stand.OnWindowThread(
            Sub()
                Dim main As Form1 = MainWindow("English")
                ' The complete file is on disk, but the bar shows 1024 of its full length. Closing
                ' must treat this as unfinished and start nothing.
                File.WriteAllBytes(Path.Combine(folder, "IDMSetup.exe"), installer)
                Dim bar As ProgressBar = Stand.Control(Of ProgressBar)(main, "ProgressBar")
                bar.Maximum = installer.Length
                bar.Value = 1024
                main.Close()
            End Sub)
        ' The wait gives any started file time to write its log before its absence is checked.
        Thread.Sleep(3000)
        Assert.False(File.Exists(log))
    End Sub

    <Fact>
    Public Sub AFailedDownloadSaysSo()
        Stand.OnWindowThread(
            Sub()
                Dim main As Form1 = MainWindow("English")
                ' The private URL is replaced with one that answers 404, so the download fails.
                GetType(Form1).GetField("filetodownload", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, "http://www.vendor.example/IDM/us/missing.exe")
                Dim dialogs As List(Of String) = Stand.AnswerDialogs(DialogResult.OK)
                Stand.Raise(main, "btn_download_mouseclick")
                Stand.PumpUntil(Function() main.IsDisposed)
                Assert.Equal({"The download failed."}, dialogs)
            End Sub)
    End Sub

    <Fact>
    Public Sub MainWindowWithoutConnectionSaysSoAndLoadsNothing()
        Dim thrown As Exception = Nothing
        ' Exceptions thrown in window event handlers go to Application.ThreadException. Recording
        ' them shows whether the failed load escaped unhandled.
        Dim record As ThreadExceptionEventHandler = Sub(sender, e) thrown = e.Exception
        AddHandler Application.ThreadException, record
        Try
            Stand.OnWindowThread(
                Sub()
                    ' Requests are sent to a proxy address the test expects to be unreachable.
                    WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
                    Dim dialogs As List(Of String) = Stand.AnswerDialogs(DialogResult.OK)
                    MainWindow("English")
                    ' Exactly one dialog is expected, and thrown must stay Nothing.
                    Assert.Single(dialogs)
                End Sub)
        Finally
            ' The handler is removed in Finally so that later tests do not record into this local.
            RemoveHandler Application.ThreadException, record
        End Try
        Assert.Null(thrown)
    End Sub

    <Fact>
    Public Sub ButtonsShowTheirHoverImages()
        Stand.OnWindowThread(
            Sub()
                Dim main As Form1 = MainWindow("English")
                Dim download As PictureBox = Stand.Control(Of PictureBox)(main, "btn_download")
                Dim quit As PictureBox = Stand.Control(Of PictureBox)(main, "btn_cancel")
                ' Enter and leave must switch each button between its hover image and its plain
                ' image.
                Stand.Raise(main, "btn_download_mouseenter")
                Assert.Equal(ColorTranslator.FromHtml("#ed7d31").ToArgb(), Color(download.Image).ToArgb())
                Stand.Raise(main, "btn_download_mouseleave")
                Assert.Equal(ColorTranslator.FromHtml("#70ad47").ToArgb(), Color(download.Image).ToArgb())
                Stand.Raise(main, "btn_cancel_mouseenter")
                Assert.Equal(ColorTranslator.FromHtml("#c00000").ToArgb(), Color(quit.Image).ToArgb())
                Stand.Raise(main, "btn_cancel_mouseleave")
                Assert.Equal(ColorTranslator.FromHtml("#7f7f7f").ToArgb(), Color(quit.Image).ToArgb())
            End Sub)
    End Sub

End Class
