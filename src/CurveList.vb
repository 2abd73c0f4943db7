Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' A bindable list of IVCurve with change tracking and a pre-delete event. m_Dirty and the delete
''' handlers are not serialized, so a deserialized list starts clean with no subscribers.
''' </summary>
<Serializable()> Public Class CurveList
    Inherits System.ComponentModel.BindingList(Of IVCurve)

    Sub New()
        RaiseListChangedEvents = True
        m_Dirty = False
    End Sub

#Region "Properties"

    <NonSerialized()> _
    Private m_Dirty As Boolean

    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal value As Boolean)
            If m_Dirty = value Then
                Exit Property
            End If
            m_Dirty = value

        End Set
    End Property

#End Region

#Region "Curve handling"
    ' Pass in CurveList type rather than List(Of IVCurve) because one strongly typed list cannot
    ' be assigned to a parameter declared as another strongly typed list: See MSDN article: 
    ' "Passing a Strongly Typed List as a Parameter in Visual Basic .NET" for more information.
    Public Overloads Sub AddRange(ByVal curves As CurveList)
        ' The count is taken before adding, so adding a list to itself doubles it once: 3 curves
        ' become 6. Each Add raises its own ListChanged.
        Dim i As Integer
        Dim curveCt As Integer = curves.Count
        For i = 0 To curveCt - 1
            Me.Add(curves.Item(i))
        Next
    End Sub

    ''' <summary>
    ''' Looks up an existing curve in the in-memory list.
    ''' </summary>
    ''' <param name="CurveID"></param>
    ''' <returns>Matching IVCurve if it is in the list, or Nothing if not found.</returns>
    Public Function FindCurve(ByVal curveID As Integer) As IVCurve
        ' Linear scan; with duplicate IDs the first match wins. Returns Nothing when the ID is
        ' absent or the list is empty.
        Dim returnValue As IVCurve
        For Each oneCurve As IVCurve In Me
            If oneCurve.CurveID = curveID Then
                returnValue = oneCurve
                Exit For
            End If
        Next

        Return returnValue      ' Will be null if not found.
    End Function

    ''' <summary>
    ''' Looks up an existing curve in the List.
    ''' </summary>
    ''' <param name="g_uid"></param>
    ''' <returns>Matching IVCurve if it is in the list, or Nothing if not found.</returns>
    Public Function FindCurve(ByVal g_uid As Guid) As IVCurve
        Dim returnValue As IVCurve
        For Each oneCurve As IVCurve In Me
            If oneCurve.GUID = g_uid Then
                returnValue = oneCurve
                Exit For
            End If
        Next

        Return returnValue      ' Will be null if not found.
    End Function
#End Region

    ' Return a list of the Curve IDs in this collection for convenience.
    Public Function GetCurveIDList() As List(Of Integer)
        Dim curveIds As New List(Of Integer)
        Dim curve As IVCurve
        For Each curve In Me
            curveIds.Add(curve.CurveID)
        Next
        Return curveIds
    End Function

    Public Delegate Sub ListDeletingEventHandler(ByVal sender As Object, ByVal curve As IVCurve)

    <NonSerialized()> _
    Private m_ListDeletingEventHandler As ListDeletingEventHandler

    ''' <summary>
    ''' Handlers are combined into one multicast delegate and run in subscription order. Removing a
    ''' handler that was never added leaves the handlers unchanged.
    ''' </summary>
    Public Custom Event ListDeletingEvent As ListDeletingEventHandler
        AddHandler(ByVal value As ListDeletingEventHandler)
            m_ListDeletingEventHandler = CType([Delegate].Combine(m_ListDeletingEventHandler, value), ListDeletingEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As ListDeletingEventHandler)
            m_ListDeletingEventHandler = CType([Delegate].Remove(m_ListDeletingEventHandler, value), ListDeletingEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal curve As IVCurve)
            If m_ListDeletingEventHandler IsNot Nothing Then
                m_ListDeletingEventHandler.Invoke(sender, curve)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Raised while the curve is still in the list. An exception from a handler escapes before
    ''' MyBase.RemoveItem, so the curve stays in the list. Clear goes through ClearItems, not this
    ''' method, so it raises no deleting event.
    ''' </summary>
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        ' We want a full-fledged deleting event that allows consumers to clean up or 
        ' warn the user that it's about to go.  Unfortunatiely, there's no pre event for 
        ' deleting an item, so we have to hack one in.
        Dim curve As IVCurve = Items.Item(index)
        If Not curve Is Nothing Then
            RaiseEvent ListDeletingEvent(Me, curve)
        End If
        MyBase.RemoveItem(index)
    End Sub

    ''' <summary>
    ''' Marks the list dirty as soon as AddNew starts, even if the new item is later cancelled.
    ''' </summary>
    Protected Overloads Overrides Sub OnAddingNew(ByVal e As System.ComponentModel.AddingNewEventArgs)
        MyBase.OnAddingNew(e)
        Dirty = True
    End Sub
    ''' <summary>
    ''' BindingList calls this only while RaiseListChangedEvents is True, so changes made with it
    ''' off do not set Dirty. Any raised change, resets included, sets Dirty; only an explicit Dirty
    ''' = False clears it.
    ''' </summary>
    Protected Overloads Overrides Sub OnListChanged(ByVal e As System.ComponentModel.ListChangedEventArgs)
        MyBase.OnListChanged(e)
        Dirty = True
    End Sub


End Class
