' Runs at startup and lets the user pick an install language before the main form opens. On load
' it exits if another process with the same name is running; otherwise it shows the splash form
' while the web service is queried. If the service's version is not 1.0, its message is shown and
' the application exits. Otherwise one radio button is added per language returned, and the chosen
' text goes to the shared fields. Confirming sets DialogResult to OK, so closing no longer exits
' the application; any other close, or the no button, exits.
Imports System.IO.Path
Imports System.Drawing.Color
Public Class preload

    Private Shared installerlanguage As String = ""
    Public Shared GetProcesses As System.Diagnostics.Process()()
    Private Property appProc As System.Diagnostics.Process()

    Private Sub Preload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.torridex
        Form.CheckForIllegalCrossThreadCalls = False
        Dim currentProcName As String = Process.GetCurrentProcess.ProcessName
        ' The list includes this process too, so a length above one means another copy is already
        ' running.
        Dim appProc() As Process = System.Diagnostics.Process.GetProcessesByName(currentProcName)
        If appProc.Length > 1 Then
            MessageBox.Show("Another Instance of Fabrikam Internet Download Manager is already running", "Multiple Instances Forbidden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Application.Exit()
        Else
            Dim frm As New SplashScreen1
            frm.Show() ' If you wanted to use this as an actual splash form while your application loads, you wouldnt simply use Form.Show, rather, do your loading here.
            Application.DoEvents() ' Lets the wait screen paint before the service calls below block this thread.
            loadlanguages()
            frm.Close()
        End If
    End Sub
    Public Sub loadlanguages()
        Try
            Dim ws As New WebServiceSoapClient.WebService
            If ws.GetVersion() <> 1.0 Then oldversion(ws.GetVersionMessage) : Return
            ' y is the vertical position of the next button: 5, then 30, 55 and so on. The value 5
            ' also marks the first language, which is checked and stored so a language is set even
            ' without a click.
            Dim y As Integer = 5
            Dim language As WebServiceSoapClient.LanguageData
            For Each language In ws.GetTotalLanguage()
                Dim rdbButton As New RadioButton
                If y = 5 Then rdbButton.Checked = True : Form1.selectedlanguage = language.Language
                rdbButton.Location = New Point(5, y)
                rdbButton.AutoSize = True
                rdbButton.Text = language.Language
                AddHandler rdbButton.CheckedChanged, AddressOf chooselanguage
                Me.Panel1.Controls.Add(rdbButton)
                y = y + 25
            Next
            ' The form and panel are shown only once every button is in place.
            Me.Visible = True
            Me.Panel1.Visible = True

        Catch ex As Exception
            ' Any failure in the service calls above lands here, not only a lost connection.
            MsgBox("Please check your Internet connection.")
            Application.Exit()
        End Try
    End Sub
    Public Sub oldversion(ByVal str)
        MsgBox(str)
        Application.Exit()
    End Sub
    Public Sub onclose(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' A closing that Application.Exit itself started does not call it again.
        If DialogResult <> Windows.Forms.DialogResult.OK AndAlso e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
    End Sub
    Public Sub chooselanguage(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Click
        ' A click on the panel itself, beside the buttons, chooses nothing.
        If sender Is Panel1 Then Return
        ' sender is late-bound, so its Text is read at run time from whichever radio button raised
        ' the event.
        installerlanguage = sender.text
        Form1.selectedlanguage = sender.text
    End Sub
    Private Sub preload_yes_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles preload_yes.Click
        Me.preload_yes.Update()
        ' Setting OK before hiding stops onclose from exiting the application when this form later
        ' closes.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Form1.Show()
        Me.Hide()
    End Sub
    Private Sub preload_no_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles preload_no.Click
        Application.Exit()

    End Sub
End Class
