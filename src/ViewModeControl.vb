''' <summary>
''' Keeps a view-mode value in step with two radio buttons: toggling radMultiPlot sets the property,
''' and setting the property raises ViewModeSelectionChanged and checks the matching button.
''' </summary>
Public Class ViewModeControl

    Public Event ViewModeSelectionChanged As EventHandler

#Region "Properties"
    Private m_ViewMode As MultiCurveViewProperties.ViewModeType
    Public Property ViewModeSelection() As MultiCurveViewProperties.ViewModeType
        Get
            Return m_ViewMode
        End Get
        Set(ByVal value As MultiCurveViewProperties.ViewModeType)
            ' Only a real change goes on, so when checking a button re-enters the handler with the
            ' same value, nothing is raised twice.
            If m_ViewMode <> value Then
                m_ViewMode = value
                RaiseEvent ViewModeSelectionChanged(Me, EventArgs.Empty)

                If m_ViewMode = MultiCurveViewProperties.ViewModeType.MULTIPLOT Then
                    Me.radMultiPlot.Checked = True
                Else
                    Me.radTile.Checked = True
                End If
            End If
        End Set
    End Property
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub radMultiPlot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMultiPlot.CheckedChanged
        ' Only radMultiPlot is watched, so any unchecked state, such as picking radTile, means
        ' TILED.
        If radMultiPlot.Checked Then
            ViewModeSelection = MultiCurveViewProperties.ViewModeType.MULTIPLOT
        Else
            ViewModeSelection = MultiCurveViewProperties.ViewModeType.TILED
        End If
    End Sub
End Class
