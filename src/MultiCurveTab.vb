''' <summary>
''' Hosts one MultiCurveViewControl inside a tab page and forwards most properties and methods to
''' that control or its data grid. A tab is built either from a document, view settings and curves,
''' or from a saved MultiCurveViewDescriptor. GetViewDescriptor builds the matching descriptor from
''' the tab text, plot title, curve IDs and view properties. Close raises IsClosing, closes the
''' inner control, removes the tab from its parent, raises Closed and then disposes the tab. The
''' control's close button runs this same path, and curve double-clicks from the control are
''' re-raised with the tab as sender.
''' </summary>
Public Class MultiCurveTab : Inherits System.Windows.Forms.TabPage

    Public Event IsClosing(ByVal sender As MultiCurveTab)
    Public Event Closed(ByVal sender As MultiCurveTab)
    Public Event CurveDoubleClick(ByVal sender As MultiCurveTab, ByVal e As MultiCurveEventArgs)

    Private WithEvents m_MultiCurveCtl As MultiCurveViewControl
    Private m_MultiCurveNumber As Integer

    Public ReadOnly Property MultiCurveControl() As MultiCurveViewControl
        Get
            Return m_MultiCurveCtl
        End Get
    End Property

    Public Property MultiCurveNumber() As Integer
        Get
            Return m_MultiCurveNumber
        End Get
        Set(ByVal Value As Integer)
            m_MultiCurveNumber = Value
        End Set
    End Property

    Public ReadOnly Property SelectedCurve() As IVCurve
        Get
            Return Me.MultiCurveControl.DataGrid.CurrentCurve
        End Get
    End Property
    Public ReadOnly Property SelectedCurves() As CurveList
        Get
            Return Me.MultiCurveControl.GetSelectedCurves()
        End Get
    End Property

    Public ReadOnly Property HideShowContextMenu() As ContextMenuStrip
        Get
            Return Me.MultiCurveControl.DataGrid.HideShowContextMenu
        End Get
    End Property

    Public ReadOnly Property Curves() As CurveList
        Get
            Return Me.MultiCurveControl.CurveList
        End Get
    End Property

    Public Property Dirty() As Boolean
        Get
            Return Me.MultiCurveControl.Dirty
        End Get
        Set(ByVal value As Boolean)
            Me.MultiCurveControl.Dirty = value
        End Set
    End Property

    Public Sub New(ByRef dataDoc As IvDataDocument, ByRef mySettings As MultiCurveViewProperties, ByVal curves As CurveList)
        m_MultiCurveCtl = New MultiCurveViewControl(dataDoc, mySettings, curves)
        m_MultiCurveCtl.Location = New Point(0, 0)
        ' The size comes from the page at construction time, and the four-sided anchor then keeps
        ' the control filling the page as the page resizes.
        m_MultiCurveCtl.Size = New Size(Me.Size.Width, Me.Size.Height)
        m_MultiCurveCtl.TabIndex = 0
        m_MultiCurveCtl.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom

        Me.Controls.Add(m_MultiCurveCtl)
    End Sub

    ''' <summary>
    ''' Reopens a saved multi-plot: its curves are found by ID in the document, and IDs no longer there
    ''' are skipped.
    ''' </summary>
    Public Sub New(ByRef dataDoc As IvDataDocument, ByVal desc As MultiCurveViewDescriptor)
        Me.New(dataDoc, desc.ViewProperties, FindCurves(dataDoc, desc.CurveID_List))
        ' The name and title are set only after the chained constructor has created the inner
        ' control, because MultiPlot is reached through that control.
        Me.Text = desc.Name
        Me.MultiCurveControl.MultiPlot.Title = desc.MultiPlotTitle
    End Sub

    Private Shared Function FindCurves(ByVal dataDoc As IvDataDocument, ByVal curveIDs As List(Of Integer)) As CurveList
        Dim curves As New CurveList
        ' The returned list follows the order of the saved IDs, and an empty ID list gives an
        ' empty CurveList.
        For Each id As Integer In curveIDs
            Dim crv As IVCurve = dataDoc.Curves.FindCurve(id)
            If crv IsNot Nothing Then curves.Add(crv)
        Next
        Return curves
    End Function

    Public Function GetViewDescriptor() As MultiCurveViewDescriptor
        Dim viewDescrip As New MultiCurveViewDescriptor
        viewDescrip.Name = Me.Text
        viewDescrip.MultiPlotTitle = MultiCurveControl.MultiPlot.Title
        viewDescrip.CurveID_List = Me.MultiCurveControl.CurveList.GetCurveIDList()
        viewDescrip.ViewProperties = MultiCurveControl.GetCopyOfViewProperties
        Return viewDescrip
    End Function

    Public Sub UpdateProperties()
        Me.MultiCurveControl.UpdateUnboundData()
    End Sub

    Public Function Copy() As CurveList
        Return Me.MultiCurveControl.Copy()
    End Function
    Public Sub AddCurves(ByVal curves As CurveList)
        Me.MultiCurveControl.AddCurves(curves)
    End Sub

    Public Sub RemoveSelectedCurves()
        Me.MultiCurveControl.RemoveSelectedCurves()
    End Sub

    Public Sub UpdateHideShowContextMenu(ByVal ignore As Boolean)
        Me.MultiCurveControl.DataGrid.UpdateHideShowContextMenu(ignore)
    End Sub

    Public Sub Close()
        ' IsClosing fires while the tab is still parented and its control is still open, so
        ' handlers can still read curves or call GetViewDescriptor.
        RaiseEvent IsClosing(Me)
        Me.MultiCurveControl.Close()
        If Me.Parent IsNot Nothing Then
            Me.Parent.Controls.Remove(Me)
        End If
        ' Closed fires after the tab has left its parent but before Dispose, so handlers receive
        ' an object that is not yet disposed.
        RaiseEvent Closed(Me)
        Me.Dispose()
    End Sub

    Private Sub m_MultiCurveCtl_CloseButtonClick(ByVal sender As MultiCurveViewControl) Handles m_MultiCurveCtl.CloseButtonClick
        ' Routing through Close makes the close button raise both IsClosing and Closed.
        Me.Close()
    End Sub

    Private Sub m_MultiCurveCtl_CurveDoubleClick(ByVal sender As Object, ByVal e As MultiCurveEventArgs) Handles m_MultiCurveCtl.CurveDoubleClick
        ' Passing Me instead of the inner control lets listeners tell which tab the double-clicked
        ' curve belongs to.
        RaiseEvent CurveDoubleClick(Me, e)
    End Sub

End Class
