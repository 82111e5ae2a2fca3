Imports WelneTra.Download

Public Class WebDownloadTests

    <Fact>
    Public Sub AFailingUrlCompletesWithFalse()
        Dim completed As New List(Of Boolean)
        Dim download As New WebDownload()
        ' The URL points at a loopback port from FreePort, where the test expects the request to
        ' fail.
        download.sourceURL = "http://127.0.0.1:" & MainWindow.FreePort() & "/update.exe"
        download.saveFileTo = Path.GetTempFileName()
        download.completeCallback = Sub(status) completed.Add(status)
        download.progressCallback = Sub(read, total)
                                    End Sub
        download.Start()
        ' Start must have called the completion callback before it returns, exactly once, and only
        ' with False.
        Assert.NotEmpty(completed)
        Assert.Single(completed)
        Assert.DoesNotContain(True, completed)
    End Sub
End Class
