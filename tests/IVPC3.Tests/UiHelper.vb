' The tests drive forms and libgdiplus, which are not safe on parallel threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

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

''' <summary>
''' Small worksheet files in the program's own formats.
''' </summary>
Public Module Samples
    Public Const ONE_IVA As String = "F Panel One" & vbCrLf & "D 3-15-2020" & vbCrLf & "T 10:20:30" & vbCrLf &
        "S Roof" & vbCrLf & "M Module-7" & vbCrLf & "P 25.5" & vbCrLf & "R 1000" & vbCrLf & "H 8.1" & vbCrLf &
        "O 40.2" & vbCrLf & "W 250" & vbCrLf & "N Note line 1" & vbCrLf & "N Note line 2" & vbCrLf &
        "I 8.1 0" & vbCrLf & "I 7.5 30" & vbCrLf & "I 0 40.2" & vbCrLf & "E" & vbCrLf
    Public Const TWO_IVM As String = "F A" & vbCrLf & "H 1" & vbCrLf & "O 2" & vbCrLf & "I 1 0" & vbCrLf & "I 0 2" & vbCrLf & "E" & vbCrLf &
        "F B" & vbCrLf & "H 3" & vbCrLf & "O 4" & vbCrLf & "I 3 0" & vbCrLf & "I 0 4" & vbCrLf & "E" & vbCrLf

    Public Function WriteSample(ByVal text As String, ByVal extension As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & extension)
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    ''' <summary>
    ''' Closes the program's message boxes as they show and counts them.
    ''' </summary>
    Public Class MessageBoxCloser
        Implements IDisposable
        Public Captions As New List(Of String)
        Private WithEvents m_Timer As New Timer With {.Interval = 200, .Enabled = True}
        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
            For Each f As Form In Application.OpenForms
                If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                    Captions.Add(f.Text)
                    f.Close()
                    Exit For
                End If
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            m_Timer.Dispose()
        End Sub
    End Class
End Module
