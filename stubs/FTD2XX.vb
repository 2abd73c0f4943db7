''' <summary>
''' Stand-in for FTDI's D2XX Visual Basic module and for the tracer device behind it, written from
''' FTDI_Port's calls and CurveTracer's reads. No USB chip is driven: a write is answered at once by
''' TracerStandIn, whose replies queue up for the reads. Opening succeeds only when the environment
''' variable IVPC_TRACER_PANEL names an existing panel file; otherwise FT_Status reports no device.
''' </summary>
Public Module FTD2XX

#Region "Constants"
    Public Const FT_OK As Integer = 0
    Private Const FT_INVALID_HANDLE As Integer = 1
    Private Const FT_DEVICE_NOT_FOUND As Integer = 2
    Private Const FT_IO_ERROR As Integer = 4
    Public Const FT_DATA_BITS_8 As Integer = 8
    Public Const FT_STOP_BITS_1 As Integer = 0
    Public Const FT_PARITY_NONE As Integer = 0
    Public Const FT_FLOW_NONE As Integer = 0
    Private Const PANEL_VARIABLE As String = "IVPC_TRACER_PANEL"
#End Region

#Region "Module Data"
    Public FT_Status As Integer = FT_OK
    Public FT_In_Buffer(4095) As Byte
    Public FT_RxQ_Bytes As Integer
    Public FT_Current_Baud As Integer
    Public FT_Current_DataBits As Integer
    Public FT_Current_StopBits As Integer
    Public FT_Current_Parity As Integer
    Public FT_Current_FlowControl As Integer

    Private ReadOnly m_Lock As New Object
    ''' <summary>
    ''' Nothing while no device is open.
    ''' </summary>
    Private m_Tracer As TracerStandIn
    Private m_RxQueue As New Queue(Of Byte)
    Private m_ReadTimeout As Integer = 1000
#End Region

#Region "Device Functions"
    Public Function Open_USB_Device_By_Description(ByVal Description As String) As Integer
        SyncLock m_Lock
            m_RxQueue.Clear()
            m_Tracer = TracerStandIn.Load(Environment.GetEnvironmentVariable(PANEL_VARIABLE))
            FT_Status = If(m_Tracer Is Nothing, FT_DEVICE_NOT_FOUND, FT_OK)
            Return FT_Status
        End SyncLock
    End Function

    Public Function Close_USB_Device() As Integer
        SyncLock m_Lock
            FT_Status = DeviceStatus()
            m_Tracer = Nothing
            m_RxQueue.Clear()
            Return FT_Status
        End SyncLock
    End Function

    Public Function Reset_USB_Device() As Integer
        Return SetStatus()
    End Function

    Public Function Set_USB_Device_Timeouts(ByVal ReadTimeout As Integer, ByVal WriteTimeout As Integer) As Integer
        SyncLock m_Lock
            m_ReadTimeout = ReadTimeout
            Return SetStatus()
        End SyncLock
    End Function

    Public Function Set_USB_Device_Baud_Rate() As Integer
        Return SetStatus()
    End Function

    Public Function Set_USB_Device_Data_Characteristics() As Integer
        Return SetStatus()
    End Function

    Public Function Set_USB_Device_DTR() As Integer
        Return SetStatus()
    End Function

    Public Function Set_USB_Device_RTS() As Integer
        Return SetStatus()
    End Function

    Public Function Set_USB_Device_Flow_Control() As Integer
        Return SetStatus()
    End Function

    ''' <summary>
    ''' Waits up to the read timeout for NumBytes queued bytes and moves them to FT_In_Buffer from
    ''' index 0. Fewer bytes leave the queue as it is and set FT_IO_ERROR.
    ''' </summary>
    Public Function Read_Data_Bytes(ByVal NumBytes As Integer) As Integer
        SyncLock m_Lock
            Dim deadline As Date = Now.AddMilliseconds(m_ReadTimeout)
            Do While m_Tracer IsNot Nothing AndAlso m_RxQueue.Count < NumBytes AndAlso Now < deadline
                Threading.Monitor.Wait(m_Lock, Math.Max(0, CInt((deadline - Now).TotalMilliseconds)))
            Loop
            If (m_Tracer Is Nothing) Then
                FT_Status = FT_INVALID_HANDLE
            ElseIf (m_RxQueue.Count < NumBytes) Then
                FT_Status = FT_IO_ERROR
            Else
                For index As Integer = 0 To NumBytes - 1
                    FT_In_Buffer(index) = m_RxQueue.Dequeue()
                Next
                FT_Status = FT_OK
            End If
            Return FT_Status
        End SyncLock
    End Function

    Public Function Write_Data_String(ByVal Data As String) As Integer
        SyncLock m_Lock
            If (SetStatus() = FT_OK) Then
                m_Tracer.Answer(Data, m_RxQueue)
                Threading.Monitor.PulseAll(m_Lock)
            End If
            Return FT_Status
        End SyncLock
    End Function

    ''' <summary>
    ''' FT_OK only while a device is open; FT_RxQ_Bytes gets the number of bytes waiting.
    ''' </summary>
    Public Function Get_USB_Device_Status() As Integer
        SyncLock m_Lock
            FT_RxQ_Bytes = m_RxQueue.Count
            Return SetStatus()
        End SyncLock
    End Function

    Public Function Purge_USB_Device_In() As Integer
        SyncLock m_Lock
            m_RxQueue.Clear()
            Return SetStatus()
        End SyncLock
    End Function

    Public Function Purge_USB_Device_Out() As Integer
        Return SetStatus()
    End Function

    Private Function DeviceStatus() As Integer
        Return If(m_Tracer Is Nothing, FT_INVALID_HANDLE, FT_OK)
    End Function

    Private Function SetStatus() As Integer
        SyncLock m_Lock
            FT_Status = DeviceStatus()
            Return FT_Status
        End SyncLock
    End Function
#End Region

End Module

''' <summary>
''' The tracer behind the FTD2XX stand-in. Readings and the swept curve are computed from a panel
''' file of key=value lines: isc (A), voc (V), knee (sharpness of the knee, larger is squarer),
''' points (1-256), temp1 and temp2 (C), irrad1 and irrad2 (sensor volts), battery (V) and firmware
''' (6.03 unless given). Replies end in CR LF; the LF after the X command's ACK is byte 0 of the
''' 1057-byte block.
''' </summary>
Friend Class TracerStandIn

#Region "Class Data"
    Private Const FULL_SCALE As Integer = 32000
    Private Const V_LOW As Double = 150.0
    Private Const V_HIGH As Double = 600.0
    Private Const I_LOW As Double = 10.0
    Private Const I_HIGH As Double = 100.0
    Private m_Panel As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
    Private m_AmpRange As Double = I_HIGH
#End Region

    ''' <summary>
    ''' Nothing when Path is empty or names no file, as with no tracer plugged in.
    ''' </summary>
    Public Shared Function Load(ByVal Path As String) As TracerStandIn
        If (String.IsNullOrEmpty(Path) OrElse Not IO.File.Exists(Path)) Then
            Return Nothing
        End If
        Dim tracer As New TracerStandIn
        For Each line As String In IO.File.ReadAllLines(Path)
            Dim pair() As String = line.Split("="c)
            If (pair.Length = 2) Then
                tracer.m_Panel(pair(0).Trim) = Val(pair(1))
            End If
        Next
        Return tracer
    End Function

    Private Function PanelValue(ByVal Key As String, ByVal DefaultValue As Double) As Double
        If (m_Panel.ContainsKey(Key)) Then
            Return m_Panel(Key)
        End If
        Return DefaultValue
    End Function

    ''' <summary>
    ''' Queues the reply to one command. "R, 2, 1000" and "R,2,1000" are the same command.
    ''' </summary>
    Public Sub Answer(ByVal Command As String, ByVal Reply As Queue(Of Byte))
        Dim args() As String = Command.Replace(vbCr, "").Replace(" ", "").ToUpper.Split(","c)
        Dim firmware As Double = PanelValue("firmware", 6.03)
        Select Case args(0)
            Case "U"
                Return
            Case "?"
            Case "E"
                Put(Reply, "*")
            Case "T"
                m_AmpRange = If(args.Length > 1 AndAlso args(1) = "L", I_LOW, I_HIGH)
                Put(Reply, "*")
            Case "X"
                Reply.Enqueue(42)
                Reply.Enqueue(13)
                For Each b As Byte In CurveBlock()
                    Reply.Enqueue(b)
                Next
            Case "V"
                Put(Reply, "*", "VERS " & firmware.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & "-200C", _
                    "V LOW=" & V_LOW & "V", "V HIGH=" & V_HIGH & "V", "I LOW=" & I_LOW & "A", "I HIGH=" & I_HIGH & "A")
            Case "G"
                If (firmware < 6.03) Then
                    Put(Reply, "*", "DS100C", "STANDIN", "1-1-10", "9600", "9600", Str(V_HIGH), Str(V_LOW), Str(I_HIGH), Str(I_LOW), "T", "T")
                Else
                    Put(Reply, "*", "Model_Number" & vbTab & "DS100C", "Serial_Number" & vbTab & "STANDIN", "Build_Date" & vbTab & "1-1-10", _
                        "Primary_Baud" & vbTab & "9600", "Secondary_Baud" & vbTab & "9600", "Vhigh" & vbTab & V_HIGH, "Vlow" & vbTab & V_LOW, _
                        "Ihigh" & vbTab & I_HIGH, "Ilow" & vbTab & I_LOW, "TC1_Type" & vbTab & "T", "TC2_Type" & vbTab & "T")
                End If
            Case "R"
                Dim channels() As String = {"temp1", "temp2", "irrad1", "irrad2", "battery"}
                If (args.Length > 1 AndAlso args(1) = "C") Then
                    Put(Reply, "*")
                ElseIf (args.Length > 2 AndAlso Val(args(1)) >= 0 AndAlso Val(args(1)) < channels.Length) Then
                    Put(Reply, "*", Str(CSng(PanelValue(channels(CInt(Val(args(1)))), 0) * Val(args(2)))))
                Else
                    Put(Reply, "ERROR 60")
                End If
            Case Else
                Put(Reply, "ERROR 13")
        End Select
        Put(Reply, ">")
    End Sub

    Private Sub Put(ByVal Reply As Queue(Of Byte), ByVal ParamArray Lines() As String)
        For Each line As String In Lines
            For Each c As Char In line & vbCrLf
                Reply.Enqueue(CByte(AscW(c) And 255))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Sweeps voc/(points - 1) volts a step with I = isc * (1 - (e^(knee V/voc) - 1) / (e^knee - 1)),
    ''' scaled to counts of the volt range that holds voc and of the amp range set by T; currents
    ''' above the range clip at its full scale.
    ''' </summary>
    Private Function CurveBlock() As Byte()
        Dim block(1056) As Byte
        Dim isc As Double = PanelValue("isc", 5.0)
        Dim voc As Double = PanelValue("voc", 40.0)
        Dim knee As Double = PanelValue("knee", 8.0)
        Dim points As Integer = CInt(Math.Min(256, Math.Max(1, PanelValue("points", 200))))
        Dim vScale As Double = If(voc > V_LOW, V_HIGH, V_LOW) / FULL_SCALE
        Dim iScale As Double = m_AmpRange / FULL_SCALE
        block(0) = 10
        PutInteger(block, 1, voc / vScale)
        PutInteger(block, 3, isc / iScale)
        PutInteger(block, 5, points)
        For index As Integer = 0 To points - 1
            Dim volts As Double = voc * index / Math.Max(1, points - 1)
            Dim amps As Double = isc * (1.0 - (Math.Exp(knee * volts / voc) - 1.0) / (Math.Exp(knee) - 1.0))
            PutInteger(block, 9 + 2 * index, volts / vScale)
            PutInteger(block, 521 + 2 * index, amps / iScale)
        Next
        PutSingle(block, 1033, vScale)
        PutSingle(block, 1037, iScale)
        PutSingle(block, 1041, PanelValue("temp1", 0))
        PutSingle(block, 1045, PanelValue("temp2", 0))
        PutSingle(block, 1049, PanelValue("irrad1", 0))
        PutSingle(block, 1053, PanelValue("irrad2", 0))
        Return block
    End Function

    Private Sub PutInteger(ByVal Block() As Byte, ByVal Offset As Integer, ByVal Counts As Double)
        Dim value As Integer = CInt(Math.Min(FULL_SCALE, Math.Max(-FULL_SCALE, Counts)))
        Block(Offset) = CByte((value >> 8) And 255)
        Block(Offset + 1) = CByte(value And 255)
    End Sub

    Private Sub PutSingle(ByVal Block() As Byte, ByVal Offset As Integer, ByVal Value As Double)
        Dim bytes() As Byte = BitConverter.GetBytes(CSng(Value))
        If (BitConverter.IsLittleEndian) Then
            Array.Reverse(bytes)
        End If
        Array.Copy(bytes, 0, Block, Offset, 4)
    End Sub

End Class
