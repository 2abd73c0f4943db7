''' <summary>
''' Windows form that provides hands-free taking of IV curves. This class is interactive. Therefore, it shows
''' the details of the current status and allows monitoring and tweaking of parameters at run-time as it takes 
''' IV curves.
''' </summary>
Public Class AutoCurveSetupForm
    Inherits System.Windows.Forms.Form
    Implements IHighContrastMode

#Region " Member Data "

    Private Const MSG_AUTO_DISABLED As String = "Auto-Curves is Disabled"
    Private Const MSG_TAKING_CURVE As String = "Sweeping IV Curve"
    Private Const MSG_PRE_CHARGING As String = "Pre-Charging"
    Private Const MSG_CURVE_TIME As String = "Waiting for Sweep Time"
    Private Const MSG_DELAY As String = "Waiting for Delay to Pass"
    Private Const MSG_CRITERIA As String = "Waiting for Matching Criteria"
    Private Const MSG_MAX_COUNT As String = "Curve Count Reached"
    Private Const MSG_NOT_CONNECTED As String = "Tracer is Off or Not Connected"
    Private Const MSG_PRECHARGE_ERROR As String = "Error During Pre-Charge"
    Private Const MSG_TAKECURVE_ERROR As String = "Error Taking Curve"
    Private Const MSG_IRRAD1 As String = "Irradiance 1 Outside Range"
    Private Const MSG_IRRAD2 As String = "Irradiance 2 Outside Range"
    Private Const MSG_TEMP1 As String = "Temperature 1 Outside Range"
    Private Const MSG_TEMP2 As String = "Temperature 2 Outside Range"
    Private Const MSG_TIME As String = "Time Outside Range"
    Private Const PRECHARGE_TIME_PADDING As Integer = 3
    Private Const MAX_WAIT_TIME As Integer = 20
    Private Const MIN_DELAY_TIME As Integer = 1
    Private Const MAX_NUM_ERRORS_TO_LOG As Integer = 4

    '---- Indicator Variables
    Private Const IND_TRACER_OFFLINE As String = "TRACER OFFLINE"
    Private Const IND_TAKING_MANUAL_CURVE As String = "TAKING CURVE"
    Private Const IND_TAKING_AUTO_CURVE As String = "TAKING AUTO CURVE"
    Private IND_OFFLINE_COLOR As System.Drawing.Color = Drawing.Color.Red
    Private IND_MANUAL_COLOR As System.Drawing.Color = Drawing.Color.Blue
    Private IND_AUTO_COLOR As System.Drawing.Color = Drawing.Color.Green

    '--- Format constant
    Public Const IRRAD_FORMAT As String = "#,##0"
    Public Const TEMP_FORMAT As String = "##0.0"
    Public Const DATE_FORMAT As String = "MM/dd/yyyy"
    Public Const TIME_FORMAT As String = "HH:mm:ss"

    Private m_ProgressStartTime As DateTime
    ''' <summary>
    ''' True from the Take Curve click until the curve completes, aborts or reports an error. It
    ''' skips counting and sends errors to a message box.
    ''' </summary>
    Private m_ManualCurve As Boolean = False


    Private m_Parent As MainForm
    Private m_Temp1 As Temperature
    Private m_Temp2 As Temperature
    Private m_Irrad1 As Irradiance
    Private m_Irrad2 As Irradiance

    Private m_CurveCount As Integer = 0
    Private m_Configuration As AutoCurveConfiguration


    Private m_Curve As IVCurve
    Private Property Curve() As IVCurve
        Get
            Return m_Curve
        End Get
        Set(ByVal Value As IVCurve)
            m_Curve = Value
        End Set
    End Property


    ''' <summary>
    ''' Holds the default value until radEnabled turns on, which schedules it before CheckCriteria
    ''' reaches the time test.
    ''' </summary>
    Private m_NextTime As DateTime = New DateTime

    '**** Holds the last completed curve that was taken by the Auto-Curve system
    Private m_lastCurve As IVCurve

    '---- Contains the DataBindings of this form to the Configuration object
    Private WithEvents m_DelayBinding As Binding
    Private WithEvents m_Irrad1MaxBinding As Binding
    Private WithEvents m_Irrad1MinBinding As Binding
    Private WithEvents m_Irrad2MaxBinding As Binding
    Private WithEvents m_Irrad2MinBinding As Binding
    Private WithEvents m_Temp1MaxBinding As Binding
    Private WithEvents m_Temp1MinBinding As Binding
    Private WithEvents m_Temp2MaxBinding As Binding
    Private WithEvents m_Temp2MinBinding As Binding
    Private WithEvents m_TimeStartBinding As Binding
    Private WithEvents m_TimeStopBinding As Binding


    Private ErrForm As AutoCurveErrorForm

    '*** Events 
    Public Event StatusChanged(ByVal sender As Object, ByVal status As AutoCurveStatus)
    Public Event NewCurveComplete(ByVal sender As Object, ByVal curve As IVCurve)
    Public Event LastCurveButtonClick(ByVal sender As Object)

    '--- New classes to get rid of ordering issues
    Private WithEvents m_NewCurveController As IV_CurveController

    '---- Associate Data Doc instance
    Private m_DataDocument As IvDataDocument
    Private m_IsUpdating As Boolean = False
    Private m_IsHighContrastMode As Boolean = False
    Private m_ControlHelper As New ControlHelper

    Public Enum AutoCurveStatus
        ENABLED
        DISABLED
    End Enum

    Private Enum IndicatorStatus
        HIDDEN
        OFFLINE
        MANUAL_CURVE
        AUTO_CURVE
    End Enum

#End Region

#Region " Properties "

    ''' <summary>
    ''' This is the amount that is added to the Pre-Charge time before taking a curve
    ''' </summary>
    Private ReadOnly Property PreChargeDelay() As TimeSpan
        Get
            ' Tracer precharge time plus PRECHARGE_TIME_PADDING seconds; a 4 s precharge gives 7
            ' s.
            Return Tracer.PreChargeTime.Add(New TimeSpan(0, 0, PRECHARGE_TIME_PADDING))
        End Get
    End Property

    Private Property IsUpdating() As Boolean
        Get
            Return m_IsUpdating
        End Get
        Set(ByVal Value As Boolean)
            m_IsUpdating = Value
        End Set
    End Property

    ''' <summary>
    ''' Data Document associated with this curve tracer
    ''' </summary>
    ''' <value>The data document.</value>
    ''' <remarks>
    ''' New with Phase II
    ''' </remarks>
    Public Property DataDocument() As IvDataDocument
        Get
            Return m_DataDocument
        End Get
        Set(ByVal Value As IvDataDocument)
            m_DataDocument = Value
        End Set
    End Property
    Public ReadOnly Property LastCurve() As IVCurve
        Get
            Return m_lastCurve
        End Get
    End Property

    ''' <summary>
    ''' True if auto curve is enabled
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property AutoCurveEnabled() As Boolean
        Get
            Return radEnabled.Checked
        End Get
    End Property

    ''' <summary>
    ''' Access to curve controller in support of validation dialog
    ''' </summary>
    ''' <value>The curve controller.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property CurveController() As IV_CurveController
        Get
            Return m_NewCurveController
        End Get
    End Property

    ''' <summary>
    ''' This state of the Curve Controller. Use this to determine if a curve is currently being taken.
    ''' </summary>
    ''' <value></value>
    ''' <remarks>
    ''' 6/14/2007 EII-5044: Use CurveController.State instead of looking at Tracer.IsTakingCurve
    ''' This ensures that all events used to signal a curve is done have been completed. This is
    ''' important so the Manual Curve / Auto Curve state machine is ready before starting the next curve.
    ''' </remarks>
    Public ReadOnly Property State() As IV_CurveController.CurveState
        Get
            If Not (CurveController Is Nothing) Then
                Return CurveController.State
            End If
            Return IV_CurveController.CurveState.Unknown
        End Get
    End Property

    Public ReadOnly Property Status() As AutoCurveStatus
        Get
            If radEnabled.Checked = True Then
                Return AutoCurveStatus.ENABLED
            Else
                Return AutoCurveStatus.DISABLED
            End If
        End Get
    End Property

    Public ReadOnly Property Tracer() As CurveTracer
        Get
            Return CurveController.Tracer
        End Get
    End Property

    Public Property Configuration() As AutoCurveConfiguration
        Get
            Return m_Configuration
        End Get
        Set(ByVal Value As AutoCurveConfiguration)
            m_Configuration = Value
        End Set
    End Property

    ''' <summary>
    ''' See if we are using high contrast mode
    ''' </summary>
    ''' <value></value>
    ''' <remarks>
    ''' This is implemented through the use of the IHighContrastMode interface.
    ''' A class implements this interface to enable the sharing of code between base classes
    ''' as Visual Basic does not support multiple inheritence.
    ''' </remarks>
    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal Value As Boolean)
            ' The form appearance is redrawn only when the value actually changes.
            If (m_IsHighContrastMode <> Value) Then
                m_IsHighContrastMode = Value
                ' It has changed ... update the form appearance
                UpdateContrastMode()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Get the hidden helper class that helps with some common chores.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property
#End Region

#Region " Methods "

    ''' <summary>
    ''' Update configuration information
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateData()
        ' Only the hour, minute and second of each picker are kept; the date part is dropped.
        Dim dt As DateTime = dtpDelay.Value
        Configuration.AutoDelay = New TimeSpan(dt.Hour, dt.Minute, dt.Second)
        Configuration.AutoTimeEnabled = chkTimeEnabled.Checked
        dt = dtpStart.Value
        Configuration.AutoTimeStart = New TimeSpan(dt.Hour, dt.Minute, dt.Second)
        dt = dtpStop.Value
        Configuration.AutoTimeStop = New TimeSpan(dt.Hour, dt.Minute, dt.Second)

        Configuration.AutoCountEnabled = chkCountEnabled.Checked
        Configuration.AutoCountMax = Convert.ToInt32(nudCountMax.Value)

        Configuration.AutoIrrad1Enabled = chkIrrad1Enabled.Checked
        Configuration.AutoIrrad1Max = Convert.ToDouble(nudIrrad1Max.Value)
        Configuration.AutoIrrad1Min = Convert.ToDouble(nudIrrad1Min.Value)

        Configuration.AutoIrrad2Enabled = chkIrrad2Enabled.Checked
        Configuration.AutoIrrad2Max = Convert.ToDouble(nudIrrad2Max.Value)
        Configuration.AutoIrrad2Min = Convert.ToDouble(nudIrrad2Min.Value)

        Configuration.AutoTemp1Enabled = chkTemp1Enabled.Checked
        Configuration.AutoTemp1Max = Convert.ToDouble(nudTemp1Max.Value)
        Configuration.AutoTemp1Min = Convert.ToDouble(nudTemp1Min.Value)

        Configuration.AutoTemp2Enabled = chkTemp2Enabled.Checked
        Configuration.AutoTemp2Max = Convert.ToDouble(nudTemp2Max.Value)
        Configuration.AutoTemp2Min = Convert.ToDouble(nudTemp2Min.Value)
    End Sub

    ''' <summary>
    ''' Update the form controls from the Configuration
    ''' </summary>
    ''' <remarks>
    ''' IsUpdating is set while the controls are written so that their change handlers do not
    ''' write back into the Configuration.
    ''' </remarks>
    Private Sub UpdateFormControls()

        ' Assume that the configuration information has been updated and we need to
        ' also update the form controls to avoid infinite looping
        IsUpdating = True

        ' Start by copying most of the properties from the Configuration
        ' to the form.

        ' ---- delay
        Dim ts As TimeSpan = Configuration.AutoDelay
        ' Since the date portion is a dont care, set it to the dt object from the mindate
        dtpDelay.Value = New DateTime(dtpDelay.MinDate.Year, dtpDelay.MinDate.Month, dtpDelay.MinDate.Day, ts.Hours, ts.Minutes, ts.Seconds)

        '---- Time Range active?
        chkTimeEnabled.Checked = Configuration.AutoTimeEnabled
        '---- Starting Time
        ts = Configuration.AutoTimeStart
        ' The start and stop pickers also take dtpDelay's MinDate date. Every comparison uses
        ' TimeOfDay only, so the date just has to be valid for the picker.
        dtpStart.Value = New DateTime(dtpDelay.MinDate.Year, dtpDelay.MinDate.Month, dtpDelay.MinDate.Day, ts.Hours, ts.Minutes, ts.Seconds)
        '---- Ending Time
        ts = Configuration.AutoTimeStop
        dtpStop.Value = New DateTime(dtpDelay.MinDate.Year, dtpDelay.MinDate.Month, dtpDelay.MinDate.Day, ts.Hours, ts.Minutes, ts.Seconds)

        '---- Count active?
        chkCountEnabled.Checked = Configuration.AutoCountEnabled
        '---- Maximum number of curves to Take
        nudCountMax.Value = Configuration.AutoCountMax

        '---- Irradiance 1 Active
        chkIrrad1Enabled.Checked = Configuration.AutoIrrad1Enabled
        '---- Irrandiance 1 Max Value
        nudIrrad1Max.Value = Configuration.AutoIrrad1Max
        '---- Irradiance 1 Min Value
        nudIrrad1Min.Value = Configuration.AutoIrrad1Min

        '---- Irradiance 2 Active
        chkIrrad2Enabled.Checked = Configuration.AutoIrrad2Enabled
        '---- Irradiance 2 Max Value
        nudIrrad2Max.Value = Configuration.AutoIrrad2Max
        '---- Irradiance 2 Min Value
        nudIrrad2Min.Value = Configuration.AutoIrrad2Min

        '---- Temperature 1 Active
        chkTemp1Enabled.Checked = Configuration.AutoTemp1Enabled
        '---- Temperature 1 Max Value
        nudTemp1Max.Value = Configuration.AutoTemp1Max
        '---- Temperature 1 Min Value
        nudTemp1Min.Value = Configuration.AutoTemp1Min

        '---- Temperature 2 Active
        chkTemp2Enabled.Checked = Configuration.AutoTemp2Enabled
        '---- Temperature 2 Max Value
        nudTemp2Max.Value = Configuration.AutoTemp2Max
        '---- Temperature 2 Min Value
        nudTemp2Min.Value = Configuration.AutoTemp2Min

        ' NumericUpDown throws when a value falls outside its range (count and temperatures 0 to
        ' 1000, irradiances 0 to 2000). A throw above skips this line, leaving IsUpdating True so
        ' every change handler returns early.
        IsUpdating = False
    End Sub

    ''' <summary>
    ''' Update Toggle View button
    ''' </summary>
    ''' <remarks>
    ''' 10/18/2007 EII-2116 Provide a toggle button to change the auto-curve 
    ''' form view
    ''' </remarks>
    Private Sub UpdateToggleButton()
        If (grpTriggers.Visible = False) Then
            butToggleView.Text = "More..."
            Me.ToolTip1.SetToolTip(Me.butToggleView, "Show all auto-curve details.")
        Else
            butToggleView.Text = "Less"
            Me.ToolTip1.SetToolTip(Me.butToggleView, "Show less auto-curve details.")
        End If
    End Sub

    ''' <summary>
    ''' Checking Off fires radEnabled_CheckedChanged only if On was checked; the explicit status
    ''' covers the case where it was already off.
    ''' </summary>
    Public Sub DisableAutoCurves()
        radDisable.Checked = True
        UpdateStatus(MSG_AUTO_DISABLED)

        txtNextCurve.Text = ""
    End Sub

    Private Sub UpdateStatus(ByVal message As String)
        txtStatus.Text = message
    End Sub

    ''' <summary>
    ''' 6/14/2007 EII-5044: Wait for the Curve Controller to be in WaitToTakeCurve
    ''' state before considering we have a manual curve.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitCurve()
        ' Manual curves proceed with auto curves off; only an automatic start is cancelled.
        If (radEnabled.Checked = False And m_ManualCurve = False) Then
            ' Reset if Auto Curves were disabled
            CurveController.AbortCurve()
            Exit Sub
        End If
        If (m_ManualCurve) Then
            SetIndicator(IndicatorStatus.MANUAL_CURVE)
        Else
            SetIndicator(IndicatorStatus.AUTO_CURVE)
        End If
        butTakeCurve.Enabled = False

        ' The progress bar spans the precharge time in milliseconds; a 4 s precharge gives a
        ' maximum of 4000.
        Me.EnableProgressBar(Tracer.PreChargeTime.TotalMilliseconds)

        ' Create curve from current settings
        Curve = DataDocument.CreateNewCurve()

        ' Set filling specified in in the auto curves setup dialog
        Dim autoFillsettings As AutoFillSetup = DataDocument.GetAutoFillSettings(Configuration.AutoFillName)
        ' m_CurveCount is incremented only after completion, so the first automatic curve is
        ' filled with "0". A manual curve gets the current count without changing it.
        Curve.FillCurveWithSettings(autoFillsettings, m_CurveCount.ToString, "$")

        ' Go ahead and start pre-charging the tracer
        CurveController.StartTakingCurve()
    End Sub

    ''' <summary>
    ''' TakeCurve may block here for up to MAX_WAIT_TIME seconds while waiting for the sweep time.
    ''' </summary>
    Private Sub PrechargeComplete()
        UpdateStatus(MSG_CURVE_TIME)
        DisableProgressBar()
        TakeCurve()
    End Sub

    Private Sub TakeCurve()
        If (AutoCurveEnabled = False And m_ManualCurve = False) Then
            ' Reset if Auto Curves were disabled
            CurveController.AbortCurve()
            Exit Sub
        End If

        If Not (m_ManualCurve) Then
            ' The next bit of code is just in case the system clock is changed back in time.
            ' If so, will know if we ever time-out waiting for the curve time.
            Dim endTime As TimeSpan = Now.TimeOfDay
            Dim maxWaitTime As TimeSpan = endTime.Add(New TimeSpan(0, 0, MAX_WAIT_TIME))
            ' Only the time of day is compared, so the loop ends at the scheduled clock time or
            ' MAX_WAIT_TIME (20) seconds after entry, whichever comes first. Because criteria
            ' start PreChargeDelay early, the padding is what this loop normally waits out.
            Do Until Now.TimeOfDay.CompareTo(m_NextTime.TimeOfDay) >= 0 Or Now.TimeOfDay.CompareTo(maxWaitTime) >= 0
                UpdateTime()
                System.Windows.Forms.Application.DoEvents()
                ' DoEvents lets the user click Off during the wait, so the setting is re-read on
                ' every pass.
                If (radEnabled.Checked = False) Then
                    ' Reset if Auto Curves were disabled
                    CurveController.AbortCurve()
                    Exit Sub
                End If
            Loop
        End If

        Me.EnableProgressBar(Tracer.TakeCurveTime.TotalMilliseconds)


        ' Stamped when the sweep actually starts, not at the scheduled time or at precharge start.
        Curve.Date_Time = Now
        UpdateStatus(MSG_TAKING_CURVE)
        ' Any range other than High sweeps on Low.
        If Curve.AmpRange = CurveTracer.AmpRange.High Then
            CurveController.TakeCurve(CurveTracer.AmpRange.High)
        Else
            CurveController.TakeCurve(CurveTracer.AmpRange.Low)
        End If
    End Sub

    Private Sub TakeCurveComplete(ByRef curveData As CurveTracer.CurveDataType)
        ' Controller events can still arrive after the form is disposed.
        If IsDisposed Then
            Exit Sub
        End If

        ' When MPPT values were added to the IV_CurveController, the message flow 
        ' changed which changed the order of the curve complete. The new code will
        ' update the MPPT data members.  However, the irrad, temp and scan data were 
        ' out of order.  The new code adds the scan data to the correct place in the 
        ' curve array.  The temps and irrads are still out of order.  The last change  
        ' to Auto-curves to fix incorrectly sorted curve data. At the time of that change,
        ' the parent tracer object was being used to get the temps and irrads because
        ' Phase II development has not yet removed the parent tracer altogether. . 
        ' Although Phase II is available to prototype users, the parent tracer is still
        ' required in some parts of the code (such as loading the database).

        DataDocument.AddCurve(Curve)
        Curve.UpdateCurveData(curveData)
        Curve.Irrad1 = CurveController.CurveIrradiances(0)
        Curve.Irrad2 = CurveController.CurveIrradiances(1)
        Curve.Temp1 = curveData.Temperatures(0)
        Curve.Temp2 = curveData.Temperatures(1)
        m_lastCurve = Curve
        ' Only automatic curves count toward the limit.
        If (m_ManualCurve = False) Then
            IncrementCurveCount()
        End If

        ' The next time is rescheduled only if auto curves are still on; they may have been turned
        ' off during the sweep.
        If AutoCurveEnabled Then
            UpdateNextTime()
            UpdateStatus(MSG_DELAY)
        Else
            UpdateStatus(MSG_AUTO_DISABLED)
        End If
        butLastCurve.Enabled = True
        butTakeCurve.Enabled = True
        ' Cleared before the event is raised, so handlers see the form ready for another curve.
        m_ManualCurve = False
        SetIndicator(IndicatorStatus.HIDDEN)
        DisableProgressBar()

        ' Raised last so handlers see the count, buttons and indicator already updated.
        RaiseEvent NewCurveComplete(Me, Curve)
    End Sub

    ''' <summary>
    ''' Also reached when AbortCurve is called after the mode changes. Status text and next time are
    ''' left unchanged.
    ''' </summary>
    Private Sub TakeCurveError()
        butTakeCurve.Enabled = True
        m_ManualCurve = False
        SetIndicator(IndicatorStatus.HIDDEN)
        DisableProgressBar()
    End Sub

    Private Sub EnableProgressBar(ByVal maxValue As Integer)
        ' Start time for tmrProgress, which shows elapsed time against Maximum.
        m_ProgressStartTime = Now
        pBarProgress.Maximum = maxValue
        pBarProgress.Visible = True
        ' Value is set after Maximum so it always lies in the new range.
        pBarProgress.Value = 0
        tmrProgress.Enabled = True
    End Sub
    Private Sub DisableProgressBar()
        pBarProgress.Visible = False
        tmrProgress.Enabled = False
    End Sub

    Private Function CheckCriteria() As Boolean


        ' Don't start if the tracer is still busy
        If CurveController.IsTakingCurve Then
            ' Checked first so a sweep in progress is never restarted and its status text is not
            ' overwritten.
            Return False
        End If

        ' First if Auto Curves are disabled, exit flow chart right away
        If radEnabled.Checked = False Then
            Return False
        End If

        ' The number of curves is first (and good place to start for performance reasons because 
        ' it is a quick check). Most will not use it so it will usually fall through and we 
        ' can quickly leave the flow chart.
        If (m_CurveCount >= Configuration.AutoCountMax) And chkCountEnabled.Checked = True Then
            ' With count enabled and a maximum of 10, automatic curves stop once the count reaches
            ' 10; a maximum of 0 allows none. Manual curves are not counted.
            UpdateStatus(MSG_MAX_COUNT)
            Return False
        End If

        ' Next is the timer. Since the precharge time could be more than a 
        ' second, we figure out how far ahead we need to check so that were
        ' not in a situation where were waiting for the timer to fire for the
        ' extra precharge time after the timer fires. If we dont watch ahead
        ' there could be a delay of one extra second. For instance, with a 
        ' one second timer and a 4/1 precharge time, for a smooth curve time
        ' the curve would actually show 1, 5, 9, 13, etc because the actual 
        ' curve is later starting.
        If Now().CompareTo(m_NextTime.Subtract(PreChargeDelay)) < 0 Then
            ' Reached while Now is earlier than m_NextTime minus PreChargeDelay, so checks begin
            ' that far ahead of the slot. With the next curve at 10:00:00 and a 4 s precharge, the
            ' checks start at 09:59:53; precharge ends near 09:59:57 and TakeCurve waits out the
            ' rest.
            Return False
        End If

        ' Set before the range tests; any failing test overwrites it, and it stays shown when all
        ' tests pass and InitCurve starts.
        UpdateStatus(MSG_CRITERIA)
        'The rest of the items are mostly watching for a range to be exceeded so better
        'to have the value on hand for either test in the If statement.
        If chkIrrad1Enabled.Checked = True Then
            ' Bounds are inclusive; a reading equal to Min or Max passes. The cached m_Irrad1,
            ' m_Irrad2, m_Temp1 and m_Temp2 are read here only when their range is enabled.
            If (m_Irrad1.Value < Configuration.AutoIrrad1Min) Or (m_Irrad1.Value > Configuration.AutoIrrad1Max) Then
                UpdateStatus(MSG_IRRAD1)
                Return False
            End If
        End If

        If chkIrrad2Enabled.Checked = True Then
            If (m_Irrad2.Value < Configuration.AutoIrrad2Min) Or (m_Irrad2.Value > Configuration.AutoIrrad2Max) Then
                UpdateStatus(MSG_IRRAD2)
                Return False
            End If
        End If

        If chkTemp1Enabled.Checked = True Then
            If (m_Temp1.Value < Configuration.AutoTemp1Min) Or (m_Temp1.Value > Configuration.AutoTemp1Max) Then
                UpdateStatus(MSG_TEMP1)
                Return False
            End If
        End If

        If chkTemp2Enabled.Checked = True Then
            If (m_Temp2.Value < Configuration.AutoTemp2Min) Or (m_Temp2.Value > Configuration.AutoTemp2Max) Then
                UpdateStatus(MSG_TEMP2)
                Return False
            End If
        End If

        If chkTimeEnabled.Checked = True Then
            ' Tests the scheduled m_NextTime, not Now, and only its time of day; the picker dates
            ' are ignored. Start must not be later than stop, or no time passes both tests.
            If (m_NextTime.TimeOfDay.CompareTo(dtpStart.Value.TimeOfDay) < 0) Or (m_NextTime.TimeOfDay.CompareTo(dtpStop.Value.TimeOfDay) > 0) Then
                UpdateStatus(MSG_TIME)
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Chooses the next scheduled curve time. With a time window of start 08:00:00, delay 00:15:00
    ''' and now 09:07, it steps 08:00, 08:15 and so on, up to 09:15. With a stop of 09:10 that lands
    ''' past the window, so it moves to tomorrow at 08:00. Without a window it starts from the top
    ''' of the current hour, so now 09:07 with a 10 minute delay gives 09:10. A zero delay would
    ''' make the stepping loops never end.
    ''' </summary>
    Private Sub UpdateNextTime()
        m_NextTime = Now
        If Configuration.AutoTimeEnabled Then
            ' Just make sure we're at the start
            m_NextTime = Today
            m_NextTime = m_NextTime.Add(dtpStart.Value.TimeOfDay)
            ' Strictly greater, so at exactly the start time the next curve is the start time
            ' itself; before the start it stays at today's start.
            If Now.TimeOfDay.CompareTo(dtpStart.Value.TimeOfDay) > 0 Then
                Do Until m_NextTime.TimeOfDay.CompareTo(Now.TimeOfDay) >= 0
                    m_NextTime = m_NextTime.Add(dtpDelay.Value.TimeOfDay)
                Loop
            End If
            ' Only the time of day is compared against stop, so a window with start later than
            ' stop sends every result to tomorrow.
            If m_NextTime.TimeOfDay.CompareTo(dtpStop.Value.TimeOfDay) > 0 Then
                ' The last curve time is after end of time range, so psuedo fast-forward to tomorrow morning
                m_NextTime = Today
                m_NextTime = m_NextTime.Add(dtpStart.Value.TimeOfDay)  ' Put the time to the start.
                m_NextTime = m_NextTime.AddDays(1)  'Then move it to tomorrow
            End If
        Else
            Dim nextHour As Integer = Now.Hour
            m_NextTime = Today
            m_NextTime = m_NextTime.Add(New TimeSpan(nextHour, 0, 0))
            ' Unlike the windowed branch, this compares full date and time.
            Do Until m_NextTime.CompareTo(Now) >= 0
                m_NextTime = m_NextTime.Add(dtpDelay.Value.TimeOfDay)
            Loop
        End If

        ' Tell the user the time of the next curve
        If m_NextTime.Date > Now.Date Then
            ' Crossed into tomorrow
            txtNextCurve.Text = "Tomorrow"
        Else
            txtNextCurve.Text = Format(m_NextTime, TIME_FORMAT)
        End If

    End Sub

    Private Sub IncrementCurveCount()
        m_CurveCount = (m_CurveCount + 1)
        txtCount.Text = m_CurveCount.ToString
    End Sub

    Private Sub ResetCurveCount()
        m_CurveCount = 0
        txtCount.Text = m_CurveCount.ToString
    End Sub

    Private Sub ClearCurrentValueTextBoxes()
        txtIrrad1Current.Text = ""
        txtIrrad2Current.Text = ""
        txtTemp1Current.Text = ""
        txtTemp2Current.Text = ""
    End Sub

    Private Sub UpdateTime()
        txtTime.Text = Format(Now, TIME_FORMAT)
    End Sub

    ''' <summary>
    ''' One error form is reused so its count accumulates across errors. It is recreated after the
    ''' user closes it, because a closed modeless form is disposed.
    ''' </summary>
    Private Sub CreateErrDialog()
        If ErrForm Is Nothing Then
            ErrForm = New AutoCurveErrorForm
            ErrForm.Owner = Me
        ElseIf (ErrForm.IsDisposed) Then
            ErrForm = New AutoCurveErrorForm
            ErrForm.Owner = Me
        End If
    End Sub

    Private Sub SetIndicator(ByVal status As IndicatorStatus)
        Select Case status
            Case IndicatorStatus.AUTO_CURVE
                lblIndicator.Visible = True
                lblIndicator.Text = IND_TAKING_AUTO_CURVE
                lblIndicator.BackColor = IND_AUTO_COLOR
            Case IndicatorStatus.MANUAL_CURVE
                lblIndicator.Visible = True
                lblIndicator.Text = IND_TAKING_MANUAL_CURVE
                lblIndicator.BackColor = IND_MANUAL_COLOR
            Case IndicatorStatus.OFFLINE
                lblIndicator.Visible = True
                lblIndicator.Text = IND_TRACER_OFFLINE
                lblIndicator.BackColor = IND_OFFLINE_COLOR
            Case IndicatorStatus.HIDDEN
                lblIndicator.Visible = False
        End Select
    End Sub

    Private Sub UpdateContrastMode()
        '---- Set the font to be used for checkboxes
        If IsHighContrastMode Then
            ControlHelper.CheckBoxFont = ControlHelper.CheckBoxBoldFont10
        Else
            ControlHelper.CheckBoxFont = ControlHelper.CheckBoxFont10
        End If

        ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)
    End Sub


#End Region

#Region " Framework Form Updates "

    Private Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The parameterless constructor is private, so the form always has a controller.
    ''' EnableAutoReadIrradAndTemp starts the readings that feed IrradsTempsChanged.
    ''' </summary>
    Public Sub New(ByVal curveController As IV_CurveController)
        '-- New Curve Controller
        Me.New()
        m_NewCurveController = curveController
        ' Initialize Class
        m_NewCurveController.EnableAutoReadIrradAndTemp()

    End Sub

    Public Sub EnableAutoCurves()
        radEnabled.Checked = True
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' The form always opens with auto curves off, and the count is reset on every load. The
        ' explicit status text covers the case where Off is already checked and no radio event
        ' fires.
        DisableAutoCurves()
        ResetCurveCount()
        tmrUpdate.Enabled = True
        Me.WindowState = FormWindowState.Normal
        UpdateFormControls()
        UpdateToggleButton()
        txtTime.Text = ""
        ClearCurrentValueTextBoxes()
    End Sub

    ''' <summary>
    ''' Pending binding edits are flushed first. Declining the prompt cancels the close and leaves
    ''' auto curves running.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Flush any in process edits of the configuration object back into the configuration object
        Me.BindingContext(Configuration).EndCurrentEdit()

        If (AutoCurveEnabled = True) Then
            ' Just in case, we don't want to shut down the Auto Curves
            ' without first getting user confirmation.
            If MessageBox.Show("Warning: Auto Curve is enabled. Do you want to disable auto curves?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        tmrUpdate.Enabled = False

        ' If auto curves were on, this fires radEnabled_CheckedChanged, which aborts any curve in
        ' progress.
        DisableAutoCurves()

        If Not ErrForm Is Nothing Then
            ErrForm.Close()
        End If

        ' Written after DisableAutoCurves so the control values end up in the Configuration.
        UpdateData()

        ' Raised explicitly because the radio event does not fire when auto curves were already
        ' off.
        RaiseEvent StatusChanged(Me, Status)

        MyBase.OnClosing(e)
    End Sub

    ''' <summary>
    ''' Setting WithEvents fields to Nothing detaches their Handles subscriptions, so controller and
    ''' timer events stop reaching this form. After this, State returns Unknown.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        ' Release the curve controller and timers
        m_NewCurveController = Nothing
        tmrProgress = Nothing
        tmrUpdate = Nothing

        MyBase.OnClosed(e)
    End Sub

#End Region


#Region " Control Updates "

    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick

        ' TakeCurve's wait loop pumps messages with DoEvents, so a tick can arrive while an
        ' earlier tick is still running. This flag makes such a tick only refresh the clock.
        Static inProcess As Boolean = False

        If (Me.IsDisposed) Then
            Exit Sub
        End If

        ' Refreshed before the re-entry guard so the clock keeps moving while another tick is
        ' busy.
        UpdateTime()

        If (inProcess) Then
            Exit Sub
        End If

        inProcess = True
        Try
            If (CheckCriteria()) Then
                ' Start next curve
                InitCurve()
            End If
        Finally
            ' Cleared in Finally so a throw from CheckCriteria or InitCurve does not block all
            ' later ticks.
            inProcess = False
        End Try
    End Sub

    Private Sub tmrProgress_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrProgress.Tick
        ' Update the progress bar, but only if actively precharging or taking curve.
        If (State = IV_CurveController.CurveState.Precharging Or _
            State = IV_CurveController.CurveState.TakingCurve) Then
            Dim elapsedTime As TimeSpan = Now.Subtract(m_ProgressStartTime)
            ' Clamped so a phase running long cannot exceed Maximum; with a maximum of 4000, 4300
            ' ms elapsed shows 4000.
            If (elapsedTime.TotalMilliseconds <= pBarProgress.Maximum) Then
                pBarProgress.Value = elapsedTime.TotalMilliseconds
            Else
                pBarProgress.Value = pBarProgress.Maximum
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires on both on and off, since the radio pair toggles together. AbortCurve runs either way,
    ''' including on a manual curve in progress.
    ''' </summary>
    Private Sub radEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEnabled.CheckedChanged
        If radEnabled.Checked Then
            UpdateNextTime()
            UpdateStatus(MSG_DELAY)
        Else
            UpdateStatus(MSG_AUTO_DISABLED)
            txtNextCurve.Text = ""
        End If

        'Try to abort any curve cycle when setting has changed
        CurveController.AbortCurve()

        ' New Raise status changed event
        RaiseEvent StatusChanged(Me, Status)
    End Sub


#End Region

#Region " Form Control Handlers "


    Private Sub butTakeCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTakeCurve.Click

        ' Be sure we're not busy taking a curve first
        If (CurveController.IsTakingCurve) Then
            ' Taking a curve is still in process, don't accept another request
            MessageBox.Show("Auto curves is busy taking a curve", "Auto Curves Busy", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Set before InitCurve so its auto-disabled guard lets the manual curve through.
        m_ManualCurve = True
        InitCurve()
    End Sub

    Private Sub butLastCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLastCurve.Click
        RaiseEvent LastCurveButtonClick(Me)
    End Sub

    '-----------------------------------------------------------------------------
    '   Purpose: Settings button click event handler.  Opens up the auto fill setup
    '            form, populated with the current settings.
    '    Inputs:    1. sender  -  Event sender
    '   Outputs: none
    '-----------------------------------------------------------------------------
    Private Sub butSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSettings.Click
        Dim autoFill As New AutoFillSettingsForm(DataDocument)
        autoFill.CurrentAutoSetup = DataDocument.AutoFillSetups.FindByName(Me.Configuration.AutoFillName)

        ' Add for EII-1443
        autoFill.AmpHighScaleText = CurveController.Tracer.AmpHighText
        autoFill.AmpLowScaleText = CurveController.Tracer.AmpLowText
        autoFill.IsHighContrastMode = IsHighContrastMode
        autoFill.ShowDialog()

        ' Closing the settings dialog with nothing selected stores "None".
        If Not autoFill.CurrentAutoSetup Is Nothing Then
            Me.Configuration.AutoFillName = autoFill.CurrentAutoSetup.AutoFillName
        Else
            Me.Configuration.AutoFillName = "None"
        End If
    End Sub

    Private Sub butResetCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butResetCount.Click
        ResetCurveCount()
    End Sub

    Private Sub chkTimeEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTimeEnabled.CheckedChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update

        Configuration.AutoTimeEnabled = chkTimeEnabled.Checked

        ' Only the time-related controls reschedule the next curve; count, irradiance and
        ' temperature changes take effect at the next criteria check.
        UpdateNextTime()
    End Sub


    Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Dim dt As DateTime = dtpStart.Value
        Configuration.AutoTimeStart = New TimeSpan(dt.Hour, dt.Minute, dt.Second)

        UpdateNextTime()
    End Sub

    Private Sub dtpStop_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStop.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Dim dt As DateTime = dtpStop.Value
        Configuration.AutoTimeStop = New TimeSpan(dt.Hour, dt.Minute, dt.Second)

        UpdateNextTime()
    End Sub

    Private Sub chkCountEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCountEnabled.CheckedChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoCountEnabled = chkCountEnabled.Checked
    End Sub

    Private Sub nudCountMax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCountMax.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoCountMax = Convert.ToInt32(nudCountMax.Value)
    End Sub


    Private Sub chkIrrad1Enabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIrrad1Enabled.CheckedChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoIrrad1Enabled = chkIrrad1Enabled.Checked
    End Sub

    Private Sub nudIrrad1Max_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudIrrad1Max.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoIrrad1Max = Convert.ToDouble(nudIrrad1Max.Value)
    End Sub

    Private Sub nudIrrad1Min_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudIrrad1Min.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoIrrad1Min = Convert.ToDouble(nudIrrad1Min.Value)
    End Sub

    Private Sub chkIrrad2Enabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIrrad2Enabled.CheckedChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoIrrad2Enabled = chkIrrad2Enabled.Checked
    End Sub

    Private Sub nudIrrad2Max_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudIrrad2Max.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoIrrad2Max = Convert.ToDouble(nudIrrad2Max.Value)
    End Sub

    Private Sub nudIrrad2Min_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudIrrad2Min.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoIrrad2Min = Convert.ToDouble(nudIrrad2Min.Value)
    End Sub

    Private Sub chkTemp1Enabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTemp1Enabled.CheckedChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoTemp1Enabled = chkTemp1Enabled.Checked
    End Sub

    Private Sub nudTemp1Max_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTemp1Max.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoTemp1Max = Convert.ToDouble(nudTemp1Max.Value)
    End Sub

    Private Sub nudTemp1Min_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTemp1Min.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoTemp1Min = Convert.ToDouble(nudTemp1Min.Value)
    End Sub

    Private Sub chkTemp2Enabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTemp2Enabled.CheckedChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoTemp2Enabled = chkTemp2Enabled.Checked
    End Sub

    Private Sub nudTemp2Max_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTemp2Max.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoTemp2Max = Convert.ToDouble(nudTemp2Max.Value)
    End Sub

    Private Sub nudTemp2Min_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTemp2Min.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update
        Configuration.AutoTemp2Min = Convert.ToDouble(nudTemp2Min.Value)
    End Sub

    Private Sub dtpDelay_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDelay.ValueChanged
        If IsUpdating Then Return

        ' NOTE: Do not use propagate back directly with the association 
        ' with the binding system.
        ' ie: Don't do this: Configuration.AutoTimeStart = dtpStart.Value.TimeOfDay

        ' Instead, turn it off temporarily and do the update

        '---- Make sure we aren't shooting for zero, which is BAD!
        Dim ts As TimeSpan
        Dim dt As DateTime = dtpDelay.Value
        ts = New TimeSpan(dt.Hour, dt.Minute, dt.Second)
        ' Keeps the delay at least MIN_DELAY_TIME seconds, so 00:00:00 becomes 00:00:01. Setting
        ' dtpDelay.Value below re-enters this handler once with 1 s, which then passes.
        If (ts.TotalSeconds < MIN_DELAY_TIME) Then
            ts = New TimeSpan(0, 0, MIN_DELAY_TIME)
            dtpDelay.Value = New DateTime(dtpDelay.Value.Year, dtpDelay.Value.Month, dtpDelay.Value.Day, 0, 0, MIN_DELAY_TIME)
        End If
        Configuration.AutoDelay = ts

        UpdateNextTime()
    End Sub

    Private Sub m_NewCurveController_AutoUpdateIrradTempsComplete(ByVal sender As Object, ByRef e As IV_CurveController.IrradsTempsChangedEventsArgs) Handles m_NewCurveController.IrradsTempsChanged
        If (Me.IsDisposed) Then
            Exit Sub
        End If
        Try
            If (e.Ex Is Nothing) Then
                ' These cached readings feed CheckCriteria and change only on a successful read;
                ' after an error they keep the last good values while the text boxes are cleared.
                m_Irrad1 = e.Irradiances(0)
                m_Irrad2 = e.Irradiances(1)
                m_Temp1 = e.Temperatures(0)
                m_Temp2 = e.Temperatures(1)

                txtIrrad1Current.Text = m_Irrad1.ToString
                txtIrrad2Current.Text = m_Irrad2.ToString
                txtTemp1Current.Text = m_Temp1.ToString
                txtTemp2Current.Text = m_Temp2.ToString
                ' Checking the textbox value gives a small performance advantage that us 
                ' not even coming into play (30uS vs 100uS for textbox vs status check)
                If lblIndicator.Text = IND_TRACER_OFFLINE Then

                    ' This fixes defect EII-1976 (replace MSG_NOT_CONNECTED
                    ' with a solid red label band to indicate tracer offline)
                    SetIndicator(IndicatorStatus.HIDDEN)
                End If
            ElseIf (e.Ex.GetType() Is GetType(CurveTracer.TracerCOM_Exception)) Then
                If (AutoCurveEnabled = True) Then
                    Win32.PlaySoundA("alarm.wav", System.IntPtr.Zero, 131089)
                End If
                ClearCurrentValueTextBoxes()

                ' This fixes defect EII-1976 (replace MSG_NOT_CONNECTED
                ' with a solid red label band to indicate tracer offline)
                SetIndicator(IndicatorStatus.OFFLINE)
            End If
            e.Handled = True

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Drives the curve sequence. WaitToTakeCurve runs PrechargeComplete, and through it
    ''' TakeCurve's wait loop, inside this handler. CurveComplete stores the data and Aborted resets
    ''' the buttons and indicator.
    ''' </summary>
    Private Sub m_NewCurveController_StateChanged(ByVal send As Object, ByVal e As IV_CurveControllerStateChangedEventArgs) Handles m_NewCurveController.StateChanged
        Dim newState As IV_CurveController.CurveState = e.State
        Select Case newState
            Case IV_CurveController.CurveState.Fresh
            Case IV_CurveController.CurveState.Precharging
                UpdateStatus(MSG_PRE_CHARGING)
            Case IV_CurveController.CurveState.WaitToTakeCurve
                PrechargeComplete()
            Case IV_CurveController.CurveState.TakingCurve
            Case IV_CurveController.CurveState.CurveComplete
                TakeCurveComplete(CurveController.CurveData)
            Case IV_CurveController.CurveState.Aborted
                TakeCurveError()
        End Select
    End Sub

    ''' <summary>
    ''' A manual curve error is shown in a message box. An automatic error goes to the shared error
    ''' form and is logged, and the next curve is rescheduled instead of restarted. With auto curves
    ''' off and no manual curve, nothing is done.
    ''' </summary>
    Private Sub m_NewCurveController_CurveError(ByVal send As Object, ByVal e As IV_CurveControllerErrorEventArgs) Handles m_NewCurveController.CurveError
        Dim s As String
        If (m_ManualCurve) Then
            s = "The following error occured:" + vbCr + vbCr
            s = s + e.Exception.Message
            MessageBox.Show(s, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SetIndicator(IndicatorStatus.HIDDEN)
            DisableProgressBar()
        ElseIf (radEnabled.Checked = True) Then
            CreateErrDialog()
            ErrForm.IncrementErrorCount()
            ' The first MAX_NUM_ERRORS_TO_LOG (4) errors counted by the error form are logged with
            ' True; later ones with False.
            If ErrForm.ErrorCount <= MAX_NUM_ERRORS_TO_LOG Then
                s = ExceptionHandler.LogException(e.Exception, True)
            Else
                s = ExceptionHandler.LogException(e.Exception, False)
            End If
            ErrForm.lblMessage.Text = s
            ErrForm.Show()

            ' The failed curve is not retried; the next attempt waits for the newly computed time.
            e.Restart = False
            UpdateNextTime()
            UpdateStatus(MSG_DELAY)
            SetIndicator(IndicatorStatus.HIDDEN)
            DisableProgressBar()
        End If
    End Sub

#End Region

    Private Sub butToggleView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butToggleView.Click
        If (grpTriggers.Visible = True) Then
            grpTriggers.Visible = False
        Else
            grpTriggers.Visible = True
        End If
        UpdateToggleButton()
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\autocurves.htm")
    End Sub
End Class
