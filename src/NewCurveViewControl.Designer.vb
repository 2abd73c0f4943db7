Imports System.Windows.Forms

Partial Class NewCurveViewControl
    Inherits IVPC3.CurveViewControl

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            m_CurveController = Nothing
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox

    Friend WithEvents radIlow As System.Windows.Forms.RadioButton
    Friend WithEvents radIhigh As System.Windows.Forms.RadioButton

    Friend WithEvents txtIhigh As System.Windows.Forms.TextBox
    Friend WithEvents txtIlow As System.Windows.Forms.TextBox
    Friend WithEvents txtVlow As System.Windows.Forms.TextBox
    Friend WithEvents txtVhigh As System.Windows.Forms.TextBox
    Friend WithEvents butTakeCurve As System.Windows.Forms.Button
    Friend WithEvents gbxIrange As System.Windows.Forms.GroupBox
    Friend WithEvents gbxVrange As System.Windows.Forms.GroupBox
    Friend WithEvents gbxVersion As System.Windows.Forms.GroupBox

    Friend WithEvents chkTemp2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTemp1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIrrad2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIrrad1 As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressTimer As System.Windows.Forms.Timer
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents butReset As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gbxIrange = New System.Windows.Forms.GroupBox
        Me.radIlow = New System.Windows.Forms.RadioButton
        Me.radIhigh = New System.Windows.Forms.RadioButton
        Me.txtIhigh = New System.Windows.Forms.TextBox
        Me.txtIlow = New System.Windows.Forms.TextBox
        Me.gbxVrange = New System.Windows.Forms.GroupBox
        Me.txtVlow = New System.Windows.Forms.TextBox
        Me.txtVhigh = New System.Windows.Forms.TextBox
        Me.gbxVersion = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.butTakeCurve = New System.Windows.Forms.Button
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkTemp2 = New System.Windows.Forms.CheckBox
        Me.chkTemp1 = New System.Windows.Forms.CheckBox
        Me.chkIrrad2 = New System.Windows.Forms.CheckBox
        Me.chkIrrad1 = New System.Windows.Forms.CheckBox
        Me.txtCount = New System.Windows.Forms.TextBox
        Me.butReset = New System.Windows.Forms.Button
        Me.ProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.gbxIrange.SuspendLayout()
        Me.gbxVrange.SuspendLayout()
        Me.gbxVersion.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNotes
        '
        Me.txtNotes.Size = New System.Drawing.Size(258, 64)
        '
        'butCloseTab
        '
        Me.butCloseTab.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.butCloseTab.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.butCloseTab.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ToolTip2.SetToolTip(Me.butCloseTab, "Save & Close this Curve Tab")
        '
        'pnlGraphText
        '
        Me.pnlGraphText.Size = New System.Drawing.Size(428, 362)
        '
        'gbxIrange
        '
        Me.gbxIrange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxIrange.Controls.Add(Me.radIlow)
        Me.gbxIrange.Controls.Add(Me.radIhigh)
        Me.gbxIrange.Controls.Add(Me.txtIhigh)
        Me.gbxIrange.Controls.Add(Me.txtIlow)
        Me.gbxIrange.Location = New System.Drawing.Point(296, 456)
        Me.gbxIrange.Name = "gbxIrange"
        Me.gbxIrange.Size = New System.Drawing.Size(160, 64)
        Me.gbxIrange.TabIndex = 43
        Me.gbxIrange.TabStop = False
        '
        'radIlow
        '
        Me.radIlow.Location = New System.Drawing.Point(128, 38)
        Me.radIlow.Name = "radIlow"
        Me.radIlow.Size = New System.Drawing.Size(16, 24)
        Me.radIlow.TabIndex = 1
        Me.radIlow.TabStop = True
        Me.ToolTip2.SetToolTip(Me.radIlow, "Select Low Current Range")
        '
        'radIhigh
        '
        Me.radIhigh.Location = New System.Drawing.Point(128, 9)
        Me.radIhigh.Name = "radIhigh"
        Me.radIhigh.Size = New System.Drawing.Size(21, 24)
        Me.radIhigh.TabIndex = 0
        Me.radIhigh.TabStop = True
        Me.ToolTip2.SetToolTip(Me.radIhigh, "Select High Current Range")
        '
        'txtIhigh
        '
        Me.txtIhigh.BackColor = System.Drawing.SystemColors.Window
        Me.txtIhigh.Location = New System.Drawing.Point(16, 10)
        Me.txtIhigh.Name = "txtIhigh"
        Me.txtIhigh.ReadOnly = True
        Me.txtIhigh.Size = New System.Drawing.Size(104, 20)
        Me.txtIhigh.TabIndex = 44
        Me.txtIhigh.TabStop = False
        Me.txtIhigh.Text = "txtIhigh"
        Me.ToolTip2.SetToolTip(Me.txtIhigh, "High Current Range")
        '
        'txtIlow
        '
        Me.txtIlow.BackColor = System.Drawing.SystemColors.Window
        Me.txtIlow.Location = New System.Drawing.Point(16, 36)
        Me.txtIlow.Name = "txtIlow"
        Me.txtIlow.ReadOnly = True
        Me.txtIlow.Size = New System.Drawing.Size(104, 20)
        Me.txtIlow.TabIndex = 43
        Me.txtIlow.TabStop = False
        Me.txtIlow.Text = "txtIlow"
        Me.ToolTip2.SetToolTip(Me.txtIlow, "Low Current Range")
        '
        'gbxVrange
        '
        Me.gbxVrange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxVrange.Controls.Add(Me.txtVlow)
        Me.gbxVrange.Controls.Add(Me.txtVhigh)
        Me.gbxVrange.Location = New System.Drawing.Point(154, 456)
        Me.gbxVrange.Name = "gbxVrange"
        Me.gbxVrange.Size = New System.Drawing.Size(136, 64)
        Me.gbxVrange.TabIndex = 44
        Me.gbxVrange.TabStop = False
        '
        'txtVlow
        '
        Me.txtVlow.BackColor = System.Drawing.SystemColors.Window
        Me.txtVlow.Location = New System.Drawing.Point(16, 36)
        Me.txtVlow.Name = "txtVlow"
        Me.txtVlow.ReadOnly = True
        Me.txtVlow.Size = New System.Drawing.Size(104, 20)
        Me.txtVlow.TabIndex = 41
        Me.txtVlow.TabStop = False
        Me.txtVlow.Text = "txtVlow"
        Me.ToolTip2.SetToolTip(Me.txtVlow, "Voltage Range of IV Tracer when set to V Low")
        '
        'txtVhigh
        '
        Me.txtVhigh.BackColor = System.Drawing.SystemColors.Window
        Me.txtVhigh.Location = New System.Drawing.Point(16, 10)
        Me.txtVhigh.Name = "txtVhigh"
        Me.txtVhigh.ReadOnly = True
        Me.txtVhigh.Size = New System.Drawing.Size(104, 20)
        Me.txtVhigh.TabIndex = 40
        Me.txtVhigh.TabStop = False
        Me.txtVhigh.Text = "txtVhigh"
        Me.ToolTip2.SetToolTip(Me.txtVhigh, "Voltage Range of IV Tracer when set to V High")
        '
        'gbxVersion
        '
        Me.gbxVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxVersion.Controls.Add(Me.Label20)
        Me.gbxVersion.Controls.Add(Me.txtVersion)
        Me.gbxVersion.Location = New System.Drawing.Point(8, 456)
        Me.gbxVersion.Name = "gbxVersion"
        Me.gbxVersion.Size = New System.Drawing.Size(140, 64)
        Me.gbxVersion.TabIndex = 46
        Me.gbxVersion.TabStop = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 16)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Firmware Version"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtVersion
        '
        Me.txtVersion.BackColor = System.Drawing.SystemColors.Window
        Me.txtVersion.Location = New System.Drawing.Point(6, 36)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Size = New System.Drawing.Size(128, 20)
        Me.txtVersion.TabIndex = 0
        Me.txtVersion.TabStop = False
        Me.txtVersion.Text = "txtVersion"
        Me.ToolTip2.SetToolTip(Me.txtVersion, "IV Curve Tracer Firmware Version")
        '
        'butTakeCurve
        '
        Me.butTakeCurve.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butTakeCurve.BackColor = System.Drawing.Color.Green
        Me.butTakeCurve.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTakeCurve.ForeColor = System.Drawing.Color.White
        Me.butTakeCurve.Location = New System.Drawing.Point(596, 480)
        Me.butTakeCurve.Name = "butTakeCurve"
        Me.butTakeCurve.Size = New System.Drawing.Size(100, 32)
        Me.butTakeCurve.TabIndex = 0
        Me.butTakeCurve.Text = "&Take Curve"
        Me.ToolTip2.SetToolTip(Me.butTakeCurve, "Press to immediately take IV Curve.")
        Me.butTakeCurve.UseVisualStyleBackColor = False
        '
        'chkTemp2
        '
        Me.chkTemp2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTemp2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkTemp2.Location = New System.Drawing.Point(680, 272)
        Me.chkTemp2.Name = "chkTemp2"
        Me.chkTemp2.Size = New System.Drawing.Size(20, 20)
        Me.chkTemp2.TabIndex = 55
        Me.ToolTip2.SetToolTip(Me.chkTemp2, "Auto Read Temp 2")
        '
        'chkTemp1
        '
        Me.chkTemp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTemp1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkTemp1.Location = New System.Drawing.Point(680, 248)
        Me.chkTemp1.Name = "chkTemp1"
        Me.chkTemp1.Size = New System.Drawing.Size(20, 20)
        Me.chkTemp1.TabIndex = 54
        Me.ToolTip2.SetToolTip(Me.chkTemp1, "Auto Read Temp 1")
        '
        'chkIrrad2
        '
        Me.chkIrrad2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIrrad2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkIrrad2.Location = New System.Drawing.Point(680, 216)
        Me.chkIrrad2.Name = "chkIrrad2"
        Me.chkIrrad2.Size = New System.Drawing.Size(20, 20)
        Me.chkIrrad2.TabIndex = 53
        Me.ToolTip2.SetToolTip(Me.chkIrrad2, "Auto Read Irrad 2")
        '
        'chkIrrad1
        '
        Me.chkIrrad1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIrrad1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkIrrad1.Location = New System.Drawing.Point(680, 192)
        Me.chkIrrad1.Name = "chkIrrad1"
        Me.chkIrrad1.Size = New System.Drawing.Size(20, 20)
        Me.chkIrrad1.TabIndex = 52
        Me.ToolTip2.SetToolTip(Me.chkIrrad1, "Auto Read Irrad 1")
        '
        'txtCount
        '
        Me.txtCount.BackColor = System.Drawing.SystemColors.Window
        Me.txtCount.Location = New System.Drawing.Point(8, 32)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.ReadOnly = True
        Me.txtCount.Size = New System.Drawing.Size(48, 20)
        Me.txtCount.TabIndex = 56
        Me.txtCount.TabStop = False
        Me.txtCount.Text = "0"
        Me.ToolTip2.SetToolTip(Me.txtCount, "New curve count")
        '
        'butReset
        '
        Me.butReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butReset.Location = New System.Drawing.Point(64, 32)
        Me.butReset.Name = "butReset"
        Me.butReset.Size = New System.Drawing.Size(56, 23)
        Me.butReset.TabIndex = 0
        Me.butReset.Text = "Reset"
        Me.ToolTip2.SetToolTip(Me.butReset, "Reset curve count")
        '
        'ProgressTimer
        '
        Me.ProgressTimer.Interval = 20
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtCount)
        Me.GroupBox1.Controls.Add(Me.butReset)
        Me.GroupBox1.Location = New System.Drawing.Point(462, 456)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(128, 64)
        Me.GroupBox1.TabIndex = 58
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "New Curve Count"
        '
        'NewCurveViewControl
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkTemp2)
        Me.Controls.Add(Me.chkTemp1)
        Me.Controls.Add(Me.chkIrrad2)
        Me.Controls.Add(Me.chkIrrad1)
        Me.Controls.Add(Me.butTakeCurve)
        Me.Controls.Add(Me.gbxVersion)
        Me.Controls.Add(Me.gbxVrange)
        Me.Controls.Add(Me.gbxIrange)
        Me.Dirty = False
        Me.Name = "NewCurveViewControl"
        Me.Controls.SetChildIndex(Me.butHelp, 0)
        Me.Controls.SetChildIndex(Me.pnlGraphText, 0)
        Me.Controls.SetChildIndex(Me.butCloseTab, 0)
        Me.Controls.SetChildIndex(Me.txtNotes, 0)
        Me.Controls.SetChildIndex(Me.gbxIrange, 0)
        Me.Controls.SetChildIndex(Me.gbxVrange, 0)
        Me.Controls.SetChildIndex(Me.gbxVersion, 0)
        Me.Controls.SetChildIndex(Me.butTakeCurve, 0)
        Me.Controls.SetChildIndex(Me.chkIrrad1, 0)
        Me.Controls.SetChildIndex(Me.chkIrrad2, 0)
        Me.Controls.SetChildIndex(Me.chkTemp1, 0)
        Me.Controls.SetChildIndex(Me.chkTemp2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.gbxIrange.ResumeLayout(False)
        Me.gbxIrange.PerformLayout()
        Me.gbxVrange.ResumeLayout(False)
        Me.gbxVrange.PerformLayout()
        Me.gbxVersion.ResumeLayout(False)
        Me.gbxVersion.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
