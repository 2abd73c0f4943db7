''' <summary>
''' Edits the display settings of a MultiPlot preview through data binding. On Load, each option
''' control is bound to a property of plotPreview. The legend combo is bound to LegendSourceName,
''' whose setter passes the choice to the preview through UpdateLegends.
''' InitializeLegendSelectionComboBox fills the legend choices from a grid's columns, and
''' PreviewPlot exposes the edited plot to the caller. One preview control is moved into whichever
''' tab is selected, and a timer commits pending edits to it.
''' </summary>
Public Class ViewOptionsDialog

    ''' <summary>
    ''' Pairs a column's header text, which the combo shows, with its column name, which the combo
    ''' returns as SelectedValue; the combo finds them through the Display and Value property names
    ''' set in InitializeLegendSelectionComboBox.
    ''' </summary>
    Private Structure DisplayValueType
        Private m_Display As String
        Public m_Value As String

        Public Property Display() As String
            Get
                Return m_Display
            End Get
            Set(ByVal Value As String)
                m_Display = Value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return m_Value
            End Get
            Set(ByVal Value As String)
                m_Value = Value
            End Set
        End Property

    End Structure

    Dim m_LegendList As New List(Of DisplayValueType)
    Private m_LegendSourceName As String = ""

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MoreInitializing()

    End Sub

    Public ReadOnly Property PreviewPlot() As MultiPlot
        Get
            Return plotPreview
        End Get
    End Property

    Public Property LegendSourceName() As String
        Get
            Return m_LegendSourceName
        End Get
        Set(ByVal Value As String)
            m_LegendSourceName = Value
            ' Every assignment, including those made by the combo binding, redraws the preview's
            ' legends from the chosen column name.
            plotPreview.UpdateLegends(m_LegendSourceName)

        End Set
    End Property

    Private Sub MoreInitializing()
    End Sub

    Public Sub InitializeLegendSelectionComboBox(ByVal grid As IvpcDataGrid)
        m_LegendList.Clear()
        Dim col As DataGridViewColumn
        Dim Legend As DisplayValueType
        Try
            For Each col In grid.Columns
                ' Leaves the grid's selection column out, so it never appears as a legend source.
                If col.Index <> grid.SelectionColumnIndex Then
                    Legend = New DisplayValueType
                    Legend.Value = col.Name
                    Legend.Display = col.HeaderText
                    m_LegendList.Add(Legend)
                End If
            Next
            ' A copy of the list is bound, so a later Clear of m_LegendList does not change the
            ' combo's items.
            cmbLegendSource.DataSource = New List(Of DisplayValueType)(m_LegendList)
            cmbLegendSource.DisplayMember = "Display"
            cmbLegendSource.ValueMember = "Value"
            ' If the grid has no eligible columns, setting index 0 throws, the Catch below takes
            ' the exception, and the combo is left with no selection.
            cmbLegendSource.SelectedIndex = 0

        Catch ex As Exception
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' A control has only one parent, so adding plotPreview to the new tab takes it out of the
        ' old one; the single preview follows the visible tab.
        TabControl1.SelectedTab.Controls.Add(Me.plotPreview)
    End Sub

    Private Sub ViewOptionsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTitle.DataBindings.Add("Text", plotPreview, "Title")
        ' OnPropertyChanged writes each change to the plot at once, so the preview updates while
        ' the user edits; the title binding above uses the default mode and commits on validation.
        pmcPlotMode.DataBindings.Add("PlotModeSelection", plotPreview, "PlotMode", False, DataSourceUpdateMode.OnPropertyChanged)
        chkMarkers.DataBindings.Add("Checked", plotPreview, "UseMarkers", False, DataSourceUpdateMode.OnPropertyChanged)
        nudMarkerInterval.DataBindings.Add("Value", plotPreview, "MarkerInterval", False, DataSourceUpdateMode.OnPropertyChanged)
        chkLinePatterns.DataBindings.Add("Checked", plotPreview, "UseLinePatterns", False, DataSourceUpdateMode.OnPropertyChanged)
        nudLineWidth.DataBindings.Add("Value", plotPreview, "LineWidth", False, DataSourceUpdateMode.OnPropertyChanged)
        chkShowLegend.DataBindings.Add("Checked", plotPreview, "ShowLegend", False, DataSourceUpdateMode.OnPropertyChanged)
        ' Binds to this form's own LegendSourceName, so each new selection runs that setter and
        ' its UpdateLegends call.
        cmbLegendSource.DataBindings.Add("SelectedValue", Me, "LegendSourceName", False, DataSourceUpdateMode.OnPropertyChanged)
        ' make sure active tab contains the viewport
        TabControl1.SelectedTab.Controls.Add(Me.plotPreview)
    End Sub

    Private Sub tmrAutoEnter_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAutoEnter.Tick
        ' Pushes pending edits in the plotPreview bindings, such as a half-typed title, into the
        ' plot without the user leaving the control.
        Me.BindingContext(plotPreview).EndCurrentEdit()
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\plot_options.htm")

    End Sub
End Class
