Imports System.ComponentModel

<Serializable()> _
Partial Public Class AutoCurveConfiguration
    Implements INotifyPropertyChanged

#Region "Constant Definitions"
    ''' <summary>
    ''' Stored in AutoFillName whenever it is given Nothing or an empty string, so a configuration
    ''' built by the constructor or set through that property holds this marker rather than an empty
    ''' name.
    ''' </summary>
    Public Const NO_AUTOFILL_NAME As String = "None"
#End Region

#Region "Default Values"
    ''' <summary>
    ''' Copied into the fields by InitializeValues when the constructor runs. The irradiance range
    ''' defaults to 900 to 1100 and the temperature range to 30 to 50; both numbered channels get
    ''' the same pair.
    ''' </summary>
    Private Const DEFAULT_AUTO_MAX_COUNT As Integer = 10
    Private Const DEFAULT_MAX_IRRAD As Double = 1100.0
    Private Const DEFAULT_MIN_IRRAD As Double = 900.0
    Private Const DEFAULT_MAX_TEMP As Double = 50.0
    Private Const DEFAULT_MIN_TEMP As Double = 30.0
#End Region

#Region "Defined Variables"
    ''' <summary>
    ''' Because it is NonSerialized, a deserialized instance comes back with this flag False.
    ''' Serializers such as BinaryFormatter do not run the constructor or field initializers, so it
    ''' simply keeps the type default.
    ''' </summary>
    <NonSerialized()> Private m_Dirty As Boolean = False
    ''' <summary>
    ''' Subscribers are kept in this NonSerialized field, not in a compiler-generated event field.
    ''' Serializing the object therefore does not try to serialize whoever is listening. After
    ''' deserialization it is Nothing, and listeners must subscribe again.
    ''' </summary>
    <NonSerialized()> Private m_PropertyChangedHandler As PropertyChangedEventHandler

    ' Automatic Configurations
    Private m_AutoCountEnabled As Boolean = False
    ''' <summary>
    ''' The enable flags start False and InitializeValues leaves them alone, so a new configuration
    ''' has every automatic constraint switched off.
    ''' </summary>
    Private m_AutoIrrad1Enabled As Boolean = False
    Private m_AutoIrrad2Enabled As Boolean = False
    Private m_AutoTemp1Enabled As Boolean = False
    Private m_AutoTemp2Enabled As Boolean = False
    Private m_AutoTimeEnabled As Boolean = False
    Private m_AutoFillEnabled As Boolean = False
    Private m_AutoNormalize As Boolean = False

    ' Constraint Values
    Private m_AutoCountMax As Integer = 0
    ''' <summary>
    ''' These zero initializers are overwritten by InitializeValues as soon as the constructor runs.
    ''' </summary>
    Private m_AutoIrrad1Max As Double = 0.0
    Private m_AutoIrrad1Min As Double = 0.0
    Private m_AutoIrrad2Max As Double = 0.0
    Private m_AutoIrrad2Min As Double = 0.0
    Private m_AutoTemp1Max As Double = 0.0
    Private m_AutoTemp1Min As Double = 0.0
    Private m_AutoTemp2Max As Double = 0.0
    Private m_AutoTemp2Min As Double = 0.0
    ''' <summary>
    ''' Neither the start nor the stop time is set by InitializeValues, so both stay at
    ''' TimeSpan.Zero until they are assigned.
    ''' </summary>
    Private m_AutoTimeStart As TimeSpan
    Private m_AutoTimeStop As TimeSpan
    Private m_AutoDelay As TimeSpan
    Private m_AutoFillName As String
#End Region

#Region "Event Handlers"

#Region "Property Changed Event Handler and Sender"
    ''' <summary>
    ''' Declaring the event by hand lets its storage live in the NonSerialized handler field above.
    ''' Subscribers are still added and removed through the ordinary AddHandler and RemoveHandler
    ''' syntax.
    ''' </summary>
    Public Custom Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As PropertyChangedEventHandler)
            ' Delegate.Combine returns value unchanged when the field is Nothing. Adding the same
            ' handler twice means it is invoked twice.
            m_PropertyChangedHandler = DirectCast([Delegate].Combine(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As PropertyChangedEventHandler)
            ' Delegate.Remove takes out the last matching occurrence and returns Nothing once the
            ' list is empty. That empty result is why RaiseEvent checks for Nothing.
            m_PropertyChangedHandler = DirectCast([Delegate].Remove(m_PropertyChangedHandler, value), PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
            ' With no subscribers the field is Nothing, so raising the event does nothing instead
            ' of failing.
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event
#End Region

#End Region

#Region "Interfaces"

#Region "Dirty Access"
    ''' <summary>
    ''' Changing any other property sets this flag through NotifyPropertyChanged. Assigning it
    ''' directly, for example clearing it after a save, raises no PropertyChanged event.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal value As Boolean)
            m_Dirty = value
        End Set
    End Property
#End Region

#Region "Auto Count Access"
    Public Property AutoCountEnabled() As Boolean
        Get
            Return m_AutoCountEnabled
        End Get
        Set(ByVal value As Boolean)
            ' Notification happens only when the value actually changes. Assigning the current
            ' value again therefore leaves Dirty as it is and raises no event.
            If Not m_AutoCountEnabled = value Then
                m_AutoCountEnabled = value
                NotifyPropertyChanged("AutoCountEnabled")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Each limit is stored as given. Nothing in this class checks it against its enable flag or
    ''' its paired bound.
    ''' </summary>
    Public Property AutoCountMax() As Integer
        Get
            Return m_AutoCountMax
        End Get
        Set(ByVal value As Integer)
            If Not m_AutoCountMax = value Then
                m_AutoCountMax = value
                NotifyPropertyChanged("AutoCountMax")
            End If
        End Set
    End Property
#End Region

#Region "Auto Irrad 1 Access"
    Public Property AutoIrrad1Enabled() As Boolean
        Get
            Return m_AutoIrrad1Enabled
        End Get
        Set(ByVal value As Boolean)
            If Not m_AutoIrrad1Enabled = value Then
                m_AutoIrrad1Enabled = value
                NotifyPropertyChanged("AutoIrrad1Enabled")
            End If
        End Set
    End Property
    Public Property AutoIrrad1Max() As Double
        Get
            Return m_AutoIrrad1Max
        End Get
        Set(ByVal value As Double)
            ' Double equality is used here, so assigning NaN always counts as a change because NaN
            ' never equals itself. Every such assignment notifies and marks the configuration
            ' dirty.
            If Not m_AutoIrrad1Max = value Then
                m_AutoIrrad1Max = value
                NotifyPropertyChanged("AutoIrrad1Max")
            End If
        End Set
    End Property
    Public Property AutoIrrad1Min() As Double
        Get
            Return m_AutoIrrad1Min
        End Get
        Set(ByVal value As Double)
            If Not m_AutoIrrad1Min = value Then
                m_AutoIrrad1Min = value
                NotifyPropertyChanged("AutoIrrad1Min")
            End If
        End Set
    End Property
#End Region

#Region "Auto Irrad 2 Access"
    Public Property AutoIrrad2Enabled() As Boolean
        Get
            Return m_AutoIrrad2Enabled
        End Get
        Set(ByVal value As Boolean)
            If Not m_AutoIrrad2Enabled = value Then
                m_AutoIrrad2Enabled = value
                NotifyPropertyChanged("AutoIrrad2Enabled")
            End If
        End Set
    End Property
    Public Property AutoIrrad2Max() As Double
        Get
            Return m_AutoIrrad2Max
        End Get
        Set(ByVal value As Double)
            If Not m_AutoIrrad2Max = value Then
                m_AutoIrrad2Max = value
                NotifyPropertyChanged("AutoIrrad2Max")
            End If
        End Set
    End Property
    Public Property AutoIrrad2Min() As Double
        Get
            Return m_AutoIrrad2Min
        End Get
        Set(ByVal value As Double)
            If Not m_AutoIrrad2Min = value Then
                m_AutoIrrad2Min = value
                NotifyPropertyChanged("AutoIrrad2Min")
            End If
        End Set
    End Property
#End Region

#Region "Auto Temp 1 Access"
    Public Property AutoTemp1Enabled() As Boolean
        Get
            Return m_AutoTemp1Enabled
        End Get
        Set(ByVal value As Boolean)
            If Not m_AutoTemp1Enabled = value Then
                m_AutoTemp1Enabled = value
                NotifyPropertyChanged("AutoTemp1Enabled")
            End If
        End Set
    End Property
    Public Property AutoTemp1Max() As Double
        Get
            Return m_AutoTemp1Max
        End Get
        Set(ByVal value As Double)
            If Not m_AutoTemp1Max = value Then
                m_AutoTemp1Max = value
                NotifyPropertyChanged("AutoTemp1Max")
            End If
        End Set
    End Property
    Public Property AutoTemp1Min() As Double
        Get
            Return m_AutoTemp1Min
        End Get
        Set(ByVal value As Double)
            If Not m_AutoTemp1Min = value Then
                m_AutoTemp1Min = value
                NotifyPropertyChanged("AutoTemp1Min")
            End If
        End Set
    End Property
#End Region

#Region "Auto Temp 2 Access"
    Public Property AutoTemp2Enabled() As Boolean
        Get
            Return m_AutoTemp2Enabled
        End Get
        Set(ByVal value As Boolean)
            If Not m_AutoTemp2Enabled = value Then
                m_AutoTemp2Enabled = value
                NotifyPropertyChanged("AutoTemp2Enabled")
            End If
        End Set
    End Property
    Public Property AutoTemp2Max() As Double
        Get
            Return m_AutoTemp2Max
        End Get
        Set(ByVal value As Double)
            If Not m_AutoTemp2Max = value Then
                m_AutoTemp2Max = value
                NotifyPropertyChanged("AutoTemp2Max")
            End If
        End Set
    End Property
    Public Property AutoTemp2Min() As Double
        Get
            Return m_AutoTemp2Min
        End Get
        Set(ByVal value As Double)
            If Not m_AutoTemp2Min = value Then
                m_AutoTemp2Min = value
                NotifyPropertyChanged("AutoTemp2Min")
            End If
        End Set
    End Property
#End Region

#Region "Automatic Time Capture"
    Public Property AutoTimeEnabled() As Boolean
        Get
            Return m_AutoTimeEnabled
        End Get
        Set(ByVal value As Boolean)
            If Not m_AutoTimeEnabled = value Then
                m_AutoTimeEnabled = value
                NotifyPropertyChanged("AutoTimeEnabled")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The start and stop times are stored independently, and nothing here requires start to come
    ''' before stop.
    ''' </summary>
    Public Property AutoTimeStart() As TimeSpan
        Get
            Return m_AutoTimeStart
        End Get
        Set(ByVal value As TimeSpan)
            If Not m_AutoTimeStart = value Then
                m_AutoTimeStart = value
                NotifyPropertyChanged("AutoTimeStart")
            End If
        End Set
    End Property
    Public Property AutoTimeStop() As TimeSpan
        Get
            Return m_AutoTimeStop
        End Get
        Set(ByVal value As TimeSpan)
            If Not m_AutoTimeStop = value Then
                m_AutoTimeStop = value
                NotifyPropertyChanged("AutoTimeStop")
            End If
        End Set
    End Property
    Public Property AutoDelay() As TimeSpan
        Get
            Return m_AutoDelay
        End Get
        Set(ByVal value As TimeSpan)
            If Not m_AutoDelay = value Then
                m_AutoDelay = value
                NotifyPropertyChanged("AutoDelay")
            End If
        End Set
    End Property
#End Region

#Region "Automatic Name Setup"
    ''' <summary>
    ''' The getter returns whatever is stored. Its value is "None" after construction and after any
    ''' Nothing or empty assignment.
    ''' </summary>
    Public Property AutoFillName() As String
        Get
            Return m_AutoFillName
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and "" as equal. So when the field already holds
            ' an empty string, assigning Nothing is seen as no change.
            If Not m_AutoFillName = value Then
                ' Nothing and an empty string both collapse to NO_AUTOFILL_NAME. For example,
                ' setting "" on a configuration named "Panel" stores "None" and raises
                ' AutoFillName.
                If value Is Nothing Then
                    m_AutoFillName = NO_AUTOFILL_NAME
                ElseIf value = "" Then
                    m_AutoFillName = NO_AUTOFILL_NAME
                Else
                    m_AutoFillName = value
                End If
                NotifyPropertyChanged("AutoFillName")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The enable flag is kept apart from the name, so turning it off keeps the chosen name for
    ''' later.
    ''' </summary>
    Public Property AutoFillEnabled() As Boolean
        Get
            Return m_AutoFillEnabled
        End Get
        Set(ByVal value As Boolean)
            If Not m_AutoFillEnabled = value Then
                m_AutoFillEnabled = value
                NotifyPropertyChanged("AutoFillEnabled")
            End If
        End Set
    End Property
#End Region

#Region "Automatic Normalization Access"
    Public Property AutoNormalize() As Boolean
        Get
            Return m_AutoNormalize
        End Get
        Set(ByVal value As Boolean)
            If Not m_AutoNormalize = value Then
                m_AutoNormalize = value
                NotifyPropertyChanged("AutoNormalize")
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Sets the limits to their defaults with every limit off and no auto fill. A new
    ''' configuration is not dirty.
    ''' </summary>
    Private Sub InitializeValues()
        m_AutoCountMax = DEFAULT_AUTO_MAX_COUNT
        m_AutoIrrad1Max = DEFAULT_MAX_IRRAD
        m_AutoIrrad1Min = DEFAULT_MIN_IRRAD
        m_AutoIrrad2Max = DEFAULT_MAX_IRRAD
        m_AutoIrrad2Min = DEFAULT_MIN_IRRAD
        m_AutoTemp1Max = DEFAULT_MAX_TEMP
        m_AutoTemp1Min = DEFAULT_MIN_TEMP
        m_AutoTemp2Max = DEFAULT_MAX_TEMP
        m_AutoTemp2Min = DEFAULT_MIN_TEMP
        m_AutoFillName = NO_AUTOFILL_NAME
        ' The setup form's minimum delay; with none its next-curve stepping never ends.
        m_AutoDelay = New TimeSpan(0, 0, 1)
        m_Dirty = False
    End Sub

    ''' <summary>
    ''' Defaults are assigned straight to the fields rather than through the properties. This raises
    ''' no PropertyChanged events and leaves the new instance not dirty.
    ''' </summary>
    Public Sub New()
        ' Capture the initialized default values.
        InitializeValues()
    End Sub

    ''' <summary>
    ''' Every property setter except Dirty routes through here with its own property name, so
    ''' listeners can tell which setting changed.
    ''' </summary>
    Protected Sub NotifyPropertyChanged(ByVal info As String)
        ' Dirty is set before the event is raised, so handlers already see the configuration
        ' marked as changed.
        Dirty = True
        ' Me is passed as the sender, which the custom RaiseEvent block forwards to each
        ' subscriber along with the property name.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(info))
    End Sub
#End Region

End Class
