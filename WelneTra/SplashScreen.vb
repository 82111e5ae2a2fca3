Public Class SplashScreen
#Region "Create"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Status"
    Public Sub SetStatus(ByVal [status] As String)
        ' The status "Ready" closes the splash instead of being displayed.
        If [status] = "Ready" Then
            Me.Close()
        Else
            TextBox_Status.Text = [status]
            ' Repaint now so the text shows while loading keeps the thread busy.
            Me.Update()
        End If
    End Sub
#End Region
End Class
