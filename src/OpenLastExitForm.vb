''' <summary>
''' Maps each of three buttons to a dialog result, which also closes the form when it is shown
''' modally. Open gives Yes, New gives No and Exit gives Cancel.
''' </summary>
Public Class OpenLastExitForm

    Private Sub butOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpen.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub butNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNew.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub butExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
