Imports System.IO
Imports System.Net

''' <summary>
''' Downloads one file over HTTP, chunk by chunk, reporting its size and progress. Form1 runs
''' DownloadFileWithProgress on its download thread; the events are raised on the thread of the
''' program's windows, where their handlers may touch controls.
''' </summary>
Public Class webdownloader

    ''' <summary>
    ''' Set True when the window closes or the user quits: the download stops at its next chunk
    ''' and raises no further event.
    ''' </summary>
    Public Shared filedone As Boolean = False

    Public Event FileDownloadSizeObtained(ByVal iFileSize As Long)
    Public Event AmountDownloadedChanged(ByVal iNewProgress As Long)
    Public Event FileDownloadComplete()
    Public Event FileDownloadFailed(ByVal ex As Exception)

    Public Sub DownloadFileWithProgress(ByVal URL As String, ByVal Location As String)
        Dim file As FileStream = Nothing
        Try
            Using response As WebResponse = WebRequest.Create(URL).GetResponse()
                OnWindowThread(Sub() RaiseEvent FileDownloadSizeObtained(response.ContentLength))
                file = New FileStream(Location, FileMode.Create, FileAccess.Write)
                Dim stream As Stream = response.GetResponseStream()
                Dim buffer(8191) As Byte
                Dim downloaded As Long = 0
                Dim count As Integer = stream.Read(buffer, 0, buffer.Length)
                Do While count > 0
                    If filedone Then
                        file.Close()
                        Return
                    End If
                    file.Write(buffer, 0, count)
                    downloaded += count
                    OnWindowThread(Sub() RaiseEvent AmountDownloadedChanged(downloaded))
                    count = stream.Read(buffer, 0, buffer.Length)
                Loop
                ' Mono ends the stream without an error when the connection closes early.
                If response.ContentLength > downloaded Then Throw New IOException("The connection closed before the whole file arrived.")
            End Using
            file.Close()
            OnWindowThread(Sub() RaiseEvent FileDownloadComplete())
        Catch ex As Exception
            If file IsNot Nothing Then file.Close()
            If Not filedone Then OnWindowThread(Sub() RaiseEvent FileDownloadFailed(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Runs raise on the thread of the program's first open window, or directly when no window
    ''' is open or this already is that thread.
    ''' </summary>
    Private Sub OnWindowThread(ByVal raise As MethodInvoker)
        Dim window As Form = If(Application.OpenForms.Count > 0, Application.OpenForms(0), Nothing)
        If window IsNot Nothing AndAlso window.InvokeRequired Then
            window.Invoke(raise)
        Else
            raise()
        End If
    End Sub

    ''' <summary>
    ''' A size for the progress label: bytes, or KB, MB or GB with two decimals.
    ''' </summary>
    Public Shared Function FormatFileSize(ByVal Size As Long) As String
        Dim units() As String = {"bytes", "KB", "MB", "GB"}
        Dim value As Double = Size
        Dim unit As Integer = 0
        Do While value >= 1024 And unit < units.Length - 1
            value /= 1024
            unit += 1
        Loop
        Return If(unit = 0, Size.ToString(), value.ToString("0.00")) & " " & units(unit)
    End Function

End Class
