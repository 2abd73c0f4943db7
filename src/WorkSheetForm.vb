' Hosts one worksheet window over an IvDataDocument: a tab control whose first page is a data-list
' grid, with further pages for single-curve, new-curve and multi-curve views opened from that
' grid. Each menu handler reads m_State and casts tabSheet.SelectedTab to match it.
' tabSheet_TabIndexChanged recomputes that state from the selected page's exact type, so State
' must agree with the selected page before those handlers run. Tabs are created through the
' Add*Tab functions, which wire their events, and are torn down through RemoveTab or the tabs' own
' Closed and IsClosing events. SaveAs writes a view descriptor for each open curve or multi-curve
' tab, and OnLoad rebuilds those tabs from the descriptors. Printing runs BeginPrint, then
' PrintPage once per page, then EndPrint, and the three share m_PrintingState.
Imports System.IO

Public Class WorkSheetForm
    Implements IHighContrastMode


#Region " Events "
    ''' <summary>
    ''' Raised from the Finally of tabSheet_TabIndexChanged on every selection change, carrying the
    ''' recomputed state, including None when the selected tab could not be read.
    ''' </summary>
    Public Event TabChanged(ByVal sender As Object, ByVal state As WorksheetState)
    ''' <summary>
    ''' Relays the auto-curve form's StatusChanged event with this worksheet as sender, so listeners
    ''' need not hold the AutoCurveSetupForm themselves.
    ''' </summary>
    Public Event AutoCurveStatusChanged(ByVal sender As Object, ByVal e As AutoCurveSetupForm.AutoCurveStatus)
#End Region


#Region " Private array definition, declarations and enumerations "
    Private DATA_LIST_TAB_PAGE_INDEX As Integer = 0

    Private Const DATALIST_TAB_TYPE As String = "DatalistTab"
    Private Const CURVE_TAB_TYPE As String = "CurveTab"
    Private Const MULTICURVE_TAB_TYPE As String = "MultiCurveTab"
#End Region


#Region " Private members (Inclueding menu and color stuff at this level "
    ''' <summary>
    ''' The document behind every tab; set once in the constructor, which refuses Nothing, and
    ''' disposed in OnClosing.
    ''' </summary>
    Dim m_DataDocument As IvDataDocument
    ''' <summary>
    ''' Supplied from outside through CurveController; TakeNewCurve requires it, and
    ''' OpenAutoFillSetup falls back to fixed amp labels without it.
    ''' </summary>
    Dim m_CurveController As IV_CurveController

    Dim m_bInitFlag As Boolean = True
    ''' <summary>
    ''' Explicit dirty flag; the Dirty getter ORs it with the flags of the tabs, the auto
    ''' configuration and the document.
    ''' </summary>
    Private m_Dirty As Boolean = False

    Private m_FileName As String = ""

#End Region


#Region " Print-related member Variables "
    ''' <summary>
    ''' Kind of the selected tab; starts as DataList because the data-list page is the first tab and
    ''' OnLoad selects index 0.
    ''' </summary>
    Private m_State As WorksheetState = WorksheetState.DataList

    ''' <summary>
    ''' The grid inside the data-list tab, captured in MoreInitializing; declared WithEvents so a
    ''' double-click on a row opens that curve.
    ''' </summary>
    Private WithEvents m_DataList As CurveListControl

    Private m_AutoFillSettings As AutoFillSettingsForm
    ''' <summary>
    ''' Running number handed to each new-curve control and used as the auto-fill counter; kept
    ''' non-negative by NewCurveCount and copied back from the control when a new-curve tab closes.
    ''' </summary>
    Private m_NewCurveCount As Integer = 0
    ''' <summary>
    ''' Context menu attached to the data grid; UpdateEditContextMenu rebuilds its items each time
    ''' it opens.
    ''' </summary>
    Friend WithEvents m_cmsEditContextMenu As ContextMenuStrip
    ''' <summary>
    ''' Control of the most recent new-curve tab created by TakeNewCurve.
    ''' </summary>
    Private WithEvents m_NewCurveUserControl As NewCurveViewControl
    ''' <summary>
    ''' Created lazily by OpenAutoCurves and reset to Nothing when that form closes, so
    ''' IsAutoCurvesActive tracks whether it is open.
    ''' </summary>
    Private WithEvents m_AutoForm As AutoCurveSetupForm = Nothing
    Private m_IsHighContrastMode As Boolean = False
#End Region


#Region " Public Properties "
    ''' <summary>
    ''' Applies contrast colours to this form's controls whenever IsHighContrastMode is assigned.
    ''' </summary>
    Private m_ControlHelper As New ControlHelper
    ''' <summary>
    ''' Structure shared by BeginPrint, PrintPage and EndPrint; because it is a value type, its
    ''' fields are written in place on this field.
    ''' </summary>
    Private m_PrintingState As PrintPageState


    Public ReadOnly Property DataDocument() As IvDataDocument
        Get
            Return m_DataDocument
        End Get
    End Property

    Public ReadOnly Property State() As WorksheetState
        Get
            Return m_State
        End Get
    End Property
    Public Property CurveController() As IV_CurveController
        Get
            Return m_CurveController
        End Get
        Set(ByVal Value As IV_CurveController)
            m_CurveController = Value
        End Set
    End Property


    ''' <summary>
    ''' Read from the document rather than from m_FileName, so it reflects the name the document
    ''' itself last took.
    ''' </summary>
    Public ReadOnly Property Filename() As String
        Get
            Return DataDocument.FileName
        End Get
    End Property

    ''' <summary>
    ''' Nothing when the form is not an MDI child of a MainForm; Tracer, Normalization and the menu
    ''' rules in CurveMenuDropDown all go through it.
    ''' </summary>
    Public ReadOnly Property MyParent() As MainForm
        Get
            Return CType(MdiParent, MainForm)
        End Get
    End Property

    Public ReadOnly Property DataList() As CurveListControl
        Get
            Return m_DataList
        End Get
    End Property

    ''' <summary>
    ''' Negative assignments clamp to zero, so setting -3 leaves the count at 0.
    ''' </summary>
    Public Property NewCurveCount() As Integer
        Get
            Return m_NewCurveCount
        End Get
        Set(ByVal Value As Integer)
            If Value >= 0 Then
                m_NewCurveCount = Value
            Else
                m_NewCurveCount = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tracer and Normalization come from the MDI parent rather than from this worksheet.
    ''' </summary>
    Public ReadOnly Property Tracer() As CurveTracer
        Get
            Return MyParent.Tracer
        End Get
    End Property

    Public ReadOnly Property Normalization() As Normalization
        Get
            Return MyParent.Normalization
        End Get
    End Property
    ''' <summary>
    ''' Worksheet settings are held by the document; Dirty also reads the AutoConfiguration flag
    ''' kept among them.
    ''' </summary>
    Public ReadOnly Property Properties() As WorksheetProperties
        Get
            Return DataDocument.Properties
        End Get
    End Property

    ''' <summary>
    ''' True while any NewCurveTab page is present, whatever its acquisition state.
    ''' </summary>
    Public ReadOnly Property IsNewCurveActive() As Boolean
        Get
            Return Not GetNewCurveTab() Is Nothing
        End Get
    End Property
    ''' <summary>
    ''' Active means the auto-curve form exists; Enabled additionally asks that form whether auto
    ''' curves are switched on, and is False when there is no form.
    ''' </summary>
    Public ReadOnly Property IsAutoCurvesActive() As Boolean
        Get
            Return Not AutoForm Is Nothing
        End Get
    End Property
    Public ReadOnly Property IsAutoCurvesEnabled() As Boolean
        Get
            Dim retVal As Boolean = False
            If Not AutoForm Is Nothing Then
                retVal = AutoForm.AutoCurveEnabled
            End If
            Return retVal
        End Get
    End Property

    ''' <summary>
    ''' Setting the flag immediately reapplies colours through the ControlHelper; new tabs and
    ''' dialogs read it when they are created.
    ''' </summary>
    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal value As Boolean)
            m_IsHighContrastMode = value
            UpdateContrastMode()
        End Set
    End Property
    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

    Public ReadOnly Property AutoForm() As AutoCurveSetupForm
        Get
            Return m_AutoForm
        End Get
    End Property

    ''' <summary>
    ''' Getter: m_Dirty short-circuits to True; otherwise the result ORs the flags of data-list,
    ''' curve and multi-curve tabs with the auto configuration and the document. Tab types are
    ''' compared exactly, so a NewCurveTab page matches none of the three branches. Setter: True
    ''' only sets m_Dirty; False also clears each of those child flags, which is how SaveAs and
    ''' OnLoad reset the whole worksheet.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            If m_Dirty Then
                Return True
            End If
            Dim isDirty As Boolean = False
            Dim tabPage As TabPage
            For Each tabPage In tabSheet.TabPages
                If tabPage.GetType() Is GetType(MultiCurveTab) Then isDirty = isDirty Or (CType(tabPage, MultiCurveTab)).Dirty
                If tabPage.GetType() Is GetType(CurveTab) Then isDirty = isDirty Or (CType(tabPage, CurveTab)).Dirty
                If tabPage.GetType() Is GetType(DataListTab) Then isDirty = isDirty Or (CType(tabPage, DataListTab)).Dirty
            Next
            isDirty = isDirty Or Properties.AutoConfiguration.Dirty
            isDirty = isDirty Or DataDocument.Dirty
            Return isDirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value
            If Not Value Then
                Dim tabPage As TabPage
                For Each tabPage In tabSheet.TabPages
                    If tabPage.GetType() Is GetType(MultiCurveTab) Then CType(tabPage, MultiCurveTab).Dirty = False
                    If tabPage.GetType() Is GetType(CurveTab) Then CType(tabPage, CurveTab).Dirty = False
                    If tabPage.GetType() Is GetType(DataListTab) Then CType(tabPage, DataListTab).Dirty = False
                Next
                DataDocument.Dirty = False
                Properties.AutoConfiguration.Dirty = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored on the parent MainForm, so one worksheet's Copy can be pasted into another worksheet
    ''' under the same parent.
    ''' </summary>
    Private Property InternalClipBoardObject() As Object
        Get
            Return CType(ParentForm, MainForm).InternalClipBoardObject
        End Get
        Set(ByVal Value As Object)
            CType(ParentForm, MainForm).InternalClipBoardObject = Value
        End Set
    End Property
#End Region


#Region " Public Methods "
    ''' <summary>
    ''' Order matters: InitializeComponent creates tabSheet, MoreInitializing then adds the
    ''' data-list page and sets m_DataList, and only after that can DataList receive the document
    ''' and its saved list view properties.
    ''' </summary>
    Public Sub New(ByVal dataDoc As IvDataDocument)
        MyBase.New()

        If dataDoc Is Nothing Then
            Throw New System.Exception("IV Data document cannot be nothing")
        End If

        InitializeComponent()
        m_DataDocument = dataDoc

        MoreInitializing()

        DataList.DataDocument = Me.DataDocument
        DataList.SetProperties(Me.DataDocument.Properties.CurveListViewProperties)

        ' The data-list tab shows only the last path segment, so a document at D:\tests\batch3
        ' labels the tab batch3; a document without a file name uses the form caption instead.
        If Filename IsNot Nothing Then
            SetDataListTabText(Path.GetFileName(Filename))
        Else
            SetDataListTabText(Text)
        End If
    End Sub
    ''' <summary>
    ''' Writes back to the document's current file name.
    ''' </summary>
    Public Sub Save()
        SaveAs(Filename)
    End Sub
    ''' <summary>
    ''' Rebuilds the document's view descriptors from the open tabs before writing, so reopening the
    ''' file restores those tabs through OnLoad. On any exception the error is logged and the method
    ''' returns before Dirty is cleared, which leaves the worksheet marked as unsaved; the Finally
    ''' still restores the cursor.
    ''' </summary>
    Public Sub SaveAs(ByVal filename As String)

        ' Make sure to restore default cursor when done saving
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Descriptors are cleared first so closed tabs do not come back; only exact CurveTab
            ' and MultiCurveTab pages are written, so new-curve tabs are not restored.
            DataDocument.ViewDescriptors.Clear()
            ' The list's current column layout is captured into the worksheet properties before
            ' the document is written.
            Properties.CurveListViewProperties = DataList.GetCopyOfViewProperties()
            RefreshViewProperties()

            Dim tb As TabPage
            For Each tb In tabSheet.TabPages
                If tb.GetType() Is GetType(CurveTab) Then
                    DataDocument.ViewDescriptors.Add(CType(tb, CurveTab).GetViewDescriptor())
                ElseIf tb.GetType() Is GetType(MultiCurveTab) Then
                    DataDocument.ViewDescriptors.Add(CType(tb, MultiCurveTab).GetViewDescriptor())
                End If
            Next
            DataDocument.SaveAs(filename)
            SetDataListTabText(Path.GetFileName(filename))
            ' Caption refreshed from the document's file name once the save has gone through.
            Text = Path.GetFileName(Me.Filename)
        Catch exp As Exception
            Dim errorCode As Integer = 1
            ExceptionHandler.LogExceptionWithUserResponse(exp)
            Return
        Finally
            Cursor.Current = Cursors.Default
        End Try
        ' Reached only after a successful save.
        Dirty = False
    End Sub

    ''' <summary>
    ''' Seeds the new curve from a template and category: the curve in the selected curve or
    ''' new-curve tab, otherwise the last curve of the data list's current category. At most one
    ''' new-curve tab runs at a time. A finished or Unknown one is closed and replaced; one still in
    ''' progress is only brought forward, and no new curve starts.
    ''' </summary>
    Public Sub TakeNewCurve(ByVal takeQuickCurve As Boolean)
        If CurveController Is Nothing Then
            Throw New Exception("IV Curve Controller cannot be nothing")
        End If
        Dim categoryNumber As Integer
        Dim fillCurve As IVCurve
        ' In NewCurve state the selected NewCurveTab is read through its CurveTab base.
        If (State = WorksheetState.Curve Or State = WorksheetState.NewCurve) Then
            fillCurve = CType(tabSheet.SelectedTab, CurveTab).Curve
            categoryNumber = fillCurve.CategoryNumber
        Else
            Dim categoryName As String = DataList.GetCurrentCategory()
            fillCurve = DataDocument.GetLastCurveUsingCategory(categoryName)
            categoryNumber = DataDocument.GetCatNum(categoryName)

        End If
        ' Bring up a new curve if none are already active.
        Dim newTab As NewCurveTab = GetNewCurveTab()
        If Not newTab Is Nothing Then
            If newTab.NewCurveControl.State = IV_CurveController.CurveState.CurveComplete _
            Or newTab.NewCurveControl.State = IV_CurveController.CurveState.Unknown Then
                RemoveNewCurveTab(newTab)
                newTab = Nothing
            Else
                ' Cannot allow multiple active new curves, just bring forward the already one.
                tabSheet.SelectedTab = newTab
                Return
            End If
        End If

        ' Create a new curve and add to the list of active curves.
        Dim newCurve As IVCurve = DataDocument.CreateNewCurveInitializedLike(fillCurve)
        ' A category number of -1 puts the new curve in category 1; any other value is kept.
        If categoryNumber = -1 Then
            newCurve.CategoryNumber = 1
        Else
            newCurve.CategoryNumber = categoryNumber
        End If
        newTab = AddNewCurveTab(newCurve)
        m_NewCurveUserControl = newTab.NewCurveControl
        ' The counter is incremented before it is handed to the control, so with a starting count
        ' of 0 the first new curve is number 1.
        NewCurveCount += 1
        m_NewCurveUserControl.NewCurveCount = NewCurveCount

        ' With auto-fill on, the named auto-fill setup is applied to the new curve using the
        ' current count as text; the fifth new curve passes "5".
        If AutoFillEnabledToolStripMenuItem.Checked Then
            Dim autoSetup As AutoFillSetup = DataDocument.GetAutoFillSettings(Properties.AutoConfiguration.AutoFillName)
            m_NewCurveUserControl.Curve.FillCurveWithSettings(autoSetup, NewCurveCount.ToString(), "$")
        End If
        ' The tab is selected and repainted before acquisition starts on the controller.
        tabSheet.SelectedTab = newTab
        newTab.Update()
        m_NewCurveUserControl.TakeNewCurve(CurveController, takeQuickCurve)
    End Sub

    ''' <summary>
    ''' Reuses an open auto-curve form; a new one is created only after the previous one has closed,
    ''' since m_AutoForm_FormClosed clears the field. The contrast setting is pushed on every call,
    ''' so a change made while the form was hidden still takes effect.
    ''' </summary>
    Public Sub OpenAutoCurves()
        If m_AutoForm Is Nothing Then
            m_AutoForm = New AutoCurveSetupForm(Me.CurveController)
            m_AutoForm.DataDocument = DataDocument
            m_AutoForm.Configuration = Properties.AutoConfiguration
            m_AutoForm.IsHighContrastMode = Me.IsHighContrastMode
            m_AutoForm.Owner = Me
        End If
        m_AutoForm.IsHighContrastMode = Me.IsHighContrastMode
        m_AutoForm.BringToFront()
        m_AutoForm.Show()
    End Sub

    ''' <summary>
    ''' The field is cleared even when no form existed, matching what the FormClosed handler does.
    ''' </summary>
    Public Sub CloseAutoCurves()
        If Not m_AutoForm Is Nothing Then
            m_AutoForm.Close()
        End If
        m_AutoForm = Nothing
    End Sub

    ''' <summary>
    ''' Updates this forms window based on changes to view properties.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshViewProperties()
        Dim tb As TabPage
        For Each tb In tabSheet.TabPages
            ' Data-list tabs are skipped; only curve and multi-curve tabs refresh from their
            ' properties.
            If tb.GetType() Is GetType(DataListTab) Then
            ElseIf tb.GetType() Is GetType(MultiCurveTab) Then
                CType(tb, MultiCurveTab).UpdateProperties()
            ElseIf tb.GetType() Is GetType(CurveTab) Then
                CType(tb, CurveTab).UpdateProperties()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Curve, new-curve and multi-curve tabs close through RemoveTab; the data-list tab and the
    ''' None state are left alone.
    ''' </summary>
    Public Sub CloseSelectedTab()
        Select Case State
            Case WorksheetState.Curve, WorksheetState.NewCurve
                RemoveTab(tabSheet.SelectedTab)
            Case WorksheetState.MultiCurve
                RemoveTab(tabSheet.SelectedTab)
            Case Else
                ' Datalist cannot be closed.
                Return
        End Select
    End Sub
    ''' <summary>
    ''' Removes all tabs associdted with other curve types
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseAllTabs()
        Dim tb As TabPage
        Cursor.Current = Cursors.WaitCursor

        ' Selecting the data-list tab first keeps the selection off the pages being closed.
        tabSheet.SelectedIndex = 0
        ' Each pass takes the last page and asks it to Close. The loop ends only when each Close
        ' leads to that page leaving TabPages, which leaves the data-list page at index 0.
        While tabSheet.TabPages.Count > 1
            tb = tabSheet.TabPages(tabSheet.TabPages.Count - 1)
            If tb.GetType() Is GetType(CurveTab) Then
                CType(tb, CurveTab).Close()
            End If
            If tb.GetType() Is GetType(NewCurveTab) Then
                CType(tb, NewCurveTab).Close()
            End If

            If tb.GetType() Is GetType(MultiCurveTab) Then
                CType(tb, MultiCurveTab).Close()
            End If
        End While
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens the auto-fill setup dialog modally on the document's setups, preselecting the one
    ''' named in the auto configuration. The amp range labels come from the controller's tracer when
    ''' there is one, otherwise "High" and "Low". Afterwards the chosen setup's name is stored, or
    ''' "None" when nothing is chosen, and the worksheet is marked dirty either way.
    ''' </summary>
    Public Sub OpenAutoFillSetup()
        Dim afsForm As New AutoFillSettingsForm(DataDocument)
        afsForm.CurrentAutoSetup = DataDocument.AutoFillSetups.FindByName(Properties.AutoConfiguration.AutoFillName)
        If Not CurveController Is Nothing Then
            afsForm.AmpHighScaleText = CurveController.Tracer.AmpHighText
            afsForm.AmpLowScaleText = CurveController.Tracer.AmpLowText
        Else
            afsForm.AmpHighScaleText = "High"
            afsForm.AmpLowScaleText = "Low"
        End If
        afsForm.IsHighContrastMode = IsHighContrastMode()
        afsForm.ShowDialog()
        If Not afsForm.CurrentAutoSetup Is Nothing Then
            Properties.AutoConfiguration.AutoFillName = afsForm.CurrentAutoSetup.AutoFillName
        Else
            Properties.AutoConfiguration.AutoFillName = "None"
        End If
        Dirty = True
    End Sub
    ''' <summary>
    ''' Returns the first NewCurveTab found, or Nothing; TakeNewCurve keeps at most one in place.
    ''' </summary>
    Public Function GetNewCurveTab() As NewCurveTab
        ' Find a NewCurveTab if it exists.
        Dim aNewCurveTab As NewCurveTab = Nothing
        Dim tabpage As TabPage
        For Each tabpage In tabSheet.TabPages
            If tabpage.GetType() Is GetType(NewCurveTab) Then
                aNewCurveTab = CType(tabpage, NewCurveTab)
                Exit For
            End If
        Next
        Return aNewCurveTab
    End Function
    ''' <summary>
    ''' Builds a multi-curve tab from the data list's checked rows and selects it; errors are logged
    ''' and also shown in a message box.
    ''' </summary>
    Public Sub MultiCurveChecked()
        Try
            Dim CheckedCurves As CurveList = DataList.GetCheckedCurves
            Dim multiTab As MultiCurveTab = AddMultiCurve(CheckedCurves)
            tabSheet.SelectedTab = multiTab
        Catch ex As Exception
            Dim handler As New ExceptionHandler
            ExceptionHandler.LogExceptionWithUserResponse(ex)
            MessageBox.Show(ex.Message, "Multi-Curve Checked Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Same flow as MultiCurveChecked, but from the selected rows.
    ''' </summary>
    Public Sub MultiCurveSelected()
        Try
            Dim curves As CurveList = DataList.GetSelectedCurves
            Dim multiTab As MultiCurveTab = AddMultiCurve(curves)
            tabSheet.SelectedTab = multiTab
        Catch ex As Exception
            Dim handler As New ExceptionHandler
            ExceptionHandler.LogExceptionWithUserResponse(ex)
            MessageBox.Show(ex.Message, "Multi-Curve Selected Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the options dialog's preview plot with the current plot's curves, a Clone of its
    ''' properties and its title. The preview's properties and title are written back only when the
    ''' dialog returns OK. Single-curve and new-curve views drop the legend page.
    ''' </summary>
    Public Sub OpenPlotOptionsDialog()
        Select Case State
            Case WorksheetState.Curve
                If tabSheet.SelectedTab.GetType() Is GetType(CurveTab) Then
                    Dim optForm As New ViewOptionsDialog
                    Dim plot As MultiPlot = CType(tabSheet.SelectedTab, CurveTab).CurveControl.Plot
                    optForm.PreviewPlot.ClearAll()
                    optForm.PreviewPlot.BeginEdit()
                    For Each curvePlot As MultiPlot.CurvePlot In plot.CurvePlots
                        optForm.PreviewPlot.AddCurve(curvePlot.Curve, curvePlot.IV_Legend)
                    Next
                    optForm.PreviewPlot.Properties = plot.Properties.Clone()
                    optForm.PreviewPlot.Title = plot.Title
                    optForm.PreviewPlot.Endedit()
                    optForm.TabControl1.TabPages.Remove(optForm.LegendTab)
                    If optForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        plot.Properties = optForm.PreviewPlot.Properties
                        plot.Title = optForm.PreviewPlot.Title
                    End If

                End If
            Case WorksheetState.NewCurve
                If tabSheet.SelectedTab.GetType() Is GetType(NewCurveTab) Then
                    Dim optForm As New ViewOptionsDialog
                    Dim plot As MultiPlot = CType(tabSheet.SelectedTab, NewCurveTab).CurveControl.Plot
                    optForm.PreviewPlot.ClearAll()
                    optForm.PreviewPlot.BeginEdit()
                    For Each curvePlot As MultiPlot.CurvePlot In plot.CurvePlots
                        optForm.PreviewPlot.AddCurve(curvePlot.Curve, curvePlot.IV_Legend)
                    Next
                    optForm.PreviewPlot.Properties = plot.Properties.Clone()
                    optForm.PreviewPlot.Title = plot.Title
                    optForm.PreviewPlot.Endedit()
                    optForm.TabControl1.TabPages.Remove(optForm.LegendTab)
                    If optForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        plot.Properties = optForm.PreviewPlot.Properties
                        plot.Title = optForm.PreviewPlot.Title
                    End If

                End If
            Case WorksheetState.MultiCurve
                If tabSheet.SelectedTab.GetType() Is GetType(MultiCurveTab) Then
                    Dim multiControl As MultiCurveViewControl = CType(tabSheet.SelectedTab, MultiCurveTab).MultiCurveControl
                    ' In tiled mode the first tile's plot serves as the preview and the legend and
                    ' title pages are removed; the accepted properties go to
                    ' TilePlot.PlotProperties rather than to that one plot.
                    If multiControl.ViewMode = MultiCurveViewProperties.ViewModeType.TILED Then
                        Dim optForm As New ViewOptionsDialog
                        Dim plot As MultiPlot = multiControl.TilePlot.Plots(0)

                        If plot IsNot Nothing Then
                            optForm.PreviewPlot.ClearAll()
                            optForm.PreviewPlot.BeginEdit()
                            For Each curvePlot As MultiPlot.CurvePlot In plot.CurvePlots
                                optForm.PreviewPlot.AddCurve(curvePlot.Curve, curvePlot.IV_Legend)
                            Next
                            optForm.PreviewPlot.Properties = plot.Properties.Clone()
                            optForm.PreviewPlot.Endedit()
                            optForm.TabControl1.TabPages.Remove(optForm.LegendTab)
                            optForm.TabControl1.TabPages.Remove(optForm.TitleTab)
                            If optForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                multiControl.TilePlot.PlotProperties = optForm.PreviewPlot.Properties
                            End If
                        End If
                    Else
                        ' Overlaid mode keeps the legend page and lets the user pick the grid
                        ' column that supplies legend names.
                        Dim optForm As New ViewOptionsDialog
                        Dim plot As MultiPlot = multiControl.MultiPlot
                        optForm.PreviewPlot.ClearAll()
                        optForm.PreviewPlot.BeginEdit()
                        For Each curvePlot As MultiPlot.CurvePlot In plot.CurvePlots

                            optForm.PreviewPlot.AddCurve(curvePlot.Curve, curvePlot.IV_Legend)
                        Next
                        optForm.PreviewPlot.Properties = plot.Properties.Clone()
                        optForm.PreviewPlot.Title = plot.Title
                        optForm.InitializeLegendSelectionComboBox(multiControl.DataGrid)
                        optForm.LegendSourceName = multiControl.LegendSourceName
                        optForm.PreviewPlot.Endedit()

                        If optForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            plot.Properties = optForm.PreviewPlot.Properties
                            plot.Title = optForm.PreviewPlot.Title
                            multiControl.LegendSourceName = optForm.LegendSourceName
                        End If
                    End If
                End If
            Case WorksheetState.DataList
        End Select
    End Sub
    ''' <summary>
    ''' Returns the tab showing the normalized curve, or Nothing when normalization failed or none
    ''' is defined.
    ''' </summary>
    Private Function AddNormalizedCurveTab(ByVal sourceCurve As IVCurve) As CurveTab
        Dim normalizedCurve As IVCurve = Normalize(sourceCurve)
        If Not normalizedCurve Is Nothing Then

            Return ViewCurve(normalizedCurve, True)
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' In a new-curve tab, normalization runs only once acquisition reports CurveComplete; in the
    ''' data list, every selected curve is normalized without opening tabs.
    ''' </summary>
    Public Sub NormalizeNow()
        If State = WorksheetState.Curve Then
            AddNormalizedCurveTab(CType(tabSheet.SelectedTab, CurveTab).Curve)
        ElseIf State = WorksheetState.NewCurve Then
            Dim newCurveControl As NewCurveViewControl = CType(tabSheet.SelectedTab, NewCurveTab).NewCurveControl
            If newCurveControl.State = IV_CurveController.CurveState.CurveComplete Then
                AddNormalizedCurveTab(newCurveControl.Curve)
            End If
        ElseIf State = WorksheetState.DataList Then
            NormalizeSelected()

        End If
    End Sub
    ''' <summary>
    ''' The results of Normalize are not opened in tabs; each output curve is left in the document.
    ''' </summary>
    Public Sub NormalizeSelected()
        Dim selectedCurves As CurveList = DataList.GetSelectedCurves
        For Each normalCurve As IVCurve In selectedCurves
            Normalize(normalCurve)
        Next

    End Sub
    ''' <summary>
    ''' Creates the output curve like the source and adds it to the document before running the
    ''' parent's Normalization, so a success needs no further insert. Any failure deletes the output
    ''' curve again and returns Nothing. A NormalizationNoPointsException gets its own explanatory
    ''' message; other exceptions go to the exception handler. With no normalization defined the
    ''' user is told and Nothing is returned, and the Finally restores the cursor on every path.
    ''' </summary>
    Public Function Normalize(ByRef sourceCurve As IVCurve) As IVCurve
        Cursor.Current = Cursors.WaitCursor
        Try
            If Not Normalization Is Nothing Then
                ' The output curve is added to the document before Normalize runs and taken back
                ' out on failure.
                Dim outCurve As IVCurve = DataDocument.CreateNewCurveInitializedLike(sourceCurve)
                DataDocument.AddCurve(outCurve)

                Try
                    Normalization.Normalize(sourceCurve, outCurve)
                Catch anExcept As Exception
                    If anExcept.GetType() Is GetType(NormalizationNoPointsException) Then
                        Dim errorStr As String = "Normalized IV curve has no points." & vbCrLf & vbCrLf
                        errorStr &= "Check source curve and normalization constants for improper values." & vbCrLf
                        errorStr &= "For example, bad itrradiance or temperature values."
                        MessageBox.Show(errorStr, "Normalization Error", MessageBoxButtons.OK)
                    Else
                        ExceptionHandler.LogExceptionWithUserResponse(anExcept)
                    End If
                    ' Deleting the output curve keeps failed runs out of the document.
                    DataDocument.DeleteCurve(outCurve)
                    outCurve = Nothing

                End Try


                Me.Cursor = Cursors.Default
                Return outCurve
            Else
                MessageBox.Show("There is no normalization defined. Please select or create a normalization.")
                Me.Cursor = Cursors.Default
                Return Nothing
            End If
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Function


    ''' <summary>
    ''' Chooses the replacement selection before removing the page, then closes the page according
    ''' to its exact type. A previously selected tab other than the removed one is reselected
    ''' afterwards, since removal can move the selection. A Nothing argument is ignored; any actual
    ''' removal marks the worksheet dirty.
    ''' </summary>
    Public Sub RemoveTab(ByVal tbPage As TabPage)
        If tbPage Is Nothing Then
            Return
        End If
        Dim selTab As TabPage = tabSheet.SelectedTab
        SelectTabAfterClose(tbPage)
        tabSheet.TabPages.Remove(tbPage)

        If tbPage.GetType() Is GetType(CurveTab) Then
            RemoveCurveTab(CType(tbPage, CurveTab))

        End If
        If tbPage.GetType() Is GetType(NewCurveTab) Then
            RemoveNewCurveTab(CType(tbPage, NewCurveTab))
        End If
        If tbPage.GetType() Is GetType(MultiCurveTab) Then
            RemoveMultiCurveTab(CType(tbPage, MultiCurveTab))
        End If

        If selTab IsNot Nothing AndAlso selTab IsNot tbPage Then
            tabSheet.SelectedTab = selTab
        End If
        Dirty = True
    End Sub
    Public Sub SetDataListTabText(ByVal text As String)
        Dim tabpage As TabPage
        For Each tabpage In tabSheet.TabPages
            If tabpage.GetType() Is GetType(DataListTab) Then
                tabpage.Text = text
            End If
        Next
    End Sub
    ''' <summary>
    ''' Recomputes Curve menu availability each time it opens. Normalize and auto-normalize follow
    ''' the parent's full-mode flag, and auto-fill cannot be toggled while the auto-curve form is
    ''' open. The amp-range toggle is offered only on a new-curve tab, and only when auto curves are
    ''' not enabled.
    ''' </summary>
    Public Sub CurveMenuDropDown()
        ToggleAmpRangeToolStripMenuItem.Enabled = False
        ' Don't let curves be normalized (nor aut0-normalized) if the program is running in leplus mode.
        ' This prevents bogus official normalization of curves.
        NormalizeToolStripMenuItem.Enabled = MyParent.IsRunningInFullMode
        AutoNormalizeToolStripMenuItem.Enabled = MyParent.IsRunningInFullMode
        AutoFillEnabledToolStripMenuItem.Enabled = True
        If IsAutoCurvesActive Then
            AutoFillEnabledToolStripMenuItem.Enabled = False
        End If

        Select Case State
            Case WorksheetState.DataList
            Case WorksheetState.Curve

            Case WorksheetState.NewCurve
                ' make sure the amp toggle is disable if the user is taking auto curves.
                If Not IsAutoCurvesEnabled Then
                    ToggleAmpRangeToolStripMenuItem.Enabled = True
                End If

            Case WorksheetState.MultiCurve
        End Select
    End Sub
    ''' <summary>
    ''' Returns the curve of the selected curve tab, the multi-curve tab's selection or the data
    ''' list's selection; a new-curve tab or any other state yields an empty list.
    ''' </summary>
    Public Function GetSelectedCurves() As CurveList
        Dim curves As New CurveList()
        Select Case State
            Case WorksheetState.Curve
                curves.Add((CType(tabSheet.SelectedTab, CurveTab)).Curve)
            Case WorksheetState.MultiCurve
                curves = CType(tabSheet.SelectedTab, MultiCurveTab).SelectedCurves
            Case WorksheetState.DataList
                curves = DataList.GetSelectedCurves()
        End Select
        Return curves
    End Function

#Region " Printing support functions "

    ''' <summary>
    ''' Records which control prints for the selected tab and lets it prepare; the data list also
    ''' receives the worksheet's plot properties and page settings. In the None state the job is
    ''' cancelled and nothing is recorded. The page counter restarts at 1 for each job.
    ''' </summary>
    Public Sub BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        Select Case State
            Case WorksheetState.DataList
                m_PrintingState.WhatIsPrinting = DataList

                DataList.BeginPrint(Properties.CurveViewProperties.PlotProperties, Properties.PageSettings, e)
            Case WorksheetState.Curve

                m_PrintingState.WhatIsPrinting = (CType(tabSheet.SelectedTab, CurveTab)).CurveControl
                CType(tabSheet.SelectedTab, CurveTab).CurveControl.BeginPrint(e)

            Case WorksheetState.NewCurve
                m_PrintingState.WhatIsPrinting = (CType(tabSheet.SelectedTab, NewCurveTab)).NewCurveControl
                CType(tabSheet.SelectedTab, NewCurveTab).NewCurveControl.BeginPrint(e)

            Case WorksheetState.MultiCurve
                m_PrintingState.WhatIsPrinting = (CType(tabSheet.SelectedTab, MultiCurveTab)).MultiCurveControl
                CType(tabSheet.SelectedTab, MultiCurveTab).MultiCurveControl.BeginPrint(e)
            Case Else
                e.Cancel = True
                m_PrintingState.WhatIsPrinting = Nothing
        End Select


        m_PrintingState.PrintPageNumber = 1
    End Sub

    ''' <summary>
    ''' Draws the page number, header and footer in the margins, then lets the recorded control draw
    ''' the page body. The control is chosen by comparing type names, and the plot controls are
    ''' reread from the selected tab, so the selection must not change while printing.
    ''' </summary>
    Public Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        If e.PageSettings.GetType IsNot GetType(IVPC_PageSettings) Then
            e.Cancel = True
        End If
        Dim mySetting As IVPC_PageSettings = CType(e.PageSettings, IVPC_PageSettings)
        Dim args As PrintCurveArgs
        args.PrintPageArgs = e

        Dim mainBrush As Brush
        Dim titleBrush As Brush
        Dim headerBrush As Brush
        Dim footerBrush As Brush
        ' Colour pages get a dark blue header, footer and page number; monochrome pages use black.
        If args.PrintPageArgs.PageSettings.Color Then
            mainBrush = Brushes.Black
            titleBrush = Brushes.Black
            headerBrush = Brushes.DarkBlue
            footerBrush = Brushes.DarkBlue
        Else
            mainBrush = Brushes.Black
            titleBrush = Brushes.Black
            headerBrush = Brushes.Black
            footerBrush = Brushes.Black
        End If
        ' Bold, 0.13 inch high; disposed once the header and footer are drawn.
        Dim headerFont As New Font("Arial", 0.13F, FontStyle.Bold, GraphicsUnit.Inch)

        ' A print range that starts after page 1 lifts the counter to its minimum, so MinimumPage
        ' 3 makes the first printed page read "Page 3".
        If m_PrintingState.PrintPageNumber < e.PageSettings.PrinterSettings.MinimumPage Then
            m_PrintingState.PrintPageNumber = e.PageSettings.PrinterSettings.MinimumPage
        End If
        Dim slidesize As SizeF
        Dim offset As Single
        'Print Page Number
        If mySetting.PrintPageNumbers Then
            ' Right-aligned to the right margin and centred vertically in the bottom margin: with
            ' page bottom 1100 and margin bottom 1000 the text sits at y = 1100 - 100/2 = 1050.
            Dim pageString As String = String.Format("Page {0:###0}", m_PrintingState.PrintPageNumber)
            slidesize = e.Graphics.MeasureString(pageString, headerFont)
            offset = slidesize.Width
            e.Graphics.DrawString(pageString, headerFont, headerBrush, CSng(e.MarginBounds.Right - offset), CSng((e.PageBounds.Bottom - (e.PageBounds.Bottom - e.MarginBounds.Bottom) / 2)))
        End If


        'print Header
        slidesize = e.Graphics.MeasureString(mySetting.Header, headerFont)
        offset = slidesize.Width
        ' Centred between the left and right margins: margins at 100 and 750 with text 150 wide
        ' give x = (850 - 150) / 2 = 350; y is halfway into the top margin.
        e.Graphics.DrawString(mySetting.Header, headerFont, headerBrush, CSng((e.MarginBounds.Right + e.MarginBounds.Left - offset) / 2), CSng((e.PageBounds.Top + (e.MarginBounds.Top - e.PageBounds.Top) / 2)))

        'print Footer
        slidesize = e.Graphics.MeasureString(mySetting.Footer, headerFont)
        offset = slidesize.Width
        ' The footer uses the same y as the page number, halfway into the bottom margin.
        e.Graphics.DrawString(mySetting.Footer, headerFont, headerBrush, CSng((e.MarginBounds.Right + e.MarginBounds.Left - offset) / 2), CSng((e.PageBounds.Bottom - (e.PageBounds.Bottom - e.MarginBounds.Bottom) / 2)))
        headerFont.Dispose()
        Dim typeName As String = m_PrintingState.WhatIsPrinting.GetType.Name
        If typeName = GetType(CurveViewControl).Name Then
            CType(tabSheet.SelectedTab, CurveTab).CurveControl.PrintPage(e)
        ElseIf typeName = GetType(NewCurveViewControl).Name Then
            CType(tabSheet.SelectedTab, NewCurveTab).NewCurveControl.PrintPage(e)
        ElseIf typeName = GetType(MultiCurveViewControl).Name Then
            Dim currentControl As MultiCurveViewControl = CType(tabSheet.SelectedTab, MultiCurveTab).MultiCurveControl
            currentControl.PrintPage(e)
        ElseIf typeName = GetType(CurveListControl).Name Then
            Dim listControl As CurveListControl = CType(m_PrintingState.WhatIsPrinting, CurveListControl)
            listControl.PrintPage(e)
        End If


        ' Advanced after each page so the next page shows the next number.
        m_PrintingState.PrintPageNumber += 1

    End Sub
    ''' <summary>
    ''' Forwards end-of-job to the same kind of control chosen in BeginPrint; does nothing when
    ''' BeginPrint recorded none.
    ''' </summary>
    Public Sub EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        If Not m_PrintingState.WhatIsPrinting Is Nothing Then
            Dim typeName As String = m_PrintingState.WhatIsPrinting.GetType.Name
            If typeName = GetType(CurveViewControl).Name Then
                CType(tabSheet.SelectedTab, CurveTab).CurveControl.EndPrint(e)

            ElseIf typeName = GetType(NewCurveViewControl).Name Then
                CType(tabSheet.SelectedTab, NewCurveTab).NewCurveControl.EndPrint(e)
            ElseIf typeName = GetType(MultiCurveViewControl).Name Then
                Dim currentControl As MultiCurveViewControl = CType(tabSheet.SelectedTab, MultiCurveTab).MultiCurveControl
                currentControl.EndPrint(e)
            ElseIf typeName = GetType(CurveListControl).Name Then
                Dim listControl As CurveListControl = CType(m_PrintingState.WhatIsPrinting, CurveListControl)
                listControl.EndPrint(e)
            End If

        End If

    End Sub
#End Region

#End Region


#Region " Private Methods "

    ''' <summary>
    ''' Disposing a control removes it from its parent, so each pass shrinks TabPages; the loop
    ''' removes every page from last to first, the data-list page included.
    ''' </summary>
    Private Sub DisposeAllTabs()
        Dim tabpage As TabPage
        While tabSheet.TabPages.Count > 0
            tabpage = tabSheet.TabPages(tabSheet.TabPages.Count - 1)
            tabpage.Dispose()
        End While

    End Sub

    ''' <summary>
    ''' Builds the data-list tab, which becomes page 0, attaches the edit context menu to its grid,
    ''' and sizes the list to fill the page with anchors on every side. Layout is suspended around
    ''' these changes. The printing state is reset here so that EndPrint finds no printing control
    ''' before the first job.
    ''' </summary>
    Private Sub MoreInitializing()
        Dim dataTab As New DataListTab
        m_DataList = dataTab.DataListControl
        m_cmsEditContextMenu = New ContextMenuStrip
        UpdateEditContextMenu()
        m_DataList.DataGrid.AuxContextMenu = m_cmsEditContextMenu

        tabSheet.SuspendLayout()
        dataTab.SuspendLayout()
        Me.SuspendLayout()
        AddTabPage(dataTab)
        dataTab.Controls.Add(dataTab.DataListControl)
        dataTab.Location = New Point(4, 4)
        dataTab.Name = "DataList"
        dataTab.TabIndex = 0
        dataTab.Text = "Data List"
        dataTab.DataListControl.Location = New Point(0, 0)
        dataTab.DataListControl.Size = New System.Drawing.Size(dataTab.Size.Width, dataTab.Size.Height)
        dataTab.DataListControl.TabIndex = 0
        dataTab.DataListControl.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tabSheet.ResumeLayout(False)
        dataTab.ResumeLayout(False)
        Me.ResumeLayout(False)

        m_PrintingState.PrintPageNumber = 1
        m_PrintingState.PrintCurveIndex = 0
        m_PrintingState.WhatIsPrinting = Nothing
        m_PrintingState.PointIndex = 0
        m_PrintingState.PlotPrinted = False
    End Sub

    ''' <summary>
    ''' The page is added while the tab control carries a fixed 8.25-point regular font, and the
    ''' previous font is restored afterwards.
    ''' </summary>
    Private Sub AddTabPage(ByVal tab As TabPage)
        Dim oldFont As Font = tabSheet.Font
        tabSheet.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        tabSheet.TabPages.Add(tab)
        tabSheet.Font = oldFont
    End Sub

    ''' <summary>
    ''' Puts the current selection on the shared clipboard object: the copy from the selected curve
    ''' or new-curve tab, the multi-curve tab's copy, or the data list's selection; any other state
    ''' clears it.
    ''' </summary>
    Private Sub Copy()

        Select Case State
            Case WorksheetState.Curve, WorksheetState.NewCurve
                InternalClipBoardObject = CType(tabSheet.SelectedTab, CurveTab).Copy()

            Case WorksheetState.MultiCurve
                InternalClipBoardObject = (CType(tabSheet.SelectedTab, MultiCurveTab)).Copy()
            Case WorksheetState.DataList

                InternalClipBoardObject = DataList.CopyCurrentSelection()

            Case Else
                InternalClipBoardObject = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Splits the clipboard curves into those already in this document and those from other
    ''' documents; outside curves are added here as copies before use. In a curve tab, such curves
    ''' plus the tab's own curve form a multi-curve tab that replaces it: two curves from another
    ''' worksheet plus the current one give three. If only the current curve results, nothing
    ''' changes. With no curves at all, the raw clipboard object goes to the tab's own Paste.
    ''' </summary>
    Private Sub Paste()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim insideCurves As New CurveList
            Dim outsideCurves As New CurveList
            Dim inClipBoardCurves As CurveList
            If Not InternalClipBoardObject Is Nothing Then
                If InternalClipBoardObject.GetType() Is GetType(CurveList) Then
                    inClipBoardCurves = CType(InternalClipBoardObject, CurveList)

                    For Each curve As IVCurve In inClipBoardCurves

                        If curve.DataDocument Is DataDocument Then
                            insideCurves.Add(curve)
                        Else
                            outsideCurves.Add(curve)

                        End If
                    Next
                End If
            End If
            If State = WorksheetState.Curve Then
                For Each anIVCurve As IVCurve In outsideCurves
                    insideCurves.Add(DataDocument.AddCopyOfCurve(anIVCurve))
                Next

                Dim aCurveTab As CurveTab = CType(tabSheet.SelectedTab, CurveTab)


                If insideCurves.Count > 0 Then
                    ' The tab's own curve is added only once, so pasting a set that already holds
                    ' it does not duplicate it.
                    If Not insideCurves.Contains(aCurveTab.Curve) Then
                        insideCurves.Add(aCurveTab.Curve)
                    End If
                    If insideCurves.Count > 1 Then
                        Dim multiCurveTab As MultiCurveTab = AddMultiCurve(insideCurves)
                        ' RemoveTab moves the selection off the removed tab, so the new
                        ' multi-curve tab is selected explicitly afterwards.
                        RemoveTab(aCurveTab)
                        tabSheet.SelectedTab = multiCurveTab
                    End If
                Else
                    aCurveTab.Paste(InternalClipBoardObject)
                End If
            ElseIf State = WorksheetState.MultiCurve Then
                For Each anIVCurve As IVCurve In outsideCurves
                    insideCurves.Add(DataDocument.AddCopyOfCurve(anIVCurve))
                Next
                If insideCurves.Count > 0 Then
                    ' A multi-curve tab simply gains the pasted curves.
                    CType(tabSheet.SelectedTab, MultiCurveTab).AddCurves(insideCurves)
                End If
            ElseIf State = WorksheetState.DataList Then
                ' In the data list, curves already in this document are copied too, so pasting
                ' always adds rows; the last added row is then selected.
                For Each anIVCurve As IVCurve In insideCurves
                    DataDocument.AddCopyOfCurve(anIVCurve)
                Next
                For Each anIVCurve As IVCurve In outsideCurves
                    DataDocument.AddCopyOfCurve(anIVCurve)
                Next
                DataList.SelectLastAddedRow()
            End If

        Catch anExcept As Exception
            Dim anExceptHndl As New ExceptionHandler
            ExceptionHandler.LogExceptionWithUserResponse(anExcept)
        Finally

            Cursor.Current = Cursors.Default
        End Try

    End Sub

#Region " Add File ( tabbed views ), details panel, list views state loading and updates constructors, object add "
    ''' <summary>
    ''' Serves both restored descriptors in OnLoad and new views. Adds the page, applies the
    ''' contrast setting, wires the tab's Closed, IsClosing and CurveDoubleClicked handlers and
    ''' marks the worksheet dirty. The tab is not selected here; callers select it.
    ''' </summary>
    Private Function AddCurveTab(ByVal curveDescriptor As CurveViewDescriptor) As CurveTab
        Dim aTabPage As CurveTab = CreateCurveTab(curveDescriptor)

        Me.SuspendLayout()
        tabSheet.SuspendLayout()
        AddTabPage(aTabPage)

        aTabPage.Location = New Point(4, 4)
        aTabPage.TabIndex = 0
        aTabPage.CurveControl.IsHighContrastMode = IsHighContrastMode()

        tabSheet.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.BringToFront()
        AddCurveTabEventHandlers(aTabPage)
        Dirty = True
        Return aTabPage
    End Function

    ''' <summary>
    ''' New views start from a Clone of the worksheet's default curve view properties and refer to
    ''' the curve by its ID.
    ''' </summary>
    Private Function AddCurveTab(ByVal curve As IVCurve) As CurveTab
        Dim desc As New CurveViewDescriptor
        desc.Properties = Properties.CurveViewProperties.Clone()

        desc.CurveID = curve.CurveID
        Return AddCurveTab(desc)
    End Function
    ''' <summary>
    ''' The tab and its descriptor are named after the curve ID, so a curve with ID 12 gives the tab
    ''' "Curve 12"; the plot title comes from the descriptor.
    ''' </summary>
    Private Function CreateCurveTab(ByVal descriptor As CurveViewDescriptor) As CurveTab
        Dim tab As New CurveTab(descriptor, DataDocument)
        tab.CurveNumber = tab.CurveID
        descriptor.Name = "Curve " + tab.CurveNumber.ToString
        tab.Text = descriptor.Name
        tab.CurveControl.Plot.Title = descriptor.PlotTitle
        Return tab
    End Function
    Private Sub RemoveCurveTab(ByVal tab As CurveTab)
        tab.Close()
    End Sub

    ''' <summary>
    ''' Adds the single new-curve tab, shows and raises this form, and wires both the ordinary
    ''' curve-tab handlers and the new-curve ones. The auto-read switches for the two irradiance and
    ''' two temperature inputs are restored from the worksheet's saved new-curve settings;
    ''' NewCurveTabIsClosingEventHandler writes them back when the tab closes.
    ''' </summary>
    Private Function AddNewCurveTab(ByVal newCurve As IVCurve) As NewCurveTab

        Dim newCurveTab As New NewCurveTab(newCurve, Properties.CurveViewProperties.Clone())
        Me.SuspendLayout()
        tabSheet.SuspendLayout()
        AddTabPage(newCurveTab)
        newCurveTab.Location = New Point(4, 4)
        ' The name includes the page count after the add, e.g. "TabPageName3" when the tab becomes
        ' the third page.
        newCurveTab.Name = "TabPageName" + tabSheet.TabPages.Count.ToString()
        newCurveTab.TabIndex = 0

        newCurveTab.Text = "New Curve"
        newCurveTab.CurveControl.IsHighContrastMode = IsHighContrastMode()


        tabSheet.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.Show()
        Me.BringToFront()


        AddCurveTabEventHandlers(newCurveTab)
        AddNewCurveTabEventHandlers(newCurveTab)

        ' Initialize autoread settings on the newcurve curve with those that are stored in our preferences.
        newCurveTab.NewCurveControl.AutoReadIrrad1Enabled = Properties.NewCurveSettings.Irrad1AutoEnabled
        newCurveTab.NewCurveControl.AutoReadIrrad2Enabled = Properties.NewCurveSettings.Irrad2AutoEnabled
        newCurveTab.NewCurveControl.AutoReadTemp1Enabled = Properties.NewCurveSettings.Temp1AutoEnabled
        newCurveTab.NewCurveControl.AutoReadTemp2Enabled = Properties.NewCurveSettings.Temp2AutoEnabled

        Dirty = True
        Return newCurveTab
    End Function
    ''' <summary>
    ''' A Nothing argument is accepted and ignored.
    ''' </summary>
    Private Sub RemoveNewCurveTab(ByVal newTab As NewCurveTab)
        If newTab Is Nothing Then
            Return
        End If
        newTab.Close()
    End Sub
    ''' <summary>
    ''' Opens a multi-curve view on the IDs of the given curves, starting from a Clone of the
    ''' default multi-curve view properties.
    ''' </summary>
    Private Function AddMultiCurve(ByVal curves As CurveList) As MultiCurveTab
        Cursor.Current = Cursors.WaitCursor

        Dim multiViewDesc As New MultiCurveViewDescriptor(Properties.MultiCurveViewProperties.Clone())
        multiViewDesc.CurveID_List = curves.GetCurveIDList()
        Dim aMultiCurveTab As MultiCurveTab = AddMultiCurveTab(multiViewDesc)

        Cursor.Current = Cursors.Default
        Dirty = True
        Return aMultiCurveTab
    End Function
    ''' <summary>
    ''' Numbers the tab one above the highest existing multi-curve number and sets its caption and
    ''' contrast mode before adding it. It then wires the Closed, CurveDoubleClick and IsClosing
    ''' handlers.
    ''' </summary>
    Private Function AddMultiCurveTab(ByVal desc As MultiCurveViewDescriptor) As MultiCurveTab

        Dim multiTab As New MultiCurveTab(DataDocument, desc)
        Me.SuspendLayout()
        tabSheet.SuspendLayout()

        multiTab.Location = New Point(4, 4)
        multiTab.TabIndex = 0

        multiTab.MultiCurveNumber = GetNextMultiCurveNumber()
        multiTab.Text = "MultiCurve " & multiTab.MultiCurveNumber.ToString
        multiTab.MultiCurveControl.IsHighContrastMode = IsHighContrastMode()
        AddTabPage(multiTab)

        tabSheet.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.BringToFront()

        AddMultiCurveTabEvenetHandlers(multiTab)
        Dirty = True
        Return multiTab
    End Function
    ''' <summary>
    ''' Closes and disposes the tab; its Closed handler, when raised, detaches the handlers and
    ''' chooses a new selection.
    ''' </summary>
    Private Sub RemoveMultiCurveTab(ByVal mcTab As MultiCurveTab)
        mcTab.Close()
        mcTab.Dispose()
    End Sub
    Private Sub MultiCurveTabCurveDoubleClickHandler(ByVal sender As MultiCurveTab, ByVal e As MultiCurveEventArgs)
        ViewCurve(e.Curve, True)
    End Sub
    ''' <summary>
    ''' Finds the first tab showing this curve, matching by CurveID. A match is either an exact
    ''' CurveTab with that ID, or a NewCurveTab whose control holds the curve, returned through its
    ''' CurveTab base. Returns Nothing when no tab shows the curve.
    ''' </summary>
    Private Function GetCurveTabPageOf(ByVal curve As IVCurve) As CurveTab
        Dim tabpage As TabPage
        For Each tabpage In tabSheet.TabPages
            If tabpage.GetType() Is GetType(CurveTab) Then
                If CType(tabpage, CurveTab).CurveID <> curve.CurveID Then
                    Continue For
                End If
                Return CType(tabpage, CurveTab)
            ElseIf tabpage.GetType() Is GetType(NewCurveTab) AndAlso CType(tabpage, NewCurveTab).NewCurveControl.CurveID = curve.CurveID Then
                Return CType(tabpage, CurveTab)


            End If
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Highest CurveNumber among exact CurveTab pages plus one: numbers 2 and 5 give 6, and no
    ''' curve tabs give 1.
    ''' </summary>
    Private Function GetNextCurveNumber() As Integer
        Dim maxNumber As Integer = 0
        Dim tabpage As TabPage
        For Each tabpage In tabSheet.TabPages
            If tabpage.GetType() Is GetType(CurveTab) Then
                maxNumber = Math.Max(maxNumber, CType(tabpage, CurveTab).CurveNumber)
            End If


        Next
        Return maxNumber + 1
    End Function
    ''' <summary>
    ''' Same rule for multi-curve tabs; gaps are not reused, so tabs numbered 1 and 3 lead to 4.
    ''' </summary>
    Private Function GetNextMultiCurveNumber() As Integer
        Dim maxNumber As Integer = 0
        Dim tabpage As TabPage
        For Each tabpage In tabSheet.TabPages
            If tabpage.GetType() Is GetType(MultiCurveTab) Then
                maxNumber = Math.Max(maxNumber, CType(tabpage, MultiCurveTab).MultiCurveNumber)
            End If


        Next
        Return maxNumber + 1
    End Function
    ''' <summary>
    ''' Stores the selected tab's view properties as the worksheet defaults that new tabs of that
    ''' kind start from.
    ''' </summary>
    Private Sub SetDefaultViewSettings()
        Select Case State
            Case WorksheetState.Curve, WorksheetState.NewCurve
                Properties.CurveViewProperties = CType(tabSheet.SelectedTab, CurveTab).GetViewDescriptor().Properties
            Case WorksheetState.MultiCurve

                Properties.MultiCurveViewProperties = CType(tabSheet.SelectedTab, MultiCurveTab).GetViewDescriptor().ViewProperties
            Case WorksheetState.DataList
                Dim ctrl As CurveListControl = (CType(tabSheet.SelectedTab, DataListTab)).DataListControl
                Properties.DatalistProperties = ctrl.GetCopyOfViewProperties()

        End Select
    End Sub
    ''' <summary>
    ''' Pushes the stored defaults onto the selected tab; the reverse of SetDefaultViewSettings.
    ''' </summary>
    Private Sub ApplyDefaultViewSettings()
        Select Case State
            Case WorksheetState.Curve, WorksheetState.NewCurve
                CType(tabSheet.SelectedTab, CurveTab).CurveControl.SetProperties(Properties.CurveViewProperties)
            Case WorksheetState.MultiCurve
                CType(tabSheet.SelectedTab, MultiCurveTab).MultiCurveControl.SetProperties(Properties.MultiCurveViewProperties)
            Case WorksheetState.DataList
                CType(tabSheet.SelectedTab, DataListTab).DataListControl.SetProperties(Properties.DatalistProperties)
        End Select
    End Sub

    ''' <summary>
    ''' Acts only when the closing tab is selected. It selects the last page, or the page before it
    ''' when the closing tab is itself last, and never goes below index 0. With pages 0 to 2,
    ''' closing page 2 selects page 1 and closing page 1 selects page 2. It must run while the
    ''' closing tab is still in TabPages.
    ''' </summary>
    Private Sub SelectTabAfterClose(ByVal closingTab As TabPage)
        If closingTab Is tabSheet.SelectedTab Then
            Dim newIndex As Integer = tabSheet.TabPages.Count - 1
            If newIndex = tabSheet.TabPages.IndexOf(closingTab) Then
                newIndex -= 1
            End If
            newIndex = Math.Max(newIndex, 0)
            tabSheet.SelectedIndex = newIndex
        End If
    End Sub

#End Region

#Region " Add File ( tabbed views ) Open/Close and Create Handlers "

    ''' <summary>
    ''' Opens a tab for each selected curve in the multi-curve tab or data list; a curve tab already
    ''' shows its only curve, and other states do nothing.
    ''' </summary>
    Private Sub ViewSelectedCurves()
        Select Case State
            Case WorksheetState.Curve
            Case WorksheetState.MultiCurve
                ViewCurves(CType(tabSheet.SelectedTab, MultiCurveTab).SelectedCurves)
            Case WorksheetState.DataList
                Dim dataListCtrl = (CType(tabSheet.SelectedTab, DataListTab)).DataListControl

                ViewCurves(DataList.GetSelectedCurves())
            Case Else
                'Do nothing if not a list !!!!
        End Select

    End Sub
    ''' <summary>
    ''' Opens the multi-curve tab's current curve or the data grid's current row.
    ''' </summary>
    Private Sub ViewCurve()
        Select Case State
            Case WorksheetState.Curve
                ' Do nothing , already viewing the selected curve as only one can be selected.
            Case WorksheetState.MultiCurve
                ViewCurve(CType(tabSheet.SelectedTab, MultiCurveTab).SelectedCurve, True)
            Case WorksheetState.DataList
                Dim dataListCtrl = (CType(tabSheet.SelectedTab, DataListTab)).DataListControl
                ViewCurve(dataListCtrl.DataGrid.CurrentCurve(), True)

            Case Else
                'Do nothing if not a list !!!!
        End Select
    End Sub
    ''' <summary>
    ''' Opens or reuses a tab for each curve and selects the last one, which is also returned; an
    ''' empty list returns Nothing.
    ''' </summary>
    Public Function ViewCurves(ByVal curves As CurveList) As CurveTab
        Dim aCurveTab As CurveTab = Nothing
        For Each curve As IVCurve In curves

            aCurveTab = ViewCurve(curve, True)


        Next
        tabSheet.SelectedTab = aCurveTab
        Return aCurveTab
    End Function
    ''' <summary>
    ''' Rejects curves outside this document with a message, reuses a tab already showing the curve,
    ''' and otherwise adds a new curve tab. The resulting tab is selected in every case.
    ''' </summary>
    Public Function ViewCurve(ByVal curve As IVCurve, ByVal showIt As Boolean) As CurveTab
        If curve Is Nothing Then Return Nothing
        If Not DataDocument.Curves.Contains(curve) Then
            MessageBox.Show("Curve ID " & curve.CurveID.ToString & " not found." & vbCrLf & "Cannot view curve.", "Curve not Found", MessageBoxButtons.OK)
            Return Nothing
        End If

        ' Return a curve that is already open in a tab.
        Dim aCurveTab As CurveTab = GetCurveTabPageOf(curve)


        ' open a new tab.
        If aCurveTab Is Nothing Then
            aCurveTab = AddCurveTab(curve)
            tabSheet.SelectedTab = aCurveTab
        End If

        tabSheet.SelectedTab = aCurveTab
        Return aCurveTab

    End Function
#End Region

    ''' <summary>
    ''' Shows the data-points dialog for the selected curve, the multi-curve tab's curves or the
    ''' data list's selection, starting from the worksheet's saved dialog properties; these are
    ''' stored back only when the dialog returns OK.
    ''' </summary>
    Private Sub ViewDataPoints()

        Select Case State
            Case WorksheetState.Curve, WorksheetState.NewCurve
                Dim curves As New CurveList
                curves.Add(CType(tabSheet.SelectedTab, CurveTab).CurveControl.Curve)
                Dim vdp As New ViewDataPointsDialog(curves)
                vdp.SetPropertiesToMatch(Properties.ViewDataPointsProperties)
                vdp.IsHighContrastMode = IsHighContrastMode()
                If vdp.ShowDialog() = DialogResult.OK Then
                    Properties.ViewDataPointsProperties = vdp.Properties
                End If

            Case WorksheetState.MultiCurve
                Dim vdp As New ViewDataPointsDialog(CType(tabSheet.SelectedTab, MultiCurveTab).Curves)
                vdp.SetPropertiesToMatch(Properties.ViewDataPointsProperties)
                vdp.IsHighContrastMode = IsHighContrastMode()
                If vdp.ShowDialog() = DialogResult.OK Then
                    Properties.ViewDataPointsProperties = vdp.Properties
                End If

            Case WorksheetState.DataList
                Dim vdp As New ViewDataPointsDialog(DataList.DataGrid.GetSelectedCurves())
                vdp.SetPropertiesToMatch(Properties.ViewDataPointsProperties)
                vdp.IsHighContrastMode = IsHighContrastMode()
                If vdp.ShowDialog() = DialogResult.OK Then
                    Properties.ViewDataPointsProperties = vdp.Properties
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the context menu from scratch each time it opens. Its items call the same handlers
    ''' as the main menu entries, and those handlers act on the current State, so the menu follows
    ''' whichever tab is selected.
    ''' </summary>
    Private Sub UpdateEditContextMenu()
        Dim copy As New ToolStripMenuItem("Copy", Nothing, New System.EventHandler(AddressOf CopyToolStripMenuItem_Click))
        Dim delete As New ToolStripMenuItem("Delete", Nothing, New System.EventHandler(AddressOf DeleteToolStripMenuItem_Click))
        Dim uentry As New ToolStripMenuItem("Edit User Entries", Nothing, New System.EventHandler(AddressOf UserEntriesToolStripMenuItem_Click))
        m_cmsEditContextMenu.Items.Clear()
        Dim viewMenu As New ToolStripMenuItem("View Curve", Nothing, New System.EventHandler(AddressOf CurveToolStripMenuItem1_Click))
        Dim normMenu As New ToolStripMenuItem("Normalize Curve", Nothing, New System.EventHandler(AddressOf NormalizeToolStripMenuItem_Click))
        Dim multiMenu As New ToolStripMenuItem("MultiPlot", Nothing, New System.EventHandler(AddressOf MultiPlotSelectedToolStripMenuItem_Click))
        m_cmsEditContextMenu.Items.Add(viewMenu)
        m_cmsEditContextMenu.Items.Add(normMenu)
        m_cmsEditContextMenu.Items.Add("-")
        m_cmsEditContextMenu.Items.Add(multiMenu)
        m_cmsEditContextMenu.Items.Add("-")
        m_cmsEditContextMenu.Items.Add(copy)
        m_cmsEditContextMenu.Items.Add(delete)
        m_cmsEditContextMenu.Items.Add("-")
        m_cmsEditContextMenu.Items.Add(uentry)

    End Sub
    ''' <summary>
    ''' Both methods only forward to the auto-curve form when it is open.
    ''' </summary>
    Public Sub EnableAutoCurves()
        If Not AutoForm Is Nothing Then
            AutoForm.EnableAutoCurves()
        End If
    End Sub
    Public Sub DisableAutoCurves()
        If Not AutoForm Is Nothing Then
            AutoForm.DisableAutoCurves()
        End If
    End Sub

    Private Sub UpdateContrastMode()
        m_ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)
    End Sub

    ''' <summary>
    ''' The auto-fill name button turns green when auto-fill is on and gray when it is off, with
    ''' white text either way.
    ''' </summary>
    Private Sub UpdateAutoFillStatus()
        If AutoFillEnabledToolStripMenuItem.Checked Then
            tsbAutoFillName.BackColor = System.Drawing.Color.Green
            tsbAutoFillName.ForeColor = System.Drawing.Color.White
        Else
            tsbAutoFillName.BackColor = System.Drawing.Color.Gray
            tsbAutoFillName.ForeColor = System.Drawing.Color.White
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The auto-curve form is closed before the document is disposed.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Release resources here.
        CloseAutoCurves()
        DataDocument.Dispose()
        MyBase.OnClosing(e)

    End Sub

    ''' <summary>
    ''' Recreates the tabs described in the document's view descriptors, skipping entries of other
    ''' types. The menu checks are then loaded from the auto configuration, page 0 is selected and
    ''' State is set directly. Setting State directly covers the case where the index was already 0
    ''' and no change event runs. The auto-fill name box is bound to the configuration, and Dirty is
    ''' cleared last because adding tabs set it.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' add previously open curves and multicurves
        If Not DataDocument.ViewDescriptors Is Nothing Then
            For Each obj As Object In DataDocument.ViewDescriptors
                Dim aType As Type = obj.GetType()
                If aType Is GetType(CurveViewDescriptor) Then
                    Dim aCurveDescriptor As CurveViewDescriptor = CType(obj, CurveViewDescriptor)
                    AddCurveTab(aCurveDescriptor)
                ElseIf aType Is GetType(MultiCurveViewDescriptor) Then
                    Dim aIVMultiCurveTab As MultiCurveViewDescriptor = CType(obj, MultiCurveViewDescriptor)
                    AddMultiCurveTab(aIVMultiCurveTab)

                End If
            Next
        End If
        ' color the autonormalize button depening on the state of the settings
        AutoNormalizeToolStripMenuItem.Checked = Properties.AutoConfiguration.AutoNormalize
        AutoFillEnabledToolStripMenuItem.Checked = Properties.AutoConfiguration.AutoFillEnabled


        tabSheet.SelectedIndex = 0
        m_State = WorksheetState.DataList
        m_bInitFlag = False


        ' The binding keeps the toolbar text in step with AutoFillName, including changes made
        ' through OpenAutoFillSetup.
        tsbAutoFillName.TextBox.DataBindings.Add("Text", Properties.AutoConfiguration, "AutoFillName")
        UpdateAutoFillStatus()
        Dirty = False
    End Sub
    Private Sub MultiCurveTabClosingEventHandler(ByVal sender As MultiCurveTab)
        TabClosing(sender)

    End Sub

    ''' <summary>
    ''' Detaches the handlers wired in AddMultiCurveTab before choosing a new selection.
    ''' </summary>
    Private Sub MultiCurveTabClosedEventHandler(ByVal sender As MultiCurveTab)
        RemoveMultiCurveTabEvenetHandlers(sender)
        SelectTabAfterClose(sender)
        Dirty = True

    End Sub

    Private Sub AddMultiCurveTabEvenetHandlers(ByVal multiTab As MultiCurveTab)
        AddHandler multiTab.Closed, AddressOf MultiCurveTabClosedEventHandler
        AddHandler multiTab.CurveDoubleClick, AddressOf MultiCurveTabCurveDoubleClickHandler
        AddHandler multiTab.IsClosing, AddressOf MultiCurveTabClosingEventHandler
    End Sub

    Private Sub RemoveMultiCurveTabEvenetHandlers(ByVal multiTab As MultiCurveTab)
        RemoveHandler multiTab.Closed, AddressOf MultiCurveTabClosedEventHandler
        RemoveHandler multiTab.CurveDoubleClick, AddressOf MultiCurveTabCurveDoubleClickHandler
        RemoveHandler multiTab.IsClosing, AddressOf MultiCurveTabClosingEventHandler
    End Sub

    ''' <summary>
    ''' Moves the selection off the closing tab while it is still in TabPages.
    ''' </summary>
    Private Sub TabClosing(ByVal tab As TabPage)
        SelectTabAfterClose(tab)

        Dim newIndex As Integer = tabSheet.TabPages.Count - 1
        If newIndex = tabSheet.TabPages.IndexOf(tab) Then
            newIndex -= 1
        End If
        newIndex = Math.Max(newIndex, 0)

    End Sub
    Private Sub CurveTabClosingEventHandler(ByVal sender As CurveTab)
        TabClosing(sender)
    End Sub

    ''' <summary>
    ''' Removes the closed tab from the tab control and disposes it, after detaching the handlers
    ''' that tie it to this form.
    ''' </summary>
    Private Sub CurveTabCloseEventHandler(ByVal sender As CurveTab)
        RemoveCurveTabEventHandlers(sender)
        tabSheet.Controls.Remove(sender)
        sender.Dispose()
        Dirty = True
    End Sub

    Private Sub CurveTabCurveDoubleClickedEventHandler(ByVal sender As CurveTab, ByVal curve As IVCurve)
        ViewCurve(curve, True)
    End Sub

    ''' <summary>
    ''' Keep these pairs symmetrical: each AddHandler here has a RemoveHandler in the matching
    ''' Remove method.
    ''' </summary>
    Private Sub AddCurveTabEventHandlers(ByVal curveTab As CurveTab)
        AddHandler curveTab.Closed, AddressOf CurveTabCloseEventHandler
        AddHandler curveTab.IsClosing, AddressOf CurveTabClosingEventHandler
        AddHandler curveTab.CurveDoubleClicked, AddressOf CurveTabCurveDoubleClickedEventHandler
    End Sub
    Private Sub RemoveCurveTabEventHandlers(ByVal curveTab As CurveTab)
        RemoveHandler curveTab.Closed, AddressOf CurveTabCloseEventHandler
        RemoveHandler curveTab.IsClosing, AddressOf CurveTabClosingEventHandler
        RemoveHandler curveTab.CurveDoubleClicked, AddressOf CurveTabCurveDoubleClickedEventHandler
    End Sub

    Private Sub AddNewCurveTabEventHandlers(ByVal curveTab As NewCurveTab)

        AddHandler curveTab.NewCurveControl.NewCurveComplete, AddressOf NewCurveCompleteEventHandler
        AddHandler curveTab.IsClosing, AddressOf NewCurveTabIsClosingEventHandler
    End Sub

    Private Sub RemoveNewCurveTabEventHandlers(ByVal curveTab As NewCurveTab)
        RemoveHandler curveTab.NewCurveControl.NewCurveComplete, AddressOf NewCurveCompleteEventHandler
        RemoveHandler curveTab.IsClosing, AddressOf NewCurveTabIsClosingEventHandler
    End Sub
    Private Sub CurveTabSettingsChangedEventHandler(ByVal sender As Object, ByVal e As CurveViewControlEventArgs)
        ' set dirt flag to true forcing the worksheet to save changes.
        Dirty = True

    End Sub

#Region " Change handlers "
    ''' <summary>
    ''' Acts on new-curve tabs only. It saves the control's auto-read switches to the worksheet
    ''' properties and copies the control's curve counter back, so the next new-curve tab continues
    ''' from it.
    ''' </summary>
    Private Sub NewCurveTabIsClosingEventHandler(ByVal sender As CurveTab)

        If sender.GetType() Is GetType(NewCurveTab) Then
            Dim nctab As NewCurveTab = CType(sender, NewCurveTab)
            RemoveNewCurveTabEventHandlers(nctab)
            If Not nctab.NewCurveControl Is Nothing Then
                Properties.NewCurveSettings.Irrad1AutoEnabled = nctab.NewCurveControl.AutoReadIrrad1Enabled
                Properties.NewCurveSettings.Irrad2AutoEnabled = nctab.NewCurveControl.AutoReadIrrad2Enabled
                Properties.NewCurveSettings.Temp1AutoEnabled = nctab.NewCurveControl.AutoReadTemp1Enabled
                Properties.NewCurveSettings.Temp2AutoEnabled = nctab.NewCurveControl.AutoReadTemp2Enabled
                NewCurveCount = nctab.NewCurveControl.NewCurveCount
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' When auto-normalize is on, any plain tab for the finished curve is closed and replaced by a
    ''' tab for its normalized result, which also shows the original curve. If normalization fails,
    ''' no tab is added. The worksheet is marked dirty in every case.
    ''' </summary>
    Private Sub NewCurveCompleteEventHandler(ByVal sender As Object, ByVal curve As IVCurve)
        If Properties.AutoConfiguration.AutoNormalize Then
            ' If a CurveTab view exists for this curve, get rid of it. The normalized curve can
            ' serve as the veiw.

            Dim tbPage As CurveTab = GetCurveTabPageOf(curve)
            If tbPage IsNot Nothing Then
                RemoveTab(tbPage)
            End If
            ' Add the new normailzed curve viw which will also have the new, raw, curve.
            Dim aCurveTab As CurveTab = AddNormalizedCurveTab(curve)
            If aCurveTab IsNot Nothing Then
                aCurveTab.CurveControl.ShowOriginalCurve = True
            End If

        End If

        Dirty = True

    End Sub

    ''' <summary>
    ''' Maps the selected tab's exact type to State. An unknown type counts as the data list, and a
    ''' failure such as having no selected tab sets None. TabChanged is raised from the Finally, so
    ''' listeners hear about every change.
    ''' </summary>
    Private Sub tabSheet_TabIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabSheet.SelectedIndexChanged
        Try
            ' Sets an enumerated state flag indicating the type of the current selected tab.
            If tabSheet.SelectedTab.GetType() Is GetType(CurveTab) Then
                m_State = WorksheetState.Curve
            ElseIf tabSheet.SelectedTab.GetType() Is GetType(NewCurveTab) Then
                m_State = WorksheetState.NewCurve
            ElseIf tabSheet.SelectedTab.GetType() Is GetType(MultiCurveTab) Then
                m_State = WorksheetState.MultiCurve
            ElseIf tabSheet.SelectedTab.GetType() Is GetType(DataListTab) Then
                m_State = WorksheetState.DataList
            Else
                m_State = WorksheetState.DataList
            End If
        Catch exp As Exception
            Dim anExp As Exception = exp
            m_State = WorksheetState.None
        Finally
            ' Send event indicating the type of the now selected tab.
            RaiseEvent TabChanged(Me, m_State)
        End Try
    End Sub
    ''' <summary>
    ''' Lets OpenAutoCurves create a fresh form next time, however this one was closed.
    ''' </summary>
    Private Sub m_AutoForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_AutoForm.FormClosed
        m_AutoForm = Nothing
    End Sub
    ''' <summary>
    ''' Moves the selection off an auto-curve tab that is closing.
    ''' </summary>
    Private Sub AutoCurveTabClosingEventHandler(ByVal sender As AutoCurveTab)
        SelectTabAfterClose(sender)
        Dim newIndex As Integer = tabSheet.TabPages.Count - 1
        If newIndex = tabSheet.TabPages.IndexOf(sender) Then
            newIndex -= 1
        End If
        newIndex = Math.Max(newIndex, 0)
    End Sub

    ''' <summary>
    ''' Detaches its own handlers from the closed auto-curve tab and marks the worksheet dirty.
    ''' </summary>
    Private Sub AutoCurveTabCloseEventHandler(ByVal sender As AutoCurveTab)

        RemoveHandler sender.Closed, AddressOf AutoCurveTabCloseEventHandler
        RemoveHandler sender.IsClosing, AddressOf AutoCurveTabClosingEventHandler
        Dirty = True
    End Sub

    ''' <summary>
    ''' Opens, or reuses, a tab for the auto-curve form's most recent curve, if there is one.
    ''' </summary>
    Private Sub m_AutoForm_LastCurveButtonClick(ByVal sender As Object) Handles m_AutoForm.LastCurveButtonClick

        If Not AutoForm.LastCurve Is Nothing Then
            ViewCurve(AutoForm.LastCurve, True)
        End If
    End Sub

    Private Sub m_DataList_Curve_DoubleClick(ByVal sender As Object, ByVal e As CurveListUserControlEventArgs) Handles m_DataList.Curve_DoubleClick
        ViewCurve(e.Curve, True)
    End Sub

    ''' <summary>
    ''' Starts with everything disabled except View Data Points, then enables entries by state. In
    ''' the data list, Original Curve depends on the current row being normalized and View Curve on
    ''' any selection. The multi-plot entries additionally depend on the parent's full mode.
    ''' </summary>
    Private Sub ViewToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem.DropDownOpening
        ViewCurveToolStripMenuItem.Enabled = False
        OriginalCurveToolStripMenuItem.Enabled = False
        MultiPlotCheckedToolStripMenuItem.Enabled = False
        MultiPlotSelectedToolStripMenuItem.Enabled = False

        ViewDataPointsToolStripMenuItem.Enabled = True


        Select Case State
            Case WorksheetState.DataList

                Dim dataCtrl As CurveListControl = (CType(tabSheet.SelectedTab, DataListTab)).DataListControl

                Dim curve As IVCurve = dataCtrl.DataGrid.CurrentCurve
                If Not curve Is Nothing Then
                    OriginalCurveToolStripMenuItem.Enabled = curve.Normalized
                End If
                If dataCtrl.GetSelectedCurves.Count > 0 Then
                    ViewCurveToolStripMenuItem.Enabled = True
                    MultiPlotSelectedToolStripMenuItem.Enabled = Me.MyParent.IsRunningInFullMode


                End If
                If dataCtrl.GetCheckedCurves.Count > 0 Then
                    MultiPlotCheckedToolStripMenuItem.Enabled = Me.MyParent.IsRunningInFullMode

                End If

            Case WorksheetState.Curve
                Dim curve As IVCurve = (CType(tabSheet.SelectedTab, CurveTab)).Curve
                If Not curve Is Nothing Then
                    OriginalCurveToolStripMenuItem.Enabled = curve.Normalized
                End If
            Case WorksheetState.NewCurve
                ViewCurveToolStripMenuItem.Enabled = False
            Case WorksheetState.MultiCurve
                ViewCurveToolStripMenuItem.Enabled = True
        End Select
    End Sub


    ''' <summary>
    ''' Handles View Curve from both the main menu and the context menu.
    ''' </summary>
    Private Sub CurveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewCurveToolStripMenuItem.Click
        ViewSelectedCurves()
    End Sub

    ''' <summary>
    ''' Opens the source curve of a normalized curve, from a curve tab or from the data grid's
    ''' current row; curves that are not normalized do nothing.
    ''' </summary>
    Private Sub OriginalCurveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OriginalCurveToolStripMenuItem.Click
        Select Case State
            Case WorksheetState.Curve


                Dim curve As IVCurve = (CType(tabSheet.SelectedTab, CurveTab)).Curve
                If curve.Normalized Then
                    ViewCurve(curve.OriginalCurve, True)
                End If

            Case WorksheetState.MultiCurve
            Case WorksheetState.DataList
                Dim dataListCtrl = (CType(tabSheet.SelectedTab, DataListTab)).DataListControl

                Dim selCurve As IVCurve = dataListCtrl.DataGrid.CurrentCurve()
                If selCurve.Normalized Then
                    ViewCurve(selCurve.OriginalCurve, True)
                End If


        End Select

    End Sub
    ''' <summary>
    ''' The multi-plot entries act only from the data list.
    ''' </summary>
    Private Sub MultiPlotSelectedToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiPlotSelectedToolStripMenuItem.Click
        Select Case State
            Case WorksheetState.Curve
            Case WorksheetState.MultiCurve
            Case WorksheetState.DataList
                MultiCurveSelected()
        End Select
    End Sub
    Private Sub MultiPlotCheckedToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiPlotCheckedToolStripMenuItem.Click
        Select Case State
            Case WorksheetState.Curve
            Case WorksheetState.MultiCurve
            Case WorksheetState.DataList
                MultiCurveChecked()

        End Select

    End Sub

    Private Sub SetDefaultLayoutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetDefaultViewSettings()
    End Sub

    Private Sub ApplyDefaultViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplyDefaultViewSettings()
    End Sub
    Private Sub ViewDataPointsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewDataPointsToolStripMenuItem.Click
        ViewDataPoints()
    End Sub
    Private Sub PlotPropertiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenPlotOptionsDialog()
    End Sub

    ''' <summary>
    ''' Everything starts disabled. In the data list, copy, delete and user entries need at least
    ''' one selected curve; in a multi-curve tab, remove-selected and user entries need a selection.
    ''' </summary>
    Private Sub EditToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.DropDownOpening
        CopyToolStripMenuItem.Enabled = False
        RemoveSelectedToolStripMenuItem.Enabled = False
        CopyCheckedToolStripMenuItem.Enabled = False
        DeleteToolStripMenuItem.Enabled = False
        PasteToolStripMenuItem.Enabled = False
        SelectAllToolStripMenuItem.Enabled = False
        UserEntriesToolStripMenuItem.Enabled = False
        CheckSelectedToolStripMenuItem.Enabled = False
        UncheckSelectedToolStripMenuItem.Enabled = False


        Select Case State
            Case WorksheetState.DataList
                CheckSelectedToolStripMenuItem.Enabled = True
                CopyCheckedToolStripMenuItem.Enabled = True
                PasteToolStripMenuItem.Enabled = True
                SelectAllToolStripMenuItem.Enabled = True
                UncheckSelectedToolStripMenuItem.Enabled = True

                If DataList.GetNumberOfSelectedCurves = 0 Then
                    CopyToolStripMenuItem.Enabled = False
                    DeleteToolStripMenuItem.Enabled = False
                    UserEntriesToolStripMenuItem.Enabled = False
                Else
                    DeleteToolStripMenuItem.Enabled = True
                    CopyToolStripMenuItem.Enabled = True
                    UserEntriesToolStripMenuItem.Enabled = True
                End If

            Case WorksheetState.Curve
                CopyToolStripMenuItem.Enabled = True
                DeleteToolStripMenuItem.Enabled = True
                PasteToolStripMenuItem.Enabled = True

            Case WorksheetState.NewCurve
                CopyToolStripMenuItem.Enabled = True
                DeleteToolStripMenuItem.Enabled = True
                PasteToolStripMenuItem.Enabled = True


            Case WorksheetState.MultiCurve

                PasteToolStripMenuItem.Enabled = True

                CopyToolStripMenuItem.Enabled = True
                If (CType(tabSheet.SelectedTab, MultiCurveTab)).SelectedCurves.Count > 0 Then
                    RemoveSelectedToolStripMenuItem.Enabled = True
                    UserEntriesToolStripMenuItem.Enabled = True
                End If


        End Select
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Copy()
    End Sub

    ''' <summary>
    ''' Checked curves go both to the shared clipboard object, for Paste, and through
    ''' CopyGridRowCellsToClipboard as grid cells.
    ''' </summary>
    Private Sub CopyCheckedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyCheckedToolStripMenuItem.Click
        Select Case State

            Case WorksheetState.Curve
            Case WorksheetState.MultiCurve
                ' Do nothing
            Case WorksheetState.DataList
                Dim curves = DataList.GetCheckedCurves()
                InternalClipBoardObject = curves
                DataList.CopyGridRowCellsToClipboard(curves)
        End Select



    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Paste()
    End Sub

    ''' <summary>
    ''' A curve tab deletes its curve and the data list deletes its selection; other states do
    ''' nothing.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim selected As Object = tabSheet.SelectedTab
        Select Case State
            Case WorksheetState.Curve
                CType(selected, CurveTab).DeleteCurve()

            Case WorksheetState.MultiCurve
                Return
            Case WorksheetState.DataList
                ' calls command handler when clicked.
                CType(selected, DataListTab).DataListControl.Delete()

        End Select
    End Sub
    ''' <summary>
    ''' Only a multi-curve tab acts, removing its selected curves from the view.
    ''' </summary>
    Private Sub RemoveSelectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveSelectedToolStripMenuItem.Click

        Select Case State
            Case WorksheetState.Curve
                Return
            Case WorksheetState.MultiCurve
                CType(tabSheet.SelectedTab, MultiCurveTab).RemoveSelectedCurves()
            Case WorksheetState.DataList
                Return



        End Select
    End Sub


    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click

        Select Case State
            Case WorksheetState.Curve
                Return
            Case WorksheetState.MultiCurve
                Return
            Case WorksheetState.DataList
                DataList.SelectAll()

        End Select
    End Sub




    ''' <summary>
    ''' Check, uncheck and uncheck-all act only on the data list.
    ''' </summary>
    Private Sub CheckSelectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckSelectedToolStripMenuItem.Click
        If tabSheet.SelectedTab.GetType() Is GetType(CurveTab) Then

            ' Do nothing
        ElseIf tabSheet.SelectedTab.GetType() Is GetType(MultiCurveTab) Then
            ' Do nothing
        ElseIf tabSheet.SelectedTab.GetType() Is GetType(DataListTab) Then
            DataList.CheckSelected()
        End If

    End Sub

    Private Sub UncheckSelectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckSelectedToolStripMenuItem.Click
        If tabSheet.SelectedTab.GetType() Is GetType(CurveTab) Then

            ' Do nothing
        ElseIf tabSheet.SelectedTab.GetType() Is GetType(MultiCurveTab) Then
            ' Do nothing
        ElseIf tabSheet.SelectedTab.GetType() Is GetType(DataListTab) Then
            DataList.UncheckSelected()
        End If

    End Sub
    Private Sub UncheckAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAllToolStripMenuItem.Click
        If tabSheet.SelectedTab.GetType() Is GetType(CurveTab) Then

            ' Do nothing
        ElseIf tabSheet.SelectedTab.GetType() Is GetType(MultiCurveTab) Then
            ' Do nothing
        ElseIf tabSheet.SelectedTab.GetType() Is GetType(DataListTab) Then
            DataList.UncheckAll()
        End If

    End Sub

    ''' <summary>
    ''' Edits user entries for the data grid's or multi-curve tab's selection in a modal dialog that
    ''' is disposed afterwards. Other states return, and an empty selection shows a warning.
    ''' </summary>
    Private Sub UserEntriesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserEntriesToolStripMenuItem.Click

        Dim curves As CurveList
        Select Case State

            Case WorksheetState.DataList
                curves = DataList.DataGrid.GetSelectedCurves()
            Case WorksheetState.MultiCurve
                curves = CType(tabSheet.SelectedTab, MultiCurveTab).SelectedCurves
            Case WorksheetState.Curve, WorksheetState.NewCurve
                Return
            Case Else
                Return
        End Select
        If Not curves Is Nothing AndAlso curves.Count > 0 Then
            Dim aForm As EditUserSettingsForm = New EditUserSettingsForm(Me, curves)
            aForm.ShowDialog()
            aForm.Dispose()

        Else
            MessageBox.Show("You must select at least one curve before editting user entries.", "Edit User Entries", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    Private Sub CurveToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurveToolStripMenuItem.DropDownOpening
        CurveMenuDropDown()
    End Sub

    Private Sub NormalizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalizeToolStripMenuItem.Click
        NormalizeNow()
    End Sub

    ''' <summary>
    ''' Toggles the check and saves it in the auto configuration, which NewCurveCompleteEventHandler
    ''' reads for each finished curve.
    ''' </summary>
    Private Sub AutoNormalizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoNormalizeToolStripMenuItem.Click

        AutoNormalizeToolStripMenuItem.Checked = Not AutoNormalizeToolStripMenuItem.Checked
        Properties.AutoConfiguration.AutoNormalize = AutoNormalizeToolStripMenuItem.Checked

    End Sub

    Private Sub AutoFillEnabledToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoFillEnabledToolStripMenuItem.CheckedChanged
        UpdateAutoFillStatus()
    End Sub

    ''' <summary>
    ''' Toggling the check raises CheckedChanged, which recolours the auto-fill button; the saved
    ''' state is what TakeNewCurve reads through the menu check.
    ''' </summary>
    Private Sub AutoFillEnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoFillEnabledToolStripMenuItem.Click
        AutoFillEnabledToolStripMenuItem.Checked = Not AutoFillEnabledToolStripMenuItem.Checked
        Properties.AutoConfiguration.AutoFillEnabled = AutoFillEnabledToolStripMenuItem.Checked

    End Sub

    Private Sub ToggleAmpRangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleAmpRangeToolStripMenuItem.Click

        ' check to see if we are looking at newcurvetabs
        If State = WorksheetState.NewCurve Then
            ' get control for the tab adnd swap the radio buttons for the amp range.
            Dim aNewCurveViewControl As NewCurveViewControl = CType(tabSheet.SelectedTab, NewCurveTab).NewCurveControl
            ' Flips the high range, then sets low to the opposite of the new high value, so
            ' exactly one of the two ends up checked.
            aNewCurveViewControl.radIhigh.Checked = Not (aNewCurveViewControl.radIhigh.Checked)
            aNewCurveViewControl.radIlow.Checked = Not (aNewCurveViewControl.radIhigh.Checked)

        End If
    End Sub

    Private Sub m_cmsEditContextMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles m_cmsEditContextMenu.Opening
        UpdateEditContextMenu()
    End Sub

    Private Sub m_AutoForm_StatusChanged(ByVal sender As Object, ByVal status As AutoCurveSetupForm.AutoCurveStatus) Handles m_AutoForm.StatusChanged
        RaiseEvent AutoCurveStatusChanged(Me, status)
    End Sub

    ''' <summary>
    ''' Next and Previous need at least two tabs; Close is offered for any tab except the data list.
    ''' </summary>
    Private Sub TabsToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabsToolStripMenuItem.DropDownOpening
        NextTabToolStripMenuItem.Enabled = False
        PreviousTabToolStripMenuItem.Enabled = False
        CloseTabToolStripMenuItem.Enabled = False
        CloseAllTabsToolStripMenuItem.Enabled = True


        If tabSheet.TabCount > 1 Then
            NextTabToolStripMenuItem.Enabled = True
            PreviousTabToolStripMenuItem.Enabled = True
        End If

        Select Case State
            Case WorksheetState.DataList
            Case WorksheetState.Curve
                CloseTabToolStripMenuItem.Enabled = True

            Case WorksheetState.NewCurve
                CloseTabToolStripMenuItem.Enabled = True

            Case WorksheetState.MultiCurve
                CloseTabToolStripMenuItem.Enabled = True

        End Select
    End Sub

    Private Sub NextTabToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextTabToolStripMenuItem.Click
        ' Wraps around: from the last page, e.g. index 2 of 3, it goes to 0.
        Dim tab As Integer = tabSheet.SelectedIndex + 1
        If tab >= tabSheet.TabPages.Count Then
            tab = 0
        End If
        tabSheet.SelectedIndex = tab
    End Sub

    Private Sub PreviousTabToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousTabToolStripMenuItem.Click
        ' From index 0 it wraps to the last page.
        Dim tab As Integer = tabSheet.SelectedIndex - 1
        If tab < 0 Then
            tab = tabSheet.TabPages.Count - 1
        End If
        tabSheet.SelectedIndex = tab

    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllTabsToolStripMenuItem.Click
        CloseAllTabs()
    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseTabToolStripMenuItem.Click
        CloseSelectedTab()
    End Sub
    Private Sub tsbAutoFillName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAutoFillName.Click

        OpenAutoFillSetup()
    End Sub
    Private Sub SetAsDefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAsDefaultToolStripMenuItem.Click
        SetDefaultViewSettings()
    End Sub

    Private Sub ApplyDefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDefaultToolStripMenuItem.Click
        ApplyDefaultViewSettings()
    End Sub

    Private Sub ShowHideColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowHideColumnsToolStripMenuItem.Click

    End Sub

    Private Sub PlotOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotOptionsToolStripMenuItem.Click
        OpenPlotOptionsDialog()

    End Sub

    Private Sub AutoFitAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoFitAllToolStripMenuItem.Click
        AutoFitAllColumns()
    End Sub

    Private Sub AutoFitCurrentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoFitCurrentToolStripMenuItem.Click
        AutoFitCurrentColumn()


    End Sub

    Private Sub ApplyDefaultWidthsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDefaultWidthsToolStripMenuItem.Click
        ApplyDefaultColumnWidths()

    End Sub
    ''' <summary>
    ''' Resizes every column of the data grid or of a multi-curve tab's grid; curve views have no
    ''' grid, and the cursor is restored in the Finally.
    ''' </summary>
    Private Sub AutoFitAllColumns()
        Cursor.Current = Cursors.WaitCursor
        Try
            Select Case State
                Case WorksheetState.DataList
                    DataList.DataGrid.AutoResizeColumns()

                Case WorksheetState.Curve
                Case WorksheetState.NewCurve
                Case WorksheetState.MultiCurve
                    If tabSheet.SelectedTab.GetType() Is GetType(MultiCurveTab) Then
                        Dim mcCtrl As MultiCurveViewControl = (CType(tabSheet.SelectedTab, MultiCurveTab)).MultiCurveControl
                        mcCtrl.DataGrid.AutoResizeColumns()
                    End If
            End Select
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub AutoFitCurrentColumn()
        Cursor.Current = Cursors.WaitCursor
        Try
            Select Case State
                Case WorksheetState.DataList
                    ' Errors from resizing the current column are ignored.
                    Dim acolumneIndex As Integer = DataList.DataGrid.CurrentCell.ColumnIndex()
                    Try
                        DataList.DataGrid.AutoResizeColumn(acolumneIndex)
                    Catch ex As Exception
                    End Try


                Case WorksheetState.Curve
                Case WorksheetState.NewCurve
                Case WorksheetState.MultiCurve
                    If tabSheet.SelectedTab.GetType() Is GetType(MultiCurveTab) Then
                        Dim mcCtrl As MultiCurveViewControl = (CType(tabSheet.SelectedTab, MultiCurveTab)).MultiCurveControl
                        Dim aColumneIndex As Integer = mcCtrl.DataGrid.CurrentCell.ColumnIndex
                        Try
                            mcCtrl.DataGrid.AutoResizeColumn(aColumneIndex)
                        Catch ex As Exception
                        End Try

                    End If
            End Select
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Restores the grid's default column widths for the data list or the multi-curve view.
    ''' </summary>
    Private Sub ApplyDefaultColumnWidths()
        Cursor.Current = Cursors.WaitCursor
        Try
            Select Case State
                Case WorksheetState.DataList
                    DataList.DataGrid.ApplyDefaultColumnWidths()
                Case WorksheetState.Curve
                Case WorksheetState.NewCurve
                Case WorksheetState.MultiCurve
                    If tabSheet.SelectedTab.GetType() Is GetType(MultiCurveTab) Then
                        Dim mcCtrl As MultiCurveViewControl = (CType(tabSheet.SelectedTab, MultiCurveTab)).MultiCurveControl
                        mcCtrl.DataGrid.ApplyDefaultColumnWidths()
                    End If
            End Select
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Show/Hide Columns refreshes the relevant grid's own hide/show menu and then uses it as its
    ''' drop-down.
    ''' </summary>
    Private Sub FormatToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles FormatToolStripMenuItem.DropDownOpening
        ShowHideColumnsToolStripMenuItem.Enabled = False
        PlotOptionsToolStripMenuItem.Enabled = False
        SetAsDefaultToolStripMenuItem.Enabled = False
        ApplyDefaultToolStripMenuItem.Enabled = False
        AutoFitAllToolStripMenuItem.Enabled = False
        AutoFitCurrentToolStripMenuItem.Enabled = False
        ApplyDefaultWidthsToolStripMenuItem.Enabled = False


        Select Case State
            Case WorksheetState.DataList
                SetAsDefaultToolStripMenuItem.Enabled = True
                ApplyDefaultToolStripMenuItem.Enabled = True

                AutoFitAllToolStripMenuItem.Enabled = True
                AutoFitCurrentToolStripMenuItem.Enabled = True

                ApplyDefaultWidthsToolStripMenuItem.Enabled = True
                DataList.DataGrid.UpdateHideShowContextMenu(True)
                ShowHideColumnsToolStripMenuItem.DropDown = DataList.DataGrid.HideShowContextMenu
                ShowHideColumnsToolStripMenuItem.Enabled = True


            Case WorksheetState.Curve
                SetAsDefaultToolStripMenuItem.Enabled = True
                ApplyDefaultToolStripMenuItem.Enabled = True
                PlotOptionsToolStripMenuItem.Enabled = True

            Case WorksheetState.NewCurve
                SetAsDefaultToolStripMenuItem.Enabled = True
                ApplyDefaultToolStripMenuItem.Enabled = True
                PlotOptionsToolStripMenuItem.Enabled = True
            Case WorksheetState.MultiCurve
                SetAsDefaultToolStripMenuItem.Enabled = True
                ApplyDefaultToolStripMenuItem.Enabled = True
                PlotOptionsToolStripMenuItem.Enabled = True

                AutoFitAllToolStripMenuItem.Enabled = True
                AutoFitCurrentToolStripMenuItem.Enabled = True

                ApplyDefaultWidthsToolStripMenuItem.Enabled = True

                CType(tabSheet.SelectedTab, MultiCurveTab).UpdateHideShowContextMenu(True)
                ShowHideColumnsToolStripMenuItem.DropDown = CType(tabSheet.SelectedTab, MultiCurveTab).HideShowContextMenu
                ShowHideColumnsToolStripMenuItem.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Bundles the page event arguments with a drawing area and a points flag; PrintPage fills only
    ''' PrintPageArgs.
    ''' </summary>
    Public Structure PrintCurveArgs
        Public PrintPageArgs As System.Drawing.Printing.PrintPageEventArgs
        Public Bounds As Rectangle
        Public PrintPoints As Boolean


    End Structure

    ''' <summary>
    ''' Carried between print callbacks in m_PrintingState; reset by MoreInitializing, and the page
    ''' number is reset again by BeginPrint.
    ''' </summary>
    Public Structure PrintPageState
        ' begin with page 1
        Public PrintPageNumber As Integer
        ' Initialize to zero (the first curve)
        Public PrintCurveIndex As Integer
        ' used to pass which control (multiplot) is doing the printing
        Public WhatIsPrinting As Object
        Public PointIndex As Integer
        Public PlotPrinted As Boolean


    End Structure

    ''' <summary>
    ''' Kind of the selected tab; None marks a selection whose type could not be read.
    ''' </summary>
    Public Enum WorksheetState
        None
        DataList
        Curve
        NewCurve
        MultiCurve
    End Enum
End Class
