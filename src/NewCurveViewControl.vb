' Drives the screen that records one new I-V curve: TakeNewCurve hands it an IV_CurveController
' and starts it, and after that the controller's StateChanged events move the control through
' version reading, pre-charge, waiting for the user, the sweep and completion. Each stage switches
' the Take Curve button, the plot and the version and range group boxes, and restarts a
' timer-driven progress bar sized from the tracer's expected duration. Irradiance and temperature
' readings arrive from the controller while waiting and again at completion. They go only into
' channels whose auto-read box is ticked, and unticked channels are left for manual entry. On
' completion the curve is added to DataDocument, filled with sweep data and announced through
' NewCurveComplete, while closing before completion removes it from DataDocument.
Imports IVPC3.TracerCommandProcessor.Commands

Public Class NewCurveViewControl

    Inherits CurveViewControl

    ''' <summary>
    ''' Texts shown over the hidden plot at the start of pre-charge, while waiting for the user, and
    ''' during the sweep.
    ''' </summary>
    Private Const PrechargeMessage As String = "Pre-Charging DS-Tracer"
    Private Const TakeCurvePrompt As String = "Press Take Curve (Alt-T) when ready."
    Private Const TakingCurveMessage As String = "Sweeping I-V Curve. Please Wait"
    ''' <summary>
    ''' Raised at the end of TakeCurveComplete, after data, readings, range and input sources have
    ''' been stored on the curve, so handlers receive the finished curve.
    ''' </summary>
    Public Event NewCurveComplete(ByVal sender As Object, ByVal curve As IVCurve)
    ''' <summary>
    ''' Set by EnableProgressBar; ProgressTimer_Tick measures elapsed milliseconds from it.
    ''' </summary>
    Private m_ProgressStartTime As Date
    ''' <summary>
    ''' When true, PrechargeComplete starts the sweep itself instead of waiting for the Take Curve
    ''' button.
    ''' </summary>
    Private m_QuickCurveEnabled As Boolean = False
    ''' <summary>
    ''' Stays Nothing until TakeNewCurve; WithEvents lets the handlers near the end of the class
    ''' receive its state, error and reading events.
    ''' </summary>
    Private WithEvents m_CurveController As IV_CurveController


    Private m_NewCurveCount As Integer = 0

    Public ReadOnly Property CurveController() As IV_CurveController
        Get
            Return m_CurveController
        End Get
    End Property
    ''' <summary>
    ''' Reports Unknown before TakeNewCurve has supplied a controller, so Close and the state checks
    ''' in the handlers work without one.
    ''' </summary>
    Public ReadOnly Property State() As IV_CurveController.CurveState
        Get
            If CurveController Is Nothing Then
                Return IV_CurveController.CurveState.Unknown
            Else
                Return CurveController.State
            End If
        End Get
    End Property

    ''' <summary>
    ''' Negative values are ignored without error, leaving both the count and txtCount unchanged;
    ''' butReset sets it back to 0.
    ''' </summary>
    Public Property NewCurveCount() As Integer
        Get
            Return m_NewCurveCount
        End Get
        Set(ByVal value As Integer)
            If value >= 0 Then
                m_NewCurveCount = value
                txtCount.Text = m_NewCurveCount.ToString
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes through to the curve and selects the matching radio button. Selecting a button raises
    ''' its CheckedChanged, which sets this property again with the same value; that button is then
    ''' already checked, so the chain stops there, and the button being unchecked ignores its own
    ''' event.
    ''' </summary>
    Public Overloads Property AmpRange() As CurveTracer.AmpRange
        Get
            Return Curve.AmpRange
        End Get
        Set(ByVal Value As CurveTracer.AmpRange)
            Curve.AmpRange = Value
            If Curve.AmpRange = CurveTracer.AmpRange.Low Then
                radIlow.Checked = True
            Else
                radIhigh.Checked = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each AutoRead property ties a checkbox to its text box: while auto reading is on, the box is
    ''' read-only, so the value comes from the controller rather than from typing.
    ''' </summary>
    Public Property AutoReadIrrad1Enabled() As Boolean
        Get
            Return chkIrrad1.Checked
        End Get
        Set(ByVal value As Boolean)
            chkIrrad1.Checked = value
            txtIrrad1.ReadOnly = chkIrrad1.Checked
        End Set
    End Property
    Public Property AutoReadIrrad2Enabled() As Boolean
        Get
            Return chkIrrad2.Checked
        End Get
        Set(ByVal value As Boolean)
            chkIrrad2.Checked = value
            txtIrrad2.ReadOnly = chkIrrad2.Checked
        End Set
    End Property
    Public Property AutoReadTemp1Enabled() As Boolean
        Get
            Return chkTemp1.Checked
        End Get
        Set(ByVal value As Boolean)
            chkTemp1.Checked = value
            txtTemp1.ReadOnly = chkTemp1.Checked
        End Set
    End Property
    Public Property AutoReadTemp2Enabled() As Boolean
        Get
            Return chkTemp2.Checked
        End Get
        Set(ByVal value As Boolean)
            chkTemp2.Checked = value
            txtTemp2.ReadOnly = chkTemp2.Checked
        End Set
    End Property

    Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Sub New(ByRef crv As IVCurve, ByVal properties As CurveViewProperties)
        MyBase.new(crv, properties)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Re-applies the read-only state of the four reading boxes after the base refresh so they keep
    ''' matching their checkboxes.
    ''' </summary>
    Public Overrides Sub UpdateForm()
        MyBase.UpdateForm()
        txtIrrad1.ReadOnly = chkIrrad1.Checked
        txtIrrad2.ReadOnly = chkIrrad2.Checked
        txtTemp1.ReadOnly = chkTemp1.Checked
        txtTemp2.ReadOnly = chkTemp2.Checked

    End Sub

    ''' <summary>
    ''' The controller is stored first because InitializeCurveTaking reads its tracer's pre-charge
    ''' time, and StartTakingCurve comes last so the control is already set up when state events
    ''' begin to arrive.
    ''' </summary>
    Public Sub TakeNewCurve(ByVal newCurveController As IV_CurveController, ByVal takeQuickCurve As Boolean)
        m_CurveController = newCurveController

        'Setup this control, curveview form ansd the main window for recording a new curve.
        m_QuickCurveEnabled = takeQuickCurve
        InitializeCurveTaking()

        CurveController.StartTakingCurve()

    End Sub

    ''' <summary>
    ''' IsClosing is set before anything else. A curve that never reached CurveComplete, including
    ''' one closed before any controller was given, is removed from DataDocument before the base
    ''' close runs.
    ''' </summary>
    Public Overrides Sub Close()
        IsClosing = True
        If State <> IV_CurveController.CurveState.CurveComplete Then
            DataDocument.DeleteCurve(Curve)
        End If
        MyBase.Close()
    End Sub


    ''' <summary>
    ''' Copies readings into the curve by position: the first temperature and irradiance go to
    ''' channel 1 and the second to channel 2, and only for ticked channels. A list that is too
    ''' short, or an exception while assigning, sets the temperature value to -999 or gives a new
    ''' Irradiance, and the Finally shows whatever the curve now holds. For example, with both
    ''' temperature boxes ticked and a one-entry list, Temp1 gets the reading and Temp2 gets -999. A
    ''' Nothing list skips its two channels, but the time stamp is still refreshed.
    ''' </summary>
    Private Sub UpdateAutoReadings(ByVal temps As List(Of Temperature), ByVal irrads As List(Of Irradiance))
        If temps IsNot Nothing Then
            If chkTemp1.Checked Then
                Try
                    If temps.Count > 0 Then
                        Curve.Temp1 = temps(0)
                    Else
                        Curve.Temp1.Value = -999
                    End If
                Catch ex As Exception
                    Curve.Temp1.Value = -999
                Finally
                    txtTemp1.Text = Curve.Temp1.ToString
                End Try
            End If

        End If
        If temps IsNot Nothing Then
            If chkTemp2.Checked Then
                Try

                    If temps.Count > 1 Then
                        Curve.Temp2 = temps(1)
                    Else
                        Curve.Temp2.Value = -999
                    End If
                Catch ex As Exception
                    Curve.Temp2.Value = -999
                Finally
                    txtTemp2.Text = Curve.Temp2.ToString
                End Try
            End If
        End If

        If irrads IsNot Nothing Then
            If chkIrrad1.Checked Then

                Try
                    If irrads.Count > 0 Then
                        Curve.Irrad1 = irrads(0)
                    Else
                        Curve.Irrad1 = New Irradiance
                    End If
                Catch ex As Exception
                    Curve.Irrad1 = New Irradiance
                Finally
                    txtIrrad1.Text = Curve.Irrad1.ToString
                End Try
            End If
        End If

        If irrads IsNot Nothing Then
            If chkIrrad2.Checked Then

                Try
                    If irrads.Count > 1 Then
                        Curve.Irrad2 = irrads(1)
                    Else
                        Curve.Irrad2 = New Irradiance
                    End If
                Catch ex As Exception
                    Curve.Irrad2 = New Irradiance
                Finally
                    txtIrrad2.Text = Curve.Irrad2.ToString
                End Try
            End If
        End If

        txtTime.Text = String.Format("{0:HH:mm:ss}", Now)

    End Sub

    ''' <summary>
    ''' The maximum is in milliseconds and raised to at least 1; a 2.5 s pre-charge gives 2500. The
    ''' start time is taken here so each stage's bar starts from zero.
    ''' </summary>
    Private Sub EnableProgressBar(ByVal maxValue As Integer)
        If maxValue < 1 Then maxValue = 1
        m_ProgressStartTime = Now
        pbarProgress.Maximum = maxValue
        pbarProgress.Visible = True
        pbarProgress.Value = 0

        ProgressTimer.Enabled = True

    End Sub

    Private Sub DisableProgressBar()
        pbarProgress.Visible = False
        ProgressTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Resets the control for a run: the plot is hidden behind the pre-charge message, the version
    ''' and range boxes are shown, every channel box can be switched, and the bar tracks the
    ''' pre-charge time. It runs from TakeNewCurve and again on the ReadingVersion state.
    ''' </summary>
    Private Sub InitializeCurveTaking()

        ShowGraphText()
        GraphText = PrechargeMessage

        butTakeCurve.Enabled = False
        m_chtPlot.Visible = False
        gbxVersion.Visible = True
        gbxVrange.Visible = True
        gbxIrange.Visible = True

        chkIrrad1.Enabled = True
        chkIrrad2.Enabled = True
        chkTemp1.Enabled = True
        chkTemp2.Enabled = True

        EnableProgressBar(CurveController.Tracer.PreChargeTime.TotalMilliseconds)

    End Sub

    ''' <summary>
    ''' Enables manual triggering once pre-charge is over; in quick-curve mode the sweep starts
    ''' straight away with the range currently selected.
    ''' </summary>
    Private Sub PrechargeComplete()
        butTakeCurve.Enabled = True
        GraphText = TakeCurvePrompt
        DisableProgressBar()

        If m_QuickCurveEnabled Then CurveController.TakeCurve(AmpRange)
    End Sub

    ''' <summary>
    ''' Fills the version and range boxes from the controller; it runs when the Precharging state
    ''' arrives.
    ''' </summary>
    Private Sub UpdateVerisonInfo(ByRef versionInfo As TracerCommandProcessor.VersionResults)
        txtVersion.Text = versionInfo.Version
        txtVhigh.Text = versionInfo.Vhigh
        txtVlow.Text = versionInfo.Vlow
        txtIhigh.Text = versionInfo.AmpHigh
        txtIlow.Text = versionInfo.AmpLow
    End Sub

    ''' <summary>
    ''' The curve is added to DataDocument before it is filled with sweep data and readings, then
    ''' the bindings are resumed and read back so the form shows the new values.
    ''' </summary>
    Private Sub TakeCurveComplete()

        DataDocument.AddCurve(Curve)
        Curve.UpdateCurveData(CurveController.CurveData)


        UpdateAutoReadings(CurveController.CurveData.Temperatures, CurveController.CurveIrradiances)

        BindingContext(Curve).ResumeBinding()
        ' Mono's ResumeBinding reads nothing back, so every bound value is read again.
        For Each b As Binding In BindingContext(Curve).Bindings
            b.ReadValue()
        Next
        UpdateForm()

        butTakeCurve.Enabled = False
        m_chtPlot.Visible = True
        gbxVersion.Visible = False
        gbxVrange.Visible = False
        gbxIrange.Visible = False
        Cursor.Current = Cursors.Default

        GraphText = ""
        HideGraphText()
        DisableProgressBar()

        ' Re-applies the range from the radio buttons after the bound values were read back, so
        ' the stored range matches the one selected on screen.
        If radIlow.Checked Then
            Curve.AmpRange = CurveTracer.AmpRange.Low
        Else
            Curve.AmpRange = CurveTracer.AmpRange.High
        End If

        ' Unticked channels are marked as manual, and an unticked irradiance channel also has its
        ' pyranometer marked as none.
        If Not chkIrrad1.Checked Then
            Curve.Irrad1.InputSource = Irradiance.InputSourceEnum.MANUAL
            Curve.Irrad1.Pyranometer.IsNone = True
        End If

        If Not chkIrrad2.Checked Then
            Curve.Irrad2.InputSource = Irradiance.InputSourceEnum.MANUAL
            Curve.Irrad2.Pyranometer.IsNone = True
        End If

        If Not chkTemp1.Checked Then Curve.Temp1.InputSource = Temperature.InputSourceEnum.MANUAL

        If Not chkTemp2.Checked Then Curve.Temp2.InputSource = Temperature.InputSourceEnum.MANUAL

        RaiseEvent NewCurveComplete(Me, Curve)

    End Sub

    ''' <summary>
    ''' Runs when the sweep starts: the bar is resized to the tracer's sweep time, and unticked
    ''' channels are locked so none can switch to auto reading mid-sweep.
    ''' </summary>
    Private Sub TakingCurve()

        EnableProgressBar(CurveController.Tracer.TakeCurveTime.TotalMilliseconds)


        If Not chkIrrad1.Checked Then chkIrrad1.Enabled = False

        If Not chkIrrad2.Checked Then chkIrrad2.Enabled = False

        If Not chkTemp1.Checked Then chkTemp1.Enabled = False


        If Not chkTemp2.Checked Then chkTemp2.Enabled = False

        GraphText = TakingCurveMessage
        Cursor.Current = Cursors.WaitCursor


    End Sub

    ''' <summary>
    ''' Skips setup in the designer. An exception during setup is logged through ExceptionHandler,
    ''' and the load carries on.
    ''' </summary>
    Private Sub NewCurveForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Exit Sub
        Try
            DisableEditting(False) 'Enable Edditing 
            butTakeCurve.Enabled = False
            ' The plot stays visible here: ZedGraph makes its window before it has a parent, and Mono
            ' moves it into this control only if it is visible now. InitializeCurveTaking hides it.
            gbxVersion.Visible = True
            gbxVrange.Visible = True
            gbxIrange.Visible = True

            chkIrrad1.Enabled = True
            chkIrrad2.Enabled = True
            chkTemp1.Enabled = True
            chkTemp2.Enabled = True

            If Curve.AmpRange = CurveTracer.AmpRange.Low Then
                radIlow.Checked = True
            Else
                radIhigh.Checked = True
            End If

            txtVersion.Text = ""
            txtVhigh.Text = ""
            txtVlow.Text = ""
            txtIhigh.Text = ""
            txtIlow.Text = ""
            txtVoc.Text = ""
            txtIsc.Text = ""
            txtPower.Text = ""
            txtFillFactor.Text = ""
            txtVpeak.Text = ""
            txtIpeak.Text = ""

            ' The curve's time stamp is the moment the control loads, not the moment the sweep
            ' completes.
            Curve.Date_Time = Now

        Catch ex As Exception
            Dim eh As New ExceptionHandler

            eh.LogExceptionWithUserResponse(ex)

        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If State <> IV_CurveController.CurveState.CurveComplete Then
            txtTime.Text = String.Format("{0:HH:mm:ss}", Now)
        End If
    End Sub

    ''' <summary>
    ''' Moves the bar only during pre-charge and the sweep. The value is the milliseconds elapsed
    ''' since EnableProgressBar, capped at Maximum: with a 3000 ms maximum, 1.2 s gives 1200 and 4 s
    ''' gives 3000.
    ''' </summary>
    Private Sub ProgressTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgressTimer.Tick
        If State = IV_CurveController.CurveState.Precharging Or State = IV_CurveController.CurveState.TakingCurve Then
            Dim elapsed As TimeSpan = Now.Subtract(m_ProgressStartTime)
            If elapsed.TotalMilliseconds <= pbarProgress.Maximum Then
                pbarProgress.Value = elapsed.TotalMilliseconds
            Else
                pbarProgress.Value = pbarProgress.Maximum
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sweeps with the range from the radio buttons; the button is enabled only between
    ''' PrechargeComplete and completion.
    ''' </summary>
    Private Sub butTakeCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTakeCurve.Click
        CurveController.TakeCurve(AmpRange)


    End Sub

    ''' <summary>
    ''' Keeps the radio buttons in step when the curve's range is changed elsewhere.
    ''' </summary>
    Private Sub m_Curve_PropertyChange(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles m_Curve.PropertyChanged
        If e.PropertyName = "AmpRange" Then AmpRange = Curve.AmpRange

    End Sub
    ''' <summary>
    ''' After completion, unticking a channel also disables its box, so it cannot be ticked again.
    ''' Unticking at any stage marks that channel's source as manual; the three handlers below
    ''' follow the same pattern.
    ''' </summary>
    Private Sub chkIrrad1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIrrad1.CheckedChanged
        If State = IV_CurveController.CurveState.CurveComplete And Not chkIrrad1.Checked Then chkIrrad1.Enabled = False
        txtIrrad1.ReadOnly = chkIrrad1.Checked
        If Not chkIrrad1.Checked Then Curve.Irrad1.InputSource = Irradiance.InputSourceEnum.MANUAL
    End Sub

    Private Sub chkIrrad2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIrrad2.CheckedChanged
        If State = IV_CurveController.CurveState.CurveComplete And Not chkIrrad2.Checked Then chkIrrad2.Enabled = False
        txtIrrad2.ReadOnly = chkIrrad2.Checked
        If Not chkIrrad2.Checked Then Curve.Irrad2.InputSource = Irradiance.InputSourceEnum.MANUAL
    End Sub

    Private Sub chkTemp1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTemp1.CheckedChanged
        If State = IV_CurveController.CurveState.CurveComplete And Not chkTemp1.Checked Then chkTemp1.Enabled = False
        txtTemp1.ReadOnly = chkTemp1.Checked
        If Not chkTemp1.Checked Then Curve.Temp1.InputSource = Temperature.InputSourceEnum.MANUAL
    End Sub
    Private Sub chkTemp2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTemp2.CheckedChanged
        If State = IV_CurveController.CurveState.CurveComplete And Not chkTemp2.Checked Then chkTemp2.Enabled = False
        txtTemp2.ReadOnly = chkTemp2.Checked
        If Not chkTemp2.Checked Then Curve.Temp2.InputSource = Temperature.InputSourceEnum.MANUAL
    End Sub

    Private Sub butReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReset.Click
        NewCurveCount = 0
    End Sub

    ''' <summary>
    ''' Hides the progress bar and shows the error. Only a Retry answer sets e.Restart; other
    ''' answers leave it as it was.
    ''' </summary>
    Private Sub m_CurveController_CurveError(ByVal send As Object, ByVal e As IV_CurveControllerErrorEventArgs) Handles m_CurveController.CurveError
        DisableProgressBar()
        Dim eh As New ExceptionHandler
        Dim res As DialogResult = eh.LogExceptionWithUserResponse(e.Exception)
        If res = DialogResult.Retry Then
            e.Restart = True
        End If
    End Sub


    ''' <summary>
    ''' Live readings are applied only while waiting for the user to take the curve, and Handled is
    ''' set only when they were applied.
    ''' </summary>
    Private Sub m_CurveController_IrradsTempsChanged(ByVal sender As Object, ByRef e As IV_CurveController.IrradsTempsChangedEventsArgs) Handles m_CurveController.IrradsTempsChanged
        If State <> IV_CurveController.CurveState.WaitToTakeCurve Then Exit Sub
        UpdateAutoReadings(e.Temperatures, e.Irradiances)
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Maps each controller state to its stage handler. Fresh needs no action, and Aborted hands
    ''' over to OnClose.
    ''' </summary>
    Private Sub m_CurveController_StateChanged(ByVal send As Object, ByVal e As IV_CurveControllerStateChangedEventArgs) Handles m_CurveController.StateChanged
        Select Case e.State
            Case IV_CurveController.CurveState.Fresh
                'DO nothing
            Case IV_CurveController.CurveState.ReadingVersion
                InitializeCurveTaking()
            Case IV_CurveController.CurveState.Precharging
                UpdateVerisonInfo(CurveController.VersionInfo)
            Case IV_CurveController.CurveState.WaitToTakeCurve
                PrechargeComplete()
            Case IV_CurveController.CurveState.TakingCurve
                TakingCurve()
            Case IV_CurveController.CurveState.CurveComplete
                TakeCurveComplete()
            Case IV_CurveController.CurveState.Aborted
                OnClose()
        End Select

    End Sub

    Private Sub radIhigh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radIhigh.CheckedChanged
        If radIhigh.Checked Then
            AmpRange = CurveTracer.AmpRange.High
        End If
    End Sub

    Private Sub radIlow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radIlow.CheckedChanged
        If radIlow.Checked Then
            AmpRange = CurveTracer.AmpRange.Low
        End If
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\takingcurves.htm")
    End Sub
End Class
