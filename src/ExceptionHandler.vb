''' <summary>
''' Turns an exception chain into a user-facing message, an optional message box and a text entry
''' appended to a log file, with special wording for the curve tracer's own exception types. Both
''' public entry points call ProcessException, which walks the InnerException chain, lets the
''' innermost exception choose one of three tracer handlers or a generic fallback, and returns the
''' DialogResult from the box, or None when no box is shown. The same exception list and that result
''' are then formatted by NewLogEntry and appended by WriteLogEntry to LogFile.txt under
''' MainForm.AppDataDirectory. All members are Shared, and no state is kept between calls.
''' </summary>
Public Class ExceptionHandler
    ''' <summary>
    ''' Caps the inner-exception walk in GetExceptionList; because the check follows the add, a
    ''' chain can contribute up to 21 exceptions.
    ''' </summary>
    Private Const MAX_NUM_EXCEPTIONS As Integer = 20

    Private Shared ReadOnly Property LogFilePath() As String
        Get
            'changed to write to appdata instead of application installation folder
            Return MainForm.AppDataDirectory & "\LogFile.txt"
        End Get
    End Property

    ''' <summary>
    ''' Shows a message box and always writes a log entry whose Choice line records the button
    ''' pressed, so a caller can test for Retry. The list is handed straight to NewLogEntry without
    ''' a Nothing check, so ex must not be Nothing.
    ''' </summary>
    Public Shared Function LogExceptionWithUserResponse(ByVal ex As System.Exception) As DialogResult

        Dim chos As DialogResult
        Dim msg As String = Nothing
        Dim list As List(Of Exception) = Nothing

        ' True asks the handlers to display a box; the message text is also filled in but is not
        ' used here.
        chos = ProcessException(ex, list, msg, True)
        WriteLogEntry(NewLogEntry(list, chos), LogFilePath)
        Return chos
    End Function

    ''' <summary>
    ''' Same classification as above but never shows a box, so the logged choice is always None.
    ''' Returns the user-facing text, or "" when ex is Nothing; LogIt only controls whether a log
    ''' entry is written.
    ''' </summary>
    Public Shared Function LogException(ByVal ex As Exception, ByVal LogIt As Boolean) As String

        Dim msg As String = ""
        Dim exList As List(Of Exception) = Nothing
        Dim chos As DialogResult

        chos = ProcessException(ex, exList, msg, False)
        ' exList stays Nothing when ex is Nothing, and this guard keeps NewLogEntry from being
        ' called on it.
        If LogIt AndAlso Not exList Is Nothing Then
            WriteLogEntry(NewLogEntry(exList, chos), LogFilePath)
        End If
        Return msg
    End Function

    '------------------------------------------------------------------------------------------
    Private Shared Function ProcessException(ByVal ex As Exception, ByRef exList As List(Of Exception), ByRef Message As String, ByVal UseMessageBox As Boolean) As DialogResult
        ' A Nothing exception leaves exList and Message untouched and falls through to None.
        If Not ex Is Nothing Then
            exList = GetExceptionList(ex)
            If exList.Count > 0 Then
                ' The last list item is the innermost cause. An outer wrapper around a
                ' TracerHardwareException is therefore still handled by the hardware branch.
                Dim inEx As Exception = exList.Item(exList.Count - 1)

                ' Exact type comparison: subclasses of TracerHardwareException do not match this
                ' branch.
                If inEx.GetType() Is GetType(CurveTracer.TracerHardwareException) Then
                    Return ProcessHardwareException(DirectCast(inEx, CurveTracer.TracerHardwareException), Message, UseMessageBox)
                ElseIf inEx.GetType().BaseType Is GetType(CurveTracer.TracerException) Then
                    Return ProcessTracerException(DirectCast(inEx, CurveTracer.TracerException), Message, UseMessageBox)
                ElseIf inEx.GetType() Is GetType(CurveTracer.TracerCOM_Exception) Then
                    Return ProcessCOMM_Exception(DirectCast(inEx, CurveTracer.TracerCOM_Exception), Message, UseMessageBox)
                Else
                    ' The fallback shows and returns the outermost exception's message, not the
                    ' innermost one's.
                    If UseMessageBox Then
                        MessageBox.Show(ex.Message, "IVPC Exception", MessageBoxButtons.OK)
                    End If
                    Message = ex.Message
                    Return DialogResult.None
                End If
            End If
        End If
        Return DialogResult.None
    End Function

    '------------------------------------------------------------------------------------------
    Private Shared Function GetExceptionList(ByVal ex As Exception) As List(Of Exception)
        Dim tmpEx As Exception = ex
        Dim exList As New List(Of Exception)
        Dim exCount As Integer = 0

        While Not tmpEx Is Nothing
            exList.Add(tmpEx)
            tmpEx = tmpEx.InnerException
            exCount += 1
            If exCount > MAX_NUM_EXCEPTIONS Then
                ' added a count to keep from an infinite loop of inner exceptions
                Exit While
            End If
        End While
        Return exList
    End Function
    '------------------------------------------------------------------------------------------
    Private Shared Function ProcessHardwareException(ByVal ex As CurveTracer.TracerHardwareException, ByRef Message As String, ByVal UseMessageBox As Boolean) As DialogResult
        Dim chos As DialogResult = DialogResult.None
        Dim errMsg As String = ""
        Dim buts As MessageBoxButtons = MessageBoxButtons.OK
        Dim icon As MessageBoxIcon = MessageBoxIcon.Error
        ' The "turn switch ON and retry" suffix is appended only in the NEGATIVE_VOLTAGE and
        ' OVER_VLOW cases.
        Dim msg As String = vbCrLf & vbCrLf
        msg &= " After correcting any problems, turn switch ON and"
        msg &= " then retry."

        Select Case ex.HardwareError
            ' NO_ERR keeps the defaults: an empty errMsg, OK and the error icon.
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.NO_ERR

            Case CurveTracer.TracerHardwareException.TracerReturnCodes.DISCONNECT_OFF
                errMsg = "DS-Tracer DISCONNECT switch is OFF. "
                errMsg &= vbCrLf & vbCrLf
                errMsg &= "Turn DISCONNECT switch ON and retry."
                buts = MessageBoxButtons.RetryCancel
                icon = MessageBoxIcon.Exclamation
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.NEGATIVE_VOLTAGE
                errMsg = "PV Array Voc is 0 Volts or negative." & vbCrLf & vbCrLf
                errMsg &= "Turn DS-Tracer DISCONNECT switch to OFF. "
                errMsg &= "Then check connections to PV array."
                errMsg &= msg
                buts = MessageBoxButtons.RetryCancel
                icon = MessageBoxIcon.Exclamation
            ' Unlike the other voltage cases, this one offers only OK, because the stated remedy
            ' is to disconnect the tracer.
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.OVER_VHIGH
                errMsg = "*** PV ARRAY VOLTAGE OVER V-HIGH LIMIT ***" & vbCrLf & vbCrLf
                errMsg &= "Turn DS-Tracer DISCONNECT switch to OFF "
                errMsg &= "and disconnect DS-Tracer from PV array." & vbCrLf & vbCrLf
                errMsg &= "PV Array voltage is too high for this DS-Tracer."
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.OVER_VLOW
                errMsg = "*** PV ARRAY VOLTAGE OVER V-LOW LIMIT ***" & vbCrLf & vbCrLf
                errMsg &= "Turn DS-Tracer DISCONNECT switch to OFF "
                errMsg &= "and switch RANGE switch to V-High." & vbCrLf & vbCrLf
                errMsg &= msg
                buts = MessageBoxButtons.RetryCancel
                icon = MessageBoxIcon.Exclamation
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.BUFFER_OVERFLOW
                ' The coded errors below append the enum name, for example "DS-Tracer DSP
                ' Error-DSP_ERROR", so the log and box show which code arrived.
                errMsg = "DS-Tracer Buffer Overflow Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.COMMAND_OVERFLOW
                errMsg = "DS-Tracer Command Overflow Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.DSP_ERROR
                errMsg = "DS-Tracer DSP Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.INVALID_CHANNEL
                errMsg = "DS-Tracer Invalid Channel Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.INVALID_NUMBER
                errMsg = "DS-Tracer Invalid Number Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.IO_ERROR
                errMsg = "Tracer IO Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.PARAMETER_OVERFLOW
                errMsg = "DS-Tracer Parameter Overflow Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.SAMPLE_ERROR
                errMsg = "DS-Tracer Sample Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.SAMPLE_FIFO
                errMsg = "DS-Tracer Sample FIFO Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.SAMPLE_STOP_BIT
                errMsg = "DS-Tracer Sample Stop-bit Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.SAMPLE_TIMEOUT
                errMsg = "DS-Tracer Sample Timeout Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.TOO_MANY_PARAMETERS
                errMsg = "DS-Tracer Too Many Parameter Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.UNKNOWN_COMAND
                errMsg = "DS-Tracer Unknown Command Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerHardwareException.TracerReturnCodes.UNKNOWN
                errMsg = "DS-Tracer Unknown Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            ' Codes not listed above get the same text as UNKNOWN, with their own ToString, which
            ' is the numeric value when it has no enum name.
            Case Else
                errMsg = "DS-Tracer Unknown Error-" & ex.HardwareError.ToString
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
        End Select
        ' When no box is shown, chos stays None and only Message carries the result.
        If UseMessageBox Then
            chos = MessageBox.Show(errMsg, "IV Tracer Error", buts, icon)
        End If
        Message = errMsg
        Return chos
    End Function

    '------------------------------------------------------------------------------------------
    Private Shared Function ProcessTracerException(ByVal ex As CurveTracer.TracerException, ByRef Message As String, ByVal UseMessageBox As Boolean) As DialogResult
        Dim chos As DialogResult = DialogResult.None
        Dim buts As MessageBoxButtons = MessageBoxButtons.OK
        Dim icon As MessageBoxIcon = MessageBoxIcon.Error
        Dim msg As String = vbCrLf & vbCrLf
        Dim errMsg As String
        msg &= " After correcting any problems, turn switch ON and"
        msg &= " then select RETRY."

        ' Exact type match, so subclasses of TracerPrechargeException take the generic text.
        If ex.GetType() Is GetType(CurveTracer.TracerPrechargeException) Then
            errMsg = "Tracer Precharge has expired or been used by an auto curve. Retry?"
            buts = MessageBoxButtons.RetryCancel
            icon = MessageBoxIcon.Warning
        Else
            errMsg = "Tracer Exception: " & ex.Message
        End If
        If UseMessageBox Then
            chos = MessageBox.Show(errMsg, "IV Tracer Error", buts, icon)
        End If
        Message = errMsg
        Return chos
    End Function

    '------------------------------------------------------------------------------------------
    Private Shared Function ProcessCOMM_Exception(ByVal ex As CurveTracer.TracerCOM_Exception, ByRef Message As String, ByVal UseMessageBox As Boolean) As DialogResult
        Dim chos As DialogResult = DialogResult.None
        Dim buts As MessageBoxButtons = MessageBoxButtons.OK
        Dim icon As MessageBoxIcon = MessageBoxIcon.Error
        Dim errMsg As String

        Select Case ex.ErrorCode
            Case CurveTracer.TracerCOM_Exception.ErrorCodes.Open
                errMsg = "DS-Tracer USB/COM Port Error." & vbCrLf & vbCrLf
                errMsg &= "If using USB, check USB connection." & vbCrLf
                errMsg &= "If using COM port, check connection and COM port setting."
                buts = MessageBoxButtons.OK
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerCOM_Exception.ErrorCodes.TimeOut
                errMsg = "DS-Tracer Timeout Communication Error." & vbCrLf & vbCrLf
                errMsg &= "Check that DS-Tracer is turned on and that the data cable is properly connected."
                errMsg &= vbCrLf & vbCrLf & "If using COM port, check COM port setting." & vbCrLf & vbCrLf
                errMsg &= "Retry?"
                buts = MessageBoxButtons.RetryCancel
                icon = MessageBoxIcon.Error
            Case CurveTracer.TracerCOM_Exception.ErrorCodes.Unknown
                errMsg = "DS-Tracer Unknown Communication Error-" & ex.ErrorCode.ToString & ". Retry?"
                buts = MessageBoxButtons.RetryCancel
                icon = MessageBoxIcon.Error
            ' Same text as the Unknown case; ErrorCode.ToString shows either the enum name or its
            ' numeric value.
            Case Else
                errMsg = "DS-Tracer Unknown Communication Error-" & ex.ErrorCode.ToString & ". Retry?"
                buts = MessageBoxButtons.RetryCancel
                icon = MessageBoxIcon.Error
        End Select
        If UseMessageBox Then
            chos = MessageBox.Show(errMsg, "IV Tracer Error", buts, icon)
        End If
        Message = errMsg
        Return chos
    End Function

    '------------------------------------------------------------------------------------------
    Private Shared Function NewLogEntry(ByVal exList As List(Of Exception), ByVal choice As DialogResult) As String
        ' inEx is read from the list but not used below.
        Dim inEx As Exception = exList.Item(exList.Count - 1)
        Dim entry As String = "Entry " & Now.ToShortDateString & "   " & Now.ToLongTimeString & vbCrLf
        Dim sep() As Char = New Char() {ControlChars.Cr}
        Dim strVal As New System.Text.StringBuilder
        ' The header fields come from the outermost exception, captured here before the For Each
        ' below reuses ex as its loop variable.
        Dim ex As Exception = exList.Item(0)
        Dim substr As String
        Dim tstr() As String
        Dim ivpcEx As IVPC3.CurveTracer.TracerHardwareException
        Dim COMMex As IVPC3.CurveTracer.TracerCOM_Exception
        Dim tEx As CurveTracer.TracerException

        ' Source is split on carriage returns and only pieces that contain "at IVPC" after their
        ' first character are kept.
        If Not ex.Source Is Nothing Then
            substr = ex.Source
            tstr = substr.Split(sep)
            If (tstr.Length > 0) Then
                For Each item As String In tstr
                    ' IndexOf > 0 rejects a match at position 0. A piece like LF + "   at IVPC..."
                    ' passes with a match at index 4.
                    If (item.IndexOf("at IVPC", 0) > 0) Then
                        ' Copies the piece without its first character, which after a CR split is
                        ' normally the LF of the CR LF pair; each kept piece is then given its own
                        ' CR LF.
                        strVal.Append(item, 1, item.Length - 1)
                        strVal.Append(ControlChars.CrLf)
                    End If
                Next
            End If
        End If
        entry &= "Message: " & Chr(34) & ex.Message & Chr(34) & vbCrLf
        entry &= "Source: " & Chr(34) & strVal.ToString & Chr(34) & vbCrLf
        entry &= "Stack trace: " & Chr(34) & ex.StackTrace & Chr(34) & vbCrLf
        ' Each check is an exact type match, so any exception in the chain whose runtime type is
        ' not listed adds nothing to the entry.
        For Each ex In exList
            If ex.GetType() Is GetType(CurveTracer.TracerHardwareException) Then
                ivpcEx = DirectCast(ex, CurveTracer.TracerHardwareException)
                entry &= "Tracer Hardware Error: [" & ivpcEx.HardwareError.ToString & "]" & vbCrLf
                entry &= "Tracer Response : [" & ivpcEx.TracerResponse & "]" & vbCrLf
            ElseIf ex.GetType() Is GetType(CurveTracer.TracerCOM_Exception) Then
                COMMex = DirectCast(ex, CurveTracer.TracerCOM_Exception)
                ' AuxCode is logged next to the COM error code to give more detail than the
                ' message box shows.
                entry &= "Tracer COMM Error: [" & COMMex.ErrorCode.ToString & "]  AUX: [" & COMMex.AuxCode & "]" & vbCrLf
            ElseIf ex.GetType() Is GetType(CurveTracer.TracerException) Then
                tEx = DirectCast(ex, CurveTracer.TracerException)
                entry &= "Tracer Exception: " & ex.Message & vbCrLf
            ElseIf ex.GetType() Is GetType(CurveTracer.TracerGetPromptException) Then
                ' These branches only add a fixed label line; the cast result in tEx is not read.
                tEx = DirectCast(ex, CurveTracer.TracerException)
                entry &= "Tracer Prompt Exception:" & vbCrLf
            ElseIf ex.GetType() Is GetType(CurveTracer.TracerInitializeException) Then
                tEx = DirectCast(ex, CurveTracer.TracerException)
                entry &= "Tracer Initlize Exception:" & vbCrLf
            ElseIf ex.GetType() Is GetType(CurveTracer.TracerTakeCurveException) Then
                tEx = DirectCast(ex, CurveTracer.TracerException)
                entry &= "Tracer Take Curve Exception:" & vbCrLf
            ElseIf ex.GetType() Is GetType(CurveTracer.TracerBusyException) Then
                tEx = DirectCast(ex, CurveTracer.TracerException)
                entry &= "Tracer Busy Exception:" & vbCrLf
            ElseIf ex.GetType() Is GetType(CurveTracer.TracerConnectionException) Then
                tEx = DirectCast(ex, CurveTracer.TracerException)
                entry &= "Tracer Connection Exception:" & vbCrLf
            End If
        Next
        ' Records the button pressed, or None when no box was shown. For example: "Choice: Retry".
        entry &= "Choice: " & choice.ToString
        entry &= vbCrLf & vbCrLf
        Return entry
    End Function

    Private Shared Sub WriteLogEntry(ByVal entry As String, ByVal path As String)
        ' Append mode creates the file on first use and adds to it after that. Nothing here trims
        ' it. StreamWriter does not create directories, so the AppData folder is made first.
        System.IO.Directory.CreateDirectory(MainForm.AppDataDirectory)
        ' True opens the file for append, so every call adds one block after the existing text.
        Dim SW As New System.IO.StreamWriter(path, True)
        SW.Write(entry)
        ' Flush then Close pushes the entry to disk and releases the file, so the next call can
        ' open it again.
        SW.Flush()
        SW.Close()
    End Sub
End Class
