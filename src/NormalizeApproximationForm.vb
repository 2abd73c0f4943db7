''' <summary>
''' A dialog for editing a NormAprox object through data binding. The parameterized constructor
''' first runs the designer setup, then stores the object and binds four text boxes to its Name,
''' Tref, Eo and Beta properties, so edits are written back into that object. Pressing Enter in the
''' name box pushes its text at once. Setting the high contrast flag restyles the form through the
''' helper and then reapplies a bold 12-point font to the type label. A details button lists the
''' symbols used by the approximation.
''' </summary>
Public Class NormalizeApproximationForm
    Inherits System.Windows.Forms.Form
    Implements IHighContrastMode

    ''' <summary>
    ''' Set only by the parameterized constructor, so it stays Nothing if the form is built with the
    ''' parameterless one alone.
    ''' </summary>
    Private m_Normalization As NormAprox

    Public ReadOnly Property Normalization() As NormAprox
        Get
            Return m_Normalization
        End Get
    End Property

    Public Property IsHighContrastMode() As Boolean _
        Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal value As Boolean)
            ' Unchanged values return early, so setting the same value twice does not restyle the
            ' form again.
            If m_IsHighContrastMode = value Then Exit Property
            m_IsHighContrastMode = value
            UpdateContrastMode()
        End Set
    End Property
    Private m_IsHighContrastMode As Boolean = False

    Public ReadOnly Property ControlHelper() As ControlHelper _
        Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property
    Private m_ControlHelper As New ControlHelper

    ''' <summary>
    ''' One shared instance, reused on every contrast update instead of creating a new font each
    ''' time.
    ''' </summary>
    Private m_BigLabelFont As New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

    Public Sub New(ByRef normalization As NormAprox)
        ' This must run first so InitializeComponent creates the text boxes before bindings are
        ' added to them.
        Me.New()
        m_Normalization = normalization
        Me.SuspendLayout()

        Me.txtName.DataBindings.Add("Text", m_Normalization, "Name")
        Me.txtTemp.DataBindings.Add("Text", m_Normalization, "Tref")
        Me.txtIrrad.DataBindings.Add("Text", m_Normalization, "Eo")
        Me.txtBeta.DataBindings.Add("Text", m_Normalization, "Beta")

        Me.ResumeLayout(False)
    End Sub

    Private Sub UpdateContrastMode()
        ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)

        ' Set after the helper call, so the label keeps the large bold font whatever the helper
        ' applied.
        Me.lblNormType.Font = m_BigLabelFont
    End Sub


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' Other keys leave the write to the binding's default timing, which is when the control
        ' validates.
        If e.KeyCode = Keys.Enter Then
            ' Force the control to apply the changes immediately.
            txtName.DataBindings("Text").WriteValue()
        End If
    End Sub

    Private Sub butDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDetails.Click
        Dim detailsMessage As String = ""
        detailsMessage &= "Io (A) - Calculated normalized current point." & vbCrLf
        detailsMessage &= "Vo (V) - Calculated normalized voltage point." & vbCrLf
        detailsMessage &= vbCrLf
        detailsMessage &= "I (A) - Measured current point from original curve." & vbCrLf
        detailsMessage &= "V (V) - Measured voltage point from original curve." & vbCrLf
        detailsMessage &= "Isc (A) - Measured short-circuit current from original curve." & vbCrLf
        detailsMessage &= "Voc (V) - Measured open-circuit voltage from original curve." & vbCrLf
        detailsMessage &= "Rs (Ohms) - Series resistance from original curve." & vbCrLf
        detailsMessage &= vbCrLf
        detailsMessage &= "ßeta (1/C) - Voltage-Temperature coefficient." & vbCrLf
        detailsMessage &= vbTab & "Note: Typically a small Negative #." & vbCrLf
        detailsMessage &= vbCrLf
        detailsMessage &= "E  - Measured Irradiance." & vbCrLf
        detailsMessage &= "Eo - Irradiance at Rated Conditions (RC)." & vbCrLf
        detailsMessage &= "T (C) - Measured temperature of PV cell." & vbCrLf
        detailsMessage &= "To (C)- Temperature at Rated Conditions (RC)."
        MessageBox.Show(detailsMessage, "Approximate Normalization Details", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
