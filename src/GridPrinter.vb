' Adapts PrintDocument events to an IvpcDataGrid. BeginPrint stores the grid and resets its draw
' position. Each PrintPageAsCurveGrid call then draws the next page of rows inside the page
' margins. HasMorePages follows the grid's HasMoreRowsToDraw, so the print system keeps requesting
' pages until the rows run out.
Imports System.Drawing.Printing


Public Class GridPrinter
    Private m_PrintState As PrintState = PrintState.Begin
    Private m_PrintCurveIndex As Integer
    Private m_Grid As IvpcDataGrid


    Private Enum PrintState
        Begin
        PrintingCurve
        Done
    End Enum

    Public Sub BeginPrint(ByVal grid As IvpcDataGrid, ByVal onlyDrawSelected As Boolean, ByVal e As PrintEventArgs)
        m_Grid = grid
        m_PrintState = PrintState.Begin
        m_PrintCurveIndex = 0
        ' force print to reset for beginning of a print job
        m_Grid.ResetDraw()
        m_Grid.OnlyDrawSelectedRows = onlyDrawSelected
    End Sub

    Public Sub PrintPageAsCurveGrid(ByVal e As PrintPageEventArgs)
        Dim brColor, brGray, brLight As Drawing.Brush

        ' Colour pages differ only in the light brush, which becomes dark blue; monochrome pages
        ' draw everything in black.
        If e.PageSettings.Color Then
            brColor = Brushes.Black
            brGray = Brushes.Black
            brLight = Brushes.DarkBlue
        Else
            brColor = Brushes.Black
            brGray = Brushes.Black
            brLight = Brushes.Black
        End If
        m_Grid.DrawDataGrid(e.Graphics, e.MarginBounds, 0, -1, True, ContentAlignment.TopLeft, False, brLight, brColor)
        e.HasMorePages = m_Grid.HasMoreRowsToDraw
    End Sub

    Public Sub EndPrint(ByVal e As PrintEventArgs)
    End Sub
End Class
