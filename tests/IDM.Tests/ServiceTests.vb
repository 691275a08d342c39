Imports System.Net
Imports System.Web.Services.Protocols
Imports IDM.WebServiceSoapClient

''' <summary>
''' Checks the SOAP client's results against the service data, and the language dialog built on
''' them.
''' </summary>
Public Class ServiceTests

    ''' <summary>
    ''' Every client request goes through Stand.Proxy, while the client's Url stays the one from the
    ''' settings.
    ''' </summary>
    Public Sub New()
        WebRequest.DefaultWebProxy = Stand.Proxy
    End Sub

    <Fact>
    Public Sub ClientReadsTheLanguagesTextsAndFilesOfTheChosenId()
        Dim service As New WebService
        Assert.Equal("1.0", service.GetVersion())
        Dim languages() As LanguageData = service.GetTotalLanguage()
        ' The languages come back in the order of the service data, English first, and Id is
        ' compared as a string.
        Assert.Equal({"English", "Deutsch"}, languages.Select(Function(l) l.Language))
        Assert.Equal("2", languages(1).Id)
        Assert.EndsWith("/download_hover.png", languages(1).ButtonDownloadHover)
        ' The id selects the language: 2 gives the German captions and 1 the English ones.
        Assert.Equal("Download abgeschlossen", service.GetTexts(2).CompleteDownloadCaption)
        Assert.Equal("Download complete", service.GetTexts(1).CompleteDownloadCaption)
        Dim files As FileDownload = service.GetFiles(1)
        Assert.EndsWith("/us/IDMSetup.exe", files.USfile)
        Assert.EndsWith("/emea/IDMSetup.exe", files.EMEAfile)
        Assert.Contains("US", files.USSelectArray)
    End Sub

    <Fact>
    Public Sub ClientSetLogIsRecordedAndAnUnknownIdIsAFault()
        ' SetLog must return True, and its four arguments in parameter order must form the last
        ' tab-separated line of setlog.log.
        Assert.True(New WebService().SetLog("CNET", 2, "http://www.vendor.example/IDM/emea/IDMSetup.exe", "DE"))
        Assert.EndsWith("CNET" & vbTab & "2" & vbTab & "http://www.vendor.example/IDM/emea/IDMSetup.exe" & vbTab & "DE", File.ReadAllLines(Path.Combine(Stand.Folder, "setlog.log")).Last())
        ' Id 9 names no language, so the fault must surface as SoapException.
        Assert.Throws(Of SoapException)(Function() New WebService().GetTexts(9))
    End Sub

    <Fact>
    Public Sub LanguageDialogListsEachLanguageWithTheFirstChecked()
        Stand.OnWindowThread(
            Sub()
                Dim dialog As New preload
                dialog.Show()
                Dim buttons = Stand.Control(Of Panel)(dialog, "Panel1").Controls.Cast(Of RadioButton)().ToList()
                Assert.Equal({"English", "Deutsch"}, buttons.Select(Function(b) b.Text))
                ' The first button is checked when the dialog opens, and that alone already sets
                ' selectedlanguage.
                Assert.True(buttons(0).Checked)
                Assert.Equal("English", Form1.selectedlanguage)
                ' Checking another button must change selectedlanguage at once.
                buttons(1).Checked = True
                Assert.Equal("Deutsch", Form1.selectedlanguage)
                ' Calling chooselanguage with the panel as sender must leave the choice as it is.
                dialog.chooselanguage(Stand.Control(Of Panel)(dialog, "Panel1"), EventArgs.Empty)
                Assert.Equal("Deutsch", Form1.selectedlanguage)
            End Sub)
    End Sub

    <Fact>
    Public Sub LanguageDialogOkOpensTheMainWindowInTheChosenLanguage()
        Stand.OnWindowThread(
            Sub()
                Dim dialog As New preload
                dialog.Show()
                Stand.Control(Of Panel)(dialog, "Panel1").Controls.Cast(Of RadioButton)().Last().Checked = True
                Stand.Raise(dialog, "preload_yes_click")
                ' OK must open exactly one Form1, visible and in the chosen language (id 2), and
                ' hide the dialog.
                Dim main As Form1 = Application.OpenForms.OfType(Of Form1)().Single()
                Assert.True(main.Visible)
                Assert.False(dialog.Visible)
                Assert.Equal("2", Form1.selectedlanguageid)
            End Sub)
    End Sub

    <Fact>
    Public Sub LanguageDialogCancelEndsWithoutRecursing()
        Stand.OnWindowThread(
            Sub()
                Dim dialog As New preload
                dialog.Show()
                ' Cancel must dispose the dialog.
                Stand.Raise(dialog, "preload_no_click")
                Assert.True(dialog.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub LanguageDialogWithoutConnectionSaysSo()
        Stand.OnWindowThread(
            Sub()
                WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
                Dim texts As List(Of String) = Stand.AnswerDialogs(DialogResult.OK)
                Dim dialog As New preload
                ' With no connection, loadlanguages must show exactly one dialog, with the
                ' connection message.
                dialog.loadlanguages()
                Assert.Equal({"Please check your Internet connection."}, texts)
            End Sub)
    End Sub

End Class
