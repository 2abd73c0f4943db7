''' <summary>
''' Shown by MainForm.New with the version in lblVersion while the main form is built. OnLoad
''' closes it.
''' </summary>
Public Class SplashScreen1
    Inherits Form

    Friend WithEvents lblTitle As New Label
    Friend WithEvents lblVersion As New Label

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(400, 160)
        Me.BackColor = Color.White
        lblTitle.Text = "IVPC 3"
        lblTitle.Font = New Font("Arial", 28, FontStyle.Bold)
        lblTitle.SetBounds(0, 20, 400, 70)
        lblTitle.TextAlign = ContentAlignment.MiddleCenter
        lblVersion.SetBounds(0, 100, 400, 30)
        lblVersion.TextAlign = ContentAlignment.MiddleCenter
        Me.Controls.Add(lblTitle)
        Me.Controls.Add(lblVersion)
    End Sub
End Class
