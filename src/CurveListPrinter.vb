' Prints a list of curves either one per page through a SingleCurvePrinter or as a grid of tiles
' on each page. One of the BeginPrint overloads must run first: it resets the page state and curve
' index and fills m_plots, either by wrapping each curve in its own MultiPlot or by taking the
' given plots as they are. Each PrintPage event then calls PrintPageAsSingleCurve or
' PageAsTiledCurves. These advance m_PrintCurveIndex across calls and keep HasMorePages set until
' the index reaches the number of curves.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Collections.Generic

Public Class CurveListPrinter
   ''' <summary>
   ''' Begin means the next page starts a new curve; PrintingCurve means the single-curve printer is
   ''' partway through a curve that spans pages.
   ''' </summary>
   Private Enum PrintState
      Begin
      PrintingCurve
      Done
   End Enum
   Private m_PrintState As PrintState = PrintState.Begin
   ''' <summary>
   ''' Index of the next curve or plot to print; it persists between PrintPage calls and is reset
   ''' only by BeginPrint.
   ''' </summary>
   Private m_PrintCurveIndex As Integer
   Private m_Curves As CurveList
   Private m_plots As List(Of MultiPlot)
   Private m_SingleCurvePrinter As SingleCurvePrinter
   Private m_PlotProperties As MultiPlotProperties
   ''' <summary>
   ''' Total number of items to print; tiled printing stops when the index reaches it.
   ''' </summary>
   Private m_NumberOfcurves As Integer

   Public Sub BeginPrint(ByVal curves As CurveList, ByVal plotProperties As MultiPlotProperties, ByVal e As System.Drawing.Printing.PrintEventArgs)
      m_Curves = curves
      m_PrintState = PrintState.Begin
      m_PrintCurveIndex = 0
      m_PlotProperties = plotProperties
      m_SingleCurvePrinter = New SingleCurvePrinter()
      m_plots = New List(Of MultiPlot)
      ' Each curve gets its own MultiPlot with the shared properties, so m_plots(i) lines up with
      ' curves(i).
      For Each curve As IVCurve In curves
         Dim plot As New MultiPlot(m_PlotProperties)
         plot.AddCurve(curve, "")
         m_plots.Add(plot)
      Next
      m_NumberOfcurves = curves.Count
   End Sub

   Public Sub BeginPrint(ByVal plots As List(Of MultiPlot), ByVal e As System.Drawing.Printing.PrintEventArgs)
      m_PrintState = PrintState.Begin
      m_PrintCurveIndex = 0
      m_plots = plots
      m_NumberOfcurves = plots.Count
      m_Curves = Nothing
   End Sub

   Public Sub PrintPageAsSingleCurve(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
      If m_PrintState = PrintState.Begin Then
         m_SingleCurvePrinter.BeginPrint(m_Curves(m_PrintCurveIndex), m_plots(m_PrintCurveIndex), Nothing)
         m_PrintState = PrintState.PrintingCurve
      End If
      m_SingleCurvePrinter.PrintPage(e)
      ' The single-curve printer clears HasMorePages once its curve is finished; only then does
      ' the index move on and the next page start at Begin.
      If Not e.HasMorePages Then
         m_PrintCurveIndex += 1
         m_PrintState = PrintState.Begin
      End If
      ' Overrides the flag so that printing continues while curves remain; with 3 plots, finishing
      ' the third makes the index 3, and 3 >= 3 ends the job.
      If m_PrintCurveIndex >= m_plots.Count Then
         e.HasMorePages = False
      Else
         e.HasMorePages = True
      End If
   End Sub


   Public Sub PageAsTiledCurves(ByVal e As PrintPageEventArgs)

      Dim plotBounds As Rectangle = e.MarginBounds
      Dim col As Integer
      Dim row As Integer
      ' The page settings must be an IVPC_PageSettings, or the CType throws an
      ' InvalidCastException.
      Dim numDown As Integer = CType(e.PageSettings, IVPC_PageSettings).NumCurvesDown
      Dim numAcross As Integer = CType(e.PageSettings, IVPC_PageSettings).NumCurvesAcross

      ' Each tile is an equal share of the margin area; for example, a width of 800 with 3 across
      ' gives CInt(266.67) = 267.
      plotBounds.Width = CInt(plotBounds.Width / numAcross)
      plotBounds.Height = CInt(plotBounds.Height / numDown)

      For row = 0 To numDown - 1
         For col = 0 To numAcross - 1
            Dim plot As MultiPlot
            If m_plots Is Nothing Then
               plot = New MultiPlot(m_PlotProperties)
               plot.AddCurve(m_Curves(m_PrintCurveIndex), "")

            Else
               plot = m_plots(m_PrintCurveIndex)
            End If


            plotBounds.X = e.MarginBounds.X + col * plotBounds.Width
            plotBounds.Y = e.MarginBounds.Y + row * plotBounds.Height

            Dim newRect As Rectangle = SingleCurvePrinter.PrintCurvePlot(plot, plotBounds, e)
            m_PrintCurveIndex += 1
            ' Stops partway through the grid once every curve is printed, so the remaining tiles
            ' stay blank; for example, 10 curves on a 2 x 2 grid print as 4, 4 and 2 over three
            ' pages.
            If m_PrintCurveIndex >= m_NumberOfcurves Then
               Exit For
            End If

         Next
         If m_PrintCurveIndex >= m_NumberOfcurves Then
            Exit For
         End If

      Next

      If m_PrintCurveIndex >= m_NumberOfcurves Then
         e.HasMorePages = False
      Else
         e.HasMorePages = True
      End If
   End Sub

   Public Sub EndPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
      ' Only the curve list reference is released; the plots and index stay until the next
      ' BeginPrint.
      m_Curves = Nothing
   End Sub
End Class
