' A user control that shows each curve of a MultiPlot in its own child MultiPlot, laid out in a
' grid, and keeps the children's display settings and selection in step. BuildPlots replaces all
' child plots with one single-curve plot per source curve, then TileCurves sizes and places them;
' every resize re-runs the tiling. ControlAdded and ControlRemoved attach and detach the click and
' focus handlers, and selection lives only in each child's IsSelected flag, which SelectedCurves
' reads and writes. ProcessCmdKey sets a flag that the next child GotFocus consumes, so keyboard
' navigation selects the focused tile. Printing needs BeginPrint to run before PrintPage.
Option Explicit On
Option Strict On
Imports ZedGraph
Imports System.Drawing.Printing

Public Class TilePlot
    Inherits System.Windows.Forms.UserControl
    Implements IMultiPlotProperties


    ''' <summary>
    ''' Raised only by SetSelectedCurves, and only when at least one child's IsSelected actually
    ''' flipped; the argument is the list that was requested, not one rebuilt from the children.
    ''' </summary>
    Public Event SelectionChanged(ByVal sender As Object, ByVal selection As CurveList)

    ''' <summary>
    ''' Rebuilt by BuildPlots from the source curves, in the same order as the child plots it
    ''' creates.
    ''' </summary>
    Private m_CurveList As CurveList
    Private m_PlotProperties As MultiPlotProperties = New MultiPlotProperties
    ''' <summary>
    ''' Set by ProcessCmdKey for arrow and Tab keys and cleared by the next child GotFocus, so only
    ''' a focus change caused by navigation changes the selection.
    ''' </summary>
    Private m_SpecialKeyActive As Boolean = False
    Private m_PrintCurveIndex As Integer
    ''' <summary>
    ''' Created anew by each BeginPrint and used by PrintPage.
    ''' </summary>
    Private m_TilePrinter As CurveListPrinter

    Public Property PlotProperties() As MultiPlotProperties
        Get
            Return m_PlotProperties
        End Get
        Set(ByVal Value As MultiPlotProperties)
            ' Comparison is by reference, so assigning the same object again does not re-push it
            ' to the children.
            If m_PlotProperties Is Value Then
                Exit Property
            End If
            m_PlotProperties = Value
            ' Update any child container properties
            Dim plot As MultiPlot
            ' Every child gets the same properties object, and Endedit then lets each child apply
            ' it.
            For Each plot In Plots
                plot.Properties = Value
            Next plot
            Endedit()
        End Set
    End Property

    Public Property SelectedCurves() As CurveList
        Get
            Return GetSelectedCurves()
        End Get
        Set(ByVal Value As CurveList)
            SetSelectedCurves(Value)
        End Set
    End Property

    ''' <summary>
    ''' Focus usually sits on a child plot rather than on this control, so the control reports focus
    ''' when any child has it.
    ''' </summary>
    Public Overrides ReadOnly Property Focused() As Boolean
        Get
            Dim theplot As MultiPlot
            Dim result As Boolean = MyBase.Focused

            If Not result Then
                For Each theplot In Plots
                    If theplot.Focused Then
                        result = True
                        Exit For
                    End If
                Next theplot
            End If
            Return result
        End Get
    End Property

    Public Property PlotMode() As MultiPlotProperties.Mode Implements IMultiPlotProperties.PlotMode
        Get
            Return PlotProperties.PlotMode
        End Get
        Set(ByVal Value As MultiPlotProperties.Mode)
            If PlotProperties.PlotMode = Value Then
                Exit Property
            End If
            PlotProperties.PlotMode = Value
            ' Update any child container properties
            Dim plot As MultiPlot
            For Each plot In Plots
                plot.PlotMode = PlotProperties.PlotMode
            Next plot
        End Set
    End Property

    Public ReadOnly Property CurveList() As CurveList
        Get
            Return m_CurveList
        End Get
    End Property

    ''' <summary>
    ''' A new list is built from Controls on each access, so its order is the Controls order and
    ''' changing it does not add or remove children.
    ''' </summary>
    Public ReadOnly Property Plots() As System.Collections.Generic.List(Of MultiPlot)
        Get
            Dim result As New System.Collections.Generic.List(Of MultiPlot)
            Dim theplot As MultiPlot

            For Each theplot In Me.Controls
                result.Add(theplot)
            Next theplot
            Return result
        End Get
    End Property

    Public Property LineWidth() As Integer Implements IMultiPlotProperties.LineWidth
        Get
            Return PlotProperties.LineWidth
        End Get
        Set(ByVal Value As Integer)
            ' Each of these setters skips unchanged values, stores the value in the shared
            ' properties, then copies the stored value into every child.
            If PlotProperties.LineWidth = Value Then
                Exit Property
            End If
            PlotProperties.LineWidth = Value
            ' Update any child container properties
            Dim plot As MultiPlot
            For Each plot In Plots
                plot.LineWidth = LineWidth
            Next plot
        End Set
    End Property

    Public Property ShowLegend() As Boolean Implements IMultiPlotProperties.ShowLegend
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If PlotProperties.ShowLegend = Value Then
                Exit Property
            End If
            PlotProperties.ShowLegend = False
            ' Update any child container properties
            Dim plot As MultiPlot
            For Each plot In Plots
                plot.ShowLegend = False
            Next plot
            Me.Refresh()
            Dirty = True
        End Set
    End Property

    Public Property MarkerInterval() As Integer Implements IMultiPlotProperties.MarkerInterval
        Get
            Return PlotProperties.MarkerInterval
        End Get
        Set(ByVal Value As Integer)
            If PlotProperties.MarkerInterval = Value Then
                Exit Property
            End If
            PlotProperties.MarkerInterval = Value
            ' Update any child container properties
            Dim plot As MultiPlot
            For Each plot In Plots
                plot.MarkerInterval = PlotProperties.MarkerInterval
            Next plot
        End Set
    End Property

    Public Property ShowPeakPower() As Boolean Implements IMultiPlotProperties.ShowPeakPower
        Get
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Property UseLinePatterns() As Boolean Implements IMultiPlotProperties.UseLinePatterns
        Get
            Return PlotProperties.UseLinePatterns
        End Get
        Set(ByVal Value As Boolean)
            If PlotProperties.UseLinePatterns = Value Then
                Exit Property
            End If
            PlotProperties.UseLinePatterns = Value
            ' Update any child container properties
            Dim plot As MultiPlot
            For Each plot In Plots
                plot.UseLinePatterns = PlotProperties.UseLinePatterns
            Next plot
        End Set
    End Property

    Public Property UseMarkers() As Boolean Implements IMultiPlotProperties.UseMarkers
        Get
            Return PlotProperties.UseMarkers
        End Get
        Set(ByVal Value As Boolean)
            If PlotProperties.UseMarkers = Value Then
                Exit Property
            End If
            PlotProperties.UseMarkers = Value
            ' Update any child container properties
            Dim plot As MultiPlot
            For Each plot In Plots
                plot.UseMarkers = PlotProperties.UseMarkers
            Next plot
        End Set
    End Property

    ' Temporary hack until event handling is more architected
    Public Property Dirty() As Boolean
        Get
            ' ORs the children's flags, so it is True if any plot is dirty and False when there
            ' are no plots.
            Dim result As Boolean = False
            Dim plot As MultiPlot
            For Each plot In Plots
                result = result Or plot.Dirty
            Next plot
            Return result
        End Get
        Set(ByVal Value As Boolean)
            Dim plot As MultiPlot
            For Each plot In Plots
                plot.Dirty = Value
            Next plot
        End Set
    End Property
    
    ''' <summary>
    ''' Existing children are disposed and replaced; each source curve plot yields one child holding
    ''' a copy of that curve.
    ''' </summary>
    Public Sub BuildPlots(ByVal mPlot As MultiPlot)
        Dim curvePlot As MultiPlot.CurvePlot

        SuspendLayout()
        Try
            ' For an empty collection this declares a zero-length array. Copying first lets Clear
            ' run before disposal, and Clear raises ControlRemoved for each child, which unhooks
            ' its handlers.
            Dim oldControls(Controls.Count - 1) As Control
            Controls.CopyTo(oldControls, 0)
            Controls.Clear()
            For Each oldControl As Control In oldControls
                oldControl.Dispose()
            Next oldControl
            ' Create internal CurveList
            m_CurveList = New CurveList
            For Each curvePlot In mPlot.CurvePlots
                Dim sPlot As MultiPlot
                CurveList.Add(curvePlot.Curve)
                ' Create plot panes
                Dim title As String = ""
                sPlot = CreateCurvePlot(curvePlot, mPlot.PlotMode, title)
                ' Adding raises ControlAdded, which hooks the click and focus handlers for the new
                ' plot.
                Me.Controls.Add(sPlot)
            Next curvePlot
            ' Layout stays suspended until every child is added, so the grid is placed once with
            ' the final count.
            TileCurves()
        Catch ex As Exception
        Finally
        End Try
        ResumeLayout()
    End Sub

    Public Function Copy() As CurveList
        Dim theplot As MultiPlot
        ' The selection is captured before the copy; if no child has focus, only this list is
        ' returned.
        Dim result As CurveList = SelectedCurves

        For Each theplot In Plots
            If theplot.Focused Then
                theplot.Copy()
                Exit For
            End If
        Next theplot
        Return result
    End Function

    Public Sub ClearSelection()
        Dim plot As MultiPlot
        For Each plot In Plots
            plot.IsSelected = False
        Next
    End Sub

    Public Overrides Sub Refresh()
        Dim plot As MultiPlot
        For Each plot In Plots
            plot.Refresh()
        Next plot

        MyBase.Refresh()
    End Sub

    Public Sub UpdateTitles(ByVal titleSourceName As String)
        Dim CurvePlot As MultiPlot.CurvePlot
        Dim plot As MultiPlot
        For Each plot In Plots
            ' Each child holds the single curve copy added in CreateCurvePlot, so item 0 is that
            ' curve.
            CurvePlot = plot.CurvePlots.Item(0)
            plot.Title = plot.BuildLegend(CurvePlot, titleSourceName)
        Next plot
    End Sub

    Public Sub BeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
        m_TilePrinter = New CurveListPrinter
        m_TilePrinter.BeginPrint(Plots, e)
    End Sub

    Public Sub PrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Relies on m_TilePrinter created by BeginPrint for the same print job.
        m_TilePrinter.PageAsTiledCurves(e)
    End Sub

    Public Sub EndPrint(ByVal args As WorkSheetForm.PrintCurveArgs)

    End Sub

    Private Function CreateCurvePlot(ByVal sourcePlot As MultiPlot.CurvePlot, ByVal mode As MultiPlotProperties.Mode, ByVal title As String) As MultiPlot
        Dim result As New MultiPlot
        
        ' The settings are applied between BeginEdit and Endedit, and each one is copied from this
        ' control's shared properties.
        result.BeginEdit()
        result.ClearAll()
        result.Title = title
        result.UseMarkers = PlotProperties.UseMarkers
        result.MarkerInterval = PlotProperties.MarkerInterval
        result.UseLinePatterns = PlotProperties.UseLinePatterns
        result.LineWidth = PlotProperties.LineWidth
        result.ShowPeakPower = PlotProperties.ShowPeakPower
        result.PlotMode = PlotProperties.PlotMode

        result.Name = ""
        result.ShowLegend = False
        result.TabIndex = 1
        result.Visible = True
        ' Selection is handled here through the click handler, and the child's own plot selection
        ' is switched off.
        result.AllowPlotSelection = False

        ' With no anchoring, resizing this control does not stretch the children; TileCurves sets
        ' their size and location explicitly.
        result.Anchor = AnchorStyles.None

        result.AddCurveCopy(sourcePlot, " ")

        result.Endedit()
        Return result
    End Function

    Private Sub TileCurves()
        If Plots.Count <= 0 Then
            Exit Sub
        End If

        ' GetTileSize returns columns in X and rows in Y; for example, 5 plots in a 700 by 400
        ' control give 3 columns and 2 rows.
        Dim tilesize As Point = GetTileSize(Me.Size, 1.4F, Plots.Count)
        ' Int truncates, so the example gives tiles of 233 by 200 pixels, and up to a few pixels
        ' at the right and bottom stay unused.
        Dim plotSize As Size = New Size(CInt(Int(Me.Size.Width / tilesize.X)), CInt(Int(Me.Size.Height / tilesize.Y)))
        Dim c, r As Integer
        Dim nextLocation As Point
        nextLocation = New Point(1, 1)
        Dim plotnum As Integer = 0

        SuspendLayout()
        nextLocation.Y = 0
        For r = 1 To tilesize.Y
            nextLocation.X = 0
            For c = 1 To tilesize.X
                ' Tiles fill row by row from the top left; the last row may be partly empty, as
                ' with 5 plots in a 3 by 2 grid.
                If plotnum < Plots.Count Then
                    Dim plot As MultiPlot = Plots(plotnum)
                    With plot
                        .Size = plotSize
                        .Location = New Point(nextLocation.X, nextLocation.Y)
                        nextLocation.X += plotSize.Width
                        plotnum += 1
                    End With
                End If
            Next
            nextLocation.Y += plotSize.Height
        Next

        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Get the x, y size of the tile best suited to the desired aspect ratio
    ''' </summary>
    ''' <param name="totalSize">Size of client area to be tiled</param>
    ''' <param name="targetAspectRatio">Average overall width/height ratio desired</param>
    ''' <param name="count">Number of tiles needed</param>
    ''' <returns>X, Y tile count</returns>
    Private Function GetTileSize(ByVal totalSize As Size, ByVal targetAspectRatio As Single, ByVal count As Integer) As Point
        Dim errorSize As New System.Drawing.Point(1, count)
        Dim tileSize As New System.Drawing.Size(32000, 1)
        Dim bestError As Double = Double.MaxValue
        ' The loop variable X is the number of rows tried and Y the columns needed to hold count
        ' tiles. For 700 by 400, target 1.4 and count 5: one row gives aspect 0.35, two rows give
        ' 3 columns with tiles of 233.3 by 200 and aspect 1.17 (error 0.23), and three rows give
        ' 2.63, so two rows win.
        For X As Integer = 1 To count
            Dim Y As Integer = CInt(Math.Ceiling(count / X))
            Dim tileWidth As Double = totalSize.Width / Y
            Dim tileHeight As Double = totalSize.Height / X
            Dim tileAspect As Double = tileWidth / tileHeight
            Dim tileError As Double = Math.Abs(tileAspect - targetAspectRatio)
            ' The comparison is strict, so on a tie the layout with fewer rows is kept. With count
            ' 0 the loop does not run and the result is (1, 0), which TileCurves never reaches
            ' because it returns early.
            If tileError < bestError Then
                bestError = tileError
                tileSize.Width = CInt(Int(tileWidth))
                tileSize.Height = CInt(Int(tileHeight))
                errorSize.X = Y
                errorSize.Y = X
            End If
        Next
        Return errorSize
    End Function

    Private Sub SetSelectedCurves(ByVal curves As CurveList)
        Dim changed As Boolean = False
        Dim plot As MultiPlot
        Dim ivc As IVCurve
        For Each plot In Plots
            ' Membership is tested with the child's single curve, so curves in the list that no
            ' tile shows have no effect on the flags.
            ivc = plot.CurvePlots.Item(0).Curve
            If curves.Contains(CType(ivc, IVCurve)) Then
                If plot.IsSelected = False Then
                    plot.IsSelected = True
                    changed = True
                End If
            ElseIf plot.IsSelected = True Then
                plot.IsSelected = False
                changed = True
            End If
        Next plot
        If changed Then
            RaiseEvent SelectionChanged(Me, curves)
        End If
    End Sub

    Private Function GetSelectedCurves() As CurveList
        Dim result As New CurveList
        Dim plot As MultiPlot
        For Each plot In Plots
            If plot.IsSelected Then
                ' Selected curves come back in tile order, not in the order they were selected.
                result.Add(plot.CurvePlots.Item(0).Curve)
            End If
        Next plot
        Return result
    End Function

    Private Sub SinglePlot_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The exact type is compared, so a control derived from MultiPlot is ignored here.
            If sender.GetType Is GetType(MultiPlot) Then
                Dim selected As CurveList = SelectedCurves

                Dim plot As MultiPlot = CType(sender, MultiPlot)
                Dim ivc As IVCurve = plot.CurvePlots.Item(0).Curve

                ' Check for curve being toggled off
                If selected.Count = 1 AndAlso selected(0) Is ivc Then
                    selected.Clear()
                    SelectedCurves = selected
                    Exit Sub
                End If

                ' Else shift-left click means all
                ' plots between last plot and this one
                If My.Computer.Keyboard.ShiftKeyDown Then
                    Dim firstSelected As Integer = Integer.MaxValue
                    Dim lastSelected As Integer = Integer.MinValue
                    Dim relPlot As MultiPlot
                    For Each relPlot In Plots
                        ' The anchor is the lowest-indexed selected tile, not the most recently
                        ' clicked one.
                        If selected.Contains(relPlot.CurvePlots.Item(0).Curve) AndAlso Plots.IndexOf(relPlot) < firstSelected Then
                            firstSelected = Plots.IndexOf(relPlot)
                        End If
                    Next relPlot

                    ' With nothing selected, a Shift click behaves like a plain click.
                    If firstSelected = Integer.MaxValue Then
                        selected.Clear()
                        selected.Add(ivc)
                    Else
                        Dim clickedPlot As Integer = Plots.IndexOf(plot)

                        If clickedPlot >= 0 Then
                            ' The range runs from the smaller to the larger of the anchor and the
                            ' clicked index. For example, with tiles 2 and 4 selected, clicking 0
                            ' selects 0 to 2, and clicking 5 selects 2 to 5.
                            If clickedPlot < firstSelected Then
                                lastSelected = firstSelected
                                firstSelected = clickedPlot
                            Else
                                lastSelected = clickedPlot
                            End If
                            selected.Clear()
                            For Each relPlot In Plots
                                If Plots.IndexOf(relPlot) >= firstSelected And Plots.IndexOf(relPlot) <= lastSelected Then
                                    selected.Add(relPlot.CurvePlots.Item(0).Curve)
                                End If
                            Next relPlot

                            SelectedCurves = selected
                        End If
                    End If

                    ' Else ctrl-left click means add to list
                ElseIf My.Computer.Keyboard.CtrlKeyDown Then
                    ' Ctrl keeps the current selection and adds the clicked curve to it.
                    selected.Add(ivc)
                    SelectedCurves = selected

                    ' Else regular left click means only 
                    ' ivc selected
                Else
                    selected.Clear()
                    selected.Add(ivc)
                    SelectedCurves = selected
                End If
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
        End If

    End Sub

    Protected Overrides Function processcmdkey(ByRef msg As System.Windows.Forms.Message, _
    ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Shift is masked off so Shift+Tab and Shift plus an arrow set the flag as well.
        Select Case (keyData And Not Keys.Shift)
            Case Keys.Right, Keys.Left, Keys.Up, Keys.Down, Keys.Tab
                m_SpecialKeyActive = True
            Case Else
                m_SpecialKeyActive = False
        End Select
        ' The flag is set before the base class handles the key, so a focus change caused by that
        ' key sees it in GotFocus.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub SinglePlot_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If m_SpecialKeyActive Then
                If sender.GetType Is GetType(MultiPlot) Then
                    Dim selected As CurveList = SelectedCurves

                    Dim plot As MultiPlot = CType(sender, MultiPlot)
                    Dim ivc As IVCurve = plot.CurvePlots.Item(0).Curve

                    ' An already selected tile keeps the whole current selection, so moving focus
                    ' inside a multi-selection leaves it unchanged.
                    If Not plot.IsSelected Then
                        selected.Clear()
                        selected.Add(ivc)
                        SelectedCurves = selected
                    End If
                End If
            End If
        Finally
            ' The flag is reset even if the selection update throws, so a later focus change
            ' caused by the mouse or by code is not treated as navigation.
            m_SpecialKeyActive = False
        End Try
    End Sub

    Private Sub RemovePlotEventHandlers()
        Dim ctrl As Control
        ' Only the click handler is detached here, from every MultiPlot child.
        For Each ctrl In Me.Controls
            If ctrl.GetType Is GetType(MultiPlot) Then
                RemoveHandler CType(ctrl, MultiPlot).MouseClick, AddressOf SinglePlot_MouseClick
            End If
        Next ctrl
    End Sub

    Private Sub TilePlot_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Paired with ControlRemoved, this keeps handlers attached only to the MultiPlot children
        ' that are currently present.
        If e.Control.GetType Is GetType(MultiPlot) Then
            AddHandler CType(e.Control, MultiPlot).MouseClick, AddressOf SinglePlot_MouseClick
            AddHandler CType(e.Control, MultiPlot).GotFocus, AddressOf SinglePlot_GotFocus
        End If
    End Sub

    Private Sub TilePlot_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlRemoved
        If e.Control.GetType Is GetType(MultiPlot) Then
            RemoveHandler CType(e.Control, MultiPlot).MouseClick, AddressOf SinglePlot_MouseClick
            RemoveHandler CType(e.Control, MultiPlot).GotFocus, AddressOf SinglePlot_GotFocus
        End If
    End Sub

    Private Sub TilePlot_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Each resize recomputes the grid and the tile size from the new client size.
        TileCurves()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub BeginEdit() Implements IMultiPlotProperties.BeginEdit
        Dim plot As MultiPlot
        ' These calls reach only the current children; plots created later by BuildPlots are
        ' bracketed separately in CreateCurvePlot.
        For Each plot In Plots
            plot.BeginEdit()
        Next plot
    End Sub

    Public Sub Endedit() Implements IMultiPlotProperties.Endedit
        Dim plot As MultiPlot
        For Each plot In Plots
            plot.Endedit()
        Next plot
    End Sub

End Class
