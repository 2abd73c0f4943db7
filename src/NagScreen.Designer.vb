Imports System.Windows.Forms
Partial Class NagScreen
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents butBuy As System.Windows.Forms.Button
    Friend WithEvents butContinue As System.Windows.Forms.Button
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butAuthorize As System.Windows.Forms.Button
    Friend WithEvents butHelp As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NagScreen))
        Me.butBuy = New System.Windows.Forms.Button
        Me.butContinue = New System.Windows.Forms.Button
        Me.txtDays = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.butAuthorize = New System.Windows.Forms.Button
        Me.butHelp = New System.Windows.Forms.Button
        Me.butExit = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.IvpC3_Label1 = New IVPC3_Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butBuy
        '
        Me.butBuy.Location = New System.Drawing.Point(8, 24)
        Me.butBuy.Name = "butBuy"
        Me.butBuy.Size = New System.Drawing.Size(104, 23)
        Me.butBuy.TabIndex = 1
        Me.butBuy.Text = "Buy Full Version"
        Me.ToolTip1.SetToolTip(Me.butBuy, "Press for information on purchasing a license for IVPC.")
        '
        'butContinue
        '
        Me.butContinue.Location = New System.Drawing.Point(180, 131)
        Me.butContinue.Name = "butContinue"
        Me.butContinue.Size = New System.Drawing.Size(80, 23)
        Me.butContinue.TabIndex = 0
        Me.butContinue.Text = "Start IVPC"
        Me.ToolTip1.SetToolTip(Me.butContinue, "Start the IVPC program.")
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.Color.White
        Me.txtDays.Location = New System.Drawing.Point(168, 78)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.ReadOnly = True
        Me.txtDays.Size = New System.Drawing.Size(56, 20)
        Me.txtDays.TabIndex = 5
        Me.txtDays.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.txtDays, "Number of days remaining in trial period.")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(34, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 24)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Trial Days Remaining"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.butAuthorize)
        Me.Panel1.Controls.Add(Me.butHelp)
        Me.Panel1.Controls.Add(Me.butExit)
        Me.Panel1.Controls.Add(Me.butContinue)
        Me.Panel1.Controls.Add(Me.txtDays)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.butBuy)
        Me.Panel1.Location = New System.Drawing.Point(239, 108)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(272, 174)
        Me.Panel1.TabIndex = 7
        '
        'butAuthorize
        '
        Me.butAuthorize.Location = New System.Drawing.Point(156, 24)
        Me.butAuthorize.Name = "butAuthorize"
        Me.butAuthorize.Size = New System.Drawing.Size(104, 23)
        Me.butAuthorize.TabIndex = 2
        Me.butAuthorize.Text = "Authorize"
        Me.ToolTip1.SetToolTip(Me.butAuthorize, "Press to enter software authorization key.")
        '
        'butHelp
        '
        Me.butHelp.Location = New System.Drawing.Point(8, 131)
        Me.butHelp.Name = "butHelp"
        Me.butHelp.Size = New System.Drawing.Size(80, 23)
        Me.butHelp.TabIndex = 3
        Me.butHelp.Text = "Help"
        '
        'butExit
        '
        Me.butExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butExit.Location = New System.Drawing.Point(94, 131)
        Me.butExit.Name = "butExit"
        Me.butExit.Size = New System.Drawing.Size(80, 23)
        Me.butExit.TabIndex = 4
        Me.butExit.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.butExit, "Quit without running IVPC.")
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.IvpC3_Label1)
        Me.Panel2.Location = New System.Drawing.Point(239, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(272, 98)
        Me.Panel2.TabIndex = 8
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(230, 278)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'IvpC3_Label1
        '
        Me.IvpC3_Label1.BackColor = System.Drawing.Color.White
        Me.IvpC3_Label1.Location = New System.Drawing.Point(51, -2)
        Me.IvpC3_Label1.Name = "IvpC3_Label1"
        Me.IvpC3_Label1.Size = New System.Drawing.Size(187, 103)
        Me.IvpC3_Label1.TabIndex = 0
        '
        'NagScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(517, 285)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NagScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IVPC 3 Authorization"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents IvpC3_Label1 As IVPC3.IVPC3_Label
    Friend WithEvents butExit As System.Windows.Forms.Button
End Class
