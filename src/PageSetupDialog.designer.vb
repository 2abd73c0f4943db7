<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageSetupDialog
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.butOk = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudNumCurvesDownCurveList = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.nudNumCurvesAcrossCurveList = New System.Windows.Forms.NumericUpDown
        Me.butPrintPreview = New System.Windows.Forms.Button
        Me.butPrint = New System.Windows.Forms.Button
        Me.chkPrintPoints = New System.Windows.Forms.CheckBox
        Me.chkPrintGrid = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkPrintCurveDetails = New System.Windows.Forms.CheckBox
        Me.chkPageNumbers = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSource = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSize = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtFooter = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.radLandscape = New System.Windows.Forms.RadioButton
        Me.radPortrait = New System.Windows.Forms.RadioButton
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtHeader = New System.Windows.Forms.TextBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.nudLeft = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.nudRight = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.nudBottom = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudTop = New System.Windows.Forms.NumericUpDown
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox6.SuspendLayout()
        CType(Me.nudNumCurvesDownCurveList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumCurvesAcrossCurveList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nudLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butOk
        '
        Me.butOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOk.Location = New System.Drawing.Point(346, 447)
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(75, 23)
        Me.butOk.TabIndex = 0
        Me.butOk.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.butOk, "Save changes and close dialog.")
        Me.butOk.UseVisualStyleBackColor = True
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(427, 447)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 23)
        Me.butCancel.TabIndex = 1
        Me.butCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.butCancel, "Close dialog without saving changes.")
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.nudNumCurvesDownCurveList)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.nudNumCurvesAcrossCurveList)
        Me.GroupBox6.Location = New System.Drawing.Point(327, 169)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(168, 84)
        Me.GroupBox6.TabIndex = 9
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Tiled Options"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "# Curves Down"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudNumCurvesDownCurveList
        '
        Me.nudNumCurvesDownCurveList.Location = New System.Drawing.Point(112, 48)
        Me.nudNumCurvesDownCurveList.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumCurvesDownCurveList.Name = "nudNumCurvesDownCurveList"
        Me.nudNumCurvesDownCurveList.Size = New System.Drawing.Size(48, 20)
        Me.nudNumCurvesDownCurveList.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.nudNumCurvesDownCurveList, "Number of IV curves printed down page when printing tiled curves.")
        Me.nudNumCurvesDownCurveList.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "# Curves Across"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudNumCurvesAcrossCurveList
        '
        Me.nudNumCurvesAcrossCurveList.Location = New System.Drawing.Point(112, 16)
        Me.nudNumCurvesAcrossCurveList.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumCurvesAcrossCurveList.Name = "nudNumCurvesAcrossCurveList"
        Me.nudNumCurvesAcrossCurveList.Size = New System.Drawing.Size(48, 20)
        Me.nudNumCurvesAcrossCurveList.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.nudNumCurvesAcrossCurveList, "Number of IV curves printed across page when printing tiled curves.")
        Me.nudNumCurvesAcrossCurveList.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'butPrintPreview
        '
        Me.butPrintPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPrintPreview.Location = New System.Drawing.Point(126, 447)
        Me.butPrintPreview.Name = "butPrintPreview"
        Me.butPrintPreview.Size = New System.Drawing.Size(100, 23)
        Me.butPrintPreview.TabIndex = 5
        Me.butPrintPreview.Text = "Print Preview"
        Me.ToolTip1.SetToolTip(Me.butPrintPreview, "Open print preview dialog.")
        Me.butPrintPreview.UseVisualStyleBackColor = True
        '
        'butPrint
        '
        Me.butPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPrint.Location = New System.Drawing.Point(12, 447)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(100, 23)
        Me.butPrint.TabIndex = 4
        Me.butPrint.Text = "Print..."
        Me.ToolTip1.SetToolTip(Me.butPrint, "Open print dialog.")
        Me.butPrint.UseVisualStyleBackColor = True
        '
        'chkPrintPoints
        '
        Me.chkPrintPoints.AutoSize = True
        Me.chkPrintPoints.Location = New System.Drawing.Point(23, 57)
        Me.chkPrintPoints.Name = "chkPrintPoints"
        Me.chkPrintPoints.Size = New System.Drawing.Size(79, 17)
        Me.chkPrintPoints.TabIndex = 12
        Me.chkPrintPoints.Text = "Print Points"
        Me.ToolTip1.SetToolTip(Me.chkPrintPoints, "Include IV curve data points when printing single IV curves.")
        Me.chkPrintPoints.UseVisualStyleBackColor = True
        '
        'chkPrintGrid
        '
        Me.chkPrintGrid.AutoSize = True
        Me.chkPrintGrid.Location = New System.Drawing.Point(23, 20)
        Me.chkPrintGrid.Name = "chkPrintGrid"
        Me.chkPrintGrid.Size = New System.Drawing.Size(139, 17)
        Me.chkPrintGrid.TabIndex = 13
        Me.chkPrintGrid.Text = "Print IV Curve Data Grid"
        Me.ToolTip1.SetToolTip(Me.chkPrintGrid, "Include IV curve spreadsheet (grid) when printing Multi-Curve views.")
        Me.chkPrintGrid.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPrintGrid)
        Me.GroupBox1.Location = New System.Drawing.Point(327, 111)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 52)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mult-Curve Options"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkPrintCurveDetails)
        Me.GroupBox2.Controls.Add(Me.chkPrintPoints)
        Me.GroupBox2.Location = New System.Drawing.Point(327, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(168, 93)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Single Curve Options"
        '
        'chkPrintCurveDetails
        '
        Me.chkPrintCurveDetails.AutoSize = True
        Me.chkPrintCurveDetails.Location = New System.Drawing.Point(23, 28)
        Me.chkPrintCurveDetails.Name = "chkPrintCurveDetails"
        Me.chkPrintCurveDetails.Size = New System.Drawing.Size(82, 17)
        Me.chkPrintCurveDetails.TabIndex = 13
        Me.chkPrintCurveDetails.Text = "Print Details"
        Me.ToolTip1.SetToolTip(Me.chkPrintCurveDetails, "Include IV curve detail data when printing single IV curves.")
        Me.chkPrintCurveDetails.UseVisualStyleBackColor = True
        '
        'chkPageNumbers
        '
        Me.chkPageNumbers.Location = New System.Drawing.Point(359, 266)
        Me.chkPageNumbers.Name = "chkPageNumbers"
        Me.chkPageNumbers.Size = New System.Drawing.Size(128, 24)
        Me.chkPageNumbers.TabIndex = 18
        Me.chkPageNumbers.Text = "Print Page Numbers"
        Me.ToolTip1.SetToolTip(Me.chkPageNumbers, "Check to include page numbers.")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.cmbSource)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmbSize)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(309, 93)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Paper"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Source"
        '
        'cmbSource
        '
        Me.cmbSource.FormattingEnabled = True
        Me.cmbSource.Location = New System.Drawing.Point(65, 53)
        Me.cmbSource.Name = "cmbSource"
        Me.cmbSource.Size = New System.Drawing.Size(166, 21)
        Me.cmbSource.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Size"
        '
        'cmbSize
        '
        Me.cmbSize.FormattingEnabled = True
        Me.cmbSize.Location = New System.Drawing.Point(65, 19)
        Me.cmbSize.Name = "cmbSize"
        Me.cmbSize.Size = New System.Drawing.Size(166, 21)
        Me.cmbSize.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtFooter)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 372)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(309, 64)
        Me.GroupBox4.TabIndex = 23
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Footer"
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(8, 24)
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(295, 20)
        Me.txtFooter.TabIndex = 0
        Me.txtFooter.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtFooter, "Text to print at bottom of page.")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.radLandscape)
        Me.GroupBox5.Controls.Add(Me.radPortrait)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 111)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(309, 52)
        Me.GroupBox5.TabIndex = 19
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Orientation"
        '
        'radLandscape
        '
        Me.radLandscape.AutoSize = True
        Me.radLandscape.Location = New System.Drawing.Point(196, 19)
        Me.radLandscape.Name = "radLandscape"
        Me.radLandscape.Size = New System.Drawing.Size(78, 17)
        Me.radLandscape.TabIndex = 1
        Me.radLandscape.TabStop = True
        Me.radLandscape.Text = "Landscape"
        Me.radLandscape.UseVisualStyleBackColor = True
        '
        'radPortrait
        '
        Me.radPortrait.AutoSize = True
        Me.radPortrait.Location = New System.Drawing.Point(20, 19)
        Me.radPortrait.Name = "radPortrait"
        Me.radPortrait.Size = New System.Drawing.Size(58, 17)
        Me.radPortrait.TabIndex = 0
        Me.radPortrait.TabStop = True
        Me.radPortrait.Text = "Portrait"
        Me.radPortrait.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtHeader)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 302)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(309, 64)
        Me.GroupBox7.TabIndex = 22
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Header"
        '
        'txtHeader
        '
        Me.txtHeader.Location = New System.Drawing.Point(8, 24)
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(295, 20)
        Me.txtHeader.TabIndex = 0
        Me.txtHeader.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtHeader, "Text to print at top of page.")
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.nudLeft)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.nudRight)
        Me.GroupBox8.Controls.Add(Me.Label4)
        Me.GroupBox8.Controls.Add(Me.nudBottom)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.nudTop)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 169)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(309, 127)
        Me.GroupBox8.TabIndex = 21
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Margins"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Left"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudLeft
        '
        Me.nudLeft.DecimalPlaces = 2
        Me.nudLeft.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.nudLeft.Location = New System.Drawing.Point(52, 59)
        Me.nudLeft.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudLeft.Name = "nudLeft"
        Me.nudLeft.Size = New System.Drawing.Size(48, 20)
        Me.nudLeft.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.nudLeft, "Sets left margin in inches.")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(188, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Right"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudRight
        '
        Me.nudRight.DecimalPlaces = 2
        Me.nudRight.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.nudRight.Location = New System.Drawing.Point(226, 59)
        Me.nudRight.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudRight.Name = "nudRight"
        Me.nudRight.Size = New System.Drawing.Size(48, 20)
        Me.nudRight.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.nudRight, "Sets right margin in inches.")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(97, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Bottom"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudBottom
        '
        Me.nudBottom.DecimalPlaces = 2
        Me.nudBottom.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.nudBottom.Location = New System.Drawing.Point(143, 101)
        Me.nudBottom.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudBottom.Name = "nudBottom"
        Me.nudBottom.Size = New System.Drawing.Size(48, 20)
        Me.nudBottom.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.nudBottom, "Sets bottom margin in inches.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(111, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Top"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudTop
        '
        Me.nudTop.DecimalPlaces = 2
        Me.nudTop.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.nudTop.Location = New System.Drawing.Point(143, 19)
        Me.nudTop.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudTop.Name = "nudTop"
        Me.nudTop.Size = New System.Drawing.Size(48, 20)
        Me.nudTop.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.nudTop, "Sets top margin in inches.")
        '
        'PageSetupDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(506, 473)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkPageNumbers)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.butPrintPreview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PageSetupDialog"
        Me.ShowInTaskbar = False
        Me.Text = "Page Setup"
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.nudNumCurvesDownCurveList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumCurvesAcrossCurveList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nudLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butPrintPreview As System.Windows.Forms.Button
    Friend WithEvents butPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudNumCurvesDownCurveList As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudNumCurvesAcrossCurveList As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPrintPoints As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintGrid As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPageNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSize As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFooter As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents radLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents radPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudLeft As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudBottom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudTop As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPrintCurveDetails As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
