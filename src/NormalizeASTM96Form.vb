''' <summary>
''' Lets the user view and edit the settings of a NormASTM96 normalization through text boxes, and
''' shows a glossary of the symbols on request. The constructor that takes a normalization first
''' builds the designer controls, then binds each text box's Text to a property of that object, so
''' edits flow straight into it. High-contrast mode is kept in one flag. Changing the flag reapplies
''' the contrast styling to the whole form and then restores the large bold font of the
''' normalization-type label. The name box also commits its value when Enter is pressed.
''' </summary>
Public Class NormalizeASTM96Form

    Implements IHighContrastMode

#Region " Private Member Variables "

    ''' <summary>
    ''' The normalization being edited in place. It stays Nothing, with no bindings, when only the
    ''' parameterless constructor runs.
    ''' </summary>
    Private m_Normalization As NormASTM96
    Private m_IsHighContrastMode As Boolean = False
    Private m_ControlHelper As ControlHelper = New ControlHelper()

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Constructs this object and binds teh normalization to the controls in teh form.
    ''' </summary>
    ''' <param name="normalization"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef normalization As NormASTM96)
        ' This must run first so that InitializeComponent has created the text boxes; adding
        ' bindings before that would act on controls that do not yet exist.
        Me.New()
        m_Normalization = normalization

        ' Each string must match a public property name on NormASTM96; DataBindings.Add throws an
        ' ArgumentException if the named property is not found.
        txtTemp.DataBindings.Add("Text", m_Normalization, "Tref")
        txtIrrad.DataBindings.Add("Text", m_Normalization, "Eo")
        txtName.DataBindings.Add("Text", m_Normalization, "Name")
        txtBetaE.DataBindings.Add("Text", m_Normalization, "BetaE")
        txtBetaEo.DataBindings.Add("Text", m_Normalization, "BetaEo")
        txtAlphaE.DataBindings.Add("Text", m_Normalization, "AlphaE")
        txtAlphaEo.DataBindings.Add("Text", m_Normalization, "AlphaEo")
        txtDeltaTc.DataBindings.Add("Text", m_Normalization, "DeltaTc")
        txtDeltaTo.DataBindings.Add("Text", m_Normalization, "DeltaTo")
    End Sub

#End Region

#Region " Properties / Methods "

    Public ReadOnly Property Normalization() As NormASTM96
        Get
            Return m_Normalization
        End Get
    End Property


#End Region


#Region " Private Member Functions "

    ''' <summary>
    ''' Created once and reused on every contrast change, instead of allocating a new font each
    ''' time.
    ''' </summary>
    Private m_BigLabelFont As Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

    Private Sub UpdateContrastMode()
        ControlHelper.UpdateContrastMode(Me, Me.IsHighContrastMode)
        ' Set after the helper's pass, so the label ends up with this font whatever the helper did
        ' to it.
        Me.lblNormType.Font = Me.m_BigLabelFont
    End Sub

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' Text bindings by default write back only on validation, when focus leaves the box; Enter
        ' pushes the typed name into the normalization immediately.
        If e.KeyCode = Keys.Enter Then txtName.DataBindings("Text").WriteValue()
    End Sub

#Region " Implementation of IHighContrastMode "

    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal Value As Boolean)
            ' Setting the same value twice therefore restyles the form only once.
            If m_IsHighContrastMode = Value Then Return
            m_IsHighContrastMode = Value
            UpdateContrastMode()
        End Set
    End Property

    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

    ''' <summary>
    ''' Builds a fixed multi-line glossary and shows it in a modal information box; nothing in it is
    ''' read from the normalization.
    ''' </summary>
    Private Sub butDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDetails.Click

        Dim msg As String
        msg = "Io (A) - Calculated normalized current point." & vbNewLine
        msg += "Vo (V) - Calculated normalized voltage point." & vbNewLine
        msg += vbNewLine

        msg += "I (A) - Measured current point from original curve." & vbNewLine
        msg += "V (V) - Measured voltage point from original curve." & vbNewLine
        msg += vbNewLine

        msg += "Alpha @E (1/C) - Current-Temperature coefficient at irradiance E." & vbNewLine
        msg += "Alpha @Eo (1/C) - Current-Temperature coefficient at irradiance Eo." & vbNewLine
        ' The tab indents each note under the entry it belongs to.
        msg += vbTab & "Note: Typically a Positive #. " & vbNewLine
        msg += vbTab & "Note: Alpha(E) and Alpha(Eo) will usually be the same value." & vbNewLine
        msg += vbNewLine
        msg += "ßeta @E (1/C) - Voltage-Temperature coefficient at irradiance E." & vbNewLine
        msg += "ßeta @Eo (1/C) - Voltage-Temperature coefficient at irradiance Eo." & vbNewLine
        msg += vbTab & "Note: Typically a small Negative #." & vbNewLine
        msg += vbTab & "Note: Beta(E) and Beta(Eo) will usually be the same value." & vbNewLine
        msg += vbNewLine
        msg += "Delta @Tc (dimensionless) - Voltage-Irradiance coefficient at irradiance E." & vbNewLine
        msg += "Delta @To (dimensionless) - Voltage-Irradiance coefficient at irradiance Eo." & vbNewLine
        msg += vbTab & "Note: Typically a small positive number--If unknown, set to 0." & vbNewLine
        msg += vbNewLine
        msg += "E  - Measured Irradiance." & vbNewLine
        msg += "Eo - Irradiance at Rated Conditions (RC)." & vbNewLine
        msg += "Tc (C) - Measured temperature of PV cell." & vbNewLine
        msg += "To (C)- Temperature at Rated Conditions (RC)." & vbNewLine

        MessageBox.Show(msg, _
                "ASTM E1036 1996 Normalization Details", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Information)

    End Sub

#End Region


End Class
