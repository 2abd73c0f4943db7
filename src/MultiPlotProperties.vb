''' <summary>
''' The settings of a multi-plot or tile plot, saved with the view settings in .ivd and IVPC.CFG.
''' </summary>
<Serializable()> Public Class MultiPlotProperties
    Implements ICloneable

    ''' <summary>
    ''' These are the defaults for a new instance. No setter below checks or limits the value it is
    ''' given.
    ''' </summary>
    Private m_LineWidth As Integer = 2
    Private m_MarkerInterval As Integer = 16
    ''' <summary>
    ''' A new instance starts in IV_CURVE_ONLY rather than in the enum's first member, BOTH.
    ''' </summary>
    Private m_PlotMode As Mode = Mode.IV_CURVE_ONLY
    Private m_UseMarkers As Boolean = False
    Private m_UseLinePatterns As Boolean = False
    Private m_ShowLegend As Boolean = True
    Private m_ShowPeakPower As Boolean = False

    Public Property LineWidth() As Integer
        Get
            Return m_LineWidth
        End Get
        Set(ByVal Value As Integer)
            m_LineWidth = Value
        End Set
    End Property

    Public Property MarkerInterval() As Integer
        Get
            Return m_MarkerInterval
        End Get
        Set(ByVal Value As Integer)
            m_MarkerInterval = Value
        End Set
    End Property

    Public Property PlotMode() As Mode
        Get
            Return m_PlotMode
        End Get
        Set(ByVal Value As Mode)
            m_PlotMode = Value
        End Set
    End Property

    Public Property UseMarkers() As Boolean
        Get
            Return m_UseMarkers
        End Get
        Set(ByVal Value As Boolean)
            m_UseMarkers = Value
        End Set
    End Property

    Public Property UseLinePatterns() As Boolean
        Get
            Return m_UseLinePatterns
        End Get
        Set(ByVal Value As Boolean)
            m_UseLinePatterns = Value
        End Set
    End Property

    Public Property ShowLegend() As Boolean
        Get
            Return m_ShowLegend
        End Get
        Set(ByVal Value As Boolean)
            m_ShowLegend = Value
        End Set
    End Property

    Public Property ShowPeakPower() As Boolean
        Get
            Return m_ShowPeakPower
        End Get
        Set(ByVal Value As Boolean)
            m_ShowPeakPower = Value
        End Set
    End Property

    ''' <summary>
    ''' The typed Clone returns the copy made by Cloner.CloneObject, so callers need no cast.
    ''' </summary>
    Public Function Clone() As MultiPlotProperties
        Return CType(Cloner.CloneObject(Me), MultiPlotProperties)
    End Function
    ''' <summary>
    ''' ICloneable.Clone is implemented privately and forwards to the typed Clone. Both routes give
    ''' the same copy, and the class's public Clone stays typed.
    ''' </summary>
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function

    ''' <summary>
    ''' Saved as part of the settings, so renaming or reordering members can change what existing
    ''' saved files load as.
    ''' </summary>
    Public Enum Mode
        BOTH
        IV_CURVE_ONLY
        POWER_CURVE_ONLY
    End Enum
End Class
