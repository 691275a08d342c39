''' <summary>
''' Post-download dialog: callers set the shared id, completepath and completefile before showing
''' it. On load it fetches captions and tooltips for id from the web service and applies them. Its
''' buttons open the downloaded file or its folder through the shell, or just close.
''' </summary>
Public Class completeform
    ''' <summary>
    ''' Selects which text set GetTexts returns, so it must be set before the form loads.
    ''' </summary>
    Public Shared id As Integer
    Public Shared completepath As String = ""
    Public Shared completefile As String = ""

    Private Sub completeform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.milestoneasicon
        Dim t As New ToolTip(components)
        t.AutoPopDelay = 5000
        t.InitialDelay = 1000
        t.ReshowDelay = 500
        t.ShowAlways = True

        ''gets texts from the web service
        Dim myservice As WebServiceSoapClient.WebService = New WebServiceSoapClient.WebService
        ' GetTexts(id) is called again for each caption and tooltip rather than being kept in a
        ' variable.
        Me.Text = myservice.GetTexts(id).CompleteDownloadCaption
        lbl_completeText.Text = myservice.GetTexts(id).CompleteDownloadTextBox
        btn_run.Text = myservice.GetTexts(id).CompleteDownloadRunButton
        btn_openfolder.Text = myservice.GetTexts(id).CompleteDownloadBrowseFolderButton
        btn_close.Text = myservice.GetTexts(id).CompleteDownloadCloseButton

        ''tooltips
        t.SetToolTip(btn_run, myservice.GetTexts(id).ToolTipCompleteScreenRunButton)
        t.SetToolTip(btn_openfolder, myservice.GetTexts(id).ToolTipCompleteScreenBrowseFolderButton)
        t.SetToolTip(btn_close, myservice.GetTexts(id).ToolTipCompleteScreenCloseButton)

    End Sub

    Private Sub btn_run_click() Handles btn_run.Click
        ' Opens completefile with its associated program, then closes the dialog.
        System.Diagnostics.Process.Start(completefile)
        Me.Close()
    End Sub

    Private Sub btn_openfolder_click() Handles btn_openfolder.Click
        ' Starting a folder path opens it in the shell's file browser.
        System.Diagnostics.Process.Start(completepath)
        Me.Close()
    End Sub

    Private Sub btn_close_click() Handles btn_close.Click
        Me.Close()
    End Sub
    Private Sub selfclose() Handles MyBase.FormClosed
        Me.Close()
    End Sub
End Class
