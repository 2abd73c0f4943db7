''' <summary>
''' Modal dialog that lets the user choose which curves to export, keeping the choice only in three
''' radio buttons rather than a field. CurveRange reads and writes those buttons, the constructor
''' applies the default once the designer has built them, and the OK and Cancel handlers set
''' DialogResult before closing.
''' </summary>
Public Class ExportOptionsDlg
    Public Enum CurveRanges
        Selection = 0
        Checked = 1
        All = 2
    End Enum
    Private Const DEFAULT_CURVE_RANGE As ExportOptionsDlg.CurveRanges = ExportOptionsDlg.CurveRanges.Selection
    'Export Curves Options
    Public Property CurveRange() As CurveRanges
        Get
            ' Buttons are tested in the order All, Selection, Checked; if none is checked,
            ' Selection is returned.
            If radAllCurves.Checked = True Then
                Return CurveRanges.All
            ElseIf radSelectedCurves.Checked = True Then
                Return CurveRanges.Selection
            ElseIf radCheckedCurves.Checked = True Then
                Return CurveRanges.Checked
            Else
                Return CurveRanges.Selection
            End If
        End Get
        Set(ByVal value As CurveRanges)
            ' An undefined value such as CType(5, CurveRanges) falls to Case Else and checks the
            ' Selection button.
            Select Case value
                Case CurveRanges.All
                    radAllCurves.Checked = True
                Case CurveRanges.Selection
                    radSelectedCurves.Checked = True
                Case CurveRanges.Checked
                    radCheckedCurves.Checked = True
                Case Else
                    radSelectedCurves.Checked = True
            End Select
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before Close lets a ShowDialog caller tell OK from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first, because the CurveRange setter touches the radio buttons
    ''' it creates.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the default curve range
        Me.CurveRange = DEFAULT_CURVE_RANGE

    End Sub
End Class
