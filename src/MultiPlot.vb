' A ZedGraph chart control that plots current-versus-voltage curves and the power-versus-voltage
' curves derived from them, for one or more curve objects at once. Each added curve becomes a
' CurvePlot that owns four LineItems on the pane: an IV line, a PV line and two symbol-only marker
' series thinned from the same points, with the power items placed on the second Y axis. Display
' options live in a MultiPlotProperties object, and UpdateAllPlots applies them by restyling,
' recoloring and rebuilding markers for the plots and then swapping the Y axes in the pane.
' BeginEdit and Endedit bracket batch changes: while editing, Refresh and UpdateAllPlots return
' without work, and Endedit runs UpdateAllPlots once. Mouse clicks find the nearest LineItem and
' follow its Tag back to the owning CurvePlot to select it, while copy and print render the pane
' to the clipboard or to a print page.
Imports ZedGraph
Imports System.Drawing.Imaging

Public Class MultiPlot
    Inherits ZedGraph.ZedGraphControl
    Implements IMultiPlotProperties

#Region "Constant Parameters"
    Public Const DEFAULT_IDEAL_ASPECT_RATIO As Single = 1.4
    ''' <summary>
    ''' The LineWidth setter clamps a requested width into MIN_LINE_WIDTH..MAX_LINE_WIDTH, so 150 is
    ''' stored as 100 and -3 as 0.
    ''' </summary>
    Public Const MAX_LINE_WIDTH As Integer = 100
    Public Const MIN_LINE_WIDTH As Integer = 0
#End Region

#Region "Private Constants"
    ''' <summary>
    ''' Side length in pixels of the small square handles that DrawHighlightRectangle paints at the
    ''' corners and edge midpoints of the control.
    ''' </summary>
    Private Const SELECTION_BLOCK_SIZE As Integer = 6
    ''' <summary>
    ''' These titles go to the two custom Y axes built by the field initializers below, which
    ''' replace the pane's default Y axis in New.
    ''' </summary>
    Private Const IV_Y_AXIS_TITLE As String = "Amps (A)"
    Private Const POWER_Y_AXIS_TITLE As String = "Power (W)"
    Private Const AXIS_GAP As Single = 5.0F
    ''' <summary>
    ''' Starting symbol size given to the marker series in AddCurve; ScaleSymbols overwrites it
    ''' whenever markers are rebuilt or the control is resized.
    ''' </summary>
    Private Const SYMBOL_SIZE As Integer = 2
#End Region

#Region "Private Enums"
#End Region

#Region "Private Members"
    ''' <summary>
    ''' One entry per added curve, in the order added. A plot's position in this list picks its
    ''' color, marker and dash style through the GetUnique functions, so reordering the list changes
    ''' how plots look after the next UpdateAllPlots.
    ''' </summary>
    Private m_CurvePlots As List(Of CurvePlot)
    ''' <summary>
    ''' Palettes for per-curve color, dash style and marker shape; they are filled in New and
    ''' indexed modulo their length.
    ''' </summary>
    Private m_ColorList As New List(Of KnownColor)
    Private m_PenStyleList As New List(Of System.Drawing.Drawing2D.DashStyle)
    Private m_MarkerStyleList As New List(Of SymbolType)
    ''' <summary>
    ''' Backing store for the option properties that implement IMultiPlotProperties; those getters
    ''' read through it, so it must not be Nothing.
    ''' </summary>
    Private m_Properties As MultiPlotProperties
    ''' <summary>
    ''' Kept on the control rather than in m_Properties, so assigning a new Properties object does
    ''' not change it.
    ''' </summary>
    Private m_ShowPeakPower As Boolean = False
    ''' <summary>
    ''' While True, Refresh and UpdateAllPlots skip their work; BeginEdit sets it and Endedit clears
    ''' it.
    ''' </summary>
    Private m_bEditMode As Boolean = False
    ''' <summary>
    ''' The CurvePlot whose IV and PV lines currently show square symbols, or Nothing when no curve
    ''' is selected; SelectedCurves and Copy read it.
    ''' </summary>
    Private m_CurrentSelection As MultiPlot.CurvePlot

    ''' <summary>
    ''' Colors used for the IV and power curves and their axes when the chart holds one curve; with
    ''' more curves the palette and black axes are used.
    ''' </summary>
    Private m_DefaultIV_Color As Color = Color.Blue
    Private m_DefaultPowerColor As Color = Color.Red
    ''' <summary>
    ''' Both axes are created once and re-added to the pane's YAxisList by UpdateAllPlots; with both
    ''' in the list, power items that use YAxisIndex 1 land on m_PowerAxis.
    ''' </summary>
    Private m_IV_Axis As New YAxis(Me.IV_Y_AXIS_TITLE)
    Private m_PowerAxis As New YAxis(Me.POWER_Y_AXIS_TITLE)

    ''' <summary>
    ''' Selection of the whole control, separate from curve selection; when True, OnPaint shades the
    ''' client area.
    ''' </summary>
    Private m_IsSelected As Boolean = False
    Private m_FocusColor As Color = Color.Black
    Private m_SelectionColor As Color = Color.Black
    ''' <summary>
    ''' When False, a left click does not select curves and instead clears any current curve
    ''' selection.
    ''' </summary>
    Private m_AllowPlotSelection As Boolean = True
    ''' <summary>
    ''' Set to True by the option setters when they actually change a value; callers reset it
    ''' through the Dirty property.
    ''' </summary>
    Private m_Dirty As Boolean = False


#End Region

#Region "Public Enums"
#End Region

#Region "Public Events"
    ''' <summary>
    ''' Raised from the double-click handler with the IVCurve behind the LineItem nearest the
    ''' pointer.
    ''' </summary>
    Public Event SeriesDoubleClick(ByVal sender As Object, ByVal e As MultiPlotEventArgs)
    ''' <summary>
    ''' Raised by SelectPlot after a curve becomes the current selection.
    ''' </summary>
    Public Event PlotSelected(ByVal sender As Object, ByVal e As MultiPlotEventArgs)
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Returns the live list rather than a new one; adding to it directly skips AddCurve, so such a
    ''' plot would get no pane items, styling or Tag links.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property CurvePlots() As List(Of CurvePlot)
        Get
            Return m_CurvePlots
        End Get
    End Property

    Public Property AllowPlotSelection() As Boolean
        Get
            Return m_AllowPlotSelection
        End Get
        Set(ByVal value As Boolean)
            m_AllowPlotSelection = value
        End Set
    End Property

    ''' <summary>
    ''' The setter invalidates the control so that OnPaint adds or removes the shaded selection
    ''' overlay.
    ''' </summary>
    Public Property IsSelected() As Boolean
        Get
            Return m_IsSelected
        End Get
        Set(ByVal value As Boolean)
            m_IsSelected = value
            Me.Invalidate()
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Me.GraphPane.Title.Text
        End Get
        Set(ByVal value As String)
            ' In Visual Basic an empty string compares equal to Nothing, so both an empty string
            ' and Nothing store an empty title.
            If value = Nothing Then
                Me.GraphPane.Title.Text = ""
            Else
                Me.GraphPane.Title.Text = value
            End If
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Assigning the same instance does nothing; otherwise the new options are applied through
    ''' UpdateAllPlots, which does nothing while in edit mode, so a caller inside BeginEdit sees the
    ''' change at Endedit.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Properties() As MultiPlotProperties
        Get
            Return m_Properties
        End Get
        Set(ByVal value As MultiPlotProperties)
            If m_Properties Is value Then Exit Property
            m_Properties = value
            Me.UpdateAllPlots()
            Me.Dirty = True
        End Set
    End Property

    ''' <summary>
    ''' Builds a new list holding zero or one IVCurve, namely the curve of the current selection.
    ''' </summary>
    Public ReadOnly Property SelectedCurves() As CurveList

        Get
            Dim curveArray As New CurveList()
            If Me.m_CurrentSelection IsNot Nothing Then
                curveArray.Add(m_CurrentSelection.Curve)
            End If
            Return curveArray
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list of the IVCurves in CurvePlots order each time it is read.
    ''' </summary>
    Public ReadOnly Property CurveList() As CurveList

        Get
            Dim curveArray As New CurveList
            For Each crvPlot As CurvePlot In Me.CurvePlots
                curveArray.Add(crvPlot.Curve)
            Next
            Return curveArray
        End Get
    End Property

    ''' <summary>
    ''' The value is stored as given; UpdateMarkerPoints later limits its effect to the range 1 to
    ''' 256. A change rebuilds the markers of every plot through UpdateAllPlots.
    ''' </summary>
    Public Property MarkerInterval() As Integer Implements IMultiPlotProperties.MarkerInterval
        Get
            Return Me.Properties.MarkerInterval
        End Get
        Set(ByVal Value As Integer)
            If Me.Properties.MarkerInterval <> Value Then
                Me.Properties.MarkerInterval = Value
                Me.UpdateAllPlots()
                Me.Dirty = True
            End If
        End Set
    End Property

    Public Property UseMarkers() As Boolean Implements IMultiPlotProperties.UseMarkers
        Get
            Return Me.Properties.UseMarkers
        End Get
        Set(ByVal Value As Boolean)
            If Me.Properties.UseMarkers <> Value Then
                Me.Properties.UseMarkers = Value
                Me.UpdateAllPlots()
                Me.Dirty = True
            End If

        End Set
    End Property

    ''' <summary>
    ''' ShowIV_Curve and ShowPowerCurve are derived from this mode, so changing it hides or shows
    ''' series and swaps the Y axes on the next UpdateAllPlots.
    ''' </summary>
    Public Property PlotMode() As MultiPlotProperties.Mode Implements IMultiPlotProperties.PlotMode

        Get
            Return Properties.PlotMode
        End Get
        Set(ByVal Value As MultiPlotProperties.Mode)
            If Properties.PlotMode <> Value Then
                Properties.PlotMode = Value
                Me.UpdateAllPlots()
                Me.Dirty = True
            End If
        End Set
    End Property

    Public ReadOnly Property ShowIV_Curve() As Boolean

        Get
            ' True for BOTH and IV_CURVE_ONLY; POWER_CURVE_ONLY hides the IV line, its markers and
            ' the IV axis.
            If (Me.PlotMode = MultiPlotProperties.Mode.BOTH) Or _
                (Me.PlotMode = MultiPlotProperties.Mode.IV_CURVE_ONLY) _
            Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property ShowPowerCurve() As Boolean

        Get
            ' True for BOTH and POWER_CURVE_ONLY.
            If (Me.PlotMode = MultiPlotProperties.Mode.BOTH) Or _
                (Me.PlotMode = MultiPlotProperties.Mode.POWER_CURVE_ONLY) _
            Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property IsSingleCurve() As Boolean

        Get
            ' True for zero or one curve, which selects the default blue and red coloring and
            ' colored axes instead of the shared palette and black axes.
            Return (Me.CurvePlots.Count <= 1)
        End Get
    End Property
    ''' <summary>
    ''' This setter restyles lines itself instead of calling UpdateAllPlots. Turning patterns on
    ''' gives the IV and PV lines of a plot the dash style for its list position, and turning them
    ''' off sets every LineItem in the pane to solid, including marker series whose lines are
    ''' hidden.
    ''' </summary>
    Public Property UseLinePatterns() As Boolean Implements IMultiPlotProperties.UseLinePatterns

        Get
            Return Me.Properties.UseLinePatterns
        End Get
        Set(ByVal Value As Boolean)
            If Me.Properties.UseLinePatterns <> Value Then
                Me.Properties.UseLinePatterns = Value
                If Me.Properties.UseLinePatterns Then
                    Dim curveIndex As Integer
                    For Each crvPlot As CurvePlot In Me.CurvePlots
                        curveIndex = Me.CurvePlots.IndexOf(crvPlot)
                        crvPlot.IV_Plot.Line.Style = Me.GetUniqueLineType(curveIndex)
                        crvPlot.PV_Plot.Line.Style = Me.GetUniqueLineType(curveIndex)
                    Next
                Else
                    For Each crvItem As LineItem In GraphPane.CurveList
                        crvItem.Line.Style = Drawing.Drawing2D.DashStyle.Solid
                    Next
                End If
                Me.Refresh()
                Me.Dirty = True
            End If

        End Set
    End Property

    ''' <summary>
    ''' The comparison uses the unclamped value, then clamps it. The selection is dropped first
    ''' because SelectPlot sized the selection squares from the old line width; the new width is
    ''' then applied to every LineItem in the pane, marker series included.
    ''' </summary>
    Public Property LineWidth() As Integer Implements IMultiPlotProperties.LineWidth

        Get
            Return Me.Properties.LineWidth
        End Get
        Set(ByVal Value As Integer)
            If Me.Properties.LineWidth <> Value Then
                Value = Math.Max(Value, MIN_LINE_WIDTH)
                Value = Math.Min(Value, MAX_LINE_WIDTH)
                Me.UnselectPlot()
                Me.Properties.LineWidth = Value
                For Each crvItem As LineItem In GraphPane.CurveList
                    crvItem.Line.Width = Value
                Next
                Me.Refresh()
                Me.Dirty = True
            End If
        End Set
    End Property

    Public Property ShowLegend() As Boolean Implements IMultiPlotProperties.ShowLegend
        Get
            Return Me.Properties.ShowLegend
        End Get
        Set(ByVal Value As Boolean)
            ' Sets the pane legend's visibility directly and also stores the flag, which
            ' UpdateAllPlots reapplies from Properties.
            If Me.Properties.ShowLegend <> Value Then
                Me.GraphPane.Legend.IsVisible = Value
                Me.Properties.ShowLegend = Value
                Me.Refresh()
                Me.Dirty = True
            End If
        End Set
    End Property

    Public Property ShowPeakPower() As Boolean Implements IMultiPlotProperties.ShowPeakPower
        Get
            Return Me.m_ShowPeakPower
        End Get
        Set(ByVal Value As Boolean)
            If Me.m_ShowPeakPower <> Value Then
                Me.m_ShowPeakPower = Value
                Me.UpdateShowHidePeakPower()
                Me.Dirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' read-only property for the list of marker styles
    ''' </summary>
    Private ReadOnly Property MarkerStyleList() As List(Of SymbolType)
        Get
            Return m_MarkerStyleList
        End Get
    End Property

    ''' <summary>
    ''' read-only property for the list of default colors
    ''' </summary>
    Private ReadOnly Property ColorList() As List(Of KnownColor)
        Get
            Return m_ColorList

        End Get
    End Property

    ''' <summary>
    ''' read-only property for the line styles
    ''' </summary>
    Private ReadOnly Property PenStyleList() As List(Of System.Drawing.Drawing2D.DashStyle)
        Get
            Return m_PenStyleList
        End Get
    End Property

    Public ReadOnly Property IsEditting() As Boolean
        Get
            Return m_bEditMode
        End Get
    End Property

    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value
        End Set
    End Property

#End Region

#Region "Public methods"
    ''' <summary>
    ''' Runs the parameterless constructor first, which builds palettes, axes and a default
    ''' MultiPlotProperties, and then replaces those defaults with the given object; no plots exist
    ''' yet, so nothing needs reapplying.
    ''' </summary>
    Sub New(ByVal plotProperties As MultiPlotProperties)
        Me.New()

        If plotProperties Is Nothing Then Throw New Exception("Plot properties cannot be nothing")

        Me.m_Properties = plotProperties

    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Order matters: list position n gives curve n its color, so curve 0 is blue, curve 1 red
        ' and curve 10 blue again.
        Me.ColorList.Add(KnownColor.Blue)
        Me.ColorList.Add(KnownColor.Red)
        Me.ColorList.Add(KnownColor.Green)
        Me.ColorList.Add(KnownColor.Orange)
        Me.ColorList.Add(KnownColor.Black)
        Me.ColorList.Add(KnownColor.Purple)
        Me.ColorList.Add(KnownColor.RosyBrown)
        Me.ColorList.Add(KnownColor.Cyan)
        Me.ColorList.Add(KnownColor.Fuchsia)
        Me.ColorList.Add(KnownColor.HotPink)

        ' The five dash styles are listed twice so this list also has ten entries; curve 5 is
        ' solid like curve 0 but purple, and curve 7 is dotted like curve 2.
        Me.PenStyleList.Add(Drawing2D.DashStyle.Solid)
        Me.PenStyleList.Add(Drawing2D.DashStyle.Dash)
        Me.PenStyleList.Add(Drawing2D.DashStyle.Dot)
        Me.PenStyleList.Add(Drawing2D.DashStyle.DashDot)
        Me.PenStyleList.Add(Drawing2D.DashStyle.DashDotDot)
        Me.PenStyleList.Add(Drawing2D.DashStyle.Solid)
        Me.PenStyleList.Add(Drawing2D.DashStyle.Dash)
        Me.PenStyleList.Add(Drawing2D.DashStyle.Dot)
        Me.PenStyleList.Add(Drawing2D.DashStyle.DashDot)
        Me.PenStyleList.Add(Drawing2D.DashStyle.DashDotDot)

        ' Marker shapes follow the same modulo rule, so curve 0 gets circles and curve 3
        ' triangles.
        Me.MarkerStyleList.Add(SymbolType.Circle)
        Me.MarkerStyleList.Add(SymbolType.Diamond)
        Me.MarkerStyleList.Add(SymbolType.Square)
        Me.MarkerStyleList.Add(SymbolType.Triangle)
        Me.MarkerStyleList.Add(SymbolType.Star)
        Me.MarkerStyleList.Add(SymbolType.Plus)
        Me.MarkerStyleList.Add(SymbolType.TriangleDown)
        Me.MarkerStyleList.Add(SymbolType.XCross)
        Me.MarkerStyleList.Add(SymbolType.HDash)
        Me.MarkerStyleList.Add(SymbolType.VDash)
        Me.m_Properties = New MultiPlotProperties
        Me.m_CurvePlots = New List(Of CurvePlot)()

        '' Set the titles and axis labels
        Me.GraphPane.XAxis.Title.Text = "Volts"

        '' Show the x axis grid
        Me.GraphPane.XAxis.MajorGrid.IsVisible = True
        ' A lower bound of zero matches AddCurve, which raises negative volts and amps to zero
        ' before plotting.
        Me.GraphPane.XAxis.Scale.Min = 0 'set 0 as lower bound

        'Show the y axis grid
        Me.GraphPane.YAxis.MajorGrid.IsVisible = True
        Me.GraphPane.YAxis.Title.Text = "Amps"

        'Set default color characteristics for amps
        Me.m_IV_Axis.Scale.FontSpec.FontColor = Me.m_DefaultIV_Color
        Me.m_IV_Axis.Title.FontSpec.FontColor = Me.m_DefaultIV_Color
        Me.m_IV_Axis.Color = Me.m_DefaultIV_Color
        Me.m_IV_Axis.Scale.Min = 0 'set 0 as lower bound


        'Set default power characteristics for Power
        Me.m_PowerAxis.Scale.FontSpec.FontColor = Me.m_DefaultPowerColor
        Me.m_PowerAxis.Title.FontSpec.FontColor = Me.m_DefaultPowerColor
        Me.m_PowerAxis.Color = Me.m_DefaultPowerColor
        Me.m_PowerAxis.Scale.Min = 0.0


        ' The IV axis goes in first and the power axis second, so the power axis sits at index 1,
        ' which is where AddCurve points the power series.
        Me.GraphPane.YAxisList.Clear() 'Clear the default y axis
        Me.GraphPane.YAxisList.Add(Me.m_IV_Axis)

        Me.GraphPane.YAxisList.Add(Me.m_PowerAxis) 'Add custom y axis to the pane

        Me.IsEnableZoom = False
        ' With zoom and editing off, mouse drags do not change the scales or move data points, so
        ' the plotted values stay those computed from the curves.
        Me.IsEnableVEdit = False 'Disallow some vertical editing, since it will crunch everything

        Me.IsEnableHEdit = False 'Disallow horizontal editing

        'Hide the copy message, since we'll handle this
        Me.IsShowCopyMessage = False

        'Show point values if tooltips are on
        Me.IsShowPointValues = True
        ' Tooltip values are shown with three decimals, for example 3.14159 appears as 3.142.
        Me.PointValueFormat = "###0.000"

        'Don't let zedgraph display its own context menu becauses we're handling it elsewhere
        Me.IsShowContextMenu = False

        'Default Legend position is right
        Me.GraphPane.Legend.Position = LegendPos.Right
        Me.GraphPane.Title.Text = "" 'Make the graph title blank by default
    End Sub

    ''' <summary>
    ''' Only sets a flag and keeps no count, so in nested BeginEdit and Endedit pairs the first
    ''' Endedit ends edit mode; AddCurve avoids this by remembering whether edit mode was already
    ''' on.
    ''' </summary>
    Public Sub BeginEdit() Implements IMultiPlotProperties.BeginEdit
        m_bEditMode = True
    End Sub

    ''' <summary>
    ''' Clearing the flag first lets UpdateAllPlots run, which applies the pending styling and calls
    ''' Refresh once for the whole batch.
    ''' </summary>
    Public Sub Endedit() Implements IMultiPlotProperties.Endedit
        m_bEditMode = False
        Me.UpdateAllPlots()

    End Sub
    ''' <summary>
    ''' Builds IV and power point lists from the curve, creates four pane items for them, fills the
    ''' marker series through UpdateMarkerPoints and hands the plot to the private AddCurve for
    ''' styling. Errors in any step are swallowed by the empty Catch, and the Finally ends edit mode
    ''' only when this call started it, so a caller's own batch keeps running.
    ''' </summary>
    Public Sub AddCurve(ByVal curve As IVCurve, ByVal legend As String)

        Dim iIndex As Integer = 1
        Dim bWasEditting As Boolean = IsEditting()

        Try
            Me.BeginEdit() 'prevent UI updates
            Dim newPlot As New CurvePlot

            newPlot.Curve = curve

            Dim ampsVoltsArray As New PointPairList
            Dim powerVoltsArray As New PointPairList
            Dim ampsVoltsMarkerArray As New PointPairList
            Dim powerVoltsMarkerArray As New PointPairList


            Dim power As Double

            For Each ivPoint As CurveTracer.IVpair In newPlot.Points
                ' Negative readings are raised to zero before power is computed, so a point at
                ' -0.2 V and 3 A is plotted at 0 V, 3 A with 0 W.
                If ivPoint.Volts < 0 Then ivPoint.Volts = 0
                If ivPoint.Amps < 0 Then ivPoint.Amps = 0

                power = ivPoint.Volts * ivPoint.Amps
                ampsVoltsArray.Add(ivPoint.Volts, ivPoint.Amps)
                powerVoltsArray.Add(ivPoint.Volts, power)
            Next

            ' All four items start black; the private AddCurve and later UpdateAllPlots assign the
            ' real colors, and the two marker series start empty until UpdateMarkerPoints fills
            ' them.
            newPlot.IV_Plot = Me.GraphPane.AddCurve(legend, ampsVoltsArray, Color.Black)
            newPlot.PV_Plot = Me.GraphPane.AddCurve(legend, powerVoltsArray, Color.Black)
            newPlot.IV_MarkerPlot = Me.GraphPane.AddCurve(legend, New PointPairList, Color.Black)
            newPlot.PV_MarkerPlot = Me.GraphPane.AddCurve(legend, New PointPairList, Color.Black)

            ' UpdateMarkerPoints reads markers from the curve's own Points, not from the lists
            ' just built, and needs Curve already assigned, which happens above.
            Me.UpdateMarkerPoints(newPlot, Me.MarkerInterval)
            Me.AddCurve(newPlot, legend)

        Catch ex As Exception


        Finally
            If Not bWasEditting Then Me.Endedit() 'Give control back

        End Try
    End Sub

    ''' <summary>
    ''' Adds a second plot of an existing CurvePlot under a new legend. The new plot shares the
    ''' source's IVCurve object but gets its own point lists, so later edits to one plot's LineItems
    ''' do not touch the other's.
    ''' </summary>
    Public Sub AddCurveCopy(ByVal sourcePlot As CurvePlot, ByVal legend As String)

        'cloned to guarantee no errors due to duplicate ZG objects
        Dim bWasEditing As Boolean = IsEditting()

        ' These copies are made before the Try, so a source plot whose LineItems are missing
        ' raises an error to the caller instead of being swallowed.
        Dim ampsVoltsArray As New PointPairList(sourcePlot.IV_Plot.Points)
        Dim ampsVoltsMarkerArray As New PointPairList(sourcePlot.IV_MarkerPlot.Points)
        Dim powerVoltsArray As New PointPairList(sourcePlot.PV_Plot.Points)
        ' Marker points are copied as they are; when edit mode ends, UpdateAllPlots rebuilds them
        ' from the shared curve with the current marker interval.
        Dim powerVoltsMarkerArray As New PointPairList(sourcePlot.PV_MarkerPlot.Points)


        Try
            Me.BeginEdit()


            Dim newPlot As New CurvePlot()

            newPlot.Curve = sourcePlot.Curve

            newPlot.IV_Plot = Me.GraphPane.AddCurve(legend, ampsVoltsArray, Color.Black)
            newPlot.IV_MarkerPlot = Me.GraphPane.AddCurve(legend, ampsVoltsMarkerArray, Color.Black)
            newPlot.PV_Plot = Me.GraphPane.AddCurve(legend, powerVoltsArray, Color.Black)
            newPlot.PV_MarkerPlot = Me.GraphPane.AddCurve(legend, powerVoltsMarkerArray, Color.Black)

            Me.AddCurve(newPlot, legend)

        Catch ex As Exception

        Finally
            If Not bWasEditing Then Me.Endedit()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds both marker series from the curve's points. The amps and volts thresholds are Isc
    ''' and Voc, or the largest reading but at least 1 when these are NaN, divided by the clamped
    ''' interval. A point is marked when its amps or volts differ from the last marked point by more
    ''' than the threshold, or when it is first or last. With Isc 8 A, Voc 40 V and interval 20, the
    ''' thresholds are 0.4 A and 2 V, so on a flat stretch sampled every 0.5 V every fifth point is
    ''' marked.
    ''' </summary>
    Public Sub UpdateMarkerPoints(ByVal plot As CurvePlot, _
                                  ByVal mInterval As Integer)

        Dim amps As Double
        Dim iPointIndex As Integer
        Dim volts As Double
        Dim markScale As Integer = 1

        Try
            'always clear them
            plot.IV_MarkerPlot.Clear()
            plot.PV_MarkerPlot.Clear()


            ' With markers off the divisor stays 1, so the thresholds are the full Isc and Voc and
            ' only the first point, the last point and large jumps are marked; the series is
            ' hidden in that case anyway.
            If Me.UseMarkers Then
                markScale = Math.Max(mInterval, 1)
                markScale = Math.Min(markScale, 256)
            End If
            Dim amps_scale As Double = 1.0
            Dim last_amps As Double
            Dim last_volts As Double
            Dim volts_scale As Double = 1.0
            Try

                ' Starting the running maximum at 1.0 keeps the threshold at least 1/markScale, so
                ' a curve whose readings are all below 1 A with no Isc still uses 1 A as its base.
                If Double.IsNaN(plot.Curve.Isc) Then
                    'amps_scale as maximum amps
                    amps_scale = 1.0
                    For Each pt As CurveTracer.IVpair In plot.Points
                        If Not Double.IsNaN(pt.Amps) Then
                            amps_scale = Math.Max(amps_scale, pt.Amps)
                        End If
                    Next
                Else
                    amps_scale = plot.Curve.Isc
                End If
                If Double.IsNaN(plot.Curve.Voc) Then
                    volts_scale = 1.0
                    For Each pt As CurveTracer.IVpair In plot.Points
                        If Not Double.IsNaN(pt.Volts) Then
                            volts_scale = Math.Max(volts_scale, pt.Volts)
                        End If
                    Next
                Else
                    volts_scale = plot.Curve.Voc
                End If
            Catch ex As Exception
                amps_scale = 1.0
                volts_scale = 1.0
            End Try
            amps_scale = amps_scale / CDbl(markScale)
            volts_scale = volts_scale / CDbl(markScale)

            Dim n As Integer = 0
            ' The -1000 starting values make the first comparison exceed any threshold; n = 0
            ' marks the first point regardless.
            last_amps = -1000
            last_volts = -1000
            For Each pt As CurveTracer.IVpair In plot.Points
                volts = pt.Volts
                amps = pt.Amps

                Dim power As Double = volts * amps

                'limit to first quadrant (only positive volts and amps)
                If volts < 0.0 Then volts = 0
                If amps < 0.0 Then amps = 0

                ' The last point is recognised by NumPoints - 1, so this relies on NumPoints
                ' matching the number of entries in Points.
                If (Math.Abs(amps - last_amps) > amps_scale) Or _
                    Math.Abs(volts - last_volts) > volts_scale Or _
                    (n = 0) Or (n = plot.Curve.NumPoints - 1) Then
                    'Ensure that the first and last points are always marked

                    plot.IV_MarkerPlot.AddPoint(volts, amps)
                    plot.PV_MarkerPlot.AddPoint(volts, amps * volts)
                    last_amps = amps
                    last_volts = volts
                End If
                n += 1

            Next

            ' Marker size depends on the control's size, so it is recomputed after every rebuild;
            ' any error in this method is swallowed by the outer Catch.
            Me.ScaleSymbols(plot)

        Catch ex As Exception
        End Try
        iPointIndex = 1
    End Sub

    Private Sub ScaleSymbols(ByVal plot As CurvePlot)

        ' The size shrinks as the smaller side of the control grows: with BaseDimension 8 and a
        ' smaller side of 400 pixels it is 2 * 8 * 200 / 400 = 8. At zero width or height the
        ' floating-point division gives infinity instead of throwing.
        Dim markerSize As Double = 2 * Me.GraphPane.BaseDimension * _
                    200 / Math.Min(Me.Height, Me.Width)
        plot.IV_MarkerPlot.Symbol.Size = markerSize
        plot.PV_MarkerPlot.Symbol.Size = markerSize

    End Sub

    ''' <summary>
    ''' Override the refresh method so that the refresh function doesn't get called 
    ''' if we are in edit mode.  
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Refresh()

        ' Edit mode drops Refresh calls, so changes made between BeginEdit and Endedit are painted
        ' once when Endedit reaches UpdateAllPlots; Invalidate calls, such as those from
        ' IsSelected and the focus handlers, are not affected.
        If Not m_bEditMode Then
            MyBase.Refresh()
        Else
            Dim i = 1 'just do some junk to have somthing to break on
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the current options to the plots in list order: dash style and width, rebuilt
    ''' markers, visibility by plot mode, legend labels and colors, and then the axis colors, legend
    ''' visibility and scales. It does nothing in edit mode, and it drops the curve selection first
    ''' because the selection squares take their size and color from the line style being replaced.
    ''' </summary>
    Public Sub UpdateAllPlots()

        If IsEditting() Then Exit Sub

        Me.UnselectPlot()

        For Each crvPlot As CurvePlot In Me.CurvePlots
            Dim curveIndex As Integer
            curveIndex = CurvePlots.IndexOf(crvPlot)
            ' Line styles come from the plot's list position, so they stay in step with the
            ' palette colors chosen further down.
            If Me.Properties.UseLinePatterns Then
                Dim index As Integer = Me.CurvePlots.IndexOf(crvPlot)
                crvPlot.IV_Plot.Line.Style = Me.GetUniqueLineType(index)
                crvPlot.PV_Plot.Line.Style = Me.GetUniqueLineType(index)
            Else
                crvPlot.IV_Plot.Line.Style = Drawing.Drawing2D.DashStyle.Solid
                crvPlot.PV_Plot.Line.Style = Drawing.Drawing2D.DashStyle.Solid
            End If

            crvPlot.IV_Plot.Line.Width = Me.Properties.LineWidth
            crvPlot.PV_Plot.Line.Width = Me.Properties.LineWidth

            Me.UpdateMarkerPoints(crvPlot, Me.MarkerInterval)
            crvPlot.IV_Plot.IsVisible = Me.ShowIV_Curve
            crvPlot.IV_MarkerPlot.IsVisible = Me.UseMarkers And Me.ShowIV_Curve

            crvPlot.PV_Plot.IsVisible = Me.ShowPowerCurve
            crvPlot.PV_MarkerPlot.IsVisible = Me.UseMarkers And Me.ShowPowerCurve

            ' The Y axis list is rebuilt inside the per-plot loop with the same result on each
            ' pass; with no plots it keeps whatever it held before.
            Me.GraphPane.YAxisList.Clear() 'Clear the y axis

            If Me.ShowIV_Curve Then
                Me.GraphPane.YAxisList.Add(Me.m_IV_Axis)
            End If
            If Me.ShowPowerCurve Then
                Me.GraphPane.YAxisList.Add(Me.m_PowerAxis)
            End If


            'If both iv and power curves are shown, the power axis should face outward
            If Me.ShowIV_Curve = True Then
                'The IV Axis is always drawn on the left, hence the power axis can only on the right if both are shown
                Me.m_PowerAxis.MajorTic.IsInside = False
                Me.m_PowerAxis.MinorTic.IsInside = False
                Me.m_PowerAxis.MajorTic.IsOpposite = False
                Me.m_PowerAxis.MinorTic.IsOpposite = False
            Else
                Me.m_PowerAxis.MajorTic.IsInside = True
                Me.m_PowerAxis.MinorTic.IsInside = True
                Me.m_PowerAxis.MajorTic.IsOpposite = True
                Me.m_PowerAxis.MinorTic.IsOpposite = True
            End If

            ' One legend entry per series pair: the marker series carries the label when markers
            ' are on, otherwise the line series does, so a curve is never listed twice for the
            ' same quantity.
            crvPlot.IV_MarkerPlot.Label.IsVisible = Me.UseMarkers And Me.ShowIV_Curve
            crvPlot.IV_Plot.Label.IsVisible = Not Me.UseMarkers And Me.ShowIV_Curve


            Dim ivColor As Color
            Dim powerColor As Color
            ' For a single curve, IV is blue and power red, and both IV and power labels may
            ' appear. With several curves, IV and power share the palette color, and the power
            ' label shows only when the IV curve is hidden, so in BOTH mode each curve has one
            ' legend entry.
            If Me.IsSingleCurve Then
                'If only one curve, then make the label visible either when we use markers or we don't
                ivColor = Me.m_DefaultIV_Color
                powerColor = Me.m_DefaultPowerColor

                crvPlot.PV_MarkerPlot.Label.IsVisible = Me.UseMarkers And Me.ShowPowerCurve

                crvPlot.PV_Plot.Label.IsVisible = (Not Me.UseMarkers) And Me.ShowPowerCurve
            Else

                'part of a multicurve.
                ivColor = Me.GetUniqueColor(curveIndex)

                powerColor = ivColor

                crvPlot.PV_MarkerPlot.Label.IsVisible = Me.UseMarkers And Me.ShowPowerCurve And Not Me.ShowIV_Curve

                crvPlot.PV_Plot.Label.IsVisible = Not Me.UseMarkers And Me.ShowPowerCurve And Not Me.ShowIV_Curve
            End If

            crvPlot.IV_Plot.Line.Color = ivColor
            crvPlot.IV_MarkerPlot.Symbol.Border.Color = ivColor
            crvPlot.IV_MarkerPlot.Symbol.Fill = New Fill(ivColor)

            crvPlot.PV_Plot.Line.Color = powerColor
            crvPlot.PV_MarkerPlot.Symbol.Border.Color = powerColor
            crvPlot.PV_MarkerPlot.Symbol.Fill = New Fill(powerColor)

        Next

        'Now choose the axis colors based on the number of curves.
        Dim ivAxisColor As Color
        Dim powerAxisColor As Color

        ' Axis colors follow the curve colors: blue and red axes match a lone curve, while black
        ' axes suit several palette-colored curves.
        If Me.IsSingleCurve Then
            ivAxisColor = Me.m_DefaultIV_Color
            powerAxisColor = Me.m_DefaultPowerColor
        Else
            ivAxisColor = Color.Black
            powerAxisColor = Color.Black

        End If

        Me.m_IV_Axis.Scale.FontSpec.FontColor = ivAxisColor
        Me.m_IV_Axis.Title.FontSpec.FontColor = ivAxisColor
        Me.m_IV_Axis.Color = ivAxisColor

        Me.m_PowerAxis.Scale.FontSpec.FontColor = powerAxisColor
        Me.m_PowerAxis.Title.FontSpec.FontColor = powerAxisColor
        Me.m_PowerAxis.Color = powerAxisColor

        GraphPane.Legend.IsVisible = Me.ShowLegend
        ' AxisChange recalculates the scale ranges for the new visibility and data before the
        ' repaint.
        Me.AxisChange()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Drops the selection reference first so that no later call touches LineItems that are no
    ''' longer on the pane; the Y axes and options are left as they are.
    ''' </summary>
    Public Sub ClearAll()

        Me.m_CurrentSelection = Nothing
        Me.GraphPane.CurveList.Clear()
        Me.CurvePlots.Clear()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' With a curve selected, its data points go to the clipboard as text and the returned list
    ''' holds that curve; otherwise the whole chart goes to the clipboard as a metafile and the list
    ''' holds every plotted curve.
    ''' </summary>
    Public Function Copy() As CurveList

        Dim curves As CurveList = Me.SelectedCurves()

        If curves.Count > 0 Then
            IVCurve.DataPointsToText(curves)
            Clipboard.SetText(IVCurve.DataPointsToText(curves))
        Else
            Me.CopyChart()
            curves = Me.CurveList()
        End If

        Return curves

    End Function

    ''' <summary>
    ''' Records the pane into an enhanced metafile that uses the control's screen device context as
    ''' its reference, then places it on the clipboard through the Win32 helpers. The reference
    ''' context is released before drawing because the metafile only needs it at creation.
    ''' </summary>
    Public Sub CopyChart()

        Dim g As Graphics = Me.CreateGraphics()
        Dim hdc As IntPtr = g.GetHdc()
        Dim mf As New Metafile(hdc, Imaging.EmfType.EmfOnly)
        g.ReleaseHdc(hdc)
        g.Dispose()


        Dim gfxMF As Graphics = Graphics.FromImage(mf)
        GraphPane.Draw(gfxMF)
        gfxMF.Dispose()

        ' The clipboard is closed whenever it was opened, even when emptying it fails and nothing
        ' is added.
        If ClipboardMetafileHelper.OpenClipboard(Me.Handle) Then
            If ClipboardMetafileHelper.EmptyClipboard() Then
                ClipboardMetafileHelper.AddEnhMetafileToClipboard(mf)
            End If
            ClipboardMetafileHelper.CloseClipboard()
        End If

    End Sub

    ''' <summary>
    ''' Computes one legend text per plot from the named curve property and gives it to both the IV
    ''' and PV pairs, whose setters also relabel the marker series.
    ''' </summary>
    Public Sub UpdateLegends(ByVal legendSourceName As String)

        If CurvePlots Is Nothing Then
            Exit Sub
        End If
        For Each crvPlot As CurvePlot In Me.CurvePlots
            crvPlot.IV_Legend = Me.BuildLegend(crvPlot, legendSourceName)
            crvPlot.PV_Legend = crvPlot.IV_Legend
        Next
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Draws the chart into the print page bounds given by args. The recoloring, resizing and
    ''' drawing below act on printPane, the object returned by Cloner.CloneObject, rather than on
    ''' Me.GraphPane directly.
    ''' </summary>
    Public Sub Print(ByVal args As WorkSheetForm.PrintCurveArgs)


        Dim printPane As GraphPane

        Dim printRectangle As Rectangle = args.Bounds

        printPane = CType(Cloner.CloneObject(Me.GraphPane), GraphPane)

        'Convert the graph into black and white if printing black and white
        If args.PrintPageArgs.PageSettings.Color = False Then
            For Each crvItem As CurveItem In printPane.CurveList
                crvItem.Color = Color.Black
            Next

            For Each printAxis As Axis In printPane.YAxisList
                printAxis.Color = Color.Black
                printAxis.Scale.FontSpec.FontColor = Color.Black
                printAxis.Title.FontSpec.FontColor = Color.Black
            Next

            printPane.XAxis.Color = Color.Black

            printPane.XAxis.Scale.FontSpec.FontColor = Color.Black
            printPane.XAxis.Title.FontSpec.FontColor = Color.Black

            printPane.Title.FontSpec.FontColor = Color.Black
            printPane.Legend.FontSpec.FontColor = Color.Black

        End If

        ' ReSize lays the pane out in printer units for the target rectangle, which must happen
        ' before Draw; the border is hidden so that only the chart area is printed.
        printPane.ReSize(args.PrintPageArgs.Graphics, printRectangle)


        printPane.Border.IsVisible = False

        printPane.Draw(args.PrintPageArgs.Graphics)

    End Sub

#End Region

#Region "Private methods"

    Private Sub UpdateShowHidePeakPower()

        If Me.ShowPeakPower Then

        End If

    End Sub

    ''' <summary>
    ''' Registers a plot whose four LineItems already exist on the pane and gives them their first
    ''' styling from the plot's list position. The Tag on each item points back to the CurvePlot,
    ''' which the click and double-click handlers depend on. Errors are swallowed by the empty
    ''' Catch.
    ''' </summary>
    Private Sub AddCurve(ByVal newPlot As CurvePlot, ByVal legend As String)

        Dim ivColor As Color
        Dim pvColor As Color 'power curves are always the same color as the iv curve
        Dim markerType As ZedGraph.SymbolType
        Dim penStyle As Drawing.Drawing2D.DashStyle = Drawing.Drawing2D.DashStyle.Solid


        Try

            Me.CurvePlots.Add(newPlot)


            Dim index As Integer
            ' The plot was just appended, so this is its final position, for example 2 for the
            ' third curve, which gives it green lines and square markers.
            index = Me.CurvePlots.IndexOf(newPlot)

            ivColor = Me.GetUniqueColor(index)
            pvColor = ivColor
            markerType = Me.GetUniqueMarker(index)

            'Setup the iv curve
            newPlot.IV_Plot.Line.IsVisible = True
            newPlot.IV_Plot.Symbol.IsVisible = False
            newPlot.IV_Plot.Line.Width = Me.Properties.LineWidth
            newPlot.IV_Plot.Symbol.Type = ZedGraph.SymbolType.Default
            newPlot.IV_Plot.Line.Color = ivColor
            newPlot.IV_Plot.Tag = newPlot 'point back to this plot
            ' IsSmooth is on with a SmoothTension of 0.
            newPlot.IV_Plot.Line.IsSmooth = True
            newPlot.IV_Plot.Line.SmoothTension = 0.0F
            newPlot.IV_Plot.Tag = newPlot  'point back to this plot
            newPlot.IV_Plot.Label.IsVisible = Not Me.UseMarkers

            If Me.UseLinePatterns Then
                newPlot.IV_Plot.Line.Style = Me.GetUniqueLineType(index)
            Else
                newPlot.IV_Plot.Line.Style = Drawing2D.DashStyle.Solid
            End If


            'Setup the iv marker curve

            newPlot.IV_MarkerPlot.IsVisible = Me.UseMarkers
            newPlot.IV_MarkerPlot.Line.IsVisible = False  'Hide the line plot
            newPlot.IV_MarkerPlot.Symbol.IsVisible = True 'Show the symbol
            newPlot.IV_MarkerPlot.Symbol.Type = markerType
            newPlot.IV_MarkerPlot.Symbol.Border.Color = ivColor
            newPlot.IV_MarkerPlot.Symbol.Fill = New Fill(ivColor)
            newPlot.IV_MarkerPlot.Symbol.Size = SYMBOL_SIZE
            newPlot.IV_MarkerPlot.Tag = newPlot 'point back to this plot
            newPlot.IV_MarkerPlot.Label.IsVisible = Me.UseMarkers

            'Setup the power curve
            newPlot.PV_Plot.Line.IsVisible = True
            newPlot.PV_Plot.Symbol.IsVisible = False
            newPlot.PV_Plot.Line.Width = Me.Properties.LineWidth
            newPlot.PV_Plot.Symbol.Type = ZedGraph.SymbolType.Default
            newPlot.PV_Plot.Line.Color = pvColor
            newPlot.PV_Plot.Tag = newPlot 'point back to this plot
            newPlot.PV_Plot.Line.IsSmooth = True
            newPlot.PV_Plot.Line.SmoothTension = 0.0F
            newPlot.PV_Plot.Label.IsVisible = Not Me.UseMarkers

            If Me.UseLinePatterns Then
                newPlot.PV_Plot.Line.Style = Me.GetUniqueLineType(index)
            Else
                newPlot.PV_Plot.Line.Style = Drawing2D.DashStyle.Solid
            End If
            ' Power series use Y axis index 1, which is m_PowerAxis when both Y axes are in the
            ' pane's list.
            newPlot.PV_Plot.YAxisIndex = 1


            'setup the power marker curve

            newPlot.PV_MarkerPlot.IsVisible = Me.UseMarkers
            newPlot.PV_MarkerPlot.Line.IsVisible = False  'Hide the line plot
            newPlot.PV_MarkerPlot.Symbol.IsVisible = True 'Show the symbol
            newPlot.PV_MarkerPlot.Symbol.Type = markerType
            newPlot.PV_MarkerPlot.Symbol.Border.Color = pvColor
            newPlot.PV_MarkerPlot.Symbol.Fill = New Fill(pvColor)
            newPlot.PV_MarkerPlot.Symbol.Size = SYMBOL_SIZE
            newPlot.PV_MarkerPlot.Tag = newPlot 'point back to this plot
            newPlot.PV_MarkerPlot.Label.IsVisible = Me.UseMarkers
            'Put power curves on right axis
            newPlot.PV_MarkerPlot.YAxisIndex = 1

            ' Legends are set last because the IV_Legend and PV_Legend setters write to both the
            ' line and the marker item, so all four items must already be assigned.
            newPlot.IV_Legend = legend
            newPlot.PV_Legend = legend

            ' Recalculates axis scales so that the new data fits before the next paint.
            Me.AxisChange()

        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Thins a curve's points with the same first, last and distance rules as UpdateMarkerPoints,
    ''' but using Isc and Voc directly; an interval of 1 or less keeps every point. If Isc or Voc is
    ''' NaN, comparisons against it are false, so that quantity never triggers a mark. Kept points
    ''' are clamped to zero after the comparison, and the clamped values become the new reference.
    ''' </summary>
    Private Function GetAmpsVoltsPointsList(ByVal curve As IVCurve, _
                                            ByVal markInterval As Integer) As PointPairList

        Dim amps As Double
        Dim ampsVoltsArray As New PointPairList
        Dim volts As Double
        Dim markScale As Integer

        markScale = Math.Max(markInterval, 1)

        Dim dAmpsSpacing As Double
        Dim dVoltsSpacing As Double

        Try
            dAmpsSpacing = curve.Isc
            dVoltsSpacing = curve.Voc
        Catch ex As Exception 'if isc or Voc arent set
            dAmpsSpacing = 1
            dVoltsSpacing = 1
        End Try

        dAmpsSpacing /= markScale
        dVoltsSpacing /= markScale

        Dim i As Integer = 0
        Dim last_amps As Double = -1000
        Dim last_volts As Double = -1000
        For Each pt As CurveTracer.IVpair In curve.Points
            volts = pt.Volts
            amps = pt.Amps


            If (Math.Abs(amps - last_amps) > dAmpsSpacing) Or _
                Math.Abs(volts - last_volts) > dVoltsSpacing Or _
                (i = 0) Or (i = curve.NumPoints - 1) Or (markScale = 1) Then
                'Ensure that the first and last points are always marked
                If volts < 0 Then volts = 0
                If amps < 0 Then amps = 0
                ampsVoltsArray.Add(volts, amps)
                last_amps = amps
                last_volts = volts
            End If
            i += 1

        Next

        Return ampsVoltsArray

    End Function


    ''' <summary>
    ''' Reuses the thinned amps list and computes power as X * Y per point, so the power list has
    ''' exactly the same voltages as the amps list; for example, 30 V at 7.5 A becomes 30 V at 225
    ''' W.
    ''' </summary>
    Private Function GetPowerVoltsPointsList(ByVal curve As IVCurve, _
                                              ByVal markInterval As Integer) As PointPairList
        Dim amps As Double
        Dim ampsVoltsArray As PointPairList = Me.GetAmpsVoltsPointsList(curve, markInterval)
        Dim power As Double
        Dim powerVoltsArray As New PointPairList
        Dim volts As Double

        For Each ampsVolts As PointPair In ampsVoltsArray
            volts = ampsVolts.X
            amps = ampsVolts.Y
            power = volts * amps
            powerVoltsArray.Add(volts, power)
        Next


        Return powerVoltsArray

    End Function

    ''' <summary>
    ''' Index modulo the palette length, so index 12 gives Green. The index must not be negative:
    ''' Mod keeps the sign in Visual Basic, and -1 would fail as a list index.
    ''' </summary>
    Private Function GetUniqueColor(ByVal index As Integer) As Color

        Dim retVal As New Color

        retVal = Color.FromKnownColor(ColorList(index Mod ColorList.Count))

        Return retVal

    End Function

    ''' <summary>
    ''' Same modulo rule as GetUniqueColor, for example index 11 gives Diamond.
    ''' </summary>
    Private Function GetUniqueMarker(ByVal index As Integer) As ZedGraph.SymbolType

        Return MarkerStyleList(index Mod MarkerStyleList.Count)

    End Function

    ''' <summary>
    ''' Same modulo rule, for example index 8 gives DashDot.
    ''' </summary>
    Private Function GetUniqueLineType(ByVal index As Integer) As Drawing.Drawing2D.DashStyle

        Return PenStyleList(index Mod PenStyleList.Count)

    End Function

    ''' <summary>
    ''' Hides the square symbols that SelectPlot showed on the IV and PV lines; repainting happens
    ''' only when something was selected.
    ''' </summary>
    Private Sub UnselectPlot()
        If Me.m_CurrentSelection IsNot Nothing Then
            Me.m_CurrentSelection.IV_Plot.Symbol.IsVisible = False
            Me.m_CurrentSelection.PV_Plot.Symbol.IsVisible = False
            Me.m_CurrentSelection = Nothing
            Me.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Marks a plot by showing square symbols on its IV and PV lines, in the IV line color and
    ''' sized from the IV line width with a minimum of 1, so a width of 0 gives size 1 and a width
    ''' of 3 gives size 3. The power squares use the IV color too, so for a single curve they are
    ''' blue on a red line. The event is raised before the repaint, with the selection already in
    ''' place.
    ''' </summary>
    Private Sub SelectPlot(ByVal crvPlot As CurvePlot)

        If crvPlot Is Nothing Then Exit Sub

        Me.m_CurrentSelection = crvPlot

        Me.m_CurrentSelection.IV_Plot.Symbol.IsVisible = True
        Me.m_CurrentSelection.IV_Plot.Symbol.Type = ZedGraph.SymbolType.Square 'Use squares as selected symbols
        Me.m_CurrentSelection.IV_Plot.Symbol.Border.Color = crvPlot.IV_Plot.Line.Color
        Me.m_CurrentSelection.IV_Plot.Symbol.Fill = New Fill(crvPlot.IV_Plot.Line.Color)
        Me.m_CurrentSelection.IV_Plot.Symbol.Size = Math.Max(crvPlot.IV_Plot.Line.Width, 1)

        Me.m_CurrentSelection.PV_Plot.Symbol.IsVisible = True
        Me.m_CurrentSelection.PV_Plot.Symbol.Type = ZedGraph.SymbolType.Square 'Use squares as selected symbols
        Me.m_CurrentSelection.PV_Plot.Symbol.Border.Color = crvPlot.IV_Plot.Line.Color
        Me.m_CurrentSelection.PV_Plot.Symbol.Fill = New Fill(crvPlot.IV_Plot.Line.Color)
        Me.m_CurrentSelection.PV_Plot.Symbol.Size = Math.Max(crvPlot.IV_Plot.Line.Width, 1)

        Dim args As New MultiPlotEventArgs
        args.Curve = Me.m_CurrentSelection.Curve
        RaiseEvent PlotSelected(Me, args)
        Me.Refresh()
    End Sub

    Private Sub DrawFocusRectangle(ByVal e As System.Windows.Forms.PaintEventArgs)
        Me.DrawHighlightRectangle(e, Me.m_FocusColor)

    End Sub
    Private Sub DrawSelectionHighlight(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Black at alpha 25 of 255 darkens the whole client area by about a tenth, leaving the
        ' chart readable underneath.
        Dim focusColor As Color = Color.FromArgb(25, Color.Black)
        Dim myBrush As New SolidBrush(focusColor)
        e.Graphics.FillRectangle(myBrush, Me.ClientRectangle)
        myBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Outlines the control inset by 1 pixel at the top left and 2 at the bottom right, and puts
    ''' handle blocks at the four corners and the four edge midpoints. For a 400 pixel wide client
    ''' area, xRight is 398 and the top and bottom middle blocks start at 398 - CInt(406 / 2) = 195,
    ''' so they span x 195 to 201.
    ''' </summary>
    Private Sub DrawHighlightRectangle(ByVal e As System.Windows.Forms.PaintEventArgs, _
                                       ByVal myColor As Color)


        Dim myBrush As New SolidBrush(myColor)
        Dim p As Pen = New Pen(myColor)
        Dim g As Graphics = e.Graphics

        Dim xLeft As Integer = Me.ClientRectangle.Left + 1
        Dim yTop As Integer = Me.ClientRectangle.Top + 1
        Dim yBottom As Integer = Me.ClientRectangle.Bottom - 2
        Dim xRight As Integer = Me.ClientRectangle.Right - 2

        g.FillRectangle(myBrush, xLeft, yTop, SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE)
        g.FillRectangle(myBrush, xRight - CInt((SELECTION_BLOCK_SIZE + Me.ClientRectangle.Width) / 2), _
                        yTop, SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE)
        g.FillRectangle(myBrush, xRight - SELECTION_BLOCK_SIZE, yTop, SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE)
        g.FillRectangle(myBrush, xRight - SELECTION_BLOCK_SIZE, yBottom - _
                        CInt((SELECTION_BLOCK_SIZE + Me.ClientRectangle.Height) / 2), SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE)
        g.FillRectangle(myBrush, xRight - SELECTION_BLOCK_SIZE, yBottom - SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE, _
                        SELECTION_BLOCK_SIZE)
        g.FillRectangle(myBrush, xRight - CInt((SELECTION_BLOCK_SIZE + Me.ClientRectangle.Width) / 2), yBottom - _
                        SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE)
        g.FillRectangle(myBrush, xLeft, yBottom - SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE)
        g.FillRectangle(myBrush, xLeft, yBottom - CInt((SELECTION_BLOCK_SIZE + Me.ClientRectangle.Height) / 2), _
                        SELECTION_BLOCK_SIZE, SELECTION_BLOCK_SIZE)
        g.DrawRectangle(p, xLeft, yTop, xRight - xLeft, yBottom - yTop)
        myBrush.Dispose()
        p.Dispose()


    End Sub


    ''' <summary>
    ''' Builds the term for the legend which will be used by all plots. If the specific
    ''' curve information is not available (e.g. is vs power value wasn't calculated
    ''' yet), the part of the legend will not be added
    ''' </summary>
    ''' <param name="plot"></param>
    ''' <param name="legendSourceName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuildLegend(ByVal plot As CurvePlot, _
                                ByVal legendSourceName As String) As String

        ' Delegates to the IVCurve overload, so the plot must have a Curve assigned.
        Return Me.BuildLegend(plot.Curve, legendSourceName)
    End Function

    ''' <summary>
    ''' Reads the curve property named by legendSourceName through reflection and formats it by that
    ''' name; names without a Case use the value's ToString. A missing property or a Nothing value
    ''' raises inside the Try, so the result stays "Unknown". For example, "Isc" with 8.1234 gives
    ''' "Isc = 8.123 A", and "Power" with 1234.56 gives "Peak Power = 1,234.6 W", with separators
    ''' that depend on the current culture.
    ''' </summary>
    Public Function BuildLegend(ByVal curve As IVCurve, ByVal legendSourceName As String) As String

        Dim retVal As String = "Unknown"
        Dim info As Object
        Dim propInfo As Reflection.PropertyInfo

        Try


            propInfo = curve.GetType().GetProperty(legendSourceName)

            info = propInfo.GetValue(curve, Nothing)

            retVal = info.ToString

            Select Case legendSourceName

                Case "CurveID"

                    retVal = "Curve " & retVal

                Case "Normalized"
                    ' An empty value becomes "NA", giving "Normalized from Curve-NA".
                    If String.Compare(retVal, "") = 0 Then retVal = "NA"
                    retVal = "Normalized from Curve-" & retVal
                Case "Category"

                    retVal = "" & retVal
                Case "CatNum"
                    retVal = "Category # " & retVal
                Case "Power"
                    retVal = "Peak Power = " & Format(info, "#,##0.0") & " W"
                Case "Isc"
                    retVal = "Isc = " & Format(info, "#,##0.000") & " A"
                Case "Voc"
                    retVal = "Voc = " & Format(info, "#,##0.000") & " V"
                Case "Ipeak"
                    retVal = "Ipeak = " & Format(info, "#,##0.000") & " A"
                Case "Vpeak"
                    retVal = "Vpeak = " & Format(info, "#,##0.000") & " V"
                Case "FillFactor"

                    retVal = "Fill Factor = " & Format(info, "##0.0") & " %"

                Case "Irrad1"
                    retVal = "Irrad 1 = " & Format(info, "#,##0")
                Case "Irrad2"
                    retVal = "Irrad 2 = " & Format(info, "#,##0")
                Case "Temp1"
                    retVal = "Temp 1 = " & Format(info, "#0.0") & " C"
                Case "Temp2"
                    retVal = "Temp 2 = " & Format(info, "#0.0") & " C"
            End Select

        Catch ex As Exception

        End Try


        Return retVal

    End Function

    ''' <summary>
    ''' The base class draws the chart first, so the selection shading and the focus handles are
    ''' painted on top of it.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        'Draw an additonal frame around the perimeter to identify that the
        'plot has been selected

        If Me.IsSelected Then
            Me.DrawSelectionHighlight(e)
        End If

        If Me.Focused Then Me.DrawFocusRectangle(e)


    End Sub


#End Region

#Region "Event handlers"

    Private Sub MultiPlot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim j = 1
    End Sub

    ''' <summary>
    ''' Marker symbol size depends on the control's size, so it is recomputed on resize.
    ''' m_CurvePlots is assigned only after InitializeComponent in New, so a resize raised before
    ''' that point finds Nothing.
    ''' </summary>
    Private Sub MultiPlot_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If Not Me.CurvePlots Is Nothing Then
            For Each crvPlot As CurvePlot In Me.CurvePlots
                Me.ScaleSymbols(crvPlot)
            Next
        End If
        Me.AxisChange()
    End Sub

    Private Sub MultiPlot_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        Dim i As Integer = 1
        'just a sem colon to break on
    End Sub

    ''' <summary>
    ''' Focus changes alter what OnPaint draws, so the control is repainted when focus is gained or
    ''' lost.
    ''' </summary>
    Private Sub MultiPlot_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.Invalidate()
    End Sub
    Private Sub MultiPlot_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Left clicks drive curve selection: clicking a line or marker of a curve selects its
    ''' CurvePlot, clicking the selected curve again clears the selection, and clicking empty space
    ''' also clears it. The pointer is read from MousePosition and converted to client coordinates
    ''' rather than taken from e.
    ''' </summary>
    Private Sub MultiPlot_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then


            If Me.AllowPlotSelection Then

                Dim hitLine As ZedGraph.LineItem
                Dim responseObject As Object = Nothing 'object that user had nearest to click event
                Dim crvPlot As CurvePlot  'plot that user hit
                Dim itemIndex As Integer 'curveID from user click event

                hitLine = Nothing
                crvPlot = Nothing 'i.e we did not hit a curve

                Dim mousePt As Point = Me.PointToClient(New Point(MousePosition.X, MousePosition.Y))

                Using gfx As Graphics = Me.CreateGraphics()
                    If Me.GraphPane.FindNearestObject(mousePt, gfx, responseObject, itemIndex) Then
                        ' The type test is exact, so only plain LineItem objects count as hits;
                        ' the Tag then gives the CurvePlot that AddCurve stored on every item of a
                        ' plot, marker series included.
                        If responseObject.GetType() Is GetType(LineItem) Then
                            hitLine = responseObject
                            crvPlot = hitLine.Tag
                        End If
                    End If
                End Using


                If hitLine Is Nothing Then 'deselect
                    Me.UnselectPlot()
                Else
                    If crvPlot Is Me.m_CurrentSelection Then
                        'First check if the user hit the current object and just deselect it
                        'and return
                        Me.UnselectPlot()

                    Else

                        Me.UnselectPlot()
                        Me.SelectPlot(crvPlot)
                    End If

                End If

            Else
                Me.UnselectPlot()
            End If

        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then

        End If

    End Sub

    ''' <summary>
    ''' When a curve is double clicked on, raise the SeriesDoubleClick event
    ''' </summary>
    ''' <param name="sender">the zedgraphcontrol</param>
    ''' <param name="e">the event arg</param>
    ''' <returns> false</returns>
    Private Function MultiPlot_DoubleClickEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles Me.DoubleClickEvent

        ' Create fields used in FindNearestObject
        Dim responseObject As Object = Nothing
        Dim itemIndex As Integer
        Dim hitLine As ZedGraph.LineItem = Nothing
        Dim crvPlot As MultiPlot.CurvePlot = Nothing
        ' Get cursor coordinates and convert
        ' them from screen to client coordinates
        Dim screenPoint As Point = New Point(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)
        Dim point1 As Point = Me.PointToClient(screenPoint)

        ' Set a reference to GraphPane.
        ' GraphPane is determined by the Pane property of the
        ' ZedGraph control. FindNearestObject is based on the CreateGraphics 
        ' method, so no need to specify another Graphics reference
        Using gfx As Graphics = Me.CreateGraphics()
            ' Same hit test as the click handler. The Function has no Return, so it yields the
            ' Boolean default False.
            If Me.GraphPane.FindNearestObject(point1, gfx, responseObject, itemIndex) Then
                If responseObject.GetType() Is GetType(LineItem) Then
                    Dim clickedObject As ZedGraph.LineItem = responseObject

                    hitLine = clickedObject
                    crvPlot = hitLine.Tag
                End If
            End If
        End Using
        ' All MouseDoubleClick handlers MUST return FALSE
        If hitLine IsNot Nothing Then
            Dim args As MultiPlotEventArgs = New MultiPlotEventArgs()
            ' The event carries the IVCurve behind the hit LineItem, found through the Tag that
            ' AddCurve set.
            args.Curve = crvPlot.Curve
            RaiseEvent SeriesDoubleClick(Me, args)

        End If

    End Function

    ''' <summary>
    ''' Win32 wrappers for placing an enhanced metafile or ANSI text on the clipboard. The constants
    ''' are the standard Win32 clipboard format numbers.
    ''' </summary>
    Private Class ClipboardMetafileHelper

        ' Clipboard formats
        Const CF_TEXT As Integer = 1
        Const CF_BITMAP As Integer = 2
        Const CF_METAFILEPICT As Integer = 3
        Const CF_SYLK As Integer = 4
        Const CF_DIF As Integer = 5
        Const CF_TIFF As Integer = 6
        Const CF_OEMTEXT As Integer = 7
        Const CF_DIB As Integer = 8
        Const CF_PALETTE As Integer = 9
        Const CF_PENDATA As Integer = 10
        Const CF_RIFF As Integer = 11
        Const CF_WAVE As Integer = 12
        Const CF_UNICODETEXT As Integer = 13
        Const CF_ENHMETAFILE As Integer = 14
        Const CF_HDROP As Integer = 15
        Const CF_LOCALE As Integer = 16
        Const CF_DIBV5 As Integer = 17

        ''' <summary>
        ''' A successful OpenClipboard has to be matched by CloseClipboard, which CopyChart and
        ''' PutEnhMetafileOnClipboard do after adding data.
        ''' </summary>
        Public Declare Function OpenClipboard Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean

        Public Declare Function EmptyClipboard Lib "user32.dll" () As Boolean

        ''' <summary>
        ''' When this call succeeds, the system owns the handle passed in, so the caller must not
        ''' delete it.
        ''' </summary>
        Public Declare Function SetClipboardData Lib "user32.dll" (ByVal uFormat As Integer, ByVal hWnd As IntPtr) As IntPtr

        Public Declare Function CloseClipboard Lib "user32.dll" () As Boolean

        ''' <summary>
        ''' A null file name makes the copy an in-memory metafile.
        ''' </summary>
        Public Declare Function CopyEnhMetaFile Lib "gdi32.dll" Alias "CopyEnhMetaFileA" ( _
         ByVal hemfSrc As IntPtr, _
         ByVal hNULL As IntPtr _
         ) As IntPtr

        Public Declare Function DeleteEnhMetaFile Lib "gdi32.dll" ( _
         ByVal hemfSrc As IntPtr _
         ) As Boolean

        ''' <summary>
        ''' Performs open, empty, add and close in one call; because of AndAlso, EmptyClipboard is
        ''' attempted only after OpenClipboard succeeds. CopyChart performs the same sequence
        ''' inline.
        ''' </summary>
        Public Shared Function PutEnhMetafileOnClipboard(ByVal hWnd As IntPtr, ByVal mf As Metafile) As Boolean

            Dim bResult As Boolean = False

            If OpenClipboard(hWnd) AndAlso EmptyClipboard() Then

                bResult = AddEnhMetafileToClipboard(mf)

                CloseClipboard()

            End If

            Return bResult

        End Function

        ''' <summary>
        ''' Expects the clipboard to be open and emptied by the caller. The handle taken from the
        ''' metafile is copied, and the copy goes to the clipboard, which then owns it; if
        ''' SetClipboardData does not return that handle, the copy is deleted. The original handle
        ''' is deleted in both cases.
        ''' </summary>
        Public Shared Function AddEnhMetafileToClipboard(ByVal mf As Metafile) As Boolean

            Dim bResult As Boolean = False

            Dim hEMF, hEMF2 As IntPtr


            hEMF = mf.GetHenhmetafile() ' invalidates mf

            If Not hEMF.Equals(New IntPtr(0)) Then

                hEMF2 = CopyEnhMetaFile(hEMF, New IntPtr(0))


                If Not hEMF2.Equals(New IntPtr(0)) Then


                    Dim hRes As IntPtr = SetClipboardData(CF_ENHMETAFILE, hEMF2)
                    bResult = hRes.Equals(hEMF2)
                    If Not bResult Then DeleteEnhMetaFile(hEMF2)

                End If

                DeleteEnhMetaFile(hEMF)

            End If

            Return bResult

        End Function

        ''' <summary>
        ''' Expects the clipboard to be open and emptied by the caller. The string is placed in
        ''' unmanaged memory as ANSI text, and success means SetClipboardData returned the same
        ''' handle.
        ''' </summary>
        Public Shared Function AddTextToClipboard(ByVal text As String) As Boolean

            Dim bResult As Boolean = False


            Dim hText, hText2 As IntPtr


            hText = System.Runtime.InteropServices.Marshal.StringToHGlobalAnsi(text)

            If Not hText.Equals(New IntPtr(0)) Then

                hText2 = SetClipboardData(CF_TEXT, hText)

                bResult = hText2.Equals(hText)

            End If


            Return bResult

        End Function


    End Class

#End Region

#Region "Private Interfaces"

#End Region

#Region "Debug and Internal Functions"

#End Region

#Region "Internal Enums"

#End Region

#Region "Internal Structures"
    ''' <summary>
    ''' Groups one IVCurve with the four LineItems that draw it: IV line, IV markers, PV line and PV
    ''' markers. The LineItems carry this object in their Tag, which links pane hits back to the
    ''' curve. m_Curve is excluded from serialization by its attribute.
    ''' </summary>
    <Serializable()> _
    Public Class CurvePlot
        Implements ICloneable



        ''' <summary>
        ''' Setters replace an empty legend with this single space before writing it to the labels.
        ''' </summary>
        Private Const EMPTY_LEGEND As String = " "

        <NonSerialized()> Private m_Curve As IVCurve
        Private WithEvents m_AmpsVoltsPlot As ZedGraph.LineItem
        Private m_AmpsVoltsMarkerPlot As ZedGraph.LineItem
        Private m_PowerVoltsPlot As ZedGraph.LineItem
        Private m_PowerVoltsMarkerPlot As ZedGraph.LineItem

        Sub New()

        End Sub

        Public Property Curve() As IVCurve
            Get
                Return m_Curve
            End Get
            Set(ByVal Value As IVCurve)
                m_Curve = Value
            End Set
        End Property
        ''' <summary>
        ''' Passes the curve's own list through, so Curve must be assigned before this is read.
        ''' </summary>
        Public ReadOnly Property Points() As List(Of CurveTracer.IVpair)
            Get
                Return m_Curve.Points
            End Get
        End Property

        ''' <summary>
        ''' Returns -1 when no curve is assigned.
        ''' </summary>
        Public ReadOnly Property CurveID() As Integer
            Get
                If Not Curve Is Nothing Then
                    Return Curve.CurveID
                Else
                    Return -1
                End If

            End Get

        End Property

        Public Property IV_Plot() As ZedGraph.LineItem
            Get
                Return Me.m_AmpsVoltsPlot
            End Get
            Set(ByVal Value As ZedGraph.LineItem)
                Me.m_AmpsVoltsPlot = Value
            End Set
        End Property

        Public Property IV_MarkerPlot() As ZedGraph.LineItem
            Get
                Return Me.m_AmpsVoltsMarkerPlot
            End Get
            Set(ByVal Value As ZedGraph.LineItem)
                Me.m_AmpsVoltsMarkerPlot = Value
            End Set
        End Property
        Public Property PV_Plot() As ZedGraph.LineItem
            Get
                Return Me.m_PowerVoltsPlot
            End Get
            Set(ByVal Value As ZedGraph.LineItem)
                Me.m_PowerVoltsPlot = Value
            End Set
        End Property

        Public Property PV_MarkerPlot() As ZedGraph.LineItem
            Get
                Return Me.m_PowerVoltsMarkerPlot
            End Get
            Set(ByVal Value As ZedGraph.LineItem)
                Me.m_PowerVoltsMarkerPlot = Value
            End Set
        End Property

        ''' <summary>
        ''' The getter reads the IV line's label; the setter writes the IV line and IV marker labels
        ''' together. Both items must be assigned and Value must not be Nothing, because its Length
        ''' is read.
        ''' </summary>
        Public Property IV_Legend() As String
            Get
                Return Me.m_AmpsVoltsPlot.Label.Text
            End Get
            Set(ByVal Value As String)
                If Value.Length = 0 Then Value = EMPTY_LEGEND
                Me.m_AmpsVoltsPlot.Label.Text = Value
                Me.m_AmpsVoltsMarkerPlot.Label.Text = Value
            End Set
        End Property

        'all the plots should have the same legend
        Public Property PV_Legend() As String
            Get
                Return Me.m_PowerVoltsPlot.Label.Text
            End Get
            Set(ByVal Value As String)
                If Value.Length = 0 Then Value = EMPTY_LEGEND
                Me.m_PowerVoltsPlot.Label.Text = Value
                Me.m_PowerVoltsMarkerPlot.Label.Text = Value
            End Set
        End Property

        ''' <summary>
        ''' The getter reports the IV line's color; the setter colors all four items, but
        ''' UpdateAllPlots later sets line and symbol colors from its own rules.
        ''' </summary>
        Public Property Color() As Color
            Get
                Return Me.m_AmpsVoltsPlot.Color
            End Get
            Set(ByVal Value As Color)
                Me.m_AmpsVoltsPlot.Color = Value
                Me.m_AmpsVoltsMarkerPlot.Color = Value
                Me.m_PowerVoltsPlot.Color = Value
                Me.m_PowerVoltsMarkerPlot.Color = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the result of Cloner.CloneObject cast to CurvePlot; ICloneable.Clone forwards
        ''' here, so both calls give the same kind of result.
        ''' </summary>
        Public Function Clone() As CurvePlot


            Return DirectCast(Cloner.CloneObject(Me), CurvePlot)
        End Function

        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Me.Clone
        End Function
    End Class

#End Region

End Class
