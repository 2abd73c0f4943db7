Option Strict On
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
<Serializable(), XmlInclude(GetType(NormASTM93)), XmlInclude(GetType(NormAprox)), XmlInclude(GetType(NormASTM96))> Public MustInherit Class Normalization
    Implements INotifyPropertyChanged

    Public Const BASE_NORMALIZATON As String = "BaseNormalization"

    <NonSerialized()> Private m_PropertyChangedHandler As PropertyChangedEventHandler
    ''' <summary>
    ''' Raised when any property of the class is changed
    ''' </summary>
    ''' <remarks></remarks>
    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = CType([Delegate].Combine(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = CType([Delegate].Remove(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    <NonSerialized()> Protected m_WorkingSeriesResistance As Double
    Private m_Name As String = "Enter Name"  ' User identifiable name for this normalization
    Private m_Eo As Double = 1000.0F ' standard irradiance level (normalization level)
    Private m_To As Double = 25.0F   ' standard temperature (normalization level)
    Private m_Beta As Double = -0.005 'temperature coefficient (linear)
    Private m_IrradSource As IrradianceSource = IrradianceSource.IRRAD1  ' denotes the irradiance channel to be used  (1 or 2)
    Private m_TempSource As TemperatureSource = TemperatureSource.TEMP1  ' denotes the temperature to be used (1 or 2)
    Private m_SeriesResistance As Double = -1.0F ' Series Resistance (optional)
    Private Const IscInterpolatePercentage As Double = 0.1  'percentage of the curves length in which to fit a diode model to for Isc extrapolation.
    Private Const VocInterpolatePercentage As Double = 0.1  'percentage of the curves length in which to fit a curve to for Voc interrpolation, the percent is from Isc volts to Voc volts.
    Protected m_InterpolateIsc As Boolean = True
    Protected m_InterpolateVoc As Boolean = True

#Region "Enumerations"
    <Serializable()> Public Enum IrradianceSource
        IRRAD1 = 1
        IRRAD2 = 2
    End Enum
    <Serializable()> Public Enum TemperatureSource
        TEMP1 = 1
        TEMP2 = 2
    End Enum
#End Region

    Public Sub New()
    End Sub

#Region "Raise Event"
    Protected Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub
#End Region

#Region "Abstract Members"
    Protected MustOverride Function NormalizeCore(ByVal sourceCurve As IVCurve, ByVal irrad As Double, ByVal temp As Double) As List(Of CurveTracer.IVpair)

    Protected MustOverride Sub WriteSpecificXmlReport(ByVal writer As XmlWriter, ByRef orgCurve As IVCurve, ByRef normCurve As IVCurve)
#End Region

#Region "Properties"
    Public MustOverride ReadOnly Property Method() As String

    ''' <summary>
    ''' Determines wether or not the normalization process can generate an Isc for a measured curve,
    ''' not considering wether or not the actual curve ends short.
    ''' By default the ability is true, and can be overridden by a derived normalization class.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property CanInterpolateIsc() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Determines wether or not the normalization process can generate an Voc for a measured curve,
    ''' not considering wether or not the actual curve ends open.
    ''' By default the ability is true, and can be overridden by a derived normalization class.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property CanInterpolateVoc() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Gets or Sets the normalization name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Name = m_Name
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Name, Value) <> 0 Then
                m_Name = Value
                NotifyPropertyChanged("Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value of the normalization irradiance
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Eo() As Double
        Get
            Return m_Eo
        End Get
        Set(ByVal Value As Double)
            If m_Eo <> Value Then
                m_Eo = Value
                NotifyPropertyChanged("Eo")
            End If
        End Set
    End Property

    ''' <summary>
    '''  The value of the normalization temperature
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Tref() As Double
        Get
            Return m_To
        End Get
        Set(ByVal Value As Double)
            If m_To <> Value Then
                m_To = Value
                NotifyPropertyChanged("Tref")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value of the temperature coeffient
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Beta() As Double
        Get
            Return m_Beta
        End Get
        Set(ByVal Value As Double)
            If m_Beta <> Value Then
                m_Beta = Value
                NotifyPropertyChanged("Beta")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The irradiance channel to be used
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IrradSource() As IrradianceSource
        Get
            Return m_IrradSource
        End Get
        Set(ByVal Value As IrradianceSource)
            If m_IrradSource <> Value Then
                m_IrradSource = Value
                NotifyPropertyChanged("IrradSource")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Returns the indicator of which temperature to be used, TEMP1 or TEMP2
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TempSource() As TemperatureSource
        Get
            Return m_TempSource
        End Get
        Set(ByVal Value As TemperatureSource)
            If m_TempSource <> Value Then
                m_TempSource = Value
                NotifyPropertyChanged("TempSource")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value of the known or expected Series Resistance for the Device Under Test. Leave as -1 for no
    ''' Series Resistance estimation
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SeriesResistance() As Double
        Get
            Return m_SeriesResistance
        End Get
        Set(ByVal Value As Double)
            If m_SeriesResistance <> Value Then
                m_SeriesResistance = Value
                NotifyPropertyChanged("SeriesResistance")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Performs or optionally does not perform extrapolation to ensure an Isc point is obtained durring the
    ''' Normalization process.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Default is True, this can be modified by the user.</remarks>
    Public Overridable Property InterpolateIsc() As Boolean
        Get
            Return m_InterpolateIsc
        End Get
        Set(ByVal value As Boolean)
            If m_InterpolateIsc <> value Then
                m_InterpolateIsc = value
                NotifyPropertyChanged("InterpolateIsc")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Performs or optionally does not perform extrapolation to ensure a Voc point is obtained durring the 
    ''' Normalization process.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Default is True, this can be modified by the user.</remarks>
    Public Overridable Property InterpolateVoc() As Boolean
        Get
            Return m_InterpolateVoc
        End Get
        Set(ByVal value As Boolean)
            If m_InterpolateVoc <> value Then
                m_InterpolateVoc = value
                NotifyPropertyChanged("InterpolateVoc")
            End If
        End Set
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' This is the main routine for the Normalization class. This routine may take quiet
    ''' some time to run. This function takes from the source Iv Curve and
    ''' applies the Normalization to the destination IV curve fills out all the parameters
    ''' ie. Voc, Isc, Normalization 1, Normalization 2, and assuming the Normalization was applied
    ''' correctly the Peak Power is correct
    ''' </summary>
    ''' <param name="source">Source or Base Curve (the un-normalized curve)</param>
    ''' <param name="dest">The (to be) normalized curve to be filled</param>
    ''' <remarks></remarks>
    Public Sub Normalize(ByRef source As IVCurve, ByRef dest As IVCurve)

        Dim irrad As Double
        Dim normPoints As New List(Of CurveTracer.IVpair)

        'estimate the series resistance if not already done 
        m_WorkingSeriesResistance = If(SeriesResistance < 0, EstimateSeriesResistance(source), SeriesResistance)

        irrad = GetIrrad(source)

        Dim temp As Double = GetTemp(source).Value

        'Call the actual normalization procedure
        normPoints = NormalizeCore(source, irrad, temp)

        'Check the results
        If normPoints Is Nothing OrElse normPoints.Count < 1 Then
            'there was a problem with the normalization
            'tell the user the normalization did not work
            Throw New NormalizationNoPointsException("Normalization Error. No points.")
        End If

        'Extend the curves to Isc and VOC if requested
        If m_InterpolateIsc Or normPoints.Item(0).Volts < 0 Then
            ExtendToIsc(normPoints)
        End If
        If m_InterpolateVoc Or normPoints.Item(normPoints.Count - 1).Amps < 0 Then
            ExtendToVoc(normPoints)
        End If

        'remove the existing points from the norm curve (if any)
        dest.DeleteAllPoints()

        'put the new points into the norm curve
        For Each iv As CurveTracer.IVpair In normPoints
            dest.AddPoint(iv)
        Next

        'Check the results again
        If dest.NumPoints < 1 Then
            'there was a problem with the normalization
            'tell the user the normalization did not work
            Throw New NormalizationNoPointsException("Normalization Error. No points.")

        End If

        'Record the GUID of the source
        dest.NormSourceGUID = source.GUID

        ' marks the curve as normalized
        dest.Normalized = True

        'determine the Voc and Isc
        dest.Voc = normPoints.Item(dest.NumPoints - 1).Volts
        dest.Isc = normPoints.Item(0).Amps

        dest.CalcPeakPower()

        'Set the curve irradiance information
        If Me.IrradSource = IrradianceSource.IRRAD2 Then
            dest.Irrad2.Value = Me.Eo
        Else
            dest.Irrad1.Value = Me.Eo
        End If

        'Set the curve temperature information
        If Me.TempSource = TemperatureSource.TEMP2 Then
            dest.Temp2 = New Temperature(Me.Tref, Temperature.InputSourceEnum.MANUAL)
        Else
            dest.Temp1 = New Temperature(Me.Tref, Temperature.InputSourceEnum.MANUAL)
        End If

        'Set the date-time as the same as the source curve
        dest.Date_Time = source.Date_Time


        'Place the norm info in the norm information notes
        If Not dest.Notes Is Nothing AndAlso dest.Notes.Length <> 0 Then
            dest.Notes = dest.Notes & vbNewLine & "Normalized with " & Me.Name
        Else
            dest.Notes = "Normalized with " & Me.Name
        End If

        'Create a report for the norm
        dest.NormData = GetXmlReport(source, dest)


    End Sub

    Public Overridable Function GetIrrad(ByRef source As IVCurve) As Double
        If Me.IrradSource = IrradianceSource.IRRAD2 Then
            'set up the irradiance to be used
            Return source.Irrad2.Value
        Else  'assume irradiance source 1
            Return source.Irrad1.Value
        End If
    End Function

    Public Overridable Function GetTemp(ByRef source As IVCurve) As Temperature
        If Me.TempSource = TemperatureSource.TEMP2 Then
            'set up the temperature to be used
            Return source.Temp2
        Else   'assume temperature source 1
            Return source.Temp1
        End If
    End Function

    ''' <summary>
    ''' Estimates the series resistance by the end of curve algorithm.
    ''' Given a VoltAmp object uses the end of curve point nearest to
    ''' Voc and finds the inverse of the slope of that point and Voc to
    ''' estimate a dynamic resistance aproximating the series resistance of
    ''' the DUT.
    ''' </summary>
    ''' <returns>The esitimated series resistance in ohms</returns>
    ''' <remarks></remarks>
    Public Function EstimateSeriesResistance(ByVal curve As IVCurve) As Double
        'estimate Rs by using the end of curve algorithm
        Dim index As Integer = curve.NumPoints
        Dim pts As List(Of CurveTracer.IVpair) = curve.Points

        Dim vlast As Double
        Dim resistance As Double
        Dim ilast As Double

        Try
            'this loop searches for the last segment of the volt amp curve that meets our criteria.
            Do
                index -= 1
                vlast = pts(index).Volts
            Loop While (vlast > curve.Voc * 0.9 And index > 0)

            ilast = pts(index).Amps

            If ilast > 0 Then
                resistance = (curve.Voc - vlast) / ilast
            Else
                resistance = 0
            End If

            Return resistance
        Catch ex As Exception
            Return 0
        End Try

    End Function

    Public Sub ComputeLinearLeastSquaresFit(ByVal points As List(Of CurveTracer.IVpair), ByRef slope As Double, ByRef yIntercept As Double)
        Dim n As Integer = points.Count
        Dim point As CurveTracer.IVpair
        Dim sigma_xx As Double
        Dim sigma_xy As Double
        Dim sigma_x As Double
        Dim sigma_y As Double

        If n < 2 Then Throw New ApplicationException("Linear least squares fit requires a minimum of 2 points")
        If points.Count < n Then Throw New ApplicationException("Number of points specified is greater than number of points provided")

        For I As Integer = 0 To n - 1
            point = points(I)
            sigma_x += point.Volts
            sigma_y += point.Amps
            sigma_xx += point.Volts * point.Volts
            sigma_xy += point.Volts * point.Amps
        Next
        slope = (n * sigma_xy - sigma_x * sigma_y) / (n * sigma_xx - Math.Pow(sigma_x, 2))
        yIntercept = (sigma_y - slope * sigma_x) / n
    End Sub

    Public Sub ComputeQuadraticLeastSquaresFit(ByVal points As List(Of CurveTracer.IVpair), ByRef a As Double, ByRef b As Double, ByRef c As Double)
        Dim n As Integer = points.Count
        Dim point As CurveTracer.IVpair
        Dim sigma_xxx As Double
        Dim sigma_xxxx As Double
        Dim sigma_xx As Double
        Dim sigma_x As Double
        Dim sigma_y As Double
        Dim sigma_xy As Double
        Dim sigma_xxy As Double

        If n < 3 Then Throw New ApplicationException("Quadratic least squares fit requires a minimum of 3 points")
        If points.Count < n Then Throw New ApplicationException("Number of points specified is greater than number of points provided")

        For I As Integer = 0 To n - 1
            point = points(I)
            sigma_x += point.Volts
            sigma_xx += point.Volts * point.Volts
            sigma_xxx += Math.Pow(point.Volts, 3)
            sigma_xxxx += Math.Pow(point.Volts, 4)
            sigma_y += point.Amps
            sigma_xy += point.Volts * point.Amps
            sigma_xxy += point.Volts * point.Volts * point.Amps
        Next

        a = ((n * sigma_xxy - sigma_xx * sigma_y) * (n * sigma_xx - Math.Pow(sigma_x, 2))) + _
                ((sigma_x * sigma_y - n * sigma_xy) * (n * sigma_xxx - sigma_x * sigma_xx))
        a = a / (((n * sigma_xx) - Math.Pow(sigma_x, 2)) * ((n * sigma_xxxx) - Math.Pow(sigma_xx, 2)) - Math.Pow(((sigma_x * sigma_xx) - n * sigma_xxx), 2))
        b = (n * sigma_xy) + (a * ((sigma_x * sigma_xx) - (n * sigma_xxx))) - (sigma_x * sigma_y)
        b = b / ((n * sigma_xx) - Math.Pow(sigma_x, 2))
        c = (sigma_y - (b * sigma_x) - (a * sigma_xx)) / n
    End Sub

    Public Overrides Function ToString() As String
        Return Me.Name
    End Function

    Protected Overridable Function GetXmlReport(ByRef orgCurve As IVCurve, ByRef normCurve As IVCurve) As String
        Dim settings As New XmlWriterSettings()
        Dim xmlString As New StringBuilder
        Dim writer As XmlWriter
        settings.Indent = True
        settings.ConformanceLevel = ConformanceLevel.Fragment
        writer = XmlWriter.Create(xmlString, settings)
        WriteNormalizedXmlReport(writer, normCurve)
        WriteOriginalXmlReport(writer, orgCurve)
        WriteSpecificXmlReport(writer, orgCurve, normCurve)
        writer.Close()
        Return xmlString.ToString

    End Function

    Private Sub WriteNormalizedXmlReport(ByVal writer As XmlWriter, ByRef normCurve As IVCurve)
        writer.WriteStartElement("Normalized_Curve")
        writer.WriteAttributeString("label", "Normalized Curve")

        XmlHelper.WriteLabledElement(writer, "Voc", IVCurve.FormatVolts(normCurve.Voc), "Voc (V)")
        XmlHelper.WriteLabledElement(writer, "Isc", IVCurve.FormatAmps(normCurve.Isc), "Isc (A)")
        XmlHelper.WriteLabledElement(writer, "Power", IVCurve.FormatPower(normCurve.PeakPower), "Power (W)")
        XmlHelper.WriteLabledElement(writer, "Vpeak", IVCurve.FormatVolts(normCurve.Vpeak), "Vpeak (V)")
        XmlHelper.WriteLabledElement(writer, "Ipeak", IVCurve.FormatAmps(normCurve.Ipeak), "Ipeak (A)")
        XmlHelper.WriteLabledElement(writer, "FillFactor", IVCurve.FormatFillFactor(normCurve.FillFactor), "Fill Factor (%)")
        XmlHelper.WriteLabledElement(writer, "Irradiance", Irradiance.FormatIrradiance(Eo), "Irradiance (W/m2)")
        XmlHelper.WriteLabledElement(writer, "Temperature", Temperature.FormatTemperature(Tref), "Temperature (C)")
        writer.WriteEndElement()
    End Sub

    Private Sub WriteOriginalXmlReport(ByVal writer As XmlWriter, ByRef orgCurve As IVCurve)
        writer.WriteStartElement("Original_Curve")
        writer.WriteAttributeString("label", "Original Curve")

        XmlHelper.WriteLabledElement(writer, "Voc", IVCurve.FormatVolts(orgCurve.Voc), "Voc (V)")
        XmlHelper.WriteLabledElement(writer, "Isc", IVCurve.FormatAmps(orgCurve.Isc), "Isc (A)")
        XmlHelper.WriteLabledElement(writer, "Power", IVCurve.FormatPower(orgCurve.PeakPower), "Power (W)")
        XmlHelper.WriteLabledElement(writer, "Vpeak", IVCurve.FormatVolts(orgCurve.Vpeak), "Vpeak (V)")
        XmlHelper.WriteLabledElement(writer, "Ipeak", IVCurve.FormatAmps(orgCurve.Ipeak), "Ipeak (A)")
        XmlHelper.WriteLabledElement(writer, "FillFactor", IVCurve.FormatFillFactor(orgCurve.FillFactor), "Fill Factor (%)")
        XmlHelper.WriteLabledElement(writer, "Irradiance", Irradiance.FormatIrradiance(GetIrrad(orgCurve)), "Irradiance (W/m2)")
        XmlHelper.WriteLabledElement(writer, "Temperature", GetTemp(orgCurve).ToString, "Temperature (C)")
        XmlHelper.WriteLabledElement(writer, "Series_Resistance", String.Format("{0:E}", m_WorkingSeriesResistance), "Rs (Ohms)")
        writer.WriteEndElement()
    End Sub
    Public Shared Function GetNormalizationReportText(ByVal xmlText As String) As String
        Dim options As XmlHelper.XmlFormatFlags = New XmlHelper.XmlFormatFlags()
        options.InsertBlankLines = True
        Return XmlHelper.GetFormattedText(xmlText, Nothing, options)
    End Function

#End Region

#Region "Protected Methods"
    ''' <summary>
    ''' computes the length of the curve as the sum of the the linear sroke distance between each
    ''' point in the vector.
    ''' </summary>
    ''' <param name="points">list of VoltAmp points</param>
    ''' <returns>length of the curve</returns>
    ''' <remarks></remarks>
    Private Function GetCurveLength(ByVal points As List(Of CurveTracer.IVpair)) As Double
        Dim length As Double = 0
        If points.Count > 1 Then
            For I As Integer = 1 To points.Count - 1
                length += GetLineLength(points(I - 1), points(I))
            Next
        Else
            length = 0
        End If
        Return length
    End Function

    ''' <summary>
    ''' Extends the Normalized List of VoltAmps to Isc using the VoltAmps array 
    ''' fidelity factor.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub ExtendToIsc(ByVal points As List(Of CurveTracer.IVpair))
        If points.Count < 3 Then Exit Sub
        Dim length As Double
        Dim I As Integer, C As Double, m As Double
        Dim fitLength As Double
        Dim p1 As CurveTracer.IVpair, p2 As CurveTracer.IVpair
        Dim fitPoints As List(Of CurveTracer.IVpair)

        'will ask for forgivness later for this try catch
        Try
            'algorithm. get the Length of the measured curve.
            length = GetCurveLength(points)
            fitPoints = New List(Of CurveTracer.IVpair)
            fitLength = 0
            I = 1
            'determine out how many points fit within the defined percentage of the length of the curve. choose at least 3 points where the curve has enough segments
            While (fitLength < length * IscInterpolatePercentage Or fitPoints.Count < 3) And I < points.Count
                p1 = points(I - 1)
                p2 = points(I)
                fitPoints.Add(p1)
                fitLength += GetLineLength(p1, p2)
                I += 1
            End While
            'Interpolate the first segment to volts zero
            ComputeLinearLeastSquaresFit(fitPoints, m, C)

            If m < 0 Then
                'the curve is a current source, so 
                points.Insert(0, New CurveTracer.IVpair(0, C))
            Else
                'the curve is a voltage source, so 
                points.Insert(0, New CurveTracer.IVpair(0, points(0).Amps))
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function GetLineLength(ByVal p1 As CurveTracer.IVpair, ByVal p2 As CurveTracer.IVpair) As Double
        GetLineLength = Math.Sqrt((p1.Volts - p2.Volts) ^ 2 + (p1.Amps - p2.Amps) ^ 2)
    End Function

    Protected Sub ExtendToVoc(ByVal points As List(Of CurveTracer.IVpair))
        If points.Count < 3 Then Exit Sub
        Dim vocDiode As Double
        Dim length As Double
        Dim I As Integer
        Dim p1 As CurveTracer.IVpair, p2 As CurveTracer.IVpair
        Dim fitPoints As List(Of CurveTracer.IVpair)
        Dim fitLength As Double
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim det As Double
        Dim m As Double
        Dim vocLine As Double

        'will ask for forgivness later for this try catch
        Try
            'algorithm. get the length of the fit section
            length = GetCurveLength(points)
            fitPoints = New List(Of CurveTracer.IVpair)
            fitLength = 0
            I = 2
            'determine out how many points fit within the defined percentage of the length of the curve. choose at least 3 points where the curve has enough segments
            While (fitLength < length * VocInterpolatePercentage Or fitPoints.Count < 3) And I <= points.Count
                p1 = points(points.Count + 1 - I)
                p2 = points(points.Count - I)
                fitPoints.Add(p1)
                fitLength += GetLineLength(p1, p2)
                I += 1
            End While

            If fitPoints.Count >= 3 Then
                ComputeQuadraticLeastSquaresFit(fitPoints, a, b, c)
            End If
            det = b ^ 2 - (4 * a * c)
            If a < 0 And det > 0 Then
                vocDiode = (-b - Math.Sqrt(det)) / (2 * a)
            Else
                'if the most of the point curve up, or the diode model could not be fit fallback to linear fit
                ComputeLinearLeastSquaresFit(fitPoints, m, b)
                If m <> 0 Then
                    vocDiode = (-b) / m
                Else
                    vocDiode = points(points.Count - 1).Volts
                End If
            End If
            vocLine = vocDiode

            points.Add(New CurveTracer.IVpair(vocDiode, 0))

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class


Public Class NormalizationNoPointsException
    Inherits ApplicationException
    Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub
    Sub New(ByVal Message As String, ByVal innerException As Exception)
        MyBase.New(Message, innerException)
    End Sub
End Class

<Serializable()> _
Public Class NormalizationSettings
    Implements ICloneable
    Implements INotifyPropertyChanged

#Region "member variables"

    <NonSerialized()> Private m_PropertyChangedHandler As PropertyChangedEventHandler
    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = CType([Delegate].Combine(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = CType([Delegate].Remove(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    Private m_LastUsed As Normalization
    Private m_AllNormalizations As BindingList(Of Normalization)
    Private m_LastUsedByType As BindingList(Of Normalization)

#End Region

#Region "Properties"
    Public Property Normalizations() As BindingList(Of Normalization)
        Get
            Return m_AllNormalizations
        End Get
        Set(ByVal value As BindingList(Of Normalization))
            m_AllNormalizations = value
        End Set
    End Property

    Public Property LastUsedByType() As BindingList(Of Normalization)
        Get
            Return m_LastUsedByType
        End Get
        Set(ByVal value As BindingList(Of Normalization))
            m_LastUsedByType = value
        End Set
    End Property

    Public Property Selected() As Normalization
        Get
            If m_LastUsed Is Nothing Then
                m_LastUsed = New NormAprox
                m_LastUsed.Name = "None"
            End If
            Return m_LastUsed
        End Get
        Set(ByVal value As Normalization)
            If Not value Is m_LastUsed Then
                If Not value Is Nothing Then
                    m_LastUsed = value
                Else
                    m_LastUsed = New NormAprox
                    m_LastUsed.Name = "None"
                End If
                NotifyPropertyChanged("Selected")
            End If
        End Set
    End Property
  
#End Region

#Region "public methods"

    Sub New()
        InitializeDefaultValues()
    End Sub

    Public Function Clone() As NormalizationSettings
        Return CType(Cloner.CloneObject(Me), NormalizationSettings)
    End Function

    ''' <summary>
    ''' Saves the settings to a binary file
    ''' </summary>
    ''' <param name="filename">name of filename to be saved</param>
    ''' <remarks></remarks>
    Public Sub SaveAs(ByVal filename As String)
        Dim filestream As FileStream = Nothing

        If filename Is Nothing Then
            Throw New Exception("Filename cannot be nothing")
        End If

        Try
            filestream = System.IO.File.Open(filename, FileMode.Create)
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            bf.Serialize(filestream, Me)
        Finally
            If filestream IsNot Nothing Then
                filestream.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Loads the settings from a binary file
    ''' </summary>
    ''' <param name="filename">name of filename to be loaded</param>
    ''' <remarks></remarks>
    Public Shared Function Load(ByVal filename As String) As NormalizationSettings
        Dim filestream As FileStream = Nothing
        Dim settings As NormalizationSettings = Nothing

        If filename Is Nothing Then
            Throw New Exception("Filename cannot be nothing")
        End If

        Try
            filestream = System.IO.File.OpenRead(filename)
            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            bf.Binder = New PyranometerSettings.SettingsBinder(True)
            settings = CType(bf.Deserialize(filestream), NormalizationSettings)
        Finally
            If filestream IsNot Nothing Then
                filestream.Close()
            End If
        End Try

        Return settings
    End Function

#End Region

#Region "Private constants"


    Private Sub InitializeDefaultValues()
        m_AllNormalizations = New BindingList(Of Normalization)
        m_LastUsedByType = New BindingList(Of Normalization)

        m_LastUsed = New NormAprox
        m_LastUsed.Name = "None"
    End Sub

#End Region

#Region "ICloneable"
    Private Function CreateCopy() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
#End Region

#Region "Notify handlers"
    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub
#End Region  'Notify handlers

End Class
