' Holds the calibration of one pyranometer and turns a measured signal voltage, optionally
' corrected by temperature, into irradiance. Every setter ignores an unchanged value and otherwise
' raises PropertyChanged with the property name, so bound views stay current. The IsNone flag
' marks a placeholder: getters then report zeros, empty text and the name "None" whatever the
' fields hold, so GetIrradiance yields -999 for finite input. ReadXml and WriteXml move the same
' fields through XML in one fixed element order.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

<Serializable()> _
Public Class Pyranometer
    Implements ICloneable
    Implements IXmlSerializable
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Marked NonSerialized so that binary copies carry no subscribers; such a copy starts with
    ''' Nothing here, which the RaiseEvent block checks before invoking.
    ''' </summary>
    <NonSerialized()> _
    Private m_PropertyChangedHandler As PropertyChangedEventHandler

    Private m_Vo As Double
    Private m_Alpha As Double
    ''' <summary>
    ''' Backs Tref and is written to XML as the element To.
    ''' </summary>
    Private m_To As Double
    Private m_Eo As Double
    Private m_TempSource As PyranometerInput.TEMP_SOURCE
    Private m_SerialNumber As String
    Private m_Name As String
    ''' <summary>
    ''' While True, every getter hides the stored values; setters still write the fields, so
    ''' anything set now reappears once IsNone is cleared.
    ''' </summary>
    Private m_IsNone As Boolean

    Private Const DEFAULT_VO As Double = 0.01
    Private Const DEFAULT_ALPHA As Double = 0.0
    Private Const DEFAULT_T0 As Double = 25.0
    Private Const DEFAULT_E0 As Double = 1000.0
    Private Const DEFAULT_ID As Integer = 1
    Private Const DEFAULT_TEMP_SOURCE As PyranometerInput.TEMP_SOURCE = PyranometerInput.TEMP_SOURCE.NONE
    Private Const DEFAULT_SERIAL_NUM As String = ""
    Private Const DEFAULT_NAME As String = "<enter name>"

    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
            ' Delegate.Combine and Delegate.Remove accept Nothing, so the first subscription and
            ' the last removal need no special case.
            m_PropertyChangedHandler = DirectCast([Delegate].Combine(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = DirectCast([Delegate].Remove(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    Public Property Vo() As Double
        Get
            ' The same IsNone check guards every getter, so GetIrradiance and InfoText, which read
            ' through the getters, see zeros for a placeholder.
            If IsNone Then
                Return 0.0
            Else
                Return m_Vo
            End If
        End Get
        Set(ByVal value As Double)
            ' Compares with the stored field, not the getter, so a value hidden by IsNone still
            ' counts as the current one.
            If m_Vo = value Then Exit Property
            m_Vo = value
            NotifyPropertyChanged("Vo")
        End Set
    End Property

    Public Property Alpha() As Double
        Get
            If IsNone Then
                Return 0.0
            Else
                Return m_Alpha
            End If
        End Get
        Set(ByVal value As Double)
            If m_Alpha = value Then Exit Property
            m_Alpha = value
            NotifyPropertyChanged("Alpha")
        End Set
    End Property

    Public Property Tref() As Double
        Get
            If IsNone Then
                Return 0.0
            Else
                Return m_To
            End If
        End Get
        Set(ByVal value As Double)
            If m_To = value Then Exit Property
            m_To = value
            NotifyPropertyChanged("Tref")
        End Set
    End Property

    Public Property Eo() As Double
        Get
            If IsNone Then
                Return 0.0
            Else
                Return m_Eo
            End If
        End Get
        Set(ByVal value As Double)
            If m_Eo = value Then Exit Property
            m_Eo = value
            NotifyPropertyChanged("Eo")
        End Set
    End Property

    Public Property SerialNumber() As String
        Get
            If IsNone Then
                Return ""
            Else
                Return m_SerialNumber
            End If
        End Get
        Set(ByVal value As String)
            ' String.Compare is case-sensitive here, so a change in letter case alone still stores
            ' the value and raises the event.
            If String.Compare(m_SerialNumber, value) = 0 Then Exit Property
            m_SerialNumber = value
            NotifyPropertyChanged("SerialNumber")
        End Set
    End Property

    Public Property TemperatureSource() As PyranometerInput.TEMP_SOURCE
        Get
            If IsNone Then
                Return PyranometerInput.TEMP_SOURCE.NONE
            Else
                Return m_TempSource
            End If
        End Get
        Set(ByVal value As PyranometerInput.TEMP_SOURCE)
            If m_TempSource = value Then Exit Property
            m_TempSource = value
            NotifyPropertyChanged("TemperatureSource")
        End Set
    End Property

    Public Property Name() As String
        Get
            If IsNone Then
                Return "None"
            Else
                Return m_Name
            End If
        End Get
        Set(ByVal value As String)
            Dim compareValue As Integer = String.Compare(m_Name, value)

            If compareValue = 0 Then Exit Property

            m_Name = value
            NotifyPropertyChanged("Name")
        End Set
    End Property

    Public Property IsNone() As Boolean
        Get
            Return m_IsNone
        End Get
        Set(ByVal value As Boolean)
            If value = m_IsNone Then Exit Property

            ' Clearing goes through the setters, so each changed field raises its own event before
            ' IsNone does; m_IsNone is still False at that point, so handlers read the zeroed
            ' values through the getters. Setting IsNone back to False does not restore the old
            ' values.
            If value = True Then
                Vo = 0
                Alpha = 0
                Tref = 0
                Eo = 0
                TemperatureSource = PyranometerInput.TEMP_SOURCE.NONE
                SerialNumber = ""
                Name = "None"
            End If
            m_IsNone = value

            NotifyPropertyChanged("IsNone")
        End Set
    End Property

    Public Sub New()
        ' Runs through the setters; no handler can be attached yet, so these events reach nobody,
        ' and IsNone = False exits early because the field is already False.
        InitializeDefaultValues()
    End Sub

    ''' <summary>
    ''' Returns irradiance value based on voltage and temperature
    ''' </summary>
    Public Function GetIrradiance(ByVal vmeas As Double, ByVal temp As Double) As Double
        Dim Vdenom As Double

        ' Use linear correction based on Vo, Alpha, and temperature
        If temp <> -999 Then
            ' A temperature of -999 means none was measured and skips the correction. Example: Vo
            ' 0.01, Alpha 0.001, Tref 25, temp 35 and vmeas 0.005 give Vdenom = 0.01 + 0.00005 =
            ' 0.01005.
            Vdenom = Vo - vmeas * Alpha * (Tref - temp)
        Else
            Vdenom = Vo
        End If

        ' Irradiance from current generated
        If Vdenom = 0 Then
            ' -999 is the same no-value marker used for temperature; with IsNone set, Vo and Alpha
            ' read as zero, so any finite input lands here.
            Return -999
        Else
            ' Continuing the example, Eo 1000 gives 1000 × 0.005 / 0.01005 ≈ 497.5; with Alpha 0
            ' or no temperature it is 1000 × 0.005 / 0.01 = 500.
            Return Eo * vmeas / Vdenom
        End If
    End Function

    Public Function InfoText() As String
        Dim sb As New System.Text.StringBuilder
        ' Built from the public getters, so a placeholder shows the name None and zero calibration
        ' values; lines are joined with vbNewLine and the last one has none.
        sb.Append("Name ").Append(Name).Append(vbNewLine)
        sb.Append("S/N ").Append(SerialNumber).Append(vbNewLine)
        sb.Append("Vo (V) ").Append(String.Format("{0:E}", Vo)).Append(vbNewLine)
        sb.Append("Eo ").Append(Irradiance.FormatIrradiance(Eo)).Append(vbNewLine)
        sb.Append("To (C) ").Append(Temperature.FormatTemperature(Tref)).Append(vbNewLine)
        sb.Append("Alpha (1/C) ").Append(Alpha.ToString).Append(vbNewLine)
        sb.Append("Temp Source ").Append(TemperatureSource.ToString)
        Return sb.ToString
    End Function

    Public Function Clone() As Pyranometer
        ' Gives callers a typed copy; ICloneable.Clone forwards here through CloneObject below.
        Dim pyra As Pyranometer = DirectCast(Cloner.CloneObject(Me), Pyranometer)
        Return pyra
    End Function

    Protected Sub NotifyPropertyChanged(ByVal info As String)
        ' Always passes Me as sender; Protected, so a subclass can raise notifications for its own
        ' properties.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

    Private Sub InitializeDefaultValues()
        Vo = DEFAULT_VO
        Alpha = DEFAULT_ALPHA
        Tref = DEFAULT_T0
        Eo = DEFAULT_E0
        TemperatureSource = DEFAULT_TEMP_SOURCE
        SerialNumber = DEFAULT_SERIAL_NUM
        Name = DEFAULT_NAME
        IsNone = False
    End Sub

#Region "Interface Implementations"

    ' We will not implement this for now.  We expect to always generate the schema
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        ' Reads elements strictly by position in the order WriteXml writes them; element names are
        ' not checked, so both methods must change together. Fields are set directly, so no
        ' PropertyChanged is raised.
        m_Name = reader.ReadElementContentAsString
        m_SerialNumber = reader.ReadElementContentAsString
        m_Vo = reader.ReadElementContentAsDouble
        m_Alpha = reader.ReadElementContentAsDouble
        m_To = reader.ReadElementContentAsDouble
        m_Eo = reader.ReadElementContentAsDouble
        ' deal with the temp source
        Dim ts As String = reader.ReadElementContentAsString
        ' Matches the enum name written by WriteXml; any other text, including an empty value,
        ' falls back to NONE.
        Select Case ts
            Case PyranometerInput.TEMP_SOURCE.TEMP1.ToString
                m_TempSource = PyranometerInput.TEMP_SOURCE.TEMP1
            Case PyranometerInput.TEMP_SOURCE.TEMP2.ToString
                m_TempSource = PyranometerInput.TEMP_SOURCE.TEMP2
            Case Else
                m_TempSource = PyranometerInput.TEMP_SOURCE.NONE
        End Select
        m_IsNone = reader.ReadElementContentAsBoolean
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        ' Writes the raw fields, not the getters, so a placeholder keeps whatever values it
        ' stores.
        writer.WriteElementString("Name", m_Name)
        writer.WriteElementString("SerialNumber", m_SerialNumber)
        ' XmlConvert writes doubles in culture-independent form, which ReadElementContentAsDouble
        ' parses back whatever the current culture.
        writer.WriteElementString("Vo", XmlConvert.ToString(m_Vo))
        writer.WriteElementString("Alpha", XmlConvert.ToString(m_Alpha))
        writer.WriteElementString("To", XmlConvert.ToString(m_To))
        writer.WriteElementString("Eo", XmlConvert.ToString(m_Eo))
        writer.WriteElementString("TempSource", m_TempSource.ToString)
        writer.WriteStartElement("IsNone")
        ' WriteValue on a Boolean emits the XML form true or false, which
        ' ReadElementContentAsBoolean accepts.
        writer.WriteValue(m_IsNone)
        writer.WriteEndElement()
    End Sub

    ' We must implement this to make use of the Cloner to deep copy.
    Private Function CloneObject() As Object Implements ICloneable.Clone
        ' Me.Clone() binds to the typed public Clone, not to this method, so there is no
        ' recursion.
        Return Me.Clone()
    End Function

#End Region


End Class
