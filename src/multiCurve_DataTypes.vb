' Holds the saved state of a multi-curve view. MultiCurveViewDescriptor pairs a view name and a
' multi-plot title with the integer IDs of the curves shown and one MultiCurveViewProperties
' object. MultiCurveViewProperties keeps separate plot settings for the multi-plot and tiled
' modes, the current ViewMode, and the grid layout: visible columns, column widths, sort string
' and legend source name. Its setters raise PropertyChanged only when the stored value changes,
' judged by string comparison, enum inequality or reference identity. Both classes are
' Serializable, and both clone through Cloner.CloneObject.
Imports System.Collections.Generic
Imports System.ComponentModel

<Serializable()> _
Public Class MultiCurveViewDescriptor
    Implements ICloneable
    Private m_Name As String
    Private m_MultiPlotTitle As String = ""
    Private m_MultiCurveViewProperties As MultiCurveViewProperties
    Private m_CurveIDs As List(Of Integer)

#Region "properties"
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property
    Public Property MultiPlotTitle() As String
        Get
            Return m_MultiPlotTitle
        End Get
        Set(ByVal Value As String)
            ' VB's <> treats Nothing as an empty string. With the default "" title, assigning
            ' Nothing therefore compares equal and nothing changes. When a non-empty title is
            ' replaced by Nothing, it is stored as "", so the getter does not return Nothing after
            ' that assignment.
            If m_MultiPlotTitle <> Value Then
                If Value Is Nothing Then
                    m_MultiPlotTitle = ""
                Else
                    m_MultiPlotTitle = Value
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the live list, so a caller that adds or removes IDs changes this
    ''' descriptor directly.
    ''' </summary>
    Public Property CurveID_List() As List(Of Integer)
        Get
            Return m_CurveIDs
        End Get
        Set(ByVal value As List(Of Integer))
            m_CurveIDs = value
        End Set
    End Property
    Public Property ViewProperties() As MultiCurveViewProperties
        Get
            Return m_MultiCurveViewProperties
        End Get
        Set(ByVal value As MultiCurveViewProperties)
            m_MultiCurveViewProperties = value
        End Set
    End Property


#End Region
#Region "constructor(s)"

    Public Sub New()
        m_Name = ""
        m_MultiCurveViewProperties = New MultiCurveViewProperties()
        m_CurveIDs = New List(Of Integer)
    End Sub

    Public Sub New(ByVal view_name As String)
        m_Name = view_name
        m_MultiCurveViewProperties = New MultiCurveViewProperties()
        m_CurveIDs = New List(Of Integer)
    End Sub

    ''' <summary>
    ''' When properties is Nothing, ViewProperties stays Nothing. The object passed in is stored by
    ''' reference, not copied. This overload never sets m_Name, so Name stays Nothing.
    ''' </summary>
    Public Sub New(ByVal properties As MultiCurveViewProperties)
        If properties IsNot Nothing Then m_MultiCurveViewProperties = properties
        m_CurveIDs = New List(Of Integer)
    End Sub

    ''' <summary>
    ''' The caller's list is kept, not copied. Passing Nothing leaves CurveID_List as Nothing, and
    ''' m_Name is not set here either.
    ''' </summary>
    Public Sub New(ByVal curveIDs As List(Of Integer))
        If curveIDs IsNot Nothing Then m_CurveIDs = curveIDs
        m_MultiCurveViewProperties = New MultiCurveViewProperties()
    End Sub


#End Region



    ''' <summary>
    ''' Delegates the copy to Cloner.CloneObject and casts the result back. The ICloneable
    ''' implementation below routes to this typed version.
    ''' </summary>
    Public Function Clone() As MultiCurveViewDescriptor
        Return CType(Cloner.CloneObject(Me), MultiCurveViewDescriptor)
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Class

<Serializable()> _
Public Class MultiCurveViewProperties
    Implements System.ComponentModel.INotifyPropertyChanged
    Implements ICloneable

    Public Const DEFAULT_LINE_WIDTH = 40
    Public Const DEFAULT_MARKER_INTERVAL = 16

    Public Const DEFAULT_WIDTH = 640
    Public Const DEFAULT_HEIGHT = 480

    Private m_MultiPlotProperties As MultiPlotProperties
    Private m_TilePlotProperties As MultiPlotProperties


    ' Grid view properties
    Private m_GridVisibleColumnList As New List(Of String)
    Private m_ViewMode As ViewModeType = ViewModeType.MULTIPLOT
    Private m_GridSort As String = ""

    ' The variable name of the source of legend names 
    Private m_LegendSourceName As String = ""
    Private m_GridColumnWidths As New Hashtable

    ' Property change notifications
    <NonSerialized()> _
    Private m_PropertyChangedHandler As PropertyChangedEventHandler

    ''' <summary>
    ''' A custom event keeps the handler list in a field marked NonSerialized, so subscribers are
    ''' not written out when the object is serialized. Delegate.Combine and Delegate.Remove accept a
    ''' Nothing field, and raising the event with no subscribers does nothing.
    ''' </summary>
    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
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


#Region "properties"

    Public Property LegendSourceName() As String
        Get
            Return m_LegendSourceName
        End Get
        Set(ByVal value As String)
            ' A Nothing value is stored as "", so once a change is applied LegendSourceName never
            ' returns Nothing.
            If String.Compare(m_LegendSourceName, value) <> 0 Then
                If value Is Nothing Then
                    m_LegendSourceName = ""
                Else
                    m_LegendSourceName = value
                End If
                NotifyPropertyChanged("LegendSourceName")
            End If
        End Set
    End Property

    Public Property GridVisibleColumnList() As List(Of String)
        Get
            Return m_GridVisibleColumnList
        End Get
        Set(ByVal value As List(Of String))
            ' This is a reference check: editing the current list in place raises no notification,
            ' so assign a new list to report a change.
            If (Not (m_GridVisibleColumnList Is value)) Then
                m_GridVisibleColumnList = value
                NotifyPropertyChanged("GridVisibleColumnList")
            End If
        End Set
    End Property

    Public Property GridColumnWidths() As Hashtable
        Get
            Return m_GridColumnWidths
        End Get
        Set(ByVal Value As Hashtable)
            ' This is the same reference check as for the column list: adding or changing entries
            ' in the current Hashtable raises no notification.
            If (Not (m_GridColumnWidths Is Value)) Then
                m_GridColumnWidths = Value
                NotifyPropertyChanged("GridColumnWidths")
            End If
        End Set
    End Property


    Public Property GridSort() As String
        Get
            Return m_GridSort
        End Get
        Set(ByVal value As String)
            If String.Compare(m_GridSort, value) <> 0 Then
                m_GridSort = value
                NotifyPropertyChanged("GridSort")
            End If
        End Set
    End Property

    Public Enum ViewModeType
        MULTIPLOT
        TILED
    End Enum
    Public Property ViewMode() As ViewModeType
        Get
            Return m_ViewMode
        End Get
        Set(ByVal value As ViewModeType)
            ' Assigning the current mode raises no event. For example, setting MULTIPLOT over the
            ' default MULTIPLOT changes nothing.
            If m_ViewMode <> value Then
                m_ViewMode = value
                NotifyPropertyChanged("ViewMode")
            End If
        End Set
    End Property

    Public Property MultiPlotProperties() As MultiPlotProperties
        Get
            Return m_MultiPlotProperties
        End Get
        Set(ByVal value As MultiPlotProperties)
            ' Reference check: changing fields of the current MultiPlotProperties raises no
            ' notification here, and only assigning a different instance does.
            If (Not (m_MultiPlotProperties Is value)) Then
                m_MultiPlotProperties = value
                NotifyPropertyChanged("MultiPlotProperties")
            End If
        End Set
    End Property

    Public Property TilePlotProperties() As MultiPlotProperties
        Get
            Return m_TilePlotProperties
        End Get
        Set(ByVal value As MultiPlotProperties)
            If (Not (m_TilePlotProperties Is value)) Then
                m_TilePlotProperties = value
                NotifyPropertyChanged("TilePlotProperties")
            End If
        End Set
    End Property

#End Region
#Region "constructor(s)"
    Public Sub New()
        m_MultiPlotProperties = New MultiPlotProperties
        m_TilePlotProperties = New MultiPlotProperties
        ' ShowLegend is set to True on the multi-plot settings only. The tile settings keep
        ' whatever the MultiPlotProperties constructor gives them.
        MultiPlotProperties.ShowLegend = True

    End Sub

    ''' <summary>
    ''' The plot properties, column list and width table are taken by reference, so both objects
    ''' share them and an edit made through one shows in the other. The other fields go through the
    ''' setters, which compare against this object's defaults. No handler can be attached yet, so no
    ''' PropertyChanged reaches anyone. If properties is Nothing, both plot-property fields stay
    ''' Nothing, unlike with the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal properties As MultiCurveViewProperties)
        If properties IsNot Nothing Then
            m_MultiPlotProperties = properties.MultiPlotProperties
            m_TilePlotProperties = properties.TilePlotProperties
            GridVisibleColumnList = properties.GridVisibleColumnList
            GridColumnWidths = properties.GridColumnWidths
            ViewMode = properties.ViewMode
            GridSort = properties.GridSort
            LegendSourceName = properties.LegendSourceName
        End If

    End Sub

#End Region

    Public Function Clone() As MultiCurveViewProperties
        Return DirectCast(Cloner.CloneObject(Me), MultiCurveViewProperties)
    End Function
    ''' <summary>
    ''' Passes Me as sender, so handlers receive this properties object together with the property
    ''' name supplied by the setter.
    ''' </summary>
    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function


End Class
