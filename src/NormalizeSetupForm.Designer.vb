Partial Class NormalizeSetupForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radAprox As System.Windows.Forms.RadioButton
    Friend WithEvents radASTM93 As System.Windows.Forms.RadioButton
    Friend WithEvents radASTM96 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radTemp1 As System.Windows.Forms.RadioButton
    Friend WithEvents radTemp2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents radIrrad2 As System.Windows.Forms.RadioButton
    Friend WithEvents radIrrad1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkInterpolateIsc As System.Windows.Forms.CheckBox
    Friend WithEvents lstNormList As System.Windows.Forms.ListBox
    Friend WithEvents butAdd As System.Windows.Forms.Button
    Friend WithEvents butRemove As System.Windows.Forms.Button
    Friend WithEvents butDone As System.Windows.Forms.Button
    Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents pnlNorm As System.Windows.Forms.Panel
    Friend WithEvents chkInterpolateVoc As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.radASTM96 = New System.Windows.Forms.RadioButton()
        Me.radASTM93 = New System.Windows.Forms.RadioButton()
        Me.radAprox = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.radTemp2 = New System.Windows.Forms.RadioButton()
        Me.radTemp1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.radIrrad2 = New System.Windows.Forms.RadioButton()
        Me.radIrrad1 = New System.Windows.Forms.RadioButton()
        Me.chkInterpolateIsc = New System.Windows.Forms.CheckBox()
        Me.lstNormList = New System.Windows.Forms.ListBox()
        Me.butAdd = New System.Windows.Forms.Button()
        Me.butRemove = New System.Windows.Forms.Button()
        Me.butDone = New System.Windows.Forms.Button()
        Me.pnlNorm = New System.Windows.Forms.Panel()
        Me.butHelp = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkInterpolateVoc = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radASTM96)
        Me.GroupBox1.Controls.Add(Me.radASTM93)
        Me.GroupBox1.Controls.Add(Me.radAprox)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 256)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Normalization Method"
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Select normalization method.")
        '
        'radASTM96
        '
        Me.radASTM96.Location = New System.Drawing.Point(16, 64)
        Me.radASTM96.Name = "radASTM96"
        Me.radASTM96.Size = New System.Drawing.Size(112, 24)
        Me.radASTM96.TabIndex = 2
        Me.radASTM96.Text = "ASTM-E1036-96"
        Me.ToolTip1.SetToolTip(Me.radASTM96, "ASTM E 1036 1996 normalization standard.")
        '
        'radASTM93
        '
        Me.radASTM93.Location = New System.Drawing.Point(16, 40)
        Me.radASTM93.Name = "radASTM93"
        Me.radASTM93.Size = New System.Drawing.Size(112, 24)
        Me.radASTM93.TabIndex = 1
        Me.radASTM93.Text = "ASTM-E1036-93"
        Me.ToolTip1.SetToolTip(Me.radASTM93, "ASTM E 1036 1993 normalization standard.")
        '
        'radAprox
        '
        Me.radAprox.Location = New System.Drawing.Point(16, 16)
        Me.radAprox.Name = "radAprox"
        Me.radAprox.Size = New System.Drawing.Size(104, 24)
        Me.radAprox.TabIndex = 0
        Me.radAprox.Text = "Aproximation"
        Me.ToolTip1.SetToolTip(Me.radAprox, "Simple aproximation method.")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.radTemp2)
        Me.GroupBox2.Controls.Add(Me.radTemp1)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 368)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(144, 72)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Temperature Source"
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Temperature source to use in normalization")
        '
        'radTemp2
        '
        Me.radTemp2.Location = New System.Drawing.Point(32, 40)
        Me.radTemp2.Name = "radTemp2"
        Me.radTemp2.Size = New System.Drawing.Size(72, 24)
        Me.radTemp2.TabIndex = 1
        Me.radTemp2.Text = "Temp 2"
        Me.ToolTip1.SetToolTip(Me.radTemp2, "Selects IV tracer temperature 2 as IV curve temperature for normalization purpose" & _
                "s.")
        '
        'radTemp1
        '
        Me.radTemp1.Location = New System.Drawing.Point(32, 16)
        Me.radTemp1.Name = "radTemp1"
        Me.radTemp1.Size = New System.Drawing.Size(64, 24)
        Me.radTemp1.TabIndex = 0
        Me.radTemp1.Text = "Temp 1"
        Me.ToolTip1.SetToolTip(Me.radTemp1, "Selects IV tracer temperature 1 as IV curve temperature for normalization purpose" & _
                "s.")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.radIrrad2)
        Me.GroupBox3.Controls.Add(Me.radIrrad1)
        Me.GroupBox3.Location = New System.Drawing.Point(163, 368)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(128, 72)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Irradiance Source"
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Irradiance source to use in normalization")
        '
        'radIrrad2
        '
        Me.radIrrad2.Location = New System.Drawing.Point(32, 40)
        Me.radIrrad2.Name = "radIrrad2"
        Me.radIrrad2.Size = New System.Drawing.Size(72, 24)
        Me.radIrrad2.TabIndex = 1
        Me.radIrrad2.Text = "Irrad 2"
        Me.ToolTip1.SetToolTip(Me.radIrrad2, "Selects IV tracer irradiance 2 as IV curve temperature for normalization purposes" & _
                ".")
        '
        'radIrrad1
        '
        Me.radIrrad1.Location = New System.Drawing.Point(32, 16)
        Me.radIrrad1.Name = "radIrrad1"
        Me.radIrrad1.Size = New System.Drawing.Size(64, 24)
        Me.radIrrad1.TabIndex = 0
        Me.radIrrad1.Text = "Irrad 1"
        Me.ToolTip1.SetToolTip(Me.radIrrad1, "Selects IV tracer irradiance 1 as IV curve temperature for normalization purposes" & _
                ".")
        '
        'chkInterpolateIsc
        '
        Me.chkInterpolateIsc.Location = New System.Drawing.Point(171, 272)
        Me.chkInterpolateIsc.Name = "chkInterpolateIsc"
        Me.chkInterpolateIsc.Size = New System.Drawing.Size(104, 24)
        Me.chkInterpolateIsc.TabIndex = 3
        Me.chkInterpolateIsc.Text = "Interpolate Isc"
        Me.ToolTip1.SetToolTip(Me.chkInterpolateIsc, "Extends normalized curve to zero volts (0 V) and estimated value of Isc.")
        '
        'lstNormList
        '
        Me.lstNormList.Location = New System.Drawing.Point(299, 256)
        Me.lstNormList.Name = "lstNormList"
        Me.lstNormList.Size = New System.Drawing.Size(210, 186)
        Me.lstNormList.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lstNormList, "List of defined normalizations.")
        '
        'butAdd
        '
        Me.butAdd.Location = New System.Drawing.Point(528, 256)
        Me.butAdd.Name = "butAdd"
        Me.butAdd.Size = New System.Drawing.Size(75, 23)
        Me.butAdd.TabIndex = 2
        Me.butAdd.Text = "New"
        Me.ToolTip1.SetToolTip(Me.butAdd, "Add a new normalization")
        '
        'butRemove
        '
        Me.butRemove.Location = New System.Drawing.Point(529, 285)
        Me.butRemove.Name = "butRemove"
        Me.butRemove.Size = New System.Drawing.Size(75, 23)
        Me.butRemove.TabIndex = 3
        Me.butRemove.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.butRemove, "Delete selected normalization")
        '
        'butDone
        '
        Me.butDone.Location = New System.Drawing.Point(528, 416)
        Me.butDone.Name = "butDone"
        Me.butDone.Size = New System.Drawing.Size(75, 23)
        Me.butDone.TabIndex = 5
        Me.butDone.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.butDone, "Close this form.")
        '
        'pnlNorm
        '
        Me.pnlNorm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlNorm.Location = New System.Drawing.Point(3, 2)
        Me.pnlNorm.Name = "pnlNorm"
        Me.pnlNorm.Size = New System.Drawing.Size(616, 248)
        Me.pnlNorm.TabIndex = 9
        '
        'butHelp
        '
        Me.butHelp.Location = New System.Drawing.Point(528, 368)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(75, 23)
        Me.butHelp.TabIndex = 4
        Me.butHelp.Text = "Help"
        '
        'chkInterpolateVoc
        '
        Me.chkInterpolateVoc.Location = New System.Drawing.Point(171, 302)
        Me.chkInterpolateVoc.Name = "chkInterpolateVoc"
        Me.chkInterpolateVoc.Size = New System.Drawing.Size(104, 24)
        Me.chkInterpolateVoc.TabIndex = 10
        Me.chkInterpolateVoc.Text = "Interpolate Voc"
        Me.ToolTip1.SetToolTip(Me.chkInterpolateVoc, "Extends normalized curve to zero amps (0 A) and estimated value of Voc.")
        '
        'NormalizeSetupForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(625, 450)
        Me.Controls.Add(Me.chkInterpolateVoc)
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.pnlNorm)
        Me.Controls.Add(Me.butDone)
        Me.Controls.Add(Me.butRemove)
        Me.Controls.Add(Me.butAdd)
        Me.Controls.Add(Me.lstNormList)
        Me.Controls.Add(Me.chkInterpolateIsc)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NormalizeSetupForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IV Curve Normalization Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
