''' <summary>
''' Presents one port interface over a serial port and an FTDI USB port, choosing the target of each
''' operation from PortType. The NETWORK type opens nothing, returns zeroed reads and drops writes.
''' The settings properties only store values, which take effect when Open runs; OpenCom builds a
''' new SerialPort from them each time. Opening one kind of port closes the other, and Close closes
''' both whatever PortType is. Callers set PortType and the settings, call Open, then read and
''' write.
''' </summary>
Public Class CommPort

#Region "Class Data"
    ''' <summary>
    ''' OpenCom replaces this on every open, so settings made on the old object, such as
    ''' ReadTimeout, are lost.
    ''' </summary>
    Private WithEvents m_SerialPort As New IO.Ports.SerialPort
    Private m_UsbPort As New FTDI_Port
    Private m_Type As Connection_Type = Connection_Type.SERIAL

    Private m_ComPortNumber As Integer = 1
    ''' <summary>
    ''' Starts at 0 and must be set before opening, because SerialPort rejects a baud rate that is
    ''' not positive.
    ''' </summary>
    Private m_BaudRate As Integer
    Private m_Parity As DataParity = DataParity.Parity_None
    Private m_StopBits As DataStopBit = DataStopBit.StopBit_1
    Private m_NumDataBits As DataBits = DataBits.DataBit_8

#End Region

#Region "Public Declarations Enums"
    Public Enum Mode
        NonOverlapped = 0
        Overlapped = 1
    End Enum

    Public Enum Connection_Type
        SERIAL = 1
        NETWORK = 2
        FTDI_USB = 3
    End Enum

    Public Enum DataParity
        Parity_None = 0
        Parity_Odd = 1
        Parity_Even = 2
        Parity_Mark = 3
    End Enum

    Public Enum DataStopBit
        StopBit_1 = 1
        StopBit_2 = 2
    End Enum

    ''' <summary>
    ''' Values equal the bit count, so OpenCom passes them straight through as data bits.
    ''' </summary>
    Public Enum DataBits
        DateBit_7 = 7
        DataBit_8 = 8
    End Enum

    <System.Flags()> _
  Public Enum EventMasks
        RxChar = 1
        RXFlag = 2
        TxBufferEmpty = 4
        ClearToSend = 8
        DataSetReady = 16
        CarrierDetect = 32
        Break = 64
        StatusError = 128
        Ring = 256
    End Enum

    <System.Flags()> _
  Public Enum PurgeBuffers
        TxClear = &H4
        TxAbort = &H1
        RXClear = &H8
        RXAbort = &H2
    End Enum

    <System.Flags()> _
  Public Enum ModemStatusBits
        ClearToSendOn = &H10
        DataSetReadyOn = &H20
        RingIndicatorOn = &H40
        CarrierDetect = &H80
    End Enum

    Public Class IOTimeoutException
        Inherits ApplicationException
        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal InnerException As Exception)
            MyBase.New(Message, InnerException)
        End Sub
    End Class

    Public Delegate Sub CommEventHandler(ByVal source As CommPort, ByVal Mask As EventMasks)
    Public Event CommEvent As CommEventHandler
#End Region

#Region "Private Declarations Enums"
    ''' <summary>
    ''' Members after SetRts count up from 3: ClearRts 4, SetDtr 5, ClearDtr 6, ResetDev 7, SetBreak
    ''' 8, ClearBreak 9.
    ''' </summary>
    Private Enum Lines
        SetRts = 3
        ClearRts
        SetDtr
        ClearDtr
        ResetDev
        SetBreak
        ClearBreak
    End Enum
#End Region


#Region "Public Properties"


    ''' <summary>
    ''' Read on every call, so changing it while a port is open sends later calls to the other port
    ''' without closing the first.
    ''' </summary>
    Friend Property PortType() As Connection_Type
        Get
            Return m_Type
        End Get
        Set(ByVal Value As Connection_Type)
            m_Type = Value
        End Set
    End Property

    Friend Property ComPortNumber() As Integer
        Get
            Return m_ComPortNumber
        End Get
        Set(ByVal Value As Integer)
            m_ComPortNumber = Value
        End Set
    End Property

    Friend Property BaudRate() As Integer
        Get
            Return m_BaudRate
        End Get
        Set(ByVal Value As Integer)
            m_BaudRate = Value
        End Set
    End Property

    Friend Property Parity() As DataParity
        Get
            Return m_Parity
        End Get
        Set(ByVal Value As DataParity)
            m_Parity = Value
        End Set
    End Property

    Friend Property StopBits() As DataStopBit
        Get
            Return m_StopBits
        End Get
        Set(ByVal Value As DataStopBit)
            m_StopBits = Value
        End Set
    End Property

    Friend Property NumDataBits() As DataBits
        Get
            Return m_NumDataBits
        End Get
        Set(ByVal Value As DataBits)
            m_NumDataBits = Value
        End Set
    End Property

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Select Case PortType
                Case Connection_Type.FTDI_USB
                    Return m_UsbPort.IsOpen
                Case Connection_Type.NETWORK
                    Return False
                Case Else
                    Return m_SerialPort.IsOpen
            End Select
        End Get
    End Property

    ''' <summary>
    ''' NETWORK reads 0 and ignores writes. On the serial path the value lives on the current
    ''' SerialPort, so set it after Open.
    ''' </summary>
    Public Property ReadTimeOut() As Integer
        Get
            Select Case PortType
                Case Connection_Type.FTDI_USB
                    Return m_UsbPort.ReadTimeout
                Case Connection_Type.NETWORK
                    Return Nothing
                Case Else
                    Return m_SerialPort.ReadTimeout
            End Select
        End Get
        Set(ByVal Value As Integer)
            Select Case PortType
                Case Connection_Type.FTDI_USB
                    m_UsbPort.ReadTimeout = Value
                Case Connection_Type.NETWORK
                Case Else
                    m_SerialPort.ReadTimeout = Value
            End Select
        End Set
    End Property



#End Region

#Region "Public Functions"


    Public Sub Open()
        Select Case PortType
            Case Connection_Type.FTDI_USB
                OpenUSB()
            Case Connection_Type.NETWORK
                OpenNetwork()
            Case Else
                OpenCom()
        End Select
    End Sub


    Public Sub OpenCom()
        'Apparently, there's a bug in the serial port class that doesn't allow you
        'to change the properties without closing and re-opening the port.
        '
        'The Bug would be fatal (breaks com port till you reboot), so I ClearCommerror here.
        ClearCommError()
        Close()
        'Translate our vars to .Net's crap vars
        Dim p As IO.Ports.Parity
        ' Unlisted values map to None, and the .NET Space parity cannot be chosen. For stop bits,
        ' anything but StopBit_1 gives Two.
        Select Case Parity
            Case DataParity.Parity_Odd : p = IO.Ports.Parity.Odd
            Case DataParity.Parity_Even : p = IO.Ports.Parity.Even
            Case DataParity.Parity_Mark : p = IO.Ports.Parity.Mark
            Case Else : p = IO.Ports.Parity.None
        End Select
        Dim sp As IO.Ports.StopBits
        Select Case StopBits
            Case DataStopBit.StopBit_1 : sp = IO.Ports.StopBits.One
            Case Else : sp = IO.Ports.StopBits.Two
        End Select
        ' The name comes from the number, so 3 gives COM3. Open throws if the port is missing or
        ' busy.
        m_SerialPort = New IO.Ports.SerialPort("COM" & ComPortNumber.ToString, BaudRate, p, NumDataBits, sp)
        ' No flow control; DTR and RTS stay asserted while the port is open.
        m_SerialPort.Handshake = IO.Ports.Handshake.None
        m_SerialPort.DtrEnable = True
        m_SerialPort.RtsEnable = True
        m_SerialPort.Open()

        Try
            m_UsbPort.Close()
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub OpenNetwork()
        Try
            ' Both closes share one Try, so if the serial close throws, the USB port is left as it
            ' was.
            m_SerialPort.Close()
            m_UsbPort.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub OpenUSB()
        ' USB opens first, so if that throws, the serial port is untouched.
        m_UsbPort.Open(BaudRate)
        Try
            m_SerialPort.Close()
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Probes with the current PortType and settings, and any exception gives False. On success the
    ''' port ends closed even if it was open before; NETWORK always gives True.
    ''' </summary>
    Public Function IsPortAvailable() As Boolean
        Try
            Open()
            Close()
            Return True
        Catch ex As Exception
        End Try

        Return False
    End Function


    Public Sub ClearCommError()
        Select Case PortType
            Case Connection_Type.FTDI_USB
                ' Close calls this after closing USB, and an exception here skips the serial close
                ' inside Close.
                m_UsbPort.Reset()
            Case Connection_Type.NETWORK
            Case Else
                Try


                Catch ex As System.Exception
                End Try

        End Select

    End Sub

    ''' <summary>
    ''' A USB close error does not stop the serial close that follows.
    ''' </summary>
    Public Sub Close()
        'close usb (if is open)
        Try
            m_UsbPort.Close()
        Catch ex As Exception
        End Try
        Try
            Me.ClearCommError()
            m_SerialPort.Close()
        Catch ex As Exception
            Dim junk As Integer = 1
        Finally
            ' Pending window messages run before Close returns, so UI handlers may run mid-call.
            Application.DoEvents()
        End Try

    End Sub

    Public Function ReadBytes(ByVal NumBytes As Integer) As Byte()
        ' VB array bounds are inclusive, so the result holds NumBytes + 1 bytes; for example, 4
        ' gives five bytes with a trailing 0 on the serial path.
        Dim RecBuff(NumBytes) As Byte
        Dim Holder(NumBytes) As Byte
        Dim Tmp As Integer = 0

        Select Case PortType
            Case Connection_Type.FTDI_USB
                ' The USB port fills the buffer itself; NETWORK returns it all zeros.
                m_UsbPort.ReadBytes(RecBuff, NumBytes)
            Case Connection_Type.NETWORK
            Case Else
                Dim b As Integer
                Dim i As Integer = 0
                i = 0
                ' The body runs once before the test, so NumBytes 0 still reads a byte. ReadByte
                ' throws TimeoutException after ReadTimeout, and -1 (end of stream) becomes
                ' IOTimeoutException.
                Do
                    b = m_SerialPort.ReadByte()
                    If b >= 0 Then
                        RecBuff(i) = CByte(b)
                        i += 1
                    Else
                        Throw New IOTimeoutException("Port Timeout Error")
                    End If
                Loop While i < NumBytes
        End Select

        Return RecBuff
    End Function

    Public Sub EnableEvents()
        Select Case PortType
            Case Connection_Type.NETWORK
            Case Connection_Type.FTDI_USB
            Case Else

        End Select
    End Sub
    Public Sub DisableEvents()
        Select Case PortType
            Case Connection_Type.NETWORK
            Case Connection_Type.FTDI_USB
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Serial writes encode the text with the port's Encoding; NETWORK discards it.
    ''' </summary>
    Public Sub Write(ByVal Buffer As String)
        Select Case PortType
            Case Connection_Type.FTDI_USB
                m_UsbPort.WriteString(Buffer)
            Case Connection_Type.NETWORK
            Case Else
                m_SerialPort.Write(Buffer)
        End Select
    End Sub

    ''' <summary>
    ''' Drops received bytes not yet read, so the next ReadBytes sees only new data.
    ''' </summary>
    Public Sub ClearInputBuffer()
        Select Case PortType
            Case Connection_Type.FTDI_USB
                m_UsbPort.ClearInputBuffer()
            Case Connection_Type.NETWORK
            Case Else
                m_SerialPort.DiscardInBuffer()
        End Select

    End Sub

    ''' <summary>
    ''' The serial path reports only whether the port is open, not whether a device answers. NETWORK
    ''' gives False.
    ''' </summary>
    Public Function CheckConnection() As Boolean
        Dim isConnected As Boolean = False
        Select Case PortType
            Case Connection_Type.FTDI_USB
                isConnected = m_UsbPort.CheckConnection()
            Case Connection_Type.NETWORK
            Case Else
                Try
                    isConnected = m_SerialPort.IsOpen()
                Catch ex As Exception
                    isConnected = False
                End Try
        End Select
        Return isConnected
    End Function
#End Region

End Class
