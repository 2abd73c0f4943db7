
''' <summary>
''' Curve views, multi-plots, the data list and the Tabs menu, run
''' through the worksheet's own menus as MainForm merges them.
''' </summary>
Public Class ViewTests
#Region " Helpers "
    ''' <summary>
    ''' Searches nested controls by name; indexing the result throws if no control is named
    ''' tabSheet, rather than returning Nothing. The tests below treat tab 0 as the data list.
    ''' </summary>
    Private Shared Function TabsOf(ByVal ws As WorkSheetForm) As TabControl
        Return CType(ws.Controls.Find("tabSheet", True)(0), TabControl)
    End Function

    ''' <summary>
    ''' Linear search that returns the first curve with the name, or Nothing. With duplicate names,
    ''' such as the second import of A and B in the category test, only the earliest curve is found.
    ''' </summary>
    Private Shared Function Curve(ByVal ws As WorkSheetForm, ByVal name As String) As IVCurve
        For Each crv As IVCurve In ws.DataDocument.Curves
            If crv.Name = name Then Return crv
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Leaves exactly the named rows selected. Setting CurrentCell can change the grid's selection,
    ''' so the current cell is moved first, to the first matching row. The second pass then sets
    ''' Selected on every row, which also clears rows not named. If no name matches, the current
    ''' cell stays where it was and no row is selected.
    ''' </summary>
    Private Shared Sub SelectRows(ByVal ws As WorkSheetForm, ByVal ParamArray names() As String)
        Dim grid As IvpcDataGrid = ws.DataList.DataGrid
        grid.ClearSelection()
        For Each row As DataGridViewRow In grid.Rows
            ' The cast assumes every row is bound to an IVCurve; a row bound to anything else
            ' throws here.
            If Array.IndexOf(names, CType(row.DataBoundItem, IVCurve).Name) >= 0 Then
                grid.CurrentCell = row.Cells(IvpcDataGrid.COL_NAME_NAME)
                Exit For
            End If
        Next
        For Each row As DataGridViewRow In grid.Rows
            row.Selected = Array.IndexOf(names, CType(row.DataBoundItem, IVCurve).Name) >= 0
        Next
    End Sub

    ''' <summary>
    ''' Names in the order the grid now shows them, after any sort or category filter, for example
    ''' "Panel One,A,B" straight after StartWithCurves.
    ''' </summary>
    Private Shared Function RowNames(ByVal ws As WorkSheetForm) As String
        Return CurveNames(ws.DataList.DataGrid.GetCurves())
    End Function

    ''' <summary>
    ''' Joins with a bare comma and no spaces, so expected strings must match exactly; an empty list
    ''' gives an empty string.
    ''' </summary>
    Private Shared Function CurveNames(ByVal curves As CurveList) As String
        Dim names As New List(Of String)
        For Each crv As IVCurve In curves
            names.Add(crv.Name)
        Next
        Return String.Join(",", names)
    End Function

    ''' <summary>
    ''' Looks only at direct children, not nested controls, and returns the first of the type or
    ''' Nothing.
    ''' </summary>
    Private Shared Function FindOfType(Of T As Control)(ByVal parent As Control) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then Return CType(c, T)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches the caption including its ampersand mnemonic, such as "&amp;Rename...", among direct
    ''' children only.
    ''' </summary>
    Private Shared Function ButtonOf(ByVal f As Form, ByVal text As String) As Button
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then Return CType(c, Button)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A WithSteps step. It returns False while the editor is not yet shown, or while a text-entry
    ''' dialog or message box is still open above it, so the same step is tried again on the next
    ''' tick. Only when the editor is on top does it select and click.
    ''' </summary>
    Private Shared Function EditorStep(ByVal editor As Form, ByVal category As String, ByVal button As String) As Boolean
        If editor Is Nothing OrElse OpenForm(GetType(EnterTextForm)) IsNot Nothing OrElse OpenForm(Nothing) IsNot Nothing Then Return False
        Dim lst As ListBox = FindOfType(Of ListBox)(editor)
        ' The loop does not stop on a match, so the last entry with the name is the one left
        ' selected; with no match the selection is left as it was.
        For Each item As CategoryEntry In lst.Items
            If item.Name = category Then lst.SelectedItem = item
        Next
        ' The click is posted through BeginInvoke, so any dialog the button opens shows after this
        ' tick returns. A caption with no matching button gives Nothing, and the call then throws.
        Click(ButtonOf(editor, button))
        Return True
    End Function

    ''' <summary>
    ''' A multi-plot of the named curves, switched to tiles by its Tile button.
    ''' </summary>
    Private Shared Function TiledMultiPlot(ByVal frm As MainForm, ByVal ParamArray names() As String) As MultiCurveTab
        ' Selecting the rows and clicking Multi-Plot Selected must leave the new MultiCurveTab
        ' selected, or the cast below throws. Checking radTile switches the view to tiles, and
        ' DoEvents lets the change be handled before the tab is returned.
        SelectRows(frm.ActiveWorksheet, names)
        ClickMenu(frm, "MultiPlotSelectedToolStripMenuItem")
        Dim multi As MultiCurveTab = CType(TabsOf(frm.ActiveWorksheet).SelectedTab, MultiCurveTab)
        Find(Of RadioButton)(multi, "radTile").Checked = True
        Application.DoEvents()
        Return multi
    End Function

    ''' <summary>
    ''' Types straight into the dialog and presses OK within the tick. It returns False while the
    ''' dialog has not opened yet, so WithSteps retries.
    ''' </summary>
    Private Shared Function EnterName(ByVal entry As Form, ByVal name As String) As Boolean
        If entry Is Nothing Then Return False
        Find(Of TextBox)(entry, "txtEntry").Text = name
        Find(Of Button)(entry, "butOK").PerformClick()
        Return True
    End Function
#End Region

    <Fact>
    Public Sub ViewCurveShowsTheCurveOnceAndItsDataPoints()
        Dim frm As MainForm = StartWithCurves()
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            Dim tabs As TabControl = TabsOf(ws)
            Dim panel As IVCurve = Curve(ws, "Panel One")
            SelectRows(ws, "Panel One")
            ' ClickMenu reads Enabled after the drop-down has opened, so this checks that the menu
            ' allows View Curve with one row selected.
            Assert.True(ClickMenu(frm, "ViewCurveToolStripMenuItem"))

            Assert.Equal(WorkSheetForm.WorksheetState.Curve, ws.State)
            Dim tab As CurveTab = CType(tabs.SelectedTab, CurveTab)
            Assert.Same(panel, tab.Curve)
            Assert.Equal("Curve " & panel.CurveID, tab.Text)
            Assert.Equal("Panel One", Find(Of TextBox)(tab, "txtName").Text)
            Assert.Equal("Module-7", Find(Of TextBox)(tab, "txtModule").Text)
            ' These values come from the P, M and N lines of ONE_IVA; the two N lines are joined
            ' by CrLf into the notes.
            Assert.Equal("25.5", Find(Of TextBox)(tab, "txtTemp1").Text)
            Assert.Equal("Note line 1" & vbCrLf & "Note line 2", Find(Of TextBox)(tab, "txtNotes").Text)
            ' Panel One has no category set, so the selector shows the Unfiled name.
            Assert.Equal(CategoryEntry.UNFILED_CAT_NAME, Find(Of CategoryComboBox)(tab, "catCatSel").Text)
            Assert.Same(panel, Find(Of MultiPlot)(tab, "chtPlot").CurvePlots(0).Curve)

            ' Viewing it again from the data list brings its tab back instead of opening another.
            tabs.SelectedIndex = 0
            Assert.True(ClickMenu(frm, "ViewCurveToolStripMenuItem"))
            ' Two tabs means the data list plus the one curve tab, which is reused rather than
            ' duplicated.
            Assert.Equal(2, tabs.TabCount)
            Assert.Same(tab, tabs.SelectedTab)

            ' View Data Points lists the summary rows, a heading and one row per point.
            Dim rows As Integer = -1
            Dim lastVolts As Object = Nothing
            ' The timer ticks during the modal dialog that the menu click opens, and ClickMenu
            ' returns only after that dialog closes. So rows and lastVolts are set by the time the
            ' asserts run.
            Dim t As New Timer With {.Interval = 200, .Enabled = True}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is ViewDataPointsDialog AndAlso f.Visible Then
                                           ' Stopping first keeps a later tick from reading the
                                           ' dialog again while it closes.
                                           t.Stop()
                                           Dim grid As DataGridView = Find(Of DataGridView)(f, "grdDataGrid")
                                           rows = grid.RowCount
                                           ' Cells(1) of the last row is compared with the last
                                           ' point's volts to 6 decimal places.
                                           lastVolts = grid.Rows(grid.RowCount - 1).Cells(1).Value
                                           Find(Of Button)(f, "Cancel_Button").PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            ClickMenu(frm, "ViewDataPointsToolStripMenuItem")
            t.Dispose()
            Assert.Equal(21 + panel.NumPoints, rows)
            Assert.Equal(panel.Points(panel.NumPoints - 1).Volts, CDbl(lastVolts), 6)

            ' A curve with no points opens the dialog with an empty grid.
            ws.DataDocument.AddNewCurve().Name = "Empty"
            tabs.SelectedIndex = 0
            Application.DoEvents()
            SelectRows(ws, "Empty")
            rows = -1
            ' If the dialog never shows, rows stays -1, which fails differently from the empty
            ' grid that 0 stands for.
            Dim closer As Timer = WhenShown(GetType(ViewDataPointsDialog), Sub(f)
                                                                               rows = Find(Of DataGridView)(f, "grdDataGrid").RowCount
                                                                               Click(f, "Cancel_Button")
                                                                           End Sub)
            ClickMenu(frm, "ViewDataPointsToolStripMenuItem")
            closer.Dispose()
            Assert.Equal(0, rows)
        Finally
            ' Quit clears Dirty on every worksheet, so closing raises no save prompt, and it
            ' unplugs the tracer even when an assert has failed.
            Quit(frm)
        End Try
    End Sub

    <Fact>
    Public Sub MultiPlotTakesTheSelectedOrTheCheckedCurves()
        Dim frm As MainForm = StartWithCurves()
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            Dim tabs As TabControl = TabsOf(ws)
            SelectRows(ws, "A", "B")
            ' The first multi-plot of the worksheet is numbered 1; the second, below, is numbered
            ' 2.
            Assert.True(ClickMenu(frm, "MultiPlotSelectedToolStripMenuItem"))
            Assert.Equal(WorkSheetForm.WorksheetState.MultiCurve, ws.State)
            Dim selectedTab As MultiCurveTab = CType(tabs.SelectedTab, MultiCurveTab)
            Assert.Equal("MultiCurve 1", selectedTab.Text)
            Assert.Equal("A,B", CurveNames(selectedTab.Curves))
            Assert.Equal(2, selectedTab.MultiCurveControl.MultiPlot.CurvePlots.Count)

            ' Check Panel One and B from the Edit menu, select A, then plot the checked ones.
            tabs.SelectedIndex = 0
            SelectRows(ws, "Panel One", "B")
            ' Checks Panel One and B, then moves the selection to A alone. Multi-Plot Checked must
            ' ignore the selection and take only the checked curves, in list order.
            ClickMenu(frm, "CheckSelectedToolStripMenuItem")
            SelectRows(ws, "A")
            Assert.True(ClickMenu(frm, "MultiPlotCheckedToolStripMenuItem"))
            Dim checkedTab As MultiCurveTab = CType(tabs.SelectedTab, MultiCurveTab)
            Assert.Equal("MultiCurve 2", checkedTab.Text)
            Assert.Equal("Panel One,B", CurveNames(checkedTab.Curves))
        Finally
            Quit(frm)
        End Try
    End Sub

    <Fact>
    Public Sub TiledMultiPlotSavedOpenIsReopenedWithItsCurves()
        Dim frm As MainForm = StartWithCurves()
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            Dim multi As MultiCurveTab = TiledMultiPlot(frm, "Panel One", "B")
            Assert.Equal(MultiCurveViewProperties.ViewModeType.TILED, multi.MultiCurveControl.ViewMode)
            Assert.True(multi.MultiCurveControl.TilePlot.Visible)
            Assert.Equal(2, multi.MultiCurveControl.TilePlot.Plots.Count)

            ' Empty text just creates a unique temporary file with the .ivd extension for SaveAs
            ' to overwrite.
            Dim file As String = WriteSample("", ".ivd")
            ws.SaveAs(file)
            ws.Close()
            ' The reloaded worksheet should bring back its data list and the saved multi-plot (two
            ' tabs) in tiled mode. Loading must not mark it changed.
            Dim again As New WorkSheetForm(IvDataDocument.Load(file))
            again.MdiParent = frm
            again.Show()
            Application.DoEvents()
            Dim tabs As TabControl = TabsOf(again)
            Assert.Equal(2, tabs.TabCount)
            Dim reopened As MultiCurveTab = CType(tabs.TabPages(1), MultiCurveTab)
            Assert.Equal("MultiCurve 1", reopened.Text)
            Assert.Equal("Panel One,B", CurveNames(reopened.Curves))
            Assert.Equal(MultiCurveViewProperties.ViewModeType.TILED, reopened.MultiCurveControl.ViewMode)
            Assert.False(again.Dirty)
        Finally
            Quit(frm)
        End Try
    End Sub

    <Fact>
    Public Sub TabsMenuWrapsAroundClosesOneAndClosesAll()
        Dim frm As MainForm = StartWithCurves()
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            Dim tabs As TabControl = TabsOf(ws)
            ' ViewCurve opens the curve tabs directly, without the menu. After the multi-plot the
            ' tabs are: data list, A, B and the multi-plot at index 3.
            ws.ViewCurve(Curve(ws, "A"), True)
            ws.ViewCurve(Curve(ws, "B"), True)
            tabs.SelectedIndex = 0
            SelectRows(ws, "A", "B")
            ClickMenu(frm, "MultiPlotSelectedToolStripMenuItem")
            Assert.Equal(4, tabs.TabCount)
            Assert.Equal(3, tabs.SelectedIndex)

            ' Next Tab from the last tab, index 3, wraps around to 0.
            Assert.True(ClickMenu(frm, "NextTabToolStripMenuItem"))
            Assert.Equal(0, tabs.SelectedIndex)
            Assert.Equal(WorkSheetForm.WorksheetState.DataList, ws.State)
            ' Close Tab is disabled on the data list. CloseSelectedTab called directly leaves it
            ' open too, so all four tabs remain.
            Assert.False(ClickMenu(frm, "CloseTabToolStripMenuItem"))
            ws.CloseSelectedTab()
            Assert.Equal(4, tabs.TabCount)

            ' Previous Tab from 0 wraps to 3; once more reaches index 2, the curve tab of B.
            Assert.True(ClickMenu(frm, "PreviousTabToolStripMenuItem"))
            Assert.Equal(3, tabs.SelectedIndex)
            Assert.True(ClickMenu(frm, "PreviousTabToolStripMenuItem"))
            Assert.Equal("Curve " & Curve(ws, "B").CurveID, tabs.SelectedTab.Text)
            Dim closing As TabPage = tabs.SelectedTab
            Assert.True(ClickMenu(frm, "CloseTabToolStripMenuItem"))
            Assert.Equal(3, tabs.TabCount)
            Assert.DoesNotContain(closing, tabs.TabPages.Cast(Of TabPage))
            ' The state follows the tab now shown, whichever the tab control picks.
            Assert.Equal(If(TypeOf tabs.SelectedTab Is MultiCurveTab, WorkSheetForm.WorksheetState.MultiCurve,
                            If(TypeOf tabs.SelectedTab Is CurveTab, WorkSheetForm.WorksheetState.Curve, WorkSheetForm.WorksheetState.DataList)), ws.State)

            ' Close All Tabs keeps only the data list tab and returns the state to DataList.
            Assert.True(ClickMenu(frm, "CloseAllTabsToolStripMenuItem"))
            Assert.Equal(1, tabs.TabCount)
            Assert.IsType(Of DataListTab)(tabs.SelectedTab)
            Assert.Equal(WorkSheetForm.WorksheetState.DataList, ws.State)
        Finally
            Quit(frm)
        End Try
    End Sub

    ''' <summary>
    ''' A column sort orders by the value's own comparison (a date, not its text), by its text as a
    ''' number (Temperature), by its text (CategoryEntry) and puts a missing value first; descending
    ''' is the reverse.
    ''' </summary>
    <Theory>
    <InlineData(IvpcDataGrid.COL_NAME_TEMP1, "A,B,Panel One")>
    <InlineData(IvpcDataGrid.COL_NAME_MODULE, "A,B,Panel One")>
    <InlineData(IvpcDataGrid.COL_NAME_CAT, "B,Panel One,A")>
    <InlineData(IvpcDataGrid.COL_NAME_DATE_TIME, "Panel One,A,B")>
    Public Sub DataListColumnSortOrdersEachKindOfValue(ByVal column As String, ByVal ascending As String)
        Dim frm As MainForm = StartWithCurves()
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            Dim doc As IvDataDocument = ws.DataDocument
            ' Temp1 becomes Panel One 25.5, A 9 and B 10, so a numeric sort gives A,B,Panel One.
            ' Sorting by text would give "10","25.5","9", that is B,Panel One,A. ModuleID becomes
            ' A missing, B "M2" and Panel One "Module-7", which puts the missing value first.
            Curve(ws, "A").Temp1 = New Temperature(9)
            Curve(ws, "B").Temp1 = New Temperature(10)
            Curve(ws, "A").ModuleID = Nothing
            Curve(ws, "B").ModuleID = "M2"
            ' Dates become Panel One March 2020 from its D line, A October 2020 and B January
            ' 2021, giving Panel One,A,B. Categories become B "Array", Panel One "Roof" and A left
            ' Unfiled; by name that gives B,Panel One,A.
            Curve(ws, "A").Date_Time = New Date(2020, 10, 1)
            Curve(ws, "B").Date_Time = New Date(2021, 1, 5)
            doc.AddCategory("Roof")
            doc.AddCategory("Array")
            Curve(ws, "Panel One").CategoryNumber = doc.GetCatNum("Roof")
            Curve(ws, "B").CategoryNumber = doc.GetCatNum("Array")

            Dim grid As IvpcDataGrid = ws.DataList.DataGrid
            grid.Sort(grid.Columns(column), System.ComponentModel.ListSortDirection.Ascending)
            Assert.Equal(ascending, RowNames(ws))
            grid.Sort(grid.Columns(column), System.ComponentModel.ListSortDirection.Descending)
            ' The descending order must be the exact reverse, so no column may hold equal values
            ' for two rows.
            Dim reversed() As String = ascending.Split(","c)
            Array.Reverse(reversed)
            Assert.Equal(String.Join(",", reversed), RowNames(ws))
        Finally
            Quit(frm)
        End Try
    End Sub

    ''' <summary>
    ''' The data list's category selector filters the list and opens Edit Categories: a rename
    ''' follows through to the curve, a deleted category's curves go to Unfiled, Unfiled can be
    ''' neither renamed nor deleted, and a name a selector row has ("All") is refused.
    ''' </summary>
    <Fact>
    Public Sub CategorySelectorFiltersAndEditCategoriesRenamesAndDeletes()
        Dim frm As MainForm = StartWithCurves()
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            Dim panel As IVCurve = Curve(ws, "Panel One")
            ws.DataDocument.AddCategory("Roof")
            panel.CategoryNumber = ws.DataDocument.GetCatNum("Roof")
            Dim selector As CategoryComboBox = Find(Of CategoryComboBox)(ws.DataList, "catCatSel")
            ' Filtering to Roof leaves only Panel One.
            selector.SelectedCatNum = panel.CategoryNumber
            Assert.Equal("Panel One", RowNames(ws))
            ' A curve added in another category stays out of the filtered list.
            ws.DataDocument.ImportIvaData(WriteSample(TWO_IVM, ".ivm"))
            Assert.Equal("Panel One", RowNames(ws))

            Dim renamed As String = Nothing
            Dim unfiledEditable As Boolean = True
            Dim refused As New List(Of String)
            ' WithSteps runs these in order on its 200 ms timer; each step returns False until its
            ' dialog is ready.
            Dim steps As New Queue(Of Func(Of Boolean))
            ' These lambdas query again on each call, because the dialogs open and close between
            ' steps.
            Dim editor As Func(Of Form) = Function() OpenForm(GetType(EditCategoryForm))
            Dim entry As Func(Of Form) = Function() OpenForm(GetType(EnterTextForm))
            steps.Enqueue(Function() EditorStep(editor(), "Roof", "&Rename..."))
            steps.Enqueue(Function() EnterName(entry(), "Attic"))
            ' This step runs once the entry dialog has closed and the editor is back. It records
            ' Panel One's category name to show the rename reached the curve. It then selects
            ' Unfiled, notes whether Rename or Delete is enabled for it, and opens Add.
            steps.Enqueue(Function()
                              If entry() IsNot Nothing OrElse editor() Is Nothing Then Return False
                              renamed = panel.Category.Name
                              Dim lst As ListBox = FindOfType(Of ListBox)(editor())
                              lst.SelectedItem = ws.DataDocument.Categories.FindByNumber(CategoryEntry.UNFILED_CAT_NUM)
                              unfiledEditable = ButtonOf(editor(), "&Rename...").Enabled Or ButtonOf(editor(), "&Delete").Enabled
                              Click(ButtonOf(editor(), "&Add..."))
                              Return True
                          End Function)
            ' "all" is in lower case yet must still be refused as the All row's name. The refusal
            ' shows as a message box captioned Edit Categories, which the next step closes.
            steps.Enqueue(Function() EnterName(entry(), "all"))
            steps.Enqueue(Function()
                              Dim box As Form = OpenForm(Nothing)
                              If box Is Nothing Then Return False
                              refused.Add(box.Text)
                              box.Close()
                              Return True
                          End Function)
            ' Deleting Attic must move Panel One back to Unfiled; EditorStep waits until no
            ' message box is open.
            steps.Enqueue(Function() EditorStep(editor(), "Attic", "&Delete"))
            steps.Enqueue(Function() EditorStep(editor(), Nothing, "Close"))
            ' Choosing the last selector item opens the editor modally. WithSteps returns once it
            ' closes, and returns True only if all seven steps ran.
            Assert.True(WithSteps(Sub() selector.SelectedIndex = selector.Items.Count - 1, steps.ToArray))
            Assert.Equal("Attic", renamed)
            Assert.False(unfiledEditable)
            Assert.Equal({"Edit Categories"}, refused.ToArray)
            ' Roof was renamed to Attic and then deleted, so only Unfiled remains.
            Assert.Single(ws.DataDocument.Categories)
            Assert.Equal(CategoryEntry.UNFILED_CAT_NUM, panel.CategoryNumber)
            Assert.Equal(CategoryEntry.ALL_CAT_NAME, selector.Text)
            ' The selector is back on All, and all five rows show: A and B appear twice from the
            ' two imports.
            Assert.Equal("Panel One,A,B,A,B", RowNames(ws))
        Finally
            Quit(frm)
        End Try
    End Sub

    <Fact>
    Public Sub SetAsDefaultThenApplyDefaultRestoresTheDataListLayout()
        Dim frm As MainForm = StartWithCurves()
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            Dim grid As IvpcDataGrid = ws.DataList.DataGrid
            grid.HideColumn(IvpcDataGrid.COL_NAME_SITE)
            grid.Sort(grid.Columns(IvpcDataGrid.COL_NAME_NAME), System.ComponentModel.ListSortDirection.Descending)
            ' The stored default is the layout with Site hidden and rows sorted by Name
            ' descending.
            Assert.True(ClickMenu(frm, "SetAsDefaultToolStripMenuItem"))

            grid.ShowAllColumns()
            ' Sorting by CurveID restores import order. Apply Default must then hide Site again
            ' and re-sort by Name descending, giving Panel One,B,A.
            grid.Sort(grid.Columns(IvpcDataGrid.COL_NAME_CURVE_ID), System.ComponentModel.ListSortDirection.Ascending)
            Assert.Equal("Panel One,A,B", RowNames(ws))
            Assert.True(ClickMenu(frm, "ApplyDefaultToolStripMenuItem"))

            Assert.False(grid.Columns(IvpcDataGrid.COL_NAME_SITE).Visible)
            Assert.Equal("Panel One,B,A", RowNames(ws))
            Assert.Equal("Name DESC", ws.DataList.GetCopyOfViewProperties().GridSort)
        Finally
            Quit(frm)
        End Try
    End Sub

    <Fact>
    Public Sub ApplyDefaultOnAMultiPlotOfANewWorksheetSetsItsModeAndButtons()
        ' StartWithCurves points app data at a new empty folder. Applying the default to a tiled
        ' multi-plot must switch it back to multi-plot mode and check the matching radio button.
        Dim frm As MainForm = StartWithCurves()
        Try
            Dim multi As MultiCurveTab = TiledMultiPlot(frm, "A", "B")
            Assert.True(ClickMenu(frm, "ApplyDefaultToolStripMenuItem"))

            Assert.Equal(MultiCurveViewProperties.ViewModeType.MULTIPLOT, multi.MultiCurveControl.ViewMode)
            Assert.False(multi.MultiCurveControl.TilePlot.Visible)
            Assert.True(Find(Of RadioButton)(multi, "radMultiPlot").Checked)
        Finally
            Quit(frm)
        End Try
    End Sub
End Class
