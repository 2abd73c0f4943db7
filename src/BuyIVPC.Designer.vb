Partial Class BuyIVPC
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lnkOblatix As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLorrodor As System.Windows.Forms.LinkLabel
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lnkBuyOnline As System.Windows.Forms.LinkLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lnkOblatix = New System.Windows.Forms.LinkLabel
        Me.lnkLorrodor = New System.Windows.Forms.LinkLabel
        Me.butClose = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lnkBuyOnline = New System.Windows.Forms.LinkLabel
        Me.Label10 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lnkOblatix
        '
        Me.lnkOblatix.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkOblatix.LinkArea = New System.Windows.Forms.LinkArea(0, 22)
        Me.lnkOblatix.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.lnkOblatix.Location = New System.Drawing.Point(120, 264)
        Me.lnkOblatix.Name = "lnkOblatix"
        Me.lnkOblatix.Size = New System.Drawing.Size(280, 32)
        Me.lnkOblatix.TabIndex = 23
        Me.lnkOblatix.TabStop = True
        Me.lnkOblatix.Text = "www.lorrodor.example/oblatix"
        '
        'lnkLorrodor
        '
        Me.lnkLorrodor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkLorrodor.LinkArea = New System.Windows.Forms.LinkArea(0, 14)
        Me.lnkLorrodor.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.lnkLorrodor.Location = New System.Drawing.Point(184, 392)
        Me.lnkLorrodor.Name = "lnkLorrodor"
        Me.lnkLorrodor.Size = New System.Drawing.Size(184, 16)
        Me.lnkLorrodor.TabIndex = 22
        Me.lnkLorrodor.TabStop = True
        Me.lnkLorrodor.Text = "www.lorrodor.example"
        '
        'butClose
        '
        Me.butClose.BackColor = System.Drawing.SystemColors.Control
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butClose.Location = New System.Drawing.Point(384, 448)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.TabIndex = 0
        Me.butClose.Text = "OK"
        Me.butClose.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(120, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(224, 24)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Anytown, ST 00000"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(120, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 24)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Oblatix, Inc"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(184, 408)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(160, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "ivpc@lorrodor.example"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(184, 376)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(224, 16)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Sometown, ST USA"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(184, 360)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Lorrodor, Inc"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(72, 360)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 23)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Developed by:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(72, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(312, 40)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "IVPC can be ordered online at:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(72, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(312, 32)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "or by contacting:"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(120, 296)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(192, 24)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "(555) 010-0100"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(120, 184)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(224, 24)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "100 Example Road"
        '
        'lnkBuyOnline
        '
        Me.lnkBuyOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkBuyOnline.LinkArea = New System.Windows.Forms.LinkArea(0, 35)
        Me.lnkBuyOnline.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.lnkBuyOnline.Location = New System.Drawing.Point(120, 72)
        Me.lnkBuyOnline.Name = "lnkBuyOnline"
        Me.lnkBuyOnline.Size = New System.Drawing.Size(200, 32)
        Me.lnkBuyOnline.TabIndex = 28
        Me.lnkBuyOnline.TabStop = True
        Me.lnkBuyOnline.Text = "Buy Online"
        Me.lnkBuyOnline.UseCompatibleTextRendering = True
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(121, 232)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 24)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "USA"
        '
        'BuyIVPC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 19)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(466, 477)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lnkBuyOnline)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lnkOblatix)
        Me.Controls.Add(Me.lnkLorrodor)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BuyIVPC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IVPC"
        Me.ResumeLayout(False)

    End Sub

End Class
