''' <summary>
''' Checks the completion dialog. It must show the captions of the language chosen through
''' completeform.id. Its Close button must only close it, while Run must close it and start the
''' downloaded file. The started file proves it ran by appending a line to IDMSetup.log in the
''' temporary folder.
''' </summary>
Public Class CompleteFormTests

    <Fact>
    Public Sub ShowsTheTextsOfItsLanguage()
        Stand.OnWindowThread(
            Sub()
                ' The id is set before New, because the test expects the dialog to have loaded the
                ' German texts as soon as it is shown.
                completeform.id = 2
                Dim dialog As New completeform
                dialog.Show()
                Assert.Equal("Download abgeschlossen", dialog.Text)
                Assert.StartsWith("Das Installationsprogramm", Stand.Control(Of Label)(dialog, "lbl_completeText").Text)
                Assert.Equal({"Starten", "Ordner", "Schließen"}, {"btn_run", "btn_openfolder", "btn_close"}.Select(Function(b) Stand.Control(Of Button)(dialog, b).Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub RunStartsTheFileAndCloseOnlyCloses()
        Dim log As String = Path.Combine(Path.GetTempPath(), "IDMSetup.log")
        ' Deleting the log first makes its later presence the proof that the file was started.
        File.Delete(log)
        Stand.OnWindowThread(
            Sub()
                completeform.id = 1
                completeform.completefile = Path.Combine(Stand.Folder, "IDMSetup.exe")
                Dim dialog As New completeform
                dialog.Show()
                Stand.Raise(dialog, "btn_close_click")
                Assert.True(dialog.IsDisposed)
                ' Close must start nothing, so the log still does not exist.
                Assert.False(File.Exists(log))
                dialog = New completeform
                dialog.Show()
                Stand.Raise(dialog, "btn_run_click")
                Assert.True(dialog.IsDisposed)
                ' The log appears only once the started file has run, so the test pumps until it
                ' exists instead of checking at once.
                Stand.PumpUntil(Function() File.Exists(log))
            End Sub)
        Assert.Contains("installer started: " & Path.Combine(Stand.Folder, "IDMSetup.exe"), File.ReadAllText(log))
    End Sub

End Class
