<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewDataPointsDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewDataPointsDialog))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.butCopy = New System.Windows.Forms.Button()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.grdDataGrid = New IVPC3.IvpcDataGrid()
        Me.chkShowParameters = New System.Windows.Forms.CheckBox()
        Me.butHelp = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(955, 680)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.OK_Button, "Save formatting changes and close dialog.")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(1028, 680)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.Cancel_Button, "Close dialog without saving formatting changes.")
        '
        'butCopy
        '
        Me.butCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCopy.Location = New System.Drawing.Point(12, 680)
        Me.butCopy.Name = "butCopy"
        Me.butCopy.Size = New System.Drawing.Size(67, 23)
        Me.butCopy.TabIndex = 2
        Me.butCopy.Text = "Copy"
        Me.ToolTip1.SetToolTip(Me.butCopy, "Copy selection to clipboard.")
        '
        'butSelectAll
        '
        Me.butSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butSelectAll.Location = New System.Drawing.Point(85, 680)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(67, 23)
        Me.butSelectAll.TabIndex = 3
        Me.butSelectAll.Text = "Select All"
        Me.ToolTip1.SetToolTip(Me.butSelectAll, "Select all data.")
        '
        'grdDataGrid
        '
        Me.grdDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDataGrid.AuxContextMenu = Nothing
        Me.grdDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDataGrid.Dirty = False
        Me.grdDataGrid.IsDoubleBuffered = False
        Me.grdDataGrid.Location = New System.Drawing.Point(12, 13)
        Me.grdDataGrid.Name = "grdDataGrid"
        Me.grdDataGrid.OnlyDrawSelectedRows = False
        Me.grdDataGrid.Size = New System.Drawing.Size(1083, 663)
        Me.grdDataGrid.TabIndex = 1
        '
        'chkShowParameters
        '
        Me.chkShowParameters.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowParameters.AutoSize = True
        Me.chkShowParameters.Location = New System.Drawing.Point(197, 684)
        Me.chkShowParameters.Name = "chkShowParameters"
        Me.chkShowParameters.Size = New System.Drawing.Size(140, 17)
        Me.chkShowParameters.TabIndex = 5
        Me.chkShowParameters.Text = "Show Curve Parameters"
        Me.ToolTip1.SetToolTip(Me.chkShowParameters, "Display additonal IV curve data.")
        Me.chkShowParameters.UseVisualStyleBackColor = True
        '
        'butHelp
        '
        Me.butHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHelp.Location = New System.Drawing.Point(882, 680)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(67, 23)
        Me.butHelp.TabIndex = 6
        Me.butHelp.Text = "Help"
        '
        'ViewDataPointsDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1110, 706)
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.chkShowParameters)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.butCopy)
        Me.Controls.Add(Me.grdDataGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 200)
        Me.Name = "ViewDataPointsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View Data Points"
        CType(Me.grdDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents grdDataGrid As IVPC3.IvpcDataGrid
    Friend WithEvents butCopy As System.Windows.Forms.Button
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents chkShowParameters As System.Windows.Forms.CheckBox
    Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
