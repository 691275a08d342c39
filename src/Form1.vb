Imports System.IO
Imports system.Threading

Public Class Form1


    Public Shared DistributorSite As String = "CNET"
    Public Shared test = 0
    ''' <summary>
    ''' Stays False in the code shown, and nothing here reads it.
    ''' </summary>
    Shared showcalc As Boolean = False
    Shared timer_count As Integer = 0
    Shared timer_sec As Integer = 0
    Shared filetodownload As String = ""
    Public Shared selectedlanguage As String = ""
    Public Shared selectedlanguageid As String = ""
    Public Shared GuideUrl As String = ""

    ''' <summary>
    ''' Localized UI strings. Each one stays empty until loadtexts fills it from the web service for
    ''' the selected language.
    ''' </summary>
    Public Shared DownloadCounter_Of As String = ""
    Public Shared DownloadCounter_Downloaded As String = ""
    Public Shared DownloadCounter_Minutes As String = ""
    Public Shared DownloadCounter_Seconds As String = ""
    Public Shared DestinationPathIsEmpty As String = ""
    Public Shared DestinationPathDoesNotExists As String = ""
    Public Shared FileDownloadComplete As String = ""
    Public Shared DownloadFailed As String = ""
    Public Shared ValidateExit As String = ""
    Public Shared CompleteDownloadCaption As String = ""
    Public Shared CompleteDownloadTextBox As String = ""
    Public Shared CompleteDownloadRunButton As String = ""
    Public Shared CompleteDownloadBrowseFolderButton As String = ""
    Public Shared CompleteDownloadCloseButton As String = ""
    Public Shared ToolTipCompleteScreenRunButton As String = ""
    Public Shared ToolTipCompleteScreenBrowseFolderButton As String = ""
    Public Shared ToolTipCompleteScreenCloseButton As String = ""
    Public Shared ErrorMessagePleaseCheckYourInternetConnection As String = ""
    Public Shared ErrorMessageFileIsInUse As String = ""
    Public Shared ErrorMessageFileExists As String = ""
    Public Shared ErrorMessageNoWriteAccess As String = ""
    ''' <summary>
    ''' Progress value recorded on the previous Timer2 tick. Zero means no value has been recorded
    ''' yet.
    ''' </summary>
    Public Shared oldvalue As Integer = 0
    ''' <summary>
    ''' These hold image URLs, not images. Each use downloads the image again through
    ''' LoadImageFromUrlbinaryreturn.
    ''' </summary>
    Public Shared ButtonDownloadEnabled As String = ""
    Public Shared ButtonDownloadDisabled As String = ""
    Public Shared ButtonDownloadHover As String = ""
    ''' <summary>
    ''' Makes closehandler's body run only once, even though it is reached from FormClosed, cancel
    ''' and the failure handler.
    ''' </summary>
    Public Shared closehandled As Boolean = False
    ''' <summary>
    ''' Set after the first failed button-image download. Later calls to
    ''' LoadImageFromUrlbinaryreturn then return Nothing without another request or message.
    ''' </summary>
    Public Shared err As Boolean = False
    ''' <summary>
    ''' Download folder: the Internet cache folder, or the temp path when that folder comes back as
    ''' an empty string. The file name from GetFileNameFromURL already starts with a backslash, so
    ''' the two are joined by plain concatenation.
    ''' </summary>
    Public Shared filelocation = If(System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) = "", IO.Path.GetTempPath(), System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache))
    Public Sub closehandler() Handles Me.FormClosed

        ' Setting webdownloader.filedone before aborting the thread steers the downloader's
        ' failure event into the quiet branch of _Downloader_FailedDownload instead of the error
        ' message.
        If closehandled = False Then
            webdownloader.filedone = True
            If (start_thread_download.IsAlive) Then
                start_thread_download.Abort()
            End If
            closehandled = True
            Try
                ' Launches the file only when the progress bar reached its maximum, the file is
                ' present, and no other process holds it open. Any exception here is swallowed so
                ' Application.Exit still runs.
                If ProgressBar.Value = ProgressBar.Maximum And IO.File.Exists(filelocation + GetFileNameFromURL(filetodownload)) And Not (FileInUse(filelocation + GetFileNameFromURL(filetodownload))) Then
                    Process.Start(filelocation + GetFileNameFromURL(filetodownload))
                End If
            Catch ex As Exception
            End Try
            Application.Exit()
        End If

    End Sub

    ''' <summary>
    ''' Tries to open the file for read/write with an exclusive lock. Any failure, including access
    ''' denied, is reported as in use. A missing file counts as not in use.
    ''' </summary>
    Public Function FileInUse(ByVal sFile As String) As Boolean

        If System.IO.File.Exists(sFile) Then

            Try

                ' Open the file it check if it is in use

                Dim ff As Short = FreeFile()
                
                FileOpen(ff, sFile, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.LockReadWrite)

                FileClose(ff)

                Return False
            Catch
                Return True
            End Try

        Else

            Return False

        End If
    End Function

    Private WithEvents _Downloader As webdownloader
    Public Sub placepictures()

        picture_top.BackgroundImage = My.Resources.topbarasoneimage
        picture_center.BackgroundImage = My.Resources.center
        picture_bottom.BackgroundImage = My.Resources.bottombar
        geturlpic()

    End Sub
    ''' <summary>
    ''' Each assignment calls service.GetTexts(id) again rather than reusing one result. The
    ''' tooltips attach to the download button, the cancel button and the progress bar.
    ''' </summary>
    Public Sub loadtexts(ByVal id)

        Dim service As New WebServiceSoapClient.WebService

        DownloadCounter_Of = service.GetTexts(id).DownloadCounter_Of
        DownloadCounter_Downloaded = service.GetTexts(id).DownloadCounter_Downloaded
        DownloadCounter_Minutes = service.GetTexts(id).DownloadCounter_Minutes
        DownloadCounter_Seconds = service.GetTexts(id).DownloadCounter_Seconds
        DestinationPathIsEmpty = service.GetTexts(id).DestinationPathIsEmpty
        DestinationPathDoesNotExists = service.GetTexts(id).DestinationPathDoesNotExists
        FileDownloadComplete = service.GetTexts(id).FileDownloadComplete
        DownloadFailed = service.GetTexts(id).DownloadFailed
        ValidateExit = service.GetTexts(id).ValidateExit
        ErrorMessagePleaseCheckYourInternetConnection = service.GetTexts(id).ErrorMessagePleaseCheckYourInternetConnection
        ErrorMessageFileIsInUse = service.GetTexts(id).ErrorMessageFileIsInUse
        ErrorMessageFileExists = service.GetTexts(id).ErrorMessageFileExists
        ErrorMessageNoWriteAccess = service.GetTexts(id).ErrorMessageNoWriteAccess
        Dim toolTip1 As New ToolTip()

        ' Set up the delays for the ToolTip.
        toolTip1.AutoPopDelay = 5000
        toolTip1.InitialDelay = 1000
        toolTip1.ReshowDelay = 500
        ' Force the ToolTip text to be displayed whether or not the form is active.
        toolTip1.ShowAlways = True

        ' Set up the ToolTip text for the buttons and the progress bar.
        toolTip1.SetToolTip(Me.btn_download, service.GetTexts(id).ToolTipMainScreenDownloadButton)
        toolTip1.SetToolTip(Me.btn_cancel, service.GetTexts(id).ToolTipMainScreenCancelButton)

        toolTip1.SetToolTip(Me.ProgressBar, service.GetTexts(id).ToolTipMainScreenProgressbar)

    End Sub

    ''' <summary>
    ''' Scans every language the service returns and acts on each entry whose Language equals
    ''' selectedlanguage. If none match, the picture, button images, texts and file URL all stay
    ''' unset. getfiletodownload must run before dolog, because dolog sends filetodownload.
    ''' </summary>
    Public Sub geturlpic()

        Dim service As New WebServiceSoapClient.WebService

        For Each language In service.GetTotalLanguage
            If language.Language = selectedlanguage Then
                LoadImageFromUrl(language.ImagePath, picture_center)

                selectedlanguageid = language.Id

                GuideUrl = language.GuideUrl

                ButtonDownloadEnabled = language.ButtonDownloadEnabled
                ButtonDownloadDisabled = language.ButtonDownloadDisabled
                ButtonDownloadHover = language.ButtonDownloadHover

                btn_download.Image = LoadImageFromUrlbinaryreturn(ButtonDownloadEnabled)
                loadtexts(language.Id)

                getfiletodownload(language.Id)

                dolog(language.Id)
            End If

        Next

    End Sub

    Public Sub dolog(ByVal id)

        Dim service As New WebServiceSoapClient.WebService

        ' Reports the distributor site, language id, chosen file URL and current region name to
        ' the service.
        service.SetLog(DistributorSite, id, filetodownload, System.Globalization.RegionInfo.CurrentRegion.ToString)

    End Sub

    ''' <summary>
    ''' With c = 1 the caller decides what to do after a failure. With any other value the
    ''' application is told to exit. The error message box appears in both cases.
    ''' </summary>
    Private Function IsConnectionAvailable(ByVal c) As Boolean

        Dim webreq As System.Net.WebRequest

        ' Reachability is judged by a single request to this fixed address. Any exception,
        ' including an HTTP error status, counts as offline.
        Dim url As New System.Uri("http://www.google.com/")

        webreq = System.Net.WebRequest.Create(url)
        Dim webresp As System.Net.WebResponse
        Try

            webresp = webreq.GetResponse()
            webresp.Close()
            webreq = Nothing
            Return True

        Catch ex As Exception
            webreq = Nothing

            MsgBox(ErrorMessagePleaseCheckYourInternetConnection)

            If (c = 1) Then
                Return False
            End If
            Application.Exit()
            Return False
        End Try

    End Function

    Public Sub getfiletodownload(ByVal ID)

        Dim service As New WebServiceSoapClient.WebService

        ' The region's name, for example "US", is looked up in the service's array. A hit selects
        ' USfile; any other region gets EMEAfile.
        Dim usselectarray = service.GetFiles(ID).USSelectArray
        If (usselectarray.Contains(System.Globalization.RegionInfo.CurrentRegion.ToString)) Then

            filetodownload = service.GetFiles(ID).USfile.ToString
        Else
            filetodownload = service.GetFiles(ID).EMEAfile.ToString
        End If
    End Sub

    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.DoEvents()
        Application.Run(New Form1)
        Application.Exit()
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Console.WriteLine(System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache))

        Me.Icon = My.Resources.milestoneasicon()
        ' Passing 0 makes a failed connection check exit the application. The early Return then
        ' skips loading the pictures and texts.
        If Not IsConnectionAvailable(0) Then Return
        lblprogress.Text = ""
        lbltime.Text = ""
        lbltime.Visible = False
        placepictures()
        btn_download.BringToFront()
        btn_cancel.BringToFront()

    End Sub

    ''' <summary>
    ''' A .NET Thread can be started only once. This single instance therefore allows one download
    ''' per form, and its IsAlive state doubles as the "download running" flag for the button
    ''' handlers.
    ''' </summary>
    Dim start_thread_download As New System.Threading.Thread(AddressOf thread_download)

    Public Sub thread_download()

        _Downloader = New webdownloader
        ' The completion dialog's file and folder are set before the download starts, so they are
        ' ready when FileDownloadComplete shows it.
        completeform.completefile = (filelocation + GetFileNameFromURL(filetodownload))
        completeform.completepath = filelocation
        _Downloader.DownloadFileWithProgress(filetodownload, filelocation + GetFileNameFromURL(filetodownload))
    End Sub
    Private Function GetFileNameFromURL(ByVal URL As String) As String

        If URL.IndexOf("/"c) = -1 Then

            Return String.Empty

        Else

            Return "\" + URL.Substring(URL.LastIndexOf("/"c) + 1)

        End If

    End Function

    ''' <summary>
    ''' Starts the remaining-time timer and resets the bar to the file size. Convert.ToInt32 throws
    ''' OverflowException for sizes above Int32.MaxValue.
    ''' </summary>
    Private Sub _Downloader_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles _Downloader.FileDownloadSizeObtained
        Timer1.Start()
        Me.ProgressBar.Value = 0
        Me.ProgressBar.Maximum = Convert.ToInt32(iFileSize)
    End Sub

    Private Sub _Downloader_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles _Downloader.AmountDownloadedChanged
        Me.ProgressBar.Value = Convert.ToInt32(iNewProgress)
        lblprogress.Text = webdownloader.FormatFileSize(iNewProgress) + " " + DownloadCounter_Of + " " + webdownloader.FormatFileSize(ProgressBar.Maximum) + " " + DownloadCounter_Downloaded
        ' Pumps pending messages so the bar and label repaint while progress events keep arriving.
        Application.DoEvents()

    End Sub

    Private Sub _Downloader_FileDownloadFailed(ByVal ex As System.Exception) Handles _Downloader.FileDownloadFailed

        Timer1.Stop()
        ' Thread-abort and window-handle errors, or any error after filedone is set, come from
        ' shutdown. They go to closehandler instead of showing the failure message.
        If Not ex.Message = "Thread was being aborted." And Not ex.Message = "Error creating window handle." And Not webdownloader.filedone Then
            Try
                MsgBox(DownloadFailed)
                Close()
            Catch f As Exception
                MsgBox(f.Message)

            End Try
        Else
            closehandler()
        End If

    End Sub

    Private Sub _Downloader_FileDownloadComplete() Handles _Downloader.FileDownloadComplete
        ' Filling the bar to its maximum is what lets closehandler later launch the file. Close
        ' after the dialog then triggers FormClosed.
        ProgressBar.Value = ProgressBar.Maximum
        Timer1.Stop()
        completeform.id = selectedlanguageid

        btn_cancel.Enabled = False
        completeform.ShowDialog()
        Close()

    End Sub

    ''' <summary>
    ''' Stall check: the first tick only records the value, and each later tick compares against it.
    ''' An unchanged value between ticks shows the failure message and closes the form. The title
    ''' bar shows old value, current value and the tick count.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Me.Text = oldvalue.ToString + "<->" + ProgressBar.Value.ToString + "(" + timer_count.ToString + ")"
        Update()
        If (oldvalue = 0) Then
            oldvalue = ProgressBar.Value
        Else
            If (oldvalue = ProgressBar.Value) Then
                MsgBox(DownloadFailed)
                Close()
            Else
                oldvalue = ProgressBar.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remaining-time estimate, counted in timer ticks. Example: after 5 ticks at value 5000 with
    ''' maximum 20000, the rate is 5000 / 5 = 1000 per tick and the remaining time is 20000 / 1000 -
    ''' 5 = 15. That is added as 15 seconds and shown as 0 minutes 15 seconds. The Integer
    ''' assignments round the divisions.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        timer_count = timer_count + 1
        timer_sec = ProgressBar.Value / timer_count
        ' A rate that rounds to zero would divide by zero in the next step, so the label is left
        ' unchanged.
        If timer_sec = 0 Then
            Return
        End If
        timer_sec = ProgressBar.Maximum / timer_sec - timer_count
        Dim tsp As TimeSpan = Now.AddSeconds(timer_sec).Subtract(Now)

        lbltime.Text = "" + DownloadCounter_Minutes + ": " + tsp.Minutes.ToString + " " + DownloadCounter_Seconds + ": " + tsp.Seconds.ToString

    End Sub

    Private Sub btn_download_mouseenter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_download.MouseEnter
        ' Hover images change only while no download runs, so the disabled image set at click time
        ' stays in place.
        If Not start_thread_download.IsAlive Then
            btn_download.Image = LoadImageFromUrlbinaryreturn(ButtonDownloadHover)
            btn_download.Cursor = Cursors.Hand

        End If
    End Sub

    Private Sub btn_download_mouseleave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_download.MouseLeave
        If Not start_thread_download.IsAlive Then
            btn_download.Image = LoadImageFromUrlbinaryreturn(ButtonDownloadEnabled)
        End If
    End Sub


    Public Sub LoadImageFromUrl(ByRef url As String, ByVal pb As PictureBox)
        Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(url)
        Dim response As System.Net.HttpWebResponse = request.GetResponse()
        ' Copying into a new Bitmap leaves the image usable after the response and its stream are
        ' closed.
        Dim image As System.Drawing.Image = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(response.GetResponseStream()))
        response.Close()
        pb.SizeMode = PictureBoxSizeMode.StretchImage
        pb.Image = image
    End Sub

    ''' <summary>
    ''' Returns an Image, or Nothing on failure. The first failure shows the connection message,
    ''' requests application exit and sets err, which blocks every later attempt.
    ''' </summary>
    Public Function LoadImageFromUrlbinaryreturn(ByRef url As String)
        If err = False Then
            Try
                Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(url)
                Dim response As System.Net.HttpWebResponse = request.GetResponse()
                Dim image As System.Drawing.Image = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(response.GetResponseStream()))
                response.Close()
                Return image
            Catch ex As Exception
                err = True

                MsgBox(ErrorMessagePleaseCheckYourInternetConnection)


                Application.Exit()
                Return Nothing
            End Try

        End If

        Return Nothing

    End Function

    Private Sub btn_download_mouseclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_download.MouseClick

        ' VB's And does not short-circuit, so every check here runs, including the connection
        ' request and checkpath. An existing file that is not locked is deleted and downloaded
        ' again.
        If verifywriteaccess(filelocation) = True And Not start_thread_download.IsAlive And checkpath() = "" And IsConnectionAvailable(1) And Not FileInUse(filelocation + GetFileNameFromURL(filetodownload)) Then
            If IO.File.Exists(filelocation + GetFileNameFromURL(filetodownload)) Then
                IO.File.Delete(filelocation + GetFileNameFromURL(filetodownload))
            End If
            btn_download.Image = LoadImageFromUrlbinaryreturn(ButtonDownloadDisabled)
            btn_download.Enabled = False
            btn_download.Update()
            start_thread_download.Start()

            ' When test equals 1 the guide page is not opened.
            If Not test = 1 Then
                openguide()
            End If

        Else


            ' The check flag lets only the first matching cause show a message. The order is file
            ' in use, file exists, no write access, then the path problem text.
            Dim check As Boolean = False

            If (Not IsConnectionAvailable(1)) Then
                Application.Exit()
            End If

            If (Not check And FileInUse(filelocation + GetFileNameFromURL(filetodownload))) Then
                MsgBox(ErrorMessageFileIsInUse)
                check = True
            End If
            If Not check And IO.File.Exists(filelocation + GetFileNameFromURL(filetodownload)) Then
                MsgBox(ErrorMessageFileExists)
                check = True
            End If

            If Not check And checkpath() = "" And verifywriteaccess(filelocation) = False Then
                MsgBox(ErrorMessageNoWriteAccess)
                check = True
            End If
            If Not check And Not checkpath() = "" Then
                MsgBox(checkpath())
                check = True

            End If


        End If
    End Sub

    ''' <summary>
    ''' Probes write access by creating, writing and deleting test.txt in the folder. Any exception
    ''' along the way yields False.
    ''' </summary>
    Public Function verifywriteaccess(ByVal d)
        Try
            If (File.Exists(d & "\test.txt")) Then
                File.Delete(d & "\test.txt")


            End If
            Dim sw As New StreamWriter(File.Open(d & "\test.txt", FileMode.Create))
            sw.WriteLine("")
            sw.Flush()
            sw.Dispose()
            sw.Close()
            sw = Nothing
            File.Delete(d & "\test.txt")

            Return True
        Catch ex As Exception

            Return False
        End Try


    End Function

    ''' <summary>
    ''' Returns the localized problem text, or an empty string when the folder is set and exists.
    ''' Callers test for "" to mean OK.
    ''' </summary>
    Function checkpath()

        If filelocation = "" Then
            Return DestinationPathIsEmpty
        ElseIf Not Directory.Exists(filelocation) And filelocation <> "" Then
            Return DestinationPathDoesNotExists
        Else
            Return ""
        End If

    End Function

    Private Sub btn_cancel_mouseclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cancel.MouseClick

        ' A nonzero progress value means a download has started, so leaving needs OK in the
        ' confirmation box. Before that, cancel closes immediately.
        If Not ProgressBar.Value = 0 Then
            If functionvalidateexit() Then
                closehandler()
                webdownloader.filedone = True
            End If
        Else
            closehandler()
        End If

    End Sub

    ''' <summary>
    ''' Replaces the download folder with the chosen one, affecting every later path built from
    ''' filelocation.
    ''' </summary>
    Private Sub btn_browse_mouseclick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim result As DialogResult = FolderBrowserDialog1.ShowDialog()

        If result = Windows.Forms.DialogResult.OK Then
            filelocation = FolderBrowserDialog1.SelectedPath

        End If

    End Sub

    Private Sub btn_cancel_mouseenter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cancel.MouseEnter
        btn_cancel.Image = My.Resources.Preloaderbutton_QUIT_mouseover_X

        btn_cancel.Cursor = Cursors.Hand

    End Sub
    Private Sub btn_cancel_mouseleave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cancel.MouseLeave
        btn_cancel.Image = My.Resources.Preloaderbutton_QUIT_normalstate_X

    End Sub
    Private Sub openguide()

        ' An empty GuideUrl skips launching. Launch failures are ignored so the download
        ' continues.
        If Not GuideUrl.Length = 0 Then
            Try
                System.Diagnostics.Process.Start(GuideUrl)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' True only when the user presses OK in the ValidateExit box.
    ''' </summary>
    Private Function functionvalidateexit()
        Dim result As MsgBoxResult = MsgBox(ValidateExit, MsgBoxStyle.OkCancel)

        If result = MsgBoxResult.Ok Then
            Return True
        Else
            Return False

        End If
    End Function
End Class
