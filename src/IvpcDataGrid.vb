' Extends ExtDataGrid into a grid that shows IVCurve objects as bound rows, with a checkbox
' selection column and one text column per curve property. FormatGrid builds the columns and must
' run before ApplyDefaultColumnWidths, UpdateHideShowContextMenu or any lookup of a column by
' name. OnMouseDown routes right-clicks: a header click rebuilds and shows the show/hide column
' menu, and a cell or row-header click selects that row and shows the auxiliary menu. The screen
' position captured there and in cms_Opening is read back by ShowHideMenuClick_Handler to find the
' column the menu was opened over. Column visibility, width and order changes set Dirty, and
' nothing here sets it back to False.
#Region "using statements"

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

#End Region

''' <summary>
''' A customized data grid for presenting IVCurves
''' </summary>
''' <remarks></remarks>

Partial Public Class IvpcDataGrid
    Inherits ExtDataGrid
#Region "Data grid column names"
    ''' <summary>
    ''' Column Name values, used as keys for Columns(name) lookups. Several differ from the
    ''' DataPropertyName bound in FormatGrid, so a lookup key is not necessarily a property of
    ''' IVCurve.
    ''' </summary>
    Public Const COL_NAME_CURVE_ID As String = "CurveID"
    Public Const COL_NAME_IS_NORMALIZED As String = "Normalized"
    Public Const COL_NAME_CAT As String = "Category"
    Public Const COL_NAME_CAT_NUM As String = "CatNum"
    Public Const COL_NAME_NAME As String = "Name"
    Public Const COL_NAME_SITE As String = "Site"
    Public Const COL_NAME_SUBSYS As String = "SubSys"
    Public Const COL_NAME_MODULE As String = "Module"
    Public Const COL_NAME_MISC As String = "Misc"
    Public Const COL_NAME_DATE_TIME As String = "Date_Time"
    Public Const COL_NAME_POWER As String = "Power"
    Public Const COL_NAME_ISC As String = "Isc"
    Public Const COL_NAME_VOC As String = "Voc"
    Public Const COL_NAME_IPEAK As String = "Ipeak"
    Public Const COL_NAME_VPEAK As String = "Vpeak"
    Public Const COL_NAME_FILL_FACTOR As String = "FillFactor"
    Public Const COL_NAME_IRRAD1 As String = "Irrad1"
    Public Const COL_NAME_IRRAD2 As String = "Irrad2"
    Public Const COL_NAME_TEMP1 As String = "Temp1"
    Public Const COL_NAME_TEMP2 As String = "Temp2"
#End Region

#Region "Column header text"
    ''' <summary>
    ''' Header text is what users see, and the show/hide menu entries are matched on it. Each header
    ''' must therefore be unique among the columns and differ from HIDE_COLUMN_MENU_TEXT.
    ''' </summary>
    Public Const HDR_TXT_CURVE_ID = "CurveID"
    Public Const HDR_NAME_IS_NORMALIZED As String = "Normalized"
    Public Const HDR_TXT_CAT = "Category"
    Public Const HDR_TXT_CAT_NUM = "CatNum"
    Public Const HDR_TXT_NAME = "Name"
    Public Const HDR_TXT_SITE = "Site"
    Public Const HDR_TXT_SUBSYS = "Sub System"
    Public Const HDR_TXT_MODULE = "Module"
    Public Const HDR_TXT_MISC = "Misc"
    Public Const HDR_TXT_DATE_TIME = "Date/Time"
    Public Const HDR_TXT_POWER = "Power"
    Public Const HDR_TXT_ISC = "Isc"
    Public Const HDR_TXT_VOC = "Voc"
    Public Const HDR_TXT_IPEAK = "Ipeak"
    Public Const HDR_TXT_VPEAK = "Vpeak"
    Public Const HDR_TXT_FILL_FACTOR = "Fill Factor"
    Public Const HDR_TXT_IRRAD1 = "Irrad1"
    Public Const HDR_TXT_IRRAD2 = "Irrad2"
    Public Const HDR_TXT_TEMP1 = "Temp1"
    Public Const HDR_TXT_TEMP2 = "Temp2"
#End Region

#Region "Column data formats"
    ''' <summary>
    ''' .NET custom format strings applied as each column's DefaultCellStyle.Format. In a culture
    ''' with comma grouping, 1234.5678 shows as 1,234.568 under FORMAT_ISC, and 78.456 shows as 78.5
    ''' under FORMAT_FILL_FACTOR.
    ''' </summary>
    Public Const FORMAT_DATE_TIME As String = "MM/dd/yyyy  HH:mm:ss"
    Public Const FORMAT_POWER As String = "#,##0.0"
    Public Const FORMAT_ISC As String = "#,##0.000"
    Public Const FORMAT_VOC As String = "#,##0.000"
    Public Const FORMAT_IPEAK As String = "#,##0.000"
    Public Const FORMAT_VPEAK As String = "#,##0.000"
    Public Const FORMAT_FILL_FACTOR As String = "##0.0"
    Public Const FORMAT_IRRAD1 As String = "#,##0"
    Public Const FORMAT_IRRAD2 As String = "#,##0"
    Public Const FORMAT_TEMP1 As String = "#0.0"
    Public Const FORMAT_TEMP2 As String = "#0.0"
#End Region

    ''' <summary>
    ''' Name of the checkbox column, not its header text; its header is a single space. Many methods
    ''' test this name to keep the column from being hidden or moved.
    ''' </summary>
    Private Const SELECTION_HEADING As String = "Selected"
    ''' <summary>
    ''' Text of the first show/hide menu item. ShowHideMenuClick_Handler compares against this text
    ''' to tell the Hide Column command apart from the per-column toggles.
    ''' </summary>
    Private Const HIDE_COLUMN_MENU_TEXT As String = "Hide Column"

    ''' <summary>
    ''' Screen coordinates of the last right-click or menu opening. The click handler hit-tests this
    ''' point to find the column the menu was opened over, rather than where the menu item sits.
    ''' </summary>
    Private m_cnmGridHeaderMousePos As Point
    Dim gridMouseDownTime As Date
    Private m_DataDocument As IvDataDocument
    Dim m_SelectionColumnVisible As Boolean
    Dim m_Dirty As Boolean

    ''' <summary>
    ''' Set by UpdateHideShowContextMenu. When True the menu has no Hide Column item, so item 0 is a
    ''' column toggle, and newly shown columns go to the front instead of beside the clicked column.
    ''' </summary>
    Private m_IgnoreShowHideColumn As Boolean

#Region "Context Menu Handers"
    ''' <summary>
    ''' RowDoubleClick is raised only for double-clicks over a row. ViewCurve is raised by the
    ''' view-curve menu handler with the grid as sender.
    ''' </summary>
    Public Event RowDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
    Public Event ViewCurve(ByVal sender As Object)

    Private Sub ViewCurveContextMenuClick_Handler(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent ViewCurve(Me)
    End Sub
    Private Sub NormalizeCurveContextMenuClick_Handler(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub 'NormalizeCurveContextMenuClick_Handler

    Private Sub MultiPlotContextMenuClick_Handler(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub 'MultiPlotContextMenuClick_Handler

    Private Sub CopyContextMenuClick_Handler(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub 'CopyContextMenuClick_Handler

    Private Sub DeleteContextMenuClick_Handler(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub 'DeleteContextMenuClick_Handler

    ''' <summary>
    ''' Handles every item of the show/hide menu. The separator also arrives here and is dropped by
    ''' the type check, since only ToolStripMenuItem entries act.
    ''' </summary>
    Private Sub ShowHideMenuClick_Handler(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.GetType IsNot GetType(System.Windows.Forms.ToolStripMenuItem) Then Return

        Dim tsmi As System.Windows.Forms.ToolStripMenuItem = sender
        ' Converts the stored screen position to client coordinates and hit-tests it; iCol is -1
        ' when the menu was not opened over a column.
        Dim X As Integer = PointToClient(m_cnmGridHeaderMousePos).X
        Dim Y As Integer = PointToClient(m_cnmGridHeaderMousePos).Y
        Dim iCol As Integer = HitTest(X, Y).ColumnIndex
        Dim iListCol As Integer
        Dim displayIndex As Integer

        If tsmi.Text.CompareTo(HIDE_COLUMN_MENU_TEXT) = 0 Then
            ' Hide Column leaves the selection column and non-column positions alone. Otherwise
            ' the matching toggle entry is unchecked by header text, keeping the menu in step, and
            ' then the column is hidden.
            If (iCol <> SelectionColumnIndex) And (iCol >= 0) Then
                For Each entry As ToolStripItem In cmsVisibleColumns.Items
                    If (entry.GetType Is GetType(ToolStripMenuItem)) Then
                        If entry.Text.CompareTo(Columns(iCol).HeaderText) = 0 Then
                            CType(entry, ToolStripMenuItem).Checked = False
                        End If
                    End If
                Next
                HideColumn(iCol)
            End If
        Else
            ' A column toggle flips its own check, then finds the column whose header matches the
            ' entry text; with duplicate headers the last match wins.
            tsmi.Checked = Not tsmi.Checked
            iListCol = -1
            For Each col As DataGridViewColumn In Columns
                If tsmi.Text.CompareTo(col.HeaderText) = 0 Then
                    iListCol = Columns.IndexOf(col)
                End If
            Next
            ' Showing places the column at the display slot of the column under the mouse and
            ' pushes that column right. For example, right-clicking the Voc header at DisplayIndex
            ' 12 and checking Temp1 puts Temp1 at 12. In ignore mode, or off any column, slot 0 is
            ' requested and ShowColumn clamps it.
            If tsmi.Checked Then
                If m_IgnoreShowHideColumn Then
                    displayIndex = 0
                Else
                    displayIndex = iCol
                End If
                If displayIndex >= 0 Then
                    displayIndex = Columns(displayIndex).DisplayIndex
                Else
                    displayIndex = 0
                End If
                ShowColumn(Columns(iListCol).Name, displayIndex)
            Else
                ' Unchecking hides the column by collection index through the integer overload.
                HideColumn(iListCol)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides every column except the selection column, testing both its name and collection index
    ''' 0, so the column FormatGrid adds first is also kept.
    ''' </summary>
    Private Sub HideAllColumns()
        Dim colDur As DataGridViewColumn

        For Each colDur In Columns
            If (colDur.Name.CompareTo(SELECTION_HEADING) <> 0) AndAlso _
                    colDur.Index <> 0 Then
                colDur.Visible = False
            End If
        Next

        Dirty = True
    End Sub

    ''' <summary>
    ''' Index-based overload used by the menu handler. The selection column is refused by name, so
    ''' it can never be hidden this way.
    ''' </summary>
    Private Sub HideColumn(ByVal colIndex As Integer)
        If (colIndex < 0) Or Columns(colIndex).Name.CompareTo(SELECTION_HEADING) = 0 Then
            Return
        End If
        Columns(colIndex).Visible = False
        Dirty = True
    End Sub
#End Region

    ''' <summary>
    ''' A right-button press decides which context menu the grid will show before the base class
    ''' processes the click, so the strip assigned here is the one this right-click opens.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Control.MouseButtons = Windows.Forms.MouseButtons.Right Then
            ' Control.MousePosition is in screen coordinates; it is stored for
            ' ShowHideMenuClick_Handler.
            m_cnmGridHeaderMousePos = Control.MousePosition

            Dim X As Integer = PointToClient(m_cnmGridHeaderMousePos).X
            Dim Y As Integer = PointToClient(m_cnmGridHeaderMousePos).Y
            Dim iCol As Integer = HitTest(X, Y).ColumnIndex
            Dim iRow As Integer = HitTest(X, Y).RowIndex
            Dim mousePosition As System.Windows.Forms.DataGridViewHitTestType = HitTest(X, Y).Type

            'If we right clicked on the column header show the hide/show menu
            If mousePosition = Windows.Forms.DataGridViewHitTestType.ColumnHeader AndAlso SelectionColumnIndex >= 0 Then
                ' The menu is rebuilt on every header right-click, so its check marks reflect
                ' columns hidden or shown by other code. This branch runs only while a selection
                ' column exists.
                UpdateHideShowContextMenu()
                Me.ContextMenuStrip = cmsVisibleColumns
            ElseIf (mousePosition = Windows.Forms.DataGridViewHitTestType.Cell) Or _
                (mousePosition = Windows.Forms.DataGridViewHitTestType.RowHeader) Then
                ' A right-click inside an unselected row makes it the only selected row, so menu
                ' commands act on the row under the mouse. Right-clicking an already selected row
                ' keeps a multi-row selection.
                If Rows(iRow).Selected = False Then
                    Me.ClearSelection()
                    Me.Rows(iRow).Selected = True
                    ' On the row header iCol is -1 and Cells(-1) throws, so the current cell falls
                    ' back to column 0.
                    Try
                        CurrentCell = Rows(iRow).Cells(iCol)
                    Catch ex As Exception
                        CurrentCell = Rows(iRow).Cells(0)
                    End Try
                End If
                Me.ContextMenuStrip = cmsAuxContextMenu
            Else
                ' Other areas, such as empty space, get no menu.
                Me.ContextMenuStrip = Nothing
            End If
        End If
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Creates a grid with no document and no columns; FormatGrid adds the curve columns. The
    ''' show/hide menu is filled by UpdateHideShowContextMenu; the aux menu is replaced through AuxContextMenu.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Both strips are replaced with new, empty ones after InitializeComponent. Because
        ' cmsVisibleColumns is wired by a Handles clause, assigning a new instance rewires
        ' cms_Opening to the new strip.
        cmsVisibleColumns = New ContextMenuStrip
        cmsAuxContextMenu = New ContextMenuStrip
    End Sub

    ''' <summary>
    ''' Creates a new ivpcDataGrid object, connected to a particular data doc
    ''' </summary>
    ''' <param name="dataDoc">The IvDataDocument associated with the grid</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal dataDoc As IvDataDocument)
        ' MyClass.New runs the parameterless constructor first, so the menus exist before the
        ' document is stored.
        MyClass.New()
        m_DataDocument = dataDoc

    End Sub

    ''' <summary>
    ''' Builds the grid's column set. It must run before any name-based column access, because the
    ''' width and menu code look columns up by the names assigned here.
    ''' </summary>
    Public Sub FormatGrid()
        'Give some formatting to the grid
        Me.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(255, 245, 250, 255)

        'This prevents the columns from being set to the widths of their resp. data
        'This needs to be DataGridViewAutoSizeColumnsMode.None or poor 
        'performance results
        Me.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        Me.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        Me.DoubleBuffered = False
        Me.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.RowHeadersVisible = True
        Me.ShowEditingIcon = False
        Me.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        'set up the columns we will be using
        'NOTE: DataPropertyName must match the property names 
        'of the object being bound.
        Dim selectionColumn As New DataGridViewCheckBoxColumn
        ' Bound to the curve's Checked property and left editable. It is frozen so it stays in
        ' view when the grid scrolls horizontally.
        selectionColumn.Name = SELECTION_HEADING
        selectionColumn.DataPropertyName = "Checked"
        selectionColumn.HeaderText = " "
        selectionColumn.Resizable = DataGridViewTriState.False
        selectionColumn.Frozen = True
        selectionColumn.ReadOnly = False
        selectionColumn.SortMode = DataGridViewColumnSortMode.Automatic
        selectionColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Dim curveIDColumn As New DataGridViewTextBoxColumn()
        curveIDColumn.Name = COL_NAME_CURVE_ID
        curveIDColumn.DataPropertyName = COL_NAME_CURVE_ID
        curveIDColumn.HeaderText = HDR_TXT_CURVE_ID
        curveIDColumn.ReadOnly = True
        curveIDColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Dim colNormalized As New DataGridViewYesNoColumn()
        colNormalized.Name = COL_NAME_IS_NORMALIZED
        colNormalized.DataPropertyName = COL_NAME_IS_NORMALIZED
        colNormalized.HeaderText = HDR_NAME_IS_NORMALIZED
        colNormalized.ReadOnly = True
        colNormalized.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' A NullValue of a single space shows null values as blank cells rather than the style's
        ' default.
        colNormalized.DefaultCellStyle.NullValue = " "
        colNormalized.SortMode = DataGridViewColumnSortMode.Automatic

        Dim categoryColumn As New DataGridViewTextBoxColumn
        categoryColumn.Name = COL_NAME_CAT
        categoryColumn.DataPropertyName = COL_NAME_CAT
        categoryColumn.HeaderText = HDR_TXT_CAT
        categoryColumn.ReadOnly = True
        categoryColumn.DefaultCellStyle.NullValue = " "
        ' DataSourceNullValue maps a cleared cell back to a space when the value is written to the
        ' data source.
        categoryColumn.DefaultCellStyle.DataSourceNullValue = " "

        Dim colCatNum As New DataGridViewTextBoxColumn
        colCatNum.Name = COL_NAME_CAT_NUM
        ' The DataPropertyName differs from the column Name here, as it also does for SubSys,
        ' Module and Power. The bound property name is what must match IVCurve.
        colCatNum.DataPropertyName = "CategoryNumber"
        colCatNum.HeaderText = HDR_TXT_CAT_NUM
        colCatNum.ReadOnly = False
        colCatNum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Dim nameColumn As New DataGridViewTextBoxColumn
        nameColumn.Name = COL_NAME_NAME
        nameColumn.DataPropertyName = COL_NAME_NAME
        nameColumn.DefaultCellStyle.NullValue = " "
        nameColumn.HeaderText = HDR_TXT_NAME
        nameColumn.ReadOnly = True
        nameColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Dim siteColumn As New DataGridViewTextBoxColumn
        siteColumn.Name = COL_NAME_SITE
        siteColumn.DataPropertyName = COL_NAME_SITE
        siteColumn.DefaultCellStyle.NullValue = " "
        siteColumn.HeaderText = HDR_TXT_SITE
        siteColumn.ReadOnly = True
        siteColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Dim subSysColumn As New DataGridViewTextBoxColumn
        subSysColumn.Name = COL_NAME_SUBSYS
        subSysColumn.DataPropertyName = "Subsys"
        subSysColumn.DefaultCellStyle.NullValue = " "
        subSysColumn.HeaderText = HDR_TXT_SUBSYS
        subSysColumn.ReadOnly = True
        subSysColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Dim moduleColumn As New DataGridViewTextBoxColumn
        moduleColumn.Name = COL_NAME_MODULE
        moduleColumn.DataPropertyName = "ModuleID"
        moduleColumn.DefaultCellStyle.NullValue = " "
        moduleColumn.HeaderText = HDR_TXT_MODULE
        moduleColumn.ReadOnly = True
        moduleColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Dim miscColumn As New DataGridViewTextBoxColumn
        miscColumn.Name = COL_NAME_MISC
        miscColumn.DataPropertyName = COL_NAME_MISC
        miscColumn.DefaultCellStyle.NullValue = " "
        miscColumn.HeaderText = HDR_TXT_MISC
        miscColumn.ReadOnly = True
        miscColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Dim dateTimeColumn As New DataGridViewTextBoxColumn
        dateTimeColumn.Name = COL_NAME_DATE_TIME
        dateTimeColumn.DataPropertyName = COL_NAME_DATE_TIME
        dateTimeColumn.DefaultCellStyle.NullValue = " "
        dateTimeColumn.HeaderText = HDR_TXT_DATE_TIME
        dateTimeColumn.ReadOnly = True
        dateTimeColumn.DefaultCellStyle.Format = FORMAT_DATE_TIME
        dateTimeColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' This column alone sizes to its content, overriding the grid-wide None mode set above, so
        ' it fits the formatted timestamp.
        dateTimeColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        Dim colPeakPower As New DataGridViewTextBoxColumn
        colPeakPower.Name = COL_NAME_POWER
        colPeakPower.DataPropertyName = "PeakPower"
        colPeakPower.HeaderText = HDR_TXT_POWER
        colPeakPower.ReadOnly = True
        colPeakPower.DefaultCellStyle.Format = FORMAT_POWER
        colPeakPower.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colIsc As New DataGridViewTextBoxColumn
        colIsc.Name = COL_NAME_ISC
        colIsc.DataPropertyName = COL_NAME_ISC
        colIsc.HeaderText = HDR_TXT_ISC
        colIsc.ReadOnly = True
        colIsc.DefaultCellStyle.Format = FORMAT_ISC
        colIsc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colVoc As New DataGridViewTextBoxColumn
        colVoc.Name = COL_NAME_VOC
        colVoc.DataPropertyName = COL_NAME_VOC
        colVoc.HeaderText = HDR_TXT_VOC
        colVoc.ReadOnly = True
        colVoc.DefaultCellStyle.Format = FORMAT_VOC
        colVoc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colIpeak As New DataGridViewTextBoxColumn
        colIpeak.Name = COL_NAME_IPEAK
        colIpeak.DataPropertyName = COL_NAME_IPEAK
        colIpeak.HeaderText = HDR_TXT_IPEAK
        colIpeak.ReadOnly = True
        colIpeak.DefaultCellStyle.Format = FORMAT_IPEAK
        colIpeak.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colVpeak As New DataGridViewTextBoxColumn
        colVpeak.Name = COL_NAME_VPEAK
        colVpeak.DataPropertyName = COL_NAME_VPEAK
        colVpeak.HeaderText = HDR_TXT_VPEAK
        colVpeak.ReadOnly = True
        colVpeak.DefaultCellStyle.Format = FORMAT_VPEAK
        colVpeak.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colFillFactor As New DataGridViewTextBoxColumn
        colFillFactor.Name = COL_NAME_FILL_FACTOR
        colFillFactor.DataPropertyName = COL_NAME_FILL_FACTOR
        colFillFactor.HeaderText = HDR_TXT_FILL_FACTOR
        colFillFactor.ReadOnly = True
        colFillFactor.DefaultCellStyle.Format = FORMAT_FILL_FACTOR
        colFillFactor.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colIrrad1 As New DataGridViewTextBoxColumn
        colIrrad1.Name = COL_NAME_IRRAD1
        colIrrad1.DataPropertyName = COL_NAME_IRRAD1
        colIrrad1.HeaderText = HDR_TXT_IRRAD1
        colIrrad1.ReadOnly = True
        colIrrad1.DefaultCellStyle.Format = FORMAT_IRRAD1
        colIrrad1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colIrrad2 As New DataGridViewTextBoxColumn
        colIrrad2.Name = COL_NAME_IRRAD2
        colIrrad2.DataPropertyName = COL_NAME_IRRAD2
        colIrrad2.HeaderText = HDR_TXT_IRRAD2
        colIrrad2.ReadOnly = True
        colIrrad2.DefaultCellStyle.Format = FORMAT_IRRAD2
        colIrrad2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colTemp1 As New DataGridViewTextBoxColumn
        colTemp1.Name = COL_NAME_TEMP1
        colTemp1.DataPropertyName = COL_NAME_TEMP1
        colTemp1.HeaderText = HDR_TXT_TEMP1
        colTemp1.ReadOnly = True
        colTemp1.DefaultCellStyle.Format = FORMAT_TEMP1
        colTemp1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim colTemp2 As New DataGridViewTextBoxColumn
        colTemp2.Name = COL_NAME_TEMP2
        colTemp2.DataPropertyName = COL_NAME_TEMP2
        colTemp2.HeaderText = HDR_TXT_TEMP2
        colTemp2.ReadOnly = True
        colTemp2.DefaultCellStyle.Format = FORMAT_TEMP2
        colTemp2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The add order fixes the collection indexes. The selection column is index 0, which
        ' ShowSelectionColumn, HideSelectionColumn and HideAllColumns rely on.
        Me.Columns.Add(selectionColumn)
        Me.Columns.Add(curveIDColumn)
        Me.Columns.Add(colNormalized)
        Me.Columns.Add(categoryColumn)
        Me.Columns.Add(nameColumn)
        Me.Columns.Add(siteColumn)
        Me.Columns.Add(subSysColumn)
        Me.Columns.Add(moduleColumn)
        Me.Columns.Add(miscColumn)
        Me.Columns.Add(dateTimeColumn)
        Me.Columns.Add(colPeakPower)
        Me.Columns.Add(colIsc)
        Me.Columns.Add(colVoc)
        Me.Columns.Add(colIpeak)
        Me.Columns.Add(colVpeak)
        Me.Columns.Add(colFillFactor)
        Me.Columns.Add(colIrrad1)
        Me.Columns.Add(colIrrad2)
        Me.Columns.Add(colTemp1)
        Me.Columns.Add(colTemp2)

        ' Pins the selection column to the leftmost display slot.
        selectionColumn.DisplayIndex = 0

        ' Widths and the show/hide menu both need the columns to exist, so these calls come last.
        ApplyDefaultColumnWidths()
        UpdateHideShowContextMenu()
    End Sub

    ''' <summary>
    ''' Sets column widths from text measured in the cell font, so they scale with the font rather
    ''' than being fixed pixels. Text columns share the width of a two-name sample and numeric
    ''' columns the width of a padded Fill Factor label; Date/Time is left to its own auto-sizing.
    ''' </summary>
    Public Sub ApplyDefaultColumnWidths()
        Dim twoNamesWidth, standardWidth, rowHeight As Integer
        twoNamesWidth = TextRenderer.MeasureText("My name is Sam I am.", Me.DefaultCellStyle.Font).Width
        standardWidth = TextRenderer.MeasureText("   Fill Factor   ", Me.DefaultCellStyle.Font).Width
        ' Row height is 1.5 times the text height, converted to Integer with banker's rounding. A
        ' 15-pixel height gives 22.5, which becomes 22; a 13-pixel height gives 19.5, which
        ' becomes 20.
        rowHeight = TextRenderer.MeasureText("XXX", Me.DefaultCellStyle.Font).Height * 1.5
        ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        ' Only the row template changes, so rows that already exist keep their height.
        Me.RowTemplate.Height = rowHeight


        'Give some formatting to the grid
        Me.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' These grid-wide settings repeat those in FormatGrid, so this method restores the full
        ' layout when called on its own.
        Me.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(255, 245, 250, 255)

        'This prevents the columns from being set to the widths of their resp. data which results in
        'really poor perf.
        Me.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        Me.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        Me.DoubleBuffered = False
        Me.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.RowHeadersVisible = True
        Me.ShowEditingIcon = False
        Me.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        ' Each name lookup returns Nothing if FormatGrid has not added the column, and the Width
        ' assignment then throws.
        Columns(SELECTION_HEADING).Width = TextRenderer.MeasureText(" XX ", Me.DefaultCellStyle.Font).Width
        Columns(COL_NAME_CURVE_ID).Width = TextRenderer.MeasureText("  Curve ID  ", Me.DefaultCellStyle.Font).Width
        Columns(COL_NAME_IS_NORMALIZED).Width = TextRenderer.MeasureText("   Normalized   ", Me.DefaultCellStyle.Font).Width
        Columns(COL_NAME_CAT).Width = TextRenderer.MeasureText("    Category    ", Me.DefaultCellStyle.Font).Width
        Columns(COL_NAME_NAME).Width = twoNamesWidth
        Columns(COL_NAME_SITE).Width = twoNamesWidth
        Columns(COL_NAME_SUBSYS).Width = twoNamesWidth
        Columns(COL_NAME_MODULE).Width = twoNamesWidth
        Columns(COL_NAME_MISC).Width = twoNamesWidth
        Columns(COL_NAME_POWER).Width = standardWidth
        Columns(COL_NAME_ISC).Width = standardWidth
        Columns(COL_NAME_VOC).Width = standardWidth
        Columns(COL_NAME_IPEAK).Width = standardWidth
        Columns(COL_NAME_VPEAK).Width = standardWidth
        Columns(COL_NAME_FILL_FACTOR).Width = standardWidth
        Columns(COL_NAME_IRRAD1).Width = standardWidth
        Columns(COL_NAME_IRRAD2).Width = standardWidth
        Columns(COL_NAME_TEMP1).Width = standardWidth
        Columns(COL_NAME_TEMP2).Width = standardWidth

        Me.Dirty = True
    End Sub

#Region "Properties"

    Public ReadOnly Property DataDocument() As IvDataDocument
        Get
            Return m_DataDocument
        End Get
    End Property

    ''' <summary>
    ''' OnMouseDown assigns this strip on every cell or row-header right-click, so a strip set here
    ''' takes effect at the next such click.
    ''' </summary>
    Public Property AuxContextMenu() As ContextMenuStrip
        Get
            Return cmsAuxContextMenu
        End Get
        Set(ByVal value As ContextMenuStrip)
            cmsAuxContextMenu = value
        End Set
    End Property

    ''' <summary>
    ''' The strip stays the same object; UpdateHideShowContextMenu only clears and refills its
    ''' items.
    ''' </summary>
    Public ReadOnly Property HideShowContextMenu() As ContextMenuStrip
        Get
            Return cmsVisibleColumns
        End Get
    End Property

    ''' <summary>
    ''' Returns the selection column's collection index, or -1 when no column has that name. When
    ''' the index is 0 the inner If is skipped and the getter ends without a Return. Visual Basic
    ''' then returns the Integer default 0, which equals the index.
    ''' </summary>
    Public ReadOnly Property SelectionColumnIndex() As Integer
        Get
            If Columns(SELECTION_HEADING) IsNot Nothing Then
                Dim i As Integer = Columns(SELECTION_HEADING).Index
                If i <> 0 Then
                    Return i
                End If
            Else
                Return -1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns a pointer to the current curve
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CurrentCurve() As IVCurve
        Get
            Try
                ' With no current cell, reading RowIndex throws and the catch returns Nothing. A
                ' row bound to something other than an IVCurve fails the cast and also yields
                ' Nothing.
                Return CType(Rows(CurrentCell.RowIndex).DataBoundItem, IVCurve)
            Catch ex As Exception
                Return Nothing
            End Try

        End Get

    End Property
    ''' <summary>
    ''' Set to True by the visibility, width, order and layout changes in this class and never
    ''' cleared here; owners read it and reset it.
    ''' </summary>
    Public Property Dirty() As Boolean

        Get
            Return m_Dirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value

        End Set

    End Property
#End Region

#Region "Copy and Paste"

    Public Function CopySelectedRows() As CurveList
        ' The curves are collected in grid row order before the clipboard copy. The copy includes
        ' column headers because of the copy mode set next.
        Dim ret As CurveList = GetSelectedCurves()
        ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        CopySelectedCellsToClipBoard()
        Return ret

    End Function

#End Region

    Public Sub ShowSelectionColumn()
        Dirty = True
        ' Relies on FormatGrid having added the selection column first, at collection index 0.
        Columns(0).Visible = True
        Dirty = True
    End Sub

    Public Sub HideSelectionColumn()
        Dirty = True
        Columns(0).Visible = False
        Dirty = True
    End Sub

    ''' <summary>
    ''' Rows whose bound curve is in the list become selected and all others are deselected;
    ''' membership is whatever CurveList.Contains decides.
    ''' </summary>
    Public Sub SetSelectedCurves(ByVal curves As CurveList)
        Dim curve As IVCurve
        For Each row As DataGridViewRow In Rows
            curve = CType(row.DataBoundItem, IVCurve)
            row.Selected = curves.Contains(curve)
        Next
    End Sub
#Region "Curve Grid Selection/List Routines"
    ''' <summary>
    ''' Returns a collection containing the set of curves based upon what is currently selected in the DataGridView
    ''' </summary>
    ''' <returns>A list object holding IVCurve references</returns>
    ''' <remarks></remarks>
    Public Function GetSelectedCurves() As CurveList
        'Create list to be filled with pointer to the selected curves in the table
        Dim retval As New CurveList()
        ' SelectedRows may list rows in selection order, so they are copied and sorted by Index.
        ' For example, ctrl-selecting row 5 and then row 2 yields the curve from row 2 first, then
        ' row 5.
        Dim selRowList As New List(Of DataGridViewRow)
        'load the rows into a list so we can sort them
        For Each dr As DataGridViewRow In SelectedRows

            selRowList.Add(dr)

        Next

        'sort into actual table order
        selRowList.Sort(New CurveRowComparerClass())

        For Each dr As DataGridViewRow In selRowList

            retval.Add(CType(dr.DataBoundItem, IVCurve))
        Next

        'Return the selected curves
        Return retval

    End Function

    ''' <summary>
    ''' Collects every row, sorted by Index with the same comparer, so the list follows the grid's
    ''' current row order, including any user sort.
    ''' </summary>
    Public Function GetCurves() As CurveList
        'Create list to be filled with pointers to the curves in the table
        Dim retval As New CurveList()
        Dim allRowList As New List(Of DataGridViewRow)
        'load the rows into a list so we can sort them
        For Each dr As DataGridViewRow In Rows

            allRowList.Add(dr)

        Next

        'sort into actual table order
        allRowList.Sort(New CurveRowComparerClass())

        For Each dr As DataGridViewRow In allRowList

            retval.Add(CType(dr.DataBoundItem, IVCurve))
        Next



        'Return the curves
        Return retval

    End Function
#End Region

    Public Sub SetCurrentCurve(ByVal curve As IVCurve)
        ' The curve is matched by reference, and its row's first cell becomes current. A curve
        ' that is not in the grid leaves the current cell unchanged.
        Dim idx As Integer = FindRowNumberOfCurve(curve)
        If idx >= 0 Then
            CurrentCell = Rows(idx).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the visible set: every column except the selection column is hidden, then the named
    ''' columns are shown with display slots equal to their list positions, clamped by ShowColumn.
    ''' With the selection column hidden, [Isc, Voc] puts Isc at slot 0 and Voc at slot 1. A
    ''' duplicated name gets the slot of its first occurrence, since IndexOf is used.
    ''' </summary>
    Public Sub ShowColumns(ByVal ColumnNameList As List(Of String))
        HideAllColumns()

        For Each columnName As String In ColumnNameList
            If Columns(SELECTION_HEADING).Visible = True Then
                'ignore it
            End If
            ShowColumn(columnName, ColumnNameList.IndexOf(columnName))
        Next
        Dirty = True
    End Sub

    ''' <summary>
    ''' Clamps the requested slot to the range from 1 (or 0 when the selection column is hidden) up
    ''' to ColumnCount - 1. With 20 columns and the selection column visible, 0 becomes 1 and 25
    ''' becomes 19. Setting DisplayIndex shifts the other columns to make room.
    ''' </summary>
    Public Sub ShowColumn(ByVal ColumnName As String, ByVal DisplayIndex As Integer)
        If Columns(SELECTION_HEADING).Visible = True Then
            DisplayIndex = Math.Max(DisplayIndex, 1)
        Else
            DisplayIndex = Math.Max(DisplayIndex, 0)
        End If

        DisplayIndex = Math.Min(DisplayIndex, ColumnCount - 1)

        Dim Col As DataGridViewColumn
        Dim i As Integer = DisplayedColumnCount(False)

        Col = Columns(ColumnName)
        ' An unknown name changes nothing except setting Dirty.
        If Col IsNot Nothing Then
            Col.Visible = True
            Col.DisplayIndex = DisplayIndex

            ' The selection column always returns to the leftmost slot, whatever index was asked
            ' for.
            If ColumnName.CompareTo(SELECTION_HEADING) = 0 Then
                Col.DisplayIndex = 0
            End If
        End If
        Me.Dirty = True
    End Sub

    ''' <summary>
    ''' Includes the selection column.
    ''' </summary>
    Public Sub ShowAllColumns()
        For Each Col As DataGridViewColumn In Columns
            Col.Visible = True
        Next
        Me.Dirty = True
    End Sub

    ''' <summary>
    ''' Name-based overload. CompareTo is case-sensitive, and Dirty is set only when a column
    ''' matched.
    ''' </summary>
    Public Sub HideColumn(ByVal ColumnName As String)
        If ColumnName.CompareTo(SELECTION_HEADING) = 0 Then
            Return
        End If

        For Each Col As DataGridViewColumn In Columns
            If ColumnName.CompareTo(Col.Name) = 0 Then
                Col.Visible = False
                Me.Dirty = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes True into the selection cell of each selected row, and binding carries the value to
    ''' the curve's Checked property. The selected rows are kept so the same rows are selected again
    ''' after the current cell is cleared.
    ''' </summary>
    Public Sub CheckSelected()
        Dim selectedRowList As BaseCollection = SelectedRows

        For Each row As DataGridViewRow In SelectedRows
            row.Cells(SELECTION_HEADING).Value = True
        Next

        CurrentCell = Nothing

        For Each row As DataGridViewRow In selectedRowList
            row.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Mirror of CheckSelected, writing False instead of True.
    ''' </summary>
    Public Sub UncheckSelected()
        Dim selectedRowList As BaseCollection = SelectedRows

        For Each row As DataGridViewRow In SelectedRows
            row.Cells(SELECTION_HEADING).Value = False
        Next

        CurrentCell = Nothing

        For Each row As DataGridViewRow In selectedRowList
            row.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Writes True through each row's selection cell so each bound curve's Checked property is set,
    ''' then leaves no cell current.
    ''' </summary>
    Public Sub CheckAll()
        For Each row As DataGridViewRow In Rows
            row.Cells(SELECTION_HEADING).Value = True
        Next
        Me.CurrentCell = Nothing
    End Sub

    Public Sub UncheckAll()
        For Each row As DataGridViewRow In Rows
            row.Cells(SELECTION_HEADING).Value = False
        Next

        Me.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' A linear scan that compares bound objects by reference. It returns -1 if the curve is
    ''' absent; if the same curve is bound to several rows, the last row's index wins.
    ''' </summary>
    Public Function FindRowNumberOfCurve(ByVal curve As IVCurve) As Integer
        'Return the the index of the matching row
        Dim dataBoundCurve As IVCurve
        Dim idx As Integer = -1
        For Each row As DataGridViewRow In Rows
            dataBoundCurve = CType(row.DataBoundItem, IVCurve)
            If dataBoundCurve Is curve Then idx = row.Index
        Next
        Return idx
    End Function

    ''' <summary>
    ''' Reordering columns, whether by dragging or in code, marks the layout as changed.
    ''' </summary>
    Private Sub IvpcDataGrid_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Me.ColumnDisplayIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub IvpcDataGrid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        ' HitTest gives -1 for the header row and empty space, so only double-clicks on a row
        ' raise RowDoubleClick.
        If Me.HitTest(e.X, e.Y).RowIndex >= 0 Then
            RaiseEvent RowDoubleClick(sender, e)
        End If


    End Sub

    ''' <summary>
    ''' Runs whenever the show/hide menu opens and re-reads the pointer position, keeping the
    ''' handler's stored position current even when the menu opens without OnMouseDown. Hide Column
    ''' is enabled only over a real column other than the selection column.
    ''' </summary>
    Public Sub cms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsVisibleColumns.Opening
        m_cnmGridHeaderMousePos = Control.MousePosition

        Dim X As Integer = PointToClient(m_cnmGridHeaderMousePos).X
        Dim Y As Integer = PointToClient(m_cnmGridHeaderMousePos).Y
        Dim iCol As Integer = HitTest(X, Y).ColumnIndex
        Dim iRow As Integer = HitTest(X, Y).RowIndex


        ' In ignore mode item 0 is a column toggle rather than Hide Column, so its enabled state
        ' is left alone.
        If (Not m_IgnoreShowHideColumn) Then
            If (iCol = SelectionColumnIndex) Or iCol < 0 Then
                cmsVisibleColumns.Items(0).Enabled = False
            Else
                cmsVisibleColumns.Items(0).Enabled = True
            End If
        End If

        X = 1

    End Sub

    ''' <summary>
    ''' Rebuilds the show/hide menu from scratch: an optional Hide Column item and separator, then
    ''' one entry per non-selection column in collection order. Each entry is checked when its
    ''' header text is among the visible columns. Passing ignore = True drops the Hide Column item,
    ''' and the flag is kept for the click and opening handlers.
    ''' </summary>
    Public Sub UpdateHideShowContextMenu(Optional ByVal ignore As Boolean = False)
        m_IgnoreShowHideColumn = ignore
        Dim ColList As List(Of String)
        Dim tsmi As New ToolStripMenuItem

        tsmi.Text = HIDE_COLUMN_MENU_TEXT

        ' Clearing discards the old items together with their handlers, so the handlers attached
        ' below do not pile up across rebuilds.
        cmsVisibleColumns.Items.Clear()
        If Not m_IgnoreShowHideColumn Then
            cmsVisibleColumns.Items.Add(tsmi)
            cmsVisibleColumns.Items.Add("-")
        End If

        ColList = Me.GetVisibleColumnHeaderText()
        If Columns(SELECTION_HEADING).Visible = True Then
            ' The selection column's header is a single space; it is removed from the visible list
            ' so no entry matches it.
            ColList.Remove(Columns(SELECTION_HEADING).HeaderText)
        End If

        ColList.Sort()

        For Each Col As DataGridViewColumn In Columns
            If Col.Name.CompareTo(SELECTION_HEADING) <> 0 Then
                cmsVisibleColumns.Items.Add(New ToolStripMenuItem(Col.HeaderText))
            End If
        Next

        For Each entry As ToolStripItem In cmsVisibleColumns.Items
            If entry.GetType Is GetType(ToolStripMenuItem) Then
                ' Check state is matched by header text, so the Hide Column item stays unchecked
                ' unless a column header equals its text.
                If ColList.Contains(entry.Text) Then
                    CType(entry, ToolStripMenuItem).Checked = True
                Else
                    CType(entry, ToolStripMenuItem).Checked = False
                End If
            End If
            ' Every item, separator included, gets the shared handler, which ignores anything that
            ' is not a ToolStripMenuItem.
            AddHandler entry.Click, AddressOf ShowHideMenuClick_Handler
        Next
    End Sub

    ''' <summary>
    ''' A checkbox cell otherwise holds a toggled value as a pending edit until the cell is left.
    ''' Committing as soon as the selection cell becomes dirty or is clicked pushes the new Checked
    ''' value to the bound curve at once.
    ''' </summary>
    Private Sub IvpcDataGrid_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CurrentCellDirtyStateChanged, Me.CellContentClick
        'Make sure cell value committed before doing anything else
        'This is crucial to updating the checkboxes.

        If CurrentCell.ColumnIndex = SelectionColumnIndex Then
            CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Protected Overrides Sub OnColumnWidthChanged(ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
        ' Calls the base first so width-change handlers still run, then marks the layout as
        ' changed.
        MyBase.OnColumnWidthChanged(e)
        Me.Dirty = True
    End Sub
    ''' <summary>
    ''' Orders rows by ascending Index, which is their current position in the grid, so sorted lists
    ''' of rows match what the user sees.
    ''' </summary>
    Private Class CurveRowComparerClass
        Implements IComparer(Of DataGridViewRow)


        Function Compare(ByVal x As System.Windows.Forms.DataGridViewRow,
            ByVal y As System.Windows.Forms.DataGridViewRow) As Integer _
            Implements System.Collections.Generic.IComparer(Of System.Windows.Forms.DataGridViewRow).Compare
            'This implementation of a comparer specialized for DataGridViewRows. Basically just compares the index
            'field of the grid so at the end of a sort, the row will be in original order. This was done to allow
            'copy/paste to put the rows back in the original order.
            Dim retval As Integer = 0
            ' Indexes are distinct within one grid, so 0 is returned only when a row is compared
            ' with itself.
            If x.Index > y.Index Then
                retval = 1
            ElseIf y.Index > x.Index Then
                retval = -1
            End If


            Return retval
        End Function
    End Class

End Class
