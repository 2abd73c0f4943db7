' Edits the pyranometer list held in a PyranometerSettings object through a grid, and lets the
' user assign entries to two irradiance inputs through two combo boxes. On load the grid binds
' directly to PyraSettings.Pyranometers. Both combos bind to m_comboList, a separate list holding
' a "none" placeholder followed by the settings' pyranometers. ResetComboList must run after every
' add or remove so that this list matches the settings. Combo selections are written back into
' PyranometerInputs(0) and (1) only once loading has finished. The curve controller's
' IrradsTempsChanged event fills the reading text boxes until the form closes and releases the
' controller.
Imports CurveTracer.CurveTracerData
Imports System.Windows.Forms

Public Class PyranometerSetupForm
    Implements IHighContrastMode
    Private m_PyranometerSettings As PyranometerSettings
    Private m_Irrad1Valid As Boolean = True
    Private m_Irrad2Valid As Boolean = True
    ''' <summary>
    ''' Starts True so that SelectedIndexChanged events raised while Load binds and preselects the
    ''' combos do not write back into the inputs. Load clears it at the end, even when an exception
    ''' was caught.
    ''' </summary>
    Private m_Initializing As Boolean = True 'flag when initializing the Combo box because of event generation
    Private m_IsHighContrastMode As Boolean = False
    Private m_ControlHelper As New ControlHelper
    Private WithEvents m_CurveController As IV_CurveController
    ''' <summary>
    ''' Shared by both combo BindingSources. After ResetComboList, index 0 is a placeholder
    ''' Pyranometer with IsNone set, and the real entries follow in settings order.
    ''' </summary>
    Private m_comboList As New List(Of Pyranometer)
    Private Const TIME_FORMAT As String = "HH:mm:ss"

    ''' <summary>
    ''' Only runs designer setup. Callers go through the public overload, which chains here first.
    ''' </summary>
    Private Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Properties"
    Public ReadOnly Property PyraSettings() As PyranometerSettings
        Get
            Return m_PyranometerSettings
        End Get
    End Property

    ''' <summary>
    ''' Reads the grid's currency manager, whose Position is -1 when no row is current, so an empty
    ''' grid yields Nothing.
    ''' </summary>
    Public Property CurrentGridSelection() As Pyranometer
        Get

            'Retrieve the binding currency Manager
            Dim _bindingCurrency As BindingManagerBase = Me.grdPyra.BindingContext(Me.grdPyra.DataSource)
            If _bindingCurrency.Position < 0 Then Return Nothing
            Return _bindingCurrency.Current

        End Get
        Set(ByVal Value As Pyranometer)

            'Retrieve the binding currency Manager
            Dim _bindingCurrency As BindingManagerBase = Me.grdPyra.BindingContext(Me.grdPyra.DataSource)
            'Compare
            _bindingCurrency.Position = PyraSettings.Pyranometers.IndexOf(Value)

        End Set
    End Property

    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal Value As Boolean)
            ' Control colors are recomputed only when the value actually changes.
            If m_IsHighContrastMode <> Value Then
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
#End Region

    ''' <summary>
    ''' Both arguments are kept in fields for the life of the form. m_CurveController is declared
    ''' WithEvents, so this assignment also hooks IrradsTempsChanged.
    ''' </summary>
    Public Sub New(ByRef CurveController As IV_CurveController, ByRef pyraSettings As PyranometerSettings)
        Me.New()
        'Called When creating a new setup
        Me.m_PyranometerSettings = pyraSettings
        Me.m_CurveController = CurveController
    End Sub


    Public Sub FormatGrid()
        'Set Cell alignments
        grdPyra.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        'Alternate back colors
        grdPyra.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(255, 245, 250, 255)
        grdPyra.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        grdPyra.SelectionMode = DataGridViewSelectionMode.CellSelect
        grdPyra.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        grdPyra.RowHeadersVisible = True
        grdPyra.ShowEditingIcon = False
        grdPyra.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        grdPyra.AllowUserToAddRows = False
        grdPyra.AllowUserToDeleteRows = False
        grdPyra.AllowUserToResizeRows = False
        grdPyra.AllowUserToOrderColumns = True
        ' With auto-generation off, only the columns added below appear, whatever properties
        ' Pyranometer exposes.
        grdPyra.AutoGenerateColumns = False

        Dim _ColID As New DataGridViewTextBoxColumn
        With _ColID
            .Name = "ID"
            .DataPropertyName = "ID"
            .HeaderText = "ID"
            .ReadOnly = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        Dim _ColName As New DataGridViewTextBoxColumn
        With _ColName
            .Name = "Name"
            .DataPropertyName = "Name"
            .DefaultCellStyle.NullValue = ""
            .HeaderText = "Name"
            .ReadOnly = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        End With

        Dim _ColSerialNum As New DataGridViewTextBoxColumn
        With _ColSerialNum
            .Name = "SerialNumber"
            .DataPropertyName = "SerialNumber"
            .DefaultCellStyle.NullValue = ""
            .HeaderText = "SN #"
            .ReadOnly = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With


        Dim _ColVo As New DataGridViewTextBoxColumn
        With _ColVo
            .Name = "Vo"
            .DataPropertyName = "Vo"
            .HeaderText = "Vo (V)"
            .ReadOnly = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        Dim _ColAlpha As New DataGridViewTextBoxColumn
        With _ColAlpha
            .Name = "Alpha"
            .DataPropertyName = "Alpha"
            .HeaderText = "Alpha (1/C)"
            .ReadOnly = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With


        Dim _ColTempRef As New DataGridViewTextBoxColumn
        With _ColTempRef
            .Name = "To"
            ' The "To" column is bound to the Tref property, not to a property named To.
            .DataPropertyName = "Tref"
            .HeaderText = "To (C)"
            .ReadOnly = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        Dim _ColEo As New DataGridViewTextBoxColumn
        With _ColEo
            .Name = "Eo"
            .DataPropertyName = "Eo"
            .HeaderText = "Eo"
            .ReadOnly = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With


        Dim _ColTempSource As New DataGridViewComboBoxColumn
        With _ColTempSource
            .Name = "TemperatureSource"
            .DataPropertyName = "TemperatureSource"
            .HeaderText = "Temp Source"
            .ReadOnly = False
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .DataPropertyName = "TemperatureSource"
            .Items.Clear()
            ' The cell choices are every value of the TEMP_SOURCE enum, so the bound
            ' TemperatureSource value must be one of them to display.
            For Each _TempSource As PyranometerInput.TEMP_SOURCE In System.Enum.GetValues(GetType(PyranometerInput.TEMP_SOURCE))
                .Items.Add(_TempSource)
            Next
        End With


        'Add columns to ui grid
        grdPyra.Columns.Clear()
        ' The add order sets the initial column order. Users can still drag columns afterwards
        ' because AllowUserToOrderColumns is True.
        grdPyra.Columns.Add(_ColName)
        grdPyra.Columns.Add(_ColSerialNum)
        grdPyra.Columns.Add(_ColEo)
        grdPyra.Columns.Add(_ColVo)
        grdPyra.Columns.Add(_ColTempRef)
        grdPyra.Columns.Add(_ColAlpha)
        grdPyra.Columns.Add(_ColTempSource)

    End Sub

    ''' <summary>
    ''' The confirmation defaults to No (Button2). A combo showing the doomed entry is first
    ''' switched to m_comboList(0), the placeholder. Once loading is done, that switch fires
    ''' SelectedIndexChanged and writes the placeholder into the matching input before the entry is
    ''' removed and the combo list is rebuilt.
    ''' </summary>
    Private Sub DeletePyranometer(ByVal pyra As Pyranometer)
        If MessageBox.Show("WARNING: Do you want to permanently delete this Pyranometer setup?", "Delete Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            If pyra Is cmbIrrad1.SelectedItem Then
                cmbIrrad1.SelectedItem = m_comboList(0)
            End If
            If pyra Is cmbIrrad2.SelectedItem Then
                cmbIrrad2.SelectedItem = m_comboList(0)
            End If
            PyraSettings.Pyranometers.Remove(pyra)
            ResetComboList()
        End If
    End Sub

    Private Sub UpdateContrastMode()
        Me.ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        m_CurveController = Nothing
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' The list is refilled in place rather than replaced, so both BindingSources keep pointing at
    ''' the same object. A new placeholder is created on each call.
    ''' </summary>
    Private Sub ResetComboList()
        m_comboList.Clear()
        Dim _None As New Pyranometer
        _None.IsNone = True
        m_comboList.Add(_None)
        m_comboList.AddRange(PyraSettings.Pyranometers)
    End Sub

    Private Sub PyranometerSetupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Steps run in order: bind the grid and define its columns, build m_comboList, bind both
        ' combos to it, then preselect each combo from the matching input's Pyranometer.
        m_Initializing = True
        Try
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.WindowState = FormWindowState.Normal

            'Set grid datasource
            grdPyra.DataSource = PyraSettings.Pyranometers
            FormatGrid()

            ResetComboList()
            Dim _cmbIrrad1Source As New BindingSource()
            _cmbIrrad1Source.DataSource = m_comboList
            cmbIrrad1.DataSource = _cmbIrrad1Source

            Dim _cmbIrrad2Source As New BindingSource()
            _cmbIrrad2Source.DataSource = m_comboList
            cmbIrrad2.DataSource = _cmbIrrad2Source

            cmbIrrad1.DisplayMember = "Name"
            cmbIrrad2.DisplayMember = "Name"

            cmbIrrad1.SelectedItem = PyraSettings.PyranometerInputs(0).Pyranometer
            cmbIrrad2.SelectedItem = PyraSettings.PyranometerInputs(1).Pyranometer

            ' The reading boxes stay blank until the first IrradsTempsChanged event arrives.
            txtIrrad1.Text = ""
            txtIrrad2.Text = ""
            txtTemp1.Text = ""
            txtTemp2.Text = ""

            ' Starts the periodic reads that raise IrradsTempsChanged, which this form handles
            ' below.
            m_CurveController.EnableAutoReadIrradAndTemp()

        Catch ex As Exception
            Dim _Handler As New ExceptionHandler
            ' A failure anywhere in loading is logged and shown to the user, and the form still
            ' opens.
            Dim _Resp As DialogResult = ExceptionHandler.LogExceptionWithUserResponse(ex)
        End Try
        m_Initializing = False
    End Sub

    Private Sub butNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNew.Click
        ' The new entry appears in the grid through the bound Pyranometers list and is offered to
        ' the combos after ResetComboList. The grid's current row then moves to it.
        Dim _NewPyra As New Pyranometer
        PyraSettings.Pyranometers.Add(_NewPyra)
        ResetComboList()
        Me.CurrentGridSelection = _NewPyra
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    Private Sub butRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemove.Click
        ' Removal acts on the grid's current row, not on a combo selection. Nothing happens when
        ' no row is current.
        Dim _Selected As Pyranometer = CurrentGridSelection
        If _Selected IsNot Nothing Then
            DeletePyranometer(_Selected)
        End If
    End Sub

    ''' <summary>
    ''' m_comboList is a plain List, which raises no change notifications. The refresh on opening
    ''' lets entries added or removed since binding show up in the drop-down.
    ''' </summary>
    Private Sub cmbIrrad1_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cmbIrrad1.DropDown
        'Force a refresh of the Combobox
        CType(cmbIrrad1.DataSource, BindingSource).CurrencyManager.Refresh()
    End Sub

    Private Sub cmbIrrad2_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cmbIrrad2.DropDown
        'Force a refresh of the Combobox
        CType(cmbIrrad2.DataSource, BindingSource).CurrencyManager.Refresh()
    End Sub

    Private Sub cmbIrrad1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIrrad1.SelectedIndexChanged
        If Not m_Initializing Then
            ' Stores whatever is selected in input 0, including the IsNone placeholder.
            PyraSettings.PyranometerInputs(0).Pyranometer = cmbIrrad1.SelectedItem
        End If
    End Sub

    Private Sub cmbIrrad2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIrrad2.SelectedIndexChanged
        If Not m_Initializing Then
            PyraSettings.PyranometerInputs(1).Pyranometer = cmbIrrad2.SelectedItem
        End If
    End Sub

    ''' <summary>
    ''' Index 0 and index 1 of the reading arrays correspond to the two inputs. Handled is set in
    ''' Finally, so it is set on every path, including the early exit for a disposed form and any
    ''' swallowed exception.
    ''' </summary>
    Private Sub m_CurveController_IrradsTempsChanged(ByVal sender As Object, ByRef e As IV_CurveController.IrradsTempsChangedEventsArgs) Handles m_CurveController.IrradsTempsChanged
        Try
            'Exit if disposed
            If IsDisposed Then Exit Sub

            If e.Ex Is Nothing Then
                lblOffline.Visible = False
                txtIrrad1.Text = e.Irradiances(0).ToString
                txtIrrad2.Text = e.Irradiances(1).ToString
                txtTemp1.Text = e.Temperatures(0).ToString
                txtTemp2.Text = e.Temperatures(1).ToString
            Else
                ' The match is on the exact type, so a subclass of TracerCOM_Exception does not
                ' take the offline branch. Any other error leaves the previous readings on screen.
                If e.Ex.GetType Is GetType(CurveTracer.TracerCOM_Exception) Then
                    'we are not connected to tracer

                    txtIrrad1.Text = ""
                    txtIrrad2.Text = ""
                    txtTemp1.Text = ""
                    txtTemp2.Text = ""
                    lblOffline.Visible = True
                Else
                    Dim _i As Integer = 1 'caught in exception handler in IV_CurveController class
                End If
            End If


            ' The time stamp refreshes after successes and failures alike, so it shows when the
            ' last event arrived.
            txtTime.Text = Format(Now, TIME_FORMAT)

        Catch ex As Exception
        Finally
            e.Handled = True
        End Try
    End Sub

    Private Sub grdPyra_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPyra.KeyDown
        'Make sure the enter key ends the edit
        If e.KeyCode = Keys.Enter Then
            ' Pressing Enter commits the cell edit to the bound Pyranometer straight away.
            grdPyra.EndEdit()
        End If
    End Sub

    Private Sub butHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butHelp.Click
        ' The topic path is given relative to the help content.
        IvpcHelp.OpenHelpTopic(Me, "html\working_pyra.htm")
    End Sub


End Class
