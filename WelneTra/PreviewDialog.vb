Imports System.IO

''' <summary>
''' Class which shows a dialog with a PDF preview.
''' </summary>
Public Class PreviewDialog
    Inherits System.Windows.Forms.Form

#Region "PROPERTIES"
    Dim mode As ViewerMode
    Public Enum ViewerMode
        Application = 1
        None = 2
        Standalone = 3
    End Enum

#End Region

#Region "CONSTRUCTORS"

    ''' <summary>
    ''' Creates a new PreviewDialog.
    ''' </summary>
    Public Sub New(Optional ByVal mode As ViewerMode = ViewerMode.Application)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.mode = mode
    End Sub

#End Region

#Region "METHODS"

    ''' <summary>
    ''' Returns the filename of the PDF without its directory.
    ''' </summary>
    ''' <param name="filename">The PDFs path included.</param>
    ''' <returns>The PDFs filename.</returns>
    Private Function GetRealFilename(ByVal filename As String) As String
        ' With no backslash, LastIndexOf gives -1, so the whole string is returned; "C:\q\a.pdf"
        ' gives "a.pdf".
        Return filename.Substring(filename.LastIndexOf("\") + 1)
    End Function

    ''' <summary>
    ''' Closes the currently running WebBrowser.
    ''' </summary>
    Public Sub CloseFile()
        Try
            WebBrowser.Dispose()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Opens a PDF in the WebBrowser.
    ''' </summary>
    ''' <param name="file">The Path to the PDF.</param>
    ''' <param name="description">Aditional information to show im Dialogs title.</param>
    ''' <param name="pageToLoad">The page to load.</param>
    Public Sub OpenFile(ByVal file As String, Optional ByVal description As String = "", Optional ByVal pageToLoad As Integer = 0)
        ' A missing file is ignored silently: the current browser and title stay as they are.
        If System.IO.File.Exists(file) Then
            Try
                ' The old browser must be disposed before the field is replaced, or it would stay
                ' in Controls.
                CloseFile()
                If pageToLoad > 0 Then
                    NewWebBrowser(New Uri(Path.GetFullPath(file)).AbsoluteUri & "#page=" & pageToLoad)
                Else
                    NewWebBrowser(file)
                End If

                ' Each call appends another suffix, so opening twice gives "Title - a - b".
                If description <> "" Then
                    Me.Text = Me.Text & " - " & description
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates a new WebBrowser to view a PDF.
    ''' </summary>
    ''' <param name="file">Path to the PDF.</param>
    Private Sub NewWebBrowser(ByVal file As String)
        Me.WebBrowser = New System.Windows.Forms.WebBrowser
        Me.WebBrowser.AllowNavigation = False
        Me.WebBrowser.AllowWebBrowserDrop = False
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Navigate(file)
        Me.WebBrowser.Size = New System.Drawing.Size(632, 424)
        Me.WebBrowser.TabIndex = 2
        Me.WebBrowser.Visible = True
        Me.WebBrowser.WebBrowserShortcutsEnabled = False
        Me.Controls.Add(Me.WebBrowser)
    End Sub

#End Region

#Region "EVENTS"
    ''' <summary>
    ''' Stops the running WebBrowser.
    ''' </summary>
    Private Sub PreviewDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Releases the browser before the form closes; CloseFile swallows errors, so this is
        ' harmless if the browser is already disposed.
        CloseFile()
        ' In Standalone mode, End stops the whole process here, so nothing after the dialog closes
        ' runs; other modes only close the dialog.
        If mode = ViewerMode.Standalone Then
            End
        End If
    End Sub

#End Region

End Class
