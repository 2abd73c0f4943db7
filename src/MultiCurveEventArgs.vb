''' <summary>
''' Carries the one curve an event refers to.
''' </summary>
Public Class MultiCurveEventArgs
    Inherits EventArgs
    Public Curve As IVCurve
    Public Sub New(ByVal crv As IVCurve)
        Curve = crv
    End Sub
End Class

''' <summary>
''' Raised by MultiPlot, which sets Curve after construction.
''' </summary>
Public Class MultiPlotEventArgs
    Inherits MultiCurveEventArgs
    Public Sub New()
        MyBase.New(Nothing)
    End Sub
End Class
