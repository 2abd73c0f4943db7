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
        again.Close()
    End Sub
End Class
