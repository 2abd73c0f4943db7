Partial Class CurveListControl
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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents DataGrid As IVPC3.IvpcDataGrid
    Friend WithEvents catCatSel As IVPC3.CategoryComboBox
    Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CurveListControl))
        Me.DataGrid = New IVPC3.IvpcDataGrid
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.catCatSel = New IVPC3.CategoryComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.butHelp = New System.Windows.Forms.Button
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGrid
        '
        Me.DataGrid.AllowDrop = True
        Me.DataGrid.AllowUserToAddRows = False
        Me.DataGrid.AllowUserToOrderColumns = True
        Me.DataGrid.AllowUserToResizeRows = False
        Me.DataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGrid.AuxContextMenu = Nothing
        Me.DataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGrid.Dirty = False
        Me.DataGrid.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DataGrid.IsDoubleBuffered = False
        Me.DataGrid.Location = New System.Drawing.Point(0, 33)
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.OnlyDrawSelectedRows = False
        Me.DataGrid.RowHeadersWidth = 36
        Me.DataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGrid.RowTemplate.Height = 24
        Me.DataGrid.Size = New System.Drawing.Size(696, 207)
        Me.DataGrid.TabIndex = 2
        '
        'catCatSel
        '
        Me.catCatSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.catCatSel.CatList = Nothing
        Me.catCatSel.DisplayMember = "CatName"
        Me.catCatSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.catCatSel.Location = New System.Drawing.Point(525, 3)
        Me.catCatSel.MaxDropDownItems = 20
        Me.catCatSel.Name = "catCatSel"
        Me.catCatSel.SelectedCatNum = -1
        Me.catCatSel.ShowAll = True
        Me.catCatSel.Size = New System.Drawing.Size(168, 21)
        Me.catCatSel.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.catCatSel, "Select and edit category.")
        Me.catCatSel.ValueMember = "CatNum"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(503, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'butHelp
        '
        Me.butHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHelp.Location = New System.Drawing.Point(411, 3)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(70, 23)
        Me.butHelp.TabIndex = 66
        Me.butHelp.Text = "Help"
        Me.butHelp.UseVisualStyleBackColor = True
        '
        'CurveListControl
        '
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.catCatSel)
        Me.Controls.Add(Me.DataGrid)
        Me.Name = "CurveListControl"
        Me.Size = New System.Drawing.Size(696, 240)
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
