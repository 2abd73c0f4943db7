<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpenLastExitForm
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

    Friend WithEvents butOpen As System.Windows.Forms.Button
    Friend WithEvents butNew As System.Windows.Forms.Button
    Friend WithEvents butExit As System.Windows.Forms.Button
    Friend WithEvents Message As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.butOpen = New System.Windows.Forms.Button
        Me.butNew = New System.Windows.Forms.Button
        Me.butExit = New System.Windows.Forms.Button
        Me.Message = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'butOpen
        '
        Me.butOpen.Location = New System.Drawing.Point(32, 136)
        Me.butOpen.Name = "butOpen"
        Me.butOpen.Size = New System.Drawing.Size(75, 23)
        Me.butOpen.TabIndex = 0
        Me.butOpen.Text = "Open"
        Me.ToolTip1.SetToolTip(Me.butOpen, "Open an exiting IV Curve worksheet file.")
        '
        'butNew
        '
        Me.butNew.Location = New System.Drawing.Point(120, 136)
        Me.butNew.Name = "butNew"
        Me.butNew.Size = New System.Drawing.Size(75, 23)
        Me.butNew.TabIndex = 1
        Me.butNew.Text = "New"
        Me.ToolTip1.SetToolTip(Me.butNew, "Create a new IV Curve worksheet file.")
        '
        'butExit
        '
        Me.butExit.Location = New System.Drawing.Point(296, 136)
        Me.butExit.Name = "butExit"
        Me.butExit.Size = New System.Drawing.Size(75, 23)
        Me.butExit.TabIndex = 3
        Me.butExit.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.butExit, "Exit IVPC")
        '
        'Message
        '
        Me.Message.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Message.Location = New System.Drawing.Point(28, 9)
        Me.Message.Name = "Message"
        Me.Message.Size = New System.Drawing.Size(370, 24)
        Me.Message.TabIndex = 3
        Me.Message.Text = "Please select one of the following options:"
        Me.Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(72, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 22)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Exit to quit the IVPC program."
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(72, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 22)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Create a new file."
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(72, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(280, 22)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Open an exiting IV Curve data file worksheet file. "
        '
        'OpenLastExitForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 167)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Message)
        Me.Controls.Add(Me.butExit)
        Me.Controls.Add(Me.butNew)
        Me.Controls.Add(Me.butOpen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OpenLastExitForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Open IV Curve Database File"
        Me.ResumeLayout(False)

    End Sub

End Class
