Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Aeditor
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
    Public WithEvents FileNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FileOpen_Renamed As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FileSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FileSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents FileExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EditCut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EditSelect As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EditSeparator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents EditFind As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EditMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CustomFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CustomPage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CustomText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CustomMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents wordc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents calc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents optioned As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents About As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents _StatusBar1_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel4 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel5 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel6 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel7 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents StatusBar1 As System.Windows.Forms.StatusStrip
    Public WithEvents Editor As System.Windows.Forms.TextBox
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public CommonDialog1Font As System.Windows.Forms.FontDialog
    Public CommonDialog1Color As System.Windows.Forms.ColorDialog
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Aeditor))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileOpen_Renamed = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.FileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.EditFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomText = New System.Windows.Forms.ToolStripMenuItem()
        Me.optioned = New System.Windows.Forms.ToolStripMenuItem()
        Me.wordc = New System.Windows.Forms.ToolStripMenuItem()
        Me.calc = New System.Windows.Forms.ToolStripMenuItem()
        Me.About = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusStrip()
        Me._StatusBar1_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBar1_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBar1_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBar1_Panel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBar1_Panel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBar1_Panel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StatusBar1_Panel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Editor = New System.Windows.Forms.TextBox()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.CommonDialog1Font = New System.Windows.Forms.FontDialog()
        Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.MainMenu1.SuspendLayout()
        Me.StatusBar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'Aeditor
        '
        Me.Text = "DRADEREX Editor"
        Me.ClientSize = New System.Drawing.Size(334, 458)
        Me.Location = New System.Drawing.Point(11, 30)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.Name = "Aeditor"
        '
        'FileMenu
        '
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Text = "File"
        Me.FileMenu.Checked = False
        Me.FileMenu.Enabled = True
        Me.FileMenu.Visible = True
        '
        'FileNew
        '
        Me.FileNew.Name = "FileNew"
        Me.FileNew.Text = "New"
        Me.FileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.FileNew.Checked = False
        Me.FileNew.Enabled = True
        Me.FileNew.Visible = True
        '
        'FileOpen_Renamed
        '
        Me.FileOpen_Renamed.Name = "FileOpen"
        Me.FileOpen_Renamed.Text = "Open"
        Me.FileOpen_Renamed.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.FileOpen_Renamed.Checked = False
        Me.FileOpen_Renamed.Enabled = True
        Me.FileOpen_Renamed.Visible = True
        '
        'FileSave
        '
        Me.FileSave.Name = "FileSave"
        Me.FileSave.Text = "Save"
        Me.FileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.FileSave.Checked = False
        Me.FileSave.Enabled = True
        Me.FileSave.Visible = True
        '
        'FileSaveAs
        '
        Me.FileSaveAs.Name = "FileSaveAs"
        Me.FileSaveAs.Text = "Save As"
        Me.FileSaveAs.Checked = False
        Me.FileSaveAs.Enabled = True
        Me.FileSaveAs.Visible = True
        '
        'FileSeparator
        '
        Me.FileSeparator.Enabled = True
        Me.FileSeparator.Visible = True
        Me.FileSeparator.Name = "FileSeparator"
        '
        'FileExit
        '
        Me.FileExit.Name = "FileExit"
        Me.FileExit.Text = "Exit"
        Me.FileExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.FileExit.Checked = False
        Me.FileExit.Enabled = True
        Me.FileExit.Visible = True
        '
        'EditMenu
        '
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Text = "Edit"
        Me.EditMenu.Checked = False
        Me.EditMenu.Enabled = True
        Me.EditMenu.Visible = True
        '
        'EditCopy
        '
        Me.EditCopy.Name = "EditCopy"
        Me.EditCopy.Text = "Copy"
        Me.EditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.EditCopy.Checked = False
        Me.EditCopy.Enabled = True
        Me.EditCopy.Visible = True
        '
        'EditCut
        '
        Me.EditCut.Name = "EditCut"
        Me.EditCut.Text = "Cut"
        Me.EditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.EditCut.Checked = False
        Me.EditCut.Enabled = True
        Me.EditCut.Visible = True
        '
        'EditPaste
        '
        Me.EditPaste.Name = "EditPaste"
        Me.EditPaste.Text = "Paste"
        Me.EditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.EditPaste.Checked = False
        Me.EditPaste.Enabled = True
        Me.EditPaste.Visible = True
        '
        'EditSelect
        '
        Me.EditSelect.Name = "EditSelect"
        Me.EditSelect.Text = "Select All"
        Me.EditSelect.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.EditSelect.Checked = False
        Me.EditSelect.Enabled = True
        Me.EditSelect.Visible = True
        '
        'EditSeparator
        '
        Me.EditSeparator.Enabled = True
        Me.EditSeparator.Visible = True
        Me.EditSeparator.Name = "EditSeparator"
        '
        'EditFind
        '
        Me.EditFind.Name = "EditFind"
        Me.EditFind.Text = "Find"
        Me.EditFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.EditFind.Checked = False
        Me.EditFind.Enabled = True
        Me.EditFind.Visible = True
        '
        'CustomMenu
        '
        Me.CustomMenu.Name = "CustomMenu"
        Me.CustomMenu.Text = "Customize"
        Me.CustomMenu.Checked = False
        Me.CustomMenu.Enabled = True
        Me.CustomMenu.Visible = True
        '
        'CustomFont
        '
        Me.CustomFont.Name = "CustomFont"
        Me.CustomFont.Text = "Font"
        Me.CustomFont.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.CustomFont.Checked = False
        Me.CustomFont.Enabled = True
        Me.CustomFont.Visible = True
        '
        'CustomPage
        '
        Me.CustomPage.Name = "CustomPage"
        Me.CustomPage.Text = "Page Color"
        Me.CustomPage.Checked = False
        Me.CustomPage.Enabled = True
        Me.CustomPage.Visible = True
        '
        'CustomText
        '
        Me.CustomText.Name = "CustomText"
        Me.CustomText.Text = "Text Color"
        Me.CustomText.Checked = False
        Me.CustomText.Enabled = True
        Me.CustomText.Visible = True
        '
        'optioned
        '
        Me.optioned.Name = "optioned"
        Me.optioned.Text = "Options"
        Me.optioned.Checked = False
        Me.optioned.Enabled = True
        Me.optioned.Visible = True
        '
        'wordc
        '
        Me.wordc.Name = "wordc"
        Me.wordc.Text = "Word counter"
        Me.wordc.Checked = False
        Me.wordc.Enabled = True
        Me.wordc.Visible = True
        '
        'calc
        '
        Me.calc.Name = "calc"
        Me.calc.Text = "Calculator"
        Me.calc.Checked = False
        Me.calc.Enabled = True
        Me.calc.Visible = True
        '
        'About
        '
        Me.About.Name = "About"
        Me.About.Text = "About"
        Me.About.Checked = False
        Me.About.Enabled = True
        Me.About.Visible = True
        '
        'StatusBar1
        '
        Me.StatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar1.Size = New System.Drawing.Size(334, 25)
        Me.StatusBar1.Location = New System.Drawing.Point(0, 433)
        Me.StatusBar1.TabIndex = 2
        Me.StatusBar1.Cursor = System.Windows.Forms.Cursors.UpArrow
        Me.StatusBar1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Name = "StatusBar1"
        '
        '_StatusBar1_Panel1
        '
        Me._StatusBar1_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me._StatusBar1_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._StatusBar1_Panel1.Enabled = False
        Me._StatusBar1_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._StatusBar1_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel1.Size = New System.Drawing.Size(96, 25)
        Me._StatusBar1_Panel1.AutoSize = False
        '
        '_StatusBar1_Panel2
        '
        Me._StatusBar1_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me._StatusBar1_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._StatusBar1_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._StatusBar1_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel2.Size = New System.Drawing.Size(96, 25)
        Me._StatusBar1_Panel2.AutoSize = False
        '
        '_StatusBar1_Panel3
        '
        Me._StatusBar1_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me._StatusBar1_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._StatusBar1_Panel3.Enabled = False
        Me._StatusBar1_Panel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._StatusBar1_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel3.Size = New System.Drawing.Size(96, 25)
        Me._StatusBar1_Panel3.AutoSize = False
        '
        '_StatusBar1_Panel4
        '
        Me._StatusBar1_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me._StatusBar1_Panel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._StatusBar1_Panel4.Enabled = False
        Me._StatusBar1_Panel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._StatusBar1_Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel4.Size = New System.Drawing.Size(96, 25)
        Me._StatusBar1_Panel4.AutoSize = False
        '
        '_StatusBar1_Panel5
        '
        Me._StatusBar1_Panel5.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me._StatusBar1_Panel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._StatusBar1_Panel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._StatusBar1_Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel5.Size = New System.Drawing.Size(96, 25)
        Me._StatusBar1_Panel5.AutoSize = False
        '
        '_StatusBar1_Panel6
        '
        Me._StatusBar1_Panel6.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me._StatusBar1_Panel6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._StatusBar1_Panel6.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._StatusBar1_Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel6.Size = New System.Drawing.Size(96, 25)
        Me._StatusBar1_Panel6.AutoSize = False
        '
        '_StatusBar1_Panel7
        '
        Me._StatusBar1_Panel7.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me._StatusBar1_Panel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._StatusBar1_Panel7.Text = "Bluefield Software"
        Me._StatusBar1_Panel7.ToolTipText = "Welcome massege"
        Me._StatusBar1_Panel7.Spring = True
        Me._StatusBar1_Panel7.AutoSize = True
        Me._StatusBar1_Panel7.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me._StatusBar1_Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel7.Size = New System.Drawing.Size(96, 25)
        Me._StatusBar1_Panel7.AutoSize = False
        '
        'Editor
        '
        Me.Editor.AutoSize = False
        Me.Editor.Size = New System.Drawing.Size(334, 505)
        Me.Editor.Location = New System.Drawing.Point(0, 24)
        Me.Editor.Multiline = True
        Me.Editor.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Editor.WordWrap = False
        Me.Editor.TabIndex = 1
        Me.Editor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Editor.AcceptsReturn = True
        Me.Editor.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.Editor.BackColor = System.Drawing.SystemColors.Window
        Me.Editor.CausesValidation = True
        Me.Editor.Enabled = True
        Me.Editor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Editor.HideSelection = True
        Me.Editor.ReadOnly = False
        Me.Editor.MaxLength = 0
        Me.Editor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Editor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Editor.TabStop = True
        Me.Editor.Visible = True
        Me.Editor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Editor.Name = "Editor"
        '
        'Toolbar1
        '
        Me.Toolbar1.ShowItemToolTips = True
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Toolbar1.Size = New System.Drawing.Size(334, 42)
        Me.Toolbar1.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar1.TabIndex = 0
        Me.Toolbar1.Name = "Toolbar1"
        Me.Controls.Add(StatusBar1)
        Me.Controls.Add(Editor)
        Me.Controls.Add(Toolbar1)
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel1})
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel2})
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel3})
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel4})
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel5})
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel6})
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel7})
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.EditMenu, Me.CustomMenu, Me.optioned, Me.About})
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileNew, Me.FileOpen_Renamed, Me.FileSave, Me.FileSaveAs, Me.FileSeparator, Me.FileExit})
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditCopy, Me.EditCut, Me.EditPaste, Me.EditSelect, Me.EditSeparator, Me.EditFind})
        Me.CustomMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomFont, Me.CustomPage, Me.CustomText})
        Me.optioned.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.wordc, Me.calc})
        Me.Controls.Add(MainMenu1)
        Me.MainMenu1.ResumeLayout(False)
        Me.StatusBar1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
