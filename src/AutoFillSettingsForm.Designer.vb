<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoFillSettingsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutoFillSettingsForm))
        Me.butClose = New System.Windows.Forms.Button()
        Me.butAdd = New System.Windows.Forms.Button()
        Me.butDelete = New System.Windows.Forms.Button()
        Me.cmbAutoFillList = New System.Windows.Forms.ComboBox()
        Me.grpUserField = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.catCatSel = New IVPC3.CategoryComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.radIlow = New System.Windows.Forms.RadioButton()
        Me.radIhigh = New System.Windows.Forms.RadioButton()
        Me.txtIhigh = New System.Windows.Forms.TextBox()
        Me.txtIlow = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMisc = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSubSys = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtModule = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSite = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.butRename = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butHelp = New System.Windows.Forms.Button()
        Me.grpUserField.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'butClose
        '
        Me.butClose.Location = New System.Drawing.Point(424, 392)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.TabIndex = 5
        Me.butClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.butClose, "Close this form.")
        '
        'butAdd
        '
        Me.butAdd.Location = New System.Drawing.Point(24, 392)
        Me.butAdd.Name = "butAdd"
        Me.butAdd.Size = New System.Drawing.Size(75, 23)
        Me.butAdd.TabIndex = 1
        Me.butAdd.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.butAdd, "Add new Auto-Fill setup.")
        '
        'butDelete
        '
        Me.butDelete.Location = New System.Drawing.Point(112, 392)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(75, 23)
        Me.butDelete.TabIndex = 2
        Me.butDelete.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.butDelete, "Delete current setup")
        '
        'cmbAutoFillList
        '
        Me.cmbAutoFillList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoFillList.Location = New System.Drawing.Point(128, 16)
        Me.cmbAutoFillList.Name = "cmbAutoFillList"
        Me.cmbAutoFillList.Size = New System.Drawing.Size(216, 21)
        Me.cmbAutoFillList.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbAutoFillList, "Select current Auto-Fill setup.")
        '
        'grpUserField
        '
        Me.grpUserField.Controls.Add(Me.Label9)
        Me.grpUserField.Controls.Add(Me.PictureBox1)
        Me.grpUserField.Controls.Add(Me.catCatSel)
        Me.grpUserField.Controls.Add(Me.GroupBox1)
        Me.grpUserField.Controls.Add(Me.Label6)
        Me.grpUserField.Controls.Add(Me.txtNotes)
        Me.grpUserField.Controls.Add(Me.Label5)
        Me.grpUserField.Controls.Add(Me.txtMisc)
        Me.grpUserField.Controls.Add(Me.Label4)
        Me.grpUserField.Controls.Add(Me.txtSubSys)
        Me.grpUserField.Controls.Add(Me.Label3)
        Me.grpUserField.Controls.Add(Me.txtModule)
        Me.grpUserField.Controls.Add(Me.Label2)
        Me.grpUserField.Controls.Add(Me.txtSite)
        Me.grpUserField.Controls.Add(Me.Label1)
        Me.grpUserField.Controls.Add(Me.txtName)
        Me.grpUserField.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpUserField.Location = New System.Drawing.Point(8, 64)
        Me.grpUserField.Name = "grpUserField"
        Me.grpUserField.Size = New System.Drawing.Size(504, 320)
        Me.grpUserField.TabIndex = 52
        Me.grpUserField.TabStop = False
        Me.grpUserField.Text = "Curve User Fields"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(329, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 40)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Use '$' as place holderfor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "curve count value."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "$ will be replaced with curve count for each new curve taken.")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(96, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 62
        Me.PictureBox1.TabStop = False
        '
        'catCatSel
        '
        Me.catCatSel.CatList = Nothing
        Me.catCatSel.DisplayMember = "CatName"
        Me.catCatSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.catCatSel.Location = New System.Drawing.Point(116, 40)
        Me.catCatSel.Name = "catCatSel"
        Me.catCatSel.SelectedCatNum = 1
        Me.catCatSel.ShowAll = False
        Me.catCatSel.Size = New System.Drawing.Size(136, 24)
        Me.catCatSel.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.catCatSel, "Select current category selection")
        Me.catCatSel.ValueMember = "CatNum"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radIlow)
        Me.GroupBox1.Controls.Add(Me.radIhigh)
        Me.GroupBox1.Controls.Add(Me.txtIhigh)
        Me.GroupBox1.Controls.Add(Me.txtIlow)
        Me.GroupBox1.Location = New System.Drawing.Point(332, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 64)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current Range"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Select maximum current range to use for new IV curves.")
        '
        'radIlow
        '
        Me.radIlow.Location = New System.Drawing.Point(120, 38)
        Me.radIlow.Name = "radIlow"
        Me.radIlow.Size = New System.Drawing.Size(16, 24)
        Me.radIlow.TabIndex = 46
        '
        'radIhigh
        '
        Me.radIhigh.Location = New System.Drawing.Point(120, 14)
        Me.radIhigh.Name = "radIhigh"
        Me.radIhigh.Size = New System.Drawing.Size(21, 24)
        Me.radIhigh.TabIndex = 45
        '
        'txtIhigh
        '
        Me.txtIhigh.BackColor = System.Drawing.SystemColors.Window
        Me.txtIhigh.Location = New System.Drawing.Point(8, 16)
        Me.txtIhigh.Name = "txtIhigh"
        Me.txtIhigh.ReadOnly = True
        Me.txtIhigh.Size = New System.Drawing.Size(100, 22)
        Me.txtIhigh.TabIndex = 0
        Me.txtIhigh.Text = "txtIhigh"
        Me.ToolTip1.SetToolTip(Me.txtIhigh, "IV tracer High Current Range")
        '
        'txtIlow
        '
        Me.txtIlow.BackColor = System.Drawing.SystemColors.Window
        Me.txtIlow.Location = New System.Drawing.Point(8, 40)
        Me.txtIlow.Name = "txtIlow"
        Me.txtIlow.ReadOnly = True
        Me.txtIlow.Size = New System.Drawing.Size(100, 22)
        Me.txtIlow.TabIndex = 1
        Me.txtIlow.Text = "txtIlow"
        Me.ToolTip1.SetToolTip(Me.txtIlow, "IV tracer Low Current Range")
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(40, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 23)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Notes"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(116, 232)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(360, 64)
        Me.txtNotes.TabIndex = 6
        Me.txtNotes.Text = "txtNotes"
        Me.ToolTip1.SetToolTip(Me.txtNotes, "IV Curve notes")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(40, 200)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 23)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Misc"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMisc
        '
        Me.txtMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMisc.Location = New System.Drawing.Point(116, 200)
        Me.txtMisc.Name = "txtMisc"
        Me.txtMisc.Size = New System.Drawing.Size(136, 20)
        Me.txtMisc.TabIndex = 5
        Me.txtMisc.Text = "txtMisc"
        Me.ToolTip1.SetToolTip(Me.txtMisc, "IV Curve miscellaneous information")
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(40, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Module"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSubSys
        '
        Me.txtSubSys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubSys.Location = New System.Drawing.Point(116, 136)
        Me.txtSubSys.Name = "txtSubSys"
        Me.txtSubSys.Size = New System.Drawing.Size(136, 20)
        Me.txtSubSys.TabIndex = 3
        Me.txtSubSys.Text = "txtSubSys"
        Me.ToolTip1.SetToolTip(Me.txtSubSys, "IV Curve Sub-system information")
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 23)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Sub System"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtModule
        '
        Me.txtModule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModule.Location = New System.Drawing.Point(116, 168)
        Me.txtModule.Name = "txtModule"
        Me.txtModule.Size = New System.Drawing.Size(136, 20)
        Me.txtModule.TabIndex = 4
        Me.txtModule.Text = "txtModule"
        Me.ToolTip1.SetToolTip(Me.txtModule, "IV Curve module information")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 23)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Site"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSite
        '
        Me.txtSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSite.Location = New System.Drawing.Point(116, 104)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.Size = New System.Drawing.Size(136, 20)
        Me.txtSite.TabIndex = 2
        Me.txtSite.Text = "txtSite"
        Me.ToolTip1.SetToolTip(Me.txtSite, "IV Curve site information")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 23)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(116, 72)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "txtName"
        Me.ToolTip1.SetToolTip(Me.txtName, "IV Curve name information")
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 23)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Auto-Fill Name"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butRename
        '
        Me.butRename.Location = New System.Drawing.Point(200, 392)
        Me.butRename.Name = "butRename"
        Me.butRename.Size = New System.Drawing.Size(75, 23)
        Me.butRename.TabIndex = 3
        Me.butRename.Text = "Rename"
        Me.ToolTip1.SetToolTip(Me.butRename, "Rename current setup.")
        '
        'butHelp
        '
        Me.butHelp.Location = New System.Drawing.Point(336, 392)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(75, 23)
        Me.butHelp.TabIndex = 4
        Me.butHelp.Text = "Help"
        '
        'AutoFillSettingsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(522, 423)
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.butRename)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.grpUserField)
        Me.Controls.Add(Me.cmbAutoFillList)
        Me.Controls.Add(Me.butDelete)
        Me.Controls.Add(Me.butAdd)
        Me.Controls.Add(Me.butClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AutoFillSettingsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auto-Fill Curve Setup"
        Me.grpUserField.ResumeLayout(False)
        Me.grpUserField.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents cmbAutoFillList As System.Windows.Forms.ComboBox
    Friend WithEvents grpUserField As System.Windows.Forms.GroupBox
    Friend WithEvents catCatSel As IVPC3.CategoryComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radIlow As System.Windows.Forms.RadioButton
    Friend WithEvents radIhigh As System.Windows.Forms.RadioButton
    Friend WithEvents txtIhigh As System.Windows.Forms.TextBox
    Friend WithEvents txtIlow As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMisc As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSubSys As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtModule As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSite As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents butRename As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents butHelp As System.Windows.Forms.Button
End Class
