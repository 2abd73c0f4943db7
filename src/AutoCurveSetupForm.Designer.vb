Partial Class AutoCurveSetupForm
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents txtIrrad1Current As System.Windows.Forms.TextBox
    Friend WithEvents butSettings As System.Windows.Forms.Button
    Friend WithEvents dtpDelay As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStop As System.Windows.Forms.DateTimePicker
    Friend WithEvents butTakeCurve As System.Windows.Forms.Button
    Friend WithEvents lblIndicator As System.Windows.Forms.Label
    Friend WithEvents tmrProgress As System.Windows.Forms.Timer
    Friend WithEvents nudCountMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIrrad1Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIrrad1Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIrrad2Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIrrad2Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents grpTriggers As System.Windows.Forms.GroupBox
    Friend WithEvents pnlIrrad2 As System.Windows.Forms.Panel
    Friend WithEvents pnlIrrad1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTime As System.Windows.Forms.Panel
    Friend WithEvents pnlCount As System.Windows.Forms.Panel
    Friend WithEvents grpNextTime As System.Windows.Forms.GroupBox
    Friend WithEvents grpEnable As System.Windows.Forms.GroupBox
    Friend WithEvents pnlTemp1 As System.Windows.Forms.Panel
    Friend WithEvents nudTemp1Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTemp1Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTemp1Current As System.Windows.Forms.TextBox
    Friend WithEvents chkTemp1Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents nudTemp2Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTemp2Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTemp2Current As System.Windows.Forms.TextBox
    Friend WithEvents chkTemp2Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents butToggleView As System.Windows.Forms.Button
    Friend WithEvents pBarProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents pnlTemp2 As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkCountEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkTimeEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkIrrad1Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtIrrad2Current As System.Windows.Forms.TextBox
    Friend WithEvents chkIrrad2Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtNextCurve As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents radDisable As System.Windows.Forms.RadioButton
    Friend WithEvents radEnabled As System.Windows.Forms.RadioButton
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents butLastCurve As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butResetCount As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpTriggers = New System.Windows.Forms.GroupBox
        Me.pnlTemp2 = New System.Windows.Forms.Panel
        Me.nudTemp2Min = New System.Windows.Forms.NumericUpDown
        Me.nudTemp2Max = New System.Windows.Forms.NumericUpDown
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtTemp2Current = New System.Windows.Forms.TextBox
        Me.chkTemp2Enabled = New System.Windows.Forms.CheckBox
        Me.pnlTemp1 = New System.Windows.Forms.Panel
        Me.nudTemp1Min = New System.Windows.Forms.NumericUpDown
        Me.nudTemp1Max = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtTemp1Current = New System.Windows.Forms.TextBox
        Me.chkTemp1Enabled = New System.Windows.Forms.CheckBox
        Me.pnlIrrad2 = New System.Windows.Forms.Panel
        Me.nudIrrad2Min = New System.Windows.Forms.NumericUpDown
        Me.nudIrrad2Max = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtIrrad2Current = New System.Windows.Forms.TextBox
        Me.chkIrrad2Enabled = New System.Windows.Forms.CheckBox
        Me.pnlIrrad1 = New System.Windows.Forms.Panel
        Me.nudIrrad1Min = New System.Windows.Forms.NumericUpDown
        Me.nudIrrad1Max = New System.Windows.Forms.NumericUpDown
        Me.txtIrrad1Current = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkIrrad1Enabled = New System.Windows.Forms.CheckBox
        Me.pnlTime = New System.Windows.Forms.Panel
        Me.dtpStop = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkTimeEnabled = New System.Windows.Forms.CheckBox
        Me.pnlCount = New System.Windows.Forms.Panel
        Me.txtCount = New System.Windows.Forms.TextBox
        Me.nudCountMax = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkCountEnabled = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.butResetCount = New System.Windows.Forms.Button
        Me.butClose = New System.Windows.Forms.Button
        Me.grpNextTime = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.dtpDelay = New System.Windows.Forms.DateTimePicker
        Me.txtNextCurve = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.grpEnable = New System.Windows.Forms.GroupBox
        Me.radDisable = New System.Windows.Forms.RadioButton
        Me.radEnabled = New System.Windows.Forms.RadioButton
        Me.lblIndicator = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.butLastCurve = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butSettings = New System.Windows.Forms.Button
        Me.butTakeCurve = New System.Windows.Forms.Button
        Me.butToggleView = New System.Windows.Forms.Button
        Me.butHelp = New System.Windows.Forms.Button
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.tmrProgress = New System.Windows.Forms.Timer(Me.components)
        Me.pBarProgress = New System.Windows.Forms.ProgressBar
        Me.grpTriggers.SuspendLayout()
        Me.pnlTemp2.SuspendLayout()
        CType(Me.nudTemp2Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTemp2Max, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTemp1.SuspendLayout()
        CType(Me.nudTemp1Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTemp1Max, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIrrad2.SuspendLayout()
        CType(Me.nudIrrad2Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIrrad2Max, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIrrad1.SuspendLayout()
        CType(Me.nudIrrad1Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIrrad1Max, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTime.SuspendLayout()
        Me.pnlCount.SuspendLayout()
        CType(Me.nudCountMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNextTime.SuspendLayout()
        Me.grpEnable.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTriggers
        '
        Me.grpTriggers.Controls.Add(Me.pnlTemp2)
        Me.grpTriggers.Controls.Add(Me.pnlTemp1)
        Me.grpTriggers.Controls.Add(Me.pnlIrrad2)
        Me.grpTriggers.Controls.Add(Me.pnlIrrad1)
        Me.grpTriggers.Controls.Add(Me.pnlTime)
        Me.grpTriggers.Controls.Add(Me.pnlCount)
        Me.grpTriggers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTriggers.Location = New System.Drawing.Point(6, 150)
        Me.grpTriggers.Name = "grpTriggers"
        Me.grpTriggers.Size = New System.Drawing.Size(512, 264)
        Me.grpTriggers.TabIndex = 7
        Me.grpTriggers.TabStop = False
        Me.grpTriggers.Text = "Trigger Ranges"
        '
        'pnlTemp2
        '
        Me.pnlTemp2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTemp2.Controls.Add(Me.nudTemp2Min)
        Me.pnlTemp2.Controls.Add(Me.nudTemp2Max)
        Me.pnlTemp2.Controls.Add(Me.Label20)
        Me.pnlTemp2.Controls.Add(Me.Label21)
        Me.pnlTemp2.Controls.Add(Me.Label22)
        Me.pnlTemp2.Controls.Add(Me.txtTemp2Current)
        Me.pnlTemp2.Controls.Add(Me.chkTemp2Enabled)
        Me.pnlTemp2.Location = New System.Drawing.Point(176, 144)
        Me.pnlTemp2.Name = "pnlTemp2"
        Me.pnlTemp2.Size = New System.Drawing.Size(160, 112)
        Me.pnlTemp2.TabIndex = 3
        '
        'nudTemp2Min
        '
        Me.nudTemp2Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTemp2Min.Location = New System.Drawing.Point(72, 80)
        Me.nudTemp2Min.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTemp2Min.Name = "nudTemp2Min"
        Me.nudTemp2Min.Size = New System.Drawing.Size(72, 22)
        Me.nudTemp2Min.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.nudTemp2Min, "Minimum Temperaure 2 limit.")
        '
        'nudTemp2Max
        '
        Me.nudTemp2Max.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTemp2Max.Location = New System.Drawing.Point(72, 56)
        Me.nudTemp2Max.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTemp2Max.Name = "nudTemp2Max"
        Me.nudTemp2Max.Size = New System.Drawing.Size(72, 22)
        Me.nudTemp2Max.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.nudTemp2Max, "Maximum Temperaure 2 limit.")
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(16, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 22)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Min"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(16, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 22)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Max"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(8, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 22)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Current"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTemp2Current
        '
        Me.txtTemp2Current.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemp2Current.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTemp2Current.Location = New System.Drawing.Point(72, 32)
        Me.txtTemp2Current.Name = "txtTemp2Current"
        Me.txtTemp2Current.ReadOnly = True
        Me.txtTemp2Current.Size = New System.Drawing.Size(72, 22)
        Me.txtTemp2Current.TabIndex = 1
        Me.txtTemp2Current.TabStop = False
        Me.txtTemp2Current.Text = "txtTemp2Current"
        Me.ToolTip1.SetToolTip(Me.txtTemp2Current, "Current Temperature 1")
        '
        'chkTemp2Enabled
        '
        Me.chkTemp2Enabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTemp2Enabled.Location = New System.Drawing.Point(8, 0)
        Me.chkTemp2Enabled.Name = "chkTemp2Enabled"
        Me.chkTemp2Enabled.Size = New System.Drawing.Size(136, 22)
        Me.chkTemp2Enabled.TabIndex = 0
        Me.chkTemp2Enabled.Text = "Temp 2 Range"
        Me.chkTemp2Enabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkTemp2Enabled, "Check to enable Temperature 2 limits.")
        '
        'pnlTemp1
        '
        Me.pnlTemp1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTemp1.Controls.Add(Me.nudTemp1Min)
        Me.pnlTemp1.Controls.Add(Me.nudTemp1Max)
        Me.pnlTemp1.Controls.Add(Me.Label14)
        Me.pnlTemp1.Controls.Add(Me.Label15)
        Me.pnlTemp1.Controls.Add(Me.Label16)
        Me.pnlTemp1.Controls.Add(Me.txtTemp1Current)
        Me.pnlTemp1.Controls.Add(Me.chkTemp1Enabled)
        Me.pnlTemp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTemp1.Location = New System.Drawing.Point(176, 24)
        Me.pnlTemp1.Name = "pnlTemp1"
        Me.pnlTemp1.Size = New System.Drawing.Size(160, 112)
        Me.pnlTemp1.TabIndex = 2
        '
        'nudTemp1Min
        '
        Me.nudTemp1Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTemp1Min.Location = New System.Drawing.Point(72, 80)
        Me.nudTemp1Min.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTemp1Min.Name = "nudTemp1Min"
        Me.nudTemp1Min.Size = New System.Drawing.Size(72, 22)
        Me.nudTemp1Min.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.nudTemp1Min, "Minimum Temperaure 1 limit.")
        '
        'nudTemp1Max
        '
        Me.nudTemp1Max.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTemp1Max.Location = New System.Drawing.Point(72, 56)
        Me.nudTemp1Max.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTemp1Max.Name = "nudTemp1Max"
        Me.nudTemp1Max.Size = New System.Drawing.Size(72, 22)
        Me.nudTemp1Max.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.nudTemp1Max, "Maximum Temperaure 1 limit.")
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 22)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "Min"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 22)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Max"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(0, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 22)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Current"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTemp1Current
        '
        Me.txtTemp1Current.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemp1Current.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTemp1Current.Location = New System.Drawing.Point(72, 32)
        Me.txtTemp1Current.Name = "txtTemp1Current"
        Me.txtTemp1Current.ReadOnly = True
        Me.txtTemp1Current.Size = New System.Drawing.Size(72, 22)
        Me.txtTemp1Current.TabIndex = 1
        Me.txtTemp1Current.TabStop = False
        Me.txtTemp1Current.Text = "txtTemp1Current"
        Me.ToolTip1.SetToolTip(Me.txtTemp1Current, "Current Temperature 1")
        '
        'chkTemp1Enabled
        '
        Me.chkTemp1Enabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTemp1Enabled.Location = New System.Drawing.Point(8, 0)
        Me.chkTemp1Enabled.Name = "chkTemp1Enabled"
        Me.chkTemp1Enabled.Size = New System.Drawing.Size(136, 22)
        Me.chkTemp1Enabled.TabIndex = 0
        Me.chkTemp1Enabled.Text = "Temp 1 Range"
        Me.chkTemp1Enabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkTemp1Enabled, "Check to enable Temperature 1 limits.")
        '
        'pnlIrrad2
        '
        Me.pnlIrrad2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlIrrad2.Controls.Add(Me.nudIrrad2Min)
        Me.pnlIrrad2.Controls.Add(Me.nudIrrad2Max)
        Me.pnlIrrad2.Controls.Add(Me.Label8)
        Me.pnlIrrad2.Controls.Add(Me.Label9)
        Me.pnlIrrad2.Controls.Add(Me.Label10)
        Me.pnlIrrad2.Controls.Add(Me.txtIrrad2Current)
        Me.pnlIrrad2.Controls.Add(Me.chkIrrad2Enabled)
        Me.pnlIrrad2.Location = New System.Drawing.Point(8, 144)
        Me.pnlIrrad2.Name = "pnlIrrad2"
        Me.pnlIrrad2.Size = New System.Drawing.Size(160, 112)
        Me.pnlIrrad2.TabIndex = 1
        '
        'nudIrrad2Min
        '
        Me.nudIrrad2Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudIrrad2Min.Location = New System.Drawing.Point(72, 80)
        Me.nudIrrad2Min.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudIrrad2Min.Name = "nudIrrad2Min"
        Me.nudIrrad2Min.Size = New System.Drawing.Size(72, 22)
        Me.nudIrrad2Min.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.nudIrrad2Min, "Minimum Irradiance 2 limit.")
        '
        'nudIrrad2Max
        '
        Me.nudIrrad2Max.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudIrrad2Max.Location = New System.Drawing.Point(72, 56)
        Me.nudIrrad2Max.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudIrrad2Max.Name = "nudIrrad2Max"
        Me.nudIrrad2Max.Size = New System.Drawing.Size(72, 22)
        Me.nudIrrad2Max.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.nudIrrad2Max, "Maximum Irradiance 2 limit.")
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 22)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Min"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 22)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Max"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(0, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 22)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Current"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIrrad2Current
        '
        Me.txtIrrad2Current.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrrad2Current.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIrrad2Current.Location = New System.Drawing.Point(72, 32)
        Me.txtIrrad2Current.Name = "txtIrrad2Current"
        Me.txtIrrad2Current.ReadOnly = True
        Me.txtIrrad2Current.Size = New System.Drawing.Size(72, 22)
        Me.txtIrrad2Current.TabIndex = 1
        Me.txtIrrad2Current.TabStop = False
        Me.txtIrrad2Current.Text = "txtIrrad2Current"
        Me.ToolTip1.SetToolTip(Me.txtIrrad2Current, "Current Irradiance 2")
        '
        'chkIrrad2Enabled
        '
        Me.chkIrrad2Enabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIrrad2Enabled.Location = New System.Drawing.Point(8, 0)
        Me.chkIrrad2Enabled.Name = "chkIrrad2Enabled"
        Me.chkIrrad2Enabled.Size = New System.Drawing.Size(136, 22)
        Me.chkIrrad2Enabled.TabIndex = 0
        Me.chkIrrad2Enabled.Text = "Irrad 2 Range"
        Me.chkIrrad2Enabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkIrrad2Enabled, "Check to enable Irradiance 2 limits.")
        '
        'pnlIrrad1
        '
        Me.pnlIrrad1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlIrrad1.Controls.Add(Me.nudIrrad1Min)
        Me.pnlIrrad1.Controls.Add(Me.nudIrrad1Max)
        Me.pnlIrrad1.Controls.Add(Me.txtIrrad1Current)
        Me.pnlIrrad1.Controls.Add(Me.Label7)
        Me.pnlIrrad1.Controls.Add(Me.Label5)
        Me.pnlIrrad1.Controls.Add(Me.Label6)
        Me.pnlIrrad1.Controls.Add(Me.chkIrrad1Enabled)
        Me.pnlIrrad1.Location = New System.Drawing.Point(8, 24)
        Me.pnlIrrad1.Name = "pnlIrrad1"
        Me.pnlIrrad1.Size = New System.Drawing.Size(160, 112)
        Me.pnlIrrad1.TabIndex = 0
        '
        'nudIrrad1Min
        '
        Me.nudIrrad1Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudIrrad1Min.Location = New System.Drawing.Point(72, 80)
        Me.nudIrrad1Min.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudIrrad1Min.Name = "nudIrrad1Min"
        Me.nudIrrad1Min.Size = New System.Drawing.Size(72, 22)
        Me.nudIrrad1Min.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.nudIrrad1Min, "Minimum Irradiance 1 limit.")
        '
        'nudIrrad1Max
        '
        Me.nudIrrad1Max.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudIrrad1Max.Location = New System.Drawing.Point(72, 56)
        Me.nudIrrad1Max.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudIrrad1Max.Name = "nudIrrad1Max"
        Me.nudIrrad1Max.Size = New System.Drawing.Size(72, 22)
        Me.nudIrrad1Max.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.nudIrrad1Max, "Maximum Irradiance 1 limit.")
        '
        'txtIrrad1Current
        '
        Me.txtIrrad1Current.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrrad1Current.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIrrad1Current.Location = New System.Drawing.Point(72, 32)
        Me.txtIrrad1Current.Name = "txtIrrad1Current"
        Me.txtIrrad1Current.ReadOnly = True
        Me.txtIrrad1Current.Size = New System.Drawing.Size(72, 22)
        Me.txtIrrad1Current.TabIndex = 1
        Me.txtIrrad1Current.TabStop = False
        Me.txtIrrad1Current.Text = "txtIrrad1Current"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 22)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Min"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 22)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Max"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 22)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Current"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkIrrad1Enabled
        '
        Me.chkIrrad1Enabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIrrad1Enabled.Location = New System.Drawing.Point(8, 0)
        Me.chkIrrad1Enabled.Name = "chkIrrad1Enabled"
        Me.chkIrrad1Enabled.Size = New System.Drawing.Size(136, 22)
        Me.chkIrrad1Enabled.TabIndex = 0
        Me.chkIrrad1Enabled.Text = "Irrad 1 Range"
        Me.chkIrrad1Enabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkIrrad1Enabled, "Check to enable Irradiance 1 limits.")
        '
        'pnlTime
        '
        Me.pnlTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTime.Controls.Add(Me.dtpStop)
        Me.pnlTime.Controls.Add(Me.dtpStart)
        Me.pnlTime.Controls.Add(Me.Label3)
        Me.pnlTime.Controls.Add(Me.Label4)
        Me.pnlTime.Controls.Add(Me.chkTimeEnabled)
        Me.pnlTime.Location = New System.Drawing.Point(344, 24)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(160, 112)
        Me.pnlTime.TabIndex = 4
        '
        'dtpStop
        '
        Me.dtpStop.CustomFormat = "HH:mm:ss"
        Me.dtpStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStop.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStop.Location = New System.Drawing.Point(48, 72)
        Me.dtpStop.Name = "dtpStop"
        Me.dtpStop.ShowUpDown = True
        Me.dtpStop.Size = New System.Drawing.Size(80, 22)
        Me.dtpStop.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpStop, "Time window stop time")
        '
        'dtpStart
        '
        Me.dtpStart.CustomFormat = "HH:mm:ss"
        Me.dtpStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(48, 40)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.ShowUpDown = True
        Me.dtpStart.Size = New System.Drawing.Size(80, 22)
        Me.dtpStart.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpStart, "Time window start time.")
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 22)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Stop"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 22)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Start"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkTimeEnabled
        '
        Me.chkTimeEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTimeEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkTimeEnabled.Name = "chkTimeEnabled"
        Me.chkTimeEnabled.Size = New System.Drawing.Size(112, 22)
        Me.chkTimeEnabled.TabIndex = 0
        Me.chkTimeEnabled.Text = "Time Range"
        Me.chkTimeEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkTimeEnabled, "Check to enable Time of Day limits.")
        '
        'pnlCount
        '
        Me.pnlCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCount.Controls.Add(Me.txtCount)
        Me.pnlCount.Controls.Add(Me.nudCountMax)
        Me.pnlCount.Controls.Add(Me.Label1)
        Me.pnlCount.Controls.Add(Me.chkCountEnabled)
        Me.pnlCount.Controls.Add(Me.Label29)
        Me.pnlCount.Controls.Add(Me.butResetCount)
        Me.pnlCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCount.Location = New System.Drawing.Point(344, 144)
        Me.pnlCount.Name = "pnlCount"
        Me.pnlCount.Size = New System.Drawing.Size(160, 112)
        Me.pnlCount.TabIndex = 5
        '
        'txtCount
        '
        Me.txtCount.BackColor = System.Drawing.SystemColors.Window
        Me.txtCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCount.Location = New System.Drawing.Point(96, 40)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.ReadOnly = True
        Me.txtCount.Size = New System.Drawing.Size(56, 22)
        Me.txtCount.TabIndex = 15
        Me.txtCount.TabStop = False
        Me.txtCount.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtCount, "Number of IV curves taken with Auto-Curves.")
        '
        'nudCountMax
        '
        Me.nudCountMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudCountMax.Location = New System.Drawing.Point(96, 80)
        Me.nudCountMax.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudCountMax.Name = "nudCountMax"
        Me.nudCountMax.Size = New System.Drawing.Size(56, 22)
        Me.nudCountMax.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.nudCountMax, "Maximum number of curves that will be taken.")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Maximum # of Curves"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkCountEnabled
        '
        Me.chkCountEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCountEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkCountEnabled.Name = "chkCountEnabled"
        Me.chkCountEnabled.Size = New System.Drawing.Size(80, 22)
        Me.chkCountEnabled.TabIndex = 0
        Me.chkCountEnabled.Text = "Count"
        Me.chkCountEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkCountEnabled, "Check to enable limit on the maximum number of curves to take.")
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(16, 40)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 22)
        Me.Label29.TabIndex = 14
        Me.Label29.Text = "Curve Count"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butResetCount
        '
        Me.butResetCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butResetCount.Location = New System.Drawing.Point(102, 6)
        Me.butResetCount.Name = "butResetCount"
        Me.butResetCount.Size = New System.Drawing.Size(48, 20)
        Me.butResetCount.TabIndex = 1
        Me.butResetCount.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me.butResetCount, "Reset curve count")
        '
        'butClose
        '
        Me.butClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butClose.Location = New System.Drawing.Point(437, 121)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.TabIndex = 4
        Me.butClose.Text = "Done"
        Me.ToolTip1.SetToolTip(Me.butClose, "Disable auto-curves and close window.")
        '
        'grpNextTime
        '
        Me.grpNextTime.Controls.Add(Me.Label26)
        Me.grpNextTime.Controls.Add(Me.dtpDelay)
        Me.grpNextTime.Controls.Add(Me.txtNextCurve)
        Me.grpNextTime.Controls.Add(Me.Label28)
        Me.grpNextTime.Controls.Add(Me.txtTime)
        Me.grpNextTime.Controls.Add(Me.Label27)
        Me.grpNextTime.Location = New System.Drawing.Point(6, 72)
        Me.grpNextTime.Name = "grpNextTime"
        Me.grpNextTime.Size = New System.Drawing.Size(512, 42)
        Me.grpNextTime.TabIndex = 4
        Me.grpNextTime.TabStop = False
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(362, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 22)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "Delay"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label26, "Minimum Time Between Curves")
        '
        'dtpDelay
        '
        Me.dtpDelay.CustomFormat = "HH:mm:ss"
        Me.dtpDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDelay.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelay.Location = New System.Drawing.Point(416, 12)
        Me.dtpDelay.Name = "dtpDelay"
        Me.dtpDelay.ShowUpDown = True
        Me.dtpDelay.Size = New System.Drawing.Size(80, 22)
        Me.dtpDelay.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.dtpDelay, "Minimum time between IV curves.")
        '
        'txtNextCurve
        '
        Me.txtNextCurve.BackColor = System.Drawing.SystemColors.Window
        Me.txtNextCurve.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNextCurve.Location = New System.Drawing.Point(256, 12)
        Me.txtNextCurve.Name = "txtNextCurve"
        Me.txtNextCurve.ReadOnly = True
        Me.txtNextCurve.Size = New System.Drawing.Size(72, 22)
        Me.txtNextCurve.TabIndex = 13
        Me.txtNextCurve.TabStop = False
        Me.txtNextCurve.Text = "txtNextCurve"
        Me.ToolTip1.SetToolTip(Me.txtNextCurve, "Time next curve will be taken if all enabled limits are met.")
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(202, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(48, 22)
        Me.Label28.TabIndex = 12
        Me.Label28.Text = "Next"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTime
        '
        Me.txtTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.Location = New System.Drawing.Point(94, 12)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Size = New System.Drawing.Size(72, 22)
        Me.txtTime.TabIndex = 11
        Me.txtTime.TabStop = False
        Me.txtTime.Text = "txtTime"
        Me.ToolTip1.SetToolTip(Me.txtTime, "Current time")
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(5, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 22)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "Current Time"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpEnable
        '
        Me.grpEnable.Controls.Add(Me.radDisable)
        Me.grpEnable.Controls.Add(Me.radEnabled)
        Me.grpEnable.Controls.Add(Me.lblIndicator)
        Me.grpEnable.Location = New System.Drawing.Point(6, 0)
        Me.grpEnable.Name = "grpEnable"
        Me.grpEnable.Size = New System.Drawing.Size(512, 40)
        Me.grpEnable.TabIndex = 0
        Me.grpEnable.TabStop = False
        '
        'radDisable
        '
        Me.radDisable.Checked = True
        Me.radDisable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radDisable.Location = New System.Drawing.Point(74, 10)
        Me.radDisable.Name = "radDisable"
        Me.radDisable.Size = New System.Drawing.Size(72, 24)
        Me.radDisable.TabIndex = 6
        Me.radDisable.TabStop = True
        Me.radDisable.Text = "Off"
        Me.ToolTip1.SetToolTip(Me.radDisable, "Disable taking IV curves automatically.")
        '
        'radEnabled
        '
        Me.radEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radEnabled.Location = New System.Drawing.Point(6, 10)
        Me.radEnabled.Name = "radEnabled"
        Me.radEnabled.Size = New System.Drawing.Size(80, 24)
        Me.radEnabled.TabIndex = 5
        Me.radEnabled.Text = "On"
        Me.ToolTip1.SetToolTip(Me.radEnabled, "Enable taking IV curves automatically.")
        '
        'lblIndicator
        '
        Me.lblIndicator.BackColor = System.Drawing.Color.SaddleBrown
        Me.lblIndicator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndicator.ForeColor = System.Drawing.Color.White
        Me.lblIndicator.Location = New System.Drawing.Point(152, 10)
        Me.lblIndicator.Name = "lblIndicator"
        Me.lblIndicator.Size = New System.Drawing.Size(208, 26)
        Me.lblIndicator.TabIndex = 10
        Me.lblIndicator.Text = "TRACER OFFLINE"
        Me.lblIndicator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblIndicator, "Tracer is off or not connected.")
        Me.lblIndicator.Visible = False
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.Location = New System.Drawing.Point(6, 46)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(336, 26)
        Me.txtStatus.TabIndex = 6
        Me.txtStatus.TabStop = False
        Me.txtStatus.Text = "txtStatus"
        Me.ToolTip1.SetToolTip(Me.txtStatus, "Displays status of auto-curves.")
        '
        'butLastCurve
        '
        Me.butLastCurve.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butLastCurve.Enabled = False
        Me.butLastCurve.Location = New System.Drawing.Point(88, 121)
        Me.butLastCurve.Name = "butLastCurve"
        Me.butLastCurve.Size = New System.Drawing.Size(75, 23)
        Me.butLastCurve.TabIndex = 1
        Me.butLastCurve.Text = "Last Curve"
        Me.ToolTip1.SetToolTip(Me.butLastCurve, "Display last IV curve taken by auto-curves.")
        '
        'butSettings
        '
        Me.butSettings.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butSettings.Location = New System.Drawing.Point(169, 121)
        Me.butSettings.Name = "butSettings"
        Me.butSettings.Size = New System.Drawing.Size(75, 23)
        Me.butSettings.TabIndex = 2
        Me.butSettings.Text = "Settings"
        Me.ToolTip1.SetToolTip(Me.butSettings, "Open Auto-Fill setup dialog.")
        '
        'butTakeCurve
        '
        Me.butTakeCurve.Location = New System.Drawing.Point(250, 121)
        Me.butTakeCurve.Name = "butTakeCurve"
        Me.butTakeCurve.Size = New System.Drawing.Size(80, 24)
        Me.butTakeCurve.TabIndex = 3
        Me.butTakeCurve.Text = "Take Curve"
        Me.ToolTip1.SetToolTip(Me.butTakeCurve, "Take an IV curve now.")
        '
        'butToggleView
        '
        Me.butToggleView.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.butToggleView.Location = New System.Drawing.Point(7, 120)
        Me.butToggleView.Name = "butToggleView"
        Me.butToggleView.Size = New System.Drawing.Size(75, 23)
        Me.butToggleView.TabIndex = 38
        Me.butToggleView.Text = "Less"
        Me.ToolTip1.SetToolTip(Me.butToggleView, "Disable auto-curves and close window.")
        '
        'butHelp
        '
        Me.butHelp.Location = New System.Drawing.Point(348, 121)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(80, 24)
        Me.butHelp.TabIndex = 39
        Me.butHelp.Text = "Help"
        '
        'tmrUpdate
        '
        Me.tmrUpdate.Enabled = True
        Me.tmrUpdate.Interval = 1000
        '
        'pBarProgress
        '
        Me.pBarProgress.BackColor = System.Drawing.SystemColors.Window
        Me.pBarProgress.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.pBarProgress.Location = New System.Drawing.Point(348, 47)
        Me.pBarProgress.Name = "pBarProgress"
        Me.pBarProgress.Size = New System.Drawing.Size(170, 23)
        Me.pBarProgress.TabIndex = 11
        Me.pBarProgress.Visible = False
        '
        'AutoCurveSetupForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(523, 418)
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.pBarProgress)
        Me.Controls.Add(Me.butToggleView)
        Me.Controls.Add(Me.butTakeCurve)
        Me.Controls.Add(Me.butSettings)
        Me.Controls.Add(Me.butLastCurve)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.grpEnable)
        Me.Controls.Add(Me.grpNextTime)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.grpTriggers)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AutoCurveSetupForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auto Curves"
        Me.grpTriggers.ResumeLayout(False)
        Me.pnlTemp2.ResumeLayout(False)
        Me.pnlTemp2.PerformLayout()
        CType(Me.nudTemp2Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTemp2Max, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTemp1.ResumeLayout(False)
        Me.pnlTemp1.PerformLayout()
        CType(Me.nudTemp1Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTemp1Max, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIrrad2.ResumeLayout(False)
        Me.pnlIrrad2.PerformLayout()
        CType(Me.nudIrrad2Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIrrad2Max, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIrrad1.ResumeLayout(False)
        Me.pnlIrrad1.PerformLayout()
        CType(Me.nudIrrad1Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIrrad1Max, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTime.ResumeLayout(False)
        Me.pnlCount.ResumeLayout(False)
        Me.pnlCount.PerformLayout()
        CType(Me.nudCountMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNextTime.ResumeLayout(False)
        Me.grpNextTime.PerformLayout()
        Me.grpEnable.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
