' Stand-in for the vendor's SOAP web service and download server, which can't be had here.
' Start: mono ServiceStub.exe PORT [MS-PER-KB]; it listens on 127.0.0.1:PORT. Start the program
' with http_proxy=http://127.0.0.1:PORT, so that every request it makes comes here in proxy form.
' - POST to the web service: answers GetVersion, GetVersionMessage, GetTotalLanguage, GetTexts,
'   GetFiles and SetLog from service.xml (a SOAP fault for an id it doesn't hold); SetLog appends
'   what it was sent to setlog.log beside this program.
' - GET on a host that service.xml's URLs name: the file of that name beside this program (the
'   pictures from www/ and the stand-in installer IDMSetup.exe), sent 1 KB at a time, MS-PER-KB
'   apart (100 unless given), like a slow link; 404 when there is no such file.
' - any other GET (the program's connection check): 200 OK.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Xml.Linq
Imports <xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/">
Imports <xmlns="http://tempuri.org/">

Public Module ServiceStub

    Private folder As String = AppDomain.CurrentDomain.BaseDirectory
    Private data As XElement
    Private hosts As New List(Of String)
    Private pause As Integer

    Sub Main(ByVal args() As String)
        Start(CInt(args(0)), If(args.Length > 1, CInt(args(1)), 100))
        Console.WriteLine("Service stand-in listening on 127.0.0.1:" & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start(ByVal port As Integer, ByVal msPerKB As Integer)
        data = XElement.Load(Path.Combine(folder, "service.xml"))
        For Each value In data.Descendants().Where(Function(e) e.Value.StartsWith("http://"))
            hosts.Add(New Uri(value.Value).Host)
        Next
        pause = msPerKB
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim listening As New Threading.Thread(
            Sub()
                Do
                    Dim client As TcpClient = listener.AcceptTcpClient()
                    Threading.ThreadPool.QueueUserWorkItem(Sub() Answer(client))
                Loop
            End Sub)
        listening.IsBackground = True
        listening.Start()
    End Sub

    ''' <summary>Reads one request (its URL absolute, as a proxy gets it), answers it and closes.</summary>
    Private Sub Answer(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim head As String = ""
            Do Until head.EndsWith(vbCrLf & vbCrLf)
                Dim b As Integer = stream.ReadByte()
                If b < 0 Then Return
                head &= ChrW(b)
            Loop
            Dim lines() As String = head.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim request() As String = lines(0).Split(" "c)
            Dim url As New Uri(request(1))
            Dim header = Function(name As String) lines.Where(Function(l) l.StartsWith(name & ":", StringComparison.OrdinalIgnoreCase)).Select(Function(l) l.Substring(name.Length + 1).Trim()).FirstOrDefault()
            If header("Expect") = "100-continue" Then Write(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            Dim file As String = Path.Combine(folder, Path.GetFileName(url.AbsolutePath))
            If request(0) = "POST" Then
                Dim body(CInt(header("Content-Length")) - 1) As Byte
                Dim count As Integer = 0
                Do While count < body.Length
                    count += stream.Read(body, count, body.Length - count)
                Loop
                Dim status As String = "200 OK"
                Dim envelope As XElement
                Try
                    envelope = <soap:Envelope><soap:Body><%= Operation(XElement.Parse(Text.Encoding.UTF8.GetString(body)).<soap:Body>.Elements().First()) %></soap:Body></soap:Envelope>
                Catch ex As Exception
                    status = "500 Internal Server Error"
                    envelope = <soap:Envelope><soap:Body><soap:Fault><faultcode xmlns="">soap:Client</faultcode><faultstring xmlns=""><%= ex.Message %></faultstring><detail xmlns=""/></soap:Fault></soap:Body></soap:Envelope>
                End Try
                Send(stream, status, "text/xml; charset=utf-8", Text.Encoding.UTF8.GetBytes(envelope.ToString()), 0)
            ElseIf Not hosts.Contains(url.Host) Then
                Send(stream, "200 OK", "text/html", {}, 0)
            ElseIf IO.File.Exists(file) Then
                Send(stream, "200 OK", "application/octet-stream", IO.File.ReadAllBytes(file), pause)
            Else
                Send(stream, "404 Not Found", "text/html", {}, 0)
            End If
        End Using
    End Sub

    ''' <summary>The response element of one operation, from its request element.</summary>
    Private Function Operation(ByVal request As XElement) As XElement
        Dim name As String = request.Name.LocalName
        Dim result As Object
        Select Case name
            Case "GetVersion", "GetVersionMessage"
                result = data.Element(GetXmlNamespace() + name).Value
            Case "GetTotalLanguage"
                result = data.<language>.<LanguageData>
            Case "GetTexts"
                result = Language(request.<id>.Value).<Data>.Elements()
            Case "GetFiles"
                result = Language(request.<id>.Value).<FileDownload>.Elements()
            Case "SetLog"
                IO.File.AppendAllText(Path.Combine(folder, "setlog.log"), String.Join(vbTab, request.Elements().Select(Function(e) e.Value)) & Environment.NewLine)
                result = True
            Case Else
                Throw New InvalidOperationException("No operation " & name)
        End Select
        Return New XElement(GetXmlNamespace() + (name & "Response"), New XElement(GetXmlNamespace() + (name & "Result"), result))
    End Function

    Private Function Language(ByVal id As String) As XElement
        Dim found As XElement = data.<language>.FirstOrDefault(Function(l) l.<LanguageData>.<Id>.Value = id)
        If found Is Nothing Then Throw New ArgumentException("No language with id " & id)
        Return found
    End Function

    Private Sub Send(ByVal stream As NetworkStream, ByVal status As String, ByVal type As String, ByVal bytes() As Byte, ByVal msPerKB As Integer)
        Write(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & type & vbCrLf & "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf & "Proxy-Connection: close" & vbCrLf & vbCrLf)
        For offset As Integer = 0 To bytes.Length - 1 Step 1024
            If offset > 0 Then Threading.Thread.Sleep(msPerKB)
            stream.Write(bytes, offset, Math.Min(1024, bytes.Length - offset))
        Next
    End Sub

    Private Sub Write(ByVal stream As NetworkStream, ByVal text As String)
        Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

End Module
