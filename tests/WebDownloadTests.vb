Imports System.Net
Imports WelneTra.Download

Public Class WebDownloadTests

    Private Shared Function FreePort() As Integer
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    <Fact>
    Public Sub DownloadsAServedFileReportingProgressAndCompletion()
        Dim payload(5000) As Byte
        For i As Integer = 0 To payload.Length - 1
            payload(i) = CByte(i Mod 251)
        Next
        Dim prefix As String = "http://127.0.0.1:" & FreePort() & "/"
        Dim server As New HttpListener()
        server.Prefixes.Add(prefix)
        server.Start()
        Dim serving = Threading.Tasks.Task.Run(Sub()
                                                   Dim context As HttpListenerContext = server.GetContext()
                                                   context.Response.ContentLength64 = payload.Length
                                                   context.Response.OutputStream.Write(payload, 0, payload.Length)
                                                   context.Response.Close()
                                               End Sub)
        Dim target As String = Path.GetTempFileName()
        Dim completed As New List(Of Boolean)
        Dim lastRead As Integer, lastTotal As Integer
        Dim download As New WebDownload()
        download.sourceURL = prefix & "update.exe"
        download.saveFileTo = target
        download.completeCallback = Sub(status) completed.Add(status)
        download.progressCallback = Sub(read, total)
                                        lastRead = read
                                        lastTotal = total
                                    End Sub
        download.Start()
        serving.Wait(5000)
        server.Stop()

        Assert.Equal({True}, completed.ToArray())
        Assert.Equal(payload.Length, lastRead)
        Assert.Equal(payload.Length, lastTotal)
        Assert.Equal(payload, IO.File.ReadAllBytes(target))
        IO.File.Delete(target)
    End Sub

    <Fact>
    Public Sub AFailingUrlCompletesWithFalse()
        Dim completed As New List(Of Boolean)
        Dim download As New WebDownload()
        download.sourceURL = "http://127.0.0.1:" & FreePort() & "/update.exe"
        download.saveFileTo = Path.GetTempFileName()
        download.completeCallback = Sub(status) completed.Add(status)
        download.progressCallback = Sub(read, total)
                                    End Sub
        download.Start()
        Assert.NotEmpty(completed)
        Assert.DoesNotContain(True, completed)
    End Sub
End Class
