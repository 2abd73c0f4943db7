''' <summary>
''' Carries one imported curve with its place in the import. Count and total are -1 where the file
''' format does not tell them.
''' </summary>
Public Class ImportCurvesEventArgs
    Inherits EventArgs
    Public Curve As IVCurve
    Public CurveCount As Integer
    Public NumberOfCurves As Integer
    Public Sub New(ByVal crv As IVCurve, ByVal count As Integer, ByVal total As Integer)
        Curve = crv
        CurveCount = count
        NumberOfCurves = total
    End Sub
End Class
