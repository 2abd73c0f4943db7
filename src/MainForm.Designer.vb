Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MainFormMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveWorksheetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveWorkSheetAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecentWorksheetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NormalizationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoFillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PyranometersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CommunicationPortToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizintallyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticallyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutIVPCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutIVTRacerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents strpButtons As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NewCurveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents QuickCurveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NormalizeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents CurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewCurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickCurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveWorksheetAsTemplateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stpStatus As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbNormName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblNormName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbPyra1Name As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbPyra2Name As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbAutoLabel As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents HighContrastModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CloseWorksheetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ActivateAutoCurvesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private components As System.ComponentModel.IContainer

    '--------------------------------------------------------------------------------
    '  Standard windows form designer generated code.
    '--------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
		Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
		Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
		Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.MainFormMenuStrip = New System.Windows.Forms.MenuStrip
		Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CloseWorksheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.SaveWorksheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SaveWorkSheetAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SaveWorksheetAsTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
		Me.RecentWorksheetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
		Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CurveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.NewCurveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.QuickCurveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ActivateAutoCurvesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.NormalizationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.AutoFillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
		Me.PyranometersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
		Me.CommunicationPortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
		Me.HighContrastModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.TileHorizintallyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.TileVerticallyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
		Me.AboutIVPCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.AboutIVTRacerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.strpButtons = New System.Windows.Forms.ToolStrip
		Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
		Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
		Me.NewCurveToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.QuickCurveToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.NormalizeToolStripButton = New System.Windows.Forms.ToolStripButton
		Me.tsbAutoLabel = New System.Windows.Forms.ToolStripTextBox
		Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
		Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
		Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
		Me.stpStatus = New System.Windows.Forms.ToolStrip
		Me.lblNormName = New System.Windows.Forms.ToolStripLabel
		Me.tsbNormName = New System.Windows.Forms.ToolStripTextBox
		Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
		Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
		Me.tsbPyra1Name = New System.Windows.Forms.ToolStripTextBox
		Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
		Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
		Me.tsbPyra2Name = New System.Windows.Forms.ToolStripTextBox
		Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
		Me.MainFormMenuStrip.SuspendLayout()
		Me.strpButtons.SuspendLayout()
		Me.stpStatus.SuspendLayout()
		Me.SuspendLayout()
		'
		'SaveFileDialog
		'
		Me.SaveFileDialog.FileName = "IV_Curves1"
		'
		'MainFormMenuStrip
		'
		Me.MainFormMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.CurveToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.WindowToolStripMenuItem, Me.HelpToolStripMenuItem})
		Me.MainFormMenuStrip.Location = New System.Drawing.Point(0, 0)
		Me.MainFormMenuStrip.MdiWindowListItem = Me.WindowToolStripMenuItem
		Me.MainFormMenuStrip.Name = "MainFormMenuStrip"
		Me.MainFormMenuStrip.Size = New System.Drawing.Size(939, 24)
		Me.MainFormMenuStrip.TabIndex = 13
		Me.MainFormMenuStrip.Text = "MenuStrip1"
		'
		'FileToolStripMenuItem
		'
		Me.FileToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
		Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.CloseWorksheetToolStripMenuItem, Me.ToolStripSeparator1, Me.SaveWorksheetToolStripMenuItem, Me.SaveWorkSheetAsToolStripMenuItem, Me.SaveWorksheetAsTemplateToolStripMenuItem, Me.ToolStripSeparator2, Me.ImportToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ToolStripSeparator3, Me.PageSetupToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ToolStripSeparator4, Me.RecentWorksheetsToolStripMenuItem, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
		Me.FileToolStripMenuItem.MergeIndex = 0
		Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
		Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
		Me.FileToolStripMenuItem.Text = "&File"
		'
		'NewToolStripMenuItem
		'
		Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
		Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
		Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
		Me.NewToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.NewToolStripMenuItem.Text = "New..."
		Me.NewToolStripMenuItem.ToolTipText = "Create a new IV curve database file and open a default worksheet."
		'
		'OpenToolStripMenuItem
		'
		Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
		Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
		Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
		Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.OpenToolStripMenuItem.Text = "&Open..."
		Me.OpenToolStripMenuItem.ToolTipText = "Open an existing worksheet or IV curve database file."
		'
		'CloseWorksheetToolStripMenuItem
		'
		Me.CloseWorksheetToolStripMenuItem.Name = "CloseWorksheetToolStripMenuItem"
		Me.CloseWorksheetToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.CloseWorksheetToolStripMenuItem.Text = "Close"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(223, 6)
		'
		'SaveWorksheetToolStripMenuItem
		'
		Me.SaveWorksheetToolStripMenuItem.Image = CType(resources.GetObject("SaveWorksheetToolStripMenuItem.Image"), System.Drawing.Image)
		Me.SaveWorksheetToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SaveWorksheetToolStripMenuItem.Name = "SaveWorksheetToolStripMenuItem"
		Me.SaveWorksheetToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
		Me.SaveWorksheetToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.SaveWorksheetToolStripMenuItem.Text = "Save Worksheet"
		'
		'SaveWorkSheetAsToolStripMenuItem
		'
		Me.SaveWorkSheetAsToolStripMenuItem.Name = "SaveWorkSheetAsToolStripMenuItem"
		Me.SaveWorkSheetAsToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.SaveWorkSheetAsToolStripMenuItem.Text = "Save WorkSheet As..."
		'
		'SaveWorksheetAsTemplateToolStripMenuItem
		'
		Me.SaveWorksheetAsTemplateToolStripMenuItem.Name = "SaveWorksheetAsTemplateToolStripMenuItem"
		Me.SaveWorksheetAsTemplateToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.SaveWorksheetAsTemplateToolStripMenuItem.Text = "Save Worksheet As Template"
		Me.SaveWorksheetAsTemplateToolStripMenuItem.ToolTipText = "Save worksheet properties as the defaults for new worksheets."
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(223, 6)
		'
		'ImportToolStripMenuItem
		'
		Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
		Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.ImportToolStripMenuItem.Text = "Import..."
		Me.ImportToolStripMenuItem.ToolTipText = "Import .IVA curve files into the database."
		'
		'ExportToolStripMenuItem
		'
		Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
		Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.ExportToolStripMenuItem.Text = "Export..."
		Me.ExportToolStripMenuItem.ToolTipText = "Export IV curves to .IVA text files."
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(223, 6)
		'
		'PageSetupToolStripMenuItem
		'
		Me.PageSetupToolStripMenuItem.Image = CType(resources.GetObject("PageSetupToolStripMenuItem.Image"), System.Drawing.Image)
		Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
		Me.PageSetupToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.PageSetupToolStripMenuItem.Text = "Page Set&up..."
		'
		'PrintPreviewToolStripMenuItem
		'
		Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
		Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
		Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.PrintPreviewToolStripMenuItem.Text = "Print Preview"
		'
		'PrintToolStripMenuItem
		'
		Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
		Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
		Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
		Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.PrintToolStripMenuItem.Text = "&Print..."
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(223, 6)
		'
		'RecentWorksheetsToolStripMenuItem
		'
		Me.RecentWorksheetsToolStripMenuItem.Name = "RecentWorksheetsToolStripMenuItem"
		Me.RecentWorksheetsToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.RecentWorksheetsToolStripMenuItem.Text = "Recent Worksheets"
		'
		'ToolStripSeparator5
		'
		Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
		Me.ToolStripSeparator5.Size = New System.Drawing.Size(223, 6)
		'
		'ExitToolStripMenuItem
		'
		Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
		Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
		Me.ExitToolStripMenuItem.Text = "E&xit"
		Me.ExitToolStripMenuItem.ToolTipText = "Close the IVPC program."
		'
		'CurveToolStripMenuItem
		'
		Me.CurveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewCurveToolStripMenuItem, Me.QuickCurveToolStripMenuItem, Me.ActivateAutoCurvesToolStripMenuItem})
		Me.CurveToolStripMenuItem.MergeIndex = 1
		Me.CurveToolStripMenuItem.Name = "CurveToolStripMenuItem"
		Me.CurveToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
		Me.CurveToolStripMenuItem.Text = "&Curve"
		'
		'NewCurveToolStripMenuItem
		'
		Me.NewCurveToolStripMenuItem.Image = CType(resources.GetObject("NewCurveToolStripMenuItem.Image"), System.Drawing.Image)
		Me.NewCurveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NewCurveToolStripMenuItem.Name = "NewCurveToolStripMenuItem"
		Me.NewCurveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
		Me.NewCurveToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
		Me.NewCurveToolStripMenuItem.Text = "&New Curve"
		Me.NewCurveToolStripMenuItem.ToolTipText = "Take a new IV curve."
		'
		'QuickCurveToolStripMenuItem
		'
		Me.QuickCurveToolStripMenuItem.Image = CType(resources.GetObject("QuickCurveToolStripMenuItem.Image"), System.Drawing.Image)
		Me.QuickCurveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.QuickCurveToolStripMenuItem.Name = "QuickCurveToolStripMenuItem"
		Me.QuickCurveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
		Me.QuickCurveToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
		Me.QuickCurveToolStripMenuItem.Text = "&Quick Curve"
		Me.QuickCurveToolStripMenuItem.ToolTipText = "Take a new IV curve without user entries."
		'
		'ActivateAutoCurvesToolStripMenuItem
		'
		Me.ActivateAutoCurvesToolStripMenuItem.Name = "ActivateAutoCurvesToolStripMenuItem"
		Me.ActivateAutoCurvesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
		Me.ActivateAutoCurvesToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
		Me.ActivateAutoCurvesToolStripMenuItem.Text = "Auto Curves ..."
		Me.ActivateAutoCurvesToolStripMenuItem.ToolTipText = "Open the Auto-Curves setup form."
		'
		'SettingsToolStripMenuItem
		'
		Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalizationToolStripMenuItem, Me.AutoFillToolStripMenuItem, Me.ToolStripSeparator6, Me.PyranometersToolStripMenuItem, Me.ToolStripSeparator7, Me.CommunicationPortToolStripMenuItem, Me.ToolStripSeparator15, Me.HighContrastModeToolStripMenuItem})
		Me.SettingsToolStripMenuItem.MergeIndex = 5
		Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
		Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
		Me.SettingsToolStripMenuItem.Text = "&Settings"
		'
		'NormalizationToolStripMenuItem
		'
		Me.NormalizationToolStripMenuItem.Name = "NormalizationToolStripMenuItem"
		Me.NormalizationToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
		Me.NormalizationToolStripMenuItem.Text = "&Normalization..."
		Me.NormalizationToolStripMenuItem.ToolTipText = "Create and edit IV curve normalizations."
		'
		'AutoFillToolStripMenuItem
		'
		Me.AutoFillToolStripMenuItem.Name = "AutoFillToolStripMenuItem"
		Me.AutoFillToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
		Me.AutoFillToolStripMenuItem.Text = "Auto &Fill..."
		Me.AutoFillToolStripMenuItem.ToolTipText = "Define the user entries used when Auto-Fill is enabled."
		'
		'ToolStripSeparator6
		'
		Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
		Me.ToolStripSeparator6.Size = New System.Drawing.Size(216, 6)
		'
		'PyranometersToolStripMenuItem
		'
		Me.PyranometersToolStripMenuItem.Image = My.Resources.Resources.Pyranometer
		Me.PyranometersToolStripMenuItem.Name = "PyranometersToolStripMenuItem"
		Me.PyranometersToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
		Me.PyranometersToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
		Me.PyranometersToolStripMenuItem.Text = "&Pyranometers..."
		Me.PyranometersToolStripMenuItem.ToolTipText = "Create and edit pyranometer settings."
		'
		'ToolStripSeparator7
		'
		Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
		Me.ToolStripSeparator7.Size = New System.Drawing.Size(216, 6)
		'
		'CommunicationPortToolStripMenuItem
		'
		Me.CommunicationPortToolStripMenuItem.Name = "CommunicationPortToolStripMenuItem"
		Me.CommunicationPortToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
		Me.CommunicationPortToolStripMenuItem.Text = "&Communication Port..."
		Me.CommunicationPortToolStripMenuItem.ToolTipText = "Select COM port number or USB connection to use with IV curve tracer."
		'
		'ToolStripSeparator15
		'
		Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
		Me.ToolStripSeparator15.Size = New System.Drawing.Size(216, 6)
		'
		'HighContrastModeToolStripMenuItem
		'
		Me.HighContrastModeToolStripMenuItem.CheckOnClick = True
		Me.HighContrastModeToolStripMenuItem.Name = "HighContrastModeToolStripMenuItem"
		Me.HighContrastModeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
		Me.HighContrastModeToolStripMenuItem.Size = New System.Drawing.Size(219, 22)
		Me.HighContrastModeToolStripMenuItem.Text = "High Contrast Mode"
		'
		'WindowToolStripMenuItem
		'
		Me.WindowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TileHorizintallyToolStripMenuItem, Me.TileVerticallyToolStripMenuItem, Me.CascadeToolStripMenuItem})
		Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
		Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
		Me.WindowToolStripMenuItem.Text = "&Window"
		'
		'TileHorizintallyToolStripMenuItem
		'
		Me.TileHorizintallyToolStripMenuItem.Image = CType(resources.GetObject("TileHorizintallyToolStripMenuItem.Image"), System.Drawing.Image)
		Me.TileHorizintallyToolStripMenuItem.Name = "TileHorizintallyToolStripMenuItem"
		Me.TileHorizintallyToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
		Me.TileHorizintallyToolStripMenuItem.Text = "Tile Horizintally"
		'
		'TileVerticallyToolStripMenuItem
		'
		Me.TileVerticallyToolStripMenuItem.Image = CType(resources.GetObject("TileVerticallyToolStripMenuItem.Image"), System.Drawing.Image)
		Me.TileVerticallyToolStripMenuItem.Name = "TileVerticallyToolStripMenuItem"
		Me.TileVerticallyToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
		Me.TileVerticallyToolStripMenuItem.Text = "Tile Vertically"
		'
		'CascadeToolStripMenuItem
		'
		Me.CascadeToolStripMenuItem.Image = CType(resources.GetObject("CascadeToolStripMenuItem.Image"), System.Drawing.Image)
		Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
		Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
		Me.CascadeToolStripMenuItem.Text = "Cascade"
		'
		'HelpToolStripMenuItem
		'
		Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutIVPCToolStripMenuItem, Me.AboutIVTRacerToolStripMenuItem})
		Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
		Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
		Me.HelpToolStripMenuItem.Text = "&Help"
		'
		'ContentsToolStripMenuItem
		'
		Me.ContentsToolStripMenuItem.Image = CType(resources.GetObject("ContentsToolStripMenuItem.Image"), System.Drawing.Image)
		Me.ContentsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
		Me.ContentsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
		Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
		Me.ContentsToolStripMenuItem.Text = "&Contents"
		'
		'IndexToolStripMenuItem
		'
		Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
		Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
		Me.IndexToolStripMenuItem.Text = "&Index"
		'
		'SearchToolStripMenuItem
		'
		Me.SearchToolStripMenuItem.Image = CType(resources.GetObject("SearchToolStripMenuItem.Image"), System.Drawing.Image)
		Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
		Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
		Me.SearchToolStripMenuItem.Text = "&Search"
		'
		'ToolStripSeparator8
		'
		Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
		Me.ToolStripSeparator8.Size = New System.Drawing.Size(158, 6)
		'
		'AboutIVPCToolStripMenuItem
		'
		Me.AboutIVPCToolStripMenuItem.Name = "AboutIVPCToolStripMenuItem"
		Me.AboutIVPCToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
		Me.AboutIVPCToolStripMenuItem.Text = "&About IVPC"
		'
		'AboutIVTRacerToolStripMenuItem
		'
		Me.AboutIVTRacerToolStripMenuItem.Name = "AboutIVTRacerToolStripMenuItem"
		Me.AboutIVTRacerToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
		Me.AboutIVTRacerToolStripMenuItem.Text = "About IV &Tracer"
		Me.AboutIVTRacerToolStripMenuItem.ToolTipText = "Display information on the IV curve tracer."
		'
		'strpButtons
		'
		Me.strpButtons.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator9, Me.PrintToolStripButton, Me.ToolStripSeparator10, Me.NewCurveToolStripButton, Me.QuickCurveToolStripButton, Me.NormalizeToolStripButton, Me.tsbAutoLabel, Me.ToolStripSeparator14})
		Me.strpButtons.Location = New System.Drawing.Point(0, 24)
		Me.strpButtons.Name = "strpButtons"
		Me.strpButtons.Size = New System.Drawing.Size(939, 25)
		Me.strpButtons.TabIndex = 15
		Me.strpButtons.Text = "ToolStrip1"
		'
		'NewToolStripButton
		'
		Me.NewToolStripButton.AutoSize = False
		Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
		Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NewToolStripButton.Name = "NewToolStripButton"
		Me.NewToolStripButton.Size = New System.Drawing.Size(80, 22)
		Me.NewToolStripButton.Text = "New"
		Me.NewToolStripButton.ToolTipText = "Create new IV curve data worksheet file."
		'
		'OpenToolStripButton
		'
		Me.OpenToolStripButton.AutoSize = False
		Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
		Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.OpenToolStripButton.Name = "OpenToolStripButton"
		Me.OpenToolStripButton.Size = New System.Drawing.Size(80, 22)
		Me.OpenToolStripButton.Text = "Open"
		Me.OpenToolStripButton.ToolTipText = "Open IV curve data orksheet File"
		'
		'SaveToolStripButton
		'
		Me.SaveToolStripButton.AutoSize = False
		Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
		Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.SaveToolStripButton.Name = "SaveToolStripButton"
		Me.SaveToolStripButton.Size = New System.Drawing.Size(80, 22)
		Me.SaveToolStripButton.Text = "Save"
		Me.SaveToolStripButton.ToolTipText = "Save Worksheet"
		'
		'ToolStripSeparator9
		'
		Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
		Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
		'
		'PrintToolStripButton
		'
		Me.PrintToolStripButton.AutoSize = False
		Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
		Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.PrintToolStripButton.Name = "PrintToolStripButton"
		Me.PrintToolStripButton.Size = New System.Drawing.Size(80, 22)
		Me.PrintToolStripButton.Text = "Print"
		Me.PrintToolStripButton.ToolTipText = "Print IV Curves"
		'
		'ToolStripSeparator10
		'
		Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
		Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
		'
		'NewCurveToolStripButton
		'
		Me.NewCurveToolStripButton.AutoSize = False
		Me.NewCurveToolStripButton.Image = CType(resources.GetObject("NewCurveToolStripButton.Image"), System.Drawing.Image)
		Me.NewCurveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NewCurveToolStripButton.Name = "NewCurveToolStripButton"
		Me.NewCurveToolStripButton.Size = New System.Drawing.Size(100, 22)
		Me.NewCurveToolStripButton.Text = "New Curve"
		Me.NewCurveToolStripButton.ToolTipText = "Take New IV Curve"
		'
		'QuickCurveToolStripButton
		'
		Me.QuickCurveToolStripButton.AutoSize = False
		Me.QuickCurveToolStripButton.Image = CType(resources.GetObject("QuickCurveToolStripButton.Image"), System.Drawing.Image)
		Me.QuickCurveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.QuickCurveToolStripButton.Name = "QuickCurveToolStripButton"
		Me.QuickCurveToolStripButton.Size = New System.Drawing.Size(100, 22)
		Me.QuickCurveToolStripButton.Text = "Quick Curve"
		Me.QuickCurveToolStripButton.ToolTipText = "Take New IV Curve Without Pressing Take Curve"
		'
		'NormalizeToolStripButton
		'
		Me.NormalizeToolStripButton.AutoSize = False
		Me.NormalizeToolStripButton.Image = CType(resources.GetObject("NormalizeToolStripButton.Image"), System.Drawing.Image)
		Me.NormalizeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.NormalizeToolStripButton.Name = "NormalizeToolStripButton"
		Me.NormalizeToolStripButton.Size = New System.Drawing.Size(100, 22)
		Me.NormalizeToolStripButton.Text = "Normalize"
		Me.NormalizeToolStripButton.ToolTipText = "Normalize selected IV Curves"
		'
		'tsbAutoLabel
		'
		Me.tsbAutoLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.tsbAutoLabel.BackColor = System.Drawing.Color.Green
		Me.tsbAutoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tsbAutoLabel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tsbAutoLabel.ForeColor = System.Drawing.SystemColors.Window
		Me.tsbAutoLabel.Name = "tsbAutoLabel"
		Me.tsbAutoLabel.Size = New System.Drawing.Size(100, 25)
		Me.tsbAutoLabel.Text = "AUTO ON"
		Me.tsbAutoLabel.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.tsbAutoLabel.ToolTipText = "Auto Curve Status (click for setup)."
		'
		'ToolStripSeparator14
		'
		Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
		Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
		'
		'PrintPreviewDialog1
		'
		Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
		Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
		Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(390, 290)
		Me.PrintPreviewDialog1.Enabled = True
		Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
		Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
		Me.PrintPreviewDialog1.Visible = False
		'
		'stpStatus
		'
		Me.stpStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblNormName, Me.tsbNormName, Me.ToolStripSeparator11, Me.ToolStripLabel1, Me.tsbPyra1Name, Me.ToolStripSeparator12, Me.ToolStripLabel2, Me.tsbPyra2Name, Me.ToolStripSeparator13})
		Me.stpStatus.Location = New System.Drawing.Point(0, 49)
		Me.stpStatus.Name = "stpStatus"
		Me.stpStatus.Size = New System.Drawing.Size(939, 25)
		Me.stpStatus.TabIndex = 17
		Me.stpStatus.Text = "ToolStrip1"
		'
		'lblNormName
		'
		Me.lblNormName.Name = "lblNormName"
		Me.lblNormName.Size = New System.Drawing.Size(71, 22)
		Me.lblNormName.Text = "Normalization"
		'
		'tsbNormName
		'
		Me.tsbNormName.BackColor = System.Drawing.SystemColors.Window
		Me.tsbNormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tsbNormName.Name = "tsbNormName"
		Me.tsbNormName.ReadOnly = True
		Me.tsbNormName.Size = New System.Drawing.Size(100, 25)
		Me.tsbNormName.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.tsbNormName.ToolTipText = "Name of the active normalization (click to change)."
		'
		'ToolStripSeparator11
		'
		Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
		Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
		'
		'ToolStripLabel1
		'
		Me.ToolStripLabel1.Name = "ToolStripLabel1"
		Me.ToolStripLabel1.Size = New System.Drawing.Size(38, 22)
		Me.ToolStripLabel1.Text = "Pyra 1"
		'
		'tsbPyra1Name
		'
		Me.tsbPyra1Name.BackColor = System.Drawing.SystemColors.Window
		Me.tsbPyra1Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tsbPyra1Name.Name = "tsbPyra1Name"
		Me.tsbPyra1Name.ReadOnly = True
		Me.tsbPyra1Name.Size = New System.Drawing.Size(100, 25)
		Me.tsbPyra1Name.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.tsbPyra1Name.ToolTipText = "Name of pyranometer #1 (click to change)."
		'
		'ToolStripSeparator12
		'
		Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
		Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
		'
		'ToolStripLabel2
		'
		Me.ToolStripLabel2.Name = "ToolStripLabel2"
		Me.ToolStripLabel2.Size = New System.Drawing.Size(38, 22)
		Me.ToolStripLabel2.Text = "Pyra 2"
		'
		'tsbPyra2Name
		'
		Me.tsbPyra2Name.BackColor = System.Drawing.SystemColors.Window
		Me.tsbPyra2Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tsbPyra2Name.Name = "tsbPyra2Name"
		Me.tsbPyra2Name.ReadOnly = True
		Me.tsbPyra2Name.Size = New System.Drawing.Size(100, 25)
		Me.tsbPyra2Name.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.tsbPyra2Name.ToolTipText = "Name of pyranometer #2 (click to change)."
		'
		'ToolStripSeparator13
		'
		Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
		Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
		'
		'MainForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(939, 626)
		Me.Controls.Add(Me.stpStatus)
		Me.Controls.Add(Me.strpButtons)
		Me.Controls.Add(Me.MainFormMenuStrip)
		Me.HelpButton = True
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.IsMdiContainer = True
		Me.MainMenuStrip = Me.MainFormMenuStrip
		Me.Name = "MainForm"
		Me.Text = "IVPC"
		Me.MainFormMenuStrip.ResumeLayout(False)
		Me.MainFormMenuStrip.PerformLayout()
		Me.strpButtons.ResumeLayout(False)
		Me.strpButtons.PerformLayout()
		Me.stpStatus.ResumeLayout(False)
		Me.stpStatus.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
