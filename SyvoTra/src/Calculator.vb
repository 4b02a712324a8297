' Runs a four-function calculator form whose display text is both its input and its output. Plus,
' Minus, Times and Div parse the display into Operand1, remember the operator and empty the
' display. Equals parses the display into Operand2, shows the result and sets ClearDisplay.
' Transfer appends the display to Aeditor.Editor's text.
Option Strict Off
Option Explicit On

Friend Class Calculator
	Inherits System.Windows.Forms.Form
	Private Operand1 As Double
	Private Operand2 As Double
	Private Operator_Renamed As String
	''' <summary>
	''' Set after Equals, so the next digit or point replaces the result instead of appending to it.
	''' </summary>
	Private ClearDisplay As Boolean
	
	Private Sub ClearBttn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClearBttn.Click
		' Only the display is emptied; Operand1 and the stored operator are kept, so Equals still
		' uses them.
		Display.Text = ""
	End Sub
	
	Private Sub XferCalculation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles XferCalculation.Click
		Aeditor.Editor.Text = Aeditor.Editor.Text & Display.Text
	End Sub
	
	Private Sub Digits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Digits.Click
		Dim Index As Short = Digits.GetIndex(eventSender)
		If ClearDisplay Then
			Display.Text = ""
			ClearDisplay = False
		End If
		Display.Text = Display.Text & Digits(Index).Text
	End Sub
	
	Private Sub Div_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Div.Click
		Operand1 = Val(Display.Text)
		Operator_Renamed = "/"
		Display.Text = ""
	End Sub
	
	Private Sub DotBttn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DotBttn.Click
		If ClearDisplay Then
			Display.Text = ""
			ClearDisplay = False
		End If
		' InStr returns the position of an existing point, which is nonzero, so a second point is
		' refused.
		If InStr(Display.Text, ".") Then Exit Sub
		Display.Text = Display.Text & "."
	End Sub
	
	Private Sub Equals_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Equals_Renamed.Click
		Dim Result As Double
		On Error GoTo err_Renamed
		
		' Operand1 is not reset here, so pressing Equals again repeats with the shown result: 2 +
		' 3 = shows 5, and = again gives 2 + 5 = 7.
		Operand2 = Val(Display.Text)
		
		If Operator_Renamed = "+" Then Result = Operand1 + Operand2
		If Operator_Renamed = "-" Then Result = Operand1 - Operand2
		If Operator_Renamed = "*" Then Result = Operand1 * Operand2
		' With a zero divisor or no operator chosen, no branch matches and Result keeps its
		' default 0.
		If Operator_Renamed = "/" And Operand2 <> 0 Then Result = Operand1 / Operand2
		
		Display.Text = Result
		ClearDisplay = True
		Exit Sub
		
err_Renamed: 
		MsgBox("The operation resulted in the following error" & vbCrLf & Err.Description)
		Display.Text = "ERROR"
		ClearDisplay = True
	End Sub
	
	Private Sub Minus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Minus.Click
		Operand1 = Val(Display.Text)
		Operator_Renamed = "-"
		Display.Text = ""
	End Sub
	
	Private Sub Over_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Over.Click
		' A display value of zero converts to False and is left as it is; "4" becomes 0.25.
		If Val(Display.Text) Then Display.Text = 1 / Val(Display.Text)
	End Sub
	
	Private Sub Plus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Plus.Click
		Operand1 = Val(Display.Text)
		Operator_Renamed = "+"
		Display.Text = ""
	End Sub
	
	Private Sub PlusMinus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PlusMinus.Click
		Display.Text = -Val(Display.Text)
	End Sub
	
	Private Sub Times_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Times.Click
		Operand1 = Val(Display.Text)
		Operator_Renamed = "*"
		Display.Text = ""
	End Sub
End Class
