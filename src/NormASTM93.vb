Imports System.Math

''' <summary>
''' ASTM-93 method: the current correction scales with each point's current, and the voltage
''' correction also depends on that current through Rs and K, so each point moves by a different
''' amount.
''' </summary>
<Serializable()> Public Class NormASTM93
    Inherits Normalization

    ''' <summary>
    ''' Alpha and K (CorrectionFactor) start at zero, which removes their terms from the equations
    ''' until they are set.
    ''' </summary>
    Private m_Alpha As Single = 0.0F
    Private m_CorrectionFactor As Single = 0.0F

    ''' <summary>
    ''' Name of the ASTM-93 normalization method
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ASTM93 As String = "ASTM-93"

    ''' <summary>
    ''' Get the name of this normalization method
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Method() As String
        Get
            Return ASTM93
        End Get
    End Property


    ''' <summary>
    ''' Alpha
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alpha() As Single
        Get
            Return m_Alpha
        End Get
        Set(ByVal Value As Single)
            If (m_Alpha <> Value) Then
                m_Alpha = Value
                NotifyPropertyChanged("Alpha")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Correction Factor
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CorrectionFactor() As Single
        Get
            Return m_CorrectionFactor
        End Get
        Set(ByVal Value As Single)
            If m_CorrectionFactor <> Value Then
                m_CorrectionFactor = Value
                NotifyPropertyChanged("CorrectionFactor")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to use interpolated Voc
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property InterpolateVoc() As Boolean
        Get
            ' Voc interpolation is not supported here. The getter always reports False, and the
            ' setter only clears a stored True, ignoring the value passed.
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Me.m_InterpolateVoc = True Then
                Me.m_InterpolateVoc = False
                NotifyPropertyChanged("InterpolateVoc")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to determine if Voc can be interpolated
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property CanInterpolateVoc() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Construct a new Normalization ASTM-93 object.
    ''' </summary>
    ''' <remarks>This object is created by the Normalize Class object.</remarks>
    Public Sub New()
        Me.Name = "<Enter New ASTM-93 Name>"
        ' InterpolateIsc is not overridden in this class; Voc interpolation is not allowed.
        Me.m_InterpolateIsc = False
        Me.m_InterpolateVoc = False
    End Sub

    ''' <summary>
    ''' Normalize IV Curve to mean reference conditions using the ASTM-93 method.  
    ''' </summary>
    ''' <param name="sourceCurve">IV Curve to normalize</param>
    ''' <param name="irrad">Irradiance, in W/m2, that the curve was measured at</param>
    ''' <param name="temp">Tempertaure, in C, that the curve was measured at</param>
    ''' <returns>New normalized IV Curve as IVpair list</returns>
    ''' <remarks></remarks>
    Protected Overrides Function NormalizeCore(ByVal sourceCurve As IVCurve, ByVal irrad As Double, ByVal temp As Double) As System.Collections.Generic.List(Of CurveTracer.IVpair)
        Dim astmList As New List(Of CurveTracer.IVpair)
        Dim newPair As CurveTracer.IVpair
        Dim amps As Double = 0.0
        Dim nomCurrent As Double
        Dim nomVoltage As Double
        Dim volts As Double

        ' Calculates amps and volts at Standard Test Conditions
        ' using final ASTM-93 equations 

        'Eq 1:  Io = I + dI
        'Eq 2:  Vo = V + Beta (To - T) - dI*Rs - K*Io(To - T)
        'Eq 3:  dI = I * [( Eo/E -1 ) + Alpha(To - T)]

        amps = (Me.Eo / irrad - 1.0) + (Me.Alpha * (Me.Tref - temp))
        nomVoltage = Me.CorrectionFactor

        For Each ivPoint As CurveTracer.IVpair In sourceCurve.Points
            nomCurrent = ivPoint.Amps * amps
            newPair.Amps = ivPoint.Amps + nomCurrent
            ' Beta is added here as volts per degree and is not scaled by Voc. Both the Rs and K
            ' terms depend on the point's current, so the voltage shift grows with current.
            volts = (Me.Beta * (Tref - temp)) - (nomCurrent * Me.m_WorkingSeriesResistance) - (nomVoltage * newPair.Amps * (Tref - temp))
            newPair.Volts = ivPoint.Volts + volts
            astmList.Add(newPair)
        Next

        Return astmList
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
        ' The Method text is the full standard name, not the ASTM93 constant.
        writer.WriteElementString("Method", "ASTM-E1036-93")

        ' Write equation
        Dim eq As String = "Io = I + dI" & vbCrLf
        eq = eq & "Vo = V + Beta (To - T) - dI*Rs - K*Io(To - T)" & vbCrLf
        eq = eq & "dI = I * [( Eo/E -1 ) + Alpha(To - T)]"
        writer.WriteStartElement("Equations")
        writer.WriteAttributeString("label", "")
        writer.WriteCData(eq)
        writer.WriteEndElement()

        ' Only the Isc flag is reported, because Voc interpolation is always off for this method.
        If Me.InterpolateIsc Then
            XmlHelper.WriteLabledElement(writer, "InterpolateIsc", "yes", "Interpolate Isc")
        Else
            XmlHelper.WriteLabledElement(writer, "InterpolateIsc", "no", "Interpolate Isc")
        End If

        ' write coeff.
        XmlHelper.WriteLabledElement(writer, "Eo", Irradiance.FormatIrradiance(Me.Eo), "Eo (W/m2)")
        XmlHelper.WriteLabledElement(writer, "To", Temperature.FormatTemperature(Me.Tref), "To (C)")
        XmlHelper.WriteLabledElement(writer, "Alpha", String.Format("{0:E}", Me.Alpha), "Alpha (1/C)")
        XmlHelper.WriteLabledElement(writer, "Beta", String.Format("{0:E}", Me.Beta), "Beta (V/C)")
        XmlHelper.WriteLabledElement(writer, "K", String.Format("{0:E}", Me.CorrectionFactor), "K (Ohms/C)")

        ' Write closing tag
        writer.WriteEndElement()
    End Sub

End Class
