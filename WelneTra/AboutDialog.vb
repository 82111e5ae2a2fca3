Imports System.ComponentModel

Public Class AboutDialog

    Private m_registry As Registry

    ' Form content from WelneTra registry
    Sub New(ByVal appRegistry As Registry)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

        ' Set the registry
        Me.m_registry = appRegistry

        ' Populate the registration information
        Me.InitializeInformation()

    End Sub

    ''' <summary>
    ''' Enter and Esc also close the form, since this button is both its AcceptButton and
    ''' CancelButton.
    ''' </summary>
    Private Sub Click_Button_Close(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click

        ' Close form
        Me.Close()

    End Sub

    Private Sub Click_Button_Details(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Details.Click

        ' Create new dialog to show details
        Using details_dialog As New DetailsDialog(Me.m_registry)
            ' Modal, so this window takes no input until the details window closes.
            details_dialog.ShowDialog()
        End Using


    End Sub

    ''' <summary>
    ''' A non-empty phone must hold at least ten characters, or Substring throws; anything past the
    ''' tenth is dropped. For example, "5551234567" shows as "(555) 123-4567".
    ''' </summary>
    Private Sub InitializeInformation()

        ' First get all the values for the registration
        Dim registration_information As Hashtable = Me.m_registry.Registration

        ' Initialize the name and address
        Me.TextBox_RegisteredTo.Text = registration_information("name") & vbNewLine & registration_information("address") & vbNewLine & String.Format("{0}, {1} {2}", registration_information("city"), registration_information("state"), registration_information("zip"))

        ' Then, include the phone number only if it has been specified
        If registration_information("phone") <> "" Then

            ' Then, initialize the phone number
            Me.TextBox_RegisteredTo.Text &= vbNewLine & String.Format("Phone: ({0}) {1}-{2}", registration_information("phone").Substring(0, 3), registration_information("phone").Substring(3, 3), registration_information("phone").Substring(6, 4))

        End If

        If registration_information("email") <> "" Then

            ' Then, initialize the e-mail address
            Me.TextBox_RegisteredTo.Text &= vbNewLine & String.Format("E-mail: {0}", registration_information("email"))

        End If

        ' Initialize the version
        Me.Label_Version.Text = Me.m_registry.CurrentVersion

        ' Initialize the URL
        Me.LinkLabel_URL.Tag = Me.m_registry.URL

    End Sub

    Private Sub LinkLabel_URL_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_URL.LinkClicked
        ' The target is the registry URL kept in Tag, not the link text, which only names the
        ' insurer.
        System.Diagnostics.Process.Start(Me.LinkLabel_URL.Tag)
    End Sub

End Class
