Imports ZedGraph
Imports System.Windows.Forms
''' <summary>
''' Lists the curves of the assigned IvDataDocument in a grid filtered by category. Because it
''' implements IHighContrastMode, a parent's ControlHelper only sets the flag, and this control
''' restyles its own children with its own ControlHelper.
''' </summary>
Public Class CurveListControl
    Inherits System.Windows.Forms.UserControl
    Implements IHighContrastMode

#Region "Declarations"

    Public Const CURVES_TABLE_NAME As String = "Curves"
    Public Const CATEGORIES_TABLE_NAME As String = "Categories"
    Public Event DatabaseLoaded(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Curve_DoubleClick(ByVal sender As Object, ByVal e As CurveListUserControlEventArgs)

    ' Child controls on this form...
    Private m_Dirty As Boolean = False
    Private m_DataDocument As IvDataDocument
    Private m_NewCurveForm As NewCurveViewControl
    Private m_ListOfMultiCurves As New Collection
    Private m_IsHighContrastMode As Boolean = False

    Private m_ControlHelper As New ControlHelper()

    Private m_CurveListView As CurveListView
    Private m_DeletingSelection As Boolean = False
#End Region

#Region "Constructors"
    Public Sub New()
        ' Call the InitializeComponent() function to initialize anything requiring
        ' the designer
        InitializeComponent()

        ' Configure grid columns
        DataGrid.FormatGrid()

        ' Also clears the grid's flag, after FormatGrid has run.
        Dirty = False
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Returns the document's full curve list, not the filtered view, and throws until DataDocument
    ''' is set.
    ''' </summary>
    Public ReadOnly Property IV_Curves() As CurveList
        Get
            Return DataDocument.Curves
        End Get
    End Property
    ''' <summary>
    ''' Reads True when either this control's flag or the grid's flag is set. Setting False clears
    ''' both flags, but setting True sets only this control's flag.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            Return m_Dirty Or DataGrid.Dirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value
            If Value = False Then
                DataGrid.Dirty = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each assignment builds a new CurveListView and rebinds the grid, so any earlier sort and
    ''' filter are dropped; call SetProperties or RefreshView afterwards. Assigning Nothing throws
    ''' at the Curves access after the field has already been set. The setter also makes the
    ''' document's curve list raise change events, which the grid binding and CurveList.Dirty both
    ''' depend on.
    ''' </summary>
    Public Property DataDocument() As IvDataDocument
        Get
            Return m_DataDocument
        End Get
        Set(ByVal Value As IvDataDocument)
            m_DataDocument = Value

            m_CurveListView = New CurveListView(m_DataDocument.Curves)

            Dim bs As New BindingSource
            bs.DataSource = m_CurveListView

            DataGrid.DataSource = bs

            catCatSel.CatList = m_DataDocument.Categories

            ' Hook up Curve list binding.
            m_DataDocument.Curves.RaiseListChangedEvents = True

        End Set
    End Property

    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal Value As Boolean)
            m_IsHighContrastMode = Value
            UpdateContrastMode()
        End Set
    End Property

    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return Me.m_ControlHelper
        End Get
    End Property

#End Region

#Region "Functions"

#Region "DataGrid Manager"

    Public Sub SelectAll()
        DataGrid.SelectAll()
    End Sub

    ''' <summary>
    ''' Checks checkboxes for all selected rows in the DataGrid
    ''' </summary>
    Public Sub CheckSelected()
        DataGrid.CheckSelected()
    End Sub

    ''' <summary>
    ''' Unchecks checkboxes for all selected rows in the DataGrid
    ''' </summary>
    Public Sub UncheckSelected()
        DataGrid.UncheckSelected()
    End Sub
    ''' <summary>
    ''' Checks all curves in the DataGrid object.
    ''' </summary>
    Public Sub CheckAll()
        DataGrid.CheckAll()
    End Sub
    ''' <summary>
    ''' Unchecks all curves in the DataGrid object.
    ''' </summary>
    Public Sub UncheckAll()
        DataGrid.UncheckAll()
    End Sub

#End Region

    ''' <summary>
    ''' Returns a copy of the currently selected curves
    ''' </summary>
    Public Function CopyCurrentSelection() As CurveList

        Return DataGrid.CopySelectedRows()

    End Function

    ''' <summary>
    ''' Copies values in row,column to clipboard
    ''' </summary>
    Public Sub CopyGridRowCellsToClipboard(ByVal curves As CurveList)

        Dim rownumber As Integer
        Dim rownumberList As List(Of Integer) = New List(Of Integer)

        ' Create a list of the row rownumbers for the ivpcgrid
        For Each curve As IVCurve In curves
            ' A curve with no row in the grid gives a negative number and is skipped. Only curves
            ' that have a row are copied, and the list passed on may be empty.
            rownumber = DataGrid.FindRowNumberOfCurve(curve)
            If rownumber >= 0 Then
                rownumberList.Add(rownumber)
            End If
        Next

        ' pass selected rows to the ivpcgrid copy method
        DataGrid.CopyRowsToClipboard(rownumberList)

    End Sub

    ''' <summary>
    ''' returns the checked curves from the currect category
    ''' </summary>
    Public Function GetCheckedCurves() As CurveList
        ' Asks the document, not the grid, for the checked curves. GetNumberOfCheckedCurves builds
        ' this list just to count it.
        Return DataDocument.GetCheckedCurves
    End Function
    ''' <summary>
    ''' returns number of checked curves in current category
    ''' </summary>
    Public Function GetNumberOfCheckedCurves() As Integer
        Return GetCheckedCurves.Count
    End Function

    ''' <summary>
    '''  returns the selected (left hand margin selected in gui) curves 
    ''' from the currect category
    ''' </summary>
    Public Function GetSelectedCurves() As CurveList
        Return DataGrid.GetSelectedCurves
    End Function
    ''' <summary>
    ''' returns number of selected (left hand margin selected in gui) curves 
    ''' in current category
    ''' </summary>
    Public Function GetNumberOfSelectedCurves() As Integer
        Return GetSelectedCurves.Count
    End Function

    ''' <summary>
    ''' Set the active curve row to last curve added
    ''' </summary>
    Public Sub SelectLastAddedRow()
        DataGrid.SetCurrentCurve(DataDocument.LastCurveAdded)
    End Sub

    Public Sub SetProperties(ByVal props As CurveListProperties)
        ' Set Curvelist sort column
        m_CurveListView.Sort = props.GridSort

        ' Set the category.  
        Dim myCat As CategoryEntry = DataDocument.Categories.FindByName(props.CategorySelection)
        ' A saved category name that no longer exists falls back to -1, which RefreshView treats
        ' as show all.
        If Not myCat Is Nothing Then
            catCatSel.SelectedCatNum = myCat.Number
        Else
            ' Well shoot, that category no longer exists, so just display all
            catCatSel.SelectedCatNum = -1
        End If


        ' An empty or missing column list shows every column and writes the full name list back
        ' into props, so the caller's object is changed.
        If (Not props.GridVisibleColumnList Is Nothing) AndAlso (props.GridVisibleColumnList.Count > 0) Then
            ' Note that this is all sorted out when "Set", since the 
            ' list will show ALL columns that exist (ie from DB) but not
            ' display them.
            DataGrid.ShowColumns(props.GridVisibleColumnList)
        Else
            ' No, list, so just show all and set 
            DataGrid.ShowAllColumns()
            props.GridVisibleColumnList = DataGrid.GetColumnNames
        End If

        ' Set Column widths
        If Not props.GridColumnWidths Is Nothing Then
            DataGrid.SetColumnWidths(props.GridColumnWidths)
        End If
    End Sub

    ''' <summary>
    ''' Updates the list of Curves in the grid
    ''' according to the selected category.
    ''' </summary>
    Public Sub RefreshView()
        ' Set the filter to get just the curves of interest.
        Select Case catCatSel.SelectedCatNum
            Case -1
                ' Show all, so clear filter 
                m_CurveListView.RemoveFilter()
                Exit Select
            ' Category 1 is filtered by its number directly, with no name lookup.
            Case 1
                m_CurveListView.Filter = "1"
            Case Else
                ' Show selected IV's only                    
                Dim catNum As Integer = DataDocument.GetCatNum(catCatSel.SelectedCatName)
                ' The filter is the number as text, for example category 7 gives "7".
                m_CurveListView.Filter = catNum.ToString
        End Select

    End Sub

    ''' <summary>
    ''' Counterpart of SetProperties. The category is stored by name, so renaming or deleting it
    ''' makes the restore fall back to all curves.
    ''' </summary>
    Public Function GetCopyOfViewProperties() As CurveListProperties
        Dim newProps As New CurveListProperties()
        newProps.GridVisibleColumnList = DataGrid.GetVisibleColumnNames
        newProps.GridColumnWidths = DataGrid.GetColumnWidths
        newProps.GridSort = m_CurveListView.Sort

        newProps.CategorySelection = catCatSel.SelectedCatName

        Return newProps
    End Function

    ''' <summary>
    ''' Does nothing, and asks nothing, when no rows are selected. The Finally restores the cursor
    ''' even when DeleteCurves throws.
    ''' </summary>
    Public Sub Delete()
        Dim curves As CurveList = DataGrid.GetSelectedCurves
        If curves.Count > 0 AndAlso DeleteConfirmation() Then
            Try
                Cursor.Current = Cursors.WaitCursor
                ' Call the Document Delete Routine
                DataDocument.DeleteCurves(curves)
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    Dim m_TilePrinter As CurveListPrinter
    Dim m_GridPrinter As GridPrinter
    ''' <summary>
    ''' Creates new printers for every job. PrintPage and EndPrint use them, so those throw until
    ''' this has run once. With PrintRange All the tiles get every curve the grid returns; otherwise
    ''' they get only the selected curves.
    ''' </summary>
    Public Sub BeginPrint(ByVal plotProperties As MultiPlotProperties, _
        ByVal pageSettings As IVPC_PageSettings, ByVal e As System.Drawing.Printing.PrintEventArgs)

        m_TilePrinter = New CurveListPrinter
        m_GridPrinter = New GridPrinter
        If pageSettings.PrintRange = IVPC_PageSettings.CurveRangeToPrint.All Then
            ' Print all curves
            m_TilePrinter.BeginPrint(DataGrid.GetCurves, plotProperties, e)
            m_GridPrinter.BeginPrint(DataGrid, False, e)
        Else

            ' Pull selected curves, and send list to the printer.
            m_TilePrinter.BeginPrint(GetSelectedCurves, plotProperties, e)
            m_GridPrinter.BeginPrint(DataGrid, True, e)
        End If
    End Sub

    ''' <summary>
    ''' Prints one page in the selected print layout
    ''' </summary>
    Public Sub PrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The page settings must be an IVPC_PageSettings, or the CType throws
        ' InvalidCastException. Any layout other than CurveGrid or TiledCurves prints single
        ' curves.
        Select Case CType(e.PageSettings, IVPC_PageSettings).PrintAs
            Case IVPC_PageSettings.WhatToPrint.CurveGrid
                m_GridPrinter.PrintPageAsCurveGrid(e)
            Case IVPC_PageSettings.WhatToPrint.TiledCurves
                m_TilePrinter.PageAsTiledCurves(e)
            Case Else   ' Otherwise print as single curves
                m_TilePrinter.PrintPageAsSingleCurve(e)
        End Select
    End Sub
    ''' <summary>
    ''' Ends the grid printer before the tile printer; both must exist from BeginPrint.
    ''' </summary>
    Public Sub EndPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
        m_GridPrinter.EndPrint(e)
        m_TilePrinter.EndPrint(e)
    End Sub

    Public Function GetCurrentCategory() As String
        Return catCatSel.GetCurrentCategory()
    End Function

#End Region

#Region "Support Subroutines"

    Private Function DeleteConfirmation() As Boolean
        Const MyTitle As String = "Delete Warning"
        Const MyMessage As String = _
            "WARNING: Do you want to permanently delete selected IV Curves ?"

        ' Button2 (No) is the default, so pressing Enter keeps the curves.
        If MessageBox.Show(MyMessage, MyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
            MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Return True
        Else
            Return False        ' Stop deleting here if user says No.
        End If
    End Function

#End Region

#Region "Event Handlers"

    Private Sub UpdateContrastMode()
        Me.ControlHelper.UpdateContrastMode(Me, Me.IsHighContrastMode)
        Return
    End Sub

    Private Sub catCatSel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles catCatSel.SelectedIndexChanged
        RefreshView()
        Dirty = True ' Category change marks as dirty.
    End Sub

    ' Raises an event if the user double clicks on a row in the grid.
    Private Sub TextBoxDoubleClickHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid.RowDoubleClick
        ' Passes on the grid's current curve at the time of the double click.
        RaiseEvent Curve_DoubleClick(Me, New CurveListUserControlEventArgs(DataGrid.CurrentCurve))
    End Sub

    ''' <summary>
    ''' The document must be assigned before the control loads. RefreshView uses the view that the
    ''' DataDocument setter creates, and it fails if that view is unset. Dirty is cleared last so
    ''' the filtering done during load does not count as a change.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        DataGrid.ShowSelectionColumn()
        ' Resets the list of Curve Ids in the 
        ' grid according to the current Category.
        RefreshView()

        Dirty = False   ' Nothing has been modified at this point...
    End Sub

    Private Sub DataGrid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGrid.UserDeletingRow
        ' The grid raises this once per selected row; handle the whole selection only once.
        If Not m_DeletingSelection Then
            m_DeletingSelection = True
            Me.BeginInvoke(New MethodInvoker(AddressOf ResetDeletingSelection))
            Delete()
        End If
        ' Prevent Underlying Data from Being deleted
        ' from the DataView Object.
        e.Cancel = True
    End Sub

    Private Sub ResetDeletingSelection()
        m_DeletingSelection = False
    End Sub

#End Region

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\curve_list.htm")
    End Sub

End Class

Public Class CurveListUserControlEventArgs
    Inherits System.EventArgs
    Public m_Curve As IVCurve
    Sub New(ByVal curve As IVCurve)
        MyBase.New()
        m_Curve = curve

    End Sub

    Public ReadOnly Property Curve() As IVCurve
        Get
            Return m_Curve
        End Get
    End Property
End Class
