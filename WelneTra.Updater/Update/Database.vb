' Opens a password-protected Jet (Access) database picked by a ConnectionType and keeps the open
' OleDbConnection in a public field. The constructor maps the enum value to a file name, builds
' the connection string and opens it, rethrowing any failure with the file path in the message.
' Callers run commands on the public connection and call Dispose to close it.
Imports System.IO
Imports System.Data.OleDb

Namespace Update
    Public Class Database
        Private ReadOnly mdbFilename As String
        ''' <summary>
        ''' Keyed by ConnectionType and filled in the constructor; a value other than Quotes or
        ''' Rates finds no entry, so the file name becomes the path alone.
        ''' </summary>
        Private databaseFiles As Hashtable = New Hashtable(2)
        Const password = "YOUR_DATABASE_PASSWORD"
        Public connection As OleDbConnection

        Public Sub New(ByVal path As String, ByVal connection As ConnectionType)
            databaseFiles.Add(ConnectionType.Quotes, "WelneTra.Quotes.mdb")
            databaseFiles.Add(ConnectionType.Rates, "WelneTra.Rates.mdb")
            ' The path is joined without a separator, so it must end with one, for example
            ' "C:\App\" gives "C:\App\WelneTra.Quotes.mdb".
            mdbFilename = CStr(path & databaseFiles.Item(connection))

            Try
                Me.connection = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" + mdbFilename + ";Jet OLEDB:Database Password=" + password + ";")
            Catch ex As Exception
                Throw New Exception("Failed to establish connection to " + mdbFilename + vbCrLf + vbCrLf + ex.Message)
            End Try
            ' Kept in its own Try so the message tells whether building the connection or opening
            ' the file failed.
            Try
                Me.connection.Open()
            Catch ex As Exception
                Throw New Exception("Failed to open " + mdbFilename + vbCrLf + vbCrLf + ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The constructor leaves the connection open, so the owner must call this when done.
        ''' </summary>
        Public Sub Dispose()
            Me.connection.Close()
        End Sub

        Public Enum ConnectionType
            Quotes = 1
            Rates = 2
        End Enum

    End Class
End Namespace
