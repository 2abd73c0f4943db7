<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewOptionsDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewOptionsDialog))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TitleTab = New System.Windows.Forms.TabPage
        Me.plotPreview = New IVPC3.MultiPlot
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.LegendTab = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbLegendSource = New System.Windows.Forms.ComboBox
        Me.chkShowLegend = New System.Windows.Forms.CheckBox
        Me.PlotTab = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkLinePatterns = New System.Windows.Forms.CheckBox
        Me.nudLineWidth = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.grpMarkers = New System.Windows.Forms.GroupBox
        Me.nudMarkerInterval = New System.Windows.Forms.NumericUpDown
        Me.chkMarkers = New System.Windows.Forms.CheckBox
        Me.pmcPlotMode = New IVPC3.PlotModeControl
        Me.tmrAutoEnter = New System.Windows.Forms.Timer(Me.components)
        Me.butHelp = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TitleTab.SuspendLayout()
        Me.LegendTab.SuspendLayout()
        Me.PlotTab.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudLineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMarkers.SuspendLayout()
        CType(Me.nudMarkerInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(408, 302)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OK_Button, "Save chanegs and close dialog.")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(335, 302)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.Cancel_Button, "Close dialog without saving changes.")
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TitleTab)
        Me.TabControl1.Controls.Add(Me.LegendTab)
        Me.TabControl1.Controls.Add(Me.PlotTab)
        Me.TabControl1.Location = New System.Drawing.Point(7, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(472, 289)
        Me.TabControl1.TabIndex = 1
        '
        'TitleTab
        '
        Me.TitleTab.Controls.Add(Me.plotPreview)
        Me.TitleTab.Controls.Add(Me.Label3)
        Me.TitleTab.Controls.Add(Me.txtTitle)
        Me.TitleTab.Location = New System.Drawing.Point(4, 22)
        Me.TitleTab.Name = "TitleTab"
        Me.TitleTab.Padding = New System.Windows.Forms.Padding(3)
        Me.TitleTab.Size = New System.Drawing.Size(464, 263)
        Me.TitleTab.TabIndex = 0
        Me.TitleTab.Text = "Title"
        Me.TitleTab.UseVisualStyleBackColor = True
        '
        'plotPreview
        '
        Me.plotPreview.AllowPlotSelection = True
        Me.plotPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.plotPreview.Dirty = True
        Me.plotPreview.IsEnableHZoom = False
        Me.plotPreview.IsEnableVZoom = False
        Me.plotPreview.IsSelected = False
        Me.plotPreview.IsShowContextMenu = False
        Me.plotPreview.IsShowCopyMessage = False
        Me.plotPreview.IsShowPointValues = True
        Me.plotPreview.LineWidth = 2
        Me.plotPreview.Location = New System.Drawing.Point(167, 9)
        Me.plotPreview.MarkerInterval = 16
        Me.plotPreview.Name = "plotPreview"
        Me.plotPreview.PlotMode = IVPC3.MultiPlotProperties.Mode.IV_CURVE_ONLY
        Me.plotPreview.PointValueFormat = "###0.000"
        Me.plotPreview.Properties.LineWidth = 2
        Me.plotPreview.Properties.MarkerInterval = 16
        Me.plotPreview.Properties.PlotMode = IVPC3.MultiPlotProperties.Mode.IV_CURVE_ONLY
        Me.plotPreview.Properties.ShowLegend = True
        Me.plotPreview.Properties.ShowPeakPower = False
        Me.plotPreview.Properties.UseLinePatterns = False
        Me.plotPreview.Properties.UseMarkers = False
        Me.plotPreview.ScrollGrace = 0
        Me.plotPreview.ScrollMaxX = 0
        Me.plotPreview.ScrollMaxY = 0
        Me.plotPreview.ScrollMaxY2 = 0
        Me.plotPreview.ScrollMinX = 0
        Me.plotPreview.ScrollMinY = 0
        Me.plotPreview.ScrollMinY2 = 0
        Me.plotPreview.ShowLegend = True
        Me.plotPreview.ShowPeakPower = False
        Me.plotPreview.Size = New System.Drawing.Size(291, 240)
        Me.plotPreview.TabIndex = 2
        Me.plotPreview.Title = ""
        Me.plotPreview.UseLinePatterns = False
        Me.plotPreview.UseMarkers = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(9, 30)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(152, 20)
        Me.txtTitle.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTitle, "Enter text to display as title on IV curve graph.")
        '
        'LegendTab
        '
        Me.LegendTab.Controls.Add(Me.Label4)
        Me.LegendTab.Controls.Add(Me.cmbLegendSource)
        Me.LegendTab.Controls.Add(Me.chkShowLegend)
        Me.LegendTab.Location = New System.Drawing.Point(4, 22)
        Me.LegendTab.Name = "LegendTab"
        Me.LegendTab.Padding = New System.Windows.Forms.Padding(3)
        Me.LegendTab.Size = New System.Drawing.Size(464, 263)
        Me.LegendTab.TabIndex = 1
        Me.LegendTab.Text = "Legend"
        Me.LegendTab.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 16)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "Legend Source:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmbLegendSource
        '
        Me.cmbLegendSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLegendSource.Location = New System.Drawing.Point(6, 100)
        Me.cmbLegendSource.Name = "cmbLegendSource"
        Me.cmbLegendSource.Size = New System.Drawing.Size(151, 21)
        Me.cmbLegendSource.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.cmbLegendSource, "Select data field to use as legend on IV curve graph.")
        '
        'chkShowLegend
        '
        Me.chkShowLegend.AutoSize = True
        Me.chkShowLegend.Location = New System.Drawing.Point(6, 24)
        Me.chkShowLegend.Name = "chkShowLegend"
        Me.chkShowLegend.Size = New System.Drawing.Size(92, 17)
        Me.chkShowLegend.TabIndex = 0
        Me.chkShowLegend.Text = "&Show Legend"
        Me.ToolTip1.SetToolTip(Me.chkShowLegend, "Show legend on IV curve graph.")
        Me.chkShowLegend.UseVisualStyleBackColor = True
        '
        'PlotTab
        '
        Me.PlotTab.Controls.Add(Me.Label1)
        Me.PlotTab.Controls.Add(Me.GroupBox2)
        Me.PlotTab.Controls.Add(Me.grpMarkers)
        Me.PlotTab.Controls.Add(Me.pmcPlotMode)
        Me.PlotTab.Location = New System.Drawing.Point(4, 22)
        Me.PlotTab.Name = "PlotTab"
        Me.PlotTab.Size = New System.Drawing.Size(464, 263)
        Me.PlotTab.TabIndex = 4
        Me.PlotTab.Text = "Plot"
        Me.PlotTab.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(65, 153)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 17)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = "Density"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkLinePatterns)
        Me.GroupBox2.Controls.Add(Me.nudLineWidth)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 186)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(151, 74)
        Me.GroupBox2.TabIndex = 88
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lines"
        '
        'chkLinePatterns
        '
        Me.chkLinePatterns.Location = New System.Drawing.Point(14, 13)
        Me.chkLinePatterns.Name = "chkLinePatterns"
        Me.chkLinePatterns.Size = New System.Drawing.Size(131, 24)
        Me.chkLinePatterns.TabIndex = 72
        Me.chkLinePatterns.Text = "Use Line Patterns"
        Me.ToolTip1.SetToolTip(Me.chkLinePatterns, "Use line patterns to identify IV curve plots.")
        '
        'nudLineWidth
        '
        Me.nudLineWidth.Location = New System.Drawing.Point(14, 44)
        Me.nudLineWidth.Name = "nudLineWidth"
        Me.nudLineWidth.Size = New System.Drawing.Size(50, 20)
        Me.nudLineWidth.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.nudLineWidth, "Set line width of IV curve plot.")
        Me.nudLineWidth.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(70, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 19)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Line Width"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpMarkers
        '
        Me.grpMarkers.Controls.Add(Me.nudMarkerInterval)
        Me.grpMarkers.Controls.Add(Me.chkMarkers)
        Me.grpMarkers.Location = New System.Drawing.Point(3, 106)
        Me.grpMarkers.Name = "grpMarkers"
        Me.grpMarkers.Size = New System.Drawing.Size(151, 74)
        Me.grpMarkers.TabIndex = 87
        Me.grpMarkers.TabStop = False
        Me.grpMarkers.Text = "Symbols"
        '
        'nudMarkerInterval
        '
        Me.nudMarkerInterval.Location = New System.Drawing.Point(16, 44)
        Me.nudMarkerInterval.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudMarkerInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMarkerInterval.Name = "nudMarkerInterval"
        Me.nudMarkerInterval.Size = New System.Drawing.Size(40, 20)
        Me.nudMarkerInterval.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.nudMarkerInterval, "Controls density of marker symbols on plot.")
        Me.nudMarkerInterval.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'chkMarkers
        '
        Me.chkMarkers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMarkers.Location = New System.Drawing.Point(18, 14)
        Me.chkMarkers.Name = "chkMarkers"
        Me.chkMarkers.Size = New System.Drawing.Size(104, 24)
        Me.chkMarkers.TabIndex = 0
        Me.chkMarkers.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.chkMarkers, "Show marker symbols on IV curve plot.")
        '
        'pmcPlotMode
        '
        Me.pmcPlotMode.Location = New System.Drawing.Point(3, 3)
        Me.pmcPlotMode.Name = "pmcPlotMode"
        Me.pmcPlotMode.PlotModeSelection = IVPC3.MultiPlotProperties.Mode.IV_CURVE_ONLY
        Me.pmcPlotMode.Size = New System.Drawing.Size(151, 98)
        Me.pmcPlotMode.TabIndex = 89
        '
        'tmrAutoEnter
        '
        Me.tmrAutoEnter.Enabled = True
        Me.tmrAutoEnter.Interval = 3000
        '
        'butHelp
        '
        Me.butHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHelp.Location = New System.Drawing.Point(262, 302)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(67, 23)
        Me.butHelp.TabIndex = 2
        Me.butHelp.Text = "Help"
        '
        'ViewOptionsDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 334)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ViewOptionsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plot Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TitleTab.ResumeLayout(False)
        Me.TitleTab.PerformLayout()
        Me.LegendTab.ResumeLayout(False)
        Me.LegendTab.PerformLayout()
        Me.PlotTab.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.nudLineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMarkers.ResumeLayout(False)
        CType(Me.nudMarkerInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TitleTab As System.Windows.Forms.TabPage
    Friend WithEvents LegendTab As System.Windows.Forms.TabPage
    Friend WithEvents PlotTab As System.Windows.Forms.TabPage
    Friend WithEvents plotPreview As IVPC3.MultiPlot
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pmcPlotMode As IVPC3.PlotModeControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLinePatterns As System.Windows.Forms.CheckBox
    Friend WithEvents nudLineWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpMarkers As System.Windows.Forms.GroupBox
    Friend WithEvents nudMarkerInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMarkers As System.Windows.Forms.CheckBox
    Friend WithEvents tmrAutoEnter As System.Windows.Forms.Timer
    Friend WithEvents chkShowLegend As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbLegendSource As System.Windows.Forms.ComboBox
    Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
