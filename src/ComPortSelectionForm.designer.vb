<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComPortSelectionForm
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
    Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butTest As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents radUsbPort As System.Windows.Forms.RadioButton
    Friend WithEvents radComPort As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butFindTracer As System.Windows.Forms.Button
    Friend WithEvents cbPort As System.Windows.Forms.ComboBox
    Friend WithEvents grpComPort As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' NOTE: The following procedure is required by the Windows Form Designer
    ''' It can be modified using the Windows Form Designer.  
    ''' Do not modify it using the code editor.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butTest = New System.Windows.Forms.Button
        Me.butCancel = New System.Windows.Forms.Button
        Me.butFindTracer = New System.Windows.Forms.Button
        Me.cbPort = New System.Windows.Forms.ComboBox
        Me.butOK = New System.Windows.Forms.Button
        Me.radUsbPort = New System.Windows.Forms.RadioButton
        Me.radComPort = New System.Windows.Forms.RadioButton
        Me.butHelp = New System.Windows.Forms.Button
        Me.grpComPort = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpComPort.SuspendLayout()
        Me.SuspendLayout()
        '
        'butTest
        '
        Me.butTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butTest.Location = New System.Drawing.Point(20, 96)
        Me.butTest.Name = "butTest"
        Me.butTest.Size = New System.Drawing.Size(100, 24)
        Me.butTest.TabIndex = 2
        Me.butTest.Text = "Test Connection"
        Me.ToolTip1.SetToolTip(Me.butTest, "Check Tracer on selected  port. Tracer must be connected and turned on.")
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(268, 96)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 24)
        Me.butCancel.TabIndex = 3
        Me.butCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.butCancel, "Close this form without saving changes.")
        '
        'butFindTracer
        '
        Me.butFindTracer.Location = New System.Drawing.Point(180, 28)
        Me.butFindTracer.Name = "butFindTracer"
        Me.butFindTracer.Size = New System.Drawing.Size(75, 23)
        Me.butFindTracer.TabIndex = 11
        Me.butFindTracer.Text = "Find Tracer"
        Me.ToolTip1.SetToolTip(Me.butFindTracer, "Scan system COM ports to find which one has Tracer connected. Tracer must be conn" & _
                "ected and turned on.")
        '
        'cbPort
        '
        Me.cbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPort.ItemHeight = 13
        Me.cbPort.Items.AddRange(New Object() {"COM 1", "COM 2", "COM 3", "COM 4", "COM 5", "COM 6", "COM 7", "COM 8", "COM 9", "COM 10", "COM 11", "COM 12", "COM 13", "COM 14", "COM 15"})
        Me.cbPort.Location = New System.Drawing.Point(67, 28)
        Me.cbPort.Name = "cbPort"
        Me.cbPort.Size = New System.Drawing.Size(75, 21)
        Me.cbPort.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cbPort, "Select COM port.")
        '
        'butOK
        '
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butOK.Location = New System.Drawing.Point(349, 96)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(75, 24)
        Me.butOK.TabIndex = 4
        Me.butOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.butOK, "Save changes and close form.")
        '
        'radUsbPort
        '
        Me.radUsbPort.Location = New System.Drawing.Point(18, 26)
        Me.radUsbPort.Name = "radUsbPort"
        Me.radUsbPort.Size = New System.Drawing.Size(87, 21)
        Me.radUsbPort.TabIndex = 10
        Me.radUsbPort.Text = "USB Port"
        Me.ToolTip1.SetToolTip(Me.radUsbPort, "Select if using USB port to conenct IV Tracer.")
        '
        'radComPort
        '
        Me.radComPort.Location = New System.Drawing.Point(18, 55)
        Me.radComPort.Name = "radComPort"
        Me.radComPort.Size = New System.Drawing.Size(120, 20)
        Me.radComPort.TabIndex = 11
        Me.radComPort.Text = "Serial COM Port"
        Me.ToolTip1.SetToolTip(Me.radComPort, "Select if using RS-232 serial COM port to connect IV Tracer.")
        '
        'butHelp
        '
        Me.butHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butHelp.Location = New System.Drawing.Point(187, 96)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(75, 24)
        Me.butHelp.TabIndex = 13
        Me.butHelp.Text = "Help"
        '
        'grpComPort
        '
        Me.grpComPort.Controls.Add(Me.Label1)
        Me.grpComPort.Controls.Add(Me.butFindTracer)
        Me.grpComPort.Controls.Add(Me.cbPort)
        Me.grpComPort.Location = New System.Drawing.Point(144, 14)
        Me.grpComPort.Name = "grpComPort"
        Me.grpComPort.Size = New System.Drawing.Size(280, 70)
        Me.grpComPort.TabIndex = 12
        Me.grpComPort.TabStop = False
        Me.grpComPort.Text = "COM Port"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 23)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Port"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComPortSelectionForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(438, 129)
        Me.Controls.Add(Me.butHelp)
        Me.Controls.Add(Me.grpComPort)
        Me.Controls.Add(Me.radComPort)
        Me.Controls.Add(Me.radUsbPort)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butTest)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ComPortSelectionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Communication Port"
        Me.grpComPort.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents butCancel As System.Windows.Forms.Button

End Class
