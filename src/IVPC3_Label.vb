''' <summary>
''' The program's name drawn as a title on the licence screen.
''' </summary>
Public Class IVPC3_Label
    Inherits Label

    Public Sub New()
        Me.Text = "IVPC 3"
        Me.Font = New Font("Arial", 36, FontStyle.Bold)
        Me.ForeColor = Color.Navy
        Me.TextAlign = ContentAlignment.MiddleCenter
    End Sub
End Class
