''' <summary>
''' Shows one or more IV curves side by side in a read-only grid: a frozen label column, then three
''' columns per curve for volts, amps and their product, with a spacer column between curves. The
''' constructor fills the grid once from the given curve list. It then applies the ShowParameters
''' setting, which hides or shows the detail rows and keeps the check box in step.
''' ViewDataPointsProperties carries that one setting, can be copied in from another dialog through
''' SetPropertiesToMatch, and serializes it under a fixed key. High-contrast changes reach
''' ControlHelper only when the flag actually changes, and the copy and select-all buttons act on
''' the grid's current selection.
''' </summary>
Public Class ViewDataPointsDialog
    Implements IHighContrastMode
    'Inheritable form for viewing active curve's IV points

#Region "Constants/Member Fields"
    ''' <summary>
    ''' Applied as .NET custom numeric formats, so 1234.5 displays as "1,234.500"; amps and volts
    ''' share the pattern but are kept separate so either can change alone.
    ''' </summary>
    Private Const FORMAT_AMPS As String = "#,##0.000"
    Private Const FORMAT_VOLTS As String = "#,##0.000"
    ''' <summary>
    ''' Counts the 19 label rows plus the blank row under them; PopulateDataGrid adds it to the
    ''' point count and the heading row to size the grid.
    ''' </summary>
    Private Const NUM_PARAMETERS As Integer = 20
    Private Const NUM_COLUMNS_PER_CURVE As Integer = 3
#End Region 'Constants/Member Fields

#Region "Member Fields"
    Private m_Curves As CurveList
    ''' <summary>
    ''' The parameterless constructor sets ShowParameters to True, so a new dialog shows the detail
    ''' rows until told otherwise.
    ''' </summary>
    Private m_Properties As New ViewDataPointsProperties
    Private m_IsHighContrastMode As Boolean = False
    Private m_ControlHelper As New ControlHelper
#End Region 'Member Fields

#Region "Public Properties"
    ''' <summary>
    ''' Assigning Nothing is ignored and the current settings stay; any other value is stored by
    ''' reference and applied to the grid at once.
    ''' </summary>
    Public Property Properties() As ViewDataPointsProperties
        Get
            Return m_Properties
        End Get
        Set(ByVal value As ViewDataPointsProperties)
            If Not (value Is Nothing) Then
                m_Properties = value
                UpdateForm()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting the same value again does nothing; only a real change reaches ControlHelper.
    ''' </summary>
    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal Value As Boolean)
            If (m_IsHighContrastMode <> Value) Then
                m_IsHighContrastMode = Value
                UpdateContrastMode()
            End If
        End Set
    End Property

    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

#End Region 'Public Properties

#Region "Private/Protected Properties"
    Private ReadOnly Property Curves() As CurveList
        Get
            Return m_Curves
        End Get
    End Property

    ''' <summary>
    ''' Stores the flag in Properties before applying it, so the grid, the check box and anything
    ''' reading Properties agree.
    ''' </summary>
    Private Property ShowParameters() As Boolean
        Set(ByVal value As Boolean)
            Me.Properties.ShowParameters = value
            Me.ShowHideParameters(value)
        End Set
        Get
            Return Me.Properties.ShowParameters
        End Get
    End Property
#End Region 'Private/Protected Properties

#Region "Constructor"
    ''' <summary>
    ''' The grid is filled before UpdateForm runs so there are rows for ShowHideParameters to hide;
    ''' PopulateDataGrid is called only here, so curves added to the list afterwards do not appear.
    ''' </summary>
    Public Sub New(ByVal crvs As CurveList)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        'set form properties
        m_Curves = crvs
        PopulateDataGrid()
        UpdateForm()
    End Sub
#End Region 'Constructor

#Region "Public Methods"
    ''' <summary>
    ''' Copies only the ShowParameters value into this dialog's own Properties instance instead of
    ''' sharing the source object, then reapplies it.
    ''' </summary>
    Public Sub SetPropertiesToMatch(ByVal sourceProperties As ViewDataPointsProperties)
        Me.Properties.ShowParameters = sourceProperties.ShowParameters
        UpdateForm()
    End Sub
#End Region 'Public Methods

#Region "Private/Protected Methods"
    ''' <summary>
    ''' Rebuilds the grid from scratch. Column 0 takes the labels, and curve i (counting from 0)
    ''' takes columns 4i+1 to 4i+3, with 4i+4 as a spacer. With two curves ColumnCount is 8, so the
    ''' second curve uses columns 5 to 7 and its spacer index 8 does not exist, which is why every
    ''' spacer access is guarded.
    ''' </summary>
    Private Sub PopulateDataGrid()

        Dim ReadingsCount As Integer = 0
        Dim row As Integer = 0
        Dim column As Integer = 0
        Dim FontBold As New Font(Control.DefaultFont, FontStyle.Bold)

        ' Finally restores the normal cursor, including on the early exits below.
        Cursor.Current = Cursors.WaitCursor
        Try
            grdDataGrid.Rows.Clear()
            grdDataGrid.Columns.Clear()

            'get readings count
            Dim MaxPoints As Integer = -1
            ' With no curves, or no curve having any points, the grid is left cleared and
            ' FormatDataGrid is not reached.
            If Me.Curves.Count < 1 Then
                Exit Sub
            End If
            ' MaxPoints ends as the largest NumPoints, so shorter curves leave their lower cells
            ' empty.
            For Each curve As IVCurve In Me.Curves
                MaxPoints = Math.Max(MaxPoints, curve.NumPoints)
            Next curve
            If MaxPoints < 1 Then
                Exit Sub
            End If

            grdDataGrid.ColumnCount = Me.Curves.Count * 4
            ' Rows 0-18 hold the 19 labels, row 19 is blank (together the 20 of NUM_PARAMETERS),
            ' row 20 is the Volts/Amps/Watts heading, then one row per point. Curves of 100 and
            ' 150 points give 150 + 1 + 20 = 171 rows.
            ' The new-record row would take the last point, so it goes first.
            grdDataGrid.AllowUserToAddRows = False
            grdDataGrid.RowCount = MaxPoints + 1 + NUM_PARAMETERS
            grdDataGrid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grdDataGrid.Columns(0).DefaultCellStyle.Font = FontBold
            ' Every created column is made NotSortable before FormatDataGrid sets
            ' ColumnHeaderSelect, which DataGridView refuses while any column sorts automatically.
            grdDataGrid.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            grdDataGrid.Rows(row).Cells(column).Value = "Name:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Curve ID:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Date:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Time:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Site:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Sub System:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Module ID:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Misc:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Category:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Voc:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Isc:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Fill Factor:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Peak Power:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Vpeak:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Ipeak:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Irrad 1:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Irrad 2:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Temp 1:"
            row += 1
            grdDataGrid.Rows(row).Cells(column).Value = "Temp 2:"
            row += 1
            row += 1  'leaves a blank row in between parameters and trace

            ' Keeps the labels in view while scrolling sideways through many curves.
            grdDataGrid.Columns(0).Frozen = True

            column += 1
            ' row is now 20, the heading row; freezing a row also freezes every row above it, so
            ' labels, parameters and the Volts/Amps/Watts heading stay on screen while the points
            ' scroll.
            grdDataGrid.Rows(row).DefaultCellStyle.Alignment() = DataGridViewContentAlignment.MiddleCenter
            grdDataGrid.Rows(row).DefaultCellStyle.Font = FontBold
            grdDataGrid.Rows(row).Frozen = True

            For Each crv As IVCurve In Me.Curves
                ' Each curve's three data columns get the same layout: volts, amps, then watts
                ' with one decimal.
                grdDataGrid.Columns(column).ReadOnly = True
                grdDataGrid.Columns(column).SortMode = DataGridViewColumnSortMode.NotSortable
                grdDataGrid.Columns(column).DefaultCellStyle.Format = FORMAT_VOLTS
                grdDataGrid.Columns(column).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                grdDataGrid.Columns(column + 1).ReadOnly = True
                grdDataGrid.Columns(column + 1).SortMode = DataGridViewColumnSortMode.NotSortable
                grdDataGrid.Columns(column + 1).DefaultCellStyle.Format = FORMAT_AMPS
                grdDataGrid.Columns(column + 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                grdDataGrid.Columns(column + 2).ReadOnly = True
                grdDataGrid.Columns(column + 2).SortMode = DataGridViewColumnSortMode.NotSortable
                grdDataGrid.Columns(column + 2).DefaultCellStyle.Format = "#,##0.0"
                grdDataGrid.Columns(column + 2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Only spacer columns between curves exist; the last curve has none.
                If (column + 3) < grdDataGrid.ColumnCount Then
                    grdDataGrid.Columns(column + 3).HeaderText = " "
                    grdDataGrid.Columns(column + 3).SortMode = DataGridViewColumnSortMode.NotSortable
                End If
                ' Rows restart at 0 for each curve so its values line up with the labels in column
                ' 0.
                row = 0
                grdDataGrid.Rows(row).Cells(column).Value = crv.Name
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.CurveID
                ' Per-cell Style.Format overrides the column's volts format for the parameter
                ' rows.
                grdDataGrid.Rows(row).Cells(column).Style.Format = "#####0"
                row += 1
                ' Date and time are stored as preformatted strings, so the column's numeric format
                ' has no effect on them.
                grdDataGrid.Rows(row).Cells(column).Value = Format(crv.Date_Time.Date, "MM/dd/yyyy")
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = Format(crv.Date_Time, "HH:mm:ss")
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Site
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Subsys
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.ModuleID
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Misc
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Category
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Voc
                grdDataGrid.Rows(row).Cells(column).Style.Format = FORMAT_VOLTS
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Isc
                grdDataGrid.Rows(row).Cells(column).Style.Format = FORMAT_AMPS
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.FillFactor
                grdDataGrid.Rows(row).Cells(column).Style.Format = "##0.0"
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.PeakPower
                grdDataGrid.Rows(row).Cells(column).Style.Format = "#,##0.0"
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Vpeak
                grdDataGrid.Rows(row).Cells(column).Style.Format = FORMAT_VOLTS
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Ipeak
                grdDataGrid.Rows(row).Cells(column).Style.Format = FORMAT_AMPS
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Irrad1
                grdDataGrid.Rows(row).Cells(column).Style.Format = "#,##0"
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Irrad2
                grdDataGrid.Rows(row).Cells(column).Style.Format = "#,##0"
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Temp1
                grdDataGrid.Rows(row).Cells(column).Style.Format = "#0.0"
                row += 1
                grdDataGrid.Rows(row).Cells(column).Value = crv.Temp2
                grdDataGrid.Rows(row).Cells(column).Style.Format = "#0.0"
                row += 1
                row += 1  'leave a blank row between parameters and trace

                grdDataGrid.Rows(row).Cells(column).Value = "Volts"
                grdDataGrid.Rows(row).Cells(column + 1).Value = "Amps"
                grdDataGrid.Rows(row).Cells(column + 2).Value = "Watts"
                row += 1
                ' Point rows start at row 21; a curve with fewer points than MaxPoints stops early
                ' and leaves the rest blank.
                Dim pairs As List(Of CurveTracer.IVpair) = crv.Points
                For Each pair As CurveTracer.IVpair In pairs
                    grdDataGrid.Rows(row).Cells(column).Value = pair.Volts
                    grdDataGrid.Rows(row).Cells(column + 1).Value = pair.Amps
                    ' Watts are computed here, not read from the curve; 30.5 V and 8.2 A give
                    ' about 250.1, shown as "250.1" under "#,##0.0".
                    grdDataGrid.Rows(row).Cells(column + 2).Value = pair.Volts * pair.Amps
                    ' A point is bold only when both its volts and amps equal the stored peak
                    ' values exactly; if no point matches exactly, no row is bolded.
                    If (pair.Volts = crv.Vpeak And pair.Amps = crv.Ipeak) Then
                        grdDataGrid.Rows(row).Cells(column).Style.Font = FontBold
                        grdDataGrid.Rows(row).Cells(column + 1).Style.Font = FontBold
                        grdDataGrid.Rows(row).Cells(column + 2).Style.Font = FontBold
                    End If
                    If (column + 3) < grdDataGrid.ColumnCount Then
                        grdDataGrid.Rows(row).Cells(column + 3).Value = ""
                    End If
                    row += 1
                Next pair
                ReadingsCount += 1
                ' Steps past this curve's three columns and its spacer.
                column += 4
            Next crv
        Finally
            Cursor.Current = Cursors.Default
        End Try
        ' Grid-wide settings come last because the SelectionMode change depends on the NotSortable
        ' columns set above.
        FormatDataGrid()
    End Sub

    Private Sub UpdateForm()
        ShowHideParameters(Me.ShowParameters)
    End Sub

    ''' <summary>
    ''' Toggles rows 2 to 18 (Date through Temp 2), so Name and Curve ID stay visible. Math.Min
    ''' keeps the loop inside a short or empty grid: with RowCount 0 the range is 2 To -1 and
    ''' nothing runs.
    ''' </summary>
    Private Sub ShowHideParameters(ByVal show As Boolean)
        Dim r As Integer
        For r = 2 To Math.Min(18, grdDataGrid.RowCount - 1)
            grdDataGrid.Rows(r).Visible = show
        Next r
        If grdDataGrid.ColumnCount > 0 Then
            ' Column 0 is resized because hiding rows can change the widest visible label.
            grdDataGrid.AutoResizeColumn(0)
        End If
        ' Checked raises CheckedChanged only when its value differs, so the round trip through the
        ' ShowParameters property ends after one pass.
        Me.chkShowParameters.Checked = show
    End Sub

    Private Sub FormatDataGrid()
        grdDataGrid.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(255, 245, 250, 255)
        ' Clicking a header selects the whole column, so one curve's values can be copied at once.
        grdDataGrid.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
        grdDataGrid.RowHeadersVisible = False
        grdDataGrid.ShowEditingIcon = False
        grdDataGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grdDataGrid.ColumnHeadersVisible = True
        grdDataGrid.IsDoubleBuffered = False
        grdDataGrid.AllowUserToAddRows = False
        grdDataGrid.AllowUserToDeleteRows = False
        grdDataGrid.AllowUserToResizeRows = False
        grdDataGrid.ReadOnly = True
        ' Copied cells reach the clipboard without the header row.
        grdDataGrid.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
    End Sub

    Private Sub CopySelectedCells()
        grdDataGrid.CopyCells()
    End Sub

    Private Sub SelectAllCells()
        grdDataGrid.SelectAll()
    End Sub

    Private Sub UpdateContrastMode()
        Dim contrast As Boolean = Me.IsHighContrastMode
        Me.ControlHelper.UpdateContrastMode(Me, contrast)
    End Sub
#End Region  'Private Methods

#Region "Event Handlers"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub butCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCopy.Click
        CopySelectedCells()
    End Sub

    Private Sub butSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectAll.Click
        SelectAllCells()
    End Sub

    ''' <summary>
    ''' Runs on user clicks and also when ShowHideParameters sets Checked from code.
    ''' </summary>
    Private Sub chkShowParameters_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowParameters.CheckedChanged
        Me.ShowParameters = Me.chkShowParameters.Checked
    End Sub

    Private Sub ViewDataPointsDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sizes every column to its content when the form loads, after the constructor has filled
        ' the grid.
        grdDataGrid.AutoResizeColumns()
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\data_points.htm")
    End Sub

#End Region 'Event Handlers
End Class

''' <summary>
''' Implementing ISerializable means the one field is written and read only under the explicit key
''' used below.
''' </summary>
<Serializable()> _
Public Class ViewDataPointsProperties
    Implements System.Runtime.Serialization.ISerializable

    Public Const DEFAULT_SHOW_PARAMETERS As Boolean = True

    Private m_ShowParameters As Boolean
    Public Property ShowParameters() As Boolean
        Get
            Return m_ShowParameters
        End Get
        Set(ByVal value As Boolean)
            m_ShowParameters = value
        End Set
    End Property


#Region "Constructors"
    Public Sub New()
        Me.ShowParameters = DEFAULT_SHOW_PARAMETERS
    End Sub

    ''' <summary>
    ''' Calls MyBase.New rather than Me.New, so a Nothing argument leaves ShowParameters False, not
    ''' DEFAULT_SHOW_PARAMETERS.
    ''' </summary>
    Public Sub New(ByVal properties As ViewDataPointsProperties)
        MyBase.New()
        If Not properties Is Nothing Then
            Me.ShowParameters = properties.ShowParameters
        End If
    End Sub
#End Region 'Constructors

#Region "Serialization"
    ''' <summary>
    ''' The key "ShowParameters" must match the one read in the deserializing constructor; renaming
    ''' either makes stored data unreadable.
    ''' </summary>
    Private Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("ShowParameters", m_ShowParameters)
    End Sub

    ''' <summary>
    ''' Used by the formatter during deserialization; GetBoolean throws if the stored data lacks the
    ''' key.
    ''' </summary>
    Private Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        Me.ShowParameters = info.GetBoolean("ShowParameters")
    End Sub
#End Region 'Serialization
End Class
