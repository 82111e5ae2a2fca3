''' <summary>
''' Collects a name, address, phone and email, seeded from a caller's hashtable and returned through
''' GetRegistration. Each edit re-runs VerifyRegistration to decide whether OK is enabled. A
''' complete five-digit zip is matched against the ranges in Parameters.zips to fill in the state,
''' and unknown zips are wiped. The Closing handler copies the text boxes back into the registration
''' table, so the table holds the edited values only once closing has been attempted.
''' </summary>
Public Class RegistrationDialog

#Region "Class Variables"
    Dim parameters As Parameters
    Dim registration As Hashtable
#End Region

#Region "Constructors"
    Public Sub New(ByVal registrationInformation As Hashtable, ByVal mustRegister As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        parameters = New Parameters
        ' The dialog keeps its own table, so edits are written here and never into the caller's
        ' hashtable.
        registration = New Hashtable

        registration.Add("address", registrationInformation("address"))
        registration.Add("city", registrationInformation("city"))
        registration.Add("email", registrationInformation("email"))
        registration.Add("name", registrationInformation("name"))
        registration.Add("phone", registrationInformation("phone"))
        registration.Add("state", registrationInformation("state"))
        registration.Add("zip", registrationInformation("zip"))

        TextBox_Address.Text = registrationInformation("address")
        TextBox_City.Text = registrationInformation("city")
        TextBox_Email.Text = registrationInformation("email")
        TextBox_Name.Text = registrationInformation("name")
        ' The phone is split 3/3/4 only when it is exactly ten characters; "5551234567" gives
        ' "555", "123" and "4567", and any other length leaves all three boxes empty.
        If registrationInformation("phone").Length = 10 Then
            TextBox_Phone_A.Text = registrationInformation("phone").Substring(0, 3)
            TextBox_Phone_B.Text = registrationInformation("phone").Substring(3, 3)
            TextBox_Phone_C.Text = registrationInformation("phone").Substring(6, 4)
        End If

        TextBox_State.Text = registrationInformation("state")
        ' Setting the zip here already raises TextBox_Zip_TextChanged, so a five-digit zip with no
        ' matching range is cleared and the state box emptied.
        TextBox_Zip.Text = registrationInformation("zip")

        If VerifyRegistration() Then Button_OK.Enabled = True

        If mustRegister Then Button_Cancel.Enabled = False

    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' This is the same table the Closing handler fills, so read it after the dialog has closed.
    ''' </summary>
    Public ReadOnly Property GetRegistration() As Hashtable
        Get
            Return registration
        End Get
    End Property
#End Region


#Region "Event Procedures"
    Private Sub RegistrationDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs for Cancel as well as OK; an enabled Cancel always closes, otherwise the form will
        ' not close while the data fails VerifyRegistration; the fields are copied into
        ' registration even when closing is refused.
        If Me.DialogResult <> DialogResult.Cancel Or Not Button_Cancel.Enabled Then e.Cancel = Not VerifyRegistration()
        registration("address") = TextBox_Address.Text
        registration("city") = TextBox_City.Text
        registration("email") = TextBox_Email.Text
        registration("name") = TextBox_Name.Text
        ' The three parts are joined without separators, and empty boxes give an empty phone.
        registration("phone") = TextBox_Phone_A.Text & TextBox_Phone_B.Text & TextBox_Phone_C.Text
        registration("state") = TextBox_State.Text
        registration("zip") = TextBox_Zip.Text
    End Sub

    Private Sub TextBox_Phone_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Phone_C.TextChanged, TextBox_Phone_A.TextChanged, TextBox_Phone_B.TextChanged
        Button_OK.Enabled = VerifyRegistration()
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Name.TextChanged, TextBox_City.TextChanged, TextBox_State.TextChanged, TextBox_Address.TextChanged
        Button_OK.Enabled = VerifyRegistration()
    End Sub

    Private Sub TextBox_Zip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Zip.TextChanged
        Button_OK.Enabled = VerifyRegistration()
        If TextBox_Zip.Text.Length = 5 Then
            Dim state As String = VerifyZip(TextBox_Zip.Text)
            ' In a single-line If, the Else covers both statements after it. Clearing the zip
            ' raises this handler again with length zero, which does not repeat the lookup.
            If Not state Is Nothing Then TextBox_State.Text = state Else TextBox_State.Text = "" : TextBox_Zip.Text = ""
        End If
    End Sub

    Private Sub ValidateNumeric(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Zip.KeyPress, TextBox_Phone_A.KeyPress, TextBox_Phone_B.KeyPress, TextBox_Phone_C.KeyPress
        ' Keys.Back and Keys.D0 to Keys.D9 share their numeric values with the backspace and digit
        ' character codes, so the key character can be compared to them directly.
        Dim keyVal As Integer = Asc(e.KeyChar)

        ' Backspace and 0-9 pass; everything else is swallowed.
        If keyVal = Keys.Back Or _
        (keyVal >= Keys.D0 And keyVal <= Keys.D9) Then    'Numbers0-9
        Else
            e.Handled = True
            Beep()
        End If
    End Sub
#End Region

#Region "Procedures"
    Private Function VerifyRegistration() As Boolean
        ' The phone passes when all boxes are empty or the total is ten characters, so 3+3+4
        ' passes and 3+3+0 fails.
        Dim phoneLen As Integer = TextBox_Phone_A.Text.Length + TextBox_Phone_B.Text.Length + TextBox_Phone_C.Text.Length
        If TextBox_Address.Text.Length = 0 Or TextBox_City.Text.Length = 0 Or _
            TextBox_Name.Text.Length = 0 Or TextBox_State.Text.Length <> 2 Or _
            TextBox_Zip.Text.Length <> 5 Or (phoneLen <> 0 And phoneLen <> 10) Then
            Return False
        Else : Return True
        End If
    End Function

    Private Function VerifyZip(ByVal zip As String) As String
        Dim z As Integer
        If Not Integer.TryParse(zip, z) Then Return Nothing
        Dim param As Parameter
        Dim ranges As Array, a As Object

        For Each param In parameters.zips
            ' Each ValueMember is a comma list of inclusive "low-high" ranges. With
            ' "100-149,160-169", zip "00150" parses to 150 and matches neither range. The first
            ' parameter that matches supplies the state.
            ranges = param.ValueMember.Split(","c)
            For Each a In ranges
                Dim temp As Array = a.split("-"c)
                If Convert.ToInt32(temp(0)) <= z And z <= Convert.ToInt32(temp(1)) Then Return param.DisplayMember
            Next
        Next
        ' Nothing makes the zip handler clear both the zip and the state.
        Return Nothing
    End Function
#End Region


End Class
