' Holds one irradiance reading in W/m2, together with the measured voltage, measured temperature,
' input source and pyranometer. Value, Vmeas and Tmeas start at -999 and the source starts as
' UNKNOWN. WriteXml emits the Value, Vmeas, Tmeas and InputSource elements in that order, plus a
' Pyranometer element only when the source is PYRANOMETER. ReadXml consumes them by position, so
' the two methods must keep the same order. Instances compare by Value alone and copy themselves
' through Cloner.CloneObject.
Imports System.Xml.Serialization
Imports System.Xml

<Serializable()> Public Class Irradiance
    Implements IXmlSerializable, IComparable, ICloneable

    ''' <summary>
    ''' These are plain doubles, so an unset reading is detected only by comparing against these
    ''' constants.
    ''' </summary>
    Public Const INVALID_IRRAD As Double = -999
    Public Const INVALID_VOLTS As Double = -999
    ''' <summary>
    ''' Thousands separators and no decimals; for example, 1234.6 formats as "1,235".
    ''' </summary>
    Public Const IRRAD_FORMAT As String = "{0:#,##0}"

    'measured Vmeas (volts) from reference cell/pyranometer
    Private m_Value As Double = INVALID_IRRAD
    Public m_Vmeas As Double = INVALID_VOLTS
    Public m_Tmeas As Double = INVALID_VOLTS
    Public m_InputSource As InputSourceEnum = Irradiance.InputSourceEnum.UNKNOWN
    Public m_Pyranometer As Pyranometer

    Public Property Value() As Double
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Double)
            m_Value = Value ' W/m2
        End Set
    End Property

    Public Property Vmeas() As Double
        Get
            Return m_Vmeas
        End Get
        Set(ByVal Value As Double)
            m_Vmeas = Value ' V
        End Set
    End Property

    Public Property Tmeas() As Double
        Get
            Return m_Tmeas
        End Get
        Set(ByVal Value As Double)
            m_Tmeas = Value ' C
        End Set
    End Property

    Public Property InputSource() As InputSourceEnum
        Get
            Return m_InputSource
        End Get
        Set(ByVal Value As InputSourceEnum)
            m_InputSource = Value
        End Set
    End Property

    Public Property Pyranometer() As Pyranometer
        Get
            Return m_Pyranometer
        End Get
        Set(ByVal Value As Pyranometer)
            m_Pyranometer = Value
        End Set
    End Property

    Public Sub New()
        ' Gives a non-null placeholder pyranometer marked IsNone, so ReadXml always has an object
        ' to read into.
        m_Pyranometer = New Pyranometer
        m_Pyranometer.IsNone = True
    End Sub

    Public Sub New(ByVal pyra As Pyranometer)
        m_Pyranometer = pyra
        ' Setting the source to PYRANOMETER makes WriteXml and InfoText include this pyranometer.
        m_InputSource = Irradiance.InputSourceEnum.PYRANOMETER
    End Sub


    Public Function InfoText() As String
        Dim bld As Text.StringBuilder = New Text.StringBuilder
        bld.Append("Value ").Append(ToString).Append(vbCrLf)
        bld.Append("Vmeas (V) ").Append(String.Format("{0:E}", Vmeas)).Append(vbCrLf)
        bld.Append("Source ").Append(InputSource.ToString).Append(vbCrLf)
        ' Temperature and pyranometer details are shown only for readings taken from a
        ' pyranometer.
        If (InputSource = Irradiance.InputSourceEnum.PYRANOMETER) Then
            bld.Append("Tmeas (C) ").Append(Temperature.FormatTemperature(Tmeas)).Append(vbCrLf).Append(vbCrLf)
            bld.Append("Pyranometer").Append(vbCrLf)
            bld.Append(Pyranometer.InfoText)
        End If
        Return bld.ToString

    End Function

    Public Shared Function FormatIrradiance(ByVal irrad As Double) As String
        Return String.Format(IRRAD_FORMAT, irrad)
    End Function

#Region " XML Serialization "
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml
        ' Each call reads the current element and moves to the next, without checking element
        ' names, so only the order written by WriteXml matters.
        m_Value = reader.ReadElementContentAsDouble
        m_Vmeas = reader.ReadElementContentAsDouble
        m_Tmeas = reader.ReadElementContentAsDouble
        Dim t As String = reader.ReadElementContentAsString
        ' Text that matches neither MANUAL nor PYRANOMETER, including "UNKNOWN", maps to UNKNOWN
        ' rather than failing.
        Select Case (t)
            Case Irradiance.InputSourceEnum.MANUAL.ToString
                m_InputSource = Irradiance.InputSourceEnum.MANUAL
            Case Irradiance.InputSourceEnum.PYRANOMETER.ToString
                m_InputSource = Irradiance.InputSourceEnum.PYRANOMETER
            Case Else
                m_InputSource = Irradiance.InputSourceEnum.UNKNOWN
        End Select

        ' The Pyranometer element is optional, matching WriteXml, and its content is read into the
        ' existing m_Pyranometer object.
        If (reader.LocalName = "Pyranometer") Then
            reader.ReadStartElement("Pyranometer")
            Me.m_Pyranometer.ReadXml(reader)
            reader.ReadEndElement()
        End If

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        ' XmlConvert writes numbers in a culture-independent form, so a file written under one
        ' locale reads back under another.
        writer.WriteElementString("Value", XmlConvert.ToString(m_Value))
        writer.WriteElementString("Vmeas", XmlConvert.ToString(m_Vmeas))
        writer.WriteElementString("Tmeas", XmlConvert.ToString(m_Tmeas))
        writer.WriteElementString("InputSource", m_InputSource.ToString)
        If (Me.InputSource = Irradiance.InputSourceEnum.PYRANOMETER) Then
            writer.WriteStartElement("Pyranometer")
            Me.Pyranometer.WriteXml(writer)
            writer.WriteEndElement()
        End If
    End Sub


#End Region

    Public Overrides Function ToString() As String
        Return String.Format(Irradiance.IRRAD_FORMAT, Value)
    End Function

    ' IComparable
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf (obj) Is Irradiance Then
            Dim irr As Irradiance = CType(obj, Irradiance)
            ' Only Value takes part in the comparison; any other argument, including Nothing,
            ' throws ArgumentException.
            Return m_Value.CompareTo(irr.m_Value)
        Else
            Throw New ArgumentException("object is not an Irradiance")
        End If
    End Function

    Public Function Clone() As Irradiance
        Dim obj As Irradiance = CType(Cloner.CloneObject(Me), Irradiance)
        Return obj
    End Function
    ' ICloneable
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        ' Both the typed Clone and ICloneable.Clone return the same kind of copy.
        Return Clone()
    End Function


    Public Enum InputSourceEnum
        UNKNOWN
        MANUAL
        PYRANOMETER
    End Enum
End Class
