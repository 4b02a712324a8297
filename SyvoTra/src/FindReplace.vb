Option Strict Off
Option Explicit On
Friend Class FindReplace
	Inherits System.Windows.Forms.Form

	Private Sub FindNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FindNext.Click
		' The search starts after the current selection, so a second click finds the next one.
		Dim Start As Integer = Aeditor.Editor.SelectionStart + Aeditor.Editor.SelectionLength
		Dim Found As Integer = InStr(Start + 1, Aeditor.Editor.Text, FindText.Text)
		If FindText.Text = "" Or Found = 0 Then
			MsgBox("""" & FindText.Text & """ was not found", MsgBoxStyle.Information)
			Exit Sub
		End If
		Aeditor.Editor.SelectionStart = Found - 1
		Aeditor.Editor.SelectionLength = Len(FindText.Text)
		' The editor shows its selection only while it holds the focus; owned by the editor, this
		' window stays in front of it for the next click.
		Me.Owner = Aeditor
		Aeditor.Editor.Focus()
	End Sub

	Private Sub ReplaceButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReplaceButton.Click
		If FindText.Text <> "" And Aeditor.Editor.SelectedText = FindText.Text Then
			Aeditor.Editor.SelectedText = ReplaceText.Text
		End If
		FindNext_Click(FindNext, New System.EventArgs())
	End Sub
End Class
