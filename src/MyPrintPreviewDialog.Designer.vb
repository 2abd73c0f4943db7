<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyPrintPreviewDialog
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyPrintPreviewDialog))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butClose = New System.Windows.Forms.Button()
        Me.butSetup = New System.Windows.Forms.Button()
        Me.butPrint = New System.Windows.Forms.Button()
        Me.butZoom = New System.Windows.Forms.Button()
        Me.butPrevious = New System.Windows.Forms.Button()
        Me.butNext = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.previewControl = New System.Windows.Forms.PrintPreviewControl()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.butClose)
        Me.Panel1.Controls.Add(Me.butSetup)
        Me.Panel1.Controls.Add(Me.butPrint)
        Me.Panel1.Controls.Add(Me.butZoom)
        Me.Panel1.Controls.Add(Me.butPrevious)
        Me.Panel1.Controls.Add(Me.butNext)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(877, 26)
        Me.Panel1.TabIndex = 8
        '
        'butClose
        '
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butClose.Location = New System.Drawing.Point(338, 1)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(56, 22)
        Me.butClose.TabIndex = 13
        Me.butClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.butClose, "Close preview.")
        Me.butClose.UseVisualStyleBackColor = True
        '
        'butSetup
        '
        Me.butSetup.Location = New System.Drawing.Point(276, 1)
        Me.butSetup.Name = "butSetup"
        Me.butSetup.Size = New System.Drawing.Size(56, 22)
        Me.butSetup.TabIndex = 12
        Me.butSetup.Text = "Setup..."
        Me.ToolTip1.SetToolTip(Me.butSetup, "Open page setup dialog.")
        Me.butSetup.UseVisualStyleBackColor = True
        '
        'butPrint
        '
        Me.butPrint.Location = New System.Drawing.Point(214, 1)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(56, 22)
        Me.butPrint.TabIndex = 11
        Me.butPrint.Text = "Print..."
        Me.ToolTip1.SetToolTip(Me.butPrint, "Send print job to printer.")
        Me.butPrint.UseVisualStyleBackColor = True
        '
        'butZoom
        '
        Me.butZoom.Location = New System.Drawing.Point(152, 1)
        Me.butZoom.Name = "butZoom"
        Me.butZoom.Size = New System.Drawing.Size(56, 22)
        Me.butZoom.TabIndex = 10
        Me.butZoom.Text = "Zoom"
        Me.ToolTip1.SetToolTip(Me.butZoom, "Expand display.")
        Me.butZoom.UseVisualStyleBackColor = True
        '
        'butPrevious
        '
        Me.butPrevious.Location = New System.Drawing.Point(3, 1)
        Me.butPrevious.Name = "butPrevious"
        Me.butPrevious.Size = New System.Drawing.Size(56, 22)
        Me.butPrevious.TabIndex = 9
        Me.butPrevious.Text = "Previous"
        Me.ToolTip1.SetToolTip(Me.butPrevious, "Go back to previous page.")
        Me.butPrevious.UseVisualStyleBackColor = True
        '
        'butNext
        '
        Me.butNext.Location = New System.Drawing.Point(65, 1)
        Me.butNext.Name = "butNext"
        Me.butNext.Size = New System.Drawing.Size(56, 22)
        Me.butNext.TabIndex = 8
        Me.butNext.Text = "Next"
        Me.ToolTip1.SetToolTip(Me.butNext, "Go to next page.")
        Me.butNext.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.previewControl)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(877, 730)
        Me.Panel2.TabIndex = 9
        '
        'previewControl
        '
        Me.previewControl.AutoZoom = False
        Me.previewControl.Location = New System.Drawing.Point(228, 141)
        Me.previewControl.Name = "previewControl"
        Me.previewControl.Size = New System.Drawing.Size(448, 114)
        Me.previewControl.TabIndex = 1
        '
        'MyPrintPreviewDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(877, 756)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MyPrintPreviewDialog"
        Me.ShowInTaskbar = False
        Me.Text = "Print Preview"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
   Friend WithEvents Panel1 As System.Windows.Forms.Panel
   Friend WithEvents butClose As System.Windows.Forms.Button
   Friend WithEvents butSetup As System.Windows.Forms.Button
   Friend WithEvents butPrint As System.Windows.Forms.Button
   Friend WithEvents butZoom As System.Windows.Forms.Button
   Friend WithEvents butPrevious As System.Windows.Forms.Button
   Friend WithEvents butNext As System.Windows.Forms.Button
   Friend WithEvents Panel2 As System.Windows.Forms.Panel
   Friend WithEvents previewControl As System.Windows.Forms.PrintPreviewControl
   Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
