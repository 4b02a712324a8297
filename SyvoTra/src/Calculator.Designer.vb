<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Calculator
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents XferCalculation As System.Windows.Forms.Button
    Public WithEvents Over As System.Windows.Forms.Button
    Public WithEvents PlusMinus As System.Windows.Forms.Button
    Public WithEvents _Digits_1 As System.Windows.Forms.Button
    Public WithEvents _Digits_2 As System.Windows.Forms.Button
    Public WithEvents _Digits_3 As System.Windows.Forms.Button
    Public WithEvents Equals_Renamed As System.Windows.Forms.Button
    Public WithEvents Div As System.Windows.Forms.Button
    Public WithEvents Times As System.Windows.Forms.Button
    Public WithEvents Minus As System.Windows.Forms.Button
    Public WithEvents Plus As System.Windows.Forms.Button
    Public WithEvents ClearBttn As System.Windows.Forms.Button
    Public WithEvents DotBttn As System.Windows.Forms.Button
    Public WithEvents _Digits_9 As System.Windows.Forms.Button
    Public WithEvents _Digits_8 As System.Windows.Forms.Button
    Public WithEvents _Digits_7 As System.Windows.Forms.Button
    Public WithEvents _Digits_6 As System.Windows.Forms.Button
    Public WithEvents _Digits_5 As System.Windows.Forms.Button
    Public WithEvents _Digits_4 As System.Windows.Forms.Button
    Public WithEvents _Digits_0 As System.Windows.Forms.Button
    Public WithEvents Display As System.Windows.Forms.Label
	Public WithEvents Digits As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Calculator))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.XferCalculation = New System.Windows.Forms.Button
        Me.Over = New System.Windows.Forms.Button
        Me.PlusMinus = New System.Windows.Forms.Button
        Me._Digits_1 = New System.Windows.Forms.Button
        Me._Digits_2 = New System.Windows.Forms.Button
        Me._Digits_3 = New System.Windows.Forms.Button
        Me.Equals_Renamed = New System.Windows.Forms.Button
        Me.Div = New System.Windows.Forms.Button
        Me.Times = New System.Windows.Forms.Button
        Me.Minus = New System.Windows.Forms.Button
        Me.Plus = New System.Windows.Forms.Button
        Me.ClearBttn = New System.Windows.Forms.Button
        Me.DotBttn = New System.Windows.Forms.Button
        Me._Digits_9 = New System.Windows.Forms.Button
        Me._Digits_8 = New System.Windows.Forms.Button
        Me._Digits_7 = New System.Windows.Forms.Button
        Me._Digits_6 = New System.Windows.Forms.Button
        Me._Digits_5 = New System.Windows.Forms.Button
        Me._Digits_4 = New System.Windows.Forms.Button
        Me._Digits_0 = New System.Windows.Forms.Button
        Me.Display = New System.Windows.Forms.Label
        Me.Digits = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        CType(Me.Digits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Math Calculator"
        Me.ClientSize = New System.Drawing.Size(206, 260)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "Calculator"
        '
        'XferCalculation
        '
        Me.XferCalculation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.XferCalculation.Text = "Transfer Values"
        Me.XferCalculation.Size = New System.Drawing.Size(193, 41)
        Me.XferCalculation.Location = New System.Drawing.Point(8, 200)
        Me.XferCalculation.TabIndex = 20
        Me.XferCalculation.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XferCalculation.BackColor = System.Drawing.SystemColors.Control
        Me.XferCalculation.CausesValidation = True
        Me.XferCalculation.Enabled = True
        Me.XferCalculation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XferCalculation.Cursor = System.Windows.Forms.Cursors.Default
        Me.XferCalculation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XferCalculation.TabStop = True
        Me.XferCalculation.Name = "XferCalculation"
        '
        'Over
        '
        Me.Over.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Over.Text = "1/X"
        Me.Over.Size = New System.Drawing.Size(31, 30)
        Me.Over.Location = New System.Drawing.Point(165, 47)
        Me.Over.TabIndex = 19
        Me.Over.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Over.BackColor = System.Drawing.SystemColors.Control
        Me.Over.CausesValidation = True
        Me.Over.Enabled = True
        Me.Over.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Over.Cursor = System.Windows.Forms.Cursors.Default
        Me.Over.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Over.TabStop = True
        Me.Over.Name = "Over"
        '
        'PlusMinus
        '
        Me.PlusMinus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PlusMinus.Text = "+/-"
        Me.PlusMinus.Size = New System.Drawing.Size(31, 30)
        Me.PlusMinus.Location = New System.Drawing.Point(125, 47)
        Me.PlusMinus.TabIndex = 18
        Me.PlusMinus.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlusMinus.BackColor = System.Drawing.SystemColors.Control
        Me.PlusMinus.CausesValidation = True
        Me.PlusMinus.Enabled = True
        Me.PlusMinus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PlusMinus.Cursor = System.Windows.Forms.Cursors.Default
        Me.PlusMinus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PlusMinus.TabStop = True
        Me.PlusMinus.Name = "PlusMinus"
        '
        '_Digits_1
        '
        Me._Digits_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_1.Text = "1"
        Me._Digits_1.Size = New System.Drawing.Size(31, 30)
        Me._Digits_1.Location = New System.Drawing.Point(6, 47)
        Me._Digits_1.TabIndex = 17
        Me._Digits_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_1.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_1.CausesValidation = True
        Me._Digits_1.Enabled = True
        Me._Digits_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_1.TabStop = True
        Me._Digits_1.Name = "_Digits_1"
        '
        '_Digits_2
        '
        Me._Digits_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_2.Text = "2"
        Me._Digits_2.Size = New System.Drawing.Size(31, 30)
        Me._Digits_2.Location = New System.Drawing.Point(43, 47)
        Me._Digits_2.TabIndex = 16
        Me._Digits_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_2.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_2.CausesValidation = True
        Me._Digits_2.Enabled = True
        Me._Digits_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_2.TabStop = True
        Me._Digits_2.Name = "_Digits_2"
        '
        '_Digits_3
        '
        Me._Digits_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_3.Text = "3"
        Me._Digits_3.Size = New System.Drawing.Size(31, 30)
        Me._Digits_3.Location = New System.Drawing.Point(81, 47)
        Me._Digits_3.TabIndex = 15
        Me._Digits_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_3.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_3.CausesValidation = True
        Me._Digits_3.Enabled = True
        Me._Digits_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_3.TabStop = True
        Me._Digits_3.Name = "_Digits_3"
        '
        'Equals_Renamed
        '
        Me.Equals_Renamed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Equals_Renamed.Text = "="
        Me.Equals_Renamed.Size = New System.Drawing.Size(73, 30)
        Me.Equals_Renamed.Location = New System.Drawing.Point(125, 156)
        Me.Equals_Renamed.TabIndex = 14
        Me.Equals_Renamed.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Equals_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.Equals_Renamed.CausesValidation = True
        Me.Equals_Renamed.Enabled = True
        Me.Equals_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Equals_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.Equals_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Equals_Renamed.TabStop = True
        Me.Equals_Renamed.Name = "Equals_Renamed"
        '
        'Div
        '
        Me.Div.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Div.Text = "/"
        Me.Div.Size = New System.Drawing.Size(31, 30)
        Me.Div.Location = New System.Drawing.Point(165, 120)
        Me.Div.TabIndex = 13
        Me.Div.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Div.BackColor = System.Drawing.SystemColors.Control
        Me.Div.CausesValidation = True
        Me.Div.Enabled = True
        Me.Div.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Div.Cursor = System.Windows.Forms.Cursors.Default
        Me.Div.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Div.TabStop = True
        Me.Div.Name = "Div"
        '
        'Times
        '
        Me.Times.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Times.Text = "*"
        Me.Times.Size = New System.Drawing.Size(31, 30)
        Me.Times.Location = New System.Drawing.Point(125, 120)
        Me.Times.TabIndex = 12
        Me.Times.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Times.BackColor = System.Drawing.SystemColors.Control
        Me.Times.CausesValidation = True
        Me.Times.Enabled = True
        Me.Times.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Times.Cursor = System.Windows.Forms.Cursors.Default
        Me.Times.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Times.TabStop = True
        Me.Times.Name = "Times"
        '
        'Minus
        '
        Me.Minus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Minus.Text = "-"
        Me.Minus.Size = New System.Drawing.Size(31, 30)
        Me.Minus.Location = New System.Drawing.Point(165, 83)
        Me.Minus.TabIndex = 11
        Me.Minus.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Minus.BackColor = System.Drawing.SystemColors.Control
        Me.Minus.CausesValidation = True
        Me.Minus.Enabled = True
        Me.Minus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Minus.Cursor = System.Windows.Forms.Cursors.Default
        Me.Minus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Minus.TabStop = True
        Me.Minus.Name = "Minus"
        '
        'Plus
        '
        Me.Plus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Plus.Text = "+"
        Me.Plus.Size = New System.Drawing.Size(31, 30)
        Me.Plus.Location = New System.Drawing.Point(125, 83)
        Me.Plus.TabIndex = 10
        Me.Plus.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Plus.BackColor = System.Drawing.SystemColors.Control
        Me.Plus.CausesValidation = True
        Me.Plus.Enabled = True
        Me.Plus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Plus.Cursor = System.Windows.Forms.Cursors.Default
        Me.Plus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Plus.TabStop = True
        Me.Plus.Name = "Plus"
        '
        'ClearBttn
        '
        Me.ClearBttn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ClearBttn.Text = "C"
        Me.ClearBttn.Size = New System.Drawing.Size(31, 30)
        Me.ClearBttn.Location = New System.Drawing.Point(6, 156)
        Me.ClearBttn.TabIndex = 9
        Me.ClearBttn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearBttn.BackColor = System.Drawing.SystemColors.Control
        Me.ClearBttn.CausesValidation = True
        Me.ClearBttn.Enabled = True
        Me.ClearBttn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClearBttn.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClearBttn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearBttn.TabStop = True
        Me.ClearBttn.Name = "ClearBttn"
        '
        'DotBttn
        '
        Me.DotBttn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.DotBttn.Text = "."
        Me.DotBttn.Size = New System.Drawing.Size(31, 30)
        Me.DotBttn.Location = New System.Drawing.Point(81, 156)
        Me.DotBttn.TabIndex = 8
        Me.DotBttn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DotBttn.BackColor = System.Drawing.SystemColors.Control
        Me.DotBttn.CausesValidation = True
        Me.DotBttn.Enabled = True
        Me.DotBttn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DotBttn.Cursor = System.Windows.Forms.Cursors.Default
        Me.DotBttn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DotBttn.TabStop = True
        Me.DotBttn.Name = "DotBttn"
        '
        '_Digits_9
        '
        Me._Digits_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_9.Text = "9"
        Me._Digits_9.Size = New System.Drawing.Size(31, 30)
        Me._Digits_9.Location = New System.Drawing.Point(81, 120)
        Me._Digits_9.TabIndex = 7
        Me._Digits_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_9.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_9.CausesValidation = True
        Me._Digits_9.Enabled = True
        Me._Digits_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_9.TabStop = True
        Me._Digits_9.Name = "_Digits_9"
        '
        '_Digits_8
        '
        Me._Digits_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_8.Text = "8"
        Me._Digits_8.Size = New System.Drawing.Size(31, 30)
        Me._Digits_8.Location = New System.Drawing.Point(43, 120)
        Me._Digits_8.TabIndex = 6
        Me._Digits_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_8.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_8.CausesValidation = True
        Me._Digits_8.Enabled = True
        Me._Digits_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_8.TabStop = True
        Me._Digits_8.Name = "_Digits_8"
        '
        '_Digits_7
        '
        Me._Digits_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_7.Text = "7"
        Me._Digits_7.Size = New System.Drawing.Size(31, 30)
        Me._Digits_7.Location = New System.Drawing.Point(6, 120)
        Me._Digits_7.TabIndex = 5
        Me._Digits_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_7.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_7.CausesValidation = True
        Me._Digits_7.Enabled = True
        Me._Digits_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_7.TabStop = True
        Me._Digits_7.Name = "_Digits_7"
        '
        '_Digits_6
        '
        Me._Digits_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_6.Text = "6"
        Me._Digits_6.Size = New System.Drawing.Size(31, 30)
        Me._Digits_6.Location = New System.Drawing.Point(81, 83)
        Me._Digits_6.TabIndex = 4
        Me._Digits_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_6.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_6.CausesValidation = True
        Me._Digits_6.Enabled = True
        Me._Digits_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_6.TabStop = True
        Me._Digits_6.Name = "_Digits_6"
        '
        '_Digits_5
        '
        Me._Digits_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_5.Text = "5"
        Me._Digits_5.Size = New System.Drawing.Size(31, 30)
        Me._Digits_5.Location = New System.Drawing.Point(43, 83)
        Me._Digits_5.TabIndex = 3
        Me._Digits_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_5.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_5.CausesValidation = True
        Me._Digits_5.Enabled = True
        Me._Digits_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_5.TabStop = True
        Me._Digits_5.Name = "_Digits_5"
        '
        '_Digits_4
        '
        Me._Digits_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_4.Text = "4"
        Me._Digits_4.Size = New System.Drawing.Size(31, 30)
        Me._Digits_4.Location = New System.Drawing.Point(6, 83)
        Me._Digits_4.TabIndex = 2
        Me._Digits_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_4.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_4.CausesValidation = True
        Me._Digits_4.Enabled = True
        Me._Digits_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_4.TabStop = True
        Me._Digits_4.Name = "_Digits_4"
        '
        '_Digits_0
        '
        Me._Digits_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._Digits_0.Text = "0"
        Me._Digits_0.Size = New System.Drawing.Size(31, 30)
        Me._Digits_0.Location = New System.Drawing.Point(43, 156)
        Me._Digits_0.TabIndex = 1
        Me._Digits_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Digits_0.BackColor = System.Drawing.SystemColors.Control
        Me._Digits_0.CausesValidation = True
        Me._Digits_0.Enabled = True
        Me._Digits_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Digits_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Digits_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Digits_0.TabStop = True
        Me._Digits_0.Name = "_Digits_0"
        '
        'Display
        '
        Me.Display.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Display.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Display.Size = New System.Drawing.Size(188, 26)
        Me.Display.Location = New System.Drawing.Point(6, 8)
        Me.Display.TabIndex = 0
        Me.Display.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Display.Enabled = True
        Me.Display.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Display.Cursor = System.Windows.Forms.Cursors.Default
        Me.Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Display.UseMnemonic = True
        Me.Display.Visible = True
        Me.Display.AutoSize = False
        Me.Display.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Display.Name = "Display"
        '
        'Calculator
        '
        Me.Controls.Add(Me.XferCalculation)
        Me.Controls.Add(Me.Over)
        Me.Controls.Add(Me.PlusMinus)
        Me.Controls.Add(Me._Digits_1)
        Me.Controls.Add(Me._Digits_2)
        Me.Controls.Add(Me._Digits_3)
        Me.Controls.Add(Me.Equals_Renamed)
        Me.Controls.Add(Me.Div)
        Me.Controls.Add(Me.Times)
        Me.Controls.Add(Me.Minus)
        Me.Controls.Add(Me.Plus)
        Me.Controls.Add(Me.ClearBttn)
        Me.Controls.Add(Me.DotBttn)
        Me.Controls.Add(Me._Digits_9)
        Me.Controls.Add(Me._Digits_8)
        Me.Controls.Add(Me._Digits_7)
        Me.Controls.Add(Me._Digits_6)
        Me.Controls.Add(Me._Digits_5)
        Me.Controls.Add(Me._Digits_4)
        Me.Controls.Add(Me._Digits_0)
        Me.Controls.Add(Me.Display)
        Me.Digits.SetIndex(Me._Digits_1, CType(1, Short))
        Me.Digits.SetIndex(Me._Digits_2, CType(2, Short))
        Me.Digits.SetIndex(Me._Digits_3, CType(3, Short))
        Me.Digits.SetIndex(Me._Digits_9, CType(9, Short))
        Me.Digits.SetIndex(Me._Digits_8, CType(8, Short))
        Me.Digits.SetIndex(Me._Digits_7, CType(7, Short))
        Me.Digits.SetIndex(Me._Digits_6, CType(6, Short))
        Me.Digits.SetIndex(Me._Digits_5, CType(5, Short))
        Me.Digits.SetIndex(Me._Digits_4, CType(4, Short))
        Me.Digits.SetIndex(Me._Digits_0, CType(0, Short))
        CType(Me.Digits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
