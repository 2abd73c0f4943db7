' Keeps one plot-mode value and three radio buttons in step in both directions. Setting
' PlotModeSelection checks the matching button, and checking a button writes its mode back through
' the same property. Assigning the value already held does nothing, so PlotModeSelectionChanged
' fires once per real change.
Option Strict On

Public Class PlotModeControl

    Public Event PlotModeSelectionChanged As EventHandler

    Private m_PlotMode As MultiPlotProperties.Mode
    Public Property PlotModeSelection() As MultiPlotProperties.Mode
        Get
            Return m_PlotMode
        End Get
        Set(ByVal value As MultiPlotProperties.Mode)
            ' Checking a radio below fires its CheckedChanged handler, which assigns the same mode
            ' back; this test makes that echo do nothing, ending the loop without a second event.
            If m_PlotMode <> value Then
                m_PlotMode = value
                ' Raised before the buttons are synced, so handlers see the new value while the
                ' old radio may still show checked.
                RaiseEvent PlotModeSelectionChanged(Me, EventArgs.Empty)
                ' Synch UI
                If m_PlotMode = MultiPlotProperties.Mode.BOTH Then
                    Me.radBoth.Checked = True
                ElseIf m_PlotMode = MultiPlotProperties.Mode.POWER_CURVE_ONLY Then
                    Me.radPowerOnly.Checked = True
                Else
                    ' Reached by any mode other than BOTH and POWER_CURVE_ONLY.
                    Me.radIV_Only.Checked = True
                End If
            End If
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub radBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radBoth.CheckedChanged
        ' Checking one button unchecks the previous one, which raises its CheckedChanged too; this
        ' test skips that unchecked side.
        If Me.radBoth.Checked Then
            Me.PlotModeSelection = MultiPlotProperties.Mode.BOTH
        End If
    End Sub

    Private Sub radIV_Only_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radIV_Only.CheckedChanged
        If Me.radIV_Only.Checked Then
            Me.PlotModeSelection = MultiPlotProperties.Mode.IV_CURVE_ONLY
        End If
    End Sub

    Private Sub radPowerOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radPowerOnly.CheckedChanged
        If Me.radPowerOnly.Checked Then
            Me.PlotModeSelection = MultiPlotProperties.Mode.POWER_CURVE_ONLY
        End If
    End Sub
End Class
