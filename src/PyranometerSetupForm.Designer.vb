<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class PyranometerSetupForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grdPyra As ExtDataGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents butNew As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents butRemove As System.Windows.Forms.Button
    Friend WithEvents cmbIrrad1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbIrrad2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtIrrad1 As System.Windows.Forms.TextBox
    Friend WithEvents txtIrrad2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblOffline As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTemp2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTemp1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents butHelp As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PyranometerSetupForm))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.butNew = New System.Windows.Forms.Button
        Me.butClose = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.butRemove = New System.Windows.Forms.Button
        Me.cmbIrrad1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbIrrad2 = New System.Windows.Forms.ComboBox
        Me.lblOffline = New System.Windows.Forms.Label
        Me.txtIrrad1 = New System.Windows.Forms.TextBox
        Me.txtIrrad2 = New System.Windows.Forms.TextBox
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.txtTemp2 = New System.Windows.Forms.TextBox
        Me.txtTemp1 = New System.Windows.Forms.TextBox
        Me.butHelp = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.grdPyra = New ExtDataGrid
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPyra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(288, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(352, 184)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Conversion equation to calculate irradiance given pyranometer voltage and temperature.")
        '
        'butNew
        '
        Me.butNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butNew.Location = New System.Drawing.Point(16, 416)
        Me.butNew.Name = "butNew"
        Me.butNew.Size = New System.Drawing.Size(75, 23)
        Me.butNew.TabIndex = 2
        Me.butNew.Text = "&New"
        Me.ToolTip1.SetToolTip(Me.butNew, "Add new pyranometer setup.")
        '
        'butClose
        '
        Me.butClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClose.Location = New System.Drawing.Point(560, 416)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.TabIndex = 5
        Me.butClose.Text = "&Close"
        Me.ToolTip1.SetToolTip(Me.butClose, "Close this setup dialog.")
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 24)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Irrad 2"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butRemove
        '
        Me.butRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butRemove.Location = New System.Drawing.Point(104, 416)
        Me.butRemove.Name = "butRemove"
        Me.butRemove.Size = New System.Drawing.Size(72, 24)
        Me.butRemove.TabIndex = 3
        Me.butRemove.Text = "&Delete"
        Me.ToolTip1.SetToolTip(Me.butRemove, "Delete selected pyranomter setup.")
        '
        'cmbIrrad1
        '
        Me.cmbIrrad1.Location = New System.Drawing.Point(160, 40)
        Me.cmbIrrad1.Name = "cmbIrrad1"
        Me.cmbIrrad1.Size = New System.Drawing.Size(120, 21)
        Me.cmbIrrad1.TabIndex = 0
        Me.cmbIrrad1.Text = "None"
        Me.ToolTip1.SetToolTip(Me.cmbIrrad1, "Select pyranometer to use for IV tracer irradiance 1 input.")
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(0, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 24)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Irrad 1"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbIrrad2
        '
        Me.cmbIrrad2.Location = New System.Drawing.Point(160, 72)
        Me.cmbIrrad2.Name = "cmbIrrad2"
        Me.cmbIrrad2.Size = New System.Drawing.Size(120, 21)
        Me.cmbIrrad2.TabIndex = 1
        Me.cmbIrrad2.Text = "None"
        Me.ToolTip1.SetToolTip(Me.cmbIrrad2, "Select pyranometer to use for IV tracer irradiance 2 input.")
        '
        'lblOffline
        '
        Me.lblOffline.BackColor = System.Drawing.Color.Red
        Me.lblOffline.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOffline.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOffline.ForeColor = System.Drawing.Color.White
        Me.lblOffline.Location = New System.Drawing.Point(160, 176)
        Me.lblOffline.Name = "lblOffline"
        Me.lblOffline.Size = New System.Drawing.Size(120, 24)
        Me.lblOffline.TabIndex = 27
        Me.lblOffline.Text = "OFFLINE"
        Me.lblOffline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblOffline, "Tracer is off or not connected.")
        Me.lblOffline.Visible = False
        '
        'txtIrrad1
        '
        Me.txtIrrad1.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrrad1.Location = New System.Drawing.Point(56, 40)
        Me.txtIrrad1.Name = "txtIrrad1"
        Me.txtIrrad1.ReadOnly = True
        Me.txtIrrad1.Size = New System.Drawing.Size(80, 20)
        Me.txtIrrad1.TabIndex = 0
        Me.txtIrrad1.TabStop = False
        Me.txtIrrad1.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtIrrad1, "Irradiance 1 as measured using selected pyranomter.")
        '
        'txtIrrad2
        '
        Me.txtIrrad2.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrrad2.Location = New System.Drawing.Point(56, 72)
        Me.txtIrrad2.Name = "txtIrrad2"
        Me.txtIrrad2.ReadOnly = True
        Me.txtIrrad2.Size = New System.Drawing.Size(80, 20)
        Me.txtIrrad2.TabIndex = 1
        Me.txtIrrad2.TabStop = False
        Me.txtIrrad2.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtIrrad2, "Irradiance 1 as measured using selected pyranomter.")
        '
        'txtTime
        '
        Me.txtTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtTime.Location = New System.Drawing.Point(56, 176)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Size = New System.Drawing.Size(80, 20)
        Me.txtTime.TabIndex = 28
        Me.txtTime.TabStop = False
        Me.txtTime.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtTime, "Current time")
        '
        'txtTemp2
        '
        Me.txtTemp2.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemp2.Location = New System.Drawing.Point(56, 144)
        Me.txtTemp2.Name = "txtTemp2"
        Me.txtTemp2.ReadOnly = True
        Me.txtTemp2.Size = New System.Drawing.Size(80, 20)
        Me.txtTemp2.TabIndex = 33
        Me.txtTemp2.TabStop = False
        Me.txtTemp2.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtTemp2, "Temperature 2 read from IV tracer.")
        '
        'txtTemp1
        '
        Me.txtTemp1.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemp1.Location = New System.Drawing.Point(56, 112)
        Me.txtTemp1.Name = "txtTemp1"
        Me.txtTemp1.ReadOnly = True
        Me.txtTemp1.Size = New System.Drawing.Size(80, 20)
        Me.txtTemp1.TabIndex = 32
        Me.txtTemp1.TabStop = False
        Me.txtTemp1.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtTemp1, "Temperature 1 read from IV tracer.")
        '
        'butHelp
        '
        Me.butHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHelp.Location = New System.Drawing.Point(472, 416)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(75, 23)
        Me.butHelp.TabIndex = 4
        Me.butHelp.Text = "Help"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(64, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Irradiance"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(168, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Pyranometer"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 24)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Time"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(-8, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 24)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Temp 1"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 24)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Temp 2"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdPyra
        '
        Me.grdPyra.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPyra.IsDoubleBuffered = False
        Me.grdPyra.Location = New System.Drawing.Point(8, 208)
        Me.grdPyra.Name = "grdPyra"
        Me.grdPyra.OnlyDrawSelectedRows = False
        Me.grdPyra.Size = New System.Drawing.Size(632, 200)
        Me.grdPyra.TabIndex = 2
        '
        'PyranometerSetupForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(650, 447)
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.txtTemp2)
        Me.Controls.Add(Me.txtTemp1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.lblOffline)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtIrrad2)
        Me.Controls.Add(Me.txtIrrad1)
        Me.Controls.Add(Me.cmbIrrad2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbIrrad1)
        Me.Controls.Add(Me.butRemove)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.butNew)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.grdPyra)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PyranometerSetupForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pyranometer/Ref Cell Setup"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPyra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
