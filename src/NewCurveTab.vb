Partial Public Class NewCurveTab

    ''' <summary>
    ''' Builds the curve view control from the given curve and properties and keeps that one
    ''' instance in both m_CurveCtl and m_NewCurveCtl, so either field reaches the same control.
    ''' </summary>
    Sub New(ByVal curve As IVCurve, ByRef Properties As CurveViewProperties)
        m_NewCurveCtl = New NewCurveViewControl(curve, Properties)
        m_CurveCtl = m_NewCurveCtl

        Me.NewCurveControl.Location = New Point(0, 0)
        ' The initial size is copied from the tab's current size. The anchor on all four edges
        ' then keeps that gap fixed, so the control keeps filling the tab when it is resized.
        Me.NewCurveControl.Size = New Size(Me.Size.Width, Me.Size.Height)
        Me.NewCurveControl.TabIndex = 0
        Me.NewCurveControl.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        ' The control is only displayed once it is added to the tab's Controls collection.
        Me.Controls.Add(Me.NewCurveControl)
    End Sub

    Public ReadOnly Property NewCurveControl() As NewCurveViewControl
        Get
            Return Me.m_NewCurveCtl
        End Get
    End Property

    ''' <summary>
    ''' The Handles clause requires m_NewCurveCtl to be declared WithEvents.
    ''' </summary>
    Private Sub m_NewCurveCtl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_NewCurveCtl.Load
    End Sub
End Class

''' <summary>
''' Holds four independent on/off flags, and the constructor starts each one at DEFAULT_AUTO.
''' </summary>
<Serializable()> Public Class NewCurveUserControlSettings
    Implements ICloneable

#Region "Member Variables"
    ''' <summary>
    ''' The single default used for all four flags.
    ''' </summary>
    Private Const DEFAULT_AUTO As Boolean = True
    Private m_AutoReadIrrad1Enabled As Boolean
    Private m_AutoReadTemp1Enabled As Boolean
    Private m_AutoReadIrrad2Enabled As Boolean
    Private m_AutoReadTemp2Enabled As Boolean
#End Region

#Region "Properties"
    Public Property Irrad1AutoEnabled() As Boolean
        Get
            Return m_AutoReadIrrad1Enabled
        End Get
        Set(ByVal value As Boolean)
            m_AutoReadIrrad1Enabled = value
        End Set
    End Property

    Public Property Irrad2AutoEnabled() As Boolean
        Get
            Return m_AutoReadIrrad2Enabled
        End Get
        Set(ByVal value As Boolean)
            m_AutoReadIrrad2Enabled = value
        End Set
    End Property

    Public Property Temp1AutoEnabled() As Boolean
        Get
            Return m_AutoReadTemp1Enabled
        End Get
        Set(ByVal value As Boolean)
            m_AutoReadTemp1Enabled = value
        End Set
    End Property

    Public Property Temp2AutoEnabled() As Boolean
        Get
            Return m_AutoReadTemp2Enabled
        End Get
        Set(ByVal value As Boolean)
            m_AutoReadTemp2Enabled = value
        End Set
    End Property
#End Region

#Region "public methods"
    Sub New()
        InitalizeDefaults()
    End Sub

    ''' <summary>
    ''' CType throws InvalidCastException if the object returned by Cloner.CloneObject is not of
    ''' this type.
    ''' </summary>
    Public Function Clone() As NewCurveUserControlSettings
        Return CType(Cloner.CloneObject(Me), NewCurveUserControlSettings)
    End Function
#End Region


#Region "Private Functions"
    Private Sub InitalizeDefaults()
        m_AutoReadIrrad1Enabled = DEFAULT_AUTO
        m_AutoReadTemp1Enabled = DEFAULT_AUTO
        m_AutoReadIrrad2Enabled = DEFAULT_AUTO
        m_AutoReadTemp2Enabled = DEFAULT_AUTO
    End Sub
#End Region

#Region "ICloneable"
    ''' <summary>
    ''' The ICloneable.Clone implementation is private and forwards to the typed Clone, so callers
    ''' using the interface get the same copy, returned as Object.
    ''' </summary>
    Private Function CreateCopy() As Object Implements System.ICloneable.Clone
        Return Clone()
    End Function
#End Region

End Class
