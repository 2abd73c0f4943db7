' Holds the view settings for one curve: a name, a plot title, a numeric curve ID, a ShowOriginal
' flag and a CurveViewProperties object. The constructor sets both strings to empty and creates a
' fresh properties object, so neither is Nothing until a caller assigns it. The class is marked
' Serializable, and copies are made through Cloner.CloneObject.
Imports Utilities

<Serializable()> _
Public Class CurveViewDescriptor
    Implements ICloneable
    Dim m_Name As String
    Dim m_PlotTitle As String
    ''' <summary>
    ''' Left at Integer's default of 0 by the constructor, and the setter accepts any value without
    ''' checking its range.
    ''' </summary>
    Dim m_CurveID As Integer
    Dim m_ShowOriginal As Boolean
    Dim m_Properties As CurveViewProperties

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property PlotTitle() As String
        Get
            Return m_PlotTitle
        End Get
        Set(ByVal Value As String)
            m_PlotTitle = Value
        End Set
    End Property

    Public Property Properties() As CurveViewProperties
        Get
            Return m_Properties
        End Get
        Set(ByVal Value As CurveViewProperties)
            m_Properties = Value
        End Set
    End Property

    Public Property CurveID() As Integer
        Get
            Return m_CurveID
        End Get
        Set(ByVal Value As Integer)
            m_CurveID = Value
        End Set
    End Property

    Public Property ShowOriginal() As Boolean
        Get
            Return m_ShowOriginal
        End Get
        Set(ByVal Value As Boolean)
            m_ShowOriginal = Value
        End Set
    End Property

    Public Sub New()
        m_ShowOriginal = False

        m_Name = ""
        m_PlotTitle = ""
        m_Properties = New CurveViewProperties
    End Sub

    ''' <summary>
    ''' The typed Clone and the ICloneable implementation below both go through Cloner.CloneObject,
    ''' so they return the same kind of copy.
    ''' </summary>
    Public Function Clone() As CurveViewDescriptor
        Return Cloner.CloneObject(Me)
    End Function
    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Class
