' Builds the main form and prepares everything the application needs before it is shown, with a
' splash screen reporting status. It reads settings from the registry wrapper and then makes sure
' the data folders exist. It copies the quotes and rates databases from the install folder when
' they are missing, and refreshes the rates copy when the installed file is newer. It then loads
' parameters and the IMO area, and opens both databases. Any failure in these steps shows a
' numbered error and ends the process with End.
Imports System.IO
Imports System.Resources
Imports System.Security.Cryptography
Imports System.Configuration
Imports WelneTra.Registry
Imports WelneTra.Parameters
Imports WelneTra.Database
Imports WelneTra.Quote
Imports WelneTra.Rates
Imports WelneTra.Plans
Imports WelneTra.Errors
Imports WelneTra.Help
Imports WelneTra.Download


Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        ' initializing is True only while InitializeComponent runs.
        initializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        initializing = False
        'Add any initialization after the InitializeComponent() call

        Dim createdNew As Boolean = False
        ' Named mutex taken with initial ownership; createdNew reports whether this process
        ' created the name or another instance already holds it.
        SIM = New Threading.Mutex(True, "WelneTra.exe", createdNew)

        'Application Splash
        splashScreen = New SplashScreen
        splashScreen.Show()
        splashScreen.SetStatus("Initializing...")

        'Application Errors
        errors = New Errors

        'Application Help
        help = New Help

        'Application Mode
        mode = ApplicationMode.None

        'Registry
        Try : registry = New Registry
        Catch ex As Exception
            ShowError("100", ex.Message)
            End
        End Try

        'Program data directory
        If Not Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\WelneTra\") Then
            ' The data folder under My Documents is built by string concatenation, the same way as
            ' the registry paths below, which are expected to end with a path separator.
            Try : Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\WelneTra\")
            Catch ex As Exception
                ShowError("110", ex.Message)
                End
            End Try
        End If

        'Cover letter directory
        If Not Directory.Exists(registry.CoverLetterPath) Then
            Try : Directory.CreateDirectory(registry.CoverLetterPath)
            Catch ex As Exception
                ShowError("111", ex.Message)
                End
            End Try
        End If

        'Saved quotes directory
        If Not Directory.Exists(registry.SavedQuotesPath) Then
            Try : Directory.CreateDirectory(registry.SavedQuotesPath)
            Catch ex As Exception
                ShowError("112", ex.Message)
                End
            End Try
        End If

        'Database - Quotes
        If Not File.Exists(registry.SavedQuotesPath & "WelneTra.Quotes.mdb") Then
            ' The quotes database is only copied when absent, so a user's saved quotes are never
            ' replaced here.
            Try : File.Copy(registry.InstallPath & "WelneTra.Quotes.mdb", registry.SavedQuotesPath & "WelneTra.Quotes.mdb")
            Catch ex As Exception
                ShowError("113", ex.Message)
                End
            End Try
        End If

        'Database - Rates
        If Not File.Exists(registry.SavedQuotesPath & "WelneTra.Rates.mdb") Then
            Try : File.Copy(registry.InstallPath & "WelneTra.Rates.mdb", registry.SavedQuotesPath & "WelneTra.Rates.mdb")
            Catch ex As Exception
                ShowError("114", ex.Message)
                End
            End Try
        Else
            'If the database has been versioned, replace it
            Dim installedRates As New FileInfo(registry.InstallPath & "WelneTra.Rates.mdb")
            Dim savedRates As New FileInfo(registry.SavedQuotesPath & "WelneTra.Rates.mdb")
            ' Example: an installed rates file written more recently than the saved copy causes an
            ' overwrite, discarding the saved copy in favour of the shipped one.
            If installedRates.LastWriteTime > savedRates.LastWriteTime Then
                Try : File.Copy(registry.InstallPath & "WelneTra.Rates.mdb", registry.SavedQuotesPath & "WelneTra.Rates.mdb", True)
                Catch ex As Exception
                    ShowError("115", ex.Message)
                    End
                End Try
            End If
        End If

        'Parameters
        Try : parameters = New Parameters
        Catch ex As Exception
            ShowError("109", ex.Message)
            End
        End Try

        'IMO - Area
        Try : Me.IMO = [Enum].Parse(GetType(WelneTra.IMO), registry.IMO)
        Catch ex As Exception
            ShowError("104", ex.Message)
            End
        End Try

        'Administrative Override
        Dim settings As New AppSettingsReader

        ' The empty Catch means a missing key, or a failure in InitializeAdministrativeOverride,
        ' leaves startup running without the override.
        Try
            ' ToUpper makes the match case-insensitive, so "enable" also turns the override on.
            If CStr(settings.GetValue("Administrative Override", GetType(String))).ToUpper = "ENABLE" Then
                administrativeOverride = True
                InitializeAdministrativeOverride()
            End If
        Catch
        End Try

        mode = ApplicationMode.Application

        'Databases
        Try
            ' Both databases open from SavedQuotesPath, so the copy steps above must run first.
            quotesDatabase = New Database(registry.SavedQuotesPath, ConnectionType.Quotes)
            ratesDatabase = New Database(registry.SavedQuotesPath, ConnectionType.Rates)
        Catch ex As Exception
            ShowError("101", ex.Message)
            End
        End Try

        'Database update utilities
        ApplyDatabaseUpdates()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components and dialogs are released only on an explicit Dispose, not during
        ' finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If Not (previewDialog Is Nothing) Then
                previewDialog.Dispose()
            End If
            If Not (mySavedQuotes Is Nothing) Then
                mySavedQuotes.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
