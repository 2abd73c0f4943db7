' AutoFillSetup holds one named autofill setup: several text fields, a category number and an amp
' range, each raising PropertyChanged only when a setter receives a different value.
' AutoFillSetupList is a BindingList of these setups that turns its Dirty flag on whenever the
' list changes. Because BindingList relays an item's PropertyChanged as an ItemChanged list
' change, editing any property of a contained setup also marks the list dirty. Only the list's
' constructor clears Dirty, so callers must reset it themselves after saving.
Imports System.ComponentModel

' creates the class to hold the autofill setups.
<Serializable()> Public Class AutoFillSetup
    Implements INotifyPropertyChanged

    Public Const COUNT_TOKEN As String = "$"

    ''' <summary>
    ''' Marked NonSerialized so that serializing a setup does not try to serialize its subscribers;
    ''' after deserialization this field is Nothing until handlers are added again.
    ''' </summary>
    <NonSerialized()> Private m_PropertyChangedHandler As PropertyChangedEventHandler

    Private m_MyName As String
    Private m_Name As String
    Private m_Site As String
    Private m_SubSys As String
    Private m_ModuleID As String
    Private m_Misc As String
    Private m_Notes As String
    Private m_CategoryNumber As Integer
    Private m_AmpRage As CurveTracer.AmpRange

    ''' <summary>
    ''' A custom event is used so that its backing delegate can be the NonSerialized field above.
    ''' </summary>
    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = CType([Delegate].Combine(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As PropertyChangedEventHandler)
            m_PropertyChangedHandler = CType([Delegate].Remove(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            ' The field is Nothing when nobody has subscribed or the last handler was removed, so
            ' it is checked before invoking.
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    Public Property AutoFillName() As String
        Get
            Return m_MyName
        End Get
        Set(ByVal Value As String)
            ' Setting the same text again raises no event; the comparison is case-sensitive, so
            ' changing only the letter case still notifies.
            If String.Compare(m_MyName, Value) <> 0 Then
                m_MyName = Value
                NotifyPropertyChanged("AutoFillName")
            End If
        End Set
    End Property

    Public Property CategoryNumber() As Integer
        Get
            Return m_CategoryNumber
        End Get
        Set(ByVal Value As Integer)
            If m_CategoryNumber <> Value Then
                m_CategoryNumber = Value
                NotifyPropertyChanged("CategoryNumber")
            End If
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Name, Value) <> 0 Then
                m_Name = Value
                NotifyPropertyChanged("Name")
            End If
        End Set
    End Property

    Public Property Site() As String
        Get
            Return m_Site
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Site, Value) <> 0 Then
                m_Site = Value
                NotifyPropertyChanged("Site")
            End If
        End Set
    End Property

    Public Property Subsys() As String
        Get
            Return m_SubSys
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_SubSys, Value) <> 0 Then
                m_SubSys = Value
                NotifyPropertyChanged("Subsys")
            End If
        End Set
    End Property

    Public Property ModuleID() As String
        Get
            Return m_ModuleID
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_ModuleID, Value) <> 0 Then
                m_ModuleID = Value
                NotifyPropertyChanged("ModuleID")
            End If
        End Set
    End Property

    Public Property Misc() As String
        Get
            Return m_Misc
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Misc, Value) <> 0 Then
                m_Misc = Value
                NotifyPropertyChanged("Misc")
            End If
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return m_Notes
        End Get
        Set(ByVal Value As String)
            If String.Compare(m_Notes, Value) <> 0 Then
                m_Notes = Value
                NotifyPropertyChanged("Notes")
            End If
        End Set
    End Property

    Public Property AmpRange() As CurveTracer.AmpRange
        Get
            Return (m_AmpRage)
        End Get
        Set(ByVal Value As CurveTracer.AmpRange)
            ' AmpRange is compared by enum value, so assigning the current range does nothing.
            If m_AmpRage <> Value Then

                m_AmpRage = Value

                NotifyPropertyChanged("AmpRange")

            End If
        End Set
    End Property

    ''' <summary>
    ''' Every text field starts as an empty string rather than Nothing, the category starts at 1 and
    ''' the amp range starts at High.
    ''' </summary>
    Public Sub New()
        m_AmpRage = CurveTracer.AmpRange.High
        m_MyName = ""
        m_Name = ""
        m_Site = ""
        m_SubSys = ""
        m_ModuleID = ""
        m_Misc = ""
        m_Notes = ""
        m_CategoryNumber = 1
        m_AmpRage = CurveTracer.AmpRange.High
    End Sub


    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub


End Class


' creates the class that holds the autofill setups.
<Serializable()> Public Class AutoFillSetupList
    Inherits BindingList(Of AutoFillSetup)

    ''' <summary>
    ''' Only set to True by list events and only set to False by the constructor.
    ''' </summary>
    Private m_Dirty As Boolean

    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal Value As Boolean)
            If m_Dirty <> Value Then
                m_Dirty = Value
            End If
        End Set
    End Property

    Public Sub New()
        Dirty = False
    End Sub

    ''' <summary>
    ''' Scans in list order and returns the first setup whose AutoFillName matches, so with
    ''' duplicate names the later ones are never found; returns Nothing when there is no match.
    ''' </summary>
    Public Function FindByName(ByVal autoFillSetupName As String) As AutoFillSetup
        For Each item As AutoFillSetup In Me
            If item.AutoFillName = autoFillSetupName Then Return (item)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs when AddNew creates an item, so even a new row that is later cancelled leaves the list
    ''' marked dirty.
    ''' </summary>
    Protected Overrides Sub OnAddingNew(ByVal e As System.ComponentModel.AddingNewEventArgs)
        MyBase.OnAddingNew(e)
        Dirty = True
    End Sub

    ''' <summary>
    ''' The base call runs first so that bound controls see the change; any change, including an
    ''' ItemChanged relayed from an edited setup's property, then marks the list dirty.
    ''' </summary>
    Protected Overrides Sub OnListChanged(ByVal e As System.ComponentModel.ListChangedEventArgs)
        MyBase.OnListChanged(e)
        Dirty = True
    End Sub

End Class
