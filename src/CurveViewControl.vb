' A Windows Forms user control that shows one IV curve. It holds a MultiPlot chart, text boxes
' bound to the curve's fields, a category selector, and an option to overlay the original curve on
' a normalized one. The constructor builds the chart, and OnLoad calls Initialize, which wires the
' bindings, fills the category list, draws the chart and then sets m_Init. Once m_Init is set,
' later option changes redraw the chart and category picks are written back to the curve. Events
' from the curve and the data document keep the category box in step and close the view when its
' curve is deleted.
Imports System.ComponentModel
Imports System.Drawing.Printing


Public Class CurveViewControl
    Implements IHighContrastMode

    ''' <summary>
    ''' Selector number used for "unfiled": UpdateCategoryBox shows an unfiled curve as 1, and
    ''' DataChanged and the selector handler map 1 (and -1) back to DataDocument.UnfiledCatNum, so
    ''' the value round-trips.
    ''' </summary>
    Const THIS_CURVE As Integer = 1
    Const PEN_WIDTH As Single = 25.0F
    Const CURVE_COLOR As KnownColor = KnownColor.Blue
    Const ORIGINAL_COLOR As KnownColor = KnownColor.Gray
    Const NORMALIZED_COLOR As KnownColor = KnownColor.LimeGreen

    Const CF_TEXT As Integer = 1
    Const CF_BITMAP As Integer = 2
    Const CF_METAFILEPICT As Integer = 3
    Const CF_SYLK As Integer = 4
    Const CF_DIF As Integer = 5
    Const CF_TIFF As Integer = 6
    Const CF_OEMTEXT As Integer = 7
    Const CF_DIB As Integer = 8
    Const CF_PALETTE As Integer = 9
    Const CF_PENDATA As Integer = 10
    Const CF_RIFF As Integer = 11
    Const CF_WAVE As Integer = 12
    Const CF_UNICODETEXT As Integer = 13
    Const CF_ENHMETAFILE As Integer = 14

    ''' <summary>
    ''' CurveDoubleClick is raised only for chart series that carry a curve. CloseButtonClick is
    ''' raised by the close button and also when the document deletes this control's curve.
    ''' </summary>
    Public Event CurveDoubleClick(ByVal sender As Object, ByVal e As CurveViewControlEventArgs)
    Public Event CloseButtonClick(ByVal sender As CurveViewControl)

    ''' <summary>
    ''' The control's own unsaved-change flag. Dirty ORs it with the chart's flag.
    ''' </summary>
    Private m_Dirty As Boolean = False
    Protected WithEvents m_Curve As IVCurve
    Private WithEvents m_DataDocument As IvDataDocument
    ''' <summary>
    ''' Stays False until Initialize finishes. It gates the redraw in ShowOriginalCurve and the
    ''' category write-back in the selector handler, so setup does not trigger either.
    ''' </summary>
    Private m_Init As Boolean = False

    ''' <summary>
    ''' The bindings are kept in WithEvents fields so the Format handlers below can attach to them.
    ''' Those handlers turn raw curve values into display text.
    ''' </summary>
    Friend WithEvents m_Irrad1Binding As System.Windows.Forms.Binding
    Friend WithEvents m_Irrad2Binding As System.Windows.Forms.Binding
    Friend WithEvents m_Temp1Binding As System.Windows.Forms.Binding
    Friend WithEvents m_Temp2Binding As System.Windows.Forms.Binding
    Private WithEvents m_TimeBinding As System.Windows.Forms.Binding
    Private WithEvents m_DateBinding As System.Windows.Forms.Binding
    Private WithEvents m_VocBinding As System.Windows.Forms.Binding
    Private WithEvents m_IscBinding As System.Windows.Forms.Binding
    Private WithEvents m_PowerBinding As System.Windows.Forms.Binding
    Private WithEvents m_VpeakBinding As System.Windows.Forms.Binding
    Private WithEvents m_IpeakBinding As System.Windows.Forms.Binding
    Private WithEvents m_FillFactorBinding As System.Windows.Forms.Binding

    Friend WithEvents m_chtPlot As MultiPlot
    Private m_ShowOriginal As Boolean
    ''' <summary>
    ''' Set by Close so the CurveDeleting handler does not raise CloseButtonClick a second time for
    ''' a view that is already closing.
    ''' </summary>
    Private m_Closing As Boolean = False
    Private m_IsHighContrastMode As Boolean = False

    Private m_ControlHelper As New ControlHelper

    ''' <summary>
    ''' UpdateContrastMode reapplies this font to lblGraphText after ControlHelper runs, so the
    ''' label ends with this font in both contrast modes.
    ''' </summary>
    Private m_GraphTextLabelFont As Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

    ''' <summary>
    ''' Builds the chart in code at the location and size of pnlGraphText, so it fills the same
    ''' area. It is anchored on all four sides, so it resizes with the control.
    ''' </summary>
    Friend Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Graph text starts empty and hidden; ShowGraphText must be called to show the panel.
        GraphText = ""
        HideGraphText()

        m_chtPlot = New MultiPlot

        ' The chart's properties are set between SuspendLayout and ResumeLayout, and the chart is
        ' added to Controls before layout resumes.
        m_chtPlot.SuspendLayout()

        m_chtPlot.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom

        m_chtPlot.UseLinePatterns = False
        m_chtPlot.LineWidth = 2

        m_chtPlot.Location = New System.Drawing.Point(Me.pnlGraphText.Location.X, Me.pnlGraphText.Location.Y)
        m_chtPlot.MarkerInterval = 16
        m_chtPlot.Name = "chtPlot"
        m_chtPlot.ShowLegend = True
        Me.m_chtPlot.Size = New System.Drawing.Size(Me.pnlGraphText.Size.Width, Me.pnlGraphText.Size.Height)
        m_chtPlot.TabIndex = 1
        m_chtPlot.UseMarkers = False
        m_chtPlot.Visible = True
        Me.Controls.Add(m_chtPlot)
        m_chtPlot.ResumeLayout()

    End Sub

    Public ReadOnly Property Plot() As MultiPlot
        Get
            Return m_chtPlot
        End Get
    End Property

    'Controls visibility of original curve on graph
    Public Property ShowOriginalCurve() As Boolean
        Get
            Return m_ShowOriginal
        End Get
        Set(ByVal Value As Boolean)
            ' Acts only on a real change. The checkbox is bound back to this property (see
            ' Initialize), so setting Checked here feeds back a value that is now equal and stops.
            ' The redraw waits for m_Init, but any change marks the view dirty.
            If m_ShowOriginal <> Value Then
                m_ShowOriginal = Value
                chkShowOriginal.Checked = Value
                If m_Init Then
                    DrawThisCurve()
                End If
                Me.Dirty = True
            End If
        End Set
    End Property

    Public Property GraphText() As String
        Get
            Return lblGraphText.Text
        End Get
        Set(ByVal Value As String)
            Me.lblGraphText.Text = Value
        End Set
    End Property

    Public Property Dirty() As Boolean
        Get
            ' True when either the control's flag or the chart's flag is set.
            Dirty = m_Dirty Or m_chtPlot.Dirty
        End Get
        Set(ByVal Value As Boolean)
            ' Setting True marks only the control's own flag. Setting False clears both, which is
            ' how Initialize and OnLoad reset the view to unmodified.
            m_Dirty = Value
            If Not Value Then m_chtPlot.Dirty = Value

            Return
        End Set
    End Property

    Public ReadOnly Property Curve() As IVCurve
        Get
            Return m_Curve
        End Get
    End Property

    Public ReadOnly Property DataDocument() As IvDataDocument
        Get
            ' Reads through Curve rather than m_DataDocument. The constructor sets both from the
            ' same curve.
            Return Curve.DataDocument
        End Get

    End Property

    Friend ReadOnly Property CurveID() As Integer
        Get
            Return Curve.CurveID
        End Get
    End Property

    Public ReadOnly Property CurvePlot() As MultiPlot
        Get
            Return m_chtPlot
        End Get
    End Property

    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal Value As Boolean)
            ' Only a real change restyles the control and marks it dirty.
            If Me.m_IsHighContrastMode <> Value Then
                m_IsHighContrastMode = Value

                UpdateContrastMode()

                Me.Dirty = True
            End If
        End Set
    End Property

    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

    Protected Property IsClosing() As Boolean
        Get
            Return m_Closing
        End Get
        Set(ByVal Value As Boolean)
            m_Closing = Value
        End Set
    End Property

#Region "Methods"

    ''' <summary>
    ''' Runtime constructor. MyClass.New builds the chart first. In design mode no curve is
    ''' attached, so the curve-based members must not be used there. Assigning m_DataDocument hooks
    ''' its CurveDeleting event through WithEvents.
    ''' </summary>
    Public Sub New(ByRef crv As IVCurve, ByVal properties As CurveViewProperties)
        MyClass.New()
        If Not Me.DesignMode Then
            m_Curve = crv
            m_DataDocument = m_Curve.DataDocument
            Plot.Properties = properties.PlotProperties
        End If
    End Sub

    ''' <summary>
    ''' Called from OnLoad. The descriptive text boxes get two-way bindings. The measured and
    ''' derived values get one-way bindings with formatters. The checkbox is bound to
    ''' ShowOriginalCurve. The chart is drawn while m_Init is still False, and the view is marked
    ''' clean at the end so setup does not count as an edit.
    ''' </summary>
    Public Sub Initialize()

        txtName.DataBindings.Add("Text", Curve, "Name")
        txtSite.DataBindings.Add("Text", Curve, "Site")
        txtSubsys.DataBindings.Add("Text", Curve, "Subsys")
        txtModule.DataBindings.Add("Text", Curve, "ModuleID")
        txtMisc.DataBindings.Add("Text", Curve, "Misc")
        txtNotes.DataBindings.Add("Text", Curve, "Notes")
        ' The normalization report is set once as plain text and is not bound, so later changes to
        ' NormData do not show here.
        Me.txtNormData.Text = Normalization.GetNormalizationReportText(Curve.NormData)

        m_Irrad1Binding = New Binding("Text", Curve, "Irrad1.Value")
        txtIrrad1.DataBindings.Add(m_Irrad1Binding)

        m_Irrad2Binding = New Binding("Text", Curve, "Irrad2.Value")
        txtIrrad2.DataBindings.Add(m_Irrad2Binding)

        m_Temp1Binding = New Binding("Text", Curve, "Temp1.Value")
        txtTemp1.DataBindings.Add(m_Temp1Binding)

        m_Temp2Binding = New Binding("Text", Curve, "Temp2.Value")
        txtTemp2.DataBindings.Add(m_Temp2Binding)

        ' DataSourceUpdateMode.Never keeps any edits in these boxes from writing back to the
        ' curve. Date_Time feeds both the time box and the date box, each with its own formatter.
        m_TimeBinding = New Binding("Text", Curve, "Date_Time", False, DataSourceUpdateMode.Never)
        txtTime.DataBindings.Add(m_TimeBinding)

        m_DateBinding = New Binding("Text", Curve, "Date_Time", False, DataSourceUpdateMode.Never)
        txtDate.DataBindings.Add(m_DateBinding)

        m_FillFactorBinding = New Binding("Text", Curve, "FillFactor", False, DataSourceUpdateMode.Never)
        txtFillFactor.DataBindings.Add(m_FillFactorBinding)

        m_VocBinding = New Binding("Text", Curve, "Voc", False, DataSourceUpdateMode.Never)
        txtVoc.DataBindings.Add(m_VocBinding)

        m_IscBinding = New Binding("Text", Curve, "Isc", False, DataSourceUpdateMode.Never)
        txtIsc.DataBindings.Add(m_IscBinding)

        m_PowerBinding = New Binding("Text", Curve, "PeakPower", False, DataSourceUpdateMode.Never)
        txtPower.DataBindings.Add(m_PowerBinding)

        m_VpeakBinding = New Binding("Text", Curve, "Vpeak", False, DataSourceUpdateMode.Never)
        txtVpeak.DataBindings.Add(m_VpeakBinding)

        m_IpeakBinding = New Binding("Text", Curve, "Ipeak", False, DataSourceUpdateMode.Never)
        txtIpeak.DataBindings.Add(m_IpeakBinding)

        Me.chkShowOriginal.DataBindings.Add("Checked", Me, "ShowOriginalCurve", False, DataSourceUpdateMode.OnPropertyChanged)

        Me.catCatSel.ShowAll = False
        Me.catCatSel.CatList = DataDocument.Categories
        ' Passing True makes the irradiance and temperature boxes read-only before the form is
        ' shown.
        DisableEditting(True)

        UpdateForm()

        ' Only a normalized curve gets the "Normalized" title prefix and a usable show-original
        ' checkbox.
        If Curve.Normalized Then
            Me.Text = "Normalized " & Me.Text

            chkShowOriginal.Enabled = True
            chkShowOriginal.Visible = True
        Else
            chkShowOriginal.Enabled = False
            chkShowOriginal.Visible = False
        End If

        ' From here on, category selections and ShowOriginalCurve changes take effect.
        m_Init = True

        Me.Dirty = False

    End Sub

    ''' <summary>
    ''' If a text box has focus, it copies its selected text and returns Nothing; otherwise the
    ''' chart's CurveList is returned. GetType Is compares exact types, so a control derived from
    ''' TextBox or RichTextBox falls through to the chart copy.
    ''' </summary>
    Public Function Copy() As CurveList
        If Me.ActiveControl IsNot Nothing Then
            If Me.ActiveControl.GetType Is GetType(System.Windows.Forms.RichTextBox) Then
                DirectCast(Me.ActiveControl, System.Windows.Forms.RichTextBox).Copy()
                Return Nothing
            ElseIf Me.ActiveControl.GetType Is GetType(System.Windows.Forms.TextBox) Then
                DirectCast(Me.ActiveControl, System.Windows.Forms.TextBox).Copy()
                Return Nothing
            End If
        End If
        Return m_chtPlot.Copy()
    End Function

    ''' <summary>
    ''' Pastes only into a focused TextBox or RichTextBox. With any other focus, nothing happens.
    ''' </summary>
    Public Sub Paste(ByVal internalClipBoardObject As Object)
        If Me.ActiveControl IsNot Nothing Then

            If Me.ActiveControl.GetType Is GetType(System.Windows.Forms.RichTextBox) Then
                DirectCast(Me.ActiveControl, System.Windows.Forms.RichTextBox).Paste()
            ElseIf Me.ActiveControl.GetType Is GetType(System.Windows.Forms.TextBox) Then
                DirectCast(Me.ActiveControl, System.Windows.Forms.TextBox).Paste()
            End If

        End If
    End Sub

    Public Sub Delete()
        ' The default button is No (Button2), so pressing Enter does not delete. If the document
        ' then raises CurveDeleting for this curve, the handler below closes the view.
        If MessageBox.Show("WARNING: Do you want to permanently delete this IV Curve from the database?", _
        "Delete Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            DataDocument.DeleteCurve(Curve)
        End If
    End Sub

    Public Sub ShowGraphText()
        Me.pnlGraphText.Visible = True
    End Sub

    Public Sub HideGraphText()
        Me.pnlGraphText.Visible = False
    End Sub

    ''' <summary>
    ''' Syncs the category box before redrawing. Subclasses can override to add more refresh steps.
    ''' </summary>
    Public Overridable Sub UpdateForm()
        UpdateCategoryBox()
        DrawThisCurve()
    End Sub

    Public Sub SetProperties(ByVal sourceProps As CurveViewProperties)

        ' The plot settings are copied between BeginEdit and Endedit so they are applied as one
        ' batch. Plot.Properties is not replaced.
        Plot.BeginEdit()
        Me.Plot.LineWidth = sourceProps.PlotProperties.LineWidth
        Me.Plot.UseLinePatterns = sourceProps.PlotProperties.UseLinePatterns

        Me.Plot.MarkerInterval = sourceProps.PlotProperties.MarkerInterval
        Me.Plot.PlotMode = sourceProps.PlotProperties.PlotMode
        Me.Plot.UseMarkers = sourceProps.PlotProperties.UseMarkers
        Me.Plot.ShowPeakPower = sourceProps.PlotProperties.ShowPeakPower
        Plot.Endedit()

    End Sub

#End Region

    ''' <summary>
    ''' Passing True makes the four measurement boxes read-only and turns off their validation;
    ''' passing False reverses both.
    ''' </summary>
    Friend Sub DisableEditting(ByVal en As Boolean)
        txtIrrad1.ReadOnly = en
        txtIrrad2.ReadOnly = en
        txtTemp1.ReadOnly = en
        txtTemp2.ReadOnly = en
        ' Read-only boxes must not write their rounded text back when validated.
        txtIrrad1.CausesValidation = Not en
        txtIrrad2.CausesValidation = Not en
        txtTemp1.CausesValidation = Not en
        txtTemp2.CausesValidation = Not en
    End Sub

    ''' <summary>
    ''' A new printer is created for each print job. PrintPage uses it, so BeginPrint must run first
    ''' in every job.
    ''' </summary>
    Private printer As SingleCurvePrinter
    Public Sub BeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
        printer = New SingleCurvePrinter
        printer.BeginPrint(Curve, Plot, e)
    End Sub

    Public Sub PrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        printer.PrintPage(e)
    End Sub

    Public Sub EndPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
        'everything accomplished in PrintPage

    End Sub

    ''' <summary>
    ''' IsClosing is set first so a deletion during the close does not raise CloseButtonClick again.
    ''' DataChanged then writes the selected category to the curve, unless the control is already
    ''' disposed.
    ''' </summary>
    Public Overridable Sub Close()
        IsClosing = True
        If Not Me.IsDisposed Then
            DataChanged()
        End If
    End Sub

    ''' <summary>
    ''' Clears the chart and adds the curves again each time. A normalized curve with the original
    ''' shown is labelled "Normalized" with the original overlaid and a legend. Every other case
    ''' shows the single curve with a blank label and no legend.
    ''' </summary>
    Private Sub DrawThisCurve()
        Try
            CurvePlot.BeginEdit()
            CurvePlot.ClearAll()

            If Curve.Normalized Then    'draw this curve on top of original visually distinguishing
                If ShowOriginalCurve Then
                    CurvePlot.AddCurve(Curve, "Normalized")
                    CurvePlot.ShowLegend = True
                    Me.AddOriginalCurve()
                Else
                    CurvePlot.AddCurve(Curve, " ")
                    CurvePlot.ShowLegend = False
                End If
            Else
                CurvePlot.AddCurve(Curve, " ")
                CurvePlot.ShowLegend = False

            End If

        Catch ex As Exception
            Dim i As Integer
            i = 1
        Finally
            ' Runs even when drawing throws, so each BeginEdit is matched by Endedit.
            CurvePlot.Endedit()
        End Try

    End Sub

    ''' <summary>
    ''' If the curve has no original, the user is told, and the checkbox and legend are turned off
    ''' so the option does not stay checked without an original to show.
    ''' </summary>
    Private Sub AddOriginalCurve()
        Dim crv As IVCurve = Curve.OriginalCurve
        If crv IsNot Nothing Then
            CurvePlot.AddCurve(crv, "Original")
            CurvePlot.ShowLegend = True

        Else
            MessageBox.Show("Original IV Curve could not be found", "Curve not found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            chkShowOriginal.Checked = False
            CurvePlot.ShowLegend = False

        End If
    End Sub


    ''' <summary>
    ''' Maps the selector to a category number. -2 keeps the curve's current category; -1 and
    ''' THIS_CURVE mean unfiled; any other value is looked up by the selected name. Errors are
    ''' ignored, so closing still completes.
    ''' </summary>
    Private Sub DataChanged()
        Try
            Select Case catCatSel.SelectedCatNum
                Case -2  ' multiple
                    'allow bindings to set category
                Case -1, THIS_CURVE
                    Curve.CategoryNumber = DataDocument.UnfiledCatNum
                Case Else
                    Curve.CategoryNumber = DataDocument.GetCatNum(catCatSel.SelectedCatName)
            End Select
        Catch
            'Handle NULL curve database and control errors
        End Try

    End Sub

    ''' <summary>
    ''' Reverse of the mapping in DataChanged. For example, an unfiled curve shows as 1
    ''' (THIS_CURVE), and selecting 1 again stores UnfiledCatNum, so the round trip keeps the
    ''' category.
    ''' </summary>
    Private Sub UpdateCategoryBox()

        'Update control to display right category
        If Curve.CategoryNumber = DataDocument.UnfiledCatNum Then
            catCatSel.SelectedCatNum = THIS_CURVE
        Else
            catCatSel.SelectedCatNum = Curve.CategoryNumber
        End If

    End Sub

    ''' <summary>
    ''' Moves bm through positions 0 to Count-1 and compares each row by reference. On a match it
    ''' returns the index and leaves bm there. With no match it returns 0, but bm is left at the
    ''' last position. Each Current must be a DataRowView, or DirectCast throws.
    ''' </summary>
    Private Function FindBindingPositon(ByRef sourceRow As DataRow, ByVal bm As BindingManagerBase) As Integer
        Dim i As Integer
        With bm
            For i = 0 To .Count - 1
                bm.Position = i
                If DirectCast(bm.Current, DataRowView).Row Is sourceRow Then
                    Return i
                End If
            Next
        End With
        Return 0

    End Function

    ''' <summary>
    ''' ControlHelper restyles the whole control first, and then the graph-text panel gets a flat
    ''' border in high contrast and a 3D border otherwise.
    ''' </summary>
    Private Sub UpdateContrastMode()
        Me.ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)
        If IsHighContrastMode Then
            pnlGraphText.BorderStyle = BorderStyle.FixedSingle
        Else
            pnlGraphText.BorderStyle = BorderStyle.Fixed3D
        End If
        lblGraphText.Font = m_GraphTextLabelFont
    End Sub

    '***************************************************************
    '
    '   FORMAT EVENT HANDLERS
    '
    '***************************************************************

    Public Sub Irrad1Format _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_Irrad1Binding.Format

        ' Format handlers change only what the box shows. Each passes the raw bound value to the
        ' matching shared formatter, and the curve's value is left as it is.
        e.Value = Irradiance.FormatIrradiance(e.Value)

    End Sub

    Public Sub Irrad2Format _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_Irrad2Binding.Format

        e.Value = Irradiance.FormatIrradiance(e.Value)

    End Sub

    Public Sub Temp1Format _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_Temp1Binding.Format

        e.Value = Temperature.FormatTemperature(e.Value)

    End Sub

    Public Sub Temp2Format _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_Temp2Binding.Format

        e.Value = Temperature.FormatTemperature(e.Value)

    End Sub

    Public Sub VocFormat _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_VocBinding.Format

        e.Value = IVCurve.FormatVolts(e.Value)

    End Sub

    Public Sub VpeakFormat _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_VpeakBinding.Format

        e.Value = IVCurve.FormatVolts(e.Value)

    End Sub

    Public Sub IpeakFormat _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_IpeakBinding.Format

        e.Value = IVCurve.FormatAmps(e.Value)

    End Sub

    Public Sub IscFormat _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_IscBinding.Format

        e.Value = IVCurve.FormatAmps(e.Value)

    End Sub

    Public Sub PowerFormat _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_PowerBinding.Format

        e.Value = IVCurve.FormatPower(e.Value)

    End Sub

    Public Sub FillFactorFormat _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_FillFactorBinding.Format

        e.Value = IVCurve.FormatFillFactor(e.Value)

    End Sub

    Public Sub TimeFormat _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_TimeBinding.Format

        ' Time and date come from the same Date_Time value; FormatTime and Formatdate each show
        ' their own part of it.
        e.Value = IVCurve.FormatTime(e.Value)

    End Sub

    Public Sub DateFormat _
        (ByVal sender As Object, ByVal e As ConvertEventArgs) Handles m_DateBinding.Format

        e.Value = IVCurve.Formatdate(e.Value)

    End Sub

#Region "EVENT HANDLERS"

    'Raises closing event to let owner know the tabbed view should be removed.
    Protected Sub OnClose()
        ' Also raised by the CurveDeleting handler, so the owner removes the view the same way in
        ' both cases.
        RaiseEvent CloseButtonClick(Me)
    End Sub

    ''' <summary>
    ''' Initialize runs at load time, after the designer controls exist. The normalization panel is
    ''' shown only for normalized curves. Dirty is cleared in design mode too.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        If Not Me.DesignMode Then
            Initialize()
            pnlNormInfo.Visible = Curve.Normalized
        End If
        Me.Dirty = False

    End Sub

    Private Sub catCatSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles catCatSel.SelectedIndexChanged

        ' Runs only after Initialize. Unlike DataChanged there is no -2 case here, so -2 falls to
        ' Case Else and is looked up by the selected name.
        If Not Me.DesignMode AndAlso m_Init Then
            Select Case catCatSel.SelectedCatNum
                Case -1, THIS_CURVE
                    Curve.CategoryNumber = DataDocument.UnfiledCatNum
                Case Else
                    Curve.CategoryNumber = DataDocument.GetCatNum(catCatSel.SelectedCatName)
            End Select
        End If

        Return
    End Sub

    Protected Sub butCloseTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCloseTab.Click
        OnClose()
    End Sub

    Private Sub m_chtPlot_SeriesDoubleClick(ByVal sender As Object, ByVal e As MultiPlotEventArgs) Handles m_chtPlot.SeriesDoubleClick
        ' Series without a curve are ignored. The event's second argument is always Nothing here.
        If e.Curve IsNot Nothing Then
            RaiseEvent CurveDoubleClick(Me, New CurveViewControlEventArgs(e.Curve, Nothing))
        End If
    End Sub

    Private Sub DataDocument_CurveDeleting(ByVal sender As IVPC3.IvDataDocument, ByVal deletedCurve As IVPC3.IVCurve) Handles m_DataDocument.CurveDeleting
        ' If this curve is deleted, the view asks to be closed unless it is already closing. If
        ' only its original is deleted, the overlay is turned off, which redraws the chart and
        ' marks the view dirty.
        If deletedCurve Is Me.Curve Then
            If Not IsClosing Then   'close to indicate deletion
                RaiseEvent CloseButtonClick(Me)
            End If
        ElseIf deletedCurve Is Me.Curve.OriginalCurve Then
            ShowOriginalCurve = False
        End If

    End Sub

    Private Sub txtNotes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNotes.KeyDown

    End Sub

    Private Sub txtIrrad1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIrrad1.DoubleClick
        ' Shows the reading's InfoText in a modal popup; Using disposes the dialog after it
        ' closes.
        Using idlg As New InfoPopupDialog(Curve.Irrad1.InfoText)
            idlg.Text = "Irradiance 1"
            idlg.ShowDialog()
        End Using
    End Sub

    Private Sub txtIrrad2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIrrad2.DoubleClick
        Using idlg As New InfoPopupDialog(Curve.Irrad2.InfoText)
            idlg.Text = "Irradiance 2"
            idlg.ShowDialog()
        End Using
    End Sub

    Private Sub txtTemp1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemp1.DoubleClick
        Using idlg As New InfoPopupDialog(Curve.Temp1.InfoText)
            idlg.Text = "Temperature 1"
            idlg.ShowDialog()
        End Using
    End Sub

    Private Sub txtTemp2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemp2.DoubleClick
        Using idlg As New InfoPopupDialog(Curve.Temp2.InfoText)
            idlg.Text = "Temperature 2"
            idlg.ShowDialog()
        End Using
    End Sub

    Private Sub m_Curve_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles m_Curve.PropertyChanged
        ' Keeps the selector in step when CategoryNumber changes from outside this control.
        If e.PropertyName = "CategoryNumber" Then
            UpdateCategoryBox()
        End If
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        ' The help topic path is relative.
        IvpcHelp.OpenHelpTopic(Me, "html\curve_view.htm")
    End Sub

#End Region

End Class
