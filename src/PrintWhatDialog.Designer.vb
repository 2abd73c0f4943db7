<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintWhatDialog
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
        Me.OK_Button = New System.Windows.Forms.Button
        Me.radSingle = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radGrid = New System.Windows.Forms.RadioButton
        Me.radTiled = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.radSelectedCurves = New System.Windows.Forms.RadioButton
        Me.radAllCurves = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(235, 97)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OK_Button, "Continue printing procedure.")
        '
        'radSingle
        '
        Me.radSingle.AutoSize = True
        Me.radSingle.Checked = True
        Me.radSingle.Location = New System.Drawing.Point(27, 19)
        Me.radSingle.Name = "radSingle"
        Me.radSingle.Size = New System.Drawing.Size(90, 17)
        Me.radSingle.TabIndex = 1
        Me.radSingle.TabStop = True
        Me.radSingle.Text = "Single Curves"
        Me.ToolTip1.SetToolTip(Me.radSingle, "Print selected IV curves on separate pages.")
        Me.radSingle.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radGrid)
        Me.GroupBox1.Controls.Add(Me.radTiled)
        Me.GroupBox1.Controls.Add(Me.radSingle)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(138, 100)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print Curves As"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Select type of printout.")
        '
        'radGrid
        '
        Me.radGrid.AutoSize = True
        Me.radGrid.Location = New System.Drawing.Point(27, 65)
        Me.radGrid.Name = "radGrid"
        Me.radGrid.Size = New System.Drawing.Size(101, 17)
        Me.radGrid.TabIndex = 3
        Me.radGrid.TabStop = True
        Me.radGrid.Text = "Curve Data Grid"
        Me.ToolTip1.SetToolTip(Me.radGrid, "Print IV curve data as shown in spreadsheet (grid).")
        Me.radGrid.UseVisualStyleBackColor = True
        '
        'radTiled
        '
        Me.radTiled.AutoSize = True
        Me.radTiled.Location = New System.Drawing.Point(27, 42)
        Me.radTiled.Name = "radTiled"
        Me.radTiled.Size = New System.Drawing.Size(84, 17)
        Me.radTiled.TabIndex = 2
        Me.radTiled.TabStop = True
        Me.radTiled.Text = "Tiled Curves"
        Me.ToolTip1.SetToolTip(Me.radTiled, "Print selected IV curves in multiples on single pages (see page setup).")
        Me.radTiled.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.radSelectedCurves)
        Me.GroupBox2.Controls.Add(Me.radAllCurves)
        Me.GroupBox2.Location = New System.Drawing.Point(164, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(138, 78)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Curves To Print"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Select range of IV curves to print.")
        '
        'radSelectedCurves
        '
        Me.radSelectedCurves.AutoSize = True
        Me.radSelectedCurves.Location = New System.Drawing.Point(27, 42)
        Me.radSelectedCurves.Name = "radSelectedCurves"
        Me.radSelectedCurves.Size = New System.Drawing.Size(103, 17)
        Me.radSelectedCurves.TabIndex = 2
        Me.radSelectedCurves.TabStop = True
        Me.radSelectedCurves.Text = "Selected Curves"
        Me.ToolTip1.SetToolTip(Me.radSelectedCurves, "Print selected IV curves from current view.")
        Me.radSelectedCurves.UseVisualStyleBackColor = True
        '
        'radAllCurves
        '
        Me.radAllCurves.AutoSize = True
        Me.radAllCurves.Checked = True
        Me.radAllCurves.Location = New System.Drawing.Point(27, 19)
        Me.radAllCurves.Name = "radAllCurves"
        Me.radAllCurves.Size = New System.Drawing.Size(72, 17)
        Me.radAllCurves.TabIndex = 1
        Me.radAllCurves.TabStop = True
        Me.radAllCurves.Text = "All Curves"
        Me.ToolTip1.SetToolTip(Me.radAllCurves, "Print all IV curve in teh current worksheet.")
        Me.radAllCurves.UseVisualStyleBackColor = True
        '
        'PrintWhatDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 132)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintWhatDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Content Selection"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents radSingle As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radGrid As System.Windows.Forms.RadioButton
    Friend WithEvents radTiled As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radSelectedCurves As System.Windows.Forms.RadioButton
    Friend WithEvents radAllCurves As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
