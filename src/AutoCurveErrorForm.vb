''' <summary>
''' Non-modal form that AutoCurveSetupForm shows when an automatic curve fails. lblMessage holds the
''' logged message and the count of errors since the form was made.
''' </summary>
Public Class AutoCurveErrorForm
    Inherits Form

    Friend WithEvents lblMessage As New Label
    Friend WithEvents lblCount As New Label
    Friend WithEvents butClose As New Button

    Private m_ErrorCount As Integer = 0

    ''' <summary>
    ''' Number of curve errors reported to this form.
    ''' </summary>
    Public ReadOnly Property ErrorCount() As Integer
        Get
            Return m_ErrorCount
        End Get
    End Property

    Public Sub IncrementErrorCount()
        m_ErrorCount += 1
        lblCount.Text = "Errors: " & m_ErrorCount.ToString
    End Sub

    Public Sub New()
        Me.Text = "Auto Curve Error"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(400, 170)
        lblMessage.SetBounds(12, 12, 376, 96)
        lblCount.SetBounds(12, 118, 200, 20)
        lblCount.Text = "Errors: 0"
        butClose.SetBounds(313, 135, 75, 23)
        butClose.Text = "Close"
        Me.Controls.Add(lblMessage)
        Me.Controls.Add(lblCount)
        Me.Controls.Add(butClose)
        Me.CancelButton = butClose
    End Sub

    Private Sub butClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butClose.Click
        Me.Close()
    End Sub
End Class
