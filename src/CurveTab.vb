' Provides a tab page that hosts a single CurveViewControl for one curve. The constructor looks up
' the curve by ID in the data document, throws if it is missing, and builds the control so that it
' fills and tracks the page. Most members forward to that control. GetViewDescriptor captures the
' state that the constructor needs to rebuild an equivalent tab. Close raises IsClosing, closes
' and releases the control, then raises Closed; the control's close button and curve double-click
' are passed on as tab-level actions.
Imports System
Imports System.Windows.Forms

Public Class CurveTab
   Inherits TabPage

   Public Event IsClosing(ByVal sender As CurveTab)
   Public Event Closed(ByVal sender As CurveTab)
   Public Event CurveDoubleClicked(ByVal sender As CurveTab, ByVal curve As IVCurve)

   ''' <summary>
   ''' Declared WithEvents so that the handlers below receive the control's events. It is Nothing
   ''' after Close or Dispose and with the parameterless constructor, so the forwarding members must
   ''' not be used then.
   ''' </summary>
   Protected WithEvents m_CurveCtl As CurveViewControl
   Friend ReadOnly Property CurveControl() As CurveViewControl
      Get
         Return m_CurveCtl
      End Get
   End Property
   Public ReadOnly Property CurveID() As Integer
      Get
         Return CurveControl.CurveID
      End Get
   End Property

   Public ReadOnly Property Curve() As IVCurve
      Get
         Return CurveControl.Curve
      End Get
   End Property

   ''' <summary>
   ''' Stored on the tab only and independent of the control's CurveID.
   ''' </summary>
   Private m_CurveNumber As Integer

   Public Property CurveNumber() As Integer
      Get
         Return m_CurveNumber
      End Get
      Set(ByVal Value As Integer)
         m_CurveNumber = Value
      End Set
   End Property

   Public Property Dirty() As Boolean
      Get
         Return CurveControl.Dirty
      End Get
      Set(ByVal Value As Boolean)
         CurveControl.Dirty = Value
      End Set
   End Property

   Public Sub New()
      MyBase.New()
   End Sub

   Public Sub New(ByVal viewDescription As CurveViewDescriptor, ByRef dataDoc As IvDataDocument)
      MyBase.New()
      Dim curve As IVCurve = dataDoc.Curves.FindCurve(viewDescription.CurveID)
      If curve Is Nothing Then
         Throw New System.Exception("Curve ID " & viewDescription.CurveID.ToString & " was not found")
      End If

      m_CurveCtl = New CurveViewControl(curve, viewDescription.Properties)
      CurveControl.ShowOriginalCurve = viewDescription.ShowOriginal

      With CurveControl
         .Location = New Drawing.Point(0, 0)
         ' The size is taken from the tab at construction; anchoring on all four sides then keeps
         ' the control filling the page as the page resizes.
         .Size = New Drawing.Size(MyBase.Size.Width, MyBase.Size.Height)
         CurveControl.TabIndex = 0
         CurveControl.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
         MyBase.Controls.Add(CurveControl)
      End With


   End Sub

   Public Function GetViewDescriptor() As CurveViewDescriptor
      ' Records the CurveID, ShowOriginal and Properties, which are the values the descriptor
      ' constructor reads back.
      Dim viewDescription As New CurveViewDescriptor
      viewDescription.Name = Me.Text
      viewDescription.PlotTitle = CurveControl.Plot.Title
      viewDescription.Properties.PlotProperties = CurveControl.Plot.Properties
      viewDescription.ShowOriginal = CurveControl.ShowOriginalCurve
      viewDescription.CurveID = CurveControl.CurveID
      Return viewDescription
   End Function


   Public Function Copy() As CurveList
      Return CurveControl.Copy
   End Function

   Public Sub Paste(ByVal internalClipBoardObject As Object)
      CurveControl.Paste(internalClipBoardObject)
   End Sub

   Public Sub UpdateProperties()
   End Sub

   Public Sub DeleteCurve()
      CurveControl.Delete()
   End Sub

   Public Overridable Shadows Sub Close()
      ' IsClosing is raised while the control still exists, so handlers can still read Curve;
      ' Closed follows only after the control has been released.
      RaiseEvent IsClosing(Me)
      CurveControl.Close()
      m_CurveCtl = Nothing
      RaiseEvent Closed(Me)
   End Sub

   Private Sub m_CurveCtl_CloseButtonClick(ByVal sender As CurveViewControl) Handles m_CurveCtl.CloseButtonClick
      Close()
   End Sub

   Private Sub m_CurveCtl_CurveDoubleClick(ByVal sender As Object, ByVal e As CurveViewControlEventArgs) Handles m_CurveCtl.CurveDoubleClick
      RaiseEvent CurveDoubleClicked(Me, e.Curve)
   End Sub

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' Skips the control if Close has already released it, so it is not disposed twice.
      If disposing AndAlso m_CurveCtl IsNot Nothing Then
         m_CurveCtl.Dispose()
         m_CurveCtl = Nothing
      End If
      MyBase.Dispose(disposing)
   End Sub

End Class
