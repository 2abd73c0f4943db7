' Normalizes a measured IV curve by the ASTM E1036-96 scaling rule and reports the coefficients it
' used as XML. NormalizeCore combines the six coefficients with the measurement irradiance and
' temperature and the inherited Eo and Tref into one current factor and one voltage factor, then
' scales every point by them. Isc and Voc interpolation are locked off: the getters report False
' and the setters can only clear the inherited flags. WriteSpecificXmlReport emits one
' Normalization element holding the method label, the equations as text and each coefficient in
' exponential format.
Imports System.Math

<Serializable()> Public Class NormASTM96
    Inherits Normalization

    ''' <summary>
    ''' Name of the ASTM-96 normalization method
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ASTM96 As String = "ASTM-96"

    ''' <summary>
    ''' The Beta pair starts at -0.005, so the voltage factor has a temperature term before anything
    ''' is set. The Alpha and Delta pairs start at zero, which leaves their terms neutral.
    ''' </summary>
    Private m_AlphaE As Double = 0.0
    Private m_AlphaEo As Double = 0.0
    Private m_BetaE As Double = -0.005
    Private m_BetaEo As Double = -0.005
    Private m_DeltaTc As Double = 0.0
    Private m_DeltaTo As Double = 0.0

    ''' <summary>
    ''' Get the name of this normalization method
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Method() As String
        Get
            Return ASTM96
        End Get
    End Property

    ''' <summary>
    ''' Reads return False whatever was set. A set ignores Value and only clears a stored True,
    ''' raising the change notice just in that case. InterpolateVoc below follows the same rule.
    ''' </summary>
    Public Overrides Property InterpolateIsc() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Me.m_InterpolateIsc = True Then
                Me.m_InterpolateIsc = False
                NotifyPropertyChanged("InterpolateIsc")
            End If
        End Set
    End Property

    Public Overrides Property InterpolateVoc() As Boolean
        Get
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
    ''' Both capability flags report False, matching the locked interpolation setters.
    ''' </summary>
    Public Overrides ReadOnly Property CanInterpolateIsc() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property CanInterpolateVoc() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Each coefficient setter raises a change notice only when the new value differs, so setting
    ''' the same value twice notifies once.
    ''' </summary>
    Public Property AlphaE() As Double
        Get
            Return m_AlphaE
        End Get
        Set(ByVal Value As Double)
            If (m_AlphaE <> Value) Then
                m_AlphaE = Value
                NotifyPropertyChanged("AlphaE")
            End If
        End Set
    End Property

    Public Property AlphaEo() As Double
        Get
            Return m_AlphaEo
        End Get
        Set(ByVal Value As Double)
            If (m_AlphaEo <> Value) Then
                m_AlphaEo = Value
                NotifyPropertyChanged("AlphaEo")
            End If
        End Set
    End Property

    Public Property BetaE() As Double
        Get
            Return m_BetaE
        End Get
        Set(ByVal Value As Double)
            If (m_BetaE <> Value) Then
                m_BetaE = Value
                NotifyPropertyChanged("BetaE")
            End If
        End Set
    End Property

    Public Property BetaEo() As Double
        Get
            Return m_BetaEo
        End Get
        Set(ByVal Value As Double)
            If (m_BetaEo <> Value) Then
                m_BetaEo = Value
                NotifyPropertyChanged("BetaEo")
            End If
        End Set
    End Property

    Public Property DeltaTc() As Double
        Get
            Return m_DeltaTc
        End Get
        Set(ByVal Value As Double)
            If (m_DeltaTc <> Value) Then
                m_DeltaTc = Value
                NotifyPropertyChanged("DeltaTc")
            End If
        End Set
    End Property

    Public Property DeltaTo() As Double
        Get
            Return m_DeltaTo
        End Get
        Set(ByVal Value As Double)
            If (m_DeltaTo <> Value) Then
                m_DeltaTo = Value
                NotifyPropertyChanged("DeltaTo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Construct a new Normalization ASTM-96 object.
    ''' </summary>
    ''' <remarks>This object is created by the Normalize Class object.</remarks>
    Public Sub New()
        Me.Name = "<Enter New ASTM-96 Name>"
        Me.m_InterpolateVoc = False 'Not allowed in algorithim
        Me.m_InterpolateIsc = False
    End Sub

    ''' <summary>
    ''' Normalize an IV Curve to mean reference conditions using the ASTM-96 method.  
    ''' </summary>
    ''' <param name="sourceCurve">IV Curve to normalize</param>
    ''' <param name="irrad">Irradiance, in W/m2, that the curve was measured at</param>
    ''' <param name="temp">Tempertaure, in C, that the curve was measured at</param>
    ''' <returns>New normalized IV Curve as IVPair list</returns>
    ''' <remarks></remarks>
    Protected Overrides Function NormalizeCore(ByVal sourceCurve As IVCurve, ByVal irrad As Double, ByVal temp As Double) As System.Collections.Generic.List(Of CurveTracer.IVpair)
        Dim astmList As New List(Of CurveTracer.IVpair)
        Dim newPair As CurveTracer.IVpair
        Dim ioFactor As Double = 1.0
        Dim voFactor As Double = 1.0

        ' The current factor is the irradiance ratio divided by the temperature term. For example,
        ' with Eo 1000, irrad 800 and both Alphas zero, it is 1000/800/1 = 1.25, so 2.0 A becomes
        ' 2.5 A. An irrad of zero makes the factor infinite.
        ioFactor = Me.Eo / irrad / (1.0 + (Me.AlphaE * temp - Me.AlphaEo * Me.Tref))
        ' The voltage factor is the reciprocal of the temperature bracket times the natural-log
        ' irradiance bracket. With the default Betas of -0.005, temp 45 and Tref 25, the first
        ' bracket is 1 - 0.225 + 0.125 = 0.9. With both Deltas zero the second bracket is 1, so
        ' voFactor = 1/0.9 ≈ 1.111 and 30 V becomes about 33.3 V. A non-positive irrad makes Log
        ' give negative infinity or NaN, which reaches every voltage.
        voFactor = 1.0 / ((1.0 + Me.BetaE * temp - Me.BetaEo * Me.Tref) * (1.0 + Me.DeltaTc * Log(irrad) - Me.DeltaTo * Log((Me.Eo))))

        ' Both factors are fixed before the loop, so every point gets the same scaling. Points
        ' keep their order and count, and an empty curve yields an empty list.
        For Each ivpnt As CurveTracer.IVpair In sourceCurve.Points
            newPair.Amps = ivpnt.Amps * ioFactor
            newPair.Volts = ivpnt.Volts * voFactor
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

        ' write name of method
        writer.WriteElementString("Name", Me.Name)
        ' The report names the full standard here, unlike the short ASTM96 string that Method
        ' returns.
        writer.WriteElementString("Method", "ASTM-E1036-96")

        'write equations
        Dim eq As String = "Io = I * (Eo/E) / (1 + Alpha_E * T - Alpha_Eo * To )" & vbCrLf
        eq = eq & "Vo = V/[ (1 + Beta_E * T - Beta_Eo * To)(1 + Delta_T* ln(E) - Delta_To * ln(Eo) ) ]"
        ' The equation text goes in a CDATA section, so its brackets and line breaks reach the XML
        ' as written.
        writer.WriteStartElement("Equations")
        writer.WriteAttributeString("label", "")
        writer.WriteCData(eq)
        writer.WriteEndElement()

        ' write coeff.
        XmlHelper.WriteLabledElement(writer, "Eo", Irradiance.FormatIrradiance(Me.Eo), "Eo (W/m2)")
        XmlHelper.WriteLabledElement(writer, "To", Temperature.FormatTemperature(Me.Tref), "To (C)")
        XmlHelper.WriteLabledElement(writer, "Alpha_E", String.Format("{0:E}", Me.AlphaE), "Alpha_E (1/C)")
        XmlHelper.WriteLabledElement(writer, "Alpha_Eo", String.Format("{0:E}", Me.AlphaEo), "Alpha_Eo (1/C)")
        XmlHelper.WriteLabledElement(writer, "Beta_E", String.Format("{0:E}", Me.BetaE), "Beta_E (1/C)")
        XmlHelper.WriteLabledElement(writer, "Beta_Eo", String.Format("{0:E}", Me.BetaEo), "Beta_Eo (1/C)")
        ' DeltaTc is reported under the Delta_T name to match the equation text above.
        XmlHelper.WriteLabledElement(writer, "Delta_T", String.Format("{0:E}", Me.DeltaTc), "Delta_T")
        XmlHelper.WriteLabledElement(writer, "Delta_To", String.Format("{0:E}", Me.DeltaTo), "Delta_To")

        ' Write closing tag
        writer.WriteEndElement()
    End Sub

End Class
