''' <summary>
''' Shows an About dialog: loading fills the version label and stores a target string on the first
''' link of each link label, and the two click handlers read that string back, mark the link
''' visited, and pass it to Process.Start when it begins with "www", otherwise showing it in a
''' message box.
''' </summary>
Public Class AboutForm
    Inherits System.Windows.Forms.Form

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lnkLorrodor.Links(0).LinkData = "www.iv.example"
        lnkOblatix.Links(0).LinkData = "www.pvcells.example"

        Me.lblVersion.Text = "IVPC for Windows Version 3.0.5"

    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        ' Setting DialogResult closes a form shown with ShowDialog and reports Cancel to the
        ' caller.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub lnkLorrodor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLorrodor.LinkClicked

        lnkLorrodor.Links(lnkLorrodor.Links.IndexOf(e.Link)).Visited = True
        Dim clickedLink As String = CType(e.Link.LinkData, String)
        If Not Nothing = clickedLink And clickedLink.StartsWith("www") Then
            Process.Start(clickedLink)
        Else
            MessageBox.Show("Item clicked: " & clickedLink)
        End If
    End Sub

    Private Sub lnkOblatix_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOblatix.LinkClicked

        lnkOblatix.Links(lnkOblatix.Links.IndexOf(e.Link)).Visited = True
        Dim clickedLink As String = CType(e.Link.LinkData, String)
        ' Same routing as the other link handler.
        If Not Nothing = clickedLink And clickedLink.StartsWith("www") Then
            Process.Start(clickedLink)
        Else
            MessageBox.Show("Item clicked: " & clickedLink)
        End If

    End Sub

End Class
