''' <summary>
''' Worksheet files, import and export, as MainForm joins IvDataDocument,
''' WorkSheetForm and ImportForm.
''' </summary>
Public Class FileTests
    ''' <summary>
    ''' Each call builds a new document from the one-curve IVA sample. Callers therefore get a fresh
    ''' curve to compare against, not the object they just saved or exported.
    ''' </summary>
    Private Shared Function ImportCurve() As IvDataDocument
        Dim doc As New IvDataDocument
        doc.ImportIvaData(WriteSample(ONE_IVA, ".iva"))
        Return doc
    End Function

    ''' <summary>
    ''' Compares what a round trip must keep. Numbers only need to agree to 9 decimal places, so a
    ''' text format may lose digits beyond that. Name, notes and point count must match exactly.
    ''' </summary>
    Private Shared Sub AssertSameCurve(ByVal expected As IVCurve, ByVal actual As IVCurve)
        Assert.Equal(expected.Name, actual.Name)
        Assert.Equal(expected.Isc, actual.Isc, 9)
        Assert.Equal(expected.Voc, actual.Voc, 9)
        Assert.Equal(expected.PeakPower, actual.PeakPower, 9)
        Assert.Equal(expected.Temp1.Value, actual.Temp1.Value, 9)
        Assert.Equal(expected.Irrad1.Value, actual.Irrad1.Value, 9)
        Assert.Equal(expected.Notes, actual.Notes)
        Assert.Equal(expected.NumPoints, actual.NumPoints)
    End Sub

    <Fact>
    Public Sub ImportFormCountsEveryCurveOfEveryFile()
        NewAppDataFolder()
        Dim frm As New ImportForm
        frm.DataDocument = New IvDataDocument
        frm.FileNames = {WriteSample(ONE_IVA, ".iva"), WriteSample(TWO_IVM, ".ivm")}
        ' ShowDialog blocks, so this timer closes the import form after three seconds. The counts
        ' are read only after it returns, so the import has to finish within that time.
        Dim t As New Timer With {.Interval = 3000, .Enabled = True}
        AddHandler t.Tick, Sub() frm.Close()
        frm.ShowDialog()
        t.Dispose()
        ' Three is the one curve of the IVA sample plus the two of the IVM sample, so a file that
        ' stopped early or was skipped would show here.
        Assert.Equal(3, frm.NumCurvesImported)
        Assert.Equal(3, frm.DataDocument.Curves.Count)
        Dim crv As IVCurve = frm.DataDocument.Curves(0)
        Assert.Equal("Panel One", crv.Name)
        Assert.Equal("Module-7", crv.ModuleID)
        Assert.Equal("Note line 1" & vbCrLf & "Note line 2", crv.Notes)
        Assert.Equal(3, crv.NumPoints)
    End Sub

    <Fact>
    Public Sub WorksheetSavedAndOpenedKeepsItsCurves()
        NewAppDataFolder()
        Dim sheet As New WorkSheetForm(ImportCurve())
        Dim file As String = WriteSample("", ".ivd")
        sheet.SaveAs(file)
        sheet.Close()
        ' Loads through the shared Load, not through the sheet, so the check covers what actually
        ' reached the file.
        Dim doc As IvDataDocument = IvDataDocument.Load(file)
        Assert.Equal(1, doc.Curves.Count)
        AssertSameCurve(ImportCurve().Curves(0), doc.Curves(0))

        ' A save that fails shows its error and leaves the worksheet unsaved.
        sheet = New WorkSheetForm(doc)
        ' Dirty is set by hand so the assert after the failed save shows that the failure did not
        ' clear it.
        sheet.Dirty = True
        Using boxes As New MessageBoxCloser
            ' The target path lies beneath an existing file, so its folder cannot exist and the
            ' save must fail. MessageBoxCloser dismisses the error box and records its caption;
            ' exactly one box is expected.
            sheet.SaveAs(Path.Combine(file, "missing", "x.ivd"))
            Assert.Single(boxes.Captions)
        End Using
        Assert.True(sheet.Dirty)
        sheet.Close()
    End Sub

    ''' <summary>
    ''' Yes to the close prompt keeps a sheet that was not saved, the next close asks again, and the
    ''' recent list stays empty: Save As cancelled, Save As into a missing folder, and a save to the
    ''' sheet's own file gone.
    ''' </summary>
    <Fact>
    Public Sub YesToTheClosePromptKeepsASheetThatWasNotSaved()
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        Dim sheet As WorkSheetForm = frm.ActiveWorksheet
        ' A random folder under the temp path that has not been created. The second case's Save As
        ' target therefore sits in a missing folder.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        ' Each value picks a case. Nothing cancels the Save As dialog. The path is typed into the
        ' dialog. The empty string means the sheet first saves to its own file, which is then
        ' removed.
        For Each saveAs As String In {Nothing, Path.Combine(folder, "x.ivd"), ""}
            Dim ownFile As Boolean = saveAs IsNot Nothing AndAlso saveAs.Length = 0
            If ownFile Then
                Directory.CreateDirectory(folder)
                ' The save succeeds while the folder exists, giving the sheet its own file.
                ' Deleting the folder makes the save during close fail, and Dirty is set again so
                ' the close prompts.
                sheet.SaveAs(Path.Combine(folder, "x.ivd"))
                Directory.Delete(folder, True)
                sheet.Dirty = True
            End If
            Dim asked As Boolean = False
            ' Closes the sheet, then answers each dialog in turn. The close prompt gets Yes. The
            ' Save As dialog is answered unless the sheet has its own file. The error box is
            ' answered with OK unless Save As was cancelled, since no save is tried then.
            WithSteps(Sub() sheet.Close(),
                      Function() AnswerBox(DialogResult.Yes, asked),
                      Function() ownFile OrElse AnswerSaveAs(saveAs),
                      Function() saveAs Is Nothing OrElse AnswerBox(DialogResult.OK, False))
            ' The case's file name is the assert message, so a failure tells which of the three
            ' cases broke.
            Assert.True(asked, saveAs)
            Assert.False(sheet.IsDisposed, saveAs)
            Assert.True(sheet.Dirty, saveAs)
        Next
        ' None of the three saves completed, so nothing may have been added to the recent list.
        Assert.Empty(frm.Configuration.RecentWorksheetFiles)
        Quit(frm)
    End Sub

    ''' <summary>
    ''' OpenForm(Nothing) gives the shown box, or Nothing if none is open, and then False is
    ''' returned. Setting DialogResult on a modally shown form closes it with that answer.
    ''' </summary>
    Private Shared Function AnswerBox(ByVal answer As DialogResult, ByRef shown As Boolean) As Boolean
        Dim box As Form = OpenForm(Nothing)
        If box Is Nothing Then Return False
        box.DialogResult = answer
        shown = True
        Return True
    End Function

    ''' <summary>
    ''' Types the file name into Mono's Save As dialog and clicks Save, or cancels it for Nothing.
    ''' </summary>
    Private Shared Function AnswerSaveAs(ByVal fileName As String) As Boolean
        ' The dialog's form type, its owner and the controls used here are all non-public, so they
        ' are reached by reflection with these flags.
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim f As Form = OpenForm(GetType(CommonDialog).GetNestedType("DialogForm", flags))
        If f Is Nothing Then Return False
        ' Cancel closes the dialog with no file chosen.
        If fileName Is Nothing Then f.DialogResult = DialogResult.Cancel : Return True
        ' The owner field holds the FileDialog itself. The name goes into its file-name combo box
        ' before its Save button is clicked, as a user would do.
        Dim dialog As Object = f.GetType.GetField("owner", flags).GetValue(f)
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = fileName
        Click(CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button))
        Return True
    End Function

    <Theory>
    <InlineData(IvDataDocument.ExportFileTypes.XML, ".xml", "")>
    <InlineData(IvDataDocument.ExportFileTypes.XML, ".xml", "de-DE")>
    <InlineData(IvDataDocument.ExportFileTypes.IVM, ".ivm", "")>
    <InlineData(IvDataDocument.ExportFileTypes.IVA, ".iva", "")>
    Public Sub ExportedCurvesImportTheSame(ByVal kind As IvDataDocument.ExportFileTypes, ByVal ext As String, ByVal culture As String)
        NewAppDataFolder()
        ' The thread culture is saved first. For one case it becomes German, where the decimal
        ' separator is a comma, so export and import must agree on number format. It is reset
        ' before the asserts.
        Dim before As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        If culture <> "" Then Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        CopySchemaBesideRunner()
        Dim source As IvDataDocument = ImportCurve()
        Dim file As String = WriteSample("", ext)
        source.Export(source.Curves, file, kind)
        Dim back As New IvDataDocument
        Dim curves As CurveList
        Using boxes As New MessageBoxCloser
            ' XML files go to the XML importer, while the IVM and IVA exports go to the IVA
            ' importer. Any message box raised during import is closed.
            curves = If(kind = IvDataDocument.ExportFileTypes.XML, back.ImportXmlData(file), back.ImportIvaData(file))
        End Using
        Threading.Thread.CurrentThread.CurrentCulture = before
        Assert.Equal(1, curves.Count)
        AssertSameCurve(source.Curves(0), curves(0))
    End Sub

    <Fact>
    Public Sub BrokenIvaRecordKeepsTheCurvesBeforeIt()
        NewAppDataFolder()
        Dim doc As New IvDataDocument
        Using boxes As New MessageBoxCloser
            ' Dropping the last three characters breaks the second record of the two-curve sample.
            ' Only the first curve, named "A", is kept, both in the returned list and in the
            ' document.
            Dim curves As CurveList = doc.ImportIvaData(WriteSample(TWO_IVM.Substring(0, TWO_IVM.Length - 3), ".iva"))
            Assert.Equal(1, curves.Count)
        End Using
        Assert.Equal(1, doc.Curves.Count)
        Assert.Equal("A", doc.Curves(0).Name)
    End Sub

    <Fact>
    Public Sub XmlFailingTheSchemaImportsNothing()
        NewAppDataFolder()
        CopySchemaBesideRunner()
        Dim source As IvDataDocument = ImportCurve()
        Dim file As String = WriteSample("", ".xml")
        source.Export(source.Curves, file, IvDataDocument.ExportFileTypes.XML)
        ' This relies on the export writing a Volts element of 30. Putting text there makes the
        ' file fail the schema, so the import returns an empty list and adds no curve.
        IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("<Volts>30</Volts>", "<Volts>abc</Volts>"))
        Dim doc As New IvDataDocument
        Using boxes As New MessageBoxCloser
            Assert.Empty(doc.ImportXmlData(file))
            ' Processes pending window messages while the closer is still in use, so any box they
            ' bring up is dismissed too.
            Application.DoEvents()
        End Using
        Assert.Empty(doc.Curves)
    End Sub

    <Fact>
    Public Sub XmlWithElementsInAnyOrderOrMissingImportsIntoItsCategory()
        NewAppDataFolder()
        CopySchemaBesideRunner()
        ' Inside the second point Volts comes before Amps. Several curve elements are absent.
        ' Category names the category the curve must land in.
        Dim file As String = WriteSample("<?xml version=""1.0"" encoding=""utf-8""?>" &
            "<IV_Curves xmlns=""http://www.lorrodor.com/ivpc3/xmlns/iv_curves""><Version>1.00</Version><NumberOfCurves>1</NumberOfCurves>" &
            "<Curve><Name>Panel 2</Name><Category>Array B</Category><Voc>38</Voc><Isc>5.2</Isc>" &
            "<Temperature1><Value>30</Value><InputSource>MANUAL</InputSource></Temperature1><Date_Time>2020-03-15T11:00:00</Date_Time>" &
            "<Points><Point><Amps>5.2</Amps><Volts>0</Volts></Point><Point><Volts>38</Volts><Amps>0</Amps></Point></Points></Curve></IV_Curves>", ".xml")
        Dim doc As New IvDataDocument
        Dim crv As IVCurve
        Using boxes As New MessageBoxCloser
            crv = Assert.Single(doc.ImportXmlData(file))
        End Using
        Assert.Equal(38, crv.Voc)
        Assert.Equal(5.2, crv.Isc)
        Assert.Equal(30, crv.Temp1.Value)
        Assert.Equal(2, crv.NumPoints)
        Assert.Equal("Array B", crv.Category.Name)
    End Sub

    ''' <summary>
    ''' XML import looks for IV_Curves.xsd beside the running program, here the test runner.
    ''' </summary>
    Private Shared Sub CopySchemaBesideRunner()
        ' Application.ExecutablePath here belongs to the test runner. The schema shipped in the
        ' test output folder is copied there, replacing any earlier copy.
        Dim dest As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "IV_Curves.xsd")
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IV_Curves.xsd"), dest, True)
    End Sub
End Class
