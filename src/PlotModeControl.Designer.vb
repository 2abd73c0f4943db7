<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlotModeControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radBoth = New System.Windows.Forms.RadioButton
        Me.radPowerOnly = New System.Windows.Forms.RadioButton
        Me.radIV_Only = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radBoth)
        Me.GroupBox1.Controls.Add(Me.radPowerOnly)
        Me.GroupBox1.Controls.Add(Me.radIV_Only)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 91)
        Me.GroupBox1.TabIndex = 70
        Me.GroupBox1.TabStop = False
        '
        'radBoth
        '
        Me.radBoth.AutoSize = True
        Me.radBoth.Location = New System.Drawing.Point(34, 65)
        Me.radBoth.Name = "radBoth"
        Me.radBoth.Size = New System.Drawing.Size(47, 17)
        Me.radBoth.TabIndex = 2
        Me.radBoth.Text = "Both"
        Me.ToolTip1.SetToolTip(Me.radBoth, "Display amps and power verus volts plot.")
        Me.radBoth.UseVisualStyleBackColor = True
        '
        'radPowerOnly
        '
        Me.radPowerOnly.AutoSize = True
        Me.radPowerOnly.Location = New System.Drawing.Point(34, 42)
        Me.radPowerOnly.Name = "radPowerOnly"
        Me.radPowerOnly.Size = New System.Drawing.Size(79, 17)
        Me.radPowerOnly.TabIndex = 1
        Me.radPowerOnly.Text = "Power Only"
        Me.ToolTip1.SetToolTip(Me.radPowerOnly, "Only display power verus volts plot.")
        Me.radPowerOnly.UseVisualStyleBackColor = True
        '
        'radIV_Only
        '
        Me.radIV_Only.AutoSize = True
        Me.radIV_Only.Checked = True
        Me.radIV_Only.Location = New System.Drawing.Point(34, 19)
        Me.radIV_Only.Name = "radIV_Only"
        Me.radIV_Only.Size = New System.Drawing.Size(59, 17)
        Me.radIV_Only.TabIndex = 0
        Me.radIV_Only.TabStop = True
        Me.radIV_Only.Text = "IV Only"
        Me.ToolTip1.SetToolTip(Me.radIV_Only, "Only display amps verus volts plot.")
        Me.radIV_Only.UseVisualStyleBackColor = True
        '
        'PlotModeControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "PlotModeControl"
        Me.Size = New System.Drawing.Size(158, 98)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radBoth As System.Windows.Forms.RadioButton
    Friend WithEvents radPowerOnly As System.Windows.Forms.RadioButton
    Friend WithEvents radIV_Only As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
