''' <summary>
''' Checks what the first start leaves behind and what happens once the last worksheet is closed.
''' The first test starts in a fresh app-data folder and saves the new worksheet under a unique temp
''' .ivd name. It then expects the config, normalizations and pyranometer files, and a second
''' MainForm must reopen that file and list only it as recent. The second test closes the only
''' worksheet, checks the sheet buttons are disabled and still clicks Save.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartPromptsThenNewWorksheetAndExitSavesSettingsForNextStart()
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        Assert.Single(frm.Worksheets)
        Assert.Equal("Untitled 0", frm.Worksheets(0).Text)
        Dim saved As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".ivd")
        frm.Worksheets(0).SaveAs(saved)
        frm.Close()
        For Each name As String In {MainForm.CONFIG_FILE_NAME, MainForm.NORMALIZATIONS_FILE_NAME, MainForm.PYRANOMETER_FILE_NAME}
            Assert.True(File.Exists(MainForm.AppDataDirectory & "\" & name), name)
        Next

        ' The next start reads IVPC.CFG and opens the last worksheet without asking.
        Dim again As New MainForm
        again.RunMode = NagScreen.RunModeType.FULL
        again.Show()
        Assert.Equal(saved, again.Worksheets(0).Filename)
        ' The untitled sheet of the first start left no blank entry in the recent list.
        Assert.Equal({saved}, again.Configuration.RecentWorksheetFiles)
        again.Close()
    End Sub

    <Fact>
    Public Sub ClosingTheLastWorksheetDisablesItsButtonsAndSaveReachedAnywayShowsTheSaveError()
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        ' Dirty is cleared so closing the worksheet does not stop at the save-changes question.
        frm.ActiveWorksheet.Dirty = False
        ClickMenu(frm, "CloseWorksheetToolStripMenuItem")
        Assert.Empty(frm.Worksheets)
        For Each name As String In {"SaveToolStripButton", "PrintToolStripButton", "NewCurveToolStripButton", "QuickCurveToolStripButton", "NormalizeToolStripButton", "tsbAutoLabel"}
            Assert.False(FindItem(frm, name).Enabled, name)
        Next
        Using boxes As New MessageBoxCloser
            ' The button is disabled, yet PerformClick still runs its handler; the test passes
            ' once a box captioned Worksheet Save Error has appeared.
            FindItem(frm, "SaveToolStripButton").PerformClick()
            Assert.True(WaitFor(Function() boxes.Captions.Contains("Worksheet Save Error")))
        End Using
        Assert.True(frm.Visible)
        Quit(frm)
    End Sub
End Class
