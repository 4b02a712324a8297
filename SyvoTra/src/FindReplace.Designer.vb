<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FindReplace
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents FindLabel As System.Windows.Forms.Label
	Public WithEvents FindText As System.Windows.Forms.TextBox
	Public WithEvents ReplaceLabel As System.Windows.Forms.Label
	Public WithEvents ReplaceText As System.Windows.Forms.TextBox
	Public WithEvents FindNext As System.Windows.Forms.Button
	Public WithEvents ReplaceButton As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.FindLabel = New System.Windows.Forms.Label
		Me.FindText = New System.Windows.Forms.TextBox
		Me.ReplaceLabel = New System.Windows.Forms.Label
		Me.ReplaceText = New System.Windows.Forms.TextBox
		Me.FindNext = New System.Windows.Forms.Button
		Me.ReplaceButton = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'FindLabel
		'
		Me.FindLabel.Location = New System.Drawing.Point(8, 12)
		Me.FindLabel.Name = "FindLabel"
		Me.FindLabel.Size = New System.Drawing.Size(80, 17)
		Me.FindLabel.Text = "Find what:"
		'
		'FindText
		'
		Me.FindText.Location = New System.Drawing.Point(92, 9)
		Me.FindText.Name = "FindText"
		Me.FindText.Size = New System.Drawing.Size(180, 20)
		Me.FindText.TabIndex = 0
		'
		'ReplaceLabel
		'
		Me.ReplaceLabel.Location = New System.Drawing.Point(8, 42)
		Me.ReplaceLabel.Name = "ReplaceLabel"
		Me.ReplaceLabel.Size = New System.Drawing.Size(80, 17)
		Me.ReplaceLabel.Text = "Replace with:"
		'
		'ReplaceText
		'
		Me.ReplaceText.Location = New System.Drawing.Point(92, 39)
		Me.ReplaceText.Name = "ReplaceText"
		Me.ReplaceText.Size = New System.Drawing.Size(180, 20)
		Me.ReplaceText.TabIndex = 1
		'
		'FindNext
		'
		Me.FindNext.Location = New System.Drawing.Point(284, 7)
		Me.FindNext.Name = "FindNext"
		Me.FindNext.Size = New System.Drawing.Size(80, 24)
		Me.FindNext.TabIndex = 2
		Me.FindNext.Text = "&Find Next"
		'
		'ReplaceButton
		'
		Me.ReplaceButton.Location = New System.Drawing.Point(284, 37)
		Me.ReplaceButton.Name = "ReplaceButton"
		Me.ReplaceButton.Size = New System.Drawing.Size(80, 24)
		Me.ReplaceButton.TabIndex = 3
		Me.ReplaceButton.Text = "&Replace"
		'
		'FindReplace
		'
		Me.AcceptButton = Me.FindNext
		Me.ClientSize = New System.Drawing.Size(374, 70)
		Me.Controls.Add(Me.FindLabel)
		Me.Controls.Add(Me.FindText)
		Me.Controls.Add(Me.ReplaceLabel)
		Me.Controls.Add(Me.ReplaceText)
		Me.Controls.Add(Me.FindNext)
		Me.Controls.Add(Me.ReplaceButton)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FindReplace"
		Me.ShowInTaskbar = False
		Me.Text = "Find / Replace"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
