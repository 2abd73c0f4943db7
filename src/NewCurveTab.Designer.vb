Partial Class NewCurveTab
    Inherits CurveTab

#Region " Windows Form Designer generated code "
    Private WithEvents m_NewCurveCtl As NewCurveViewControl
#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not (m_NewCurveCtl Is Nothing) Then
            m_NewCurveCtl = Nothing
        End If

        MyBase.Dispose(disposing)
    End Sub
End Class
