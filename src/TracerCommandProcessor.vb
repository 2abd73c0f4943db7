Public Class TracerCommandProcessor
    ''' <summary>
    ''' The maximum number of timer ticks allowed to be reading at once.
    ''' </summary>
    Private TIMER_THREAD_REENTRY_LIMIT As Integer = 2

    ' The tracer for which this class will manage commands as a proxy
    Private m_Tracer As CurveTracer

    ' Handles scheduling and dispatching a delayed task
    Private m_AutoEnabled As Boolean = False
    ''' <summary>
    ''' Created by EnableAutoRead and disposed by DisableAutoRead.
    ''' </summary>
    Private m_UpdateTimer As Threading.Timer

    ' Used for callback delegates
    Public Delegate Sub CommandCallbackDelegate(ByRef result As Object)

    ' Query access
    Public ReadOnly Property Tracer() As CurveTracer
        Get
            Return m_Tracer
        End Get
    End Property
    ''' <summary>
    ''' Locks on the processor itself, separately from the tracer lock, so reading this flag never
    ''' waits for a tracer command.
    ''' </summary>
    Public Property AutoEnabled() As Boolean
        Get
            SyncLock Me
                Return m_AutoEnabled
            End SyncLock
        End Get
        Set(ByVal value As Boolean)
            SyncLock (Me)
                m_AutoEnabled = value
            End SyncLock
        End Set
    End Property
    ''' <summary>
    ''' Rejecting Nothing here guarantees every SyncLock m_Tracer has an object to lock on.
    ''' </summary>
    Public Sub New(ByVal tracer As CurveTracer)
        If tracer Is Nothing Then
            Throw New Exception("Tracer cannot be nothing")
        Else
            m_Tracer = tracer
        End If
    End Sub
    Public Sub EnableAutoRead(ByVal callback As CommandCallbackDelegate)
        ' A second call while enabled is ignored, including its callback, so the first callback
        ' keeps receiving results until DisableAutoRead.
        If m_AutoEnabled Then Exit Sub

        ' Now, set up a timer that will upate the temps and irrads in a 
        ' threadsafe manner

        ' First, mark the processor as enabled for auto reading
        m_AutoEnabled = True

        ' Set up the timer to fire after one second and then every second
        Dim dueTime As TimeSpan = New TimeSpan(0, 0, 1)
        ' The first tick fires one second after enabling and then once per second.
        Dim timerPeriod As TimeSpan = New TimeSpan(0, 0, 1)

        ' Creates a new timer and indicates that the TimerProcess method should be 
        ' invoked by the ThreadPool threads.
        m_UpdateTimer = New Threading.Timer(AddressOf TimerProcess, callback, dueTime, timerPeriod)
    End Sub
    ''' <summary>
    ''' Runs on a ThreadPool timer thread. The state is the callback given to EnableAutoRead.
    ''' </summary>
    Private Sub TimerProcess(ByVal state As Object)
        ' This method is on the new threadpool managed thread

        ' Cast the state argument to a callback delegate type
        Dim cb As CommandCallbackDelegate = CType(state, CommandCallbackDelegate)

        ' Make sure we don't go re-entrant here
        ' If more than TIMER_THREAD_REENTRY_LIMIT timer events are already queued up,
        ' skip out of the event
        Static s_Count As Integer = 0

        ' Static locals in an instance method are kept per processor instance. Ticks that arrive
        ' while TIMER_THREAD_REENTRY_LIMIT reads are already running return at once and are not
        ' queued, so a slow tracer does not pile up pool threads waiting on its lock.
        If (Threading.Interlocked.Increment(s_Count) > TIMER_THREAD_REENTRY_LIMIT) Then
            Threading.Interlocked.Decrement(s_Count)
            Exit Sub
        End If

        ' Create a state object that will be passed to the queued task
        Dim args As CallbackState = New CallbackState(Nothing, cb)

        ' Read the irradiances and temps
        ReadIrradsAndTemps(args)

        ' Finally, decrement the reentry count
        Threading.Interlocked.Decrement(s_Count)
    End Sub
    Public Sub DisableAutoRead()
        ' This method is called from the GUI thread - no need to 
        ' synchronize.
        m_UpdateTimer.Dispose()
        ' Call only after EnableAutoRead, because m_UpdateTimer is Nothing before that. Disposing
        ' the timer does not wait for a tick already running, so one more result can still arrive
        ' after this returns.
        AutoEnabled = False
    End Sub

    Public Sub SendVersionCommand(ByVal sourceInfo As String, ByVal callback As CommandCallbackDelegate)

        ' This method issues a command to read the tracer's version
        ' No need to lock down the tracer

        ' Create a command object that represents the version command
        Dim cmd As New TracerCommand(TracerCommand.TracerCommandType.VersionCommand, sourceInfo)

        ' Create a state object that will be passed to the queued task
        Dim args As CallbackState = New CallbackState(cmd, callback)

        ' Queue a version request
        ' The notification callback will be called from ReadVersion() later
        Threading.ThreadPool.QueueUserWorkItem(AddressOf ReadVersion, args)
    End Sub
    Public Sub SendPrechargeCommand(ByVal sourceInfo As String, ByVal callback As CommandCallbackDelegate)
        ' This method issues a command to precharge
        ' No need to lock down the tracer

        ' Create a command object that represents the precharge command
        Dim cmd As New TracerCommand(TracerCommand.TracerCommandType.Precharge, sourceInfo)

        ' Create a state object that will be passed to the queued task
        Dim args As CallbackState = New CallbackState(cmd, callback)

        ' Queue a precharge request
        ' The notification callback will be called from Precharge() later
        Threading.ThreadPool.QueueUserWorkItem(AddressOf Precharge, args)
    End Sub
    Public Sub SendTakeCurveHighCommand(ByVal sourceInfo As String, ByVal callback As CommandCallbackDelegate)
        ' This method issues a command to take a high amp range curve
        ' No need to lock down the tracer

        ' Create a command object that represents the take curve command
        Dim cmd As New TracerCommand(TracerCommand.TracerCommandType.TakeCurveAmpHigh, sourceInfo)

        ' Create a state object that will be passed to the queued task
        Dim args As CallbackState = New CallbackState(cmd, callback)

        ' Take a curve in the background
        Threading.ThreadPool.QueueUserWorkItem(AddressOf TakeCurve, args)

    End Sub
    Public Sub SendTakeCurveLowCommand(ByVal sourceInfo As String, ByVal callback As CommandCallbackDelegate)
        ' This method issues a command to take a low amp range curve
        ' No need to lock down the tracer

        ' Create a command object that represents the take curve command
        Dim cmd As New TracerCommand(TracerCommand.TracerCommandType.TakeCurveAmpLow, sourceInfo)

        ' Create a state object that will be passed to the queued task
        Dim args As CallbackState = New CallbackState(cmd, callback)

        ' Queue a take curve request
        ' The notification callback will be called from TakeCurve() later
        Threading.ThreadPool.QueueUserWorkItem(AddressOf TakeCurve, args)

    End Sub
    Private Sub ReadVersion(ByVal state As Object)
        ' This method is on the new threadpool managed thread

        ' Cast the state argument to the appropriate type
        Dim args As CallbackState = CType(state, CallbackState)

        ' Split arguments for easy access
        Dim cb As CommandCallbackDelegate = args.Callback
        Dim cmd As TracerCommand = args.Command

        ' Lock access to the tracer
        SyncLock m_Tracer

            ' Declare the result structure
            Dim result As VersionResults = Nothing

            ' The following is a try/catch/finally which should return the accumulated
            ' versions result structure
            Try
                ' Send the version command
                Tracer.SendVersionCommand()
                ' If SendVersionCommand throws, these fields stay Nothing and only Exception is
                ' set, so handlers must check Exception before reading the text fields.
                result.Version = Tracer.VersionText
                result.Vlow = Tracer.VlowText
                result.Vhigh = Tracer.VhighText
                result.AmpLow = Tracer.AmpLowText
                result.AmpHigh = Tracer.AmpHighText
                result.Exception = Nothing
            Catch ex As Exception
                result.Exception = ex
                ' Source is overwritten with the sourceInfo string given to the Send method, so
                ' the UI handler can tell which request failed.
                result.Exception.Source = cmd.StackTrace
            Finally
                ' Return the result to the caller
                Try
                    Dim arglist() As Object = New Object() {result}
                    ' Target must be a Control, so the callback has to be an instance method of a
                    ' form or control. BeginInvoke then runs it on that control's UI thread and
                    ' returns without waiting, so the tracer lock is not held while the UI handles
                    ' the result. If the cast or BeginInvoke throws, for example because the
                    ' form's handle is gone, the result is silently dropped.
                    CType(cb.Target, Control).BeginInvoke(cb, arglist)
                Catch ex As Exception

                End Try
            End Try

        End SyncLock
    End Sub
    Private Sub Precharge(ByVal state As Object)
        ' This method is on the new threadpool managed thread

        ' Cast the state argument to a callback delegate type
        Dim args As CallbackState = CType(state, CallbackState)

        ' Split arguments for easy access
        Dim cb As CommandCallbackDelegate = args.Callback
        Dim cmd As TracerCommand = args.Command

        ' Lock access to the tracer
        SyncLock m_Tracer
            Dim result As PrechargeResults = Nothing


            Try
                ' Send the precharge command
                Tracer.Precharge()
                result.Exception = Nothing
            Catch ex As Exception
                result.Exception = ex
                result.Exception.Source = cmd.StackTrace

            Finally
                ' Return result to the caller
                Try
                    Dim arglist() As Object = New Object() {result}
                    CType(cb.Target, Control).BeginInvoke(cb, arglist)
                Catch ex As Exception

                End Try
            End Try

        End SyncLock
    End Sub
    ''' <summary>
    ''' Unlike the other result types this is a class, and CurveData starts as a new instance that
    ''' TakeCurve fills in place.
    ''' </summary>
    Public Class TakeCurveResults
        ' This class contains the results of the take curve operation
        Public CurveData As New CurveTracer.CurveDataType
        Public Exception As Exception
    End Class

    Private Sub TakeCurve(ByVal state As Object)
        ' This method is on the new threadpool managed thread

        ' Cast the state argument to a callback delegate type
        Dim args As CallbackState = CType(state, CallbackState)

        ' Split arguments for easy access
        Dim cb As CommandCallbackDelegate = args.Callback
        Dim cmd As TracerCommand = args.Command

        ' Lock the tracer
        SyncLock m_Tracer

            ' Result of the operation
            Dim result As New TakeCurveResults
            Try

                ' Take the curve
                ' The high and low amp curves as well as the firmware version
                ' Take a curve and read the irrads BEFORE each take curve
                ' Read the high and low amp temps 
                result.CurveData.Temperatures = Tracer.ReadTemperatures()
                ' The temperature and irradiance readings are taken inside the same lock just
                ' before the capture, so they belong to this curve and not to a timer read in
                ' between.
                result.CurveData.IrradianceVoltages = Tracer.ReadIrradianceVoltages()

                ' Inadvertantly the firmware running in the tracers may fail to respond 
                ' to the curve trace request unless there is a short pause between 
                ' reading irradiance and temperature and the curve trace request.  This 
                ' seems to be related to the firmware's getting tied up in handling the 
                ' irradiance and temperature inputs.  Setting the value of SLEEP to 0 
                ' causes this to fail with probability of about 0.01.  Setting it to 2000 
                ' causes this to fail with probability of about 0.0001.
                Threading.Thread.Sleep(0)

                ' Any command other than TakeCurveAmpLow captures the high range.
                If cmd.Command = TracerCommand.TracerCommandType.TakeCurveAmpLow Then
                    Tracer.TakeCurve(CurveTracer.AmpRange.Low, result.CurveData)
                Else
                    Tracer.TakeCurve(CurveTracer.AmpRange.High, result.CurveData)
                End If
                result.Exception = Nothing

            Catch ex As Exception
                result.Exception = ex
                result.Exception.Source = cmd.StackTrace

            Finally

                ' Return result to the caller
                Try
                    Dim arglist() As Object = New Object() {result}
                    CType(cb.Target, Control).BeginInvoke(cb, arglist)
                Catch ex As Exception
                End Try
            End Try

        End SyncLock

    End Sub
    Public Structure VersionResults
        ' This class contains the version results
        Public Version As String
        Public Vlow As String
        Public Vhigh As String
        Public AmpLow As String
        Public AmpHigh As String
        Public Exception As Exception
    End Structure

    Public Structure PrechargeResults
        Public Exception As Exception
    End Structure

    ''' <summary>
    ''' Pairs the UI callback with its command. Timer reads pass Nothing as the command.
    ''' </summary>
    Private Structure CallbackState
        Public Callback As CommandCallbackDelegate
        Public Command As TracerCommand

        Public Sub New(ByVal cmd As TracerCommand, ByVal cb As CommandCallbackDelegate)
            Callback = cb
            Command = cmd
        End Sub
    End Structure
    Public Structure UpdateIrradsTempsResults
        Dim IrradianceVoltages As List(Of Double)
        Dim Temperatures As List(Of IVPC3.Temperature)
        Dim Exception As Exception
    End Structure
    Private Sub ReadIrradsAndTemps(ByVal state As Object)
        Dim cb As CommandCallbackDelegate
        Static s_CalibrationCounter As Integer = 0

        ' Cast the state argument to a callback delegate type
        Dim args As CallbackState = CType(state, CallbackState)

        ' Split arguments for easy access
        cb = args.Callback
        Dim cmd As TracerCommand = args.Command

        SyncLock m_Tracer
            Dim result As UpdateIrradsTempsResults

            Try
                ' Firmware below 600 recalibrates on the first read and then on every tenth one.
                ' The counter goes 0, calibrate, set to 10, down to 9, ... back to 0 on the tenth
                ' call, so calls 1, 11, 21 calibrate, which is about every ten seconds at one tick
                ' per second.
                If Tracer.FirmwareVersion < 600 Then
                    If s_CalibrationCounter <= 0 Then
                        Tracer.Calibrate_Analog_Inputs(50.0F)
                        s_CalibrationCounter = 10
                    End If
                    s_CalibrationCounter -= 1
                End If

                ' Timer reads take the same tracer lock as queued commands, so a sensor read never
                ' interleaves with a curve capture, precharge or version query. They wait for it
                ' instead.
                result.Temperatures = Tracer.ReadTemperatures()
                result.IrradianceVoltages = Tracer.ReadIrradianceVoltages()
            Catch ex As Exception
                result.Exception = ex
            Finally
                ' Return the result to the caller
                Try
                    Dim arglist() As Object = New Object() {result}
                    ' Exceptions here are swallowed so a closing form does not take down the timer
                    ' thread.
                    CType(cb.Target, Control).BeginInvoke(cb, arglist)
                Catch ex As Exception
                    'Do nothing - the form is probably closing

                End Try
            End Try

        End SyncLock
    End Sub

    ''' <summary>
    ''' StackTrace holds the caller's sourceInfo text, not a captured stack trace.
    ''' </summary>
    Private Class TracerCommand
        ' A tracer command is a representation of a command to be scheduled
        ' for execution on the tracer.  In the future, when we have more 
        ' than one tracer or when we schedule multiple commands, the command
        ' processor may have an array of these.  Or something like that.
        Public Enum TracerCommandType
            ReadIrradsTemps
            Precharge
            TakeCurveAmpHigh
            TakeCurveAmpLow
            VersionCommand
        End Enum
        Public Command As TracerCommandType
        Public StackTrace As String = ""

        Public Sub New(ByVal cmd As TracerCommandType, ByVal Trace As String, ByVal args As Object)
            Command = cmd
            StackTrace = Trace
        End Sub
        Public Sub New(ByVal cmd As TracerCommandType, ByVal Trace As String)
            Command = cmd
            StackTrace = Trace
        End Sub
    End Class

End Class
