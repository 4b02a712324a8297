<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DRADEREX_Term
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
    Public WithEvents M3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mDownLoad As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Medit_file As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Mgetnv As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Bar2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents MFileExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MOpen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MSettings As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MLearn As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Mfonts As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MBar1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents MPort As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents Mevlaro As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents about As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mabout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents StartSIN9_button As System.Windows.Forms.Button
    Public WithEvents StartSIN8_button As System.Windows.Forms.Button
    Public WithEvents ManualPage As System.Windows.Forms.Button
    Public WithEvents AMShome As System.Windows.Forms.Button
    Public WithEvents RecallSin11 As System.Windows.Forms.Button
    Public WithEvents PartyButton As System.Windows.Forms.Button
    Public WithEvents Reset_Renamed As System.Windows.Forms.Button
    Public WithEvents ClearScreenbutton As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public CommonDialog1Font As System.Windows.Forms.FontDialog
    Public WithEvents RxLED As System.Windows.Forms.PictureBox
    Public WithEvents TxLED As System.Windows.Forms.PictureBox
    Public WithEvents Mode As System.Windows.Forms.Label
    Public WithEvents _LEDLabel_3 As System.Windows.Forms.Label
    Public WithEvents _LEDLabel_4 As System.Windows.Forms.Label
    Public WithEvents Status As System.Windows.Forms.Label
    Public WithEvents SysError As System.Windows.Forms.Label
    Public WithEvents StatusArea As System.Windows.Forms.Panel
    Public WithEvents Blinker As System.Windows.Forms.Timer
    Public WithEvents timeout As System.Windows.Forms.Timer
    Public WithEvents WaitTimer As System.Windows.Forms.Timer
    Public WithEvents EchoTimeout As System.Windows.Forms.Timer
    Public WithEvents Term As System.Windows.Forms.TextBox
    Public OpenLogColor As System.Windows.Forms.ColorDialog
    Public WithEvents MSComm1 As AxMSCommLib.AxMSComm
    Public OpenSMCOpen As System.Windows.Forms.OpenFileDialog
    Public OpenSMCColor As System.Windows.Forms.ColorDialog
    Public WithEvents LEDLabel As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DRADEREX_Term))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StartSIN9_button = New System.Windows.Forms.Button
        Me.StartSIN8_button = New System.Windows.Forms.Button
        Me.ManualPage = New System.Windows.Forms.Button
        Me.AMShome = New System.Windows.Forms.Button
        Me.RecallSin11 = New System.Windows.Forms.Button
        Me.PartyButton = New System.Windows.Forms.Button
        Me.Reset_Renamed = New System.Windows.Forms.Button
        Me.ClearScreenbutton = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mFile = New System.Windows.Forms.ToolStripMenuItem
        Me.M3 = New System.Windows.Forms.ToolStripSeparator
        Me.mDownLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.Medit_file = New System.Windows.Forms.ToolStripMenuItem
        Me.Mgetnv = New System.Windows.Forms.ToolStripMenuItem
        Me.Bar2 = New System.Windows.Forms.ToolStripSeparator
        Me.MFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.MPort = New System.Windows.Forms.ToolStripMenuItem
        Me.MOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.MSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.MLearn = New System.Windows.Forms.ToolStripMenuItem
        Me.Mfonts = New System.Windows.Forms.ToolStripMenuItem
        Me.MBar1 = New System.Windows.Forms.ToolStripSeparator
        Me.mabout = New System.Windows.Forms.ToolStripMenuItem
        Me.Mevlaro = New System.Windows.Forms.ToolStripMenuItem
        Me.about = New System.Windows.Forms.ToolStripMenuItem
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.CommonDialog1Font = New System.Windows.Forms.FontDialog
        Me.StatusArea = New System.Windows.Forms.Panel
        Me.RxLED = New System.Windows.Forms.PictureBox
        Me.TxLED = New System.Windows.Forms.PictureBox
        Me.Mode = New System.Windows.Forms.Label
        Me._LEDLabel_3 = New System.Windows.Forms.Label
        Me._LEDLabel_4 = New System.Windows.Forms.Label
        Me.Status = New System.Windows.Forms.Label
        Me.SysError = New System.Windows.Forms.Label
        Me.Blinker = New System.Windows.Forms.Timer(Me.components)
        Me.timeout = New System.Windows.Forms.Timer(Me.components)
        Me.WaitTimer = New System.Windows.Forms.Timer(Me.components)
        Me.EchoTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.Term = New System.Windows.Forms.TextBox
        Me.OpenLogColor = New System.Windows.Forms.ColorDialog
        Me.MSComm1 = New AxMSCommLib.AxMSComm
        Me.OpenSMCOpen = New System.Windows.Forms.OpenFileDialog
        Me.OpenSMCColor = New System.Windows.Forms.ColorDialog
        Me.LEDLabel = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.OpenLogOpen = New System.Windows.Forms.OpenFileDialog
        Me.MainMenu1.SuspendLayout()
        Me.StatusArea.SuspendLayout()
        CType(Me.RxLED, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxLED, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MSComm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEDLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StartSIN9_button
        '
        Me.StartSIN9_button.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.StartSIN9_button.Cursor = System.Windows.Forms.Cursors.Default
        Me.StartSIN9_button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StartSIN9_button.Location = New System.Drawing.Point(450, 152)
        Me.StartSIN9_button.Name = "StartSIN9_button"
        Me.StartSIN9_button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartSIN9_button.Size = New System.Drawing.Size(103, 33)
        Me.StartSIN9_button.TabIndex = 5
        Me.StartSIN9_button.Text = "SIN-7,9 (Daisy)"
        Me.ToolTip1.SetToolTip(Me.StartSIN9_button, "DAISY (SIN-7or9) Party Line 1 axis only ")
        Me.StartSIN9_button.UseVisualStyleBackColor = False
        Me.StartSIN9_button.Visible = False
        '
        'StartSIN8_button
        '
        Me.StartSIN8_button.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.StartSIN8_button.Cursor = System.Windows.Forms.Cursors.Default
        Me.StartSIN8_button.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StartSIN8_button.Location = New System.Drawing.Point(450, 112)
        Me.StartSIN8_button.Name = "StartSIN8_button"
        Me.StartSIN8_button.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartSIN8_button.Size = New System.Drawing.Size(103, 33)
        Me.StartSIN8_button.TabIndex = 4
        Me.StartSIN8_button.Text = "SIN-8 (Party)"
        Me.ToolTip1.SetToolTip(Me.StartSIN8_button, "Party Line without smart adapter ")
        Me.StartSIN8_button.UseVisualStyleBackColor = False
        Me.StartSIN8_button.Visible = False
        '
        'ManualPage
        '
        Me.ManualPage.BackColor = System.Drawing.SystemColors.Control
        Me.ManualPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.ManualPage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ManualPage.Location = New System.Drawing.Point(450, 232)
        Me.ManualPage.Name = "ManualPage"
        Me.ManualPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ManualPage.Size = New System.Drawing.Size(103, 33)
        Me.ManualPage.TabIndex = 7
        Me.ManualPage.Text = "Product Manuals"
        Me.ToolTip1.SetToolTip(Me.ManualPage, "The Latest Versions (on the Internet)")
        Me.ManualPage.UseVisualStyleBackColor = False
        '
        'AMShome
        '
        Me.AMShome.BackColor = System.Drawing.SystemColors.Control
        Me.AMShome.Cursor = System.Windows.Forms.Cursors.Default
        Me.AMShome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AMShome.Location = New System.Drawing.Point(450, 192)
        Me.AMShome.Name = "AMShome"
        Me.AMShome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AMShome.Size = New System.Drawing.Size(103, 33)
        Me.AMShome.TabIndex = 8
        Me.AMShome.Text = "DRADEREX Home    Page"
        Me.ToolTip1.SetToolTip(Me.AMShome, "Visit DRADEREX Website")
        Me.AMShome.UseVisualStyleBackColor = False
        '
        'RecallSin11
        '
        Me.RecallSin11.BackColor = System.Drawing.SystemColors.Control
        Me.RecallSin11.Cursor = System.Windows.Forms.Cursors.Default
        Me.RecallSin11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RecallSin11.Location = New System.Drawing.Point(450, 152)
        Me.RecallSin11.Name = "RecallSin11"
        Me.RecallSin11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RecallSin11.Size = New System.Drawing.Size(103, 33)
        Me.RecallSin11.TabIndex = 6
        Me.RecallSin11.Text = "SIN-11 Recall"
        Me.ToolTip1.SetToolTip(Me.RecallSin11, "Recall Axis List Stored in SIN-11 (use scan to change)")
        Me.RecallSin11.UseVisualStyleBackColor = False
        Me.RecallSin11.Visible = False
        '
        'PartyButton
        '
        Me.PartyButton.BackColor = System.Drawing.SystemColors.Control
        Me.PartyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.PartyButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PartyButton.Location = New System.Drawing.Point(450, 112)
        Me.PartyButton.Name = "PartyButton"
        Me.PartyButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PartyButton.Size = New System.Drawing.Size(103, 33)
        Me.PartyButton.TabIndex = 1
        Me.PartyButton.Text = "Party Scan"
        Me.ToolTip1.SetToolTip(Me.PartyButton, "Full Name Scan, Axis A-Z,a-z")
        Me.PartyButton.UseVisualStyleBackColor = False
        Me.PartyButton.Visible = False
        '
        'Reset_Renamed
        '
        Me.Reset_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.Reset_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.Reset_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Reset_Renamed.Location = New System.Drawing.Point(450, 72)
        Me.Reset_Renamed.Name = "Reset_Renamed"
        Me.Reset_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Reset_Renamed.Size = New System.Drawing.Size(103, 33)
        Me.Reset_Renamed.TabIndex = 2
        Me.Reset_Renamed.Text = " Reset    (F8)"
        Me.ToolTip1.SetToolTip(Me.Reset_Renamed, "Stop Everything")
        Me.Reset_Renamed.UseVisualStyleBackColor = False
        '
        'ClearScreenbutton
        '
        Me.ClearScreenbutton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClearScreenbutton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ClearScreenbutton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearScreenbutton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClearScreenbutton.Location = New System.Drawing.Point(450, 32)
        Me.ClearScreenbutton.Name = "ClearScreenbutton"
        Me.ClearScreenbutton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearScreenbutton.Size = New System.Drawing.Size(103, 33)
        Me.ClearScreenbutton.TabIndex = 3
        Me.ClearScreenbutton.Text = " Clear Screen (F4)"
        Me.ToolTip1.SetToolTip(Me.ClearScreenbutton, "Clear Screen Buffer")
        Me.ClearScreenbutton.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mFile, Me.MPort, Me.mabout})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(595, 24)
        Me.MainMenu1.TabIndex = 18
        '
        'mFile
        '
        Me.mFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M3, Me.mDownLoad, Me.Medit_file, Me.Mgetnv, Me.Bar2, Me.MFileExit})
        Me.mFile.Name = "mFile"
        Me.mFile.Size = New System.Drawing.Size(37, 20)
        Me.mFile.Text = "&File"
        '
        'M3
        '
        Me.M3.Name = "M3"
        Me.M3.Size = New System.Drawing.Size(158, 6)
        '
        'mDownLoad
        '
        Me.mDownLoad.Name = "mDownLoad"
        Me.mDownLoad.Size = New System.Drawing.Size(161, 22)
        Me.mDownLoad.Text = "&DownLoad File..."
        '
        'Medit_file
        '
        Me.Medit_file.Name = "Medit_file"
        Me.Medit_file.Size = New System.Drawing.Size(161, 22)
        Me.Medit_file.Text = "&Edit  File..."
        '
        'Mgetnv
        '
        Me.Mgetnv.Name = "Mgetnv"
        Me.Mgetnv.Size = New System.Drawing.Size(161, 22)
        Me.Mgetnv.Text = "&Read all NV"
        '
        'Bar2
        '
        Me.Bar2.Name = "Bar2"
        Me.Bar2.Size = New System.Drawing.Size(158, 6)
        '
        'MFileExit
        '
        Me.MFileExit.Name = "MFileExit"
        Me.MFileExit.Size = New System.Drawing.Size(161, 22)
        Me.MFileExit.Text = "E&xit"
        '
        'MPort
        '
        Me.MPort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MOpen, Me.MSettings, Me.MLearn, Me.Mfonts, Me.MBar1})
        Me.MPort.Name = "MPort"
        Me.MPort.Size = New System.Drawing.Size(72, 20)
        Me.MPort.Text = "&Configure"
        '
        'MOpen
        '
        Me.MOpen.Name = "MOpen"
        Me.MOpen.Size = New System.Drawing.Size(159, 22)
        Me.MOpen.Text = "Port &Open"
        '
        'MSettings
        '
        Me.MSettings.Name = "MSettings"
        Me.MSettings.Size = New System.Drawing.Size(159, 22)
        Me.MSettings.Text = "& COM Settings..."
        '
        'MLearn
        '
        Me.MLearn.Name = "MLearn"
        Me.MLearn.Size = New System.Drawing.Size(159, 22)
        Me.MLearn.Text = "& Learn"
        '
        'Mfonts
        '
        Me.Mfonts.Name = "Mfonts"
        Me.Mfonts.Size = New System.Drawing.Size(159, 22)
        Me.Mfonts.Text = "& Font Settings"
        '
        'MBar1
        '
        Me.MBar1.Name = "MBar1"
        Me.MBar1.Size = New System.Drawing.Size(156, 6)
        '
        'mabout
        '
        Me.mabout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mevlaro, Me.about})
        Me.mabout.Name = "mabout"
        Me.mabout.Size = New System.Drawing.Size(47, 20)
        Me.mabout.Text = "&Help "
        '
        'Mevlaro
        '
        Me.Mevlaro.Name = "Mevlaro"
        Me.Mevlaro.Size = New System.Drawing.Size(142, 22)
        Me.Mevlaro.Text = "&DRADEREX website"
        '
        'about
        '
        Me.about.Name = "about"
        Me.about.Size = New System.Drawing.Size(142, 22)
        Me.about.Text = "&About"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(416, 24)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(185, 425)
        Me.Frame1.TabIndex = 16
        Me.Frame1.TabStop = False
        '
        'StatusArea
        '
        Me.StatusArea.BackColor = System.Drawing.SystemColors.Control
        Me.StatusArea.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StatusArea.Controls.Add(Me.RxLED)
        Me.StatusArea.Controls.Add(Me.TxLED)
        Me.StatusArea.Controls.Add(Me.Mode)
        Me.StatusArea.Controls.Add(Me._LEDLabel_3)
        Me.StatusArea.Controls.Add(Me._LEDLabel_4)
        Me.StatusArea.Controls.Add(Me.Status)
        Me.StatusArea.Controls.Add(Me.SysError)
        Me.StatusArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusArea.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusArea.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusArea.Location = New System.Drawing.Point(0, 447)
        Me.StatusArea.Name = "StatusArea"
        Me.StatusArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusArea.Size = New System.Drawing.Size(595, 39)
        Me.StatusArea.TabIndex = 9
        Me.StatusArea.TabStop = True
        '
        'RxLED
        '
        Me.RxLED.BackColor = System.Drawing.Color.Black
        Me.RxLED.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RxLED.Cursor = System.Windows.Forms.Cursors.Default
        Me.RxLED.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RxLED.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RxLED.Location = New System.Drawing.Point(127, 8)
        Me.RxLED.Name = "RxLED"
        Me.RxLED.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RxLED.Size = New System.Drawing.Size(17, 10)
        Me.RxLED.TabIndex = 11
        Me.RxLED.TabStop = False
        Me.RxLED.Visible = False
        '
        'TxLED
        '
        Me.TxLED.BackColor = System.Drawing.Color.Black
        Me.TxLED.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxLED.Cursor = System.Windows.Forms.Cursors.Default
        Me.TxLED.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxLED.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxLED.Location = New System.Drawing.Point(151, 8)
        Me.TxLED.Name = "TxLED"
        Me.TxLED.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxLED.Size = New System.Drawing.Size(17, 10)
        Me.TxLED.TabIndex = 10
        Me.TxLED.TabStop = False
        Me.TxLED.Visible = False
        '
        'Mode
        '
        Me.Mode.BackColor = System.Drawing.SystemColors.Control
        Me.Mode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Mode.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Mode.Location = New System.Drawing.Point(9, 8)
        Me.Mode.Name = "Mode"
        Me.Mode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mode.Size = New System.Drawing.Size(100, 17)
        Me.Mode.TabIndex = 17
        '
        '_LEDLabel_3
        '
        Me._LEDLabel_3.BackColor = System.Drawing.SystemColors.Control
        Me._LEDLabel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._LEDLabel_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LEDLabel_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LEDLabel.SetIndex(Me._LEDLabel_3, CType(3, Short))
        Me._LEDLabel_3.Location = New System.Drawing.Point(127, 17)
        Me._LEDLabel_3.Name = "_LEDLabel_3"
        Me._LEDLabel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LEDLabel_3.Size = New System.Drawing.Size(20, 12)
        Me._LEDLabel_3.TabIndex = 15
        Me._LEDLabel_3.Text = "RX"
        '
        '_LEDLabel_4
        '
        Me._LEDLabel_4.BackColor = System.Drawing.SystemColors.Control
        Me._LEDLabel_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._LEDLabel_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LEDLabel_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LEDLabel.SetIndex(Me._LEDLabel_4, CType(4, Short))
        Me._LEDLabel_4.Location = New System.Drawing.Point(151, 17)
        Me._LEDLabel_4.Name = "_LEDLabel_4"
        Me._LEDLabel_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LEDLabel_4.Size = New System.Drawing.Size(20, 12)
        Me._LEDLabel_4.TabIndex = 14
        Me._LEDLabel_4.Text = "TX"
        '
        'Status
        '
        Me.Status.BackColor = System.Drawing.SystemColors.Control
        Me.Status.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Status.Cursor = System.Windows.Forms.Cursors.Default
        Me.Status.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Status.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Status.Location = New System.Drawing.Point(180, 8)
        Me.Status.Name = "Status"
        Me.Status.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Status.Size = New System.Drawing.Size(260, 17)
        Me.Status.TabIndex = 13
        '
        'SysError
        '
        Me.SysError.BackColor = System.Drawing.SystemColors.Control
        Me.SysError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SysError.Cursor = System.Windows.Forms.Cursors.Default
        Me.SysError.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SysError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SysError.Location = New System.Drawing.Point(451, 8)
        Me.SysError.Name = "SysError"
        Me.SysError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SysError.Size = New System.Drawing.Size(137, 17)
        Me.SysError.TabIndex = 12
        '
        'Blinker
        '
        Me.Blinker.Enabled = True
        Me.Blinker.Interval = 200
        '
        'timeout
        '
        Me.timeout.Enabled = True
        Me.timeout.Interval = 150
        '
        'WaitTimer
        '
        Me.WaitTimer.Enabled = True
        '
        'EchoTimeout
        '
        Me.EchoTimeout.Enabled = True
        '
        'Term
        '
        Me.Term.AcceptsReturn = True
        Me.Term.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Term.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Term.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Term.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Term.HideSelection = False
        Me.Term.Location = New System.Drawing.Point(0, 24)
        Me.Term.MaxLength = 0
        Me.Term.Multiline = True
        Me.Term.Name = "Term"
        Me.Term.ReadOnly = True
        Me.Term.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Term.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Term.Size = New System.Drawing.Size(418, 67)
        Me.Term.TabIndex = 0
        Me.Term.WordWrap = False
        '
        'OpenLogColor
        '
        Me.OpenLogColor.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'MSComm1
        '
        Me.MSComm1.Enabled = True
        Me.MSComm1.Location = New System.Drawing.Point(0, 72)
        Me.MSComm1.Name = "MSComm1"
        Me.MSComm1.OcxState = CType(resources.GetObject("MSComm1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSComm1.Size = New System.Drawing.Size(38, 38)
        Me.MSComm1.TabIndex = 17
        '
        'OpenSMCOpen
        '
        Me.OpenSMCOpen.DefaultExt = "SMC"
        Me.OpenSMCOpen.FileName = "*.smc"
        Me.OpenSMCOpen.Filter = """SMC Files|*.smc."
        Me.OpenSMCOpen.Title = "Open Command File"
        '
        'OpenSMCColor
        '
        Me.OpenSMCColor.Color = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'OpenLogOpen
        '
        Me.OpenLogOpen.DefaultExt = "LOG"
        Me.OpenLogOpen.FileName = "*.log"
        Me.OpenLogOpen.Filter = """Log Files|*.log."
        Me.OpenLogOpen.Title = "Open Command File"
        '
        'DRADEREX_Term
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(595, 486)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.StartSIN9_button)
        Me.Controls.Add(Me.StartSIN8_button)
        Me.Controls.Add(Me.ManualPage)
        Me.Controls.Add(Me.AMShome)
        Me.Controls.Add(Me.RecallSin11)
        Me.Controls.Add(Me.PartyButton)
        Me.Controls.Add(Me.Reset_Renamed)
        Me.Controls.Add(Me.ClearScreenbutton)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.StatusArea)
        Me.Controls.Add(Me.Term)
        Me.Controls.Add(Me.MSComm1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(137, 137)
        Me.Name = "DRADEREX_Term"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DRADEREX Cockpit"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.StatusArea.ResumeLayout(False)
        CType(Me.RxLED, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxLED, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MSComm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEDLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents OpenLogOpen As System.Windows.Forms.OpenFileDialog
#End Region
End Class
