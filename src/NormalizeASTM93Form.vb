''' <summary>
''' Edits a NormASTM93 object's fields through two-way data bindings on the form's text boxes, and
''' can switch to a high-contrast look. The parameterized constructor first runs the default one so
''' the designer controls exist, then binds each box to one property of the supplied object. Setting
''' IsHighContrastMode to a new value passes the form to the shared ControlHelper and then reapplies
''' a large bold title font. The details button shows a fixed legend of the symbols used in the
''' normalization.
''' </summary>
Public Class NormalizeASTM93Form
    Inherits System.Windows.Forms.Form
    Implements IHighContrastMode

    ''' <summary>
    ''' Assigned only by the parameterized constructor; stays Nothing when the form is built with
    ''' New().
    ''' </summary>
    Private m_Normalization As NormASTM93

    Private m_IsHighContrastMode As Boolean = False
    Private m_ControlHelper As New ControlHelper()
    ''' <summary>
    ''' Applied after the helper restyles the form, so the title keeps this font whichever mode is
    ''' set.
    ''' </summary>
    Private m_BigLabelFont As New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public ReadOnly Property Normalization() As NormASTM93
        Get
            Return m_Normalization
        End Get
    End Property

    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change restyles the form; because the default is False, setting False
            ' first does nothing.
            If m_IsHighContrastMode <> value Then
                m_IsHighContrastMode = value
                UpdateContrastMode()
            End If
        End Set
    End Property

    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

    ''' <summary>
    ''' The form keeps the caller's object, so edits made through the bindings change that same
    ''' instance; each data member string must name a property of NormASTM93.
    ''' </summary>
    Public Sub New(ByRef normalization As NormASTM93)

        ' Runs InitializeComponent first, so the text boxes exist before the bindings below are
        ' added.
        Me.New() ' Call default constructor.

        ' Setup local variables with the values provided.
        m_Normalization = normalization

        ' Databind the normalization to the fields.
        txtTemp.DataBindings.Add("Text", m_Normalization, "Tref")
        txtIrrad.DataBindings.Add("Text", m_Normalization, "Eo")
        txtName.DataBindings.Add("Text", m_Normalization, "Name")
        txtBeta.DataBindings.Add("Text", m_Normalization, "Beta")
        txtAlpha.DataBindings.Add("Text", m_Normalization, "Alpha")
        txtCorrectionFactor.DataBindings.Add("Text", m_Normalization, "CorrectionFactor")
        txtSeriesRes.DataBindings.Add("Text", m_Normalization, "SeriesResistance")

    End Sub

    ' Cause the display to reflect the contrast mode.
    Private Sub UpdateContrastMode()

        ' Must come before the font assignment, otherwise the helper could override the title
        ' font.
        Me.ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)

        ' Make our title larger.
        lblNormType.Font = m_BigLabelFont
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' Enter pushes the typed name into the normalization at once, instead of waiting for the
        ' binding's usual write when the box is validated.
        If e.KeyCode = Keys.Enter Then txtName.DataBindings("Text").WriteValue()
    End Sub

    Private Sub butDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDetails.Click
        'Display a details dialog.
        Dim strDetails As String
        strDetails = "Io (A) - Calculated normalized current point." & ControlChars.NewLine
        strDetails += "Vo (V) - Calculated normalized voltage point." & ControlChars.NewLine & ControlChars.NewLine

        strDetails += "I (A) - Measured current point from original curve." & ControlChars.NewLine
        strDetails += "V (V) - Measured voltage point from original curve." & ControlChars.NewLine
        strDetails += "Rs (Ohms) - Series resistance from original curve." & ControlChars.NewLine & ControlChars.NewLine

        strDetails += "Alpha (1/C) - Current-Temperature coefficient." & ControlChars.NewLine
        strDetails += vbTab + "Note: Typically a small Positive #. " & ControlChars.NewLine & ControlChars.NewLine
        strDetails += "ßeta (V/C) - Voltage-Temperature coefficient." & ControlChars.NewLine
        strDetails += vbTab + "Note: Typically a Negative #." & ControlChars.NewLine
        strDetails += vbTab + "Note: This Beta is a function of BOTH V & T." & ControlChars.NewLine & ControlChars.NewLine
        strDetails += "K (Ohms/C)- Curve Correction Factor." & ControlChars.NewLine
        strDetails += vbTab + "Note: If unknown, set to 0." & ControlChars.NewLine & ControlChars.NewLine

        strDetails += "E  - Measured Irradiance." & ControlChars.NewLine
        strDetails += "Eo - Irradiance at Rated Conditions (RC)." & ControlChars.NewLine
        strDetails += "T (C) - Measured temperature of PV cell." & ControlChars.NewLine
        strDetails += "To (C)- Temperature at Rated Conditions (RC)." & ControlChars.NewLine

        ' The text is fixed and reads nothing from the bound normalization.
        MessageBox.Show(strDetails, "ASTM E1036 1993 Normalization Details", MessageBoxButtons.OK, MessageBoxIcon.Information)

End Sub

End Class
