''' <summary>
''' Small auto-sized popup that shows the given text. Clicking the text closes it.
''' </summary>
Public NotInheritable Class InfoPopupDialog

    Public Sub New(ByVal text As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lblInfo.Text = text
    End Sub


    Private Sub lblInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo.Click
        Close()
    End Sub

End Class
