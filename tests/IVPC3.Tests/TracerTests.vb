''' <summary>
''' The tracer, window layout, high contrast and the amp range toggle, as MainForm
''' joins it (IV_CurveController, TracerCommandProcessor, CurveTracer, CommPort, FTDI_Port) with the
''' stand-in tracer of stubs/FTD2XX.vb, its error paths, and the exit prompt.
''' </summary>
Public Class TracerTests
#Region " Helpers "
    ''' <summary>
    ''' Starts the program with the tracer given (Nothing: none) and, with one, waits for the version
    ''' that OnLoad asks it for.
    ''' </summary>
    Private Shared Function StartWithTracer(ByVal panelFile As String) As MainForm
        NewAppDataFolder()
        PlugIn(panelFile)
        Dim frm As MainForm = StartWithNewWorksheet()
        ' Without this wait a test could talk to the tracer before the start-up version exchange
        ' has finished.
        If panelFile IsNot Nothing Then Assert.True(WaitFor(Function() frm.Tracer.FirmwareVersion >= 600), "version read at start")
        Return frm
    End Function


    Private Shared Function BoxText(ByVal box As Form) As String
        ' Message boxes keep their text in the private instance field msgbox_text, read here by
        ' reflection; if that field is absent GetField returns Nothing and the call throws
        ' NullReferenceException.
        Return CStr(box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    Private Shared Function NewCurveControl(ByVal ws As WorkSheetForm) As NewCurveViewControl
        ' The cast holds only while the selected tab is a NewCurveTab; any other tab makes CType
        ' throw InvalidCastException.
        Return CType(Find(Of TabControl)(ws, "tabSheet").SelectedTab, NewCurveTab).NewCurveControl
    End Function
#End Region

    ''' <summary>
    ''' New Curve waits for Take Curve and sweeps the range the radio buttons show (Toggle Amp Range
    ''' swaps them; 14.5 A clips at the low range's 10 A); Quick Curve sweeps without the click.
    ''' </summary>
    <Theory>
    <InlineData("panel-example.txt", False, False, 8.2, 37.5, 206.97, "8.200")>
    <InlineData("panel-string.txt", True, False, 10.0, 412.0, 3318.19, "10.000")>
    <InlineData("panel-example.txt", False, True, 8.2, 37.5, 206.97, "8.200")>
    Public Sub NewCurveSweepsTheChosenRangeIntoTheDataList(ByVal panelFile As String, ByVal toggleLow As Boolean, ByVal quick As Boolean,
                                                         ByVal isc As Double, ByVal voc As Double, ByVal power As Double, ByVal iscText As String)
        ' Try/Finally makes Quit run even when an assertion fails, so a failed case does not leave
        ' the form open for the next test.
        Dim frm As MainForm = StartWithTracer(panelFile)
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            ' With quick True the Quick Curve path sweeps at once, so the Take Curve steps below
            ' are skipped.
            frm.TakeNewCurve(quick)
            Dim ctl As NewCurveViewControl = NewCurveControl(ws)
            If Not quick Then
                Dim take As Button = Find(Of Button)(ctl, "butTakeCurve")
                ' Until Take Curve is enabled nothing has been swept, which the empty curve list
                ' confirms.
                Assert.True(WaitFor(Function() take.Enabled))
                Assert.Empty(ws.DataDocument.Curves)
                If toggleLow Then
                    ' The toggle moves the check from high to low; panel-string.txt's 14.5 A then
                    ' clips at the low range, which is why that case expects Isc 10.0 and txtIsc
                    ' 10.000.
                    Assert.True(ClickMenu(frm, "ToggleAmpRangeToolStripMenuItem"))
                    Assert.True(Find(Of RadioButton)(ctl, "radIlow").Checked)
                    Assert.False(Find(Of RadioButton)(ctl, "radIhigh").Checked)
                End If
                take.PerformClick()
            End If
            ' The sweep completes in the background, so the test waits until exactly one curve is
            ' in the document before reading it.
            Assert.True(WaitFor(Function() ws.DataDocument.Curves.Count = 1))
            Dim crv As IVCurve = ws.DataDocument.Curves(0)
            ' Isc must be within 0.005, Voc and peak power within 0.05; for example a peak power
            ' of 206.97 passes anywhere from 206.92 to 207.02.
            Assert.Equal(isc, crv.Isc, 0.005)
            Assert.Equal(voc, crv.Voc, 0.05)
            Assert.Equal(power, crv.PeakPower, 0.05)
            Assert.Equal(iscText, Find(Of TextBox)(ctl, "txtIsc").Text)
            ' The curve records the range it was swept in: Low only after the toggle, High
            ' otherwise, the Quick Curve case included.
            Assert.Equal(If(toggleLow, CurveTracer.AmpRange.Low, CurveTracer.AmpRange.High), crv.AmpRange)
        Finally
            Quit(frm)
        End Try
    End Sub

    <Fact>
    Public Sub PyranometerSetupShowsLiveReadingsOfTheChosenPyranometer()
        Dim frm As MainForm = StartWithTracer("panel-example.txt")
        Try
            Dim dlg As Func(Of Form) = Function() OpenForm(GetType(PyranometerSetupForm))
            Dim irrad As String = Nothing
            ' The steps return False while their form or value is not there yet; the failure
            ' message carries the last irradiance read, so it shows what the box held instead of
            ' 950.
            Assert.True(WithSteps(Sub() ClickMenu(frm, "PyranometersToolStripMenuItem"),
                                  Function() Click(dlg(), "butNew"),
                                  Function()
                                      Dim cmb As ComboBox = Find(Of ComboBox)(dlg(), "cmbIrrad1")
                                      ' The list is dropped down around the selection, as when a
                                      ' user picks an entry.
                                      cmb.DroppedDown = True
                                      cmb.SelectedIndex = 1
                                      cmb.DroppedDown = False
                                      Return True
                                  End Function,
                                  Function()
                                      irrad = Find(Of TextBox)(dlg(), "txtIrrad1").Text
                                      Return irrad = "950"
                                  End Function,
                                  Function() Click(dlg(), "butClose")), "reading " & irrad)
            ' Assert.Same requires the first input to hold the very object in the pyranometer
            ' list, not an equal copy.
            Assert.Same(frm.Pyranometers.Pyranometers(0), frm.Pyranometers.PyranometerInputs(0).Pyranometer)
        Finally
            Quit(frm)
        End Try
    End Sub

    <Theory>
    <InlineData("panel-example.txt", "Tracer found on USB port.")>
    <InlineData(Nothing, "Tracer NOT connected to USB port.")>
    Public Sub CommunicationPortTestReportsTheTracer(ByVal panelFile As String, ByVal message As String)
        ' With Nothing no tracer is plugged in, so the port test must report it as not connected.
        Dim frm As MainForm = StartWithTracer(panelFile)
        Try
            Dim dlg As Func(Of Form) = Function() OpenForm(GetType(ComPortSelectionForm))
            Dim shown As String = Nothing
            Assert.True(WithSteps(Sub() ClickMenu(frm, "CommunicationPortToolStripMenuItem"),
                                  Function() Click(dlg(), "butTest"),
                                  Function()
                                      ' The box is read and closed here, so that butCancel can
                                      ' then close the port dialog.
                                      Dim box As Form = OpenForm(Nothing)
                                      If box Is Nothing Then Return False
                                      shown = BoxText(box)
                                      box.Close()
                                      Return True
                                  End Function,
                                  Function() Click(dlg(), "butCancel")))
            Assert.Equal(message, shown)
        Finally
            Quit(frm)
        End Try
    End Sub

    ''' <summary>
    ''' About IV Tracer reads G,C as tagged lines from firmware 6.03 and as 11 fixed lines before it.
    ''' </summary>
    <Theory>
    <InlineData("panel-example.txt", "6.03", "12.60 V")>
    <InlineData("panel-string.txt", "6.00", "11.90 V")>
    Public Sub AboutIvTracerShowsTheTracersConfigurationAndBattery(ByVal panelFile As String, ByVal firmware As String, ByVal battery As String)
        Dim frm As MainForm = StartWithTracer(panelFile)
        Try
            Dim about As AboutTracerForm = Nothing
            Dim values As String = Nothing
            Assert.True(WithSteps(Sub() ClickMenu(frm, "AboutIVTRacerToolStripMenuItem"),
                                  Function()
                                      about = CType(OpenForm(GetType(AboutTracerForm)), AboutTracerForm)
                                      If about Is Nothing Then Return False
                                      ' All eight fields are joined with | so one comparison
                                      ' covers them and a failure shows every value at once.
                                      values = String.Join("|", about.ModelNumber, about.SerialNumber, about.FirmwareVersion, about.BatteryVoltage,
                                                           about.VoltHighRange, about.VoltLowRange, about.AmpHighRange, about.AmpLowRange)
                                      Return Click(about, "Button1")
                                  End Function))
            Assert.Equal(String.Join("|", "DS100C", "STANDIN", firmware, battery, "600 V", "150 V", "100 A", "10 A"), values)
        Finally
            Quit(frm)
        End Try
    End Sub

    <Theory>
    <InlineData("TileHorizintallyToolStripMenuItem", False)>
    <InlineData("TileVerticallyToolStripMenuItem", False)>
    <InlineData("CascadeToolStripMenuItem", True)>
    Public Sub WindowMenuLaysOutTheWorksheets(ByVal item As String, ByVal overlap As Boolean)
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        Try
            ' A second worksheet is opened because the layout checks compare the bounds of two
            ' windows.
            ClickMenu(frm, "NewToolStripMenuItem")
            Assert.True(ClickMenu(frm, item))
            Dim a As Drawing.Rectangle = frm.Worksheets(0).Bounds
            Dim b As Drawing.Rectangle = frm.Worksheets(1).Bounds
            Assert.NotEqual(a.Location, b.Location)
            ' Both tilings place the windows apart with no overlap, while the cascade offsets them
            ' so they still intersect; every case needs distinct locations.
            Assert.Equal(overlap, a.IntersectsWith(b))
        Finally
            Quit(frm)
        End Try
    End Sub

    <Fact>
    Public Sub HighContrastModeReachesTheConfigurationAndEveryWorksheet()
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        Try
            ' The toggle must reach both the configuration and the open sheet, and a sheet created
            ' afterwards must start in high contrast too.
            Assert.True(ClickMenu(frm, "HighContrastModeToolStripMenuItem"))
            Assert.True(frm.Configuration.IsHighContrastMode)
            Assert.True(frm.Worksheets(0).IsHighContrastMode)
            ClickMenu(frm, "NewToolStripMenuItem")
            Assert.True(frm.Worksheets(1).IsHighContrastMode)
        Finally
            Quit(frm)
        End Try
    End Sub

    ''' <summary>
    ''' With no tracer New Curve reports the error and, after OK, leaves no tab and no curve behind.
    ''' </summary>
    <Fact>
    Public Sub NewCurveWithoutATracerReportsAndLeavesNoCurve()
        Dim frm As MainForm = StartWithTracer(Nothing)
        Try
            Dim ws As WorkSheetForm = frm.ActiveWorksheet
            Using boxes As New MessageBoxCloser
                ' With no tracer the New Curve attempt raises one message box, which
                ' MessageBoxCloser records by caption.
                frm.TakeNewCurve(False)
                ' Both conditions are awaited together: exactly one box shown and the new-curve
                ' tab gone.
                Assert.True(WaitFor(Function() boxes.Captions.Count = 1 AndAlso Not ws.IsNewCurveActive))
            End Using
            Assert.Empty(ws.DataDocument.Curves)
            ' A CurveTracer made directly, outside MainForm, fails its port check with
            ' TracerCOM_Exception when nothing is plugged in.
            Assert.Throws(Of CurveTracer.TracerCOM_Exception)(Function() New CurveTracer().CheckPortConnection())
        Finally
            Quit(frm)
        End Try
    End Sub

    ''' <summary>
    ''' An error reply raises its code and the next command still works; a reply that never comes
    ''' fails the read after the read timeout.
    ''' </summary>
    <Fact>
    Public Sub TracerErrorReplyAndTimeoutRaiseAndLeaveItUsable()
        PlugIn("panel-example.txt")
        Dim tracer As New CurveTracer
        Try
            ' As at the program's start, the version command comes first: the stand-in device may
            ' already be open from a start before, and only the version line enables analog reads.
            tracer.SendVersionCommand()
            Dim ex As CurveTracer.TracerHardwareException = Assert.Throws(Of CurveTracer.TracerHardwareException)(Function() tracer.ReadAnalog(5, 1))
            Assert.Equal(CurveTracer.TracerHardwareException.TracerReturnCodes.INVALID_CHANNEL, ex.HardwareError)
            Assert.Equal(12.6, tracer.ReadBatteryVoltage(), 0.001)

            ' The 300 ms timeout and cleared buffer mean U gets no reply, so ReadBytes fails with
            ' Read Error 4; the elapsed time must be 250 to 2000 ms, showing the read neither
            ' returned at once nor hung.
            tracer.CommPort.ReadTimeOut = 300
            tracer.CommPort.ClearInputBuffer()
            tracer.CommPort.Write("U")
            Dim started As Date = Now
            Assert.Equal("USB port Read Error 4", Assert.Throws(Of ApplicationException)(Function() tracer.CommPort.ReadBytes(1)).Message)
            Assert.InRange((Now - started).TotalMilliseconds, 250, 2000)
        Finally
            tracer.Dispose()
            PlugIn(Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' File > Exit with an unsaved worksheet: Cancel keeps the program, its tracer and the old
    ''' settings; No exits and saves the settings.
    ''' </summary>
    <Theory>
    <InlineData(DialogResult.Cancel, False)>
    <InlineData(DialogResult.No, True)>
    Public Sub ExitWithAnUnsavedWorksheetAsksFirst(ByVal answer As DialogResult, ByVal exits As Boolean)
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        Try
            Dim asked As String = Nothing
            ' The save question is answered by setting its DialogResult, which closes the modal
            ' box with that answer.
            WithSteps(Sub() ClickMenu(frm, "ExitToolStripMenuItem"),
                      Function()
                          Dim box As Form = OpenForm(Nothing)
                          If box Is Nothing Then Return False
                          asked = BoxText(box)
                          box.DialogResult = answer
                          Return True
                      End Function)
            Assert.Equal("Do you want to save changes to ""Untitled 0""?", asked)
            ' Cancel keeps the form and its tracer and writes no config file; No disposes the
            ' form, drops the tracer and writes the config into the fresh folder.
            Assert.Equal(exits, frm.IsDisposed)
            Assert.Equal(exits, frm.Tracer Is Nothing)
            Assert.Equal(exits, File.Exists(MainForm.ConfigPath))
        Finally
            ' Only a form still open after Cancel needs quitting; after No it is already disposed.
            If Not frm.IsDisposed Then Quit(frm)
        End Try
    End Sub
End Class
