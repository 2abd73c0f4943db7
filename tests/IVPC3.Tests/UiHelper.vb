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
    ''' Runs action on the first visible form of the given type, once, whenever it shows.
    ''' </summary>
    Public Function WhenShown(ByVal formType As Type, ByVal action As Action(Of Form)) As Timer
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType Is formType AndAlso f.Visible Then
                                       t.Stop()
                                       action(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Clicks the named button of the first open form of the given type, once, whenever it shows.
    ''' </summary>
    Public Function AnswerDialog(ByVal formType As Type, ByVal buttonName As String) As Timer
        Return WhenShown(formType, Sub(f) Find(Of Button)(f, buttonName).PerformClick())
    End Function

    ''' <summary>
    ''' The visible form of the type, or a message box when the type is Nothing.
    ''' </summary>
    Public Function OpenForm(ByVal formType As Type) As Form
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso If(formType Is Nothing, f.GetType.Name = "MessageBoxForm", f.GetType Is formType) Then Return f
        Next
        Return Nothing
    End Function

    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Clicks after the timer's tick returns, since Mono holds the timer while a tick runs and the
    ''' click may open another dialog.
    ''' </summary>
    Public Sub Click(ByVal button As Button)
        button.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
    End Sub

    ''' <summary>
    ''' Clicks the named button of the form, as above, once the form shows.
    ''' </summary>
    Public Function Click(ByVal f As Form, ByVal name As String) As Boolean
        If f Is Nothing Then Return False
        Click(Find(Of Button)(f, name))
        Return True
    End Function

    ''' <summary>
    ''' A tool strip or menu item of the form, by name.
    ''' </summary>
    Public Function FindItem(ByVal owner As Control, ByVal name As String) As ToolStripItem
        For Each c As Control In owner.Controls
            Dim found As ToolStripItem = If(TypeOf c Is ToolStrip, FindItem(CType(c, ToolStrip).Items, name), FindItem(c, name))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Public Function FindItem(ByVal items As ToolStripItemCollection, ByVal name As String) As ToolStripItem
        For Each i As ToolStripItem In items
            If i.Name = name Then Return i
            If TypeOf i Is ToolStripDropDownItem Then
                Dim found As ToolStripItem = FindItem(CType(i, ToolStripDropDownItem).DropDownItems, name)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens the item's menu, so its DropDownOpening sets what is enabled, and clicks the item;
    ''' returns whether it was enabled.
    ''' </summary>
    Public Function ClickMenu(ByVal frm As MainForm, ByVal name As String) As Boolean
        Dim item As ToolStripMenuItem = CType(FindItem(frm.MainMenuStrip.Items, name), ToolStripMenuItem)
        If item Is Nothing Then Throw New ArgumentException(name)
        Dim menu As ToolStripMenuItem = CType(item.OwnerItem, ToolStripMenuItem)
        menu.ShowDropDown()
        Dim enabled As Boolean = item.Enabled
        item.PerformClick()
        menu.HideDropDown()
        Application.DoEvents()
        Return enabled
    End Function

    ''' <summary>
    ''' Pumps messages, since results come back by BeginInvoke, until the condition holds or the
    ''' seconds pass; returns whether it holds.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim giveUp As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > giveUp
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>
    ''' Runs show, which opens a modal dialog, while a timer takes each step in turn once it returns
    ''' True. After 20 s the top dialog is closed so the test fails rather than hangs. True when every
    ''' step ran.
    ''' </summary>
    Public Function WithSteps(ByVal show As Action, ByVal ParamArray steps() As Func(Of Boolean)) As Boolean
        Dim pending As New Queue(Of Func(Of Boolean))(steps)
        Dim giveUp As Date = Now.AddSeconds(20)
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               If pending.Count = 0 Then Return
                               If Now < giveUp Then
                                   If pending.Peek()() Then pending.Dequeue()
                               Else
                                   Dim top As Form = Nothing
                                   For Each f As Form In Application.OpenForms
                                       If f.Visible AndAlso f.Modal Then top = f
                                   Next
                                   If top IsNot Nothing Then top.Close()
                               End If
                           End Sub
        show()
        t.Dispose()
        Return pending.Count = 0
    End Function

    ''' <summary>
    ''' Points the stand-in tracer at the panel file (a bare name: the one in stubs/ of the
    ''' repository), or unplugs it.
    ''' </summary>
    Public Sub PlugIn(ByVal panelFile As String)
        If panelFile IsNot Nothing AndAlso Not Path.IsPathRooted(panelFile) Then
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until IO.File.Exists(Path.Combine(dir.FullName, "stubs", panelFile))
                dir = dir.Parent
            Loop
            panelFile = Path.Combine(dir.FullName, "stubs", panelFile)
        End If
        Environment.SetEnvironmentVariable("IVPC_TRACER_PANEL", panelFile)
        ' The stand-in is one device for the whole process: the tracer of an earlier start is unplugged.
        FTD2XX.Close_USB_Device()
    End Sub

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

    ''' <summary>
    ''' Starts with a new worksheet holding the files' curves; without files, Panel One, A and B.
    ''' </summary>
    Public Function StartWithCurves(ByVal ParamArray files() As String) As MainForm
        If files.Length = 0 Then files = {WriteSample(ONE_IVA, ".iva"), WriteSample(TWO_IVM, ".ivm")}
        NewAppDataFolder()
        Dim frm As MainForm = StartWithNewWorksheet()
        For Each file As String In files
            frm.ActiveWorksheet.DataDocument.ImportIvaData(file)
        Next
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Marks the worksheets saved, closes the program and unplugs the tracer.
    ''' </summary>
    Public Sub Quit(ByVal frm As MainForm)
        For Each sheet As WorkSheetForm In frm.Worksheets
            sheet.Dirty = False
        Next
        frm.Close()
        PlugIn(Nothing)
    End Sub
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
