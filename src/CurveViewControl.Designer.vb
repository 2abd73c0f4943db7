Partial Class CurveViewControl
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CurveViewControl))
        Me.txtPower = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtVpeak = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtIpeak = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFillFactor = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtVoc = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtIsc = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSite = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSubsys = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtModule = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtMisc = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtIrrad1 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtIrrad2 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtTemp1 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtTemp2 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butCloseTab = New System.Windows.Forms.Button
        Me.catCatSel = New IVPC3.CategoryComboBox
        Me.txtNormData = New System.Windows.Forms.TextBox
        Me.chkShowOriginal = New System.Windows.Forms.CheckBox
        Me.pnlGraphText = New System.Windows.Forms.Panel
        Me.pbarProgress = New System.Windows.Forms.ProgressBar
        Me.lblGraphText = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlNormInfo = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.butHelp = New System.Windows.Forms.Button
        Me.pnlGraphText.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNormInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPower
        '
        Me.txtPower.BackColor = System.Drawing.SystemColors.Window
        Me.txtPower.Location = New System.Drawing.Point(104, 8)
        Me.txtPower.Name = "txtPower"
        Me.txtPower.ReadOnly = True
        Me.txtPower.Size = New System.Drawing.Size(64, 20)
        Me.txtPower.TabIndex = 1
        Me.txtPower.TabStop = False
        Me.txtPower.Text = "50,000.0"
        Me.txtPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPower, "Peak Power of IV Curve in Watts")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Peak Power (W)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Vpeak (V)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtVpeak
        '
        Me.txtVpeak.BackColor = System.Drawing.SystemColors.Window
        Me.txtVpeak.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVpeak.Location = New System.Drawing.Point(104, 32)
        Me.txtVpeak.Name = "txtVpeak"
        Me.txtVpeak.ReadOnly = True
        Me.txtVpeak.Size = New System.Drawing.Size(64, 20)
        Me.txtVpeak.TabIndex = 3
        Me.txtVpeak.TabStop = False
        Me.txtVpeak.Text = "120.123"
        Me.txtVpeak.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVpeak, "Voltage at Peak Power")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Ipeak (A)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtIpeak
        '
        Me.txtIpeak.BackColor = System.Drawing.SystemColors.Window
        Me.txtIpeak.Location = New System.Drawing.Point(104, 56)
        Me.txtIpeak.Name = "txtIpeak"
        Me.txtIpeak.ReadOnly = True
        Me.txtIpeak.Size = New System.Drawing.Size(64, 20)
        Me.txtIpeak.TabIndex = 5
        Me.txtIpeak.TabStop = False
        Me.txtIpeak.Text = "80.456"
        Me.txtIpeak.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIpeak, "Current at Peak Power")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(174, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Fill Factor (%)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtFillFactor
        '
        Me.txtFillFactor.BackColor = System.Drawing.SystemColors.Window
        Me.txtFillFactor.Location = New System.Drawing.Point(272, 8)
        Me.txtFillFactor.Name = "txtFillFactor"
        Me.txtFillFactor.ReadOnly = True
        Me.txtFillFactor.Size = New System.Drawing.Size(64, 20)
        Me.txtFillFactor.TabIndex = 7
        Me.txtFillFactor.TabStop = False
        Me.txtFillFactor.Text = "73.0%"
        Me.txtFillFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFillFactor, "IV Curve fill-factor")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(208, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Voc (V)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtVoc
        '
        Me.txtVoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtVoc.Location = New System.Drawing.Point(272, 32)
        Me.txtVoc.Name = "txtVoc"
        Me.txtVoc.ReadOnly = True
        Me.txtVoc.Size = New System.Drawing.Size(64, 20)
        Me.txtVoc.TabIndex = 9
        Me.txtVoc.TabStop = False
        Me.txtVoc.Text = "157.739"
        Me.txtVoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtVoc, "Open Circuit Voltage")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(216, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Isc (A)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtIsc
        '
        Me.txtIsc.BackColor = System.Drawing.SystemColors.Window
        Me.txtIsc.Location = New System.Drawing.Point(272, 56)
        Me.txtIsc.Name = "txtIsc"
        Me.txtIsc.ReadOnly = True
        Me.txtIsc.Size = New System.Drawing.Size(64, 20)
        Me.txtIsc.TabIndex = 11
        Me.txtIsc.TabStop = False
        Me.txtIsc.Text = "91.205"
        Me.txtIsc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIsc, "Short Circuit Current")
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(436, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 24)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Location = New System.Drawing.Point(540, 56)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(152, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "ACME CURVE 32"
        Me.ToolTip1.SetToolTip(Me.txtName, "IV Curve name")
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(433, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 24)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Site"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSite
        '
        Me.txtSite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSite.BackColor = System.Drawing.SystemColors.Window
        Me.txtSite.Location = New System.Drawing.Point(540, 80)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.Size = New System.Drawing.Size(152, 20)
        Me.txtSite.TabIndex = 2
        Me.txtSite.Text = "ACME CURVE 32"
        Me.ToolTip1.SetToolTip(Me.txtSite, "IV Curve site")
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(430, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 21)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Sub-System"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSubsys
        '
        Me.txtSubsys.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubsys.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubsys.Location = New System.Drawing.Point(540, 104)
        Me.txtSubsys.Name = "txtSubsys"
        Me.txtSubsys.Size = New System.Drawing.Size(152, 20)
        Me.txtSubsys.TabIndex = 3
        Me.txtSubsys.Text = "ACME CURVE 32"
        Me.ToolTip1.SetToolTip(Me.txtSubsys, "IV Curve sub-system")
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(436, 126)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 22)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Module"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtModule
        '
        Me.txtModule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtModule.BackColor = System.Drawing.SystemColors.Window
        Me.txtModule.Location = New System.Drawing.Point(540, 128)
        Me.txtModule.Name = "txtModule"
        Me.txtModule.Size = New System.Drawing.Size(152, 20)
        Me.txtModule.TabIndex = 4
        Me.txtModule.Text = "ACME CURVE 32"
        Me.ToolTip1.SetToolTip(Me.txtModule, "IV Curve module")
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(439, 150)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 22)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Misc"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMisc
        '
        Me.txtMisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMisc.BackColor = System.Drawing.SystemColors.Window
        Me.txtMisc.Location = New System.Drawing.Point(540, 152)
        Me.txtMisc.Name = "txtMisc"
        Me.txtMisc.Size = New System.Drawing.Size(152, 20)
        Me.txtMisc.TabIndex = 5
        Me.txtMisc.Text = "ACME CURVE 32"
        Me.ToolTip1.SetToolTip(Me.txtMisc, "IV Curve miscellaneous information.")
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(483, 192)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(114, 21)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Irrad. #1 (W/m2)"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIrrad1
        '
        Me.txtIrrad1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIrrad1.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrrad1.Location = New System.Drawing.Point(600, 192)
        Me.txtIrrad1.Name = "txtIrrad1"
        Me.txtIrrad1.Size = New System.Drawing.Size(70, 20)
        Me.txtIrrad1.TabIndex = 6
        Me.txtIrrad1.Text = "1,025"
        Me.txtIrrad1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIrrad1, "Double-click for details.")
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(480, 214)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(117, 22)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Irrad. #2 (W/m2)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIrrad2
        '
        Me.txtIrrad2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIrrad2.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrrad2.Location = New System.Drawing.Point(600, 216)
        Me.txtIrrad2.Name = "txtIrrad2"
        Me.txtIrrad2.Size = New System.Drawing.Size(70, 20)
        Me.txtIrrad2.TabIndex = 7
        Me.txtIrrad2.Text = "1,025"
        Me.txtIrrad2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIrrad2, "Double-click for details.")
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(477, 247)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 21)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Temp. #1 (C)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTemp1
        '
        Me.txtTemp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTemp1.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemp1.Location = New System.Drawing.Point(600, 248)
        Me.txtTemp1.Name = "txtTemp1"
        Me.txtTemp1.Size = New System.Drawing.Size(70, 20)
        Me.txtTemp1.TabIndex = 8
        Me.txtTemp1.Text = "43.2"
        Me.txtTemp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTemp1, "Double-click for details.")
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.Location = New System.Drawing.Point(477, 268)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 22)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Temp. #2 (C)"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTemp2
        '
        Me.txtTemp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTemp2.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemp2.Location = New System.Drawing.Point(600, 272)
        Me.txtTemp2.Name = "txtTemp2"
        Me.txtTemp2.Size = New System.Drawing.Size(70, 20)
        Me.txtTemp2.TabIndex = 9
        Me.txtTemp2.Text = "43.2"
        Me.txtTemp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTemp2, "Double-click for details.")
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Location = New System.Drawing.Point(471, 344)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(129, 22)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "Date:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDate
        '
        Me.txtDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtDate.Location = New System.Drawing.Point(600, 344)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(92, 20)
        Me.txtDate.TabIndex = 31
        Me.txtDate.TabStop = False
        Me.txtDate.Text = "12/15/2002"
        Me.ToolTip1.SetToolTip(Me.txtDate, "Date IV curve was taken.")
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(480, 312)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 22)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "Time:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTime
        '
        Me.txtTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtTime.Location = New System.Drawing.Point(600, 312)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Size = New System.Drawing.Size(92, 20)
        Me.txtTime.TabIndex = 33
        Me.txtTime.TabStop = False
        Me.txtTime.Text = "11:23:34"
        Me.ToolTip1.SetToolTip(Me.txtTime, "Time of day IV curve was taken.")
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotes.Location = New System.Drawing.Point(434, 376)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(258, 88)
        Me.txtNotes.TabIndex = 10
        Me.txtNotes.Text = "Notes Go Here"
        Me.ToolTip1.SetToolTip(Me.txtNotes, "Enter any comments or notes here.")
        '
        'butCloseTab
        '
        Me.butCloseTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCloseTab.BackColor = System.Drawing.SystemColors.Control
        Me.butCloseTab.BackgroundImage = My.Resources.Resources.StopButton
        Me.butCloseTab.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butCloseTab.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.butCloseTab.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.butCloseTab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butCloseTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCloseTab.ForeColor = System.Drawing.Color.White
        Me.butCloseTab.ImageIndex = 0
        Me.butCloseTab.Location = New System.Drawing.Point(676, 6)
        Me.butCloseTab.Name = "butCloseTab"
        Me.butCloseTab.Size = New System.Drawing.Size(16, 16)
        Me.butCloseTab.TabIndex = 12
        Me.butCloseTab.TabStop = False
        Me.ToolTip1.SetToolTip(Me.butCloseTab, "Close this Curve Tab")
        Me.butCloseTab.UseVisualStyleBackColor = False
        '
        'catCatSel
        '
        Me.catCatSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.catCatSel.CatList = Nothing
        Me.catCatSel.DisplayMember = "CatName"
        Me.catCatSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.catCatSel.Location = New System.Drawing.Point(540, 32)
        Me.catCatSel.Name = "catCatSel"
        Me.catCatSel.SelectedCatNum = -1
        Me.catCatSel.ShowAll = True
        Me.catCatSel.Size = New System.Drawing.Size(152, 21)
        Me.catCatSel.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.catCatSel, "IV Curve category")
        Me.catCatSel.ValueMember = "CatNum"
        '
        'txtNormData
        '
        Me.txtNormData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNormData.BackColor = System.Drawing.SystemColors.Window
        Me.txtNormData.Location = New System.Drawing.Point(0, 23)
        Me.txtNormData.Multiline = True
        Me.txtNormData.Name = "txtNormData"
        Me.txtNormData.ReadOnly = True
        Me.txtNormData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNormData.Size = New System.Drawing.Size(258, 32)
        Me.txtNormData.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.txtNormData, "Detailed normalization information.")
        '
        'chkShowOriginal
        '
        Me.chkShowOriginal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowOriginal.BackColor = System.Drawing.SystemColors.Window
        Me.chkShowOriginal.Location = New System.Drawing.Point(24, 488)
        Me.chkShowOriginal.Name = "chkShowOriginal"
        Me.chkShowOriginal.Size = New System.Drawing.Size(228, 24)
        Me.chkShowOriginal.TabIndex = 13
        Me.chkShowOriginal.Text = "Include plot of original source IV curve."
        Me.chkShowOriginal.UseVisualStyleBackColor = False
        '
        'pnlGraphText
        '
        Me.pnlGraphText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGraphText.BackColor = System.Drawing.SystemColors.Window
        Me.pnlGraphText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlGraphText.Controls.Add(Me.pbarProgress)
        Me.pnlGraphText.Controls.Add(Me.lblGraphText)
        Me.pnlGraphText.Location = New System.Drawing.Point(0, 88)
        Me.pnlGraphText.Name = "pnlGraphText"
        Me.pnlGraphText.Size = New System.Drawing.Size(428, 437)
        Me.pnlGraphText.TabIndex = 52
        '
        'pbarProgress
        '
        Me.pbarProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbarProgress.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.pbarProgress.Location = New System.Drawing.Point(22, 222)
        Me.pbarProgress.Name = "pbarProgress"
        Me.pbarProgress.Size = New System.Drawing.Size(378, 35)
        Me.pbarProgress.TabIndex = 2
        '
        'lblGraphText
        '
        Me.lblGraphText.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGraphText.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGraphText.Location = New System.Drawing.Point(32, 192)
        Me.lblGraphText.Name = "lblGraphText"
        Me.lblGraphText.Size = New System.Drawing.Size(360, 40)
        Me.lblGraphText.TabIndex = 0
        Me.lblGraphText.Text = "Label18"
        Me.lblGraphText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.Location = New System.Drawing.Point(434, 359)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(94, 17)
        Me.Label18.TabIndex = 54
        Me.Label18.Text = "Notes:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(520, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 55
        Me.PictureBox1.TabStop = False
        '
        'pnlNormInfo
        '
        Me.pnlNormInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNormInfo.Controls.Add(Me.Label19)
        Me.pnlNormInfo.Controls.Add(Me.txtNormData)
        Me.pnlNormInfo.Location = New System.Drawing.Point(434, 470)
        Me.pnlNormInfo.Name = "pnlNormInfo"
        Me.pnlNormInfo.Size = New System.Drawing.Size(258, 55)
        Me.pnlNormInfo.TabIndex = 57
        Me.pnlNormInfo.Visible = False
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(189, 20)
        Me.Label19.TabIndex = 57
        Me.Label19.Text = "Normalization Information:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'butHelp
        '
        Me.butHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butHelp.Location = New System.Drawing.Point(600, 3)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(70, 23)
        Me.butHelp.TabIndex = 58
        Me.butHelp.Text = "Help"
        Me.butHelp.UseVisualStyleBackColor = True
        '
        'CurveViewControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.pnlNormInfo)
        Me.Controls.Add(Me.chkShowOriginal)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.catCatSel)
        Me.Controls.Add(Me.pnlGraphText)
        Me.Controls.Add(Me.butCloseTab)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtTemp2)
        Me.Controls.Add(Me.txtTemp1)
        Me.Controls.Add(Me.txtIrrad2)
        Me.Controls.Add(Me.txtIrrad1)
        Me.Controls.Add(Me.txtMisc)
        Me.Controls.Add(Me.txtModule)
        Me.Controls.Add(Me.txtSubsys)
        Me.Controls.Add(Me.txtSite)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtIsc)
        Me.Controls.Add(Me.txtVoc)
        Me.Controls.Add(Me.txtFillFactor)
        Me.Controls.Add(Me.txtIpeak)
        Me.Controls.Add(Me.txtVpeak)
        Me.Controls.Add(Me.txtPower)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "CurveViewControl"
        Me.Size = New System.Drawing.Size(700, 528)
        Me.pnlGraphText.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNormInfo.ResumeLayout(False)
        Me.pnlNormInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtPower As System.Windows.Forms.TextBox
    Friend WithEvents txtVpeak As System.Windows.Forms.TextBox
    Friend WithEvents txtIpeak As System.Windows.Forms.TextBox
    Friend WithEvents txtFillFactor As System.Windows.Forms.TextBox
    Friend WithEvents txtVoc As System.Windows.Forms.TextBox
    Friend WithEvents txtSubsys As System.Windows.Forms.TextBox
    Friend WithEvents txtModule As System.Windows.Forms.TextBox
    Friend WithEvents txtMisc As System.Windows.Forms.TextBox
    Friend WithEvents txtIrrad1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTemp1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTemp2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtIsc As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtSite As System.Windows.Forms.TextBox
    Friend WithEvents txtIrrad2 As System.Windows.Forms.TextBox
    Protected WithEvents txtNotes As System.Windows.Forms.TextBox
    Protected WithEvents butCloseTab As System.Windows.Forms.Button
    Friend WithEvents lblGraphText As System.Windows.Forms.Label
    Protected WithEvents pnlGraphText As System.Windows.Forms.Panel
    Friend WithEvents catCatSel As CategoryComboBox
    Friend WithEvents chkShowOriginal As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Protected WithEvents txtNormData As System.Windows.Forms.TextBox
    Friend WithEvents pnlNormInfo As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Protected Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents pbarProgress As System.Windows.Forms.ProgressBar

End Class
