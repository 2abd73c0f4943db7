''' <summary>
''' Runs one I-V curve measurement as a chain of asynchronous tracer commands and reports progress
''' through events; it is a hidden control, never drawn. StartTakingCurve sends a version request,
''' its callback sends a precharge, and the precharge callback starts automatic irradiance and
''' temperature reads and moves to WaitToTakeCurve. The caller then calls TakeCurve, whose callback
''' stores the curve data and its irradiances. Each callback acts only if m_State still holds the
''' state that sent its command, so a reply arriving after an abort or restart is ignored. Failures
''' go through OnError, where a CurveError handler chooses between restarting and aborting.
''' </summary>
Public Class IV_CurveController
    Inherits Control
    Public Event StateChanged(ByVal send As Object, ByVal e As IV_CurveControllerStateChangedEventArgs)
    ''' <summary>
    ''' The arguments are a structure passed ByRef, so a handler's change to Handled is seen by
    ''' UpdateReadingsCallback after the event returns.
    ''' </summary>
    Public Event IrradsTempsChanged(ByVal sender As Object, ByRef e As IrradsTempsChangedEventsArgs)
    Public Event CurveError(ByVal send As Object, ByVal e As IV_CurveControllerErrorEventArgs)
    ''' <summary>
    ''' A new controller starts as Fresh; each later change goes through ChangeState so that
    ''' StateChanged is raised.
    ''' </summary>
    Private m_State As CurveState = CurveState.Fresh
    Private m_CommandProcessor As TracerCommandProcessor
    Private m_Pyranometers As PyranometerSettings
    Private m_CurveData As CurveTracer.CurveDataType
    Private m_VersionResults As TracerCommandProcessor.VersionResults
    Private m_CurveIrradiances As List(Of Irradiance)
    Structure IrradsTempsChangedEventsArgs
        Dim Irradiances As List(Of Irradiance)
        Dim Temperatures As List(Of Temperature)
        Dim Ex As Exception
        Dim Handled As Boolean
    End Structure

    Enum CurveState
        Unknown
        Fresh
        ReadingVersion
        Precharging
        WaitToTakeCurve
        TakingCurve
        CurveComplete
        Aborted
    End Enum
    Public ReadOnly Property State() As CurveState
        Get
            Return m_State
        End Get
    End Property
    Public ReadOnly Property CurveData() As CurveTracer.CurveDataType
        Get
            Return m_CurveData
        End Get
    End Property
    Public ReadOnly Property Pyranometers() As PyranometerSettings
        Get
            Return m_Pyranometers
        End Get
    End Property
    ''' <summary>
    ''' True only for the four states between StartTakingCurve and a finished curve; Fresh, Unknown,
    ''' CurveComplete and Aborted give False.
    ''' </summary>
    Public ReadOnly Property IsTakingCurve() As Boolean
        Get
            Dim retval As Boolean = False
            retval = State = CurveState.ReadingVersion
            retval = retval Or State = CurveState.Precharging
            retval = retval Or State = CurveState.WaitToTakeCurve 'This state is when recv last divider voltages during cal routines
            retval = retval Or State = CurveState.TakingCurve
            Return retval
        End Get
    End Property
    Public ReadOnly Property CurveIrradiances() As List(Of Irradiance)
        Get
            Return m_CurveIrradiances
        End Get
    End Property
    Public ReadOnly Property VersionInfo() As TracerCommandProcessor.VersionResults
        Get
            Return m_VersionResults
        End Get
    End Property
    Public ReadOnly Property Tracer() As CurveTracer
        Get
            Return CommandProcessor.Tracer
        End Get
    End Property
    Private ReadOnly Property CommandProcessor() As TracerCommandProcessor
        Get
            Return m_CommandProcessor
        End Get
    End Property
    ''' <summary>
    ''' m_CommandProcessor must be set before the loop, because Tracer reads through
    ''' CommandProcessor.
    ''' </summary>
    Public Sub New(ByRef pyraSettings As PyranometerSettings, ByRef cmd As TracerCommandProcessor)
        m_CommandProcessor = cmd
        m_Pyranometers = pyraSettings
        Visible = False
        ' Adds default inputs until there is one per tracer pyranometer input, for example two
        ' added when the tracer has three and one is configured; extra configured inputs are left
        ' alone.
        While Pyranometers.PyranometerInputs.Count < Tracer.NumberOfPyranometerInputs
            Pyranometers.PyranometerInputs.Add(New PyranometerInput)
        End While
    End Sub
    Public Overloads Sub StartTakingCurve()
        ' The version fields are blanked after the state change, so VersionInfo holds empty values
        ' until the version callback replaces them.
        ChangeState(CurveState.ReadingVersion)
        m_VersionResults.Version = ""
        m_VersionResults.Vhigh = ""
        m_VersionResults.Vlow = ""
        m_VersionResults.AmpHigh = ""
        m_VersionResults.AmpLow = ""
        m_VersionResults.Exception = Nothing
        Dim cb As New TracerCommandProcessor.CommandCallbackDelegate(AddressOf VersionCommandCompleteCallback)
        CommandProcessor.SendVersionCommand(System.Environment.StackTrace, cb)

    End Sub
    Private Sub ChangeState(ByVal state As CurveState)
        m_State = state
        RaiseEvent StateChanged(Me, New IV_CurveControllerStateChangedEventArgs(state))
    End Sub
    ''' <summary>
    ''' Call once the state reaches WaitToTakeCurve; the range selects the low or high current curve
    ''' command.
    ''' </summary>
    Public Overloads Sub TakeCurve(ByVal range As CurveTracer.AmpRange)
        Try
            ChangeState(CurveState.TakingCurve)
            Dim cb As New TracerCommandProcessor.CommandCallbackDelegate(AddressOf TakeCurveCompleteCallback)
            If range = CurveTracer.AmpRange.Low Then
                CommandProcessor.SendTakeCurveLowCommand(System.Environment.StackTrace, cb)
            Else
                CommandProcessor.SendTakeCurveHighCommand(System.Environment.StackTrace, cb)
            End If
        Catch ex As Exception
            ' A failure while sending ends the run as CurveComplete and is logged, rather than
            ' going through OnError.
            ChangeState(CurveState.CurveComplete)
            Dim h As New ExceptionHandler
            h.LogExceptionWithUserResponse(ex)
        End Try
    End Sub

    Public Sub AbortCurve()
        ' Only the state changes; commands already sent still complete, but their callbacks find a
        ' different state and do nothing.
        ChangeState(CurveState.Aborted)
    End Sub

    Public Sub EnableAutoReadIrradAndTemp()
        ' The check keeps repeated precharges from registering the callback again while automatic
        ' reads are already running.
        If CommandProcessor.AutoEnabled = False Then
            Dim cb As New TracerCommandProcessor.CommandCallbackDelegate(AddressOf UpdateReadingsCallback)
            CommandProcessor.EnableAutoRead(cb)
        End If
    End Sub
    Private Sub UpdateReadingsCallback(ByRef obj As Object)
        Dim results As TracerCommandProcessor.UpdateIrradsTempsResults = obj
        Dim ea As New IrradsTempsChangedEventsArgs
        Try
            ea.Irradiances = GetIrradiances(results.Temperatures, results.IrradianceVoltages)
            ea.Temperatures = results.Temperatures
            ea.Ex = results.Exception
            ea.Handled = False
            RaiseEvent IrradsTempsChanged(Me, ea)
            ' Automatic reads continue only while some handler sets Handled to True on each
            ' update; with no subscriber they stop after the first reading.
            If ea.Handled = False Then
                CommandProcessor.DisableAutoRead()
            End If
        Catch ex As Exception
            CommandProcessor.DisableAutoRead()
            Dim h As New ExceptionHandler
            h.LogExceptionWithUserResponse(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one irradiance per configured input whose list position has a voltage. For example,
    ''' three inputs and two voltages give two irradiances, and a Nothing voltage list gives an
    ''' empty list.
    ''' </summary>
    Private Function GetIrradiances(ByVal temps As List(Of Temperature), ByVal irradVoltages As List(Of Double)) As List(Of Irradiance)
        Dim retval As New List(Of Irradiance)
        For Each pyra As PyranometerInput In Pyranometers.PyranometerInputs
            Dim inputindex As Integer = Pyranometers.PyranometerInputs.IndexOf(pyra)
            If irradVoltages IsNot Nothing Then
                If inputindex < irradVoltages.Count Then
                    retval.Add(pyra.GetIrradiance(irradVoltages(inputindex), temps))
                End If
            End If
        Next
        Return retval
    End Function
    Private Sub OnError(ByVal ex As Exception)
        ' Restart starts as False, so unless a CurveError handler sets it, the run is aborted.
        Dim ea As New IV_CurveControllerErrorEventArgs(State, ex)
        RaiseEvent CurveError(Me, ea)
        If ea.Restart Then
            ' A restart begins again from the version read, not from the failed step.
            StartTakingCurve()
        Else
            AbortCurve()
        End If

    End Sub
    Private Sub PrechargeCompleteCallback(ByRef e As Object)
        Try
            Dim results As TracerCommandProcessor.PrechargeResults = e
            If State = CurveState.Precharging Then
                If results.Exception Is Nothing Then
                    ' Automatic reads begin here so irradiance and temperature are reported while
                    ' the caller waits to take the curve.
                    EnableAutoReadIrradAndTemp()
                    ChangeState(CurveState.WaitToTakeCurve)
                Else
                    OnError(results.Exception)
                End If
            End If
        Catch ex As Exception
            OnError(ex)
        End Try
    End Sub
    Private Sub VersionCommandCompleteCallback(ByRef e As Object)
        Try
            ' The results are stored before the state check, so VersionInfo is updated even when
            ' the reply comes too late to continue.
            m_VersionResults = CType(e, TracerCommandProcessor.VersionResults)
            If State = CurveState.ReadingVersion Then
                If m_VersionResults.Exception Is Nothing Then
                    ChangeState(CurveState.Precharging)
                    ' State is checked again because a StateChanged handler runs synchronously and
                    ' may have aborted or restarted the run.
                    If State = CurveState.Precharging Then
                        Dim cb As New TracerCommandProcessor.CommandCallbackDelegate(AddressOf PrechargeCompleteCallback)
                        CommandProcessor.SendPrechargeCommand(System.Environment.StackTrace, cb)
                    End If
                Else
                    OnError(m_VersionResults.Exception)
                End If
            End If
        Catch ex As Exception
            OnError(ex)
        End Try
    End Sub
    Private Sub TakeCurveCompleteCallback(ByRef e As Object)
        Try
            Dim results As TracerCommandProcessor.TakeCurveResults = e
            ' Curve data is kept before the state check, while irradiances are cleared and
            ' recomputed only for an accepted, error-free curve.
            m_CurveData = results.CurveData
            m_CurveIrradiances = Nothing
            If State = CurveState.TakingCurve Then
                If results.Exception Is Nothing Then
                    m_CurveIrradiances = GetIrradiances(CurveData.Temperatures, CurveData.IrradianceVoltages)
                    ChangeState(CurveState.CurveComplete)
                Else
                    OnError(results.Exception)
                End If
            End If
        Catch ex As Exception
            OnError(ex)
        End Try

    End Sub

End Class

Public Class IV_CurveControllerStateChangedEventArgs
    Public State As IV_CurveController.CurveState
    Public Sub New(ByVal st As IV_CurveController.CurveState)
        State = st
    End Sub
End Class
''' <summary>
''' Carries the failing state and exception to CurveError handlers; setting Restart to True requests
''' a new run instead of an abort.
''' </summary>
Public Class IV_CurveControllerErrorEventArgs
    Public State As IV_CurveController.CurveState
    Public Exception As Exception
    Public Restart As Boolean
    Public Sub New(ByVal st As IV_CurveController.CurveState, ByVal ex As Exception)
        State = st
        Exception = ex
        Restart = False
    End Sub
End Class
