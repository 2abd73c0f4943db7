''' <summary>
''' Auto curves, opened from the Curve menu as MainForm joins WorkSheetForm and
''' AutoCurveSetupForm, with the stand-in tracer reading a panel file.
''' </summary>
Public Class AutoCurveTests
    Implements IDisposable
#Region " Helpers "
    Private m_Main As MainForm

    ''' <summary>
    ''' Plugs in a tracer reading the given panel lines ("key=value|..."; Nothing for no tracer).
    ''' </summary>
    Private Shared Sub PlugTracer(ByVal panel As String)
        Dim file As String = Nothing
        If panel IsNot Nothing Then
            file = WriteSample("isc=8.2" & vbLf & "voc=37.5" & vbLf & "temp1=40" & vbLf & "temp2=40" & vbLf &
                               "irrad1=1" & vbLf & "irrad2=1" & vbLf & panel.Replace("|", vbLf), ".txt")
        End If
        PlugIn(file)
    End Sub

    ''' <summary>
    ''' Starts the program with a new worksheet, gives both irradiance inputs a sensor of 1000 W/m²
    ''' a volt, opens Curve > Activate Auto Curves and waits for the first readings.
    ''' </summary>
    Private Function OpenAutoCurves(ByVal panel As String) As WorkSheetForm
        NewAppDataFolder()
        PlugTracer(panel)
        m_Main = StartWithNewWorksheet()
        For Each input As PyranometerInput In m_Main.CurveController.Pyranometers.PyranometerInputs
            input.Pyranometer = New Pyranometer With {.Vo = 1, .Eo = 1000, .TemperatureSource = PyranometerInput.TEMP_SOURCE.NONE}
        Next
        Dim menu As ToolStripMenuItem = CType(m_Main.MainMenuStrip.Items("CurveToolStripMenuItem"), ToolStripMenuItem)
        menu.ShowDropDown()
        menu.DropDownItems("ActivateAutoCurvesToolStripMenuItem").PerformClick()
        menu.HideDropDown()
        If panel IsNot Nothing Then WaitFor(Function() Text("txtTemp1Current") <> "", 5)
        Return m_Main.ActiveWorksheet
    End Function

    Private Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(m_Main.ActiveWorksheet.AutoForm.Controls.Find(name, True)(0), T)
    End Function

    Private Function Text(ByVal name As String) As String
        Return Find(Of Control)(name).Text
    End Function

    ''' <summary>
    ''' Sets the setup form's controls: "name" checks a check box, "name=value" sets a number.
    ''' </summary>
    Private Sub SetControls(ByVal settings As String)
        For Each setting As String In settings.Split(","c)
            Dim pair() As String = setting.Split("="c)
            If pair.Length = 1 Then
                Find(Of CheckBox)(pair(0)).Checked = True
            Else
                Find(Of NumericUpDown)(pair(0)).Value = CDec(pair(1))
            End If
        Next
    End Sub

    Private Function AutoLabel() As String
        Return CType(m_Main.Controls.Find("strpButtons", True)(0), ToolStrip).Items("tsbAutoLabel").Text
    End Function

    ''' <summary>
    ''' Closes the program after each test, passed or failed, so no auto curves keep running.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If m_Main Is Nothing Then Return
        m_Main.ActiveWorksheet.DisableAutoCurves()
        m_Main.ActiveWorksheet.CloseAutoCurves()
        Quit(m_Main)
    End Sub
#End Region

    <Fact>
    Public Sub AutoCurvesTakeCurvesUntilTheCountAndTheLabelFollowsOnOff()
        Dim ws As WorkSheetForm = OpenAutoCurves("temp1=41.5")
        SetControls("chkCountEnabled,nudCountMax=2")
        Assert.Equal("AUTO OFF", AutoLabel())
        ws.EnableAutoCurves()
        Assert.Equal("AUTO ON", AutoLabel())
        Assert.True(WaitFor(Function() ws.DataDocument.Curves.Count = 2, 10))
        Assert.True(WaitFor(Function() Text("txtStatus") = "Curve Count Reached", 3))
        WaitFor(Function() False, 1.5)
        Assert.Equal(2, ws.DataDocument.Curves.Count)
        Assert.Same(ws.DataDocument.Curves(1), ws.AutoForm.LastCurve)
        Assert.Equal(41.5, ws.AutoForm.LastCurve.Temp1.Value, 3)
        Assert.Equal("2", Text("txtCount"))
        ws.DisableAutoCurves()
        Assert.Equal("AUTO OFF", AutoLabel())
        Assert.Equal("Auto-Curves is Disabled", Text("txtStatus"))
    End Sub

    ''' <summary>
    ''' Irradiances are in volts (1 V = 1000 W/m²). Each limit set here decides the other way from
    ''' its default (900 to 1100 W/m², 30 to 50 C); the curve taken reads each limit on its own
    ''' channel, with its bound equal to the reading. An empty status means a curve is taken.
    ''' </summary>
    <Theory>
    <InlineData("irrad1=1", "chkIrrad1Enabled,nudIrrad1Max=950", "Irradiance 1 Outside Range")>
    <InlineData("irrad2=1", "chkIrrad2Enabled,nudIrrad2Min=1050", "Irradiance 2 Outside Range")>
    <InlineData("temp1=40", "chkTemp1Enabled,nudTemp1Min=45", "Temperature 1 Outside Range")>
    <InlineData("temp2=40", "chkTemp2Enabled,nudTemp2Max=35", "Temperature 2 Outside Range")>
    <InlineData("irrad1=0.85|irrad2=1.2|temp1=80|temp2=20", "chkIrrad1Enabled,nudIrrad1Min=850,chkIrrad2Enabled,nudIrrad2Max=1200,chkTemp1Enabled,nudTemp1Max=90,chkTemp2Enabled,nudTemp2Min=10", "")>
    Public Sub CurveIsTakenOnlyWithReadingsInsideTheEnabledLimits(ByVal panel As String, ByVal settings As String, ByVal status As String)
        Dim ws As WorkSheetForm = OpenAutoCurves(panel)
        SetControls(settings)
        ws.EnableAutoCurves()
        If status = "" Then
            Assert.True(WaitFor(Function() ws.DataDocument.Curves.Count = 1, 5))
        Else
            WaitFor(Function() False, 2.5)
            Assert.Equal(status, Text("txtStatus"))
            Assert.Empty(ws.DataDocument.Curves)
        End If
    End Sub

    <Fact>
    Public Sub TimeWindowHoldsCurvesTillItIsOpen()
        Dim ws As WorkSheetForm = OpenAutoCurves("")
        SetControls("chkTimeEnabled")
        ws.EnableAutoCurves()
        ' The window 00:00:00 to 00:00:00 has passed for today.
        Assert.Equal("Tomorrow", Text("txtNextCurve"))
        WaitFor(Function() False, 2.5)
        Assert.Empty(ws.DataDocument.Curves)
        Dim stopPicker As DateTimePicker = Find(Of DateTimePicker)("dtpStop")
        stopPicker.Value = stopPicker.Value.Date.Add(New TimeSpan(23, 59, 59))
        Assert.NotEqual("Tomorrow", Text("txtNextCurve"))
        Assert.True(WaitFor(Function() ws.DataDocument.Curves.Count = 1, 5))
    End Sub

    <Fact>
    Public Sub CurveErrorsAreCountedAndCurvesResumeWhenTheTracerIsBack()
        Dim ws As WorkSheetForm = OpenAutoCurves(Nothing)
        ws.EnableAutoCurves()
        Dim errors As Func(Of AutoCurveErrorForm) = Function()
                                                         For Each f As Form In Application.OpenForms
                                                             If TypeOf f Is AutoCurveErrorForm AndAlso f.Visible Then Return CType(f, AutoCurveErrorForm)
                                                         Next
                                                         Return Nothing
                                                     End Function
        Assert.True(WaitFor(Function() errors() IsNot Nothing AndAlso errors().ErrorCount >= 2, 6))
        Assert.Empty(ws.DataDocument.Curves)
        Assert.True(Find(Of Button)("butTakeCurve").Enabled)
        PlugTracer("")
        Assert.True(WaitFor(Function() ws.DataDocument.Curves.Count = 1, 5))
        Assert.True(ws.AutoForm.AutoCurveEnabled)
    End Sub
End Class
