Option Explicit On 
Imports WelneTra.Parameters
Imports Microsoft.Win32
Imports System.IO
Imports System.Windows.Forms

#Region " Code Metrics "
' Total Data Types = 1
#End Region

#Region " Third-Party Component Options "
' (this code does not use third-party components)
#End Region

#Region " Class MyCoverLetters "

Public Class MyCoverLetters
	Inherits Form

	' =====================================================================================
	' CLASS SCOPE VARIABLES AND CONSTANTS
	' =====================================================================================
	Private Const defaultCaption As String = "WelneTra - My Cover Letters"
	Private errors As Errors
	Private fileName As String
	Private isDirty As Boolean
	''' <summary>
	''' True while the letter has no file name of its own, meaning a fresh letter or the loaded
	''' template. In that state SaveFile opens a dialog instead of writing to fileName.
	''' </summary>
	Private isNew As Boolean
	Private parameters As Parameters
	Private registry As Registry

	' =====================================================================================
	' CLASS CONSTRUCTION AND DESTRUCTION
	' =====================================================================================
	Public Sub New(ByVal registry As Registry)
		MyBase.New()

		' ---------------------------------------------------------------------------------
		' Initializations
		' ---------------------------------------------------------------------------------

		InitializeComponent()
		Me.errors = New Errors()
		Me.parameters = New Parameters()
		Me.registry = registry

		' ---------------------------------------------------------------------------------
		' Add any constructor code after InitializeComponent(...) call
		' ---------------------------------------------------------------------------------

		Me.Label_Today.Text = DateTime.Today.ToString("MMMM dd, yyyy")
		Me.InitializeEnvironment()
		' InitializeEnvironment has just set isNew True and isDirty False, so this CloseFile
		' call returns True without prompting the user.
		Me.NewFile()

	End Sub

	' =====================================================================================
	' EVENTS AND METHODS
	' =====================================================================================
	Private Sub Click_MenuItem_File( _
		ByVal sender As Object, _
		ByVal e As System.EventArgs) Handles _
			MenuItem_File_Close.Click, _
			MenuItem_File_Exit.Click, _
			MenuItem_File_New.Click, _
			MenuItem_File_Open.Click, _
			MenuItem_File_Save.Click, _
			MenuItem_File_SaveAs.Click

		Dim menuItem As System.Windows.Forms.MenuItem

		' The cast assumes only MenuItem objects are wired to this handler.
		menuItem = CType(sender, System.Windows.Forms.MenuItem)
		If menuItem Is Me.MenuItem_File_Close Then
			Me.CloseFile()
		ElseIf menuItem Is Me.MenuItem_File_Exit Then
			' Close raises the Closing event, so the save prompt in CloseFile still runs when
			' the form is closed from this menu item.
			Me.Close()
		ElseIf menuItem Is Me.MenuItem_File_New Then
			Me.NewFile()
		ElseIf menuItem Is Me.MenuItem_File_Open Then
			Me.OpenFile()
		ElseIf menuItem Is Me.MenuItem_File_Save Then
			Me.SaveFile()
		ElseIf menuItem Is Me.MenuItem_File_SaveAs Then
			Me.SaveFileAs()
		End If

	End Sub
	Private Sub Click_MenuItem_View_Default( _
		ByVal sender As Object, _
		ByVal e As System.EventArgs) Handles MenuItem_View_DefaultCoverLetter.Click

		' load the default RTF template for the custom cover letter
		If Me.CloseFile Then
			Try
				' LoadFile raises TextChanged, so the caption and isDirty are reset after the
				' load rather than before it.
				Me.RichTextBox_ProposalMemo.LoadFile(Me.registry.TemplatesPath & Me.parameters.rtfTemplates("custom"), _
					RichTextBoxStreamType.RichText)

				Me.fileName = Me.registry.TemplatesPath & Me.parameters.rtfTemplates("custom")
				Me.Text = "WelneTra - My Cover Letters - " & Me.GetRealFilename(Me.fileName)
				Me.RichTextBox_ProposalMemo.Enabled = True
				Me.Panel.BackColor = Color.White
				Me.MenuItem_File_Close.Enabled = True
				Me.MenuItem_File_Save.Enabled = True
				Me.MenuItem_File_SaveAs.Enabled = True
				Me.ToolBarButton_Save.Enabled = True

				Me.isDirty = False
				' The template is treated as new so that Save asks for a file name instead of
				' overwriting the template file that fileName now points at.
				Me.isNew = True
			Catch ex As Exception
				Me.ShowError("142", ex.Message)
			End Try
		End If

	End Sub
	Private Sub Click_ToolBar_Button( _
		ByVal sender As Object, _
		ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick

		' These cases must match the Tag strings set on the toolbar buttons in the designer.
		' Any tag not listed here is ignored.
		Select Case e.Button.Tag.ToString
			Case "DefaultCoverLetter"
				' PerformClick sends the click through the menu handler, so the toolbar and
				' menu load the template the same way.
				Me.MenuItem_View_DefaultCoverLetter.PerformClick()
			Case "New"
				Me.NewFile()
			Case "Open"
				Me.OpenFile()
			Case "Save"
				Me.SaveFile()
		End Select

	End Sub
	Private Function CloseFile() As Boolean
		' -------------------------------------------------------------------------
		' CASE 1 : the current cover letter is new.
		' -------------------------------------------------------------------------
		If Me.isNew Then

			' prompt the user to save changes to the current cover letter
			If Me.isDirty Then
				Select Case MessageBox.Show( _
					"Do you want to save the current cover letter?", _
					"WelneTra - Zensanix Life and Health", _
					MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

					Case DialogResult.Yes
						' If the save dialog is cancelled or the write fails, isNew and
						' isDirty stay unchanged, so the check below returns False and the
						' letter stays open.
						Me.SaveFile()

						' if the current letter is no longer new and is no longer dirty,
						' then the file was saved with a valid filename; otherwise, the
						' user can change the filename, so do not close the current file
						If Me.isNew = False And Me.isDirty = False Then
							Me.InitializeEnvironment()
							Return True
						Else
							Return False
						End If

					Case DialogResult.No

						' the file is considered closed
						Me.InitializeEnvironment()
						Return True

					Case DialogResult.Cancel
						' cancel closing the file

						Return False

					' MessageBoxButtons.YesNoCancel yields only the three results above. Any
					' other result falls through and the function returns its default of
					' False.
					Case Else
						' ignore

				End Select

				' if the current cover letter is simply new and is NOT dirty, then
				' it is considered closed (there is nothing to save)

			Else
				Me.InitializeEnvironment()
				Return True

			End If

		Else
			' -----------------------------------------------------------------------
			' CASE 2 : the current cover letter has been previously saved.
			' ----------------------------------------------------------------------- 

			' prompt the user to save the current cover letter with any
			' detected changes
			If Me.isDirty Then
				Select Case MessageBox.Show( _
					"Do you want to save changes to " & Me.fileName & "?", _
					"WelneTra - Zensanix Life and Health", _
					MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

					Case DialogResult.Yes

						' save, then check to make sure the file is properly saved; otherwise,
						' the user may cancel saving so we should not close the file yet
						Me.SaveFile()

						' if the current letter is no longer new and is no longer dirty,
						' then the file was saved with a valid filename; otherwise, the
						' user can change the filename, so do not close the current file
						If Me.isNew = False And Me.isDirty = False Then
							Me.InitializeEnvironment()
							Return True
						Else
							Return False
						End If

					Case DialogResult.No

						' the file is closed without saving the changes
						Me.InitializeEnvironment()
						Return True

					Case DialogResult.Cancel

						Return False

					Case Else
						' ignore

				End Select

				' if the current cover letter is NOT dirty, then simply close it
			Else
				Me.InitializeEnvironment()
				Return True

			End If
		End If

	End Function
	Private Sub Closing_MyCoverLetters( _
		ByVal sender As Object, _
		ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
	
		' Cancelling the form close whenever CloseFile returns False keeps unsaved text from
		' being lost: the user picked Cancel, dismissed the save dialog, or the save failed.
		e.Cancel = Not Me.CloseFile()

	End Sub
	Private Function GetRealFilename(ByVal filename As String) As String

		' Returns the part after the last backslash, e.g. "C:\Letters\smith.rtf" gives
		' "smith.rtf". With no backslash, LastIndexOf returns -1 and the whole string is
		' returned.
		Return filename.Substring(filename.LastIndexOf("\") + 1)

	End Function
	Private Sub InitializeEnvironment()

		Me.Panel.BackColor = Color.FromKnownColor(KnownColor.Control)
		Me.RichTextBox_ProposalMemo.Enabled = False
		' Clearing the text raises TextChanged, which marks the letter dirty and appends " *"
		' to the caption. The caption and flag resets below must stay after this line to undo
		' both.
		Me.RichTextBox_ProposalMemo.Text = ""
		Me.Text = defaultCaption
		Me.MenuItem_File_Close.Enabled = False
		Me.MenuItem_File_Save.Enabled = False
		Me.MenuItem_File_SaveAs.Enabled = False
		Me.ToolBarButton_Save.Enabled = False

		Me.isDirty = False
		Me.isNew = True

	End Sub
	''' <summary>
	''' CloseFile has reset the caption to defaultCaption, so " - New Cover Letter" is appended
	''' once and does not stack on repeated New.
	''' </summary>
	Private Sub NewFile()

		' close the currently open file
		If Me.CloseFile Then
			' convert the main panel to white
			Me.Panel.BackColor = Color.White

			' enable drawing in the RICH TEXT BOX
			Me.RichTextBox_ProposalMemo.Enabled = True

			' modify the form's title
			Me.Text = Me.Text & " - New Cover Letter"

			' enable the File.&Close, File.&Save, and File.Save &As... menu options
			Me.MenuItem_File_Close.Enabled = True
			Me.MenuItem_File_Save.Enabled = True
			Me.MenuItem_File_SaveAs.Enabled = True

			' enable the Save toolbar button
			Me.ToolBarButton_Save.Enabled = True
		End If

	End Sub
	''' <summary>
	''' The form is shown modally, and the caller gets back the DialogResult once the form
	''' closes.
	''' </summary>
	Public Function OpenDialog() As DialogResult

		Return Me.ShowDialog()

	End Function
	Private Sub OpenFile()

		If Me.CloseFile Then
			Dim dialog As New OpenFileDialog

			dialog.CheckFileExists = True
			dialog.CheckPathExists = True
			dialog.Filter = "Rich Text Format (*.rtf)|*.rtf"
			dialog.InitialDirectory = Me.registry.CoverLetterPath
			dialog.Multiselect = False

			If dialog.ShowDialog = DialogResult.OK Then
				' OpenFile, SaveFile and SaveFileAs all guard against an empty file name
				' before using it.
				If Not dialog.FileName = "" Then
					Try
						' Loading raises TextChanged. The caption set next overwrites the " *"
						' it adds, and isDirty is cleared further down.
						Me.RichTextBox_ProposalMemo.LoadFile(dialog.FileName, RichTextBoxStreamType.RichText)

						Me.fileName = dialog.FileName
						Me.Text = "WelneTra - My Cover Letters - " & Me.GetRealFilename(Me.fileName)
						Me.RichTextBox_ProposalMemo.Enabled = True
					Catch ex As Exception
						Me.ShowError("140", ex.Message)
						Return
					End Try

					Me.Panel.BackColor = Color.White
					Me.MenuItem_File_Close.Enabled = True
					Me.MenuItem_File_Save.Enabled = True
					Me.MenuItem_File_SaveAs.Enabled = True
					Me.ToolBarButton_Save.Enabled = True

					Me.isDirty = False
					Me.isNew = False
				End If
			End If
		End If

	End Sub
	Private Sub SaveFile()

		' -------------------------------------------------------------------------
		' CASE 1: If the current cover letter is new (like the default cover
		' letter), then the user does NOT have a copy of it that must be saved
		' with an appropriate filename.
		' -------------------------------------------------------------------------
		If Me.isNew Then
			Dim dialog As New SaveFileDialog

			dialog.AddExtension = True
			dialog.CheckPathExists = True
			dialog.Filter = "Rich Text Format (*.rtf)|*.rtf"
			dialog.InitialDirectory = Me.registry.CoverLetterPath
			dialog.OverwritePrompt = True

			If dialog.ShowDialog = DialogResult.OK Then
				If Not dialog.FileName = "" Then
					Try
						Me.RichTextBox_ProposalMemo.SaveFile(dialog.FileName, RichTextBoxStreamType.RichText)

						Me.fileName = dialog.FileName
						Me.Text = "WelneTra - My Cover Letters - " & Me.GetRealFilename(Me.fileName)

						Me.MenuItem_File_Close.Enabled = True

						Me.isDirty = False
						Me.isNew = False
					Catch ex As Exception
						Me.ShowError("142", ex.Message)
					End Try
				End If
			End If

			' -----------------------------------------------------------------------
			' CASE 2 : the current cover letter is not new (the user has created
			' this cover letter in the past and will save it again)
			' -----------------------------------------------------------------------
		Else
			Try
				' isNew is False only after a successful open or save, and both of those set
				' fileName to the chosen path.
				Me.RichTextBox_ProposalMemo.SaveFile(Me.fileName, RichTextBoxStreamType.RichText)

				Me.Text = "WelneTra - My Cover Letters - " & Me.GetRealFilename(Me.fileName)
				Me.isDirty = False
				Me.isNew = False
			Catch ex As Exception
				Me.ShowError("142", ex.Message)
			End Try
		End If

	End Sub
	Private Sub SaveFileAs()

		Dim dialog As New SaveFileDialog

		dialog.AddExtension = True
		dialog.CheckPathExists = True
		dialog.Filter = "Rich Text Format (*.rtf)|*.rtf"
		dialog.FilterIndex = 1
		dialog.InitialDirectory = Me.registry.CoverLetterPath
		dialog.OverwritePrompt = True

		If dialog.ShowDialog = DialogResult.OK Then
			If Not dialog.FileName = "" Then
				Try
					Me.RichTextBox_ProposalMemo.SaveFile(dialog.FileName)

					Me.fileName = dialog.FileName
					Me.Text = "WelneTra - My Cover Letters - " & Me.GetRealFilename(Me.fileName)

					Me.isDirty = False
					Me.isNew = False
				Catch ex As Exception
					Me.ShowError("142", ex.Message)
				End Try

				Me.MenuItem_File_Close.Enabled = True
				Me.MenuItem_File_Save.Enabled = True
				Me.ToolBarButton_Save.Enabled = True
			End If
		End If

	End Sub
	Private Sub ShowError( _
		ByVal errorCode As String, _
		ByVal exception As String)

		' If the code has no entry, the generic message below still shows the code and the
		' exception text.
		Dim errorData As Hashtable = Me.errors.GetError(errorCode)
		If Not errorData Is Nothing Then
			' Question and Information messages are shown without the "Error Code" prefix.
			If errorData("icon") = MessageBoxIcon.Question Or errorData("icon") = MessageBoxIcon.Information Then
				MessageBox.Show(errorData("message") & ControlChars.NewLine & _
					ControlChars.NewLine & exception, _
					CType(errorData("caption"), String), _
					CType(errorData("buttons"), MessageBoxButtons), _
					CType(errorData("icon"), MessageBoxIcon))
			Else
				MessageBox.Show( _
					"Error Code " & errorCode & " - " & errorData("message") & ControlChars.NewLine & _
					ControlChars.NewLine & exception, _
					CType(errorData("caption"), String), _
					CType(errorData("buttons"), MessageBoxButtons), _
					CType(errorData("icon"), MessageBoxIcon))
			End If
		Else
			MessageBox.Show( _
				"Error Code " & errorCode & " - Unknown Application Error" & ControlChars.NewLine & _
				ControlChars.NewLine & exception, _
				"Unknown Application Error", _
				MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If

	End Sub
	Private Sub TextChanged_RichTextBox_ProposalMemo( _
		ByVal sender As Object, _
		ByVal e As System.EventArgs) Handles RichTextBox_ProposalMemo.TextChanged

		Me.isDirty = True
		' The check keeps the dirty marker to a single " *" however many edits are made.
		' Setting a caption elsewhere removes it.
		If Not Me.Text.EndsWith("*") Then
			Me.Text &= " *"
		End If

	End Sub

End Class

#End Region
