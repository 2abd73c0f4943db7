<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportOptionsDlg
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
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.radCheckedCurves = New System.Windows.Forms.RadioButton
        Me.radAllCurves = New System.Windows.Forms.RadioButton
        Me.radSelectedCurves = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(98, 112)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OK_Button, "Close dialog and continue export procedure.")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(12, 112)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.Cancel_Button, "Close dialog without exporting IV curve data.")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.radCheckedCurves)
        Me.GroupBox2.Controls.Add(Me.radAllCurves)
        Me.GroupBox2.Controls.Add(Me.radSelectedCurves)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(163, 94)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Curve Range"
        '
        'radCheckedCurves
        '
        Me.radCheckedCurves.AutoSize = True
        Me.radCheckedCurves.Location = New System.Drawing.Point(28, 42)
        Me.radCheckedCurves.Name = "radCheckedCurves"
        Me.radCheckedCurves.Size = New System.Drawing.Size(104, 17)
        Me.radCheckedCurves.TabIndex = 3
        Me.radCheckedCurves.TabStop = True
        Me.radCheckedCurves.Text = "Checked Curves"
        Me.ToolTip1.SetToolTip(Me.radCheckedCurves, "Export IV curves from the Curve List view with selection box checked.")
        Me.radCheckedCurves.UseVisualStyleBackColor = True
        '
        'radAllCurves
        '
        Me.radAllCurves.AutoSize = True
        Me.radAllCurves.Location = New System.Drawing.Point(28, 65)
        Me.radAllCurves.Name = "radAllCurves"
        Me.radAllCurves.Size = New System.Drawing.Size(72, 17)
        Me.radAllCurves.TabIndex = 2
        Me.radAllCurves.TabStop = True
        Me.radAllCurves.Text = "All Curves"
        Me.ToolTip1.SetToolTip(Me.radAllCurves, "Export all IV curves from the IV data worksheet.")
        Me.radAllCurves.UseVisualStyleBackColor = True
        '
        'radSelectedCurves
        '
        Me.radSelectedCurves.AutoSize = True
        Me.radSelectedCurves.Location = New System.Drawing.Point(28, 19)
        Me.radSelectedCurves.Name = "radSelectedCurves"
        Me.radSelectedCurves.Size = New System.Drawing.Size(103, 17)
        Me.radSelectedCurves.TabIndex = 1
        Me.radSelectedCurves.TabStop = True
        Me.radSelectedCurves.Text = "Selected Curves"
        Me.ToolTip1.SetToolTip(Me.radSelectedCurves, "Export selected curves from currebnt view.")
        Me.radSelectedCurves.UseVisualStyleBackColor = True
        '
        'ExportOptionsDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(177, 146)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportOptionsDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Options"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radAllCurves As System.Windows.Forms.RadioButton
    Friend WithEvents radSelectedCurves As System.Windows.Forms.RadioButton
    Friend WithEvents radCheckedCurves As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
