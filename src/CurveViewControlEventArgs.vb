''' <summary>
''' Event data carrying an IVCurve and its CurveViewDescriptor, both set as public fields by the
''' constructor.
''' </summary>
Public Class CurveViewControlEventArgs
    Inherits EventArgs

    Public Curve As IVCurve
    Public ViewDescriptor As CurveViewDescriptor

    Public Sub New(ByVal crv As IVCurve, ByVal crvSettings As CurveViewDescriptor)
        Curve = crv
        ViewDescriptor = crvSettings
    End Sub
End Class
