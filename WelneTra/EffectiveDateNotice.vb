''' <summary>
''' Caller reads CheckBox_ToggleNotice after closing; OK and Enter both return DialogResult.OK.
''' </summary>
Public Class EffectiveDateNotice

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub
End Class
