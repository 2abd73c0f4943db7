''' <summary>
''' The worksheet's first tab. It holds the data list control, made with the tab; WorkSheetForm
''' places it on the tab and gives it its document.
''' </summary>
Public Class DataListTab
    Inherits TabPage

    Private m_DataListCtl As CurveListControl

    Public ReadOnly Property DataListControl() As CurveListControl
        Get
            Return m_DataListCtl
        End Get
    End Property

    ''' <summary>
    ''' Unsaved-change state lives only in the control. This property just forwards to it.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            Return DataListControl.Dirty
        End Get
        Set(ByVal Value As Boolean)
            DataListControl.Dirty = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        m_DataListCtl = New CurveListControl
    End Sub

End Class
