''' <summary>
''' Wraps a USB-to-serial device, driven through routines and status fields declared outside this
''' class, as a port object. Each operation calls one driver routine, then reads the common
''' FT_Status field and throws ApplicationException when it is not FT_OK. Open must run before reads
''' and writes. It closes any earlier handle, opens the device found by its description string and
''' resets it. It then applies the baud rate, 8-N-1 framing, DTR, RTS and no flow control, and
''' purges both buffers before IsOpen turns True.
''' </summary>
Public Class FTDI_Port
    Private Const defaultReadTimeout As Integer = 1000
    Private Const TRACER_DESCRIPTION As String = "DS-100C IV Tracer"
    Private m_isOpen As Boolean = False
    Private m_ReadTimeout As Integer = defaultReadTimeout

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return m_isOpen
        End Get
    End Property


    Public Property ReadTimeout() As Integer
        Get
            Return m_ReadTimeout
        End Get
        Set(ByVal Value As Integer)
            ' Values of 1 or less are ignored, so the stored timeout and the device keep their
            ' previous setting. For example, setting 0 leaves 1000 in place.
            If (Value > 1) Then
                m_ReadTimeout = Value
                Set_USB_Device_Timeouts(Value, defaultReadTimeout)
            End If
        End Set
    End Property


    Public Sub Open(ByVal baudrate As Integer)
        ' Cleared first so that a throw anywhere below leaves IsOpen False.
        m_isOpen = False
        Close()
        Open_USB_Device_By_Description(TRACER_DESCRIPTION)
        If (FT_Status <> FT_OK) Then
            Throw New ApplicationException("Could not open USB port to DS-Tracer.")
        End If
        Reset()

        ' Each FT_Current_* field is staged before its Set_ routine runs, because the routine
        ' applies whatever the fields hold at that moment.
        FT_Current_Baud = baudrate
        Set_USB_Device_Baud_Rate()

        FT_Current_DataBits = FT_DATA_BITS_8
        FT_Current_StopBits = FT_STOP_BITS_1
        FT_Current_Parity = FT_PARITY_NONE
        Set_USB_Device_Data_Characteristics()

        Set_USB_Device_DTR()
        Set_USB_Device_RTS()

        FT_Current_FlowControl = FT_FLOW_NONE
        Set_USB_Device_Flow_Control()
        ' Purging drops stale bytes left from before the open, so the first read sees only new
        ' data.
        ClearInputBuffer()
        ClearOutputBuffer()
        m_isOpen = True
    End Sub

    Public Sub Close()
        ' Any exception is swallowed, so Open can call this even when no device was open.
        Try
            Close_USB_Device()
            m_isOpen = False
        Catch exc As Exception
            ' don't care if port already closed
        End Try
    End Sub

    Public Sub Reset()
        ' reset the chip
        If (Reset_USB_Device() <> FT_OK) Then
            Throw New ApplicationException("Could reset USB port.")
        End If
    End Sub


    ' reads an exact fixed number of bytes
    Public Sub ReadBytes(ByRef buffer As Byte(), ByVal numBytes As Integer)
        ' The driver fills the common FT_In_Buffer, and bytes are copied out only after the status
        ' check passes. The caller's buffer must hold at least numBytes, or Array.Copy throws.
        Read_Data_Bytes(numBytes)

        If (FT_Status <> FT_OK) Then
            Throw New ApplicationException("USB port Read Error " + FT_Status.ToString)
        End If

        System.Array.Copy(FT_In_Buffer, buffer, numBytes)
    End Sub

    Public Sub WriteString(ByRef buffer As String)
        Write_Data_String(buffer)
        If (FT_Status <> FT_OK) Then
            Throw New ApplicationException("USB port Write Error " + FT_Status.ToString)
        End If
    End Sub


    ''' <summary>
    ''' Reports the outcome of a status query as True or False and never throws.
    ''' </summary>
    Public Function CheckConnection() As Boolean
        Dim result As Boolean = False
        If (Get_USB_Device_Status() = FT_OK) Then
            result = True
        End If
        Return result
    End Function

    Public Sub ClearInputBuffer()
        Get_USB_Device_Status()
        Dim bytesAvailable As Integer = FT_RxQ_Bytes
        'ignore FT_RxQ_Bytes _overflow_ Error. that just means that there were more than 4096 bytes to clear
        Purge_USB_Device_In()
        ' The first status read is overwritten; only the status after the purge decides whether to
        ' throw.
        Get_USB_Device_Status()
        bytesAvailable = FT_RxQ_Bytes
        If (FT_Status <> FT_OK) Then
            Throw New ApplicationException("USB port Clear Output Buffer Error " + FT_Status.ToString)
        End If
    End Sub

    Public Sub ClearOutputBuffer()
        Purge_USB_Device_Out()
        If (FT_Status <> FT_OK) Then
            Throw New ApplicationException("USB port Clear Input Buffer Error " + FT_Status.ToString)
        End If
    End Sub

End Class
