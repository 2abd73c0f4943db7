''' <summary>
''' A page-setup form that loads an IVPC_PageSettings object into its controls and writes the
''' controls back into that same object. PageSettings must be assigned before the form loads,
''' because the Load handler calls Initialize, which reads it. Margins are shown divided by 100 and
''' stored multiplied by 100, so a stored margin of 100 appears as 1. Each button handler calls
''' UpdateSettings before setting Action, so a caller that sees OK, PRINT or PREVIEW finds
''' PageSettings already updated.
''' </summary>
Public Class PageSetupDialog

#Region "Public Members"
    Public Enum ActionValue
        CANCEL
        OK
        PRINT
        PREVIEW
    End Enum
#End Region

#Region "Private Members"
    Private m_pageSettings As IVPC_PageSettings
    ''' <summary>
    ''' Starts as CANCEL, and only the OK, Print and Preview handlers change it, so closing the form
    ''' any other way reports a cancel.
    ''' </summary>
    Private m_action As ActionValue = ActionValue.CANCEL

#End Region

#Region "Public Properties"
    Public Property PageSettings() As IVPC_PageSettings
        Get
            Return m_pageSettings
        End Get
        Set(ByVal Value As IVPC_PageSettings)
            m_pageSettings = Value
        End Set
    End Property

    Public ReadOnly Property Action() As ActionValue
        Get
            Return m_action
        End Get
    End Property

    Public Property ShowPreviewButton() As Boolean
        Get
            Return butPrintPreview.Visible
        End Get
        Set(ByVal Value As Boolean)
            butPrintPreview.Visible = Value
        End Set
    End Property

    Public Property ShowPrintButton() As Boolean
        Get
            Return butPrint.Visible
        End Get
        Set(ByVal Value As Boolean)
            butPrint.Visible = Value
        End Set
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Mirrors Initialize in reverse, so a margin spinner showing 0.5 is stored as 50.
    ''' </summary>
    Public Sub UpdateSettings()

        PageSettings.Header = txtHeader.Text
        PageSettings.Footer = txtFooter.Text
        PageSettings.Margins.Top = nudTop.Value * 100
        PageSettings.Margins.Right = nudRight.Value * 100
        PageSettings.Margins.Bottom = nudBottom.Value * 100
        PageSettings.Margins.Left = nudLeft.Value * 100

        PageSettings.Landscape = radLandscape.Checked
        PageSettings.PrintPageNumbers = Me.chkPageNumbers.Checked

        Dim paperSize As Printing.PaperSize
        ' Matches the combo text against every size the printer reports. If nothing is selected or
        ' no name matches, PaperSize keeps its old value. If names repeat, the last match wins.
        For Each paperSize In Me.PageSettings.PrinterSettings.PaperSizes
            If (Not cmbSize.SelectedItem Is Nothing) AndAlso cmbSize.SelectedItem.ToString.CompareTo(paperSize.PaperName) = 0 Then
                Me.PageSettings.PaperSize = paperSize
            End If
        Next

        Dim source As Printing.PaperSource
        ' Follows the same matching rules as the paper-size loop, applied to the printer's paper
        ' sources.
        For Each source In Me.PageSettings.PrinterSettings.PaperSources
            If (Not cmbSource.SelectedItem Is Nothing) AndAlso cmbSource.SelectedItem.ToString.CompareTo(source.SourceName) = 0 Then
                Me.PageSettings.PaperSource = source
            End If
        Next

        PageSettings.PrintCurveDetails = Me.chkPrintCurveDetails.Checked
        PageSettings.PrintPoints = Me.chkPrintPoints.Checked
        PageSettings.PrintGrid = Me.chkPrintGrid.Checked
        PageSettings.NumCurvesAcross = nudNumCurvesAcrossCurveList.Value
        PageSettings.NumCurvesDown = nudNumCurvesDownCurveList.Value
    End Sub


    ''' <summary>
    ''' Items are appended without clearing, so each extra call to this method adds the size and
    ''' source names to the lists again.
    ''' </summary>
    Public Sub Initialize()

        txtHeader.Text = PageSettings.Header
        txtFooter.Text = PageSettings.Footer

        ' A stored margin of 25 shows as 0.25, the inverse of the multiplication in
        ' UpdateSettings.
        nudTop.Value = PageSettings.Margins.Top / 100
        nudRight.Value = PageSettings.Margins.Right / 100
        nudBottom.Value = PageSettings.Margins.Bottom / 100
        nudLeft.Value = PageSettings.Margins.Left / 100

        ' UpdateSettings reads only radLandscape, so checking radPortrait here matters only as the
        ' alternative to landscape.
        If PageSettings.Landscape Then
            radLandscape.Checked = True
        Else
            radPortrait.Checked = True
        End If

        Me.chkPageNumbers.Checked = PageSettings.PrintPageNumbers

        Dim paperSize As Printing.PaperSize
        For Each paperSize In Me.PageSettings.PrinterSettings.PaperSizes
            cmbSize.Items.Add(paperSize.PaperName)
        Next

        Dim source As Printing.PaperSource
        For Each source In Me.PageSettings.PrinterSettings.PaperSources
            cmbSource.Items.Add(source.SourceName)
        Next

        ' These lines must follow the loops above, because SelectedItem can only pick an entry
        ' that is already in Items.
        cmbSize.SelectedItem = PageSettings.PaperSize.PaperName
        cmbSource.SelectedItem = PageSettings.PaperSource.SourceName

        Me.chkPrintCurveDetails.Checked = PageSettings.PrintCurveDetails
        Me.chkPrintPoints.Checked = PageSettings.PrintPoints
        Me.chkPrintGrid.Checked = PageSettings.PrintGrid

        Me.nudNumCurvesAcrossCurveList.Value = PageSettings.NumCurvesAcross
        Me.nudNumCurvesDownCurveList.Value = PageSettings.NumCurvesDown
    End Sub
#End Region

#Region "Forms Events"
    Private Sub PageSetupDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    ''' <summary>
    ''' Unlike the Print and Preview handlers, this handler neither sets DialogResult nor closes the
    ''' form itself.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        UpdateSettings()
        m_action = ActionValue.OK

    End Sub

    Private Sub butPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrint.Click
        UpdateSettings()
        m_action = ActionValue.PRINT
        ' Print and Preview both return DialogResult OK, so callers must read Action to tell them
        ' apart.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrintPreview.Click
        UpdateSettings()
        m_action = ActionValue.PREVIEW
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


#End Region

End Class
