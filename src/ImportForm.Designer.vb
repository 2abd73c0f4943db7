Partial Public Class ImportForm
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
    Public WithEvents lblFile As System.Windows.Forms.Label
    Public WithEvents pbarProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents Process1 As System.Diagnostics.Process
    Public WithEvents lblCountDisplay As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents butCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblFile = New System.Windows.Forms.Label
        Me.pbarProgress = New System.Windows.Forms.ProgressBar
        Me.butCancel = New System.Windows.Forms.Button
        Me.Process1 = New System.Diagnostics.Process
        Me.lblCountDisplay = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblFile
        '
        Me.lblFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFile.Location = New System.Drawing.Point(40, 16)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(272, 24)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "Label1"
        '
        'pbarProgress
        '
        Me.pbarProgress.Location = New System.Drawing.Point(40, 70)
        Me.pbarProgress.Name = "pbarProgress"
        Me.pbarProgress.Size = New System.Drawing.Size(272, 16)
        Me.pbarProgress.Step = 1
        Me.pbarProgress.TabIndex = 1
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(128, 104)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 23)
        Me.butCancel.TabIndex = 0
        Me.butCancel.Text = "Cancel"
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'lblCountDisplay
        '
        Me.lblCountDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountDisplay.Location = New System.Drawing.Point(40, 40)
        Me.lblCountDisplay.Name = "lblCountDisplay"
        Me.lblCountDisplay.Size = New System.Drawing.Size(272, 24)
        Me.lblCountDisplay.TabIndex = 2
        Me.lblCountDisplay.Text = "Label1"
        '
        'ImportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(338, 135)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblCountDisplay)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.pbarProgress)
        Me.Controls.Add(Me.lblFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importing Files"
        Me.ResumeLayout(False)

    End Sub

End Class
