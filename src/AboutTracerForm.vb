''' <summary>
''' Shows instrument identification, card versions, range limits and battery voltage as text, with
''' each public property reading and writing one text box's Text directly, so the form holds no
''' other copy of these values. Callers set the properties after construction and can read back
''' whatever the box then shows, including user edits.
''' </summary>
Public Class AboutTracerForm

    ''' <summary>
    ''' The properties below dereference the text box fields, so InitializeComponent must run here
    ''' before any property is touched.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns the text box content as is, so an untouched box yields its designer default rather
    ''' than a value set elsewhere.
    ''' </summary>
    Public Property ModelNumber() As String
        Get
            Return Me.txtModelNumber.Text
        End Get
        Set(ByVal Value As String)
            Me.txtModelNumber.Text = Value
        End Set
    End Property
    Public Property SerialNumber() As String
        Get
            Return Me.txtSerialNumber.Text
        End Get
        Set(ByVal Value As String)
            Me.txtSerialNumber.Text = Value
        End Set
    End Property
    Public Property BuildDate() As String
        Get
            Return Me.txtBuildDate.Text
        End Get
        Set(ByVal Value As String)
            Me.txtBuildDate.Text = Value
        End Set
    End Property
    Public Property FirmwareVersion() As String
        Get
            Return Me.txtFirmware.Text
        End Get
        Set(ByVal Value As String)
            Me.txtFirmware.Text = Value
        End Set
    End Property
    Public Property SampleCardVersion() As String
        Get
            Return Me.txtSampleCard.Text
        End Get
        Set(ByVal Value As String)
            Me.txtSampleCard.Text = Value
        End Set
    End Property
    Public Property ScrCardVersion() As String
        Get
            Return Me.txtScrCard.Text
        End Get
        Set(ByVal Value As String)
            Me.txtScrCard.Text = Value
        End Set
    End Property
    Public Property AnalogCardVersion() As String
        Get
            Return Me.txtAnalogCard.Text
        End Get
        Set(ByVal Value As String)
            Me.txtAnalogCard.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Range limits are kept as free text with no parsing, unit or check, so setting "10" reads
    ''' back as exactly "10" and a non-numeric value is accepted.
    ''' </summary>
    Public Property VoltHighRange() As String
        Get
            Return Me.txtVhigh.Text
        End Get
        Set(ByVal Value As String)
            Me.txtVhigh.Text = Value
        End Set
    End Property
    Public Property VoltLowRange() As String
        Get
            Return Me.txtVlow.Text
        End Get
        Set(ByVal Value As String)
            Me.txtVlow.Text = Value
        End Set
    End Property
    Public Property AmpHighRange() As String
        Get
            Return Me.txtIhigh.Text
        End Get
        Set(ByVal Value As String)
            Me.txtIhigh.Text = Value
        End Set
    End Property
    Public Property AmpLowRange() As String
        Get
            Return Me.txtIlow.Text
        End Get
        Set(ByVal Value As String)
            Me.txtIlow.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Like the range properties, the voltage is stored and returned as a string; any numeric use
    ''' must parse it first.
    ''' </summary>
    Public Property BatteryVoltage() As String
        Get
            Return Me.txtBatteryVoltage.Text
        End Get
        Set(ByVal Value As String)
            Me.txtBatteryVoltage.Text = Value
        End Set
    End Property

End Class
