Partial Class IvpcDataGrid
    Inherits ExtDataGrid

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IvpcDataGrid
        '
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmsVisibleColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsAuxContextMenu As System.Windows.Forms.ContextMenuStrip
End Class
