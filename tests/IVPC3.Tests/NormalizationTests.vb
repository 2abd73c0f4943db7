''' <summary>
''' Normalization setup and Normalize Now, Auto Fill, pyranometer setup with
''' live readings, as MainForm and WorkSheetForm join them.
''' </summary>
Public Class NormalizationTests
    ''' <summary>
    ''' Panel file read by the plugged-in tracer. The irrad and temp lines are the two pyranometer
    ''' voltages and the two temperatures. The pyranometer test below works its reading from irrad1
    ''' and temp1.
    ''' </summary>
    Private Const PANEL As String = "isc=8.2" & vbLf & "voc=37.5" & vbLf & "temp1=41.5" & vbLf & "temp2=27" & vbLf &
        "irrad1=0.0095" & vbLf & "irrad2=0.0093" & vbLf

    ''' <summary>
    ''' V {0, 10, 15, 18, 20}, I {5, 4.8, 4, 2, 0}, Voc 20, Isc 5, measured at 800 W/m2 and 45 C on
    ''' the given channel; the other channel holds other values.
    ''' </summary>
    Private Shared Function SampleCurve(ByVal doc As IvDataDocument, ByVal channel As Integer) As IVCurve
        ' Points run from the Isc end to Voc. Their peak power is 60 W, at 15 V and 4 A (10 × 4.8
        ' = 48, 18 × 2 = 36). The other channel gets 500 W/m² and 10 C, so reading the wrong
        ' channel gives different numbers.
        Dim crv As New IVCurve(doc)
        Dim volts() As Double = {0, 10, 15, 18, 20}
        Dim amps() As Double = {5, 4.8, 4, 2, 0}
        For i As Integer = 0 To 4
            crv.AddPoint(volts(i), amps(i))
        Next
        crv.Voc = 20
        crv.Isc = 5
        crv.Name = "Panel A"
        crv.Irrad1.Value = If(channel = 1, 800, 500)
        crv.Irrad2.Value = If(channel = 2, 800, 500)
        crv.Temp1 = New Temperature(If(channel = 1, 45, 10))
        crv.Temp2 = New Temperature(If(channel = 2, 45, 10))
        Return crv
    End Function

    Private Shared Sub AssertNear(ByVal expected As Double, ByVal actual As Double, ByVal what As String)
        ' An absolute tolerance of 1e-5 suits the six-decimal hand-worked values. The message
        ' names the quantity and both values.
        Assert.True(Math.Abs(expected - actual) < 0.00001, what & ": expected " & expected & ", got " & actual)
    End Sub

    ''' <summary>
    ''' Saves every open sheet to a new file, then closes the program. A second MainForm is started
    ''' in full run mode in the same app-data folder. DoEvents lets it finish showing before
    ''' settings are checked.
    ''' </summary>
    Private Shared Function Restart(ByVal frm As MainForm) As MainForm
        For Each sheet As WorkSheetForm In frm.Worksheets.ToArray
            sheet.SaveAs(WriteSample("", ".ivd"))
        Next
        frm.Close()
        Dim again As New MainForm
        again.RunMode = NagScreen.RunModeType.FULL
        again.Show()
        Application.DoEvents()
        Return again
    End Function

    <Fact>
    Public Sub SetupFormAddsSelectedNormalizationThatTheNextStartLoads()
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        ' When the setup form opens from the menu click, the handler adds an ASTM 96
        ' normalization, switches irradiance to channel 2 and closes with Done.
        Using WhenShown(GetType(NormalizeSetupForm), Sub(f)
                                                       Find(Of RadioButton)(f, "radASTM96").Checked = True
                                                       Find(Of Button)(f, "butAdd").PerformClick()
                                                       Find(Of RadioButton)(f, "radIrrad2").Checked = True
                                                       Find(Of Button)(f, "butDone").PerformClick()
                                                   End Sub)
            FindItem(frm, "NormalizationToolStripMenuItem").PerformClick()
        End Using
        Dim norm As Normalization = frm.Normalizations.Selected
        Assert.IsType(Of NormASTM96)(norm)
        Assert.Same(norm, Assert.Single(frm.Normalizations.Normalizations))
        Assert.Equal(Normalization.IrradianceSource.IRRAD2, norm.IrradSource)

        ' After the restart the normalization is read back from disk. It is still selected, still
        ' the only one, returned by LastUsedByType(2), and its name is shown on the toolbar.
        Dim again As MainForm = Restart(frm)
        Dim loaded As Normalization = again.Normalizations.Selected
        Assert.IsType(Of NormASTM96)(loaded)
        Assert.Same(loaded, Assert.Single(again.Normalizations.Normalizations))
        Assert.Equal(Normalization.IrradianceSource.IRRAD2, loaded.IrradSource)
        Assert.Same(loaded, again.Normalizations.LastUsedByType(2))
        Assert.Equal(loaded.Name, FindItem(again, "tsbNormName").Text)
        again.Close()
    End Sub

    <Fact>
    Public Sub NormalizeNowAddsANormalizedCurveForTheSelectedCurveOnly()
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        Dim sheet As WorkSheetForm = frm.ActiveWorksheet
        Dim doc As IvDataDocument = sheet.DataDocument
        Dim source As IVCurve = SampleCurve(doc, 1)
        doc.AddCurve(source)
        ' A second curve with the same data but another name shows that only the selected row gets
        ' normalized.
        Dim other As IVCurve = SampleCurve(doc, 1)
        other.Name = "Other"
        doc.AddCurve(other)
        Dim norm As New NormAprox With {.Name = "Std"}
        frm.Normalizations.Normalizations.Add(norm)
        frm.Normalizations.Selected = norm
        Application.DoEvents()
        Dim grid As IvpcDataGrid = sheet.DataList.DataGrid
        grid.ClearSelection()
        ' Only the row bound to the source curve is left selected, so the toolbar button acts on
        ' that curve alone.
        For Each row As DataGridViewRow In grid.Rows
            row.Selected = row.DataBoundItem Is source
        Next
        FindItem(frm, "NormalizeToolStripButton").PerformClick()

        ' The normalized curve is appended after both originals. It keeps the source name, points
        ' back to it by NormSourceGUID, reads 1000 W/m² and 25 C, and ends its notes with the
        ' normalization's name. The source is left at 800 W/m² and unnormalized.
        Assert.Equal(3, doc.Curves.Count)
        Dim normCurve As IVCurve = doc.Curves(2)
        Assert.True(normCurve.Normalized)
        Assert.Equal(source.GUID, normCurve.NormSourceGUID)
        Assert.Equal("Panel A", normCurve.Name)
        Assert.Equal(1000, normCurve.Irrad1.Value)
        Assert.Equal(25, normCurve.Temp1.Value)
        Assert.EndsWith("Normalized with Std", normCurve.Notes)
        Assert.Equal(800, source.Irrad1.Value)
        Assert.False(source.Normalized)
        Restart(frm).Close()
    End Sub

    <Fact>
    Public Sub CurveWithoutPointsWarnsAndGivesNoNormalizedCurve()
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        frm.Normalizations.Selected = New NormAprox
        ' AddNewCurve gives a curve with no points. Normalize returns Nothing for it after one box
        ' captioned "Normalization Error", and the document still holds only that curve.
        Dim empty As IVCurve = frm.ActiveWorksheet.DataDocument.AddNewCurve()
        Using boxes As New MessageBoxCloser
            Assert.Null(frm.ActiveWorksheet.Normalize(empty))
            Assert.Equal("Normalization Error", Assert.Single(boxes.Captions))
        End Using
        Assert.Same(empty, Assert.Single(frm.ActiveWorksheet.DataDocument.Curves))
        Restart(frm).Close()
    End Sub

    ''' <summary>
    ''' points are "V,I;V,I;...", hand-worked. Rs is estimated as 1.0 ohm where SeriesResistance is -1.
    ''' </summary>
    <Theory>
    <InlineData("aprox-fixed", 1, "0.75,6.25;10.75,6.05;15.75,5.25;18.75,3.25;20.75,1.25", 82.6875)>
    <InlineData("aprox", 1, "0,6.395;0.75,6.25;10.75,6.05;15.75,5.25;18.75,3.25;20.75,1.25;21.789392,0", 82.6875)>
    <InlineData("astm93", 1, "1.64,6.2;11.6384,5.952;16.632,4.96;19.616,2.48;21.6,0", 82.49472)>
    <InlineData("astm93-rs", 1, "", 84.87552)>
    <InlineData("astm96", 2, "0,6.188119;11.111111,5.940594;16.666667,4.950495;20,2.475248;22.222222,0", 82.508251)>
    Public Sub NormalizationGivesTheHandWorkedCurve(ByVal method As String, ByVal channel As Integer, ByVal points As String, ByVal pmax As Double)
        ' SeriesResistance -1 makes ASTM 93 estimate Rs itself. The "astm93-rs" case fixes it at
        ' 0.5 and checks only Pmax. In every hand-worked case the peak stays on the source's 15 V
        ' point; for aprox-fixed that is 15.75 V × 5.25 A = 82.6875.
        Dim norm As Normalization
        Select Case method
            Case "aprox-fixed"
                ' With interpolation off, each point moves by the same 0.75 V and 1.25 A. Here
                ' 1.25 is Isc 5 × (1000/800 − 1), so no points are added at 0 V or 0 A.
                norm = New NormAprox With {.InterpolateIsc = False, .InterpolateVoc = False}
            Case "aprox"
                norm = New NormAprox
            Case "astm96"
                norm = New NormASTM96 With {.AlphaE = 0.0005, .AlphaEo = 0.0005}
            Case Else
                norm = New NormASTM93 With {.Alpha = 0.0005F, .Beta = -0.08, .CorrectionFactor = 0.01F,
                                            .SeriesResistance = If(method = "astm93-rs", 0.5, -1)}
        End Select
        ' The channel number is cast straight to both source enums. The normalization therefore
        ' reads the channel that SampleCurve set to 800 W/m² and 45 C.
        norm.IrradSource = CType(channel, Normalization.IrradianceSource)
        norm.TempSource = CType(channel, Normalization.TemperatureSource)
        Dim doc As New IvDataDocument
        Dim source As IVCurve = SampleCurve(doc, channel)
        ' The destination is a new curve in the same document, set up like the source. Normalize
        ' writes its result there and leaves the source's readings unchanged.
        Dim dest As IVCurve = doc.CreateNewCurveInitializedLike(source)
        norm.Normalize(source, dest)

        ' The result's Voc must equal the last point's voltage and its Isc the first point's
        ' current. This holds even for aprox-fixed, whose end points are off the axes.
        If points <> "" Then
            Dim pairs() As String = points.Split(";"c)
            Assert.Equal(pairs.Length, dest.NumPoints)
            For i As Integer = 0 To pairs.Length - 1
                Dim vi() As String = pairs(i).Split(","c)
                ' Val always reads a period as the decimal point, so the expected strings parse
                ' the same under any culture.
                AssertNear(Val(vi(0)), dest.Points(i).Volts, "V" & i)
                AssertNear(Val(vi(1)), dest.Points(i).Amps, "I" & i)
            Next
            AssertNear(dest.Points(pairs.Length - 1).Volts, dest.Voc, "Voc")
            AssertNear(dest.Points(0).Amps, dest.Isc, "Isc")
        End If
        AssertNear(pmax, dest.PeakPower, "Pmax")
        Assert.True(dest.Normalized)
        Assert.Equal(source.GUID, dest.NormSourceGUID)
        ' Only the chosen channel is set to 1000 W/m² and 25 C; the source keeps its 800.
        Assert.Equal(1000, If(channel = 1, dest.Irrad1, dest.Irrad2).Value)
        Assert.Equal(25, If(channel = 1, dest.Temp1, dest.Temp2).Value)
        Assert.Equal(800, If(channel = 1, source.Irrad1, source.Irrad2).Value)
    End Sub

    <Fact>
    Public Sub ThreePointCurveIsStillExtendedToIscAndVoc()
        ' None of the three points lies on an axis, and channel 1 already reads 1000 W/m² and 25
        ' C. The default NormAprox still adds one point at each end, giving five, starting at 0 V
        ' and ending at 0 A.
        Dim doc As New IvDataDocument
        Dim source As New IVCurve(doc)
        source.AddPoint(1, 5)
        source.AddPoint(10, 4)
        source.AddPoint(20, 0.5)
        source.Voc = 20
        source.Isc = 5
        source.Irrad1.Value = 1000
        source.Temp1 = New Temperature(25)
        Dim dest As IVCurve = doc.CreateNewCurveInitializedLike(source)
        Dim norm As New NormAprox
        norm.Normalize(source, dest)
        Assert.Equal(5, dest.NumPoints)
        Assert.Equal(0, dest.Points(0).Volts)
        Assert.Equal(0, dest.Points(4).Amps)
    End Sub

    <Fact>
    Public Sub QuickCurveIsAutoFilledThenAutoNormalized()
        ' The tracer reads PANEL. Finally unplugs it even when an assert fails, so later tests
        ' start with no tracer.
        NewAppDataFolder()
        PlugIn(WriteSample(PANEL, ".txt"))
        Try
            Dim frm As MainForm = StartWithNewWorksheet()
            Dim sheet As WorkSheetForm = frm.ActiveWorksheet
            ' Two dialogs open from the Auto Fill menu item. A name prompt gets "Roof". The
            ' settings form gets a new entry with "$" in its name and notes and the low current
            ' range. "$" becomes 1 on the first curve, as "Mod 1" shows below.
            Using nameTimer As Timer = WhenShown(GetType(EnterTextForm), Sub(f)
                                                       Find(Of TextBox)(f, "txtEntry").Text = "Roof"
                                                       Find(Of Button)(f, "butOK").PerformClick()
                                                   End Sub),
                  setupTimer As Timer = WhenShown(GetType(AutoFillSettingsForm), Sub(f)
                                                             Find(Of Button)(f, "butAdd").PerformClick()
                                                             Find(Of TextBox)(f, "txtName").Text = "Mod $"
                                                             Find(Of TextBox)(f, "txtNotes").Text = "note $"
                                                             Find(Of RadioButton)(f, "radIlow").Checked = True
                                                             Find(Of Button)(f, "butClose").PerformClick()
                                                         End Sub)
                FindItem(frm, "AutoFillToolStripMenuItem").PerformClick()
            End Using
            Assert.Equal("Roof", sheet.Properties.AutoConfiguration.AutoFillName)
            ' Auto fill and auto normalize are switched on and a normalization is selected before
            ' the quick curve starts.
            FindItem(frm, "AutoFillEnabledToolStripMenuItem").PerformClick()
            FindItem(frm, "AutoNormalizeToolStripMenuItem").PerformClick()
            frm.Normalizations.Selected = New NormAprox With {.Name = "Std"}
            frm.TakeNewCurve(True)
            Dim doc As IvDataDocument = sheet.DataDocument
            ' Polls up to 15 seconds for both the measured curve and its normalized copy. The
            ' asserts below report any shortfall.
            WaitFor(Function() doc.Curves.Count = 2, 15)

            ' The measured curve comes first, with Isc 8.2 from the panel file and the range from
            ' the settings. The normalized curve follows, linked by GUID and carrying the
            ' filled-in name.
            Dim measured As IVCurve = doc.Curves(0)
            Assert.Equal("Mod 1", measured.Name)
            Assert.Equal("note 1", measured.Notes)
            Assert.Equal(CurveTracer.AmpRange.Low, measured.AmpRange)
            Assert.Equal(8.2, measured.Isc, 1)
            Dim normCurve As IVCurve = doc.Curves(1)
            Assert.Equal(measured.GUID, normCurve.NormSourceGUID)
            Assert.Equal("Mod 1", normCurve.Name)
            Restart(frm).Close()
        Finally
            PlugIn(Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub PyranometerSetupShowsLiveReadingsAndTheNextStartKeepsTheAssignment()
        NewAppDataFolder()
        PlugIn(WriteSample(PANEL, ".txt"))
        Try
            Dim frm As MainForm = StartWithNewWorksheet()
            Dim reading As String = ""
            ' The handler creates a pyranometer, sets Alpha and temperature source on the object
            ' directly, and picks it for input 1 in the combo. It then waits up to 15 seconds for
            ' the live reading before reading both boxes.
            Using WhenShown(GetType(PyranometerSetupForm), Sub(f)
                                                               Find(Of Button)(f, "butNew").PerformClick()
                                                               Dim pyra As Pyranometer = frm.Pyranometers.Pyranometers(0)
                                                               pyra.Alpha = 0.001
                                                               pyra.TemperatureSource = PyranometerInput.TEMP_SOURCE.TEMP1
                                                               Dim combo As ComboBox = Find(Of ComboBox)(f, "cmbIrrad1")
                                                               combo.DroppedDown = True
                                                               combo.SelectedIndex = 1
                                                               combo.DroppedDown = False
                                                               WaitFor(Function() Find(Of TextBox)(f, "txtIrrad1").Text <> "", 15)
                                                               reading = Find(Of TextBox)(f, "txtIrrad1").Text & " " & Find(Of TextBox)(f, "txtIrrad2").Text
                                                               Find(Of Button)(f, "butClose").PerformClick()
                                                           End Sub)
                FindItem(frm, "PyranometersToolStripMenuItem").PerformClick()
            End Using
            ' 1000 * 0.0095 / (0.01 + 0.0095 * 0.001 * (41.5 - 25)); input 2 has no pyranometer.
            Assert.Equal("935 -999", reading)
            ' Input 1 holds the very pyranometer that was created, while input 2 is still none.
            Assert.Same(frm.Pyranometers.Pyranometers(0), frm.Pyranometers.PyranometerInputs(0).Pyranometer)
            Assert.True(frm.Pyranometers.PyranometerInputs(1).Pyranometer.IsNone)

            ' After the restart one pyranometer is loaded from disk. It is the same object input 1
            ' holds, with Alpha and temperature source kept and its name shown on the toolbar.
            Dim again As MainForm = Restart(frm)
            Dim loaded As Pyranometer = Assert.Single(again.Pyranometers.Pyranometers)
            Assert.Same(loaded, again.Pyranometers.PyranometerInputs(0).Pyranometer)
            Assert.Equal(0.001, loaded.Alpha)
            Assert.Equal(PyranometerInput.TEMP_SOURCE.TEMP1, loaded.TemperatureSource)
            Assert.Equal(loaded.Name, FindItem(again, "tsbPyra1Name").Text)
            again.Close()
        Finally
            PlugIn(Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Vo 0.01 V, Alpha 0.001, Tref 25, Eo 1000 and 0.008 V measured with temperatures {35, 50}.
    ''' </summary>
    <Theory>
    <InlineData(PyranometerInput.TEMP_SOURCE.TEMP1, False, 793.650794, 35)>
    <InlineData(PyranometerInput.TEMP_SOURCE.TEMP2, False, 784.313725, 50)>
    <InlineData(PyranometerInput.TEMP_SOURCE.NONE, False, 800, -999)>
    <InlineData(PyranometerInput.TEMP_SOURCE.TEMP1, True, -999, -999)>
    Public Sub PyranometerInputConvertsItsVoltage(ByVal source As PyranometerInput.TEMP_SOURCE, ByVal isNone As Boolean, ByVal value As Double, ByVal tmeas As Double)
        ' Value = Eo × V / (Vo + V × Alpha × (T − Tref)). For TEMP1: 8 / (0.01 + 0.008 × 0.001 ×
        ' 10) = 8 / 0.01008 = 793.650794. TEMP2 uses 50 C for 784.313725. NONE gives 8 / 0.01 =
        ' 800 with Tmeas −999. IsNone gives −999 for both, and Vmeas is kept in every case.
        Dim pyra As New Pyranometer With {.Vo = 0.01, .Alpha = 0.001, .Tref = 25, .Eo = 1000, .TemperatureSource = source}
        pyra.IsNone = isNone
        Dim irrad As Irradiance = New PyranometerInput(pyra).GetIrradiance(0.008, New List(Of Temperature) From {New Temperature(35), New Temperature(50)})
        AssertNear(value, irrad.Value, "irradiance")
        Assert.Equal(tmeas, irrad.Tmeas)
        Assert.Equal(0.008, irrad.Vmeas)
    End Sub

    <Theory>
    <InlineData("nrm", "missing", GetType(FileNotFoundException))>
    <InlineData("nrm", "garbage", GetType(Runtime.Serialization.SerializationException))>
    <InlineData("pyr", "missing", GetType(FileNotFoundException))>
    <InlineData("pyr", "garbage", GetType(Runtime.Serialization.SerializationException))>
    <InlineData("pyr", "foreign", GetType(Runtime.Serialization.SerializationException))>
    Public Sub SettingsFileThatCannotBeReadThrows(ByVal kind As String, ByVal content As String, ByVal expected As Type)
        ' A new temp file name. "missing" never creates it. "garbage" writes plain text. "foreign"
        ' saves normalization settings, which the pyranometer loader must reject like garbage.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & "." & kind)
        If content = "garbage" Then IO.File.WriteAllText(file, "not a settings file")
        If content = "foreign" Then Call New NormalizationSettings().SaveAs(file)
        Dim ex As Exception = Record.Exception(Sub()
                                                   ' Record.Exception returns whatever Load throws, or
                                                   ' Nothing. IsType then requires that exact type, not
                                                   ' a subclass.
                                                   If kind = "nrm" Then NormalizationSettings.Load(file) Else PyranometerSettings.Load(file)
                                               End Sub)
        Assert.IsType(expected, ex)
    End Sub

    <Fact>
    Public Sub StartWithUnreadableSettingsUsesDefaultsAndExitRewritesThem()
        NewAppDataFolder()
        ' Both settings files are replaced with text neither loader can read, before the program
        ' starts.
        Dim nrm As String = MainForm.AppDataDirectory & "\" & MainForm.NORMALIZATIONS_FILE_NAME
        Dim pyr As String = MainForm.AppDataDirectory & "\" & MainForm.PYRANOMETER_FILE_NAME
        File.WriteAllText(nrm, "garbage")
        File.WriteAllText(pyr, "garbage")
        ' The start falls back to defaults: "None" selected with no normalizations, no
        ' pyranometers, and input 1 set to none.
        Dim frm As MainForm = StartWithNewWorksheet()
        Assert.Equal("None", frm.Normalizations.Selected.Name)
        Assert.Empty(frm.Normalizations.Normalizations)
        Assert.Empty(frm.Pyranometers.Pyranometers)
        Assert.True(frm.Pyranometers.PyranometerInputs(0).Pyranometer.IsNone)
        ' Saving the sheet first lets Close finish. Both settings files are then written again and
        ' load: "None" selected and two pyranometer inputs.
        frm.ActiveWorksheet.SaveAs(WriteSample("", ".ivd"))
        frm.Close()
        Assert.Equal("None", NormalizationSettings.Load(nrm).Selected.Name)
        Assert.Equal(2, PyranometerSettings.Load(pyr).PyranometerInputs.Count)
    End Sub
End Class
