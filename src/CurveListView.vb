' Provides a bindable view over a CurveList that can be sorted and filtered by category. The
' constructor copies the source curves with change events switched off, then sends a single reset.
' Sort parses a string such as "Name DESC" into a property descriptor on IVCurve and sorts the
' inner list in place. Filter holds a category number as text and rebuilds the items from the
' source. Events from the source keep the view in step: additions are filtered and re-sorted, and
' deletions use the curve recorded by ListDeletingEvent.
Option Explicit On 

Imports System
Imports System.Text
Imports System.ComponentModel


Public Class CurveListView
   Inherits BindingList(Of IVCurve)
   Implements IBindingListView

   Private WithEvents m_SourceList As CurveList
   Private _isSorted As Boolean
   Private m_SortDirection As ListSortDirection
   Private m_SortPropertyDescriptor As PropertyDescriptor
   Private m_Filter As String
   ''' <summary>
   ''' Set by ListDeletingEvent just before the source raises ItemDeleted. It is needed because this
   ''' view's order and contents differ from the source, so the deleted source index cannot identify
   ''' the item here.
   ''' </summary>
   Private m_curveBeingRemoved As IVCurve = Nothing

   Public Sub New(ByVal sourceList As CurveList)
      m_SourceList = sourceList
      ' Events are suppressed during the bulk load so that binding sees one reset rather than one
      ' event per curve.
      Me.RaiseListChangedEvents = False

      LoadSourceList()

      Me.RaiseListChangedEvents = True
      Me.ResetBindings()


   End Sub

   Public Overloads Property Sort() As String
      Get
         ' Builds strings such as "CategoryNumber DESC"; an ascending sort has no suffix, and an
         ' unsorted view returns an empty string.
         If (Me.IsSortedCore) Then
            Dim sortString As New StringBuilder
            sortString.Append(Me.SortPropertyCore.Name)
            If (Me.SortDirectionCore = ListSortDirection.Descending) Then
               sortString.Append(" ").Append("DESC")
            End If
            Return sortString.ToString
         End If
         Return String.Empty
      End Get
      Set(ByVal value As String)
         ' Split() with no arguments splits on whitespace. An empty string yields one empty field,
         ' whose property lookup fails, so unknown or blank names leave the order unchanged. Only
         ' an exact "DESC" sorts descending; "desc" sorts ascending.
         Dim sorts() As String = value.Split()
         If (sorts.Length = 0) Then Return

         Dim sortField As String = sorts(0)
         Dim sortOption As ListSortDescription


         If ((sorts.Length > 1) AndAlso (sorts(1) = "DESC")) Then
            sortOption = CreateListSortDescription(sortField, ListSortDirection.Descending)
         Else
            sortOption = CreateListSortDescription(sortField, ListSortDirection.Ascending)
         End If
         Me.ApplySort(sortOption)
      End Set
   End Property

   Property Filter() As String Implements IBindingListView.Filter
      Set(ByVal value As String)
         ' Only a changed value rebuilds the list, so setting the same filter twice costs nothing.
         If (Not (String.Compare(m_Filter, value) = 0)) Then
            m_Filter = value
            Me.UpdateFilter()
         End If
      End Set
      Get
         Return m_Filter
      End Get
   End Property
   ''' <summary>
   ''' Multi-column sorting is not offered: this returns Nothing and the collection overload of
   ''' ApplySort does nothing.
   ''' </summary>
   ReadOnly Property SortDescriptions() As ListSortDescriptionCollection Implements IBindingListView.SortDescriptions
      Get
         Return Nothing
      End Get
   End Property

   ReadOnly Property SupportsAdvancedSorting() As Boolean Implements IBindingListView.SupportsAdvancedSorting
      Get
         Return False
      End Get
   End Property

   ReadOnly Property SupportsFiltering() As Boolean Implements IBindingListView.SupportsFiltering
      Get
         Return False
      End Get
   End Property

   Sub ApplySort(ByVal sorts As ListSortDescriptionCollection) Implements IBindingListView.ApplySort

   End Sub

   Overloads Sub RemoveFilter() Implements IBindingListView.RemoveFilter

      ' Clearing the filter reloads every source curve and then reapplies any active sort.
      m_Filter = ""
      Me.UpdateFilter()

   End Sub

   Private Sub LoadSourceList()
      For Each curve As IVCurve In m_SourceList
         MyBase.Add(curve)
      Next
   End Sub

   Protected Sub ApplySort(ByVal sortDescript As ListSortDescription)
      If sortDescript IsNot Nothing Then
         Me.ApplySortCore(sortDescript.PropertyDescriptor, sortDescript.SortDirection)
      End If
   End Sub

   Private Function CreateListSortDescription(ByVal propertyName As String, ByVal direction As ListSortDirection) As ListSortDescription
      Dim propDesc As PropertyDescriptor = Me.GetPropertyDescriptor(propertyName)
      If propDesc Is Nothing Then
         Return Nothing
      Else
         Return New ListSortDescription(propDesc, direction)
      End If
   End Function

   Private Function GetPropertyDescriptor(ByVal propertyName As String) As PropertyDescriptor
      Return TypeDescriptor.GetProperties(GetType(IVCurve)).Find(propertyName, False)
   End Function


   Protected Overrides Sub ApplySortCore(ByVal myProperty As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
      m_SortPropertyDescriptor = myProperty
      m_SortDirection = direction

      ' The inner list is sorted directly, which reorders the items without raising per-item
      ' events; the Reset event afterwards tells bound controls to reread everything.
      Dim unsorted As List(Of IVCurve) = DirectCast(Me.Items, List(Of IVCurve))
      If unsorted IsNot Nothing Then

         Dim comparer As New PropertyComparer(Of IVCurve)(myProperty, direction)
         unsorted.Sort(comparer)
         _isSorted = True
      Else
         _isSorted = False
      End If

      OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))

   End Sub

   ''' <summary>
   ''' Only the flag is cleared; the current order stays as it is.
   ''' </summary>
   Protected Overrides Sub RemoveSortCore()
      _isSorted = False
   End Sub

   Protected Overrides ReadOnly Property SupportsSortingCore() As Boolean
      Get
         Return True
      End Get
   End Property

   Protected Overrides ReadOnly Property IsSortedCore() As Boolean
      Get
         Return _isSorted
      End Get
   End Property

   Protected Overrides ReadOnly Property SortDirectionCore() As System.ComponentModel.ListSortDirection
      Get
         Return m_SortDirection
      End Get
   End Property

   Protected Overrides ReadOnly Property SortPropertyCore() As System.ComponentModel.PropertyDescriptor
      Get
         Return m_SortPropertyDescriptor
      End Get
   End Property

   Private Sub UpdateFilter()
      Me.RaiseListChangedEvents = False
      If m_Filter IsNot Nothing AndAlso m_Filter <> "" Then
         ' The filter text must parse as an integer, or CInt throws; "3" keeps only curves whose
         ' CategoryNumber is 3.
         Dim category As Integer = CInt(m_Filter)
         ClearItems()
         For Each curve As IVCurve In m_SourceList
            If curve.CategoryNumber = category Then
               Me.Add(curve)
            End If
         Next
      Else
         ClearItems()
         LoadSourceList()
      End If
      ' Rebuilding restores source order, so an active sort is applied again before bindings
      ' reset.
      If _isSorted Then
         Me.ApplySortCore(Me.SortPropertyCore, Me.SortDirectionCore)
      End If
      Me.RaiseListChangedEvents = True
      Me.ResetBindings()

   End Sub
   Private Sub m_SourceList_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles m_SourceList.AddingNew

   End Sub


   Private Sub m_SourceList_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles m_SourceList.ListChanged
      Select Case e.ListChangedType

         Case System.ComponentModel.ListChangedType.ItemAdded
            ' NewIndex refers to the source list, which is why the curve is read from there. It
            ' is added only if it passes the category filter, and an active sort is reapplied.
            Dim addedCurve As IVCurve = m_SourceList(e.NewIndex)
            ' Uses the same rule as UpdateFilter: there is no filter, or the category matches.
            If m_Filter Is Nothing OrElse m_Filter = "" OrElse addedCurve.CategoryNumber = CInt(m_Filter) Then
               Me.Add(addedCurve)
               If _isSorted Then
                  Me.ApplySortCore(Me.SortPropertyCore, Me.SortDirectionCore)
               End If
            End If
         Case System.ComponentModel.ListChangedType.ItemDeleted
            ' Removes the recorded curve by reference; a curve that the filter had excluded is not
            ' found here, and nothing changes.
            Me.Remove(m_curveBeingRemoved)
            m_curveBeingRemoved = Nothing

         ' Moves, resets and item changes in the source are not mirrored into this view.
         Case System.ComponentModel.ListChangedType.ItemMoved

         Case System.ComponentModel.ListChangedType.Reset

         Case System.ComponentModel.ListChangedType.ItemChanged

      End Select
   End Sub


   Private Sub m_SourceList_ListDeletingEvent(ByVal sender As Object, ByVal curve As IVCurve) Handles m_SourceList.ListDeletingEvent
      m_curveBeingRemoved = curve
   End Sub
End Class
