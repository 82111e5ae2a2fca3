Imports System.Net
Imports System.IO

Public Delegate Sub DownloadCompleteHandler(ByVal status As Boolean)
''' <summary>
''' totalBytes is the response ContentLength, which is -1 when the server sends no length.
''' </summary>
Public Delegate Sub DownloadProgressHandler(ByVal bytesRead As Integer, _
    ByVal totalBytes As Integer)
Public Class WebDownload
#Region "Public Properties"
    ''' <summary>
    ''' Both callbacks must be set before Start. If progressCallback is Nothing, any non-empty
    ''' download reports False.
    ''' </summary>
    Public completeCallback As DownloadCompleteHandler
    Public progressCallback As DownloadProgressHandler
    ''' <summary>
    ''' An existing file at this path is overwritten and opened without sharing.
    ''' </summary>
    Public saveFileTo As String
    Public sourceURL As String
#End Region
#Region "Public Methods"
    ''' <summary>
    ''' Runs synchronously, so callbacks fire on the calling thread.
    ''' </summary>
    Public Sub Start()
        Dim readBufferSize As Integer = 1024
        ' VB sizes arrays by upper bound, so this holds 1025 bytes, but each read fills at most
        ' the first 1024.
        Dim readBuffer(readBufferSize) As Byte
        Dim bytesRead As Integer = 0
        Dim totalBytes As Integer
        Dim responseStream As Stream = Nothing
        Dim fileStream As FileStream = Nothing
        Dim reader As BinaryReader = Nothing
        Dim writer As StreamWriter
        Dim tempBytesRead As Integer
        Dim request As HttpWebRequest = Nothing
        Dim response As HttpWebResponse = Nothing

        Try
            request = CType(WebRequest.Create(sourceURL), HttpWebRequest)
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch
            completeCallback.Invoke(False)
            Exit Sub
        End Try

        ' request is Nothing only when creation or the cast failed, which was already reported
        ' above.
        If Not request Is Nothing Then
            If request.HaveResponse Then
                Try
                    ' a handle on the file
                    fileStream = New FileStream(saveFileTo, FileMode.Create, FileAccess.Write, FileShare.None)

                    ' get the network stream for reading
                    responseStream = response.GetResponseStream()

                    ' a binary reader is used to read from the responseStream
                    reader = New BinaryReader(responseStream)

                    ' a writer over the file stream
                    writer = New StreamWriter(fileStream)

                    ' start reading
                    bytesRead = 0

                    ' get the size of the file
                    totalBytes = response.ContentLength
                    ' Each chunk's progress is reported before it is written, and a zero-byte read
                    ' ends the loop.
                    Do
                        ' read bytes
                        tempBytesRead = responseStream.Read(readBuffer, 0, readBufferSize)

                        ' check to see if we have finished
                        If tempBytesRead = 0 Then Exit Do

                        ' keep a running count of all bytes read
                        bytesRead += tempBytesRead

                        ' report on progress
                        progressCallback.Invoke(bytesRead, totalBytes)

                        ' write to the file
                        fileStream.Write(readBuffer, 0, tempBytesRead)
                    Loop
                    ' done write out the file
                    writer.Close()
                    fileStream.Close()
                    completeCallback.Invoke(True)
                Catch
                    ' complete with false
                    completeCallback.Invoke(False)
                Finally
                    If Not reader Is Nothing Then
                        reader.Close()
                    End If
                    If Not responseStream Is Nothing Then
                        responseStream.Close()
                    End If
                    If Not fileStream Is Nothing Then
                        fileStream.Close()
                    End If
                End Try
            Else
                ' complete with false
                completeCallback.Invoke(False)
            End If
        End If

    End Sub
#End Region
End Class
