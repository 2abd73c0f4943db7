Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewModeControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.grpViewMode = New System.Windows.Forms.GroupBox()
        Me.radTile = New System.Windows.Forms.RadioButton()
        Me.radMultiPlot = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpViewMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpViewMode
        '
        Me.grpViewMode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpViewMode.Controls.Add(Me.radTile)
        Me.grpViewMode.Controls.Add(Me.radMultiPlot)
        Me.grpViewMode.Location = New System.Drawing.Point(0, 0)
        Me.grpViewMode.Name = "grpViewMode"
        Me.grpViewMode.Size = New System.Drawing.Size(90, 72)
        Me.grpViewMode.TabIndex = 0
        Me.grpViewMode.TabStop = False
        '
        'radTile
        '
        Me.radTile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radTile.Location = New System.Drawing.Point(8, 41)
        Me.radTile.Name = "radTile"
        Me.radTile.Size = New System.Drawing.Size(53, 17)
        Me.radTile.TabIndex = 70
        Me.radTile.Text = "Tile"
        Me.ToolTip1.SetToolTip(Me.radTile, "Display IV curves as separate graphs.")
        '
        'radMultiPlot
        '
        Me.radMultiPlot.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radMultiPlot.Checked = True
        Me.radMultiPlot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMultiPlot.Location = New System.Drawing.Point(8, 19)
        Me.radMultiPlot.Name = "radMultiPlot"
        Me.radMultiPlot.Size = New System.Drawing.Size(79, 17)
        Me.radMultiPlot.TabIndex = 69
        Me.radMultiPlot.TabStop = True
        Me.radMultiPlot.Text = "Multi-Plot"
        Me.ToolTip1.SetToolTip(Me.radMultiPlot, "Display multiple IV curve on one graph.")
        '
        'ViewModeControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.grpViewMode)
        Me.Name = "ViewModeControl"
        Me.Size = New System.Drawing.Size(93, 75)
        Me.grpViewMode.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpViewMode As System.Windows.Forms.GroupBox
    Friend WithEvents radTile As System.Windows.Forms.RadioButton
    Friend WithEvents radMultiPlot As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
