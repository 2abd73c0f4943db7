' Embeds an AutoCurveSetupForm as a child control filling this tab page, handing it the curve
' controller, configuration and data document. Close raises IsClosing, closes the form, detaches
' and disposes the tab, and raises Closed before disposal.
Imports ZedGraph
Public Class AutoCurveTab
    Inherits TabPage

#Region "Events"
    Public Event IsClosing(ByVal sender As AutoCurveTab)
    Public Event Closed(ByVal sender As AutoCurveTab)
#End Region

#Region "Properties"

    Protected WithEvents m_AutoCurveForm As AutoCurveSetupForm

    Friend ReadOnly Property AutoCurveForm() As AutoCurveSetupForm
        Get
            Return m_AutoCurveForm
        End Get
    End Property

#End Region


#Region "Constructors"

    ''' <summary>
    ''' This constructor creates no form, so AutoCurveForm stays Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    Public Sub New(ByVal curveController As IV_CurveController, ByVal settings As AutoCurveConfiguration, ByVal dataDoc As IvDataDocument)
        MyBase.New()
        m_AutoCurveForm = New AutoCurveSetupForm(curveController)
        AutoCurveForm.DataDocument = dataDoc
        AutoCurveForm.Configuration = settings
        ' A form must stop being top-level before it can be added to a Controls collection.
        AutoCurveForm.TopLevel = False
        AutoCurveForm.Location = New System.Drawing.Point(0, 0)
        ' The form takes the tab's size at construction, and the anchor below keeps it stretched
        ' as the tab resizes.
        AutoCurveForm.Size = New System.Drawing.Size(Me.Size().Width, Me.Size().Height)
        AutoCurveForm.TabIndex = 0
        AutoCurveForm.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Text = "Auto Curves"
        Controls.Add(AutoCurveForm)
        AutoCurveForm.Show()
    End Sub


#End Region

#Region "Methods"

    Public Overridable Sub Close()
        RaiseEvent IsClosing(Me)
        AutoCurveForm.Close()
        ' After this, AutoCurveForm returns Nothing.
        m_AutoCurveForm = Nothing
        If (Not (Parent) Is Nothing) Then
            Parent.Controls.Remove(Me)
        End If
        ' Handlers still receive an undisposed tab here.
        RaiseEvent Closed(Me)
        Dispose()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
