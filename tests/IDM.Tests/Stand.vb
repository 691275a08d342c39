Imports System.Net
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the service stand-in, started once in this process with the program's
''' requests sent to it as their proxy, and the running of a test on a window thread of its own.
''' </summary>
Public Module Stand

    Public ReadOnly Proxy As WebProxy = StartService()

    ''' <summary>The folder of the stand-in's files (service.xml, pictures, IDMSetup.exe, setlog.log).</summary>
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    Private Function StartService() As WebProxy
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        ServiceStub.Start(port, 100)
        Return New WebProxy("http://127.0.0.1:" & port)
    End Function

    ''' <summary>
    ''' Runs test on a new thread with the stand-in as proxy, so that the forms it opens, and any
    ''' Application.Exit of the program's, stay with that thread; closes what it left open.
    ''' </summary>
    Public Sub OnWindowThread(ByVal test As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Try
                    test()
                Catch ex As Exception
                    failure = ex
                Finally
                    For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
                        form.Dispose()
                    Next
                End Try
            End Sub)
        WebRequest.DefaultWebProxy = Proxy
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Answers each message box and modal dialog that opens on this thread with answer, and returns the
    ''' list in which their texts are recorded (a message box's message, else the window's title).
    ''' </summary>
    Public Function AnswerDialogs(ByVal answer As DialogResult) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                    Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    texts.Add(If(message Is Nothing, dialog.Text, CStr(message.GetValue(dialog))))
                    dialog.DialogResult = answer
                Next
            End Sub
        timer.Start()
        Return texts
    End Function

    ''' <summary>Runs a form's event handler that has no other way in, as its control would.</summary>
    Public Sub Raise(ByVal form As Form, ByVal handler As String)
        Dim method As MethodInfo = form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance)
        method.Invoke(form, If(method.GetParameters().Length = 0, Nothing, New Object() {form, EventArgs.Empty}))
    End Sub

    ''' <summary>Lets the thread's windows work until done is true, or fails after seconds.</summary>
    Public Sub PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until done()
            If DateTime.Now > limit Then Throw New TimeoutException("Waited " & seconds & " s in vain")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    Public Function Control(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

End Module
