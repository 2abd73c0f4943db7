''' <summary>
''' Runs the program's forms in the test process, as a user would: a timer answers the modal
''' dialogs that the program opens by clicking a button on them.
''' </summary>
Public Module UiHelper
    ''' <summary>
    ''' Points the app-data folder (IVPC.CFG, Normalizations.nrm, Pyranometers.pyr) at a new empty
    ''' folder and returns it.
    ''' </summary>
    Public Function NewAppDataFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ivpc-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dir)
        Directory.CreateDirectory(MainForm.AppDataDirectory)
        Return dir
    End Function

    ''' <summary>
    ''' Clicks the named button of the first open form of the given type, once, whenever it shows.
    ''' </summary>
    Public Function AnswerDialog(ByVal formType As Type, ByVal buttonName As String) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType Is formType AndAlso f.Visible Then
                                       t.Stop()
                                       CType(f.Controls.Find(buttonName, True)(0), Button).PerformClick()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Starts the main form as Main does (full mode), answering the open-or-new prompt with New.
    ''' </summary>
    Public Function StartWithNewWorksheet() As MainForm
        Dim t As Timer = AnswerDialog(GetType(OpenLastExitForm), "butNew")
        Dim frm As New MainForm
        frm.RunMode = NagScreen.RunModeType.FULL
        frm.Show()
        t.Dispose()
        Application.DoEvents()
        Return frm
    End Function
End Module
