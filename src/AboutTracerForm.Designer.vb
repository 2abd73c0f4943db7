<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutTracerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtModelNumber = New System.Windows.Forms.TextBox
        Me.txtSerialNumber = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBuildDate = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtVhigh = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtVlow = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtIlow = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtIhigh = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSampleCard = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtFirmware = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtBatteryVoltage = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtScrCard = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAnalogCard = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Location = New System.Drawing.Point(393, 190)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(68, 22)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(28, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Model Number"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtModelNumber
        '
        Me.txtModelNumber.BackColor = System.Drawing.Color.White
        Me.txtModelNumber.Location = New System.Drawing.Point(132, 24)
        Me.txtModelNumber.Margin = New System.Windows.Forms.Padding(2)
        Me.txtModelNumber.Name = "txtModelNumber"
        Me.txtModelNumber.ReadOnly = True
        Me.txtModelNumber.Size = New System.Drawing.Size(84, 20)
        Me.txtModelNumber.TabIndex = 2
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.BackColor = System.Drawing.Color.White
        Me.txtSerialNumber.Location = New System.Drawing.Point(132, 48)
        Me.txtSerialNumber.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.ReadOnly = True
        Me.txtSerialNumber.Size = New System.Drawing.Size(84, 20)
        Me.txtSerialNumber.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(28, 48)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "SerialNumber"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBuildDate
        '
        Me.txtBuildDate.BackColor = System.Drawing.Color.White
        Me.txtBuildDate.Location = New System.Drawing.Point(132, 72)
        Me.txtBuildDate.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBuildDate.Name = "txtBuildDate"
        Me.txtBuildDate.ReadOnly = True
        Me.txtBuildDate.Size = New System.Drawing.Size(84, 20)
        Me.txtBuildDate.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(28, 72)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 18)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Build Date"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVhigh
        '
        Me.txtVhigh.BackColor = System.Drawing.Color.White
        Me.txtVhigh.Location = New System.Drawing.Point(386, 24)
        Me.txtVhigh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtVhigh.Name = "txtVhigh"
        Me.txtVhigh.ReadOnly = True
        Me.txtVhigh.Size = New System.Drawing.Size(84, 20)
        Me.txtVhigh.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(283, 24)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 18)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Volt High Range"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVlow
        '
        Me.txtVlow.BackColor = System.Drawing.Color.White
        Me.txtVlow.Location = New System.Drawing.Point(386, 48)
        Me.txtVlow.Margin = New System.Windows.Forms.Padding(2)
        Me.txtVlow.Name = "txtVlow"
        Me.txtVlow.ReadOnly = True
        Me.txtVlow.Size = New System.Drawing.Size(84, 20)
        Me.txtVlow.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(283, 48)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 18)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Volt Low Range"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIlow
        '
        Me.txtIlow.BackColor = System.Drawing.Color.White
        Me.txtIlow.Location = New System.Drawing.Point(386, 96)
        Me.txtIlow.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIlow.Name = "txtIlow"
        Me.txtIlow.ReadOnly = True
        Me.txtIlow.Size = New System.Drawing.Size(84, 20)
        Me.txtIlow.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(283, 96)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 18)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Amp Low Range"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIhigh
        '
        Me.txtIhigh.BackColor = System.Drawing.Color.White
        Me.txtIhigh.Location = New System.Drawing.Point(386, 72)
        Me.txtIhigh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIhigh.Name = "txtIhigh"
        Me.txtIhigh.ReadOnly = True
        Me.txtIhigh.Size = New System.Drawing.Size(84, 20)
        Me.txtIhigh.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(283, 72)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 18)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Amp High Range"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSampleCard
        '
        Me.txtSampleCard.BackColor = System.Drawing.Color.White
        Me.txtSampleCard.Location = New System.Drawing.Point(132, 120)
        Me.txtSampleCard.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSampleCard.Name = "txtSampleCard"
        Me.txtSampleCard.ReadOnly = True
        Me.txtSampleCard.Size = New System.Drawing.Size(84, 20)
        Me.txtSampleCard.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(2, 120)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 18)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Sample Card Version"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFirmware
        '
        Me.txtFirmware.BackColor = System.Drawing.Color.White
        Me.txtFirmware.Location = New System.Drawing.Point(132, 96)
        Me.txtFirmware.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFirmware.Name = "txtFirmware"
        Me.txtFirmware.ReadOnly = True
        Me.txtFirmware.Size = New System.Drawing.Size(84, 20)
        Me.txtFirmware.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(28, 96)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 18)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Firmware Version"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBatteryVoltage
        '
        Me.txtBatteryVoltage.BackColor = System.Drawing.Color.White
        Me.txtBatteryVoltage.Location = New System.Drawing.Point(386, 142)
        Me.txtBatteryVoltage.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBatteryVoltage.Name = "txtBatteryVoltage"
        Me.txtBatteryVoltage.ReadOnly = True
        Me.txtBatteryVoltage.Size = New System.Drawing.Size(84, 20)
        Me.txtBatteryVoltage.TabIndex = 20
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(283, 142)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 18)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Battery Voltage"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtScrCard
        '
        Me.txtScrCard.BackColor = System.Drawing.Color.White
        Me.txtScrCard.Location = New System.Drawing.Point(132, 144)
        Me.txtScrCard.Margin = New System.Windows.Forms.Padding(2)
        Me.txtScrCard.Name = "txtScrCard"
        Me.txtScrCard.ReadOnly = True
        Me.txtScrCard.Size = New System.Drawing.Size(84, 20)
        Me.txtScrCard.TabIndex = 22
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(2, 144)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(125, 18)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Switch Card Version"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAnalogCard
        '
        Me.txtAnalogCard.BackColor = System.Drawing.Color.White
        Me.txtAnalogCard.Location = New System.Drawing.Point(132, 168)
        Me.txtAnalogCard.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAnalogCard.Name = "txtAnalogCard"
        Me.txtAnalogCard.ReadOnly = True
        Me.txtAnalogCard.Size = New System.Drawing.Size(84, 20)
        Me.txtAnalogCard.TabIndex = 24
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(2, 168)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(125, 18)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Analog Card Version"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AboutTracerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 222)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtAnalogCard)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtScrCard)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtBatteryVoltage)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtSampleCard)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtFirmware)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtIlow)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtIhigh)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtVlow)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtVhigh)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtBuildDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSerialNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtModelNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "AboutTracerForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About Curve Tracer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtModelNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBuildDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVhigh As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtVlow As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtIlow As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtIhigh As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSampleCard As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFirmware As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBatteryVoltage As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtScrCard As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAnalogCard As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label

End Class
