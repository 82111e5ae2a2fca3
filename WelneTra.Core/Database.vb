' Opens a password-protected Access database through the Jet OLE DB provider and exposes the open
' connection for queries. The constructor picks one of two database files by ConnectionType, joins
' it to the given folder, then creates and opens the connection, so a constructed instance is
' already connected. GetVersion queries through that connection, and Dispose closes it.
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Collections


Public Class Database


    Public Const DATABASE_FILE_QUOTES As String = "WelneTra.Quotes.mdb"
    Public Const DATABASE_FILE_RATES As String = "WelneTra.Rates.mdb"

    Private databaseFiles As Hashtable

    Public Enum ConnectionType
        Quotes = 1
        ''' <summary>
        ''' Rates takes the value 2, so each alias below equals one of the two Hashtable keys added
        ''' in the constructor.
        ''' </summary>
        Rates
        ' Other names of the two files: the quote tables and the rates tables.
        OleDb = Rates
        adminParam = Rates
        Access = Quotes
        ModifyQuote = Quotes
    End Enum


    Public connection As OleDbConnection


    Private ReadOnly mdbFilename As String
    Private Const [password] As String = "YOUR_DATABASE_PASSWORD"


    Public Sub New(ByVal path As String, ByVal connection As ConnectionType)

        ' Assign database files to enum
        databaseFiles = New Hashtable(2)

        databaseFiles.Add(ConnectionType.Quotes, DATABASE_FILE_QUOTES)
        databaseFiles.Add(ConnectionType.Rates, DATABASE_FILE_RATES)

        ' Concatenate the path to the database filename
        mdbFilename = path & databaseFiles.Item(connection)

        ' Try to establish a connection to the database
        Try
            ' The path is joined with no separator, so it must end with one: "C:\data\" with Rates
            ' gives "C:\data\WelneTra.Rates.mdb".
            Me.connection = New OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdbFilename & ";Jet OLEDB:Database Password=" & [password] & ";")
        Catch ex As Exception
            Console.WriteLine("Failed to establish connection to " & mdbFilename)
            Console.WriteLine(ex.ToString)
            Throw New Exception("Failed to establish connection to " & mdbFilename & vbCrLf & vbCrLf & ex.Message)
        End Try

        ' Try to open the connection to the database
        Try
            ' Creating and opening are caught separately so the message names the failing step;
            ' the full exception goes to the console, and the rethrown Exception keeps only its
            ' message.
            Me.connection.Open()
        Catch ex As Exception
            Console.WriteLine("Failed to open " & mdbFilename)
            Console.WriteLine(ex.ToString)
            Throw New Exception("Failed to open " & mdbFilename & vbCrLf & vbCrLf & ex.Message)
        End Try

    End Sub

    Public Sub Dispose()
        connection.Close()
    End Sub

    Public Function GetVersion() As String
        ' Access's & operator joins the three columns: 2, 1 and 0 give "2.1.0".
        Dim cmdGetVersion As New OleDbCommand("SELECT major & '.' & minor & '.' & hotfix FROM version", connection)
        Dim drGetVersion As OleDbDataReader
        Dim version As String = ""

        drGetVersion = cmdGetVersion.ExecuteReader
        ' Only the first row is read; with no rows the result stays an empty string.
        If (drGetVersion.HasRows) Then
            drGetVersion.Read()
            version = Convert.ToString(drGetVersion.GetValue(0))
        End If

        drGetVersion.Close()

        Return version
    End Function

End Class
