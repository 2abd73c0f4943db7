Public Class BuyIVPC

    Private Sub lnkBuyOnline_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuyOnline.LinkClicked
        ' Opens this fixed address directly; the LinkData assigned in Load is not read here.
        System.Diagnostics.Process.Start("http://www.lorrodor.example/oblatix/buyivpc.html")

    End Sub

    Private Sub lnkOblatix_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOblatix.LinkClicked
        Dim target As String

        ' Determine which link was clicked within the LinkLabel.
        Me.lnkOblatix.Links(lnkOblatix.Links.IndexOf(e.Link)).Visited = True

        ' Display the appropriate link based on the value of the 
        ' LinkData property of the Link object.
        target = CType(e.Link.LinkData, String)
        ' Only link data beginning with "www" is handed to Process.Start, which opens it through
        ' the shell. Any other value is shown in a message box instead.
        If Not target = Nothing And target.StartsWith("www") Then

            System.Diagnostics.Process.Start(target)

        Else

            MessageBox.Show("Item clicked: " & target)

        End If
    End Sub

    Private Sub lnkLorrodor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLorrodor.LinkClicked
        Dim target As String

        ' Determine which link was clicked within the LinkLabel.
        Me.lnkLorrodor.Links(lnkLorrodor.Links.IndexOf(e.Link)).Visited = True

        ' Display the appropriate link based on the value of the 
        ' LinkData property of the Link object.
        target = CType(e.Link.LinkData, String)
        If Not target = Nothing And target.StartsWith("www") Then

            System.Diagnostics.Process.Start(target)

        Else

            MessageBox.Show("Item clicked: " & target)

        End If
    End Sub

    Private Sub BuyIVPC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The click handlers read LinkData, not Text. Links(0) is the single link that each
        ' designer LinkArea creates.
        Me.lnkLorrodor.Links(0).LinkData = "www.lorrodor.example"
        Me.lnkOblatix.Links(0).LinkData = "www.lorrodor.example/oblatix"
        Me.lnkBuyOnline.Links(0).LinkData = "www.lorrodor.example/oblatix/buyivpc.html"

    End Sub


End Class
