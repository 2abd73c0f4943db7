' Turns XML fragment text into a plain-text listing of headings and values, and holds worksheet
' settings with the interfaces around them. GetFormattedText opens a fragment reader and calls
' ReadElement once per top-level element, passing one shared StringBuilder. ReadElement calls
' itself for child elements, builds each element's text in its own buffer and copies it to the
' caller's buffer unless the element name is excluded. WriteLabledElement writes the label
' attribute that ReadElement prefers as a heading. WorksheetProperties fills every settings object
' with a default instance when constructed and copies itself through Cloner.
Imports System.Text
Imports System.Xml

Public Class XmlHelper

    Public Class XmlFormatFlags
        Public InsertBlankLines As Boolean = False
        Public IndentElements As Boolean = False
    End Class

    ''' <summary>
    ''' Collapses CRLF to LF first so existing pairs are not doubled, then expands every LF;
    ''' "a\r\nb\nc" becomes "a\nb\nc" and then "a\r\nb\r\nc". A lone CR is left unchanged.
    ''' </summary>
    Public Shared Function FixNewlines(ByVal str As String) As String
        ' This has got to be the dumbest hack I've ever had to employ.
        Dim intermediate As String = str.Replace(Chr(13) + Chr(10), Chr(10))
        Return intermediate.Replace(Chr(10), Chr(13) + Chr(10))
    End Function


    ''' <summary>
    ''' Writes &lt;name label="label"&gt;text&lt;/name&gt;. An empty label later makes ReadElement
    ''' emit a bare line break with no heading.
    ''' </summary>
    Public Shared Sub WriteLabledElement( _
       ByVal writer As XmlWriter, _
       ByVal name As String, _
       ByVal text As String, _
       ByVal label As String)
        writer.WriteStartElement(name)
        writer.WriteAttributeString("label", label)
        writer.WriteString(text)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing or empty input. Any parse exception is swallowed, so malformed XML
    ''' yields the text built before the failure. The final Trim removes the CRLF that starts every
    ''' element's text.
    ''' </summary>
    Public Shared Function GetFormattedText( _
        ByVal xmlText As String, _
        ByVal ExcludedElements As List(Of String), _
        ByVal formatFlags As XmlFormatFlags _
      ) As String

        If xmlText Is Nothing Then Return ""
        If xmlText.Length = 0 Then Return ""

        Dim FormattedText As New StringBuilder

        Dim reader As XmlReader

        Try
            Dim strReader As New System.IO.StringReader(xmlText)

            Dim settings As New XmlReaderSettings()
            settings.IgnoreWhitespace = True
            ' Fragment conformance allows several top-level elements with no single root.
            settings.ConformanceLevel = ConformanceLevel.Fragment
            reader = XmlReader.Create(strReader, settings)
            While reader.EOF = False
                Dim TestExclude As Boolean = ReadElement( _
                  reader, _
                  FormattedText, _
                  ExcludedElements, _
                  formatFlags)

                ' Only kept elements are followed by CRLF. Because the next element also starts
                ' with CRLF, this makes a blank line, and excluded elements leave no gap.
                If TestExclude = False Then
                    If formatFlags.InsertBlankLines Then
                        FormattedText.Append(Chr(13) + Chr(10))
                    End If
                End If
            End While

            reader.Close()
        Catch ex As Exception

        End Try

        Return (FormattedText.ToString.Trim)
    End Function

    ''' <summary>
    ''' Consumes the current element and everything inside it, and returns True when its name is
    ''' excluded. Children are written into this element's tmpString, so an excluded child vanishes
    ''' from its parent and an excluded parent drops its whole subtree.
    ''' </summary>
    Private Shared Function ReadElement( _
      ByVal reader As XmlReader, _
      ByVal str As StringBuilder, _
      ByVal ExcludedElements As List(Of String), _
      ByVal formatFlags As XmlFormatFlags _
    ) As Boolean

        Dim tmpString As StringBuilder = New StringBuilder

        ' A new reader sits on NodeType None, so the first call must move onto the first node.
        If reader.NodeType = XmlNodeType.None Then
            reader.Read()
        End If

        ' Check for node exclusions and exit if this name is one
        Dim TestExclude As Boolean = False
        If ExcludedElements IsNot Nothing Then
            For Each str2 As String In ExcludedElements
                ' The match is exact and case-sensitive against reader.Name.
                If String.Compare(str2, reader.Name) = 0 Then
                    TestExclude = True
                    Exit For
                End If
            Next
        End If

        ' A non-empty label wins over the element name as the heading, followed by a tab. For
        ' example, <Volts label="V">12</Volts> gives CRLF, "V", TAB, "12".
        Dim labelText As String = reader.GetAttribute("label")
        If labelText IsNot Nothing Then
            If labelText = "" Then
                tmpString.Append(Chr(13) + Chr(10))
            Else
                tmpString.Append(Chr(13) + Chr(10) + labelText + Chr(9))
            End If
        Else
            tmpString.Append(Chr(13) + Chr(10) + reader.Name + Chr(9))
        End If

        If formatFlags.IndentElements Then
            ' Index 2 falls just after the leading CRLF. The tab is inserted before any child text
            ' is appended, so every element gets exactly one tab whatever its depth.
            tmpString.Insert(2, Chr(9))
        End If

        ' This must be read before ReadStartElement moves the reader. An element like <a/> has no
        ' end tag, so ReadEndElement is skipped later.
        Dim isEmptyElement As Boolean = reader.IsEmptyElement
        reader.ReadStartElement()

        While Not isEmptyElement AndAlso reader.NodeType <> XmlNodeType.EndElement
            ' Input that ends inside an element returns False without appending this element's
            ' buffered text.
            If reader.EOF Then Exit Function

            Select Case reader.NodeType
                Case XmlNodeType.Element
                    Call ReadElement(reader, tmpString, ExcludedElements, formatFlags)
                Case XmlNodeType.CDATA
                    ' CDATA content has its line breaks normalised to CRLF. Plain text is appended
                    ' as read.
                    tmpString.Append(FixNewlines(reader.ReadContentAsString))
                Case XmlNodeType.Text
                    tmpString.Append(reader.ReadContentAsString)
                Case Else
                    ' Comments, processing instructions and other node kinds are stepped over
                    ' without output.
                    reader.Read()
            End Select
        End While

        If Not isEmptyElement Then reader.ReadEndElement()

        ' An excluded element has still been read to its end, so the reader stays positioned for
        ' the next sibling.
        If TestExclude = False Then
            str.Append(tmpString.ToString)
        End If

        Return TestExclude
    End Function

End Class

Public Interface IHighContrastMode
    Property IsHighContrastMode() As Boolean
    ReadOnly Property ControlHelper() As ControlHelper
End Interface


''' <summary>
''' Keeps one instance of each view, page and curve settings object for a worksheet.
''' </summary>
<Serializable()> _
Public Class WorksheetProperties
    Implements ICloneable

    ''' <summary>
    ''' Both pyranometer names start as an empty string.
    ''' </summary>
    Private Const DEFAULT_IRRAD_PYRA As String = ""

    Private m_Irrad1PyranometerName As String
    Private m_Irrad2PyranometerName As String

    Private m_PageSettings As IVPC_PageSettings
    Private m_AutoCurveProperties As AutoCurveConfiguration
    Private m_CurveListViewProperties As CurveListProperties
    Private m_MultiCurveViewProperties As MultiCurveViewProperties
    Private m_CurveViewProperties As CurveViewProperties
    Private m_NewCurveProperties As NewCurveUserControlSettings
    Private m_DataListProperties As CurveListProperties
    Private m_ViewDataPointsProperties As ViewDataPointsProperties

    Public Property PageSettings() As IVPC_PageSettings
        Get
            Return m_PageSettings
        End Get
        Set(ByVal value As IVPC_PageSettings)
            m_PageSettings = value
        End Set
    End Property

    Public Property MultiCurveViewProperties() As MultiCurveViewProperties
        Get
            Return m_MultiCurveViewProperties
        End Get
        Set(ByVal value As MultiCurveViewProperties)
            m_MultiCurveViewProperties = value
        End Set
    End Property

    Public Property CurveViewProperties() As CurveViewProperties
        Get
            Return m_CurveViewProperties
        End Get
        Set(ByVal value As CurveViewProperties)
            m_CurveViewProperties = value
        End Set
    End Property

    Public Property CurveListViewProperties() As CurveListProperties
        Get
            Return m_CurveListViewProperties
        End Get
        Set(ByVal value As CurveListProperties)
            m_CurveListViewProperties = value
        End Set
    End Property


    Public Property NewCurveSettings() As NewCurveUserControlSettings
        Get
            Return m_NewCurveProperties
        End Get
        Set(ByVal value As NewCurveUserControlSettings)
            m_NewCurveProperties = value
        End Set
    End Property

    Public Property DatalistProperties() As CurveListProperties
        Get
            Return m_DataListProperties
        End Get
        Set(ByVal value As CurveListProperties)
            m_DataListProperties = value
        End Set
    End Property

    Public Property ViewDataPointsProperties() As ViewDataPointsProperties
        Get
            Return m_ViewDataPointsProperties
        End Get
        Set(ByVal value As ViewDataPointsProperties)
            m_ViewDataPointsProperties = value
        End Set
    End Property

    Public Property Irrad1PyranometerName() As String
        Get
            Return m_Irrad1PyranometerName
        End Get
        Set(ByVal value As String)
            m_Irrad1PyranometerName = value
        End Set
    End Property

    Public Property Irrad2PyranometerName() As String
        Get
            Return m_Irrad2PyranometerName
        End Get
        Set(ByVal value As String)
            m_Irrad2PyranometerName = value
        End Set
    End Property

    Public Property AutoConfiguration() As AutoCurveConfiguration
        Get
            Return m_AutoCurveProperties
        End Get
        Set(ByVal value As AutoCurveConfiguration)
            m_AutoCurveProperties = value
        End Set
    End Property

    ''' <summary>
    ''' After construction every settings property returns a fresh default object rather than
    ''' Nothing, until a caller assigns otherwise.
    ''' </summary>
    Public Sub New()
        m_NewCurveProperties = New NewCurveUserControlSettings
        InitalizeDefaults()
    End Sub

    ''' <summary>
    ''' Returns a typed copy made by Cloner.CloneObject.
    ''' </summary>
    Public Function Clone() As WorksheetProperties
        Return CType(Cloner.CloneObject(Me), WorksheetProperties)
    End Function

    Private Sub InitalizeDefaults()
        m_Irrad1PyranometerName = DEFAULT_IRRAD_PYRA
        m_Irrad2PyranometerName = DEFAULT_IRRAD_PYRA

        m_AutoCurveProperties = New AutoCurveConfiguration
        m_PageSettings = New IVPC_PageSettings

        m_MultiCurveViewProperties = New MultiCurveViewProperties
        m_CurveViewProperties = New CurveViewProperties
        m_NewCurveProperties = New NewCurveUserControlSettings
        m_DataListProperties = New CurveListProperties
        m_ViewDataPointsProperties = New ViewDataPointsProperties

        m_CurveListViewProperties = New CurveListProperties
    End Sub

    ''' <summary>
    ''' The private explicit implementation lets ICloneable callers get the same copy as the typed
    ''' Clone.
    ''' </summary>
    Private Function Clone1() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Class

Public Interface IMultiPlotProperties
    Property MarkerInterval() As Integer
    Property UseMarkers() As Boolean
    ''' <summary>
    ''' The plot mode uses the Mode type nested in MultiPlotProperties.
    ''' </summary>
    Property PlotMode() As MultiPlotProperties.Mode
    Property UseLinePatterns() As Boolean
    Property LineWidth() As Integer
    Property ShowPeakPower() As Boolean
    Property ShowLegend() As Boolean

    Sub BeginEdit()
    Sub Endedit()

End Interface
