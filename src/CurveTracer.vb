Option Strict On
Option Explicit On
Public Class CurveTracer : Implements IDisposable

    Private Const DEFAULT_BAUD As Integer = 9600
    Private Const NUM_DATA_BITS As Integer = 8       'Number of data bits
    Private Const BUFFER_SIZE As Integer = 4096      'Size of Tracer's I/O Buffer
    Private Const SIZE_OF_CURVE_DATA As Integer = 1057 'Size of curve data in bytes
    Private Const PROMPT As String = ">"             'Tracer prompt
    Private Const ACK As String = "*"                'Except when testing CSR, this is what all commands send when they are recieved
    Private Const NUM_INIT_TRIES As Integer = 2
    Private Const ONE_SECOND_TIMEOUT As Integer = 1000
    Private Const HUND_MSEC_TIMEOUT As Integer = 100
    Private Const TEN_MSEC_TIMEOUT As Integer = 10
    Private Const _10_SECOND_TIMEOUT As Integer = 10000
    Private Const _15_SECOND_TIMEOUT As Integer = 15000
    Private Const _20_SECOND_TIMEOUT As Integer = 20000
    Private Const _30_SECOND_TIMEOUT As Integer = 30000
    Private Const CONV_CON_ONE As Single = 1.0      'To be used with single and double precision variables

    '----------------------------------------------------------------------------------
    ' These are the constants for the channels  
    '----------------------------------------------------------------------------------
    Private Const CJC_CHAN As Integer = 13
    Private Const IRRAD1_CHAN As Integer = 2
    Private Const IRRAD1_CONV As Single = 1000.0    'Slope in mV/W/m^2 from the irradiance sensor with 1000 ohm loading resistor
    Private Const IRRAD2_CHAN As Integer = 3
    Private Const IRRAD2_CONV As Single = 1000.0    'Slope in mV/W/m^2 from the irradiance sensor with 1000 ohm loading resistor
    Private Const GND_1000_CHAN As Integer = 12
    Private Const TEMP1_CHAN As Integer = 0
    Private Const TEMP2_CHAN As Integer = 1
    Private Const BATTERY_CHAN As Integer = 4

    Private Const PRECHARGE_DEMO_DELAY As Integer = 10 + 2 'Used in take time command
    Private Const TAKE_CURVE_DEMO_DELAY As Integer = 60 'Used in take time command
    ''' <summary>
    ''' PRE_CHARGE_TIME and TAKE_CURVE_TIME are seconds, used through TimeSpan. The demo delays
    ''' above are milliseconds, used with Thread.Sleep.
    ''' </summary>
    Private Const PRE_CHARGE_TIME As Integer = 12
    Private Const TAKE_CURVE_TIME As Integer = 8

    '----------------------------------------------------------------------------------
    ' These are the default range and version strings
    '----------------------------------------------------------------------------------
    Private Const DefaultHighAmpRangeString As String = "High Range"
    Private Const DefaultLowAmpRangeString As String = "Low Range"
    Private Const DefaultHighVoltRangeString As String = "High Range"
    Private Const DefaultLowVOltRangeString As String = "Low Range"
    Private Const DefaultVersionString As String = "Unknown"

    '----------------------------------------------------------------------------------
    ' These are the constants for the Tracer's configuration settings
    '----------------------------------------------------------------------------------
    Private Const MAX_NUM_GET_INFO_LINES As Integer = 100
    Private Const ModelNumberTag As String = "Model_Number"
    Private Const SerialNumberTag As String = "Serial_Number"
    Private Const BuildDateTag As String = "Build_Date"
    Private Const PrimaryBaudTag As String = "Primary_Baud"
    Private Const SecondaryBaudTag As String = "Secondary_Baud"
    Private Const VhighTag As String = "Vhigh"
    Private Const VlowTag As String = "Vlow"
    Private Const IhighTag As String = "Ihigh"
    Private Const IlowTag As String = "Ilow"
    Private Const TC1_TypeTag As String = "TC1_Type"
    Private Const TC2_TypeTag As String = "TC2_Type"
    Private Const SCR_Card_VersionTag As String = "SCR_Card_Version"
    Private Const SampleCard_VersionTag As String = "SampleCard_Version"
    Private Const AnalogCard_VersionTag As String = "AnalogCard_Version"


    '------------------------------------------------------------------------------------------
    Public Const NUM_OF_TEMPS As Integer = 2
    Public Const NUM_OF_IRRADS As Integer = 2
    Public Const TEMP1_INDEX As Integer = 0
    Public Const TEMP2_INDEX As Integer = 1
    Public Const IRRAD1_INDEX As Integer = 0
    Public Const IRRAD2_INDEX As Integer = 1


    '----------------------------------------------------------------------------------
    ' These are the structure defenitions used by this class
    '----------------------------------------------------------------------------------
    Public Enum AmpRange
        Low
        High
    End Enum

    Dim m_Demo As Boolean = False 'DemoMode
    Dim m_Cflag As Boolean = False
    Dim m_Connected As Boolean = False
    Dim m_VersionText As String = CurveTracer.DefaultVersionString
    Dim m_VlowText As String = CurveTracer.DefaultLowVOltRangeString
    Dim m_VhighText As String = CurveTracer.DefaultHighVoltRangeString
    Dim m_AmpLowText As String = CurveTracer.DefaultLowAmpRangeString
    Dim m_AmpHighText As String = CurveTracer.DefaultHighAmpRangeString

    '----------------------------------------------------------------------------------
    ' These variables are for the constants in the GetConfiguration command
    '----------------------------------------------------------------------------------
    Dim m_FirmwareVersionText As String
    Dim m_SampleCardVersionText As String
    Dim m_ScrCardVersion As Integer = 0
    Dim m_AnalogCardVersion As Integer = 0
    Dim m_ModelNumber As String
    Dim m_SerialNumber As String
    Dim m_BuildDate As String
    Dim m_PrimaryBaudRate As Integer
    Dim m_SecondaryBaudRate As Integer
    Dim m_Vhigh As Double
    Dim m_Vlow As Double
    Dim m_Ihigh As Double
    Dim m_Ilow As Double
    Dim m_TC1_Type As String
    Dim m_TC2_Type As String

    '----------------------------------------------------------------------------------

    Dim WithEvents m_CommPort As New CommPort()
    Dim m_LastResponse As String          'This string is used mostly for error checking on commands
    Dim m_Busy As Boolean = False

    Public Enum StateType
        Idle = 0
        PRECHARGED = 1
    End Enum
    ''' <summary>
    ''' TakeCurve accepts only PRECHARGED and resets the state to Idle on every call.
    ''' </summary>
    Dim m_State As StateType = StateType.Idle

    Public ReadOnly Property FirmwareVersionText() As String
        Get
            Return m_FirmwareVersionText
        End Get

    End Property

    Public ReadOnly Property SampleCardVersionText() As String
        Get
            Return m_SampleCardVersionText
        End Get

    End Property

    Public ReadOnly Property FirmwareVersion() As Integer
        Get
            ' Val stops at the first non-numeric character and CInt rounds, so "6.03" gives 603.
            ' "Unknown" and "NA" give 0.
            Return CInt(Val(m_FirmwareVersionText) * 100.0)
        End Get

    End Property

    Public ReadOnly Property SampleCardVersion() As Integer
        Get
            Return CInt(Val(m_SampleCardVersionText) * 100.0)
        End Get

    End Property

    Public ReadOnly Property ScrCardVersionText() As String
        Get
            ' Stored x 100, so 603 is shown as "6.03".
            Return String.Format("{0:#,##0.00}", (m_ScrCardVersion / 100.0))
        End Get

    End Property

    Public ReadOnly Property ScrCardVersion() As Integer
        Get
            Return m_ScrCardVersion
        End Get

    End Property

    Public ReadOnly Property AnalogCardVersionText() As String
        Get
            Return String.Format("{0:#,##0.00}", (m_AnalogCardVersion / 100.0))
        End Get

    End Property

    Public ReadOnly Property AnalogCardVersion() As Integer
        Get
            Return m_AnalogCardVersion
        End Get

    End Property

    Public ReadOnly Property PreChargeTime() As TimeSpan
        Get
            Dim Time As New TimeSpan(0, 0, PRE_CHARGE_TIME)

            Return Time
        End Get
    End Property

    Public ReadOnly Property TakeCurveTime() As TimeSpan
        Get
            Dim Time As New TimeSpan(0, 0, TAKE_CURVE_TIME)
            Return Time

        End Get
    End Property

    ''' <summary>
    ''' DemoMode Property
    ''' </summary>
    ''' <value>Boolean that specifies the current demo state</value>
    ''' <returns>Boolean that specifies the current demo state</returns>
    ''' <remarks>This property is used to disable communications with the Tracer. It is intended to be used only with Beta testing.</remarks>
    Friend Property DemoMode() As Boolean
        Get
            Return m_Demo
        End Get
        Set(ByVal value As Boolean)
            m_Demo = value
        End Set
    End Property

    ''' <summary>
    ''' VersionText Property
    ''' </summary>
    ''' <value>Nothing, (ReadOnly Property)</value>
    ''' <returns>String that specifies version of Tracer</returns>
    Friend ReadOnly Property VersionText() As String
        Get
            Return m_VersionText
        End Get
    End Property

    ''' <summary>
    ''' VlowText Property
    ''' </summary>
    ''' <value>Nothing, (ReadOnly Property)</value>
    ''' <returns>String that specifies the way Vlow is configured</returns>
    Friend ReadOnly Property VlowText() As String
        Get
            Return m_VlowText
        End Get

    End Property

    ''' <summary>
    ''' VhighText Property
    ''' </summary>
    ''' <value>Nothing, (ReadOnly Property)</value>
    ''' <returns>String that specifies the way Vhigh is configured</returns>
    Friend ReadOnly Property VhighText() As String
        Get
            Return m_VhighText
        End Get

    End Property

    ''' <summary>
    ''' AmpLowText Property
    ''' </summary>
    ''' <value>Nothing, (ReadOnly Property)</value>
    ''' <returns>String that specifies the way AmpLow is configured</returns>
    Friend ReadOnly Property AmpLowText() As String
        Get
            Return m_AmpLowText
        End Get

    End Property

    ''' <summary>
    ''' AmpHighText Property
    ''' </summary>
    ''' <value>Nothing, (ReadOnly Property)</value>
    ''' <returns>String that specifies the way AmpHigh is configured</returns>
    Friend ReadOnly Property AmpHighText() As String
        Get
            Return m_AmpHighText
        End Get

    End Property

    ''' <summary>
    ''' AnalogAvailable Property
    ''' </summary>
    ''' <value>Nothing, (ReadOnly Property)</value>
    ''' <returns>Boolean that states if analog inputs are available</returns>
    Friend ReadOnly Property AnalogAvailable() As Boolean
        Get
            Return m_Cflag
        End Get

    End Property

    ''' <summary>
    ''' Connected Property
    ''' </summary>
    ''' <value>Nothing, (ReadOnly Property)</value>
    ''' <returns>Boolean that states if we are connected to the Tracer</returns>
    Friend ReadOnly Property Connected() As Boolean
        Get
            Return m_Connected
        End Get
    End Property

    Friend Property PortType() As CommPort.Connection_Type
        Get
            Return m_CommPort.PortType
        End Get
        Set(ByVal value As CommPort.Connection_Type)
            Me.CommPort.PortType = value
        End Set
    End Property

    Friend Property ComPortNumber() As Integer
        Get
            Return m_CommPort.ComPortNumber
        End Get
        Set(ByVal value As Integer)
            m_CommPort.ComPortNumber = value
        End Set
    End Property

    Friend Property BaudRate() As Integer
        Get
            Return m_CommPort.BaudRate
        End Get
        Set(ByVal value As Integer)
            m_CommPort.BaudRate = value
        End Set
    End Property

    Friend ReadOnly Property NumDataBits() As Integer
        Get
            Return NUM_DATA_BITS
        End Get
    End Property

    Public ReadOnly Property CommPort() As CommPort
        Get
            Return m_CommPort
        End Get
    End Property

    '------------------------------------------------------------------------
    'The following are properties for the options in the Tracer Settings
    '------------------------------------------------------------------------
    Public ReadOnly Property ModelNumber() As String
        Get
            Return m_ModelNumber
        End Get
    End Property
    Public ReadOnly Property SerialNumber() As String
        Get
            Return m_SerialNumber
        End Get
    End Property
    Public ReadOnly Property BuildDate() As String
        Get
            Return m_BuildDate
        End Get
    End Property
    Public ReadOnly Property PrimaryBaudRate() As Integer
        Get
            Return m_PrimaryBaudRate
        End Get
    End Property

    Public ReadOnly Property SecondaryBaudRate() As Integer
        Get
            Return m_SecondaryBaudRate
        End Get
    End Property

    Public ReadOnly Property VoltageHighRange() As Double
        Get
            Return m_Vhigh
        End Get
    End Property
    Public ReadOnly Property VoltageLowRange() As Double
        Get
            Return m_Vlow
        End Get
    End Property
    Public ReadOnly Property AmpHighRange() As Double
        Get
            Return m_Ihigh
        End Get
    End Property

    Public ReadOnly Property AmpLowRange() As Double
        Get
            Return m_Ilow
        End Get
    End Property

    Public ReadOnly Property ThermoCouple1Type() As String
        Get
            Return m_TC1_Type
        End Get
    End Property

    Public ReadOnly Property ThermoCouple2Type() As String
        Get
            Return m_TC2_Type
        End Get
    End Property

    Public ReadOnly Property NumberOfPyranometerInputs() As Integer
        Get
            Return 2
        End Get
    End Property
    ''' <summary>
    ''' Constructor for the CurveTracer Class.  Configures internals and gets class ready to use.
    ''' </summary>
    Public Sub New()
        ' The defaults give 9600 baud 8N1 on port 1 until the caller changes them before
        ' connecting.
        PortType = CommPort.Connection_Type.FTDI_USB
        ComPortNumber = 1
        Me.BaudRate = CurveTracer.DEFAULT_BAUD
        Me.CommPort.NumDataBits = CommPort.DataBits.DataBit_8
        Me.CommPort.StopBits = CommPort.DataStopBit.StopBit_1
        Me.CommPort.Parity = CommPort.DataParity.Parity_None
    End Sub

    ''' <summary>
    ''' Also clears m_Busy, so a new command can start right after closing, even if one was in
    ''' progress.
    ''' </summary>
    Public Sub ClosePort()
        m_CommPort.Close()
        m_Connected = False
        m_Busy = False
    End Sub

    ''' <summary>
    ''' Dispose Method to fulfil IDisposable
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)

    End Sub

    ''' <summary>
    ''' Send Tracer's "V" command and interpret the response.  This values are used to initialize the program with Tracer settings.
    ''' </summary>
    ''' <remarks>Sends the "V" command and sets up variables.  The "V" command is a little oversimplified.&lt;Br/&gt;
    '''   This code verifies the following format.&lt;Br/&gt;
    '''     1.  Sends "V\r" (carriage return)&lt;Br/&gt;
    '''     2.  Expects a "*"&lt;Br/&gt;
    '''     3.  Reads and Stores simple version line "VERS 6.00-200C"&lt;Br/&gt;
    '''     4.  Reads and Stores simple version line "V LOW=150V"&lt;Br/&gt;
    '''     5.  Reads and Stores simple version line "V HIGH=600V"&lt;Br/&gt;
    '''     6.  Reads and Stores simple version line "I LOW=10A"&lt;Br/&gt;
    '''     7.  Reads and Stores simple version line "I HIGH=100A"&lt;Br/&gt;
    '''     8.  Expects a ">"</remarks>
    Public Sub SendVersionCommand()
        If (m_Demo) Then
            m_VersionText = "VERS 6.00-200C" 'Do not change this, any other version will disable button
            m_VlowText = "V LOW=150 V"
            m_VhighText = "V HIGH=600 V"
            m_AmpLowText = "I LOW=10 A"
            m_AmpHighText = "I HIGH=100 A"
            m_Cflag = True
            Return
        End If

        CheckBusy()

        m_Busy = True
        Try
            SendVersionCommandNoCheck()

        Finally
            m_Busy = False
        End Try


    End Sub

    ''' <summary>
    ''' E gets its ACK within 1 s and the prompt within 20 s. The state changes only after the
    ''' prompt, so a timeout leaves it as it was.
    ''' </summary>
    Public Sub Precharge()
        If (m_Demo) Then
            ' Thread.Sleep takes milliseconds, so demo mode pauses 12 ms, while PreChargeTime
            ' reports 12 seconds.
            System.Threading.Thread.Sleep(CurveTracer.PRECHARGE_DEMO_DELAY)
            m_State = StateType.PRECHARGED
            Return
        End If
        CheckBusy()
        m_Busy = True
        Try
            CheckConnection()
            ClearBuffer()
            m_CommPort.Write("E" & vbCr)
            Me.GetACK(ONE_SECOND_TIMEOUT)
            Me.GetPrompt(_20_SECOND_TIMEOUT)

            m_State = StateType.PRECHARGED
        Finally
            m_Busy = False
        End Try

    End Sub

    ''' <summary>
    ''' Requires a prior Precharge. The state is reset to Idle at the start of every attempt, so a
    ''' failed, demo or successful curve each needs a new Precharge. Sequence: T,L or T,H starts the
    ''' sweep, the prompt marks its end, then X transfers the 1057-byte block.
    ''' </summary>
    Public Sub TakeCurve(ByVal Range As AmpRange, ByRef CurveData As CurveDataType)
        Dim Index As Integer
        Dim response As Byte()
        Dim rc As Byte()
        Dim RawCurve As RawCurveType

        ReDim rc(16)

        CheckBusy()
        m_Busy = True
        Try

            ' The check sits inside the Try so that Finally still clears m_Busy when it throws.
            If (Me.m_State <> StateType.PRECHARGED) Then
                Throw New TracerPrechargeException("Tracer must be pre-charged before taking curve.")
            End If

            '-------------------------------------------------------------
            'Grab a curve 
            '-------------------------------------------------------------
            m_State = StateType.Idle
            If (m_Demo) Then
                GetDummyCurveData(Range, CurveData)
                System.Threading.Thread.Sleep(CurveTracer.TAKE_CURVE_DEMO_DELAY)
                Return
            End If

            If (Not m_Connected) Then
                Throw New TracerTakeCurveException("Tracer connection not established")
            End If

            ClearBuffer()
            ' Stamped before the sweep command, so the time marks the request rather than the
            ' arrival of the data.
            CurveData.Time = Now()
            If (Range = AmpRange.Low) Then
                m_CommPort.Write("T,L" & vbCr)
            Else
                m_CommPort.Write("T,H" & vbCr)
            End If

            Me.GetACK(ONE_SECOND_TIMEOUT)

            'Read when the precharge time is done
            Me.GetPrompt(_15_SECOND_TIMEOUT)

            '-------------------------------------------------------------
            'Take the time to read the data from the tracer 
            '-------------------------------------------------------------
            ClearBuffer()
            m_CommPort.Write("X" & vbCr)
            Me.GetACK(ONE_SECOND_TIMEOUT)

            'Read the first SIZE_OF_CURVE_DATA(1000+) bytes of curve data
            m_CommPort.ReadTimeOut = _10_SECOND_TIMEOUT
            ' Block layout: byte 0 is not decoded. Bytes 1-2 hold Voc, 3-4 Isc, 5-6 the point
            ' count, and 7-8 are not decoded. Bytes 9-520 hold 256 voltages and 521-1032 hold 256
            ' currents, two bytes each. Six 4-byte floats follow at 1033, 1037, 1041, 1045, 1049
            ' and 1053, ending at byte 1056. That gives 9 + 512 + 512 + 24 = 1057 bytes. At the
            ' default 9600 baud with 8N1 framing, about 960 bytes move per second, so the block
            ' takes about 1.1 s of the 10 s allowed.
            Try
                response = m_CommPort.ReadBytes(SIZE_OF_CURVE_DATA)
            Catch ex As Exception
                Dim DeBUgCode As Integer = 1
                Throw
            End Try

            'This chunk of code sets the Voc
            Array.Copy(response, 1, rc, 0, 2)
            RawCurve.Voc = Me.GetInteger(rc)

            'This chunk of code sets the Isc
            Array.Copy(response, 3, rc, 0, 2)
            RawCurve.Isc = Me.GetInteger(rc)

            'This chunk of the code gets the number of points that were taken
            RawCurve.NumPoints = 0
            Array.Copy(response, 5, rc, 0, 2)
            ' NumPoints comes from the tracer. Convert_Raw uses only the first NumPoints entries
            ' of Volt and Amp.
            RawCurve.NumPoints = Me.GetInteger(rc)

            'This chunk of the code gets the Volts and Amps
            ReDim RawCurve.Volt(256)
            ' Both arrays get 257 elements (0 to 256). Only 0-255 are filled, so element 256 stays
            ' 0.
            ReDim RawCurve.Amp(256)

            For Index = 0 To 255
                ' Example: Index 255 reads bytes 519-520 for volts and 1031-1032 for amps.
                Array.Copy(response, Index * 2 + 9, rc, 0, 2)
                RawCurve.Volt(Index) = Me.GetInteger(rc)
                Array.Copy(response, Index * 2 + 521, rc, 0, 2)
                RawCurve.Amp(Index) = Me.GetInteger(rc)
            Next
            'This code reads the Vscale
            Array.Copy(response, 1033, rc, 0, 4)
            RawCurve.Vscale = Me.GetDouble(rc)

            'This chunk of code reads the Iscale
            Array.Copy(response, 1037, rc, 0, 4)
            RawCurve.Iscale = Me.GetDouble(rc)

            'This chunk of code gets the SCR Temp
            Array.Copy(response, 1041, rc, 0, 4)
            RawCurve.Temp1 = Me.GetDouble(rc)

            'This chunk of code gets the Box Temp
            Array.Copy(response, 1045, rc, 0, 4)
            RawCurve.Temp2 = Me.GetDouble(rc)

            'This chunk of code gets the Irrad1
            Array.Copy(response, 1049, rc, 0, 4)
            RawCurve.Irrad1 = Me.GetDouble(rc)

            'This chunk of code gets the Irrad2
            Array.Copy(response, 1053, rc, 0, 4)
            RawCurve.Irrad2 = Me.GetDouble(rc)

            ' The prompt after the block confirms that the transfer ended on the expected byte
            ' count.
            GetPrompt(ONE_SECOND_TIMEOUT)

            Convert_Raw(RawCurve, CurveData)
        Finally
            m_Busy = False
        End Try

    End Sub

    ''' <summary>
    ''' Sends X and reads one curve block without decoding it. Timeouts on the ACK and on the block
    ''' are caught, so only a missing prompt throws.
    ''' </summary>
    Public Sub Test()

        Dim response As Byte()
        Dim rc As Byte()
        Dim curve As RawCurveType


        ReDim rc(16)

        ClearBuffer()
        m_CommPort.Write("X" & vbCr)

        Try
            Me.GetACK(ONE_SECOND_TIMEOUT)
        Catch ex As Exception
            Dim DebugCode As Integer = 1
        End Try
        'Wait for an Acknowledge
        m_CommPort.ReadTimeOut = _10_SECOND_TIMEOUT

        Try
            response = m_CommPort.ReadBytes(SIZE_OF_CURVE_DATA)
        Catch ex As Exception
            Dim DebugCode As Integer = 1
        End Try
        GetPrompt(ONE_SECOND_TIMEOUT)

        Exit Sub

    End Sub

    Public Function ReadCJC() As Double
        Dim CJC As Double

        CJC = ReadAnalog(CJC_CHAN, CONV_CON_ONE)

        Return CJC

    End Function
    Public Function ReadBatteryVoltage() As Double
        Dim BatteryVoltage As Double

        ' FirmwareVersion is the version text x 100, so 600 means 6.00 or later. Older firmware
        ' gets NaN without any traffic to the tracer.
        If (Me.FirmwareVersion >= 600) Then
            BatteryVoltage = ReadAnalog(BATTERY_CHAN, CONV_CON_ONE)
        Else
            BatteryVoltage = Double.NaN
        End If
        Return BatteryVoltage

    End Function

    Public Function ReadTemperatures() As List(Of Temperature)
        ' A capacity creates no elements, so placeholders must be added before the indexer can
        ' assign into slots 0 and 1.
        Dim TempReadings As New List(Of Temperature)(Me.NUM_OF_TEMPS)
        For index As Integer = 0 To NUM_OF_TEMPS - 1
            TempReadings.Add(New Temperature)
        Next
        TempReadings(TEMP1_INDEX) = Me.ReadTemp1()
        TempReadings(TEMP2_INDEX) = Me.ReadTemp2()
        Return TempReadings
    End Function

    Public Function ReadIrradianceVoltages() As List(Of Double)
        Dim IrradReadingVolts As New List(Of Double)(CurveTracer.NUM_OF_IRRADS)
        For index As Integer = 0 To NUM_OF_IRRADS - 1
            ' These -999 placeholders exist only so the indexer below has slots to overwrite.
            IrradReadingVolts.Add(-999)
        Next
        IrradReadingVolts(CurveTracer.IRRAD1_INDEX) = Me.ReadIrradVolts1()
        IrradReadingVolts(CurveTracer.IRRAD2_INDEX) = Me.ReadIrradVolts2()
        Return IrradReadingVolts
    End Function

    Public Function ReadIrradVolts1() As Double
        Dim IrradReadingVolts As Double = -999

        ' The tracer receives Conv 1000 and its reply is divided by 1000 here. Example: the demo
        ' reply 9.5 becomes 0.0095.
        IrradReadingVolts = ReadAnalog(IRRAD1_CHAN, IRRAD1_CONV) / 1000.0

        Return IrradReadingVolts
    End Function

    Public Function ReadIrradVolts2() As Double
        Dim IrradReadingVolts As Double = -999

        IrradReadingVolts = ReadAnalog(IRRAD2_CHAN, IRRAD2_CONV) / 1000.0

        Return IrradReadingVolts
    End Function

    Public Function ReadGND1000() As Double
        Dim GND1000 As Double

        GND1000 = ReadAnalog(GND_1000_CHAN, CONV_CON_ONE)

        Return GND1000

    End Function
    Public Function ReadTemp1() As Temperature
        Dim Temp1 As New Temperature
        Temp1.Value = ReadAnalog(TEMP1_CHAN, CONV_CON_ONE)
        Temp1.InputSource = Temperature.InputSourceEnum.THERMOCOUPLE
        Return Temp1

    End Function

    Public Function ReadTemp2() As Temperature
        Dim Temp2 As New Temperature
        Temp2.Value = ReadAnalog(TEMP2_CHAN, CONV_CON_ONE)
        Temp2.InputSource = Temperature.InputSourceEnum.THERMOCOUPLE
        Return Temp2

    End Function

    ''' <summary>
    ''' Avg_Count becomes the number in the R,C command. No value is read back.
    ''' </summary>
    Public Sub Calibrate_Analog_Inputs(ByVal Avg_Count As Single)

        ReadAnalog(-1, Avg_Count)

        Return

    End Sub

    ''' <summary>
    ''' A Chan below zero sends R,C and returns 0 without reading a value. Any other Chan sends
    ''' R,chan,conv and parses one reply line. Requires m_Cflag, which is set when the version line
    ''' ends in C. Demo mode returns canned values before the busy and connection checks.
    ''' </summary>
    Public Function ReadAnalog(ByVal Chan As Integer, ByVal Conv As Double) As Double
        Dim Volts As Double
        Dim sreturn As String

        Volts = 0.0

        If (m_Demo) Then
            Select Case Chan
                Case TEMP1_CHAN, TEMP2_CHAN
                    Volts = 35 + 2 * Rnd(1)
                Case IRRAD1_CHAN, IRRAD2_CHAN
                    Volts = (0.0095F + Rnd(1) / 10000) * Conv
                Case 4
                    Volts = 999.0
                Case 5
                    Volts = 8.001
                Case 6
                    Volts = 0.001
                Case 7
                    Volts = 0.8001
                Case 8
                    Volts = 0.0001
                Case 9
                    Volts = 0.08001
                Case 10
                    Volts = 0.00001
                Case 11
                    Volts = 0.008001
                Case 12
                    Volts = 0.000001
                Case 13 'must use this value for a CJC
                    Volts = 25.3F + 2 * Rnd(1)
                Case 20
                    Volts = 83.5F + 5 * Rnd(1)
                Case Else
                    Volts = 0.0
            End Select 'End of Select case
            Return Volts
        End If

        CheckBusy()
        m_Busy = True
        Try
            CheckConnection()

            If (Not m_Cflag) Then
                Throw New ApplicationException("Tracer doesn't support this command")
            End If

            If (Chan < 0) Then

                ClearBuffer()
                ' Str puts a leading space before non-negative numbers and always uses '.' as the
                ' decimal point, so Conv 10 sends "R,C, 10".
                m_CommPort.Write("R,C," & Str(Conv) & vbCr)
                GetACK(ONE_SECOND_TIMEOUT)

            Else

                ClearBuffer()
                ' Example: ReadIrradVolts1 sends "R, 2, 1000".
                m_CommPort.Write("R," & Str(Chan) & "," & Str(Conv) & vbCr)
                GetACK(ONE_SECOND_TIMEOUT)
                sreturn = GetLine(ONE_SECOND_TIMEOUT)
                ' Val reads the leading number regardless of culture, and a non-numeric line gives
                ' 0. CSng then rounds the result to single precision.
                Volts = CSng(Val(sreturn))

            End If

            GetPrompt(ONE_SECOND_TIMEOUT)

        Finally
            m_Busy = False
        End Try
        Return Volts

    End Function

    ''' <summary>
    ''' Str adds leading spaces, so Chan 1, GainCode 2, Conv 1 sends "I, 1, 2, 1". Demo mode returns
    ''' 0.
    ''' </summary>
    Public Function Icommand(ByVal Chan As Integer, ByVal GainCode As Integer, ByVal Conv As Double) As Double
        Dim Amps As Double
        Dim sreturn As String

        Amps = 0.0
        If (m_Demo) Then
            Return Amps
        End If

        CheckBusy()
        m_Busy = True
        Try
            CheckConnection()

            If (Not m_Cflag) Then
                Throw New ApplicationException("Tracer doesn't support this command")
            End If

            ClearBuffer()
            m_CommPort.Write("I," & Str(Chan) & "," & Str(GainCode) & "," & Str(Conv) & vbCr)
            GetACK(ONE_SECOND_TIMEOUT)
            sreturn = GetLine(ONE_SECOND_TIMEOUT)
            Amps = CSng(Val(sreturn))
            GetPrompt(ONE_SECOND_TIMEOUT)

        Finally
            m_Busy = False
        End Try
        Return CDbl(Amps)

    End Function
    ''' <summary>
    ''' The reply is 9 bytes: byte 0 is not decoded, bytes 1-4 are the voltage scale and bytes 5-8
    ''' the current scale, both in GetDouble format. Returns True or throws. In demo mode, gain 0
    ''' gives 150 V and 10 A, and any other gain gives 600 V and 100 A.
    ''' </summary>
    Public Function ReadScales(ByRef V_scale As Double, ByVal V_Gain As Integer, ByRef I_scale As Double, ByVal I_Gain As Integer) As Boolean
        Dim rc As Byte()

        ' rc has 5 elements. GetDouble reads only 0-3.
        ReDim rc(4)

        If (m_Demo) Then
            If (V_Gain = 0) Then
                V_scale = 150.0
            Else
                V_scale = 600.0
            End If

            If (I_Gain = 0) Then
                I_scale = 10.0
            Else
                I_scale = 100.0
            End If

            Return True
        End If

        CheckBusy()
        m_Busy = True
        Try
            CheckConnection()

            ClearBuffer()
            m_CommPort.Write("S," & Str(V_Gain) & "," & Str(I_Gain) & vbCr)
            Me.GetACK(ONE_SECOND_TIMEOUT)

            'Read the scales
            m_CommPort.ReadTimeOut = ONE_SECOND_TIMEOUT
            Dim response As Byte() = m_CommPort.ReadBytes(9) 'Read these 9 returned characters
            Array.Copy(response, 1, rc, 0, 4)

            V_scale = Me.GetDouble(rc)
            Array.Copy(response, 5, rc, 0, 4)

            I_scale = Me.GetDouble(rc)
            GetPrompt(ONE_SECOND_TIMEOUT)
        Finally
            m_Busy = False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Method to send the G,C command to the Tracer
    ''' </summary>
    ''' <remarks>Sends the "G,C" command and sets up variables</remarks>
    Public Sub UpdateConfiguration()
        ' Firmware below 6.00 returns without traffic and keeps the defaults set by
        ' InitializeTracer. Versions 6.00-6.02 reply with 11 lines in a fixed order. Version 6.03
        ' and later reply with tag/value lines, and tags left out keep their previous values.
        If (m_Demo) Then
            m_ModelNumber = "DS100C"
            m_SerialNumber = "1103403"
            m_BuildDate = "9-23-06"
            m_PrimaryBaudRate = CurveTracer.DEFAULT_BAUD
            m_SecondaryBaudRate = CurveTracer.DEFAULT_BAUD
            m_Vhigh = 600.0
            m_Vlow = 150.0
            m_Ihigh = 100.0
            m_Ilow = 10.0
            m_TC1_Type = "T"
            m_TC2_Type = "T"
            Return
        End If

        CheckBusy()
        m_Busy = True
        Try

            CheckConnection()

            If (Me.FirmwareVersion < 600) Then
                Return
            End If

            If (CInt(FirmwareVersion) < 603) Then
                Me.ClearBuffer()          'Note that this is very important so that there is no left over data on the port
                m_CommPort.Write("G,C" & vbCr)
                Me.GetACK(ONE_SECOND_TIMEOUT)

                'This code reads the model number
                m_ModelNumber = GetLine(ONE_SECOND_TIMEOUT)

                'This code reads the serial number
                m_SerialNumber = GetLine(ONE_SECOND_TIMEOUT)

                'This code reads the Build Date
                m_BuildDate = GetLine(ONE_SECOND_TIMEOUT)

                'This code reads the Primary Baud Rate
                m_PrimaryBaudRate = CInt(Val(Me.GetLine(ONE_SECOND_TIMEOUT)))

                'This code reads the Baud Rate for sampling
                m_SecondaryBaudRate = CInt(Val(Me.GetLine(ONE_SECOND_TIMEOUT)))

                'This chunk of the code reads the Vhigh value
                m_Vhigh = Val(Me.GetLine(ONE_SECOND_TIMEOUT))

                'This chunk of the code reads the Vlow value
                m_Vlow = Val(Me.GetLine(ONE_SECOND_TIMEOUT))

                'This chunk of the code reads the Ihigh value
                m_Ihigh = Val(Me.GetLine(ONE_SECOND_TIMEOUT))

                'This chunk of the code reads the Ilow value
                m_Ilow = Val(Me.GetLine(ONE_SECOND_TIMEOUT))

                'This chunk of the code reads the TC1 type
                m_TC1_Type = Me.GetLine(ONE_SECOND_TIMEOUT)

                'This chunk of the code reads the TC2 type
                m_TC2_Type = GetLine(ONE_SECOND_TIMEOUT)

                GetPrompt(ONE_SECOND_TIMEOUT)
            Else
                'This section is used for firmware version 6.03 and higher
                'Note that in this section variables will remain the same if they are not set.
                'This allows us to not break the old FT500 tracers

                Dim line As String
                Dim tokens(2) As String
                Dim TagValue As String
                Dim Tag As String

                Me.ClearBuffer()          'Note that this is very important so that there is no left over data on the port
                m_CommPort.Write("G,C" & vbCr)
                Me.GetACK(ONE_SECOND_TIMEOUT)
                ' At most 100 lines are read. If no prompt has come by then, the loop simply ends
                ' and the prompt stays unread.
                For index As Integer = 1 To Me.MAX_NUM_GET_INFO_LINES
                    line = Me.GetLine(ONE_SECOND_TIMEOUT)

                    If (line = Me.PROMPT) Then
                        Exit For
                    End If
                    ' A count of 2 keeps any tabs inside the value. A line with no tab splits into
                    ' one element and is skipped.
                    tokens = line.Split(New Char() {ControlChars.Tab}, 2)
                    If (tokens.Length < 2) Then
                        Continue For
                    End If
                    Tag = tokens(0)
                    TagValue = tokens(1)

                    Select Case Tag
                        Case ModelNumberTag
                            'This code reads the model number
                            m_ModelNumber = TagValue

                        Case SerialNumberTag
                            'This code reads the serial number
                            m_SerialNumber = TagValue

                        Case BuildDateTag
                            'This code reads the Build Date
                            m_BuildDate = TagValue

                        Case PrimaryBaudTag
                            'This code reads the Primary Baud Rate
                            m_PrimaryBaudRate = CInt(Val(TagValue))

                        Case SecondaryBaudTag
                            'This code reads the Baud Rate for sampling
                            m_SecondaryBaudRate = CInt(Val(TagValue))

                        ' CInt rounds to a whole number, halves to even, so "150.5" gives 150.
                        Case VhighTag
                            'This chunk of the code reads the Vhigh value
                            m_Vhigh = CInt(Val(TagValue))

                        Case VlowTag
                            'This chunk of the code reads the Vlow value
                            m_Vlow = CInt(Val(TagValue))

                        Case IhighTag
                            'This chunk of the code reads the Ihigh value
                            m_Ihigh = CInt(Val(TagValue))

                        Case IlowTag
                            'This chunk of the code reads the Ilow value
                            m_Ilow = CInt(Val(TagValue))

                        Case TC1_TypeTag
                            'This chunk of the code reads the TC1 type
                            m_TC1_Type = TagValue

                        Case TC2_TypeTag
                            'This chunk of the code reads the TC2 type
                            m_TC2_Type = TagValue

                        Case SCR_Card_VersionTag
                            'This chunk of the code reads the SCR Card Version
                            m_ScrCardVersion = CInt(Val(TagValue))

                        Case AnalogCard_VersionTag
                            'This chunk of the code reads the Analog Card Version
                            m_AnalogCardVersion = CInt(Val(TagValue))

                        Case SampleCard_VersionTag
                            'The Sample Card version is not stored here

                        Case Else 'This should cover all of the bogus params
                            'Do nothing

                    End Select

                Next

            End If

        Finally
            m_Busy = False
        End Try


    End Sub

    ''' <summary>
    ''' Averages Nsample voltage/current pairs streamed by the B command and scales them by the
    ''' S-command scales for the same gains. Vmax, Vmin, Imax and Imin return the scaled extremes.
    ''' With Nsample 0 no lines are read, and Volts and Amps become 0/0 = NaN.
    ''' </summary>
    Public Function ReadVoltsAmps(ByRef Volts As Double, ByRef Vmax As Double, ByRef Vmin As Double, ByVal V_Gain As Integer, ByRef Amps As Double, ByRef Imax As Double, ByRef Imin As Double, ByVal I_Gain As Integer, ByVal Nsample As Integer) As Boolean
        Dim loop1 As Integer
        Dim Vi As Double
        Dim Ii As Double
        Dim sreturn As String
        Dim V_scale As Double, I_scale As Double

        If (m_Demo) Then

            If (V_Gain = 0) Then
                Volts = 550.5
                Vmax = Volts + 1.0
            ElseIf (V_Gain = 1) Then
                Volts = 55.5
                Vmax = Volts + 0.1F
            ElseIf (V_Gain = 2) Then
                Volts = 5.5
                Vmax = Volts + 0.01F
            Else
                Volts = 0.55
                Vmax = Volts + 0.001F
            End If

            If (I_Gain = 0) Then
                Amps = 90.01
                Imax = Amps + 1.0
            ElseIf (I_Gain = 1) Then
                Amps = 9.01
                Imax = Amps + 0.1F
            ElseIf (I_Gain = 2) Then
                Amps = 0.9
                Imax = Amps + 0.01F
            Else
                Amps = 0.09
                Imax = Amps + 0.001F
            End If

            Return True
        End If

        CheckBusy()
        ReadScales(V_scale, V_Gain, I_scale, I_Gain)
        m_Busy = True
        Try

            ClearBuffer()
            m_CommPort.Write("B," & Str(V_Gain) & "," & Str(I_Gain) & vbCr)
            GetACK(ONE_SECOND_TIMEOUT)

            Volts = 0.0
            Amps = 0.0
            ' The extremes start at -1e9 and +1e9 so the first sample replaces both.
            Vmax = -1.0E+9
            Vmin = -Vmax
            Imax = -1.0E+9
            Imin = -Imax
            For loop1 = 1 To Nsample
                ' Each sample is a voltage line allowed 1 s, then a current line allowed only 10
                ' ms, so the current must follow at once.
                sreturn = GetLine(ONE_SECOND_TIMEOUT)
                ' CSng rounds every sample to single precision before it is summed.
                Vi = CSng(Val(sreturn))
                If (Vi > Vmax) Then
                    Vmax = Vi
                End If
                If (Vi < Vmin) Then
                    Vmin = Vi
                End If
                Volts = Volts + Vi
                sreturn = GetLine(TEN_MSEC_TIMEOUT)
                Ii = CSng(Val(sreturn))
                If (Ii > Imax) Then
                    Imax = Ii
                End If
                If (Ii < Imin) Then
                    Imin = Ii
                End If
                Amps = Amps + Ii
            Next

            ' Example: samples 0.50 and 0.52 with V_scale 600 average 0.51 and give 306.
            Volts = Volts / Nsample * V_scale
            Vmax = Vmax * V_scale
            Vmin = Vmin * V_scale
            Amps = Amps / Nsample * I_scale
            Imax = Imax * I_scale
            Imin = Imin * I_scale


            'look for error messages
            m_CommPort.Write("B")
            ' Each pass consumes two lines: one discarded and one that must be the prompt. Every
            ' miss also clears m_Connected through GetPrompt. Any other exception, such as a read
            ' timeout, propagates and ends the loop.
            Do
                sreturn = GetLine(ONE_SECOND_TIMEOUT)
                Try
                    GetPrompt(ONE_SECOND_TIMEOUT)
                    Exit Do 'prompt message
                Catch ex As Exception
                    If (Not ex.GetType Is GetType(CurveTracer.TracerGetPromptException)) Then
                        Throw ex
                    End If
                End Try
            Loop

        Finally
            m_Busy = False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Vcon and Icon must each already hold at least 4 elements, because this only writes into
    ''' them. The reply is 22 bytes: byte 0 is not decoded, bytes 1-16 are eight 16-bit values,
    ''' 17-20 the CJC offset float, and 21 the type byte.
    ''' </summary>
    Public Function ReadCal(ByRef Vcon() As Integer, ByRef Icon() As Integer, ByRef cjc_offset As Double, ByRef TC_Type As String) As Boolean
        Dim response As Byte()
        Dim rc As Byte()

        ReDim rc(16)
        If (m_Demo) Then
            Vcon(0) = 32744
            Vcon(1) = 32723
            Vcon(2) = 32666
            Vcon(3) = 32768
            Icon(0) = 32768
            Icon(1) = 32784
            Icon(2) = 32811
            Icon(3) = 32768
            cjc_offset = 25.0
            TC_Type = "T"
            Return True
        End If
        CheckBusy()
        m_Busy = True
        Try
            CheckConnection()

            ClearBuffer()
            m_CommPort.Write("C" & vbCr)
            Me.GetACK(ONE_SECOND_TIMEOUT)

            m_CommPort.ReadTimeOut = ONE_SECOND_TIMEOUT
            response = m_CommPort.ReadBytes(22)

            ' This chunk of code gets the Vcon for 1 volt/volt 
            Array.Copy(response, 1, rc, 0, 2)
            Vcon(0) = Me.GetInteger(rc)

            'This chunk of code gets the Vcon for 0.1 volt/volt
            Array.Copy(response, 3, rc, 0, 2)
            Vcon(1) = Me.GetInteger(rc)

            'This chunk of code gets the Vcon for 0.01 volt/volt
            Array.Copy(response, 5, rc, 0, 2)
            Vcon(2) = Me.GetInteger(rc)

            'This chunk of code gets the Vcon for 0.001 volt/volt
            Array.Copy(response, 7, rc, 0, 2)
            Vcon(3) = Me.GetInteger(rc)

            'This chunk of code gets the Icon for 1 amp/amp
            Array.Copy(response, 9, rc, 0, 2)
            Icon(0) = Me.GetInteger(rc)

            'This chunk of code gets the Icon for 0.1 amp/amp
            Array.Copy(response, 11, rc, 0, 2)
            Icon(1) = Me.GetInteger(rc)

            'This chunk of code gets the Icon for an amp/amp of 0.01
            Array.Copy(response, 13, rc, 0, 2)
            Icon(2) = Me.GetInteger(rc)

            'This chunk of code gets the Icon an amp/amp of 0.001
            Array.Copy(response, 15, rc, 0, 2)
            Icon(3) = Me.GetInteger(rc)

            'This chunk of code gets the CJC_Offset 
            Array.Copy(response, 17, rc, 0, 4)
            cjc_offset = Me.GetDouble(rc)

            'This chunk of code gets the TC_Type
            TC_Type = "" & Chr(response(21))

            Me.GetPrompt(ONE_SECOND_TIMEOUT)
        Finally
            m_Busy = False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Expects only the prompt, with no ACK line, unlike the other commands.
    ''' </summary>
    Public Function PowerCommand(ByVal EnableAutoPower As Boolean) As Boolean
        If (m_Demo) Then 'Do Nothing in demo mode
            Return True
        End If

        CheckBusy()
        m_Busy = True
        Try
            CheckConnection()

            If (EnableAutoPower) Then
                Me.ClearBuffer()
                m_CommPort.Write("P" & vbCr)  'Enable automatic power shutoff
            Else
                Me.ClearBuffer()
                m_CommPort.Write("W" & vbCr) 'disable automatic power shutoff
            End If

            Me.GetPrompt(ONE_SECOND_TIMEOUT)
        Finally
            m_Busy = False
        End Try

        Return True

    End Function

    Public Sub OpenConnection()
        Try
            m_CommPort.Open()
        Catch ex As Exception


            Throw New TracerCOM_Exception("Unable to open connection to Tracer.", TracerCOM_Exception.ErrorCodes.Open)
        End Try
    End Sub

    Public Function CheckPortConnection() As Boolean
        CheckBusy()
        m_Busy = True
        Try
            CheckConnection()
            Return True

        Catch ex As Exception

            Throw (ex)

        Finally
            m_Busy = False
        End Try

    End Function

    ''' <summary>
    ''' Resets every tracer-reported value to NaN, 0 or "Unknown" before connecting, so values from
    ''' a previously connected unit cannot survive. Demo mode stops right after the reset and is
    ''' marked connected.
    ''' </summary>
    Private Sub InitializeTracer()
        Dim Attempt As Integer

        Dim Dummy_Time As Date = Nothing
        ' A Static local in an instance method is kept per instance. It blocks re-entry when
        ' CheckConnection inside SendVersionCommandNoCheck calls back here. The nested call
        ' returns at once, and the outer CheckConnection then throws because m_Connected is still
        ' false.
        Static working As Boolean = False

        If (working) Then
            Return
        End If

        working = True
        Try
            m_Cflag = False
            m_Connected = False
            m_VersionText = CurveTracer.DefaultVersionString
            m_VlowText = CurveTracer.DefaultLowVOltRangeString
            m_VhighText = CurveTracer.DefaultHighVoltRangeString
            m_AmpLowText = CurveTracer.DefaultLowAmpRangeString
            m_AmpHighText = CurveTracer.DefaultHighAmpRangeString
            m_FirmwareVersionText = CurveTracer.DefaultVersionString
            m_SampleCardVersionText = CurveTracer.DefaultVersionString
            m_ScrCardVersion = 0
            m_AnalogCardVersion = 0
            m_ModelNumber = CurveTracer.DefaultVersionString
            m_SerialNumber = CurveTracer.DefaultVersionString
            m_BuildDate = CurveTracer.DefaultVersionString
            m_PrimaryBaudRate = 0
            m_SecondaryBaudRate = 0
            m_Vhigh = Double.NaN
            m_Vlow = Double.NaN
            m_Ihigh = Double.NaN
            m_Ilow = Double.NaN
            m_TC1_Type = CurveTracer.DefaultVersionString
            m_TC2_Type = CurveTracer.DefaultVersionString

            If (m_Demo) Then
                m_Connected = True
                'Note that the demo mode is initialized so that we don't have to actually send a version command
                Return
            End If

            m_Connected = False
            Me.OpenConnection()

            ' Each attempt waits 1 s first, so a failed initialization takes at least 2 s.
            For Attempt = 1 To CurveTracer.NUM_INIT_TRIES
                Threading.Thread.Sleep(CurveTracer.ONE_SECOND_TIMEOUT)
                Me.ClearBuffer()
                m_CommPort.Write("?" & vbCr)
                ' Only TracerException subclasses are caught. TracerCOM_Exception and
                ' TracerHardwareException derive directly from ApplicationException, so a read
                ' timeout on "?" leaves the retry loop at once.
                Try
                    Me.GetPrompt(CurveTracer.ONE_SECOND_TIMEOUT)
                    m_Connected = True
                    SendVersionCommandNoCheck()
                    Return
                Catch ex As TracerException
                    If (ex.GetType Is GetType(TracerGetPromptException)) Then
                        ' After a wrong reply, "U" is written without a CR before the next
                        ' attempt.
                        m_CommPort.Write("U")
                    Else
                        Throw ex
                    End If
                End Try
            Next

            Throw New TracerInitializeException("Unable to get IV Tracer Prompt")

        Finally
            working = False
        End Try

        Return

    End Sub

    ''' <summary>
    ''' Multiplies raw counts by the block's scale factors. Example: raw 1200 with Vscale 0.5 gives
    ''' 600 V. Points is cleared first so a reused CurveDataType does not accumulate points. A
    ''' NumPoints of 0 or less leaves an empty list.
    ''' </summary>
    Private Sub Convert_Raw(ByRef RawCurve As RawCurveType, ByRef crvData As CurveDataType)
        Dim Amps As Double
        Dim Volts As Double

        crvData.Voc = CDbl(RawCurve.Voc) * RawCurve.Vscale
        crvData.Isc = CDbl(RawCurve.Isc) * RawCurve.Iscale
        crvData.Points.Clear()
        For loop1 As Integer = 0 To RawCurve.NumPoints - 1
            Amps = CDbl(RawCurve.Amp(loop1)) * RawCurve.Iscale
            Volts = CDbl(RawCurve.Volt(loop1)) * RawCurve.Vscale
            crvData.Points.Add(New IVpair(Volts, Amps))
        Next

    End Sub
    ''' <summary>
    ''' Any command can therefore trigger a full reinitialize. That re-reads V and resets the values
    ''' loaded by UpdateConfiguration.
    ''' </summary>
    Private Sub CheckConnection()

        m_Connected = m_CommPort.CheckConnection()

        If (Not m_Connected) Then
            InitializeTracer()
        End If

        If (Not m_Connected) Then
            Throw New TracerConnectionException("Failed to connect")
        End If

    End Sub
    ''' <summary>
    ''' Every public command calls this, sets m_Busy, and clears it in Finally. Commands that run
    ''' while another is in progress throw here.
    ''' </summary>
    Private Sub CheckBusy()
        If (m_Busy) Then
            Throw New TracerBusyException("Tracer Busy")
        End If

    End Sub

    ''' <summary>
    ''' The line must be exactly "&gt;". Any other text clears m_Connected, which Connected reports
    ''' and TakeCurve checks.
    ''' </summary>
    Private Sub GetPrompt(ByVal Timeout As Integer)
        Dim line As String

        Threading.Thread.Sleep(0)
        line = GetLine(Timeout)

        If (line <> CurveTracer.PROMPT) Then
            m_Connected = False
            Throw New TracerGetPromptException("Failure to receive prompt")
        End If

    End Sub

    Private Sub GetACK(ByVal Timeout As Integer)
        Dim line As String

        Threading.Thread.Sleep(0)
        line = GetLine(Timeout)

        'Either an error occurred or the command failed
        If (line <> CurveTracer.ACK) Then
            m_Connected = False
            ' Mid is 1-based, so the code is taken from the seventh character on. Val reads it as
            ' decimal: text "10" there gives 10 (&HA, IO_ERROR). No digits give 0 (NO_ERR). CType
            ' keeps numbers that are not in the enum as they are.
            Dim RC As TracerHardwareException.TracerReturnCodes = CType(CInt(Val(Mid(line, 7))), TracerHardwareException.TracerReturnCodes)
            Throw New TracerHardwareException("Received tracer hardware error", RC, line)
        End If

    End Sub

    ''' <summary>
    ''' Reads one byte at a time until a CR. CR and LF are dropped, so both CR/LF and bare CR
    ''' framing work, and a blank line returns "". Timeout is clamped to 1-30000 ms and bounds the
    ''' whole line, not just each byte. Any read error becomes a TracerCOM_Exception with TimeOut,
    ''' carrying the partial text in AuxCode.
    ''' </summary>
    Private Function GetLine(ByVal Timeout As Integer) As String
        Dim maxTime As Date = Nothing
        Dim stopTime As Date = Nothing
        Dim Data As Byte()
        Dim byte1 As Byte
        Dim line As String

        If (Timeout < 1) Then
            Timeout = 1
        End If
        If (Timeout > CurveTracer._30_SECOND_TIMEOUT) Then
            Timeout = _30_SECOND_TIMEOUT
        End If
        If (Not m_Busy) Then
            Dim DebugCode As Integer = 1 'This is on a breakpoint, to catch all calls that need CheckBusy().
        End If

        maxTime = Now()
        stopTime = maxTime.AddMilliseconds(Timeout)
        line = ""
        m_CommPort.ReadTimeOut = Timeout
        Do
            Try
                byte1 = 0
                Data = m_CommPort.ReadBytes(1)
                byte1 = Data(0)

                'Skip line feeds and carriage returns
                If ((byte1 <> 10) And (byte1 <> 13)) Then
                    ' Chr maps bytes above 127 through the system ANSI code page.
                    line = line & Chr(byte1)
                End If

            Catch ex As Exception
                Throw New CurveTracer.TracerCOM_Exception("Tracer Timeout Error", TracerCOM_Exception.ErrorCodes.TimeOut, line)
            End Try

            ' Checked after the byte is stored, so a line that completes just past the deadline
            ' still throws.
            If (Now() > stopTime) Then
                Throw New CurveTracer.TracerCOM_Exception("Tracer Timeout Error", TracerCOM_Exception.ErrorCodes.TimeOut, line)
            End If

        Loop Until (byte1 = 13)

        Return line
    End Function

    ''' <summary>
    ''' Decodes 4 big-endian bytes as an IEEE 754 single. Byte 0 holds the sign bit and the top
    ''' seven exponent bits, the high bit of byte 1 is the lowest exponent bit, and the remaining 23
    ''' bits are the fraction.
    ''' </summary>
    Private Function GetDouble(ByVal ByteArray As Byte()) As Double
        Dim signbit As Integer
        Dim exp As Integer
        Dim dbl As Double

        'Extract the sign as 1 or -1
        signbit = 1
        exp = ByteArray(0)

        If (exp >= 128) Then
            signbit = -1
            exp = exp - 128
        End If

        exp = exp * 2
        dbl = ByteArray(1)

        If (dbl >= 128) Then
            exp = exp + 1
        Else
            ' When the exponent's low bit is clear, adding 128 supplies the implicit leading 1.
            ' When it is set, byte 1 already has bit 7 set, and that bit serves as the leading 1.
            dbl = dbl + 128.0
        End If

        dbl = dbl * 256.0 + ByteArray(2)
        dbl = dbl * 256.0 + ByteArray(3)
        dbl = dbl * signbit
        ' The 24-bit mantissa is handled as an integer, so the bias is 127 + 23 = 150. Example: 3F
        ' 80 00 00 gives exp 127 and mantissa 8388608 (2^23), and 2^23 x 2^-23 = 1.0.
        dbl = dbl * CSng(2 ^ (exp - 150))

        Return dbl


    End Function

    ''' <summary>
    ''' Decodes 2 big-endian bytes as a 16-bit two's-complement value. Only elements 0 and 1 are
    ''' read, so the size of the caller's buffer does not matter.
    ''' </summary>
    Private Function GetInteger(ByVal ByteArray As Byte()) As Integer
        Dim bsign As Integer
        Dim i1 As Integer
        Dim i2 As Integer

        bsign = ByteArray(0)
        i1 = bsign
        i2 = ByteArray(1)

        ' Example: FF FF gives 127*256 + 255 - 32768 = -1, 80 00 gives -32768, and 7F FF takes the
        ' other branch and gives 32767.
        If (bsign >= 128) Then
            i1 = i1 - 128
            bsign = i1 * 256 + i2 - 32768
            Return bsign
        End If

        bsign = i1 * 256 + i2
        Return bsign

    End Function
    ''' <summary>
    ''' Builds a simulated diode-shaped curve in cd.Points, replacing any earlier points.
    ''' </summary>
    Private Sub GetDummyCurveData(ByVal Range As AmpRange, ByVal cd As CurveDataType)
        Dim Volts As Double, Amps As Double, Isc As Double
        Dim loop1 As Integer, NumPoints As Integer, dVolts As Double, Temp As Double

        If (Range = AmpRange.High) Then
            cd.Isc = 85 * Rnd() + 10
        Else
            cd.Isc = 8.5 * Rnd() + 1.0
        End If

        cd.Voc = 500 * Rnd() + 20
        NumPoints = CInt(Int(128 * Rnd()) + 128)
        dVolts = cd.Voc / NumPoints
        Volts = 0.0
        Temp = 6 + 8 * Rnd()
        ' With k = 1/(e^T - 1) and a = T/Voc, the current is Isc at 0 V and Isc(1 + k(1 - e^T)) =
        ' 0 at Voc. T, drawn between 6 and 14, sets how sharp the knee is.
        Isc = 1.0 / (Math.Exp(Temp) - 1.0)
        Temp = Temp / cd.Voc

        cd.Points.Clear()
        ' 0 To NumPoints gives NumPoints + 1 points, running from 0 V up to about Voc.
        For loop1 = 0 To NumPoints
            Amps = cd.Isc * (1.0 + Isc * (1.0 - Math.Exp(Temp * Volts)))
            ' Adds noise of up to 0.2% of Isc to each point.
            Amps = Amps + cd.Isc * Rnd() * 0.002
            cd.Points.Add(New IVpair(Volts, Amps))
            Volts = Volts + dVolts
        Next

        ' Isc and Voc are replaced by the first and last generated points.
        cd.Isc = cd.Points(0).Amps 'Isc
        cd.Voc = cd.Points(cd.Points.Count - 1).Volts 'Voc
        cd.Time = Now
    End Sub
    ''' <summary>
    ''' cd.Temperatures and cd.IrradianceVoltages must already hold at least two entries, because
    ''' assigning by index does not grow a List.
    ''' </summary>
    Private Sub GetBadRandomCurveData(ByVal Range As AmpRange, ByVal cd As CurveDataType)
        Dim Volts As Double, Amps As Double
        Dim loop1 As Integer, NumPoints As Integer

        cd.Temperatures(0) = New Temperature(20 * Rnd() + 30, Temperature.InputSourceEnum.THERMOCOUPLE)
        cd.Temperatures(1) = New Temperature(20 * Rnd() + 30, Temperature.InputSourceEnum.THERMOCOUPLE)
        cd.IrradianceVoltages(CurveTracer.IRRAD1_INDEX) = (0.01 * Rnd()) + 0.005
        cd.IrradianceVoltages(CurveTracer.IRRAD2_INDEX) = (0.01 * Rnd()) + 0.005
        cd.Voc = 10 * Rnd() - 5

        NumPoints = CInt(Int(128 * Rnd()) + 128)
        For loop1 = 0 To NumPoints
            Volts = 10 * Rnd() - 5
            Amps = 10 * Rnd() - 5
            cd.Points.Add(New IVpair(Volts, Amps))
        Next

        cd.Isc = 10 * Rnd() - 5
        cd.Voc = 10 * Rnd() - 5
        cd.Time = Now
    End Sub

    Private Sub GetBadNANCurveData(ByVal Range As AmpRange, ByVal cd As CurveDataType)
        Dim Volts As Double, Amps As Double
        Dim loop1 As Integer, NumPoints As Integer

        cd.Temperatures(0) = New Temperature(Double.NaN, Temperature.InputSourceEnum.THERMOCOUPLE)
        cd.Temperatures(1) = New Temperature(Double.NaN, Temperature.InputSourceEnum.THERMOCOUPLE)
        cd.IrradianceVoltages(CurveTracer.IRRAD1_INDEX) = Double.NaN
        cd.IrradianceVoltages(CurveTracer.IRRAD2_INDEX) = Double.NaN

        cd.Voc = Double.NaN

        NumPoints = CInt(Int(128 * Rnd()) + 128)
        For loop1 = 0 To NumPoints
            Volts = Double.NaN
            Amps = Double.NaN
            cd.Points.Add(New IVpair(Volts, Amps))
        Next

        cd.Isc = Double.NaN
        cd.Voc = Double.NaN
        cd.Time = Now
    End Sub

    Private Sub GetBadCurveData(ByVal Range As AmpRange, ByVal badData As Double, ByVal cd As CurveDataType)
        Dim Volts As Double, Amps As Double
        Dim loop1 As Integer, NumPoints As Integer

        cd.Temperatures(0) = New Temperature(badData, Temperature.InputSourceEnum.THERMOCOUPLE)
        cd.Temperatures(1) = New Temperature(badData, Temperature.InputSourceEnum.THERMOCOUPLE)
        cd.IrradianceVoltages(CurveTracer.IRRAD1_INDEX) = badData
        cd.IrradianceVoltages(CurveTracer.IRRAD2_INDEX) = badData

        cd.Voc = badData

        NumPoints = CInt(Int(128 * Rnd()) + 128)
        For loop1 = 0 To NumPoints
            Volts = badData
            Amps = badData
            cd.Points.Add(New IVpair(Volts, Amps))
        Next

        cd.Isc = badData
        cd.Voc = badData
        cd.Time = Now
    End Sub
    Private Sub GetBadZeroCurveData(ByVal Range As AmpRange, ByVal cd As CurveDataType)

        cd.Temperatures(0) = New Temperature(0.0)
        cd.Temperatures(1) = New Temperature(0.0)
        cd.IrradianceVoltages(CurveTracer.IRRAD1_INDEX) = 0.0
        cd.IrradianceVoltages(CurveTracer.IRRAD2_INDEX) = 0.0

        cd.Isc = 0.0
        cd.Voc = 0.0
        cd.Time = Now
    End Sub
    ''' <summary>
    ''' Reads five lines after the ACK, then the prompt. m_Cflag is cleared first, so a failure part
    ''' way through leaves analog commands rejected. Callers must hold m_Busy or be
    ''' InitializeTracer.
    ''' </summary>
    Private Sub SendVersionCommandNoCheck()
        m_Cflag = False
        Me.CheckConnection()
        Me.ClearBuffer()
        m_CommPort.Write("V" & vbCr)
        Me.GetACK(ONE_SECOND_TIMEOUT)

        'This code reads the "VERS 6.00-200C" line.
        Dim line As String = Me.GetLine(ONE_SECOND_TIMEOUT)
        m_VersionText = line

        'This code reads the "V LOW=150V" line.
        line = Me.GetLine(ONE_SECOND_TIMEOUT)
        m_VlowText = line
        ' Parses the text after '=': "V LOW=150V" gives 150. With no '=', IndexOf returns -1, so
        ' the whole line is parsed and Val returns 0.
        m_Vlow = CDbl(Val(Me.VlowText.Substring(Me.VlowText.IndexOf("="c) + 1)))

        'This code reads the "V HIGH=600V" line.
        line = Me.GetLine(ONE_SECOND_TIMEOUT)
        m_VhighText = line
        m_Vhigh = CDbl(Val(Me.m_VhighText.Substring(Me.m_VhighText.IndexOf("="c) + 1)))

        'This code reads the "I LOW=10A" line.
        line = Me.GetLine(ONE_SECOND_TIMEOUT)
        m_AmpLowText = line
        m_Ilow = Val(m_AmpLowText.Substring(m_AmpLowText.IndexOf("="c) + 1))

        'This code reads the "I HIGH=100A" line.
        line = Me.GetLine(ONE_SECOND_TIMEOUT)
        m_AmpHighText = line

        m_Ihigh = Val(m_AmpHighText.Substring(m_AmpHighText.IndexOf("="c) + 1))

        'Check if FT500 is running or if it is running new code.
        If (Right(Me.VersionText, 1) = "C") Then
            ' A trailing C enables ReadAnalog and Icommand and is reported by AnalogAvailable.
            m_Cflag = True
        End If

        If (Me.VersionText.IndexOf("-"c) >= 0) Then
            ' Assumes a five-character prefix such as "VERS ". Example: "VERS 6.00-200C" gives
            ' "6.00". A version line shorter than five characters makes Substring throw.
            m_FirmwareVersionText = Me.VersionText.Substring(5, VersionText.IndexOf("-"c) - 5)
            m_SampleCardVersionText = Me.VersionText.Substring(VersionText.IndexOf("-"c) + 1)
            'Strip the extra letter off the end of the string
            m_SampleCardVersionText = m_SampleCardVersionText.Substring(0, m_SampleCardVersionText.Length - 1)
            ' Example: "200C" loses its last character to become "200", and 200 / 100 formats as
            ' "2.00".
            m_SampleCardVersionText = Format(Val(m_SampleCardVersionText) / 100.0, "#0.00")
        Else
            ' Without a hyphen, "VERS 5.10C" gives "5.10" once the C is stripped.
            m_FirmwareVersionText = Me.VersionText.Substring(5, VersionText.Length - 5)
            If (Me.m_Cflag) Then
                'This means that the last letter had a letter C (for communication protocol 3.0 is on it)
                'Strip the C off and assign it to a m_firmware version and ignore the rest
                m_FirmwareVersionText = m_FirmwareVersionText.Substring(0, m_FirmwareVersionText.Length - 1)
            End If
            'Populate the Sample Card version with NA.  This indicates that is was not saved.
            m_SampleCardVersionText = "NA"
        End If

        Me.GetPrompt(CurveTracer.ONE_SECOND_TIMEOUT)


    End Sub

    Private Sub ClearBuffer()
        m_CommPort.ClearInputBuffer()

    End Sub

    Private Sub Dispose(ByVal disposing As Boolean)
        ' ClosePort runs only on the first call. Later calls do nothing.
        If Not disposed Then
            ClosePort()


        End If
        disposed = True
    End Sub
    Private disposed As Boolean = False

    <Serializable()> _
    Public Structure IVpair
        Public Volts As Double
        Public Amps As Double
        Public Sub New(ByVal newVolts As Double, ByVal newAmps As Double)
            Volts = newVolts
            Amps = newAmps
        End Sub
    End Structure

    ''' <summary>
    ''' Struct RawCurveType
    ''' </summary>
    ''' <remarks>Primary Data type storing the curves from the IVPC</remarks>
    Private Structure RawCurveType

        Public Voc As Integer
        Public Isc As Integer
        Public NumPoints As Integer
        Public V_Gain As Integer
        Public I_Gain As Integer
        Public Amp() As Integer
        Public Volt() As Integer
        Public Vscale As Double
        Public Iscale As Double
        Public Temp1 As Double
        Public Temp2 As Double
        Public Irrad1 As Double
        Public Irrad2 As Double

    End Structure
    '----------------------------------------------------------------------------------
    ' Specialized Exception classes for this class
    '----------------------------------------------------------------------------------
    Public Class TracerCOM_Exception : Inherits System.ApplicationException
        Public Enum ErrorCodes
            Unknown = 0
            TimeOut = 1
            Open = 2

        End Enum
        Dim m_ErrorCode As ErrorCodes = ErrorCodes.Unknown
        Dim m_AuxData As String = ""

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal ErrorCd As ErrorCodes)
            MyBase.New(Message)
            m_ErrorCode = ErrorCd
        End Sub
        Public Sub New(ByVal Message As String, ByVal ErrorCd As ErrorCodes, ByVal AuxData As String)
            MyBase.New(Message)
            m_ErrorCode = ErrorCd
            m_AuxData = AuxData
        End Sub
        Public Sub New(ByVal Message As String, ByVal innerException As System.Exception)
            MyBase.New(Message, innerException)
        End Sub
        Public Sub New(ByVal Message As String, ByVal ErrorCd As ErrorCodes, ByVal innerException As System.Exception)
            MyBase.New(Message, innerException)
            m_ErrorCode = ErrorCd
        End Sub
        Public Sub New(ByVal Message As String, ByVal ErrorCd As ErrorCodes, ByVal AuxData As String, ByVal innerException As System.Exception)
            MyBase.New(Message, innerException)
            m_ErrorCode = ErrorCd
            m_AuxData = AuxData
        End Sub
        Public ReadOnly Property ErrorCode() As ErrorCodes
            Get
                Return m_ErrorCode

            End Get

        End Property

        Public ReadOnly Property AuxCode() As String
            Get
                Return m_AuxData

            End Get

        End Property
    End Class

    'This class exception class is used when an exception occurs as a result of a tracer state command
    Public Class TracerHardwareException : Inherits ApplicationException

        Public Enum TracerReturnCodes
            NO_ERR = 0
            IO_ERROR = &HA
            UNKNOWN_COMAND = &HD
            BUFFER_OVERFLOW = &HE
            COMMAND_OVERFLOW = &HF
            PARAMETER_OVERFLOW = &H10
            TOO_MANY_PARAMETERS = &H11
            OVER_VHIGH = &H1E
            OVER_VLOW = &H1F
            NEGATIVE_VOLTAGE = &H20
            DISCONNECT_OFF = &H28
            INVALID_NUMBER = &H32
            INVALID_CHANNEL = &H3C
            DSP_ERROR = &H3F
            SAMPLE_ERROR = &H40
            SAMPLE_TIMEOUT = &H41
            SAMPLE_STOP_BIT = &H42
            SAMPLE_FIFO = &H43
            UNKNOWN = &H64
        End Enum

        Dim m_ErrorCode As TracerReturnCodes = TracerReturnCodes.UNKNOWN
        Dim m_TracerResponse As String = " "

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub

        Public Sub New(ByVal Message As String, ByVal ErrorCd As TracerReturnCodes)
            MyBase.New(Message)
            m_ErrorCode = ErrorCd

        End Sub

        Public Sub New(ByVal Message As String, ByVal ErrorCd As TracerReturnCodes, ByVal Response As String)
            MyBase.New(Message)
            m_ErrorCode = ErrorCd
            m_TracerResponse = Response

        End Sub

        Public ReadOnly Property HardwareError() As TracerReturnCodes
            Get
                Return m_ErrorCode

            End Get
        End Property
        Public ReadOnly Property TracerResponse() As String
            Get
                Return m_TracerResponse

            End Get
        End Property
    End Class

    'Define modular exception classes.
    Public MustInherit Class TracerException : Inherits ApplicationException

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal innerException As System.Exception)
            MyBase.New(Message, innerException)
        End Sub
    End Class

    Public Class TracerGetPromptException : Inherits TracerException

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal InnerException As System.Exception)
            MyBase.New(Message, InnerException)
        End Sub
    End Class

    Public Class TracerInitializeException : Inherits TracerException
        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal InnerException As System.Exception)
            MyBase.New(Message, InnerException)
        End Sub
    End Class


    Public Class TracerTakeCurveException : Inherits TracerException
        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal InnerException As System.Exception)
            MyBase.New(Message, InnerException)
        End Sub

    End Class


    Public Class TracerBusyException : Inherits TracerException

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal InnerException As System.Exception)
            MyBase.New(Message, InnerException)
        End Sub
    End Class


    Public Class TracerConnectionException : Inherits TracerException

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal InnerException As System.Exception)
            MyBase.New(Message, InnerException)
        End Sub
    End Class

    Public Class TracerPrechargeException : Inherits TracerException

        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, ByVal InnerException As System.Exception)
            MyBase.New(Message, InnerException)
        End Sub
    End Class

    ''' <summary>
    ''' Both lists start empty. Callers must fill them before assigning by index.
    ''' </summary>
    Public Class CurveDataType

        Public Voc As Double
        Public Isc As Double
        Public IrradianceVoltages As List(Of Double) '(0 to 1)
        Public Temperatures As List(Of Temperature)  '(0 to 1)

        Public Time As Date
        'The following list should contain the I's and V's taken from the Tracer
        Public Points As New List(Of IVpair)

        Public Sub New()
            IrradianceVoltages = New List(Of Double)
            Temperatures = New List(Of Temperature)
        End Sub
    End Class

End Class
