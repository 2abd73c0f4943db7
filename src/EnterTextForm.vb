''' <summary>
''' butOK carries DialogResult OK, so clicking it closes the dialog.
''' </summary>
Public Class EnterTextForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
