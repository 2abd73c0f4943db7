''' <summary>
''' Dialog that passes the typed key to Authorization.SaveApplicationKey and reports the result
''' through DialogResult and IsKeyValid. A save that returns without throwing counts as accepted;
''' any exception counts as rejected.
''' </summary>
Public Class EnterKeyForm
    Inherits System.Windows.Forms.Form

    Private m_IsKeyValid As Boolean = False
    Public ReadOnly Property IsKeyValid() As Boolean
        Get
            Return m_IsKeyValid
        End Get
    End Property

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' Cleared before each attempt, so the flag is True only after a save that completed
        ' without throwing.
        m_IsKeyValid = False
        Dim _auth As New Authorization
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            _auth.SaveApplicationKey(txtKey.Text)
            MessageBox.Show("IVPC Key Accepted", "Authorized", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
            m_IsKeyValid = True
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch _ex As Exception
            ' Choosing Retry leaves the dialog open with the typed text intact; any other answer
            ' closes it as Cancel.
            If MessageBox.Show("Invalild Key", "Key Error", _
        MessageBoxButtons.RetryCancel, _
        MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Retry Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        Finally
            ' Runs on success and failure alike, so the wait cursor is always restored.
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        m_IsKeyValid = False
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\authorization.htm")
    End Sub
End Class
