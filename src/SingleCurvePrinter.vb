''' <summary>
''' Prints one curve: its plot and, as the page settings say, its details and data points, over as
''' many pages as they need. BeginPrint must run before the first page of each curve. The worksheet
''' draws the header, footer and page number around each page.
''' </summary>
Public Class SingleCurvePrinter

#Region "Private Members"
    ' Tab stops and text sizes are in the printer's hundredths of an inch.
    Private Const TAB_WIDTH As Single = 150.0F
    Private Const TEXT_SIZE As Single = 0.12F
    Private m_Curve As IVCurve
    Private m_Plot As MultiPlot
    Private m_Lines As List(Of String)
    Private m_NextLine As Integer
#End Region

#Region "Public Methods"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' e is not used and may be Nothing.
    ''' </summary>
    Public Sub BeginPrint(ByVal curve As IVCurve, ByVal plot As MultiPlot, ByVal e As Printing.PrintEventArgs)
        m_Curve = curve
        m_Plot = plot
        m_Lines = Nothing
        m_NextLine = 0
    End Sub

    ''' <summary>
    ''' The first page has the plot, in the top half when text follows it. Text lines that do not
    ''' fit go on to the next page.
    ''' </summary>
    Public Sub PrintPage(ByVal e As Printing.PrintPageEventArgs)
        Dim settings As IVPC_PageSettings = CType(e.PageSettings, IVPC_PageSettings)
        Dim textBounds As Rectangle = e.MarginBounds
        If m_Lines Is Nothing Then
            m_Lines = New List(Of String)
            If settings.PrintCurveDetails Then
                For Each item As String In m_Curve.GetFormatedReport()
                    m_Lines.AddRange(item.Replace(vbCr, "").Split(CChar(vbLf)))
                Next
            End If
            If settings.PrintPoints Then
                m_Lines.Add("")
                m_Lines.AddRange(m_Curve.DataPointsToText().Replace(vbCr, "").TrimEnd(CChar(vbLf)).Split(CChar(vbLf)))
            End If
            Dim plotBounds As Rectangle = e.MarginBounds
            If m_Lines.Count > 0 Then plotBounds.Height = CInt(plotBounds.Height / 2)
            Dim used As Rectangle = PrintCurvePlot(m_Plot, plotBounds, e)
            textBounds.Y = used.Bottom
            textBounds.Height = e.MarginBounds.Bottom - used.Bottom
        End If

        Dim textFont As New Font("Arial", TEXT_SIZE, FontStyle.Regular, GraphicsUnit.Inch)
        ' NoClip: Mono's PostScript printing drops text whose layout rectangle clips it.
        Dim format As New StringFormat(StringFormatFlags.NoClip)
        format.SetTabStops(0, New Single() {TAB_WIDTH})
        Dim y As Single = textBounds.Y
        Do While m_NextLine < m_Lines.Count
            Dim line As String = m_Lines(m_NextLine) & " "
            Dim lineHeight As Single = e.Graphics.MeasureString(line, textFont, textBounds.Width, format).Height
            ' A line taller than a whole page is still drawn, clipped, so printing always moves on.
            If y + lineHeight > textBounds.Bottom AndAlso y > e.MarginBounds.Y Then Exit Do
            e.Graphics.DrawString(line, textFont, Brushes.Black, New RectangleF(textBounds.X, y, textBounds.Width, lineHeight), format)
            y += lineHeight
            m_NextLine += 1
        Loop
        e.HasMorePages = m_NextLine < m_Lines.Count
    End Sub

    ''' <summary>
    ''' Draws the plot in the largest rectangle of its ideal aspect ratio that fits bounds, centred
    ''' across them and at their top, and returns that rectangle.
    ''' </summary>
    Public Shared Function PrintCurvePlot(ByVal plot As MultiPlot, ByVal bounds As Rectangle, ByVal e As Printing.PrintPageEventArgs) As Rectangle
        Dim plotRect As Rectangle = bounds
        If bounds.Width > bounds.Height * MultiPlot.DEFAULT_IDEAL_ASPECT_RATIO Then
            plotRect.Width = CInt(bounds.Height * MultiPlot.DEFAULT_IDEAL_ASPECT_RATIO)
            plotRect.X = bounds.X + (bounds.Width - plotRect.Width) \ 2
        Else
            plotRect.Height = CInt(bounds.Width / MultiPlot.DEFAULT_IDEAL_ASPECT_RATIO)
        End If
        Dim args As WorkSheetForm.PrintCurveArgs
        args.PrintPageArgs = e
        args.Bounds = plotRect
        plot.Print(args)
        Return plotRect
    End Function
#End Region

End Class
