' A dialog for choosing, adding and removing normalizations of three kinds and for editing the
' options they share. It works directly on the NormalizationSettings passed in, changing its
' Normalizations list and Selected item, and keeps the last item shown for each kind so that
' switching kinds brings it back; those three items are written to LastUsedByType when the form
' closes. UpdateForm does the central work: it resolves the requested item, refills the list box
' with items of the checked kind, hosts that kind's own settings form in pnlNorm and copies option
' values into the controls. While it runs IsEditing is set, and the add, remove, kind, list and
' option handlers return early, so control changes made in code are not written back into the
' settings.
Imports System.ComponentModel

Partial Public Class NormalizeSetupForm
    Implements IHighContrastMode

    ''' <summary>
    ''' Private, so callers must use the overload that takes settings; that overload chains here
    ''' first so the designer controls exist before they are bound.
    ''' </summary>
    Private Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The per-kind settings form hosted in pnlNorm; UpdateForm replaces and disposes it each time
    ''' it shows an item.
    ''' </summary>
    Private WithEvents m_SettingsForm As Form
    Private Property SettingsForm() As Form
        Get
            Return m_SettingsForm
        End Get
        Set(ByVal Value As Form)
            m_SettingsForm = Value
        End Set
    End Property

    ''' <summary>
    ''' The caller's live list, so adding or removing here changes the settings object itself.
    ''' </summary>
    Public ReadOnly Property AllNormalizations() As BindingList(Of Normalization)
        Get
            Return m_NormalizationSettings.Normalizations
        End Get
    End Property

    ''' <summary>
    ''' Last item shown for each kind. The kind radio handlers pass these to UpdateForm. They are
    ''' filled from LastUsedByType in the constructor and saved back in FormClosing.
    ''' </summary>
    Private m_LastSelAproximate As Normalization = Nothing
    Private m_LastSelASTM93 As Normalization = Nothing
    Private m_LastSelASTM96 As Normalization = Nothing


    Private m_Config As Configuration

    'To keep from getting all ugly about what selected 
    'normalization is chosen by the radio buttons and the list
    'We'll build a real copy of the managed collection of all 
    'normalizations by type and link this list to the listbox
    Private m_ListBoxNormalizations As New BindingList(Of Normalization)
    Public ReadOnly Property ListBoxNormalizations() As BindingList(Of Normalization)
        Get
            Return m_ListBoxNormalizations
        End Get
    End Property

    ''' <summary>
    ''' The setter acts only when the reference changes, and then rebuilds the form. UpdateForm sets
    ''' this property again at its end; by then Selected usually already equals the value, so the
    ''' recursion stops after at most one extra pass.
    ''' </summary>
    Public Property SelectedNormalization() As Normalization
        Get
            Return m_NormalizationSettings.Selected
        End Get
        Set(ByVal Value As Normalization)
            If m_NormalizationSettings.Selected IsNot Value Then
                m_NormalizationSettings.Selected = Value
                UpdateForm(m_NormalizationSettings.Selected)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guard that UpdateForm holds while it sets radios, check boxes and the list selection, so
    ''' their change handlers ignore those changes.
    ''' </summary>
    Private m_IsEditing As Boolean = False
    Private Property IsEditing() As Boolean
        Get
            Return m_IsEditing
        End Get
        Set(ByVal Value As Boolean)
            m_IsEditing = Value
        End Set
    End Property


#Region " IHighContrastMode Interface "
    Private m_NormalizationSettings As NormalizationSettings


    Private m_IsHighContrastMode As Boolean = False

    ''' <summary>  Mark form for high contrast viewing, great for presentations used by
    ''' IHighContrastMode interface. </summary>
    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal Value As Boolean)
            ' Colours are pushed only on a real change, and UpdateForm passes the mode on to each
            ' hosted settings form.
            If m_IsHighContrastMode <> Value Then
                m_IsHighContrastMode = Value
                UpdateContrastMode()
            End If
        End Set
    End Property

    Private m_ControlHelper As New ControlHelper
    ''' <summary>  Instantiates a GUI control helper object for controlling things like
    ''' color settings for high contrast viewing, used by IHighContrastMode interface. </summary>
    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Sorts the LastUsedByType entries into the three kind slots by exact runtime type, skipping
    ''' Nothing entries; if two entries share a type, the later one wins. The list box is bound to
    ''' the filtered copy and shows each item's Name.
    ''' </summary>
    Public Sub New(ByRef norms As NormalizationSettings)
        Me.New()
        m_NormalizationSettings = norms
        If Not norms Is Nothing Then
            For Each norm As Normalization In norms.LastUsedByType
                If Not norm Is Nothing Then
                    If norm.GetType Is GetType(NormAprox) Then
                        m_LastSelAproximate = norm
                    ElseIf norm.GetType Is GetType(NormASTM93) Then
                        m_LastSelASTM93 = norm
                    ElseIf norm.GetType Is GetType(NormASTM96) Then
                        m_LastSelASTM96 = norm
                    End If
                End If
            Next
        End If
        lstNormList.DataSource = ListBoxNormalizations
        lstNormList.DisplayMember = "Name"
        ListBoxNormalizations.AllowEdit = True
        ListBoxNormalizations.AllowNew = True
        ListBoxNormalizations.AllowRemove = True
        ListBoxNormalizations.RaiseListChangedEvents = True


    End Sub
    ''' <summary>
    ''' These only toggle IsEditing, so outside callers can also mute the handlers during bulk
    ''' changes.
    ''' </summary>
    Public Sub BeginEdit()
        Me.IsEditing = True
    End Sub
    Public Sub EndEdit()
        Me.IsEditing = False
    End Sub
    ''' <summary>
    ''' An item not in AllNormalizations is swapped for the last entry with the same Method. For
    ''' example, a removed "ASTM-93" item maps to the last remaining ASTM-93 entry, or stays
    ''' unmatched if none is left.
    ''' </summary>
    Private Sub UpdateForm(ByVal myNorm As Normalization)
        BeginEdit()
        If Not myNorm Is Nothing Then
            If Not AllNormalizations.Contains(myNorm) Then
                For Each norm As Normalization In AllNormalizations
                    If norm.Method = myNorm.Method Then
                        myNorm = norm
                    End If
                Next
            End If
        End If

        ' With nothing usable, the checked kind's list is still shown, which may be empty, the
        ' edit controls are disabled and Selected is cleared.
        If myNorm Is Nothing OrElse _
           Not AllNormalizations.Contains(myNorm) _
        Then
            UpdateListBox()
            DisableEditControls()
            EndEdit()
            m_NormalizationSettings.Selected = Nothing
            Exit Sub
        End If
        pnlNorm.Controls.Clear()

        Dim myForm As Form
        ' The Method string picks the radio, the hosted form type and the memory slot. An unknown
        ' Method falls back to approximation, and the CType then requires the item to be a
        ' NormAprox.
        Select Case myNorm.Method
            Case "Approximation"
                radAprox.Checked = True
                myForm = New NormalizeApproximationForm(CType(myNorm, NormAprox))
                m_LastSelAproximate = myNorm
            Case "ASTM-93"
                radASTM93.Checked = True
                myForm = New NormalizeASTM93Form(CType(myNorm, NormASTM93))
                m_LastSelASTM93 = myNorm
            Case "ASTM-96"
                radASTM96.Checked = True
                myForm = New NormalizeASTM96Form(CType(myNorm, NormASTM96))
                m_LastSelASTM96 = myNorm
            Case Else
                radAprox.Checked = True
                myForm = New NormalizeApproximationForm(CType(myNorm, NormAprox))
                m_LastSelAproximate = myNorm
        End Select
        EnableEditControls()
        ' TopLevel must be False before a Form can be added as a child control, and Maximized
        ' makes it fill the panel.
        myForm.TopLevel = False
        myForm.WindowState = FormWindowState.Maximized
        pnlNorm.Controls.Add(myForm)
        ' Each hosted form must implement IHighContrastMode for this cast, and it takes this
        ' form's mode.
        Dim chmForm As IHighContrastMode = CType(myForm, IHighContrastMode)
        chmForm.IsHighContrastMode = IsHighContrastMode
        myForm.Show()
        ' The old form is removed and disposed only after the new one is shown, so the panel is
        ' never empty in between.
        pnlNorm.Controls.Remove(SettingsForm)
        If SettingsForm IsNot Nothing Then
            SettingsForm.Dispose()
        End If
        Me.SettingsForm = myForm

        ' Option values are copied while IsEditing is set, so the check box and radio handlers
        ' don't write them back. Any source other than IRRAD2 or TEMP2 shows as option 1.
        chkInterpolateIsc.Checked = myNorm.InterpolateIsc
        chkInterpolateVoc.Checked = myNorm.InterpolateVoc
        If myNorm.IrradSource = Normalization.IrradianceSource.IRRAD2 Then
            radIrrad2.Checked = True
        Else
            radIrrad1.Checked = True
        End If
        If myNorm.TempSource = Normalization.TemperatureSource.TEMP2 Then
            radTemp2.Checked = True
        Else
            radTemp1.Checked = True
        End If

        ' The list is refilled before selecting, because the item must be in the bound list to
        ' become the SelectedItem.
        UpdateListBox()
        lstNormList.SelectedItem = myNorm
        ' This goes through the setter, so when Selected still differs (for example, after a
        ' substitution) UpdateForm runs once more with the resolved item.
        SelectedNormalization = myNorm

        EndEdit()
    End Sub
    ''' <summary>
    ''' The kind comes from the checked radio, with approximation as the default. The item is added
    ''' to the shared list first, so UpdateForm finds it and selects it.
    ''' </summary>
    Private Function AddNewNormalization() As Normalization
        Dim norm As Normalization
        If radASTM93.Checked Then
            norm = New NormASTM93
        ElseIf radASTM96.Checked Then
            norm = New NormASTM96
        Else
            norm = New NormAprox
        End If
        AllNormalizations.Add(norm)
        UpdateForm(norm)
        Return norm
    End Function
    ''' <summary>
    ''' The previous selection is resolved again after removal. If it was the removed item,
    ''' UpdateForm picks another item of the same Method or falls to the empty state.
    ''' </summary>
    Private Sub RemoveNormalization(ByVal norm As Normalization)
        Dim selNorm As Normalization = SelectedNormalization
        AllNormalizations.Remove(norm)
        'At this point we need to find a new norm to select
        UpdateForm(selNorm)
    End Sub

    Private Sub DisableEditControls()
        If SettingsForm IsNot Nothing Then
            SettingsForm.Visible = False
        End If
        radIrrad1.Enabled = False
        radIrrad2.Enabled = False
        radTemp1.Enabled = False
        radTemp2.Enabled = False
        butRemove.Enabled = False
        lstNormList.Enabled = False
        chkInterpolateIsc.Enabled = False
        chkInterpolateVoc.Enabled = False
        ' Add stays usable whenever a kind radio is checked, so a first item can be created for an
        ' empty kind.
        butAdd.Enabled = radAprox.Checked Or radASTM93.Checked Or radASTM96.Checked
    End Sub
    Private Sub EnableEditControls()
        If SettingsForm IsNot Nothing Then
            SettingsForm.Visible = True
        End If
        radIrrad1.Enabled = True
        radIrrad2.Enabled = True
        radTemp1.Enabled = True
        radTemp2.Enabled = True
        butRemove.Enabled = True
        lstNormList.Enabled = True
        butAdd.Enabled = True
        ' The interpolation boxes follow the selected item's CanInterpolate flags; with no
        ' selection they keep their earlier state.
        If Not SelectedNormalization Is Nothing Then
            If SelectedNormalization.CanInterpolateIsc Then
                chkInterpolateIsc.Enabled = True
            Else
                chkInterpolateIsc.Enabled = False
            End If
            If SelectedNormalization.CanInterpolateVoc Then
                chkInterpolateVoc.Enabled = True
            Else
                chkInterpolateVoc.Enabled = False
            End If
        End If
    End Sub
    Private Sub UpdateListBox()
        ' Approximation is the default when neither ASTM radio is checked.
        If radASTM96.Checked Then
            UpdateListBox(GetType(NormASTM96))
        ElseIf radASTM93.Checked Then
            UpdateListBox(GetType(NormASTM93))
        Else
            UpdateListBox(GetType(NormAprox))
        End If
    End Sub
    ''' <summary>
    ''' The bound list is cleared and refilled rather than replaced, so the list box binding stays
    ''' on the same object. Types must match exactly, as in the constructor.
    ''' </summary>
    Private Sub UpdateListBox(ByVal normType As Type)
        ListBoxNormalizations.Clear()
        For Each norm As Normalization In AllNormalizations
            If norm.GetType Is normType Then
                ListBoxNormalizations.Add(norm)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Any state other than radTemp2 checked is stored as TEMP1. Both temperature radios call this,
    ''' so one switch runs it twice with the same result.
    ''' </summary>
    Private Sub UpdateTempSource()
        If SelectedNormalization Is Nothing Then
            Exit Sub
        End If
        If radTemp2.Checked Then
            SelectedNormalization.TempSource = Normalization.TemperatureSource.TEMP2
        Else
            SelectedNormalization.TempSource = Normalization.TemperatureSource.TEMP1
        End If
    End Sub
    Private Sub UpdateIrradSource()
        If SelectedNormalization Is Nothing Then
            Exit Sub
        End If
        If radIrrad2.Checked Then
            SelectedNormalization.IrradSource = Normalization.IrradianceSource.IRRAD2
        Else
            SelectedNormalization.IrradSource = Normalization.IrradianceSource.IRRAD1
        End If
    End Sub

    Private Sub UpdateContrastMode()
        Me.ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)
    End Sub

    Private Sub NormalizeSetupForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Always stores three entries in the order approximation, ASTM-93, ASTM-96; any entry may
        ' be Nothing, which the constructor skips on the next open.
        m_NormalizationSettings.LastUsedByType.Clear()
        m_NormalizationSettings.LastUsedByType.Add(m_LastSelAproximate)
        m_NormalizationSettings.LastUsedByType.Add(m_LastSelASTM93)
        m_NormalizationSettings.LastUsedByType.Add(m_LastSelASTM96)
    End Sub

    Private Sub frmNorm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts from the current Selected, falling back to the first item. With no items at all,
        ' the approximation kind is forced before UpdateForm shows the empty state.
        Dim norm As Normalization = _
            SelectedNormalization
        If (norm Is Nothing) AndAlso _
                (AllNormalizations.Count > 0) _
        Then
            norm = AllNormalizations(0)
        End If
        If norm Is Nothing Then
            radAprox.Checked = True
            radASTM93.Checked = False
            radASTM96.Checked = False
            butAdd.Enabled = False
        End If
        UpdateForm(norm)
    End Sub


    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        If IsEditing Then Exit Sub
        Dim norm As Normalization = _
            AddNewNormalization()
    End Sub

    Private Sub radAprox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAprox.CheckedChanged
        ' The check is needed because unchecking also raises CheckedChanged, and only the radio
        ' being checked should restore its kind's last item.
        If IsEditing Then Exit Sub
        If radAprox.Checked Then
            UpdateForm(m_LastSelAproximate)
        End If
    End Sub

    Private Sub radASTM93_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radASTM93.CheckedChanged
        If IsEditing Then Exit Sub
        If radASTM93.Checked Then
            UpdateForm(m_LastSelASTM93)
        End If
    End Sub

    Private Sub radASTM96_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radASTM96.CheckedChanged
        If IsEditing Then Exit Sub
        If radASTM96.Checked Then
            UpdateForm(m_LastSelASTM96)
        End If
    End Sub

    Private Sub lstNormList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNormList.SelectedIndexChanged
        If IsEditing Then Exit Sub
        ' A negative index occurs while the bound list is cleared or empty, and there is nothing
        ' to select then.
        If lstNormList.SelectedIndex < 0 Then
            Exit Sub
        Else
            SelectedNormalization = CType(lstNormList.SelectedItem, Normalization)
        End If
    End Sub

    Private Sub butDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDone.Click
        Me.Close()

    End Sub

    Private Sub butRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRemove.Click
        If IsEditing Then Exit Sub
        ' Removes whatever is currently selected; the button is disabled in the empty state.
        RemoveNormalization(SelectedNormalization)
    End Sub

    Private Sub radIrrad1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radIrrad1.CheckedChanged
        If IsEditing Then Exit Sub
        UpdateIrradSource()
    End Sub

    Private Sub radIrrad2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radIrrad2.CheckedChanged
        If IsEditing Then Exit Sub
        UpdateIrradSource()
    End Sub

    Private Sub radTemp1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTemp1.CheckedChanged
        If IsEditing Then Exit Sub
        UpdateTempSource()
    End Sub

    Private Sub radTemp2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radTemp2.CheckedChanged
        If IsEditing Then Exit Sub
        UpdateTempSource()
    End Sub


    Private Sub chkInterpolateIsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInterpolateIsc.CheckedChanged
        If IsEditing Then Exit Sub
        ' Writes the box state straight into the selected item; there is nothing to update when
        ' nothing is selected.
        If SelectedNormalization IsNot Nothing Then
            SelectedNormalization.InterpolateIsc = chkInterpolateIsc.Checked
        End If
    End Sub

    Private Sub chkInterpolateVoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInterpolateVoc.CheckedChanged
        If IsEditing Then Exit Sub
        If SelectedNormalization IsNot Nothing Then
            SelectedNormalization.InterpolateVoc = chkInterpolateVoc.Checked
        End If
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        ' The help topic is given as a path relative to the help content.
        IvpcHelp.OpenHelpTopic(Me, "html\norm_settings.htm")
    End Sub

End Class
