' A curve-comparison control shows one shared list of IV curves three ways: an overlaid plot
' (chtPlot, exposed as MultiPlot), a tiled plot created in code and laid over the same panel, and
' a grid bound to a CurveListView. Every change to the list goes through
' RebuildMultiplotAndTilePlot, which rebinds the grid, refills the overlaid plot and has the tiled
' plot build itself from it. Selection is relayed between the grid and whichever plot is showing
' through the event handlers at the end. Saved settings live in a MultiCurveViewProperties object
' handed to the public constructor, which fills in any missing lists before OnLoad reads them;
' UpdateUnboundData copies the live grid and plot state back into that object. Dirty combines this
' control's own flag with the flags of the grid and both plots.
Imports ZedGraph
Imports System.Runtime.InteropServices


Partial Public Class MultiCurveViewControl
    Implements IHighContrastMode
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The view-mode selector binds to ViewMode in OnLoad with OnPropertyChanged, so this event is
    ''' what pushes ViewMode changes out to it.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The name passed must match the property name exactly, or bindings on that property are not
    ''' refreshed.
    ''' </summary>
    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(info))
    End Sub


    '======================================================
    '     Member Variables
    '======================================================
    Private m_Dirty As Boolean = False
    Private m_CurveList As New CurveList()
    ''' <summary>
    ''' Declared WithEvents so CurveDeletingHandler receives CurveDeleting; it is assigned only in
    ''' the public constructor.
    ''' </summary>
    Private WithEvents m_DataDocument As IvDataDocument
    ''' <summary>
    ''' Created here rather than by the designer; the public constructor sizes it to chtPlot and
    ''' adds it to pnlTopWorkingArea, and WithEvents wires its SelectionChanged handler.
    ''' </summary>
    Private WithEvents m_TilePlot As New TilePlot()
    Private m_IsHighContrastMode As Boolean = False
    Private m_ControlHelper As New ControlHelper()

    ' User Properties controlling control 
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
    System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Private m_ViewProperties As MultiCurveViewProperties = New MultiCurveViewProperties()

    Public Event CurveDoubleClick(ByVal sender As Object, ByVal e As MultiCurveEventArgs)
    Public Event CloseButtonClick(ByVal sender As MultiCurveViewControl)

    Private ReadOnly Property DataDocument() As IvDataDocument
        Get
            Return m_DataDocument
        End Get
    End Property

    <System.ComponentModel.Browsable(false)> _
     Private ReadOnly Property ViewProperties() As MultiCurveViewProperties
        Get
            Return m_ViewProperties
        End Get
    End Property

    ''' <summary>
    ''' Starts True, so curve double-clicks from the grid and tile-plot resizing stay off until the
    ''' first EndEdit, which OnLoad or a rebuild performs.
    ''' </summary>
    Private m_IsEditing As Boolean = True
    Public ReadOnly Property IsEditing() As Boolean
        Get
            Return m_IsEditing
        End Get
    End Property

    Public ReadOnly Property MultiPlot() As MultiPlot
        Get
            Return chtPlot
        End Get
    End Property

    Public ReadOnly Property TilePlot() As TilePlot
        Get
            Return m_TilePlot
        End Get
    End Property

    ''' <summary>
    ''' Each assignment wraps the list in a new CurveListView and rebinds the grid, even when the
    ''' same list is assigned again, as RebuildMultiplotAndTilePlot does.
    ''' </summary>
    Public Property CurveList() As CurveList
        Get
            Return m_CurveList
        End Get
        Set(value As CurveList)
            m_CurveList = value
            Dim curves As New CurveListView(Me.CurveList)
            DataGrid.DataSource = curves
        End Set
    End Property

    Public ReadOnly Property DataGrid() As IvpcDataGrid
        Get
            Return grdCurves
        End Get
    End Property

    Private Structure DisplayValueType
        Private m_Display As String
        Public m_Value As String

        Public Property Display() As String
            Get
                Return m_Display
            End Get
            Set(value As String)
                m_Display = value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return m_Value
            End Get
            Set(value As String)
                m_Value = value
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' The stored name is validated against the grid's columns first, so an unknown name is saved
    ''' as "CurveID"; both plots' legends are then refreshed.
    ''' </summary>
    Public Property LegendSourceName() As String
        Get
            Return ViewProperties.LegendSourceName
        End Get
        Set(value As String)
            ViewProperties.LegendSourceName = ValidateLegendSourceName(value)
            NotifyPropertyChanged("LegendSourceName")
            UpdateLegends()
            Dirty = True
        End Set
    End Property

    ''' <summary>
    ''' SetDisplayMode stores the mode and swaps plot visibility before observers are notified.
    ''' </summary>
    Public Property ViewMode() As MultiCurveViewProperties.ViewModeType
        Get
            Return ViewProperties.ViewMode
        End Get
        Set(value As MultiCurveViewProperties.ViewModeType)
            SetDisplayMode(value)
            NotifyPropertyChanged("ViewMode")
            ' Mono's binding follows only a ViewModeChanged event, so the buttons are set here too.
            vmcViewMode.ViewModeSelection = value
            Dirty = True
        End Set
    End Property

    ''' <summary>
    ''' Reading ORs four flags: this control's, the grid's, and both plots'. Setting False clears
    ''' all four, while setting True sets only this control's flag.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            Return m_Dirty Or grdCurves.Dirty Or Me.MultiPlot.Dirty Or Me.TilePlot.Dirty
        End Get
        Set(value As Boolean)
            m_Dirty = value
            If value = False Then
                grdCurves.Dirty = False
                Me.MultiPlot.Dirty = False
                Me.TilePlot.Dirty = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Acts only when the value actually changes, so repeating the same value neither restyles the
    ''' control nor marks it dirty.
    ''' </summary>
    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(value As Boolean)
            If m_IsHighContrastMode <> value Then
                m_IsHighContrastMode = value
                UpdateContrastMode()
                Dirty = True
            End If
        End Set
    End Property

    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

    ''' <summary>
    ''' The private constructor runs InitializeComponent first, so the grid exists before it is
    ''' formatted and before the CurveList setter binds it. The properties object is kept by
    ''' reference, so later setters change the caller's object.
    ''' </summary>
    Public Sub New(ByRef dataDoc As IvDataDocument, ByRef vwProperties As MultiCurveViewProperties, _
                   curves As CurveList)
        Me.New()
        DataGrid.FormatGrid()
        m_DataDocument = dataDoc
        Me.CurveList = curves

        m_ViewProperties = vwProperties

        ' Replacing missing members here lets OnLoad, SetColumnWidths and the plots use these
        ' values without checking for Nothing.
        If ViewProperties.GridVisibleColumnList Is Nothing Then
            ViewProperties.GridVisibleColumnList = New List(Of String)()
        End If
        If ViewProperties.MultiPlotProperties Is Nothing Then
            ViewProperties.MultiPlotProperties = New MultiPlotProperties()
        End If
        If ViewProperties.TilePlotProperties Is Nothing Then
            ViewProperties.TilePlotProperties = New MultiPlotProperties()
        End If
        If ViewProperties.GridColumnWidths Is Nothing Then
            ViewProperties.GridColumnWidths = New Hashtable()
        End If

        'Left_Set_TilePlot_Object_In_Tab_Properties
        m_TilePlot.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ' The tile plot starts hidden and sized to chtPlot; chtPlot_Resize keeps the two sizes
        ' matched once editing has ended.
        m_TilePlot.Visible = False
        m_TilePlot.Location = New Drawing.Point(0, 0)
        m_TilePlot.Width = chtPlot.Width
        m_TilePlot.Height = chtPlot.Height

        pnlTopWorkingArea.Location = New Drawing.Point(0, 0)
        pnlTopWorkingArea.Controls.Add(m_TilePlot)

        ' The plots take the property objects held in ViewProperties, so the plots and the saved
        ' settings start out sharing those objects.
        Me.MultiPlot.Properties = ViewProperties.MultiPlotProperties
        Me.TilePlot.PlotProperties = ViewProperties.TilePlotProperties

        ' The assignments above can set child dirty flags, so all of them are cleared once setup
        ' is done.
        Me.Dirty = False

    End Sub

    '======================================================
    '      Public Methods
    '======================================================
    ' Return a curve list with a copy of the selected curves.  
    '   determine what controls has the focus, and return the
    '   selected elements from that control
    '   if the current focus is not clearly identified, make
    '   a decision

    Public Function Copy() As CurveList
        ' Focus is tested in the order overlaid plot, tile plot, grid; when none of them has
        ' focus, the overlaid plot's copy is used.
        If MultiPlot.Focused Then
            Return MultiPlot.Copy()
        ElseIf TilePlot.Focused Then
            Return TilePlot.Copy()
        ElseIf DataGrid.Focused Then
            Return grdCurves.CopySelectedRows()
        End If

        ' Not determined. Pick something for default
        Return MultiPlot.Copy()

    End Function

    ''' <summary>
    ''' In MULTIPLOT mode the plot's selection wins; the grid's selection is used when the mode is
    ''' not MULTIPLOT or when the plot returns Nothing or an empty list.
    ''' </summary>
    Public Function GetSelectedCurves() As CurveList
        Dim selectedCurves As CurveList = Nothing

        Dim j As Integer = 0
        If ViewProperties.ViewMode = MultiCurveViewProperties.ViewModeType.MULTIPLOT Then
            selectedCurves = MultiPlot.SelectedCurves
        End If

        If selectedCurves Is Nothing OrElse selectedCurves.Count = 0 Then
            selectedCurves = DataGrid.GetSelectedCurves()
        End If

        Return selectedCurves
    End Function

    ''' <summary>
    ''' The new curves are appended and then both plots are rebuilt from the whole list, not just
    ''' from the added curves.
    ''' </summary>
    Sub AddCurves(newCurves As CurveList)
        Me.CurveList.AddRange(newCurves)
        RebuildMultiplotAndTilePlot(CurveList())
        Me.Dirty = True
    End Sub

    ''' <summary>
    ''' Debug helper function to properly latch/release curve 
    ''' deleting events
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="curve"></param>
    ''' <remarks></remarks>
    Private Sub CurveDeletingHandler(ByVal sender As IvDataDocument, curve As IVCurve) Handles m_DataDocument.CurveDeleting
        ' The document can raise this after the control has been disposed, so the handler returns
        ' without touching the disposed grid or plots.
        If Me.IsDisposed Then
            Return
        End If
        RemoveCurve(curve)
    End Sub


    ''' <summary>
    ''' The curve is removed from the shared list and everything is rebuilt; removing a curve that
    ''' is not in the list still causes a full rebuild and marks the control dirty.
    ''' </summary>
    Sub RemoveCurve(curve As IVCurve)

        Me.CurveList.Remove(curve)

        RebuildMultiplotAndTilePlot(CurveList())
        Me.Dirty = True
    End Sub

    Public Sub RemoveSelectedCurves()
        ' Let GetSelectedRows determine which are selected in what mode
        ' because selection could be in either plot or gird.
        Dim selectedCurves = GetSelectedCurves()

        ' Every selected curve is removed first and a single rebuild follows, rather than one
        ' rebuild for each curve.
        For Each curve As IVCurve In selectedCurves
            Me.CurveList.Remove(curve)
        Next
        RebuildMultiplotAndTilePlot(CurveList())
        Me.Dirty = True

    End Sub

    Sub RemoveAllCurves()
        Me.CurveList.Clear()
        RebuildMultiplotAndTilePlot(CurveList())
        Me.Dirty = True
    End Sub

    ''' <summary>
    ''' Only the tiled view needs per-job setup; the overlaid plot is printed entirely from
    ''' PrintPage.
    ''' </summary>
    Public Sub BeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
        If ViewMode <> MultiCurveViewProperties.ViewModeType.MULTIPLOT Then
            Me.TilePlot.BeginPrint(e)
        End If
    End Sub

    Public Sub PrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        If ViewMode = MultiCurveViewProperties.ViewModeType.MULTIPLOT Then
            PrintMultiPlot(e)
        Else
            Me.TilePlot.PrintPage(e)
        End If
    End Sub

    ''' <summary>
    ''' The first page has the overlaid plot, in the top half when the page settings ask for the
    ''' curve grid below it. Grid rows that do not fit go on to the next pages.
    ''' </summary>
    Public Sub PrintMultiPlot(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The page settings must be an IVPC_PageSettings, or this cast throws.
        Dim printGrid As Boolean = CType(e.PageSettings, IVPC_PageSettings).PrintGrid
        Dim gridBounds As Rectangle = e.MarginBounds
        ' The grid has no rows left over only on the first page of a job.
        If Not DataGrid.HasMoreRowsToDraw Then
            Dim plotBounds As Rectangle = e.MarginBounds
            ' CInt rounds half to even, so a margin height of 1001 gives a plot height of 500.
            If printGrid Then plotBounds.Height = CInt(plotBounds.Height / 2)
            Dim used As Rectangle = SingleCurvePrinter.PrintCurvePlot(MultiPlot, plotBounds, e)
            gridBounds.Y = used.Bottom
            gridBounds.Height = e.MarginBounds.Bottom - used.Bottom
            ' Resetting here makes the grid draw from its first row; on later pages
            ' HasMoreRowsToDraw is True and this block is skipped, so only grid rows print.
            DataGrid.ResetDraw()
        End If
        If printGrid Then
            Dim headerBrush As Brush = Brushes.Black
            If e.PageSettings.Color Then headerBrush = Brushes.DarkBlue
            DataGrid.DrawDataGrid(e.Graphics, gridBounds, 0, -1, True, ContentAlignment.TopLeft, False, headerBrush, Brushes.Black)
            ' HasMorePages is set only when the grid is printed, so a plot-only job is always one
            ' page.
            e.HasMorePages = DataGrid.HasMoreRowsToDraw
        End If
    End Sub

    Public Sub EndPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    ''' <summary>
    ''' The flag is raised before the plots enter edit mode; EndEdit reverses this order and lowers
    ''' the flag last.
    ''' </summary>
    Public Sub BeginEdit()
        m_IsEditing = True
        Me.MultiPlot.BeginEdit()
        Me.TilePlot.BeginEdit()
    End Sub

    Public Sub EndEdit()
        Me.MultiPlot.Endedit()
        Me.TilePlot.Endedit()
        m_IsEditing = False
    End Sub


    ''' <summary>
    ''' The curves are removed and the plots rebuilt empty before the control is disposed.
    ''' </summary>
    Public Overridable Sub Close()
        RemoveAllCurves()
        Dispose(True)
    End Sub


    ''' <summary>
    ''' Unbound grid and plot state is copied into the properties first, so the clone reflects the
    ''' current columns, widths, sort and plot settings.
    ''' </summary>
    Function GetCopyOfViewProperties() As MultiCurveViewProperties
        UpdateUnboundData()
        Return ViewProperties.Clone()
    End Function


    ''' <summary>
    ''' Plot settings are copied one by one onto the live plots, and the grid list and width table
    ''' are copied into new collections so the two views never share them. ViewProperties then takes
    ''' the plots' own property objects. LegendSourceName and ViewMode go through their setters, so
    ''' the legend name is checked against this grid's columns and the mode selector is updated. The
    ''' whole update runs between BeginEdit and EndEdit.
    ''' </summary>
    Public Sub SetProperties(sourceProps As MultiCurveViewProperties)
        BeginEdit()

        Me.MultiPlot.LineWidth = sourceProps.MultiPlotProperties.LineWidth
        Me.MultiPlot.UseLinePatterns = sourceProps.MultiPlotProperties.UseLinePatterns
        Me.MultiPlot.MarkerInterval = sourceProps.MultiPlotProperties.MarkerInterval
        Me.MultiPlot.PlotMode = sourceProps.MultiPlotProperties.PlotMode
        Me.MultiPlot.UseMarkers = sourceProps.MultiPlotProperties.UseMarkers
        Me.MultiPlot.ShowPeakPower = sourceProps.MultiPlotProperties.ShowPeakPower
        Me.MultiPlot.ShowLegend = sourceProps.MultiPlotProperties.ShowLegend

        Me.TilePlot.LineWidth = sourceProps.TilePlotProperties.LineWidth
        Me.TilePlot.UseLinePatterns = sourceProps.TilePlotProperties.UseLinePatterns
        Me.TilePlot.MarkerInterval = sourceProps.TilePlotProperties.MarkerInterval
        Me.TilePlot.PlotMode = sourceProps.TilePlotProperties.PlotMode
        Me.TilePlot.UseMarkers = sourceProps.TilePlotProperties.UseMarkers
        Me.TilePlot.ShowPeakPower = sourceProps.TilePlotProperties.ShowPeakPower
        Me.TilePlot.ShowLegend = sourceProps.TilePlotProperties.ShowLegend

        ViewProperties.GridSort = sourceProps.GridSort
        ViewProperties.GridVisibleColumnList = New List(Of String)()
        ViewProperties.GridVisibleColumnList.AddRange(sourceProps.GridVisibleColumnList)
        ViewProperties.GridColumnWidths = New Hashtable(sourceProps.GridColumnWidths)
        ViewProperties.MultiPlotProperties = Me.MultiPlot.Properties
        ViewProperties.TilePlotProperties = Me.TilePlot.PlotProperties

        LegendSourceName = sourceProps.LegendSourceName
        ViewMode = sourceProps.ViewMode

        EndEdit()
    End Sub

    ''' <summary>
    ''' Any exception is swallowed: assignments made before the failing step are kept and later ones
    ''' are skipped, for example when the grid's DataSource is not a CurveListView.
    ''' </summary>
    Public Overloads Sub UpdateUnboundData()
        Try
            ViewProperties.GridVisibleColumnList = DataGrid.GetVisibleColumnNames()
            ViewProperties.GridColumnWidths = DataGrid.GetColumnWidths()
            ViewProperties.GridSort = CType(DataGrid.DataSource, CurveListView).Sort
            ViewProperties.MultiPlotProperties = MultiPlot.Properties
            ViewProperties.TilePlotProperties = TilePlot.PlotProperties
        Catch ex As Exception
            'continue
        End Try
    End Sub

    ' Private Functions
    Private Sub UpdateLegends()
        MultiPlot.UpdateLegends(ViewProperties.LegendSourceName)
        TilePlot.UpdateTitles(ViewProperties.LegendSourceName)
    End Sub

    ''' <summary>
    ''' The comparison is case-sensitive and ignores the grid's selection column. A name that
    ''' matches no other column, such as one whose column was removed, falls back to "CurveID".
    ''' </summary>
    Private Function ValidateLegendSourceName(nameToValidate As String) As String
        For Each col As DataGridViewColumn In DataGrid.Columns
            If col.Index <> DataGrid.SelectionColumnIndex _
               AndAlso String.Compare(col.Name, nameToValidate) = 0 Then
                Return nameToValidate
            End If
        Next
        Return "CurveID" ' the default 
    End Function

    ''' <summary>
    ''' Only one plot is shown at a time: the overlaid plot in MULTIPLOT mode, and the tile plot in
    ''' every other mode.
    ''' </summary>
    Private Sub SetDisplayMode(mode As MultiCurveViewProperties.ViewModeType)
        ViewProperties.ViewMode = mode

        If mode = MultiCurveViewProperties.ViewModeType.MULTIPLOT Then
            MultiPlot.Show()
            TilePlot.Visible = False
        Else
            TilePlot.Visible = True
            MultiPlot.Hide()
        End If
        Dirty = True
    End Sub

    ''' <summary>
    ''' The shared helper restyles the control tree first; the chart border is then set explicitly
    ''' for each contrast mode.
    ''' </summary>
    Private Sub UpdateContrastMode()
        Me.ControlHelper.UpdateContrastMode(Me, Me.IsHighContrastMode)
        If Me.IsHighContrastMode Then
            chtPlot.BorderStyle = BorderStyle.FixedSingle
        Else
            chtPlot.BorderStyle = BorderStyle.Fixed3D
        End If
    End Sub

    '======================================================
    '     Private Methods
    '======================================================
    Private Sub RebuildMultiplotAndTilePlot(updateList As CurveList)
        ' Assigning CurveList rebinds the grid to a new view before the plots are rebuilt. The
        ' tile plot is built from the refilled overlaid plot, so the overlaid plot must be filled
        ' first.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        CurveList = updateList
        BeginEdit()

        Try
            MultiPlot.ClearAll()
            For Each curve As IVCurve In CurveList
                MultiPlot.AddCurve(curve, "")
            Next
            TilePlot.BuildPlots(MultiPlot)
            UpdateLegends()
        Catch e As Exception
        Finally
            EndEdit()
        End Try
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Nothing runs at design time. Setup happens inside an edit block, and the control is marked
    ''' clean at the end because the setters below mark it dirty.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        If Not Me.DesignMode Then
            BeginEdit()
            ' First Configure the controls
            
            DataGrid.HideSelectionColumn()
            ' An empty saved column list means all columns are shown, and their names are then
            ' saved as the visible list.
            If ViewProperties.GridVisibleColumnList.Count > 0 Then
                DataGrid.ShowColumns(ViewProperties.GridVisibleColumnList)
            Else
                DataGrid.ShowAllColumns()
                ViewProperties.GridVisibleColumnList = DataGrid.GetColumnNames()
            End If
            DataGrid.SetColumnWidths(ViewProperties.GridColumnWidths)

            DataGrid.HideSelectionColumn()

            SetDisplayMode(ViewProperties.ViewMode)

            ' Rebuild the graph and tiledplots
            RebuildMultiplotAndTilePlot(CurveList())
            ' The sort is applied after the rebuild because the rebuild binds the grid to a new
            ' CurveListView.
            CType(DataGrid.DataSource, CurveListView).Sort = ViewProperties.GridSort

            ' The binding is added only after the mode has been applied, so the selector starts
            ' from the loaded mode.
            vmcViewMode.DataBindings.Add("ViewModeSelection", Me, "ViewMode", False, DataSourceUpdateMode.OnPropertyChanged)

            LegendSourceName = ValidateLegendSourceName(LegendSourceName)
            EndEdit()
            Me.Dirty = False
        End If
    End Sub

    Private Sub chtPlot_SeriesDoubleClick(ByVal sender As Object, ByVal e As MultiPlotEventArgs)
        If Not IsEditing AndAlso Not e.Curve Is Nothing Then
            RaiseEvent CurveDoubleClick(Me, New MultiCurveEventArgs(e.Curve))
        End If
    End Sub

    Private Sub CurvesSeriesDoubleCLick(sender As Object, e As MultiPlotEventArgs)
        If Not IsEditing AndAlso sender.Gettype() Is GetType(MultiPlot) Then
            RaiseEvent CurveDoubleClick(Me, New MultiCurveEventArgs(e.Curve))
        End If
    End Sub

    Private Sub chtPlot_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        grdCurves.SelectNone()
    End Sub

    ''' <summary>
    ''' Grid selection is pushed only to the tile plot; in MULTIPLOT mode the grid selection is left
    ''' unlinked.
    ''' </summary>
    Private Sub grdCurves_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurves.SelectionChanged
        If Me.IsDisposed Then
            Return
        End If
        ' link selected rows of grid to selected curves in the plot
        If ViewMode = MultiCurveViewProperties.ViewModeType.TILED Then
            Dim curves = DataGrid.GetSelectedCurves()
            TilePlot.SelectedCurves = curves
        End If
    End Sub


    ''' <summary>
    ''' The handler reads the tile plot's current selection rather than the list passed in the event
    ''' arguments.
    ''' </summary>
    Private Sub m_TilePlot_SelectionChanged(ByVal sender As Object, ByVal curves As CurveList) Handles m_TilePlot.SelectionChanged
        If Me.IsDisposed Then
            Return
        End If
        curves = TilePlot.SelectedCurves
        DataGrid.SetSelectedCurves(curves)
    End Sub

    Private Sub SinglePlot_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Grid double-clicks are ignored while editing, unlike plot series double-clicks, which are
    ''' always raised.
    ''' </summary>
    Private Sub grdCurves_Row_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCurves.RowDoubleClick
        If Me.IsDisposed Then
            Return
        End If
        If Not IsEditing Then
            RaiseEvent CurveDoubleClick(Me, New MultiCurveEventArgs(DataGrid.CurrentCurve))
        End If
    End Sub

    Private Sub grdCurves_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles grdCurves.ListChanged
        If Me.IsDisposed Then
            Return
        End If
        If Not IsEditing AndAlso e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then
        End If
    End Sub

    Private Sub butCloseTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCloseTab.Click
        If Me.IsDisposed Then
            Return
        End If
        RaiseEvent CloseButtonClick(Me)
    End Sub

    ''' <summary>
    ''' Selecting a series in the overlaid plot selects exactly that one curve in the grid.
    ''' </summary>
    Private Sub chtPlot_PlotSelected(ByVal sender As Object, ByVal e As MultiPlotEventArgs) Handles chtPlot.PlotSelected
        If Me.IsDisposed Then
            Return
        End If
        ' link selection from multiplot to grid.
        Dim curves As New CurveList()
        curves.Add(e.Curve)
        DataGrid.SetSelectedCurves(curves)

    End Sub

    ''' <summary>
    ''' Keeps the tile plot the same size as the chart it overlays, except while an edit block is
    ''' open.
    ''' </summary>
    Private Sub chtPlot_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles chtPlot.Resize
        If Me.IsDisposed Then
            Return
        End If
        If Not IsEditing Then
            m_TilePlot.Size = chtPlot.Size
        End If
    End Sub

    ''' <summary>
    ''' Raised even while editing, as long as the control is not disposed.
    ''' </summary>
    Private Sub MultiPlot_SeriesDoubleClick1(sender As Object, e As MultiPlotEventArgs) Handles chtPlot.SeriesDoubleClick
        If Me.IsDisposed Then
            Return
        End If
        RaiseEvent CurveDoubleClick(Me, New MultiCurveEventArgs(e.Curve))
    End Sub

    Private Sub butHelp_Click(sender As System.Object, e As System.EventArgs) Handles butHelp.Click
        If Me.IsDisposed Then
            Return
        End If
        IvpcHelp.OpenHelpTopic(Me, "html\multi_curve.htm")
    End Sub
End Class
