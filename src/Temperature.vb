''' <summary>
''' One temperature reading (C) with its input source. XML is read back by element position, so the
''' element order in WriteXml is fixed. Irradiance is its sibling.
''' </summary>
<Serializable()> Public Class Temperature
    Implements System.Xml.Serialization.IXmlSerializable, ICloneable

    ''' <summary>
    ''' One decimal place in the current culture: 25.04 gives "25.0", 25.06 gives "25.1", and a
    ''' culture that uses a comma gives "25,1".
    ''' </summary>
    Public Const TEMP_FORMAT As String = "{0:0.0}"

    Private m_Value As Double
    ''' <summary>
    ''' The first two constructors keep UNKNOWN, and ReadXml sets it for unrecognised source text.
    ''' </summary>
    Private m_InputSource As InputSourceEnum = Temperature.InputSourceEnum.UNKNOWN

    Public Property Value() As Double
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Double)
            m_Value = Value ' C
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

    Public Sub New()
    End Sub

    Public Sub New(ByVal value As Double)
        m_Value = value
    End Sub

    Public Sub New(ByVal value As Double, ByVal source As InputSourceEnum)
        m_Value = value
        m_InputSource = source
    End Sub

    Public Function InfoText() As String
        ' Builds two CRLF-ended lines, with the value going through ToString. For example, 21.37
        ' from MANUAL gives "Value (C) 21.4" and "Source MANUAL".
        Dim bld As Text.StringBuilder = New Text.StringBuilder
        bld.Append("Value (C) ").Append(ToString).Append(vbCrLf)
        bld.Append("Source ").Append(InputSource.ToString).Append(vbCrLf)
        Return bld.ToString
    End Function

    Public Shared Function FormatTemperature(ByVal temp As Double) As String
        Return String.Format(TEMP_FORMAT, temp)
    End Function

#Region " XML Serialization "
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Value and then InputSource, as WriteXml writes them. Unrecognised source text becomes UNKNOWN.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' ReadElementContentAsDouble reads the invariant form that XmlConvert.ToString writes, so
        ' the value reads back the same in any culture.
        m_Value = reader.ReadElementContentAsDouble
        Dim t As String = reader.ReadElementContentAsString
        ' IsDefined matches names exactly, so "manual" or a number such as "1" also becomes
        ' UNKNOWN.
        If [Enum].IsDefined(GetType(InputSourceEnum), t) Then
            m_InputSource = CType([Enum].Parse(GetType(InputSourceEnum), t), InputSourceEnum)
        Else
            m_InputSource = Temperature.InputSourceEnum.UNKNOWN
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        writer.WriteElementString("Value", System.Xml.XmlConvert.ToString(m_Value))
        ' The member name is written, so reordering members leaves saved XML readable, but a
        ' renamed member reads back as UNKNOWN.
        writer.WriteElementString("InputSource", m_InputSource.ToString)
    End Sub
#End Region

    ''' <summary>
    ''' PropertyComparer sorts temperatures by this text as numbers. Values that round alike, such
    ''' as 24.96 and 25.04, both give "25.0" and sort as equal.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return FormatTemperature(Value)
    End Function

    Public Function Clone() As Temperature
        Return CType(Cloner.CloneObject(Me), Temperature)
    End Function
    ' ICloneable
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function

    ''' <summary>
    ''' Member names are written to XML as text.
    ''' </summary>
    Public Enum InputSourceEnum
        UNKNOWN
        MANUAL
        THERMOCOUPLE
    End Enum
End Class
