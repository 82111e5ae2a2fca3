#Const DEBUG_ADO = 0
#Const DEBUG_WELNETRA_SERVICE = 1

Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.IO.Path
Imports System.Data.Odbc

Partial Public Class Rates
#Region " Class variables "
    Dim assembly As Assembly = Assembly.GetAssembly(GetType(Rates))
    ' cache for all parameters and rates
    Dim cache As Hashtable
    ' the WELNETRA database (if connected)
    Dim database As Database
    ' the PARAMETER database
    Dim parameters As Parameters = New Parameters
    Dim state As Hashtable

    ' IMO name
    Dim IMO As IMO

    Const maxApplicants As Integer = 10 ' used for setting number of minimum columns in the rates tables
    ReadOnly path As String

    ' defaults
    Const maternity As Double = 267
    ' states
    Const state_GA_BMM As Double = 0.15F
    Const state_GA_BMT As Double = 0.05F
    Const state_GA_HHT As Double = 0.05F
    Const state_GA_MDB As Double = 0.4F
    Const state_GA_MOB As Double = 0.5
    Const state_TX_SMB As Double = 1.16F
#End Region

#Region " Class constructor "
    ''' <summary>
    ''' Callback is ByRef, so a Nothing passed in is replaced by the default SplashCallback and the
    ''' caller's variable sees that handler.
    ''' </summary>
    Public Sub New(ByVal IMO As IMO, ByVal path As String, Optional ByRef callback As SplashHandler = Nothing, Optional ByVal mode As ApplicationMode = ApplicationMode.Live)
        ' set IMO and path
        Me.IMO = IMO
        Me.mode = mode
        Me.path = path

        ' Only Live mode opens the database; in any other mode database stays Nothing.
        If Me.mode = ApplicationMode.Live Then
            ' initialise the database
            database = New Database(path, Database.ConnectionType.OleDb)
        End If

        ' pass in handler as default
        If callback Is Nothing Then callback = AddressOf SplashCallback

        ' Caching runs inside the constructor, so New returns only after the rates are loaded.
        CacheDatabase(callback)
    End Sub

    Private Sub CacheDatabase(ByRef splashCallback As SplashHandler)
        Select Case mode
            Case ApplicationMode.Live
                ' load rates from MDB file into a hashtable
                CacheMDBDatabase(splashCallback)

            ' Offline mode caches nothing here but still reports Ready.
            Case ApplicationMode.Offline

        End Select

        splashCallback("Ready")
    End Sub
#End Region
End Class
