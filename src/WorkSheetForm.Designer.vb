Partial Class WorkSheetForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabSheet As System.Windows.Forms.TabControl
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents WorksheetMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyCheckedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UserEntriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NormalizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoNormalizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AutoFillEnabledToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToggleAmpRangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewCurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OriginalCurveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MultiPlotSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultiPlotCheckedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UncheckAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewDataPointsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseAllTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stpStatus As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbAutoFillName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents FormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoFitAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoFitCurrentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplyDefaultWidthsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetAsDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplyDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowHideColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WorkSheetForm))
        Me.tabSheet = New System.Windows.Forms.TabControl
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.WorksheetMenuStrip = New System.Windows.Forms.MenuStrip
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyCheckedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.CheckSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UncheckSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UncheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.UserEntriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CurveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.NormalizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoNormalizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoFillEnabledToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToggleAmpRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewCurveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OriginalCurveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewDataPointsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.MultiPlotSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MultiPlotCheckedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoFitAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoFitCurrentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ApplyDefaultWidthsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.SetAsDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ApplyDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.ShowHideColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlotOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NextTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviousTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseAllTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.stpStatus = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.tsbAutoFillName = New System.Windows.Forms.ToolStripTextBox
        Me.WorksheetMenuStrip.SuspendLayout()
        Me.stpStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSheet
        '
        Me.tabSheet.AllowDrop = True
        Me.tabSheet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabSheet.Location = New System.Drawing.Point(0, 1)
        Me.tabSheet.Name = "tabSheet"
        Me.tabSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tabSheet.SelectedIndex = 0
        Me.tabSheet.Size = New System.Drawing.Size(623, 431)
        Me.tabSheet.TabIndex = 0
        '
        'WorksheetMenuStrip
        '
        Me.WorksheetMenuStrip.BackColor = System.Drawing.Color.White
        Me.WorksheetMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.WorksheetMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditToolStripMenuItem, Me.CurveToolStripMenuItem, Me.ViewToolStripMenuItem, Me.FormatToolStripMenuItem, Me.TabsToolStripMenuItem})
        Me.WorksheetMenuStrip.Location = New System.Drawing.Point(0, 1)
        Me.WorksheetMenuStrip.Name = "WorksheetMenuStrip"
        Me.WorksheetMenuStrip.Size = New System.Drawing.Size(229, 24)
        Me.WorksheetMenuStrip.TabIndex = 1
        Me.WorksheetMenuStrip.Text = "MenuStrip1"
        Me.WorksheetMenuStrip.Visible = False
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.CopyCheckedToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.RemoveSelectedToolStripMenuItem, Me.ToolStripSeparator1, Me.SelectAllToolStripMenuItem, Me.ToolStripSeparator2, Me.CheckSelectedToolStripMenuItem, Me.UncheckSelectedToolStripMenuItem, Me.UncheckAllToolStripMenuItem, Me.ToolStripSeparator3, Me.UserEntriesToolStripMenuItem})
        Me.EditToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.EditToolStripMenuItem.MergeIndex = 1
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'CopyCheckedToolStripMenuItem
        '
        Me.CopyCheckedToolStripMenuItem.Name = "CopyCheckedToolStripMenuItem"
        Me.CopyCheckedToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CopyCheckedToolStripMenuItem.Text = "Copy C&hecked"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.DeleteToolStripMenuItem.Text = "&Delete"
        Me.DeleteToolStripMenuItem.ToolTipText = "Permanently delete IV curve data from database file."
        '
        'RemoveSelectedToolStripMenuItem
        '
        Me.RemoveSelectedToolStripMenuItem.Name = "RemoveSelectedToolStripMenuItem"
        Me.RemoveSelectedToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.RemoveSelectedToolStripMenuItem.Text = "&Remove Selected"
        Me.RemoveSelectedToolStripMenuItem.ToolTipText = "Removed selected IV curve from Multi-Plot view. Note: Data is NOT deleted."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(166, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(166, 6)
        '
        'CheckSelectedToolStripMenuItem
        '
        Me.CheckSelectedToolStripMenuItem.Name = "CheckSelectedToolStripMenuItem"
        Me.CheckSelectedToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.CheckSelectedToolStripMenuItem.Text = "Chec&k Selected"
        '
        'UncheckSelectedToolStripMenuItem
        '
        Me.UncheckSelectedToolStripMenuItem.Name = "UncheckSelectedToolStripMenuItem"
        Me.UncheckSelectedToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.UncheckSelectedToolStripMenuItem.Text = "&Uncheck Selected"
        '
        'UncheckAllToolStripMenuItem
        '
        Me.UncheckAllToolStripMenuItem.Name = "UncheckAllToolStripMenuItem"
        Me.UncheckAllToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.UncheckAllToolStripMenuItem.Text = "Uncheck All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(166, 6)
        '
        'UserEntriesToolStripMenuItem
        '
        Me.UserEntriesToolStripMenuItem.Image = CType(resources.GetObject("UserEntriesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UserEntriesToolStripMenuItem.Name = "UserEntriesToolStripMenuItem"
        Me.UserEntriesToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.UserEntriesToolStripMenuItem.Text = "User &Entries..."
        Me.UserEntriesToolStripMenuItem.ToolTipText = "Edit user data entries of selected IV curves."
        '
        'CurveToolStripMenuItem
        '
        Me.CurveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.NormalizeToolStripMenuItem, Me.AutoNormalizeToolStripMenuItem, Me.AutoFillEnabledToolStripMenuItem, Me.ToolStripSeparator6, Me.ToggleAmpRangeToolStripMenuItem})
        Me.CurveToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.CurveToolStripMenuItem.MergeIndex = 2
        Me.CurveToolStripMenuItem.Name = "CurveToolStripMenuItem"
        Me.CurveToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.CurveToolStripMenuItem.Text = "&Curve"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.MergeIndex = 2
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(241, 6)
        '
        'NormalizeToolStripMenuItem
        '
        Me.NormalizeToolStripMenuItem.Image = CType(resources.GetObject("NormalizeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NormalizeToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NormalizeToolStripMenuItem.MergeIndex = 2
        Me.NormalizeToolStripMenuItem.Name = "NormalizeToolStripMenuItem"
        Me.NormalizeToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NormalizeToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.NormalizeToolStripMenuItem.Text = "Nor&malize"
        Me.NormalizeToolStripMenuItem.ToolTipText = "Normalize curves with current normalization."
        '
        'AutoNormalizeToolStripMenuItem
        '
        Me.AutoNormalizeToolStripMenuItem.MergeIndex = 2
        Me.AutoNormalizeToolStripMenuItem.Name = "AutoNormalizeToolStripMenuItem"
        Me.AutoNormalizeToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.AutoNormalizeToolStripMenuItem.Text = "A&uto Normalize"
        Me.AutoNormalizeToolStripMenuItem.ToolTipText = "Automatically normalize new IV curves with current normalization."
        '
        'AutoFillEnabledToolStripMenuItem
        '
        Me.AutoFillEnabledToolStripMenuItem.MergeIndex = 2
        Me.AutoFillEnabledToolStripMenuItem.Name = "AutoFillEnabledToolStripMenuItem"
        Me.AutoFillEnabledToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.AutoFillEnabledToolStripMenuItem.Text = "Auto &Fill Enabled"
        Me.AutoFillEnabledToolStripMenuItem.ToolTipText = "Enable automatic entry of user data in new IV curves."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(241, 6)
        '
        'ToggleAmpRangeToolStripMenuItem
        '
        Me.ToggleAmpRangeToolStripMenuItem.MergeIndex = 2
        Me.ToggleAmpRangeToolStripMenuItem.Name = "ToggleAmpRangeToolStripMenuItem"
        Me.ToggleAmpRangeToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.ToggleAmpRangeToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.ToggleAmpRangeToolStripMenuItem.Text = "Toggle Amp &Range"
        Me.ToggleAmpRangeToolStripMenuItem.ToolTipText = "Switch between high and low current range on new IV curves."
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewCurveToolStripMenuItem, Me.OriginalCurveToolStripMenuItem, Me.ViewDataPointsToolStripMenuItem, Me.ToolStripSeparator8, Me.MultiPlotSelectedToolStripMenuItem, Me.MultiPlotCheckedToolStripMenuItem})
        Me.ViewToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.ViewToolStripMenuItem.MergeIndex = 3
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ViewCurveToolStripMenuItem
        '
        Me.ViewCurveToolStripMenuItem.Image = My.Resources.Resources.ViewCurve
        Me.ViewCurveToolStripMenuItem.Name = "ViewCurveToolStripMenuItem"
        Me.ViewCurveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ViewCurveToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ViewCurveToolStripMenuItem.Text = "&Curves"
        Me.ViewCurveToolStripMenuItem.ToolTipText = "View selected curves individually."
        '
        'OriginalCurveToolStripMenuItem
        '
        Me.OriginalCurveToolStripMenuItem.Name = "OriginalCurveToolStripMenuItem"
        Me.OriginalCurveToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.OriginalCurveToolStripMenuItem.Text = "&Original Curve"
        Me.OriginalCurveToolStripMenuItem.ToolTipText = "Show orignal source IV curve along with normalized curve."
        '
        'ViewDataPointsToolStripMenuItem
        '
        Me.ViewDataPointsToolStripMenuItem.Image = My.Resources.Resources.ViewPoints
        Me.ViewDataPointsToolStripMenuItem.Name = "ViewDataPointsToolStripMenuItem"
        Me.ViewDataPointsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ViewDataPointsToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ViewDataPointsToolStripMenuItem.Text = "Data Points ..."
        Me.ViewDataPointsToolStripMenuItem.ToolTipText = "Show IV curve data points of selected IV curves."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(210, 6)
        '
        'MultiPlotSelectedToolStripMenuItem
        '
        Me.MultiPlotSelectedToolStripMenuItem.Image = My.Resources.Resources.MultiPlot
        Me.MultiPlotSelectedToolStripMenuItem.Name = "MultiPlotSelectedToolStripMenuItem"
        Me.MultiPlotSelectedToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MultiPlotSelectedToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.MultiPlotSelectedToolStripMenuItem.Text = "&Multi-Plot Selected"
        Me.MultiPlotSelectedToolStripMenuItem.ToolTipText = "Show selected IV curves on a single chart."
        '
        'MultiPlotCheckedToolStripMenuItem
        '
        Me.MultiPlotCheckedToolStripMenuItem.Image = My.Resources.Resources.MultiPlotChecked
        Me.MultiPlotCheckedToolStripMenuItem.Name = "MultiPlotCheckedToolStripMenuItem"
        Me.MultiPlotCheckedToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.MultiPlotCheckedToolStripMenuItem.Text = "Multi-Plot C&hecked"
        Me.MultiPlotCheckedToolStripMenuItem.ToolTipText = "Show checked IV curves on a single chart."
        '
        'FormatToolStripMenuItem
        '
        Me.FormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColumnToolStripMenuItem, Me.ToolStripSeparator13, Me.SetAsDefaultToolStripMenuItem, Me.ApplyDefaultToolStripMenuItem, Me.ToolStripSeparator14, Me.ShowHideColumnsToolStripMenuItem, Me.PlotOptionsToolStripMenuItem})
        Me.FormatToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.FormatToolStripMenuItem.MergeIndex = 4
        Me.FormatToolStripMenuItem.Name = "FormatToolStripMenuItem"
        Me.FormatToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.FormatToolStripMenuItem.Text = "F&ormat"
        '
        'ColumnToolStripMenuItem
        '
        Me.ColumnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoFitAllToolStripMenuItem, Me.AutoFitCurrentToolStripMenuItem, Me.ApplyDefaultWidthsToolStripMenuItem})
        Me.ColumnToolStripMenuItem.Name = "ColumnToolStripMenuItem"
        Me.ColumnToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ColumnToolStripMenuItem.Text = "Column"
        '
        'AutoFitAllToolStripMenuItem
        '
        Me.AutoFitAllToolStripMenuItem.Name = "AutoFitAllToolStripMenuItem"
        Me.AutoFitAllToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AutoFitAllToolStripMenuItem.Text = "Auto Fit All"
        '
        'AutoFitCurrentToolStripMenuItem
        '
        Me.AutoFitCurrentToolStripMenuItem.Name = "AutoFitCurrentToolStripMenuItem"
        Me.AutoFitCurrentToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AutoFitCurrentToolStripMenuItem.Text = "Auto Fit Current"
        '
        'ApplyDefaultWidthsToolStripMenuItem
        '
        Me.ApplyDefaultWidthsToolStripMenuItem.Name = "ApplyDefaultWidthsToolStripMenuItem"
        Me.ApplyDefaultWidthsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ApplyDefaultWidthsToolStripMenuItem.Text = "Apply Default Widths"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(192, 6)
        '
        'SetAsDefaultToolStripMenuItem
        '
        Me.SetAsDefaultToolStripMenuItem.Name = "SetAsDefaultToolStripMenuItem"
        Me.SetAsDefaultToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SetAsDefaultToolStripMenuItem.Text = "Set As Default"
        '
        'ApplyDefaultToolStripMenuItem
        '
        Me.ApplyDefaultToolStripMenuItem.Name = "ApplyDefaultToolStripMenuItem"
        Me.ApplyDefaultToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ApplyDefaultToolStripMenuItem.Text = "Apply Default"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(192, 6)
        '
        'ShowHideColumnsToolStripMenuItem
        '
        Me.ShowHideColumnsToolStripMenuItem.Name = "ShowHideColumnsToolStripMenuItem"
        Me.ShowHideColumnsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ShowHideColumnsToolStripMenuItem.Text = "Show/Hide Columns"
        '
        'PlotOptionsToolStripMenuItem
        '
        Me.PlotOptionsToolStripMenuItem.Image = My.Resources.Resources.OptionsHS
        Me.PlotOptionsToolStripMenuItem.Name = "PlotOptionsToolStripMenuItem"
        Me.PlotOptionsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.PlotOptionsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.PlotOptionsToolStripMenuItem.Text = "Plot Options ..."
        '
        'TabsToolStripMenuItem
        '
        Me.TabsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NextTabToolStripMenuItem, Me.PreviousTabToolStripMenuItem, Me.ToolStripSeparator12, Me.CloseAllTabsToolStripMenuItem, Me.CloseTabToolStripMenuItem})
        Me.TabsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.TabsToolStripMenuItem.MergeIndex = 6
        Me.TabsToolStripMenuItem.Name = "TabsToolStripMenuItem"
        Me.TabsToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
        Me.TabsToolStripMenuItem.Text = "&Tabs"
        '
        'NextTabToolStripMenuItem
        '
        Me.NextTabToolStripMenuItem.Image = CType(resources.GetObject("NextTabToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NextTabToolStripMenuItem.Name = "NextTabToolStripMenuItem"
        Me.NextTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Tab), System.Windows.Forms.Keys)
        Me.NextTabToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.NextTabToolStripMenuItem.Text = "&Next Tab"
        '
        'PreviousTabToolStripMenuItem
        '
        Me.PreviousTabToolStripMenuItem.Image = CType(resources.GetObject("PreviousTabToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PreviousTabToolStripMenuItem.Name = "PreviousTabToolStripMenuItem"
        Me.PreviousTabToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Tab), System.Windows.Forms.Keys)
        Me.PreviousTabToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.PreviousTabToolStripMenuItem.Text = "&Previous Tab"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(224, 6)
        '
        'CloseAllTabsToolStripMenuItem
        '
        Me.CloseAllTabsToolStripMenuItem.Name = "CloseAllTabsToolStripMenuItem"
        Me.CloseAllTabsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.CloseAllTabsToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.CloseAllTabsToolStripMenuItem.Text = "Close &All Tabs"
        '
        'CloseTabToolStripMenuItem
        '
        Me.CloseTabToolStripMenuItem.Image = My.Resources.Resources.StopButton
        Me.CloseTabToolStripMenuItem.Name = "CloseTabToolStripMenuItem"
        Me.CloseTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.CloseTabToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.CloseTabToolStripMenuItem.Text = "Close Ta&b"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(172, 6)
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(191, 6)
        '
        'stpStatus
        '
        Me.stpStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tsbAutoFillName})
        Me.stpStatus.Location = New System.Drawing.Point(0, 0)
        Me.stpStatus.Name = "stpStatus"
        Me.stpStatus.Size = New System.Drawing.Size(622, 25)
        Me.stpStatus.TabIndex = 2
        Me.stpStatus.Text = "ToolStrip1"
        Me.stpStatus.Visible = False
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(42, 22)
        Me.ToolStripLabel1.Text = "AutoFill"
        '
        'tsbAutoFillName
        '
        Me.tsbAutoFillName.BackColor = System.Drawing.SystemColors.Window
        Me.tsbAutoFillName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tsbAutoFillName.Name = "tsbAutoFillName"
        Me.tsbAutoFillName.ReadOnly = True
        Me.tsbAutoFillName.Size = New System.Drawing.Size(100, 25)
        Me.tsbAutoFillName.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tsbAutoFillName.ToolTipText = "Name of current Auto-Fill setup (click to change)."
        '
        'WorkSheetForm
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(622, 431)
        Me.Controls.Add(Me.stpStatus)
        Me.Controls.Add(Me.WorksheetMenuStrip)
        Me.Controls.Add(Me.tabSheet)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "WorkSheetForm"
        Me.Text = "WorkSheet"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.WorksheetMenuStrip.ResumeLayout(False)
        Me.WorksheetMenuStrip.PerformLayout()
        Me.stpStatus.ResumeLayout(False)
        Me.stpStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
