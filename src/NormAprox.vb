''' <summary>
''' Approximation method: every point is shifted by the same current and voltage offsets, so the
''' curve keeps its shape and is only translated.
''' </summary>
<Serializable()> Public Class NormAprox
    Inherits Normalization

    ''' <summary>
    ''' Name of the Aproximation method
    ''' </summary>
    ''' <remarks></remarks>
    Public Const APPROXIMATION As String = "Approximation"

    ''' <summary>
    ''' Get the name of this normalization method
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Method() As String
        Get
            Return APPROXIMATION
        End Get
    End Property

    ''' <summary>
    ''' Construct a new Normalization Approximation object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Name = "<Enter New Aproximation Name>"
    End Sub


    ''' <summary>
    ''' Normalize a source curve to mean reference conditions using the Approximation method
    ''' </summary>
    ''' <param name="sourceCurve">IV Curve to nomalize, includng Measurement metadata</param>
    ''' <param name="irrad">Irradiance, in W/m2, at which the IV Curve was measured</param>
    ''' <param name="temp">Tempertaure, in C, at which the IV Curve was measured</param>
    ''' <returns>Normalized IV Curve as IVpair list</returns>
    ''' <remarks></remarks>
    Protected Overrides Function NormalizeCore(ByVal sourceCurve As IVCurve, ByVal irrad As Double, ByVal temp As Double) As System.Collections.Generic.List(Of CurveTracer.IVpair)
        Dim approxList As New List(Of CurveTracer.IVpair)
        Dim newPair As CurveTracer.IVpair
        Dim amps As Double = 0.0
        Dim volts As Double = 0.0

        ' The current offset is the same for every point. Example: Isc 5 A, Eo 1000, irrad 800
        ' gives 5 * (1.25 - 1) = 1.25 A added. An irradiance of zero makes the Double quotient
        ' infinite.
        amps = sourceCurve.Isc * (Me.Eo / irrad - 1.0)
        ' Beta here is relative: it is scaled by Voc and reported as 1/C, while ASTM-93 uses Beta
        ' directly in V/C. The Rs term reuses the current offset, so the line above must run
        ' first.
        volts = Me.Beta * sourceCurve.Voc * (Tref - temp) - Me.m_WorkingSeriesResistance * amps

        ' The output keeps the source point count and order.
        For Each ivpnt As CurveTracer.IVpair In sourceCurve.Points
            newPair.Amps = ivpnt.Amps + amps
            newPair.Volts = ivpnt.Volts + volts
            approxList.Add(newPair)
        Next

        Return approxList
    End Function

    ''' <summary>
    ''' Write normalization specific xml data
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <param name="orgCurve"></param>
    ''' <param name="normCurve"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub WriteSpecificXmlReport(ByVal writer As System.Xml.XmlWriter, ByRef orgCurve As IVCurve, ByRef normCurve As IVCurve)
        ' Write Curve here
        writer.WriteStartElement("Normalization")

        ' Write name of method
        writer.WriteElementString("Name", Me.Name)
        ' This report text is spelled differently from the APPROXIMATION constant, so changing one
        ' does not change the other.
        writer.WriteElementString("Method", "Aproximation")

        ' Write equations
        Dim eq As String = "Io = I + Isc( Eo/E -1 )" & vbCrLf
        eq = eq & "Vo = V + Beta * Voc( To - T) - Rs * Isc( Eo/E -1 )"
        writer.WriteStartElement("Equations")
        writer.WriteAttributeString("label", "")
        writer.WriteCData(eq)
        writer.WriteEndElement()

        ' write flags
        If Me.InterpolateIsc Then
            XmlHelper.WriteLabledElement(writer, "InterpolateIsc", "yes", "Interpolate Isc")
        Else
            XmlHelper.WriteLabledElement(writer, "InterpolateIsc", "no", "Interpolate Isc")
        End If

        If Me.InterpolateVoc Then
            XmlHelper.WriteLabledElement(writer, "InterpolateVoc", "yes", "Interpolate Voc")
        Else
            XmlHelper.WriteLabledElement(writer, "InterpolateVoc", "no", "Interpolate Voc")
        End If

        ' write coeff.
        XmlHelper.WriteLabledElement(writer, "Eo", Irradiance.FormatIrradiance(Me.Eo), "Eo (W/m2)")
        XmlHelper.WriteLabledElement(writer, "To", Temperature.FormatTemperature(Me.Tref), "To (C)")
        XmlHelper.WriteLabledElement(writer, "Beta", String.Format("{0:E}", Me.Beta), "Beta (1/C)")

        ' Write closing tag
        writer.WriteEndElement()
    End Sub

End Class
