
''' <summary>
''' Page setup, print preview and print, through MainForm's menu, its PrintDocument and the active
''' worksheet. Needs an installed printer (.ci/run adds the CUPS PDF printer).
''' </summary>
Public Class PrintTests
    Private Const PAST_THE_END As Integer = 10000

    ''' <summary>
    ''' A file of numCurves curves with numPoints points each.
    ''' </summary>
    Private Shared Function CurvesFile(ByVal numCurves As Integer, ByVal numPoints As Integer) As String
        Dim text As New Text.StringBuilder
        For c As Integer = 1 To numCurves
            text.Append("F Curve " & c & vbCrLf & "H 8" & vbCrLf & "O 40" & vbCrLf)
            For p As Integer = 0 To numPoints - 1
                text.Append("I " & (8 - 8 * p \ numPoints) & " " & (40 * p \ numPoints) & vbCrLf)
            Next
            text.Append("E" & vbCrLf)
        Next
        Return WriteSample(text.ToString, ".ivm")
    End Function

    ''' <summary>
    ''' Clicks the item without opening its menu first (PrintWritesPdf failed with the shared ClickMenu).
    ''' </summary>
    Private Shared Sub ClickMenu(ByVal frm As MainForm, ByVal name As String)
        For Each top As ToolStripMenuItem In frm.MainMenuStrip.Items
            For Each item As ToolStripItem In top.DropDownItems
                If item.Name = name Then item.PerformClick() : Return
            Next
        Next
        Throw New ArgumentException(name)
    End Sub

    ''' <summary>
    ''' Clicks the menu item, answers the data list's print choice with the given radio button, and returns
    ''' the number of pages the preview dialog shows (its StartPage reads back clamped to the last page).
    ''' </summary>
    Private Shared Function PreviewPages(ByVal frm As MainForm, ByVal menuItem As String, Optional ByVal printAs As String = "radTiled") As Integer
        Dim pages As Integer = -1
        Dim what As Timer = WhenShown(GetType(PrintWhatDialog), Sub(f)
                                                                   Find(Of RadioButton)(f, printAs).Checked = True
                                                                   Find(Of Button)(f, "OK_Button").PerformClick()
                                                               End Sub)
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If TypeOf f Is MyPrintPreviewDialog AndAlso f.Visible Then
                                       Dim preview As PrintPreviewControl = Find(Of PrintPreviewControl)(f, "PrintPreviewControl1")
                                       If preview.StartPage = 0 Then preview.StartPage = PAST_THE_END
                                       If preview.StartPage < PAST_THE_END Then
                                           t.Stop()
                                           pages = preview.StartPage + 1
                                           f.Close()
                                       End If
                                       Exit For
                                   End If
                               Next
                           End Sub
        ClickMenu(frm, menuItem)
        t.Dispose()
        what.Dispose()
        Return pages
    End Function

    <Fact>
    Public Sub PageSetupLayoutShowsInItsPreview()
        Dim frm As MainForm = StartWithCurves(CurvesFile(5, 3))
        Dim setup As Timer = WhenShown(GetType(PageSetupDialog), Sub(f)
                                                                    Find(Of NumericUpDown)(f, "nudNumCurvesAcrossCurveList").Value = 1
                                                                    Find(Of NumericUpDown)(f, "nudNumCurvesDownCurveList").Value = 1
                                                                    Find(Of Button)(f, "butPrintPreview").PerformClick()
                                                                End Sub)
        Assert.Equal(5, PreviewPages(frm, "PageSetupToolStripMenuItem"))
        setup.Dispose()
        Assert.Equal(1, frm.ActiveWorksheet.Properties.PageSettings.NumCurvesDown)
        Assert.Equal(IVPC_PageSettings.WhatToPrint.TiledCurves, frm.ActiveWorksheet.Properties.PageSettings.PrintAs)
        Assert.True(frm.ActiveWorksheet.Dirty)
        Quit(frm)
    End Sub

    ''' <summary>
    ''' Tiles: as many pages as the 2 x 2 grids the curves fill; single curves: one page each, as details fit
    ''' and points are off; the curve grid, scaled to the page width (about 190 rows a page), runs over pages.
    ''' </summary>
    <Theory>
    <InlineData("radTiled", 5, 3, 2, 2)>
    <InlineData("radSingle", 5, 120, 5, 5)>
    <InlineData("radGrid", 250, 3, 2, 250)>
    Public Sub DataListPreviewFollowsPrintChoice(ByVal printAs As String, ByVal numCurves As Integer, ByVal numPoints As Integer, ByVal minPages As Integer, ByVal maxPages As Integer)
        Dim frm As MainForm = StartWithCurves(CurvesFile(numCurves, numPoints))
        Assert.InRange(PreviewPages(frm, "PrintPreviewToolStripMenuItem", printAs), minPages, maxPages)
        Quit(frm)
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub CurvePointsRunOverPages(ByVal printPoints As Boolean)
        Dim frm As MainForm = StartWithCurves(CurvesFile(1, 120))
        Dim sheet As WorkSheetForm = frm.ActiveWorksheet
        sheet.Properties.PageSettings.PrintPoints = printPoints
        sheet.ViewCurve(sheet.DataDocument.Curves(0), True)
        Assert.Equal(printPoints, PreviewPages(frm, "PrintPreviewToolStripMenuItem") > 1)
        Quit(frm)
    End Sub

    ''' <summary>
    ''' A multi-plot is one page unless its curve grid is printed below it; a tile view takes the tiled layout.
    ''' </summary>
    <Theory>
    <InlineData(MultiCurveViewProperties.ViewModeType.MULTIPLOT, False, 120, 1, 1)>
    <InlineData(MultiCurveViewProperties.ViewModeType.MULTIPLOT, True, 120, 2, 120)>
    <InlineData(MultiCurveViewProperties.ViewModeType.TILED, True, 5, 2, 2)>
    Public Sub MultiCurvePreviewFollowsViewMode(ByVal mode As MultiCurveViewProperties.ViewModeType, ByVal printGrid As Boolean, ByVal numCurves As Integer, ByVal minPages As Integer, ByVal maxPages As Integer)
        Dim frm As MainForm = StartWithCurves(CurvesFile(numCurves, 3))
        Dim sheet As WorkSheetForm = frm.ActiveWorksheet
        sheet.Properties.PageSettings.PrintGrid = printGrid
        sheet.Properties.MultiCurveViewProperties.ViewMode = mode
        sheet.DataList.CheckAll()
        sheet.MultiCurveChecked()
        Application.DoEvents()
        Assert.InRange(PreviewPages(frm, "PrintPreviewToolStripMenuItem"), minPages, maxPages)
        Quit(frm)
    End Sub

    ''' <summary>
    ''' The plot keeps its 1.4 aspect ratio: full width at the top of a tall space, centred in a wide one.
    ''' </summary>
    <Theory>
    <InlineData(100, 100, 700, 900, 100, 100, 700, 500)>
    <InlineData(0, 0, 1400, 500, 350, 0, 700, 500)>
    Public Sub PlotFitsItsBounds(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal ex As Integer, ByVal ey As Integer, ByVal ew As Integer, ByVal eh As Integer)
        Dim plot As New MultiPlot(New MultiPlotProperties)
        Using page As New Drawing.Bitmap(850, 1100), g As Drawing.Graphics = Drawing.Graphics.FromImage(page)
            Dim e As New Drawing.Printing.PrintPageEventArgs(g, New Drawing.Rectangle(x, y, w, h), New Drawing.Rectangle(0, 0, 850, 1100), New IVPC_PageSettings)
            Assert.Equal(New Drawing.Rectangle(ex, ey, ew, eh), SingleCurvePrinter.PrintCurvePlot(plot, New Drawing.Rectangle(x, y, w, h), e))
        End Using
    End Sub

    ''' <summary>
    ''' Page settings live in the worksheet properties, which are cloned for each new worksheet and saved in the
    ''' .ivd file, both by BinaryFormatter.
    ''' </summary>
    <Fact>
    Public Sub PageSettingsSurviveCloneAndSave()
        NewAppDataFolder()
        Dim doc As New IvDataDocument
        Dim ps As IVPC_PageSettings = doc.Properties.PageSettings
        ps.Header = "Head" : ps.Footer = "Foot" : ps.PrintPageNumbers = False : ps.PrintCurveDetails = False
        ps.PrintPoints = True : ps.PrintGrid = False : ps.NumCurvesAcross = 3 : ps.NumCurvesDown = 4
        ps.PrintAs = IVPC_PageSettings.WhatToPrint.SingleCurves : ps.PrintRange = IVPC_PageSettings.CurveRangeToPrint.Selected
        ps.Landscape = True : ps.Margins = New Drawing.Printing.Margins(10, 20, 30, 40)
        Dim sheet As New WorkSheetForm(doc)
        Dim file As String = WriteSample("", ".ivd")
        sheet.SaveAs(file)
        sheet.Close()
        For Each copy As IVPC_PageSettings In {doc.Properties.Clone().PageSettings, IvDataDocument.Load(file).Properties.PageSettings}
            Assert.Equal({"Head", "Foot"}, {copy.Header, copy.Footer})
            Assert.Equal({False, False, True, False, True}, {copy.PrintPageNumbers, copy.PrintCurveDetails, copy.PrintPoints, copy.PrintGrid, copy.Landscape})
            Assert.Equal({3, 4}, {copy.NumCurvesAcross, copy.NumCurvesDown})
            Assert.Equal(IVPC_PageSettings.WhatToPrint.SingleCurves, copy.PrintAs)
            Assert.Equal(IVPC_PageSettings.CurveRangeToPrint.Selected, copy.PrintRange)
            Assert.Equal(New Drawing.Printing.Margins(10, 20, 30, 40), copy.Margins)
        Next
    End Sub

    ''' <summary>
    ''' cups-pdf writes the job to PDF in the user's home.
    ''' </summary>
    <Fact>
    Public Sub PrintWritesPdf()
        Dim pdfDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim started As DateTime = DateTime.Now.AddSeconds(-1)
        Dim frm As MainForm = StartWithCurves(CurvesFile(1, 3))
        Dim what As Timer = WhenShown(GetType(PrintWhatDialog), Sub(f) Find(Of Button)(f, "OK_Button").PerformClick())
        Dim print As Timer = WhenShown(GetType(PrintDialog).Assembly.GetType("System.Windows.Forms.CommonDialog+DialogForm"),
                                      Sub(f) CType(f.AcceptButton, Button).PerformClick())
        ClickMenu(frm, "PrintToolStripMenuItem")
        what.Dispose()
        print.Dispose()
        Quit(frm)
        Dim pdfs As New List(Of String)
        For i As Integer = 1 To 60
            If Directory.Exists(pdfDir) Then pdfs = Directory.GetFiles(pdfDir, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= started AndAlso New FileInfo(f).Length > 0).ToList
            If pdfs.Count > 0 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.Single(pdfs)
        Assert.StartsWith("%PDF", File.ReadAllText(pdfs(0)))
    End Sub
End Class
