' Dialog for choosing how curves print (grid, tiled or single) and which curves (all or selected).
' Setting either property checks the matching radio button, and OnClosed reads the buttons back
' into the fields. Callers set the properties before showing the dialog and read them after it
' closes.
Option Strict On

Public Class PrintWhatDialog


    Public Sub New()
        InitializeComponent()
    End Sub

    Private m_PrintAs As IVPC_PageSettings.WhatToPrint
    Public Property PrintAs() As IVPC_PageSettings.WhatToPrint
        Get
            Return Me.m_PrintAs
        End Get
        Set(ByVal value As IVPC_PageSettings.WhatToPrint)
            ' The field keeps the value even when no case below matches, but OnClosed later
            ' replaces it from the buttons.
            Me.m_PrintAs = value
            Select Case value
                Case IVPC_PageSettings.WhatToPrint.CurveGrid
                    Me.radGrid.Checked = True
                Case IVPC_PageSettings.WhatToPrint.TiledCurves
                    Me.radTiled.Checked = True
                Case IVPC_PageSettings.WhatToPrint.SingleCurves
                    Me.radSingle.Checked = True
            End Select
        End Set
    End Property

    Private m_Range As IVPC_PageSettings.CurveRangeToPrint
    Public Property CurveRange() As IVPC_PageSettings.CurveRangeToPrint
        Get
            Return Me.m_Range
        End Get
        Set(ByVal value As IVPC_PageSettings.CurveRangeToPrint)
            Me.m_Range = value
            Select Case value
                Case IVPC_PageSettings.CurveRangeToPrint.All
                    Me.radAllCurves.Checked = True
                Case IVPC_PageSettings.CurveRangeToPrint.Selected
                    Me.radSelectedCurves.Checked = True
            End Select
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
 
    ''' <summary>
    ''' Runs on every close path, including the title-bar X, and whatever the DialogResult is.
    ''' Afterwards PrintAs and CurveRange match the buttons: opened with TiledCurves, then Grid
    ''' picked and closed with X, PrintAs returns CurveGrid.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Note: Need to automaticlaly update even when user uses "X" 
        ' to close, closing via buttons does not seem to work right

        ' Updated for radio buttons
        If Me.radGrid.Checked Then
            Me.m_PrintAs = IVPC_PageSettings.WhatToPrint.CurveGrid
        ElseIf Me.radTiled.Checked Then
            Me.m_PrintAs = IVPC_PageSettings.WhatToPrint.TiledCurves
        Else
            ' Chosen whenever neither grid nor tiled is checked, including when no button in that
            ' group is checked.
            Me.m_PrintAs = IVPC_PageSettings.WhatToPrint.SingleCurves
        End If
        If Me.radAllCurves.Checked Then
            Me.m_Range = IVPC_PageSettings.CurveRangeToPrint.All
        Else
            ' Likewise, any state other than All checked gives Selected.
            Me.m_Range = IVPC_PageSettings.CurveRangeToPrint.Selected
        End If

        MyBase.OnClosed(e)
    End Sub
End Class
