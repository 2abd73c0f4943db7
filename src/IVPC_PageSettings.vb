''' <summary>
''' Page settings with the header, footer and curve layout chosen in PageSetupDialog and
''' PrintWhatDialog. Saved with the worksheet properties, it writes its own state: the printer
''' settings are never saved, and margins, orientation and paper only while a printer can be read.
''' </summary>
<Serializable()> Public Class IVPC_PageSettings
    Inherits System.Drawing.Printing.PageSettings
    Implements Runtime.Serialization.ISerializable

#Region "Public Enums"
    ''' <summary>
    ''' Saved as its integer value by GetObjectData and cast back on load, so reordering or
    ''' inserting members changes what existing saved settings print as.
    ''' </summary>
    Public Enum WhatToPrint
        CurveGrid
        TiledCurves
        SingleCurves
    End Enum

    ''' <summary>
    ''' Also saved as an integer, so the member order is part of the saved format.
    ''' </summary>
    Public Enum CurveRangeToPrint
        All
        Selected
    End Enum
#End Region

#Region "Private Members"
    ''' <summary>
    ''' Header and footer start empty rather than Nothing, and both are written and read back on
    ''' every save and load.
    ''' </summary>
    Private m_Header As String = ""
    Private m_Footer As String = ""
    Private m_PrintPageNumbers As Boolean = True
    Private m_PrintCurveDetails As Boolean = True
    Private m_PrintPoints As Boolean = False
    Private m_PrintGrid As Boolean = True
    ''' <summary>
    ''' A new instance lays curves out two across and two down.
    ''' </summary>
    Private m_NumCurvesAcross As Integer = 2
    Private m_NumCurvesDown As Integer = 2
    Private m_PrintAs As WhatToPrint = WhatToPrint.CurveGrid
    Private m_PrintRange As CurveRangeToPrint = CurveRangeToPrint.All
#End Region

#Region "Public Properties"
    Public Property Header() As String
        Get
            Return m_Header
        End Get
        Set(ByVal value As String)
            m_Header = value
        End Set
    End Property

    Public Property Footer() As String
        Get
            Return m_Footer
        End Get
        Set(ByVal value As String)
            m_Footer = value
        End Set
    End Property

    Public Property PrintPageNumbers() As Boolean
        Get
            Return m_PrintPageNumbers
        End Get
        Set(ByVal value As Boolean)
            m_PrintPageNumbers = value
        End Set
    End Property

    Public Property PrintCurveDetails() As Boolean
        Get
            Return m_PrintCurveDetails
        End Get
        Set(ByVal value As Boolean)
            m_PrintCurveDetails = value
        End Set
    End Property

    Public Property PrintPoints() As Boolean
        Get
            Return m_PrintPoints
        End Get
        Set(ByVal value As Boolean)
            m_PrintPoints = value
        End Set
    End Property

    Public Property PrintGrid() As Boolean
        Get
            Return m_PrintGrid
        End Get
        Set(ByVal value As Boolean)
            m_PrintGrid = value
        End Set
    End Property

    ''' <summary>
    ''' Tiled printing divides the page width by this, so it is at least 1.
    ''' </summary>
    Public Property NumCurvesAcross() As Integer
        Get
            Return m_NumCurvesAcross
        End Get
        Set(ByVal value As Integer)
            ' The value is stored unchecked, so whoever sets it has to keep the at-least-1 rule. A
            ' saved value is also restored unchecked.
            m_NumCurvesAcross = value
        End Set
    End Property

    Public Property NumCurvesDown() As Integer
        Get
            Return m_NumCurvesDown
        End Get
        Set(ByVal value As Integer)
            m_NumCurvesDown = value
        End Set
    End Property

    Public Property PrintAs() As WhatToPrint
        Get
            Return m_PrintAs
        End Get
        Set(ByVal value As WhatToPrint)
            m_PrintAs = value
        End Set
    End Property

    Public Property PrintRange() As CurveRangeToPrint
        Get
            Return m_PrintRange
        End Get
        Set(ByVal value As CurveRangeToPrint)
            m_PrintRange = value
        End Set
    End Property
#End Region

#Region "Serialization"
    ''' <summary>
    ''' The base constructor starts the page from the default printer's settings. New settings use
    ''' this constructor, and loading goes through the protected one.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Margins, orientation and paper come back only if they were saved and a printer is there; otherwise the current
    ''' printer's defaults stay.
    ''' </summary>
    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.New()
        ' Each key read here must match a name and type written in GetObjectData. GetString and
        ' the other getters throw when a key is missing, so a file that lacks any of these keys
        ' cannot be loaded.
        m_Header = info.GetString("Header")
        m_Footer = info.GetString("Footer")
        m_PrintPageNumbers = info.GetBoolean("PrintPageNumbers")
        m_PrintCurveDetails = info.GetBoolean("PrintCurveDetails")
        m_PrintPoints = info.GetBoolean("PrintPoints")
        m_PrintGrid = info.GetBoolean("PrintGrid")
        m_NumCurvesAcross = info.GetInt32("NumCurvesAcross")
        m_NumCurvesDown = info.GetInt32("NumCurvesDown")
        ' CType does not check that the integer is a defined member, so an unknown saved value
        ' passes through as an undefined enum value.
        m_PrintAs = CType(info.GetInt32("PrintAs"), WhatToPrint)
        m_PrintRange = CType(info.GetInt32("PrintRange"), CurveRangeToPrint)
        ' AndAlso keeps the page keys from being read when HasPage is false, which matters because
        ' GetObjectData writes them only then. IsValid is checked again here, so settings saved
        ' with a printer and opened without one keep the base defaults.
        If info.GetBoolean("HasPage") AndAlso PrinterSettings.IsValid Then
            Margins = New Printing.Margins(info.GetInt32("Left"), info.GetInt32("Right"), info.GetInt32("Top"), info.GetInt32("Bottom"))
            Landscape = info.GetBoolean("Landscape")
            PaperSize = New Printing.PaperSize(info.GetString("PaperName"), info.GetInt32("PaperWidth"), info.GetInt32("PaperHeight"))
            ' The three-argument PaperSize constructor takes no kind, so the saved raw kind is set
            ' afterwards.
            PaperSize.RawKind = info.GetInt32("PaperKind")
        End If
    End Sub

    ''' <summary>
    ''' Writes every key the protected constructor reads, with the same names and types.
    ''' </summary>
    Public Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("Header", m_Header)
        info.AddValue("Footer", m_Footer)
        info.AddValue("PrintPageNumbers", m_PrintPageNumbers)
        info.AddValue("PrintCurveDetails", m_PrintCurveDetails)
        info.AddValue("PrintPoints", m_PrintPoints)
        info.AddValue("PrintGrid", m_PrintGrid)
        info.AddValue("NumCurvesAcross", m_NumCurvesAcross)
        info.AddValue("NumCurvesDown", m_NumCurvesDown)
        ' Enums go out as Int32 to match GetInt32 on load.
        info.AddValue("PrintAs", CInt(m_PrintAs))
        info.AddValue("PrintRange", CInt(m_PrintRange))
        ' Without a valid printer the page properties throw, so they are left out.
        info.AddValue("HasPage", PrinterSettings.IsValid)
        If PrinterSettings.IsValid Then
            ' Margins and paper sizes are in hundredths of an inch.
            info.AddValue("Left", Margins.Left)
            info.AddValue("Right", Margins.Right)
            info.AddValue("Top", Margins.Top)
            info.AddValue("Bottom", Margins.Bottom)
            info.AddValue("Landscape", Landscape)
            info.AddValue("PaperName", PaperSize.PaperName)
            info.AddValue("PaperWidth", PaperSize.Width)
            info.AddValue("PaperHeight", PaperSize.Height)
            info.AddValue("PaperKind", PaperSize.RawKind)
        End If
    End Sub
#End Region

End Class
