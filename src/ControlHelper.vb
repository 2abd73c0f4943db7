' Switches a tree of Windows Forms controls between normal and high-contrast appearance.
' UpdateContrastMode first picks one font per control kind into the private m_ fields: a
' form-assigned override if one is set, otherwise a bold default in high contrast or a regular
' default in normal mode. It then sets the root control's background and hands its children to
' UpdateContrastModeOfControls, which walks the tree recursively and applies those fonts by
' control type. Call UpdateContrastMode first, because the walk only reads the m_ fields and they
' stay Nothing until it has run.
Imports System.Drawing
Imports System.Windows.Forms

Public Class ControlHelper
    Public LabelFont8 As Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Public LabelBoldFont8 As Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
    Public TextBoxFont8 As Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Public TextBoxBoldFont8 As Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
    Public GridRowFont8 As Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Public GridRowBoldFont8 As Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
    Public CheckBoxFont10 As Font = New Font("Microsoft Sans Serif", 9.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    Public CheckBoxBoldFont10 As Font = New Font("Microsoft Sans Serif", 9.75, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

    ' Use these to allow forms to assign their own font 
    ' to overide the default font.  If they do not specify 
    ' a font, then just use the default sizes...
    Public LabelFont As Font
    ''' <summary>
    ''' A font set here is used unchanged in both modes, so an override does not turn bold in high
    ''' contrast; leaving it Nothing selects the built-in 8.25-point defaults.
    ''' </summary>
    Public TextFont As Font
    Public CheckBoxFont As Font
    Public ComboBoxFont As Font
    Public DataGridFont As Font
    Public RadioButtonFont As Font
    Public ButtonFont As Font

    ''' <summary>
    ''' Fonts chosen by the last UpdateContrastMode call and read by UpdateContrastModeOfControls.
    ''' </summary>
    Private m_LabelFont As Font
    Private m_TextFont As Font
    Private m_CheckBoxFont As Font
    Private m_ComboBoxFont As Font
    Private m_DataGridFont As Font
    Private m_RadioButtonFont As Font
    Private m_ButtonFont As Font

    Public Sub New()

    End Sub

    Public Sub UpdateContrastMode(ByVal ctrl As Control, ByVal IsHighContrast As Boolean)

        ' Example: in high contrast with LabelFont unset, labels get LabelBoldFont8; if TextFont
        ' was assigned by the form, text boxes get TextFont in either mode.
        If IsHighContrast = True Then
            ' Change Label and Textbox Fonts...
            If LabelFont Is Nothing Then
                m_LabelFont = LabelBoldFont8
            Else
                m_LabelFont = LabelFont
            End If

            If TextFont Is Nothing Then
                m_TextFont = TextBoxBoldFont8
            Else
                m_TextFont = TextFont
            End If

            ' The check box, combo box, button and radio button fallbacks all use the text box
            ' fonts, not the 9.75-point check box fonts.
            If CheckBoxFont Is Nothing Then
                m_CheckBoxFont = TextBoxBoldFont8
            Else
                m_CheckBoxFont = CheckBoxFont
            End If

            If ComboBoxFont Is Nothing Then
                m_ComboBoxFont = TextBoxBoldFont8
            Else
                m_ComboBoxFont = ComboBoxFont
            End If

            If DataGridFont Is Nothing Then
                m_DataGridFont = GridRowBoldFont8
            Else
                m_DataGridFont = DataGridFont
            End If

            If ButtonFont Is Nothing Then
                m_ButtonFont = TextBoxBoldFont8
            Else
                m_ButtonFont = ButtonFont
            End If

            If RadioButtonFont Is Nothing Then
                m_RadioButtonFont = TextBoxBoldFont8
            Else
                m_RadioButtonFont = RadioButtonFont
            End If

            ' Only the root control's background changes; the recursive walk sets fonts but no
            ' colors.
            ctrl.BackColor = SystemColors.Window
        Else
            'Change back...
            If LabelFont Is Nothing Then
                m_LabelFont = LabelFont8
            Else
                m_LabelFont = LabelFont
            End If

            If TextFont Is Nothing Then
                m_TextFont = TextBoxFont8
            Else
                m_TextFont = TextFont
            End If

            If CheckBoxFont Is Nothing Then
                m_CheckBoxFont = TextBoxFont8
            Else
                m_CheckBoxFont = CheckBoxFont
            End If

            If ComboBoxFont Is Nothing Then
                m_ComboBoxFont = TextBoxFont8
            Else
                m_ComboBoxFont = ComboBoxFont
            End If

            If DataGridFont Is Nothing Then
                m_DataGridFont = GridRowFont8
            Else
                m_DataGridFont = DataGridFont
            End If

            If ButtonFont Is Nothing Then
                m_ButtonFont = TextBoxFont8
            Else
                m_ButtonFont = ButtonFont
            End If

            If RadioButtonFont Is Nothing Then
                m_RadioButtonFont = TextBoxFont8
            Else
                m_RadioButtonFont = RadioButtonFont
            End If

            ctrl.BackColor = SystemColors.Control
        End If

        ' Adjust member controls on the forms...
        UpdateContrastModeOfControls(ctrl.Controls, IsHighContrast)

        Return
    End Sub

    ''' <summary>
    ''' Applies the fonts chosen by UpdateContrastMode to each control in the collection and then to
    ''' that control's children, depth first.
    ''' </summary>
    Public Sub UpdateContrastModeOfControls(ByVal myControls As Control.ControlCollection, ByVal IsHighContrast As Boolean)
        Dim ctrl As Control
        For Each ctrl In myControls
            ' A control that implements IHighContrastMode only receives the flag and is not
            ' descended into. CurveListControl is one such control: its setter runs its own
            ' ControlHelper over its children.
            If Not ctrl.GetType().GetInterface("IHighContrastMode") Is Nothing Then
                Dim highContrastControl As IHighContrastMode
                highContrastControl = ctrl
                highContrastControl.IsHighContrastMode = IsHighContrast
                ' The control updates its own children.
                Continue For
            End If

            ' These checks match the exact type, so a subclass of Label, TextBox, CheckBox and so
            ' on keeps its font. Only ComboBox and DataGridView also accept subclasses. Unlisted
            ' types keep their font but are still recursed into below.
            If ctrl.GetType() Is GetType(Label) Then
                ctrl.Font = Me.m_LabelFont
            ElseIf ctrl.GetType() Is GetType(TextBox) Then
                ctrl.Font = Me.m_TextFont
            ElseIf ctrl.GetType() Is GetType(ComboBox) Or ctrl.GetType().IsSubclassOf(GetType(ComboBox)) Then
                ctrl.Font = Me.m_ComboBoxFont
            ElseIf ctrl.GetType() Is GetType(CheckBox) Then
                ctrl.Font = Me.m_CheckBoxFont
            ElseIf ctrl.GetType() Is GetType(RadioButton) Then
                ctrl.Font = Me.m_RadioButtonFont
            ElseIf ctrl.GetType() Is GetType(Button) Then
                ctrl.Font = Me.m_ButtonFont
            ElseIf ctrl.GetType() Is GetType(NumericUpDown) Then
                ctrl.Font = Me.m_TextFont
            ElseIf ctrl.GetType() Is GetType(DateTimePicker) Then
                ctrl.Font = Me.m_TextFont
            ElseIf ctrl.GetType() Is GetType(TabControl) Then
                ctrl.Font = Me.m_TextFont
            ElseIf ctrl.GetType() Is GetType(TabPage) Then
                ctrl.Font = Me.m_TextFont
            ElseIf ctrl.GetType() Is GetType(DataGridView) Or ctrl.GetType().IsSubclassOf(GetType(DataGridView)) Then
                ' A grid draws its cells from cell styles, so the font goes on the default and
                ' header cell styles rather than on Control.Font.
                Dim datGrid As DataGridView = ctrl
                datGrid.DefaultCellStyle.Font = Me.m_DataGridFont
                datGrid.ColumnHeadersDefaultCellStyle.Font = Me.m_DataGridFont
            End If

            ' Recursion reaches nested containers such as panels, group boxes and tab pages at any
            ' depth.
            If Not ctrl.Controls Is Nothing Then
                ' The current control has children, so let's adjust those
                UpdateContrastModeOfControls(ctrl.Controls, IsHighContrast)
            End If
        Next

        Return
    End Sub

End Class
