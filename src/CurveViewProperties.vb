' Wraps a MultiPlotProperties instance and reports when it is replaced, through
' INotifyPropertyChanged. The event is written by hand over a delegate field marked NonSerialized,
' so subscribers are left out when the object is serialized and the data itself stays
' serializable. Setting PlotProperties raises PropertyChanged only when a different instance is
' assigned.
Imports Utilities
Imports System.ComponentModel

<Serializable()> _
Public Class CurveViewProperties
    Implements INotifyPropertyChanged
    Implements ICloneable

    <NonSerialized()> _
    Private m_PropertyChangedHandler As PropertyChangedEventHandler

    ' implementation for interface INotifyPropertyChanged
    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
            ' Delegate.Combine accepts a Nothing field, so the first subscriber simply becomes the
            ' handler.
            m_PropertyChangedHandler = CType([Delegate].Combine(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As PropertyChangedEventHandler)
            ' Removing the last subscriber leaves the field Nothing, which the RaiseEvent block
            ' checks for.
            m_PropertyChangedHandler = CType([Delegate].Remove(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event


    Dim m_PlotProperties As MultiPlotProperties
    Public Property PlotProperties() As MultiPlotProperties
        Get
            Return m_PlotProperties
        End Get
        Set(ByVal Value As MultiPlotProperties)
            ' This is a reference comparison: assigning the same instance raises nothing, but a
            ' new instance with identical content still raises the event.
            If m_PlotProperties IsNot Value Then
                m_PlotProperties = Value
                NotifyPropertyChanged("PlotProperties")
            End If
        End Set
    End Property

    Public Sub New()
        m_PlotProperties = New MultiPlotProperties
    End Sub

    Public Sub New(ByVal properties As CurveViewProperties)
        If properties IsNot Nothing Then
            ' The copy shares the source's MultiPlotProperties instance rather than cloning it,
            ' and with a Nothing source the field stays Nothing.
            m_PlotProperties = properties.PlotProperties
        End If
    End Sub

    Public Function Clone() As CurveViewProperties
        Return Cloner.CloneObject(Me)
    End Function

    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub

    Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
End Class
