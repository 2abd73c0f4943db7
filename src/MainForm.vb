' Runs the main MDI window that hosts IV curve worksheets and connects them to the curve tracer
' hardware. Main lets only one copy run, using a named mutex, and then starts the form. OnLoad
' loads the configuration, normalization and pyranometer settings from the per-user application
' data folder, builds the command processor and curve controller on top of the tracer, and opens a
' starting worksheet. The menu and toolbar handlers create, open, save, import, export and print
' worksheets, and they hand the shared curve controller to a worksheet before each curve
' operation. Closing a worksheet prompts to save it, and closing the form runs CleanUp, which
' writes the settings back and disposes the tracer.
Imports System.IO
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary

Public Class MainForm

#Region "Global Declarations"

    Public Const IVPC_VERSION As String = "IVPC for Windows Version 3.0.5"
    Public Const ALL_CAT As String = "All"
    Public Const UNFILED_CAT As String = "Unfiled"
    Private Const EDIT_CATEGORIES As String = "Edit Categories..."
    Private Const DEFAULT_WORKSHEET_CAPTION As String = "Untitled "
    Private Const AUTO_OFF_TEXT As String = "AUTO OFF"
    Private Const AUTO_ON_TEXT As String = "AUTO ON"
    ''' <summary>
    ''' This is the back colour of the status-bar auto label. UpdateAutoLabel uses AUTO_ON_COLOR
    ''' when the auto-curve worksheet has auto curves enabled, and this colour otherwise.
    ''' </summary>
    Private AUTO_OFF_COLOR As Color = Color.Gray
    Private AUTO_ON_COLOR As Color = Color.Green
    Public Const INSTALL_FLAG_FILE As String = "ivpcx.dll"

    '--------------------------------------------------------------------------------
    'To store the DB path file
    Const DB_HEADER As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
    Const MAX_RECENT_FILES As Integer = 6
    Public Const CONFIG_FILE_NAME As String = "IVPC.CFG"
    Public Const NORMALIZATIONS_FILE_NAME As String = "Normalizations.nrm"
    Public Const PYRANOMETER_FILE_NAME As String = "Pyranometers.pyr"
    ''' <summary>
    ''' AppDataDirectory appends this to the local application data folder. The leading backslash
    ''' supplies the separator, so the two strings join without adding one.
    ''' </summary>
    Const m_IVPC_App_Data_Path As String = "\Lorrodor\IVPC3"
    ''' <summary>
    ''' This stays DONT_RUN until Main assigns the mode after constructing the form. From then on,
    ''' IsRunningInFullMode and the FULL-only menu and toolbar items read it.
    ''' </summary>
    Private m_RunMode As NagScreen.RunModeType = NagScreen.RunModeType.DONT_RUN
    Private m_Splash As SplashScreen1
    ''' <summary>
    ''' The tracer is created with the form. OnLoad gives it the saved port type and number before
    ''' the command processor wraps it. CleanUp disposes it and sets it to Nothing, after which the
    ''' Tracer property returns Nothing.
    ''' </summary>
    Private m_Tracer As New CurveTracer
    Private m_Config As Configuration
    Private m_Normalizations As NormalizationSettings
    Private m_Pyranometers As PyranometerSettings
    ''' <summary>
    ''' Declared WithEvents so that m_AutoForm_Closed can clear it when the form it holds closes.
    ''' </summary>
    WithEvents m_AutoCurveForm As AutoCurveSetupForm
    ''' <summary>
    ''' Suffix for the next untitled caption. MakeNewWorksheet reads it before incrementing, so the
    ''' first new sheet is "Untitled 0" and the next is "Untitled 1". Numbers are not reused after a
    ''' sheet closes.
    ''' </summary>
    Private m_UntitledCount As Integer = 0

#End Region

#Region "   Properties"

	''' <summary>
	''' PrintPreview creates a new dialog here on each call. WithEvents routes its Setup event to
	''' previewDlg_Setup, which opens page setup without the print and preview buttons.
	''' </summary>
	Private WithEvents previewDlg As MyPrintPreviewDialog
    Public Property RunMode() As NagScreen.RunModeType
        Get
            Return m_RunMode
        End Get
        Set(ByVal Value As NagScreen.RunModeType)
            m_RunMode = Value
        End Set
    End Property
    ''' <summary>
    ''' True only for the FULL run mode. The page setup, import, print, print preview and normalize
    ''' commands take their enabled state from it.
    ''' </summary>
    Public ReadOnly Property IsRunningInFullMode() As Boolean
        Get
            If RunMode = NagScreen.RunModeType.FULL Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' OnLoad builds the processor around the tracer, so it is Nothing until the form has loaded.
    ''' The curve controller and the version query both use it.
    ''' </summary>
    Private m_CmdProcessor As TracerCommandProcessor
    Public ReadOnly Property CommandProcessor() As TracerCommandProcessor
        Get
            Return m_CmdProcessor
        End Get
    End Property
    WithEvents m_NewCurveController As IV_CurveController
    Public ReadOnly Property CurveController() As IV_CurveController
        Get
            Return m_NewCurveController
        End Get
    End Property
    ''' <summary>
    ''' TakeNewCurve sets this before any of its checks run, so it keeps the last requested kind of
    ''' curve even when the request is then refused.
    ''' </summary>
    Private m_TakingQuickCurve As Boolean = False
    Public ReadOnly Property TakingQuickCurve() As Boolean
        Get
            Return m_TakingQuickCurve
        End Get
    End Property
    ''' <summary>
    ''' Holds whatever object a caller places here. Nothing in this class reads or writes it apart
    ''' from the property.
    ''' </summary>
    Private m_InternalClipBoardObject As Object
    Public Property InternalClipBoardObject() As Object
        Get
            Return m_InternalClipBoardObject
        End Get
        Set(ByVal Value As Object)
            m_InternalClipBoardObject = Value
        End Set
    End Property
    Public ReadOnly Property Pyranometers() As PyranometerSettings
        Get
            Return m_Pyranometers
        End Get
    End Property
    Public ReadOnly Property Normalizations() As NormalizationSettings
        Get
            Return m_Normalizations
        End Get
    End Property
    ''' <summary>
    ''' Returns the selected normalization of the loaded settings, or Nothing when none is selected.
    ''' NormalizeToolStripButton_Click keeps offering setup while it is Nothing. LoadNormalizations
    ''' must have run first.
    ''' </summary>
    Public ReadOnly Property Normalization() As Normalization
        Get
            Return Normalizations.Selected
        End Get
    End Property
    ''' <summary>
    ''' Ends with a directory separator, so a file name can be appended directly.
    ''' </summary>
    Public ReadOnly Property AppDirectory() As String
        Get
            Return Path.GetDirectoryName(Application.ExecutablePath) & Path.DirectorySeparatorChar
        End Get
    End Property
    Public ReadOnly Property Tracer() As CurveTracer
        Get
            Return m_Tracer
        End Get
    End Property
    Public Property ComPortNumber() As Integer
        Get
            Return m_Config.ComPortNumber
        End Get
        Set(ByVal Value As Integer)
            ' The tracer receives the value first, and the configuration then stores the tracer's
            ' ComPortNumber as read back. Whatever number the tracer keeps is therefore the one
            ' saved in the configuration file.
            Tracer.ComPortNumber = Value
            m_Config.ComPortNumber = Tracer.ComPortNumber
        End Set
    End Property
    Public Property PortType() As CommPort.Connection_Type
        Get
            Return m_Config.PortType
        End Get
        Set(ByVal Value As CommPort.Connection_Type)
            ' Unlike ComPortNumber, the port type is stored exactly as given rather than read back
            ' from the tracer.
            Tracer.PortType = Value
            m_Config.PortType = Value
        End Set
    End Property
    Public ReadOnly Property Configuration() As Configuration
        Get
            Return m_Config
        End Get
    End Property
    ''' <summary>
    ''' Shared and computed on each call. CheckAppDataDirectory creates this folder before anything
    ''' is saved into it.
    ''' </summary>
    Public Shared ReadOnly Property AppDataDirectory() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & m_IVPC_App_Data_Path
        End Get
    End Property
    Public Shared ReadOnly Property ConfigPath() As String
        Get
            Return AppDataDirectory & "\" & CONFIG_FILE_NAME
        End Get
    End Property
    ''' <summary>
    ''' Returns the active MDI child only when its runtime type is exactly WorkSheetForm; a derived
    ''' form or any other child gives Nothing. Many commands treat Nothing as "no worksheet" and
    ''' disable themselves.
    ''' </summary>
    Public ReadOnly Property ActiveWorksheet() As WorkSheetForm
        Get
            If (Me.ActiveMdiChild IsNot Nothing) Then
                If (Me.ActiveMdiChild.GetType Is GetType(WorkSheetForm)) Then
                    Return CType(Me.ActiveMdiChild, WorkSheetForm)
                End If
                Return Nothing
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' A new list is built on each call, so callers may close sheets while walking the result
    ''' without changing it.
    ''' </summary>
    Public ReadOnly Property Worksheets() As List(Of WorkSheetForm)
        Get
            Dim sheets As New List(Of WorkSheetForm)
            Dim frm As Form
			For Each frm In Me.MdiChildren
				If (frm.GetType Is GetType(WorkSheetForm)) Then
					Dim i As Integer
					' A disposed or disposing child is skipped. A worksheet that is closing is
					' therefore not offered to FindWorksheet, CheckIfDataDocumentActive or
					' UpdateContrastMode.
					If (frm.IsDisposed = True) Or (frm.Disposing = True) Then
						i = 1
					Else
						sheets.Add(CType(frm, WorkSheetForm))
					End If
				End If
			Next
            Return sheets
        End Get
    End Property

#End Region

#Region "   Worksheet and Data Management Operations"

    ''' <summary>
    ''' Asks for an .ivd file and passes the chosen path to the overload below. Cancelling returns
    ''' Nothing without opening anything.
    ''' </summary>
    Private Function OpenWorksheet() As WorkSheetForm
        '--------------------------------------------------------------------------------
        Dim result As DialogResult
        OpenFileDialog.DefaultExt = ".ivd"
        OpenFileDialog.AddExtension = True
        ' Cleared so the dialog does not start on a name left over from an earlier Open or Import.
        OpenFileDialog.FileName = ""
        OpenFileDialog.Filter = "IV Curve Files (*.ivd)|*.ivd"
        result = OpenFileDialog.ShowDialog()
        If (result = DialogResult.OK) Then
            Return OpenWorksheet(OpenFileDialog.FileName)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Loads a data document into a new worksheet and returns that worksheet. It returns Nothing
    ''' when loading fails, or when the file is already shown, in which case that sheet is activated
    ''' instead. The already-open test compares the data document's FileName with the path exactly
    ''' as given. OnLoad and the Open menu treat Nothing as no new sheet.
    ''' </summary>
    Private Function OpenWorksheet(ByVal filename As String) As WorkSheetForm
        '--------------------------------------------------------------------------------
        Dim doc As IvDataDocument
        Dim ws As WorkSheetForm
        Dim openSheet As WorkSheetForm

        'First check if the selected data document has already been opened
        openSheet = CheckIfDataDocumentActive(filename)
        If (openSheet IsNot Nothing) Then
            'Activate the selected datadocument if it is in a worksheet already
            openSheet.Activate()
            Return Nothing
        End If

        ' The wait cursor is reset on every exit path: in the load Catch, and in the Finally of
        ' the second block.
        Cursor = Cursors.WaitCursor
		Try
			' A load failure is logged and reported, and the method returns here before any
			' worksheet is created.
			doc = IvDataDocument.Load(filename)
		Catch ex As Exception
			ExceptionHandler.LogException(ex, False)
			MessageBox.Show(ex.Message, "Error Opening IV Data Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Cursor = Cursors.Default
			Return Nothing
		Finally

		End Try

		ws = Nothing
		Try
			'Double check to see if the selected datadocument is still open
			ws = CheckIfDataDocumentActive(filename)
			If (ws IsNot Nothing) Then
				ws.Activate()
				Return Nothing
			End If
			ws = New WorkSheetForm(doc)
			' The caption is the bare file name. The full path stays in Filename, where it is used
			' for matching and for the recent list.
			ws.Text = Path.GetFileName(ws.Filename)
			ws.IsHighContrastMode = Configuration.IsHighContrastMode
			AddWorksheet(ws)
		Catch ex As Exception
			ExceptionHandler.LogExceptionWithUserResponse(ex)
			MessageBox.Show(ex.Message, "Error Opening Worksheet", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		Finally
			Cursor = Cursors.Default
		End Try

		Return ws

	End Function
    ''' <summary>
    ''' Close raises the worksheet's Closing event, which WorkSheetClosing uses to ask about unsaved
    ''' changes and possibly cancel. A Nothing argument does nothing.
    ''' </summary>
    Private Sub CloseWorkSheet(ByVal workSheet As WorkSheetForm)
		'--------------------------------------------------------------------------------
		'Closes the given worksheet
		If (workSheet IsNot Nothing) Then
			workSheet.Close()
		End If
	End Sub
	''' <summary>
	''' SaveWorkSheet returns False when the sheet is left unsaved: the save failed, or Save As was
	''' refused or cancelled. WorkSheetClosing uses False to keep the sheet open.
	''' </summary>
	Private Function SaveWorkSheet(ByVal workSheet As WorkSheetForm) As Boolean
		'--------------------------------------------------------------------------------
		Dim worksheetFilename As String
		Dim worksheetExt As String
		Dim fs As IO.FileStream = Nothing
		Dim writer As IO.StreamWriter = Nothing

		worksheetFilename = workSheet.Filename
		worksheetExt = IO.Path.GetExtension(worksheetFilename)
		' A Filename with no extension, or with any extension other than .ivd, sends the sheet to
		' Save As so that an .ivd name is chosen first.
		If (worksheetExt <> ".ivd") Then
			Return SaveWorkSheetAs(workSheet)
		End If

		Try
			workSheet.Save()
		Catch ex As Exception
			If (writer IsNot Nothing) Then writer.Close()
		End Try

		' A failed save has shown its error and left the sheet dirty.
		Return Not workSheet.Dirty
	End Function
    ''' <summary>
    ''' Save As refuses any name already used by an open worksheet and returns False, as it does
    ''' when the dialog is cancelled or the save fails.
    ''' </summary>
    Private Function SaveWorkSheetAs(ByVal workSheet As WorkSheetForm) As Boolean
        '--------------------------------------------------------------------------------
        Dim writer As IO.StreamWriter = Nothing

        ' The shared SaveFileDialog is reconfigured on each call because Export sets a different
        ' filter, title and default extension on the same dialog.
        SaveFileDialog.DefaultExt = ".ivd"
        SaveFileDialog.AddExtension = True
        SaveFileDialog.Filter = "IVPC Data Files (*.ivd)|*.ivd"
        SaveFileDialog.FileName = "Curves_"
        SaveFileDialog.Title = "Save IV Data AS"
        If (SaveFileDialog.ShowDialog() = DialogResult.OK) Then
            If (FindWorksheet(SaveFileDialog.FileName) IsNot Nothing) Then
                Dim s As String = ("You cannot save this IV data with the same file name as another open IV data file " & Chr(34) & IO.Path.GetFileName(SaveFileDialog.FileName) & Chr(34))
                MessageBox.Show(s, "IVPC", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            '--------------------------------------------------------------------------------
            'The immediate file there is created and the file name is put in the list of recent worksheets
            Try
                workSheet.SaveAs(SaveFileDialog.FileName)
                ' This reads workSheet.Filename after SaveAs, so the recent list gets the new
                ' name. A failed save leaves the sheet dirty and adds nothing.
                If Not workSheet.Dirty Then AddRecentFile(workSheet.Filename)
            Catch ex As Exception
                If (writer IsNot Nothing) Then writer.Close()
            End Try
        Else
            Return False
        End If
        Return Not workSheet.Dirty
    End Function
	''' <summary>
	''' Creates an untitled worksheet around a new data document, using properties from the
	''' configured template, then shows and returns it. On failure the error is logged and shown,
	''' and Nothing is returned.
	''' </summary>
	Private Function MakeNewWorksheet() As WorkSheetForm
		'--------------------------------------------------------------------------------
		Try
			Dim worksheet As WorkSheetForm
			Dim dataDocument As New IvDataDocument
			' The template is passed through Clone rather than assigned directly. Only
			' SaveWorksheetTemplate replaces the template itself.
			dataDocument.Properties = Configuration.DefaultWorksheetProperties.Clone()
			worksheet = New WorkSheetForm(dataDocument)
			worksheet.Text = DEFAULT_WORKSHEET_CAPTION & m_UntitledCount.ToString
			worksheet.IsHighContrastMode = Configuration.IsHighContrastMode
			AddWorksheet(worksheet)
			' The counter advances only after AddWorksheet returns, so a failure while adding does
			' not use up a number.
			m_UntitledCount += 1
			' Marked dirty so that closing the new sheet asks whether to save, even when nothing
			' has been entered yet.
			worksheet.Dirty = True
			Return worksheet
		Catch ex As Exception
			ExceptionHandler.LogException(ex, True)
			MessageBox.Show(ex.Message, "Error Creating Worksheet", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function
    ''' <summary>
    ''' Makes the given sheet's properties the template for sheets that MakeNewWorksheet creates
    ''' later. A Nothing sheet leaves the template unchanged. The configuration holding the template
    ''' is written to disk in CleanUp.
    ''' </summary>
    Private Sub SaveWorksheetTemplate(ByVal sheet As WorkSheetForm)
        '----------------------------------------------------------------------------------------------------
        If (sheet Is Nothing) Then Exit Sub
        Configuration.DefaultWorksheetProperties = sheet.Properties
    End Sub
	''' <summary>
	''' OpenWorksheet and MakeNewWorksheet both pass their sheets through here. Each sheet becomes
	''' an MDI child, receives the shared curve controller, is shown maximized, and gets the
	''' closing, tab and auto-curve handlers that RemoveWorksheetEventHandlers later detaches. A
	''' sheet that has a file name is also put at the top of the recent list.
	''' </summary>
	Private Sub AddWorksheet(ByVal worksheet As WorkSheetForm)
		'--------------------------------------------------------------------------------
		If (worksheet IsNot Nothing) Then
			worksheet.MdiParent = Me
			worksheet.CurveController = Me.CurveController
			ShowWorksheet(worksheet)
			' Passing through Normal before Maximized ensures a state change takes place even if
			' the child already counts as maximized.
			worksheet.WindowState = FormWindowState.Normal
			worksheet.WindowState = FormWindowState.Maximized

			AddHandler worksheet.TabChanged, AddressOf WorksheetTabChangedEventHandler
			AddHandler worksheet.Closing, AddressOf WorkSheetClosing
			AddHandler worksheet.AutoCurveStatusChanged, AddressOf WorksheetAutoCurve_StatusChanged
			' Mono raises no MdiChildActivate when the last worksheet closes.
			AddHandler worksheet.FormClosed, Sub() OnMdiChildActivate(EventArgs.Empty)
			' An untitled sheet with a Nothing file name is not added to the recent list.
			If (worksheet.Filename IsNot Nothing) Then AddRecentFile(worksheet.Filename)
		End If
	End Sub
    ''' <summary>
    ''' Sizes the child to fill the client area above the strpButtons strip, leaving a 4-pixel
    ''' margin. It is moved to the top-left corner after Show.
    ''' </summary>
    Private Sub ShowWorksheet(ByVal worksheet As WorkSheetForm)
        worksheet.Height = ClientSize.Height - strpButtons.Height - 4
        worksheet.Width = ClientSize.Width - 4
        worksheet.Show()
        worksheet.Location = New Point(0, 0)
    End Sub
	''' <summary>
	''' Matches on the worksheet's Filename with a plain string comparison and returns the first
	''' match, or Nothing. SaveWorkSheetAs uses it to refuse a name that is already in use.
	''' </summary>
	Private Function FindWorksheet(ByVal wsFileName As String) As WorkSheetForm
		'--------------------------------------------------------------------------------
		Dim worksheet As WorkSheetForm
		For Each worksheet In Me.Worksheets
			If (worksheet.Filename = wsFileName) Then Return worksheet
		Next
		Return Nothing
	End Function
	''' <summary>
	''' Exports curves from the active worksheet into a file, and the file's extension picks the
	''' format. Which curves are exported depends on the worksheet state: the shown curve, the
	''' curves of a multi-curve tab, or a range the user picks from the data list. Nothing happens
	''' when there is no active worksheet.
	''' </summary>
	Private Sub Export()
		'--------------------------------------------------------------------------------
		'This is where data is pulled out of the application and put into a file
		Dim ws As WorkSheetForm
		Cursor.Current = Cursors.WaitCursor
		Try
			Dim cancel As Boolean
			Dim c As CurveList
			Dim dlg As ExportOptionsDlg
            Dim selectedCurves As CurveList
            Dim checkedCurves As CurveList
			Dim selectedCount As Integer
			Dim checkedCount As Integer

			ws = ActiveWorksheet
			cancel = False
			c = Nothing
			If (ws IsNot Nothing) Then
				Select Case ws.State
					' Both single-curve views export only the curve on the selected tab, wrapped
					' in a one-item list.
					Case WorkSheetForm.WorksheetState.Curve, WorkSheetForm.WorksheetState.NewCurve
						c = New CurveList
						c.Add(CType(ws.tabSheet.SelectedTab, CurveTab).Curve)

					Case WorkSheetForm.WorksheetState.MultiCurve
						c = CType(ws.tabSheet.SelectedTab, MultiCurveTab).Curves

					' The dialog opens preset to the narrowest non-empty range. With 2 curves
					' selected it starts on Selection; with none selected and 3 checked it starts
					' on Checked; with neither it starts on All. The user can still change it.
					Case WorkSheetForm.WorksheetState.DataList
						dlg = New ExportOptionsDlg
						selectedCurves = ws.GetSelectedCurves
						checkedCurves = ws.DataList.GetCheckedCurves
						selectedCount = selectedCurves.Count
						checkedCount = checkedCurves.Count

						If (selectedCount > 0) Then
							dlg.CurveRange = ExportOptionsDlg.CurveRanges.Selection
						ElseIf (checkedCount > 0) Then
							dlg.CurveRange = ExportOptionsDlg.CurveRanges.Checked
						Else
							dlg.CurveRange = ExportOptionsDlg.CurveRanges.All
						End If

						' Cancelling the range dialog skips the file dialog altogether.
						If (dlg.ShowDialog <> Windows.Forms.DialogResult.OK) Then
							cancel = True
						Else
							Select Case dlg.CurveRange
								Case ExportOptionsDlg.CurveRanges.Selection
									c = selectedCurves
								Case ExportOptionsDlg.CurveRanges.Checked
									c = checkedCurves
								Case Else
									c = ws.DataDocument.Curves
							End Select
						End If

					Case Else
						Dim i As Integer = 1

				End Select
				' The file dialog is shared with Save As, so its filter, title and default
				' extension are set again here.
				If (cancel = False) Then
					SaveFileDialog.FileName = "Export_Curves"
					Dim exportFilter As String = "XML Data Files (*.xml)|*.xml"
					exportFilter &= "|IVPC ASCII Files (*.iva)|*.iva"
					exportFilter &= "|IVM Data Files (*.ivm)|*.ivm"
					SaveFileDialog.Filter = exportFilter
					SaveFileDialog.Title = "Export IV Curves"
					SaveFileDialog.DefaultExt = ".xml"
					SaveFileDialog.AddExtension = True
					If (SaveFileDialog.ShowDialog() = DialogResult.OK) Then
						Try
							Cursor = Cursors.WaitCursor
							' The chosen file's extension picks the format. .iva and .ivm give
							' those formats, and any other extension, .xml included, exports XML.
							If (Path.GetExtension(SaveFileDialog.FileName) = ".iva") Then
								ws.DataDocument.Export(c, SaveFileDialog.FileName, IvDataDocument.ExportFileTypes.IVA)
							ElseIf (Path.GetExtension(SaveFileDialog.FileName) = ".ivm") Then
								ws.DataDocument.Export(c, SaveFileDialog.FileName, IvDataDocument.ExportFileTypes.IVM)
							Else
								ws.DataDocument.Export(c, SaveFileDialog.FileName, IvDataDocument.ExportFileTypes.XML)
							End If
						Catch ex As Exception
							MessageBox.Show(("Errors occured during export." & vbCrLf & ex.Message), "Export Errors", MessageBoxButtons.OK, MessageBoxIcon.Error)
						Finally
							Cursor = Cursors.Default
						End Try
					End If
				End If

			End If
		Catch ex As Exception
			ExceptionHandler.LogExceptionWithUserResponse(ex)
			MessageBox.Show(ex.Message, "Error Exporting Data", MessageBoxButtons.OK, MessageBoxIcon.Error)

		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

#End Region

#Region "   Configuration Operations"

    ''' <summary>
    ''' Reads the configuration that SaveConfiguration wrote to ConfigPath. When the file is missing
    ''' or cannot be deserialized, a default Configuration is used, so later code finds m_Config
    ''' set.
    ''' </summary>
    Private Sub LoadConfiguration()
        '----------------------------------------------------------------------------------------------------
        If (File.Exists(ConfigPath) = True) Then
            Dim fs As FileStream = File.OpenRead(ConfigPath)
            Try
                Dim bf As New BinaryFormatter
                ' The binder from PyranometerSettings is set before deserializing, so type
                ' resolution during the read goes through it.
                bf.Binder = New PyranometerSettings.SettingsBinder(True)
                m_Config = CType(bf.Deserialize(fs), Configuration)
            Catch ex As Exception
                m_Config = New Configuration
            Finally
                ' The stream is closed in Finally whether or not the read succeeded.
                If (fs IsNot Nothing) Then fs.Close()
            End Try
        Else
            m_Config = New Configuration
        End If
    End Sub
    ''' <summary>
    ''' The setup form receives the shared NormalizationSettings object. Whatever that object holds
    ''' afterwards is written by SaveNormalizations during CleanUp.
    ''' </summary>
    Private Sub OpenNormalizationSetupDialog()
        '================================================================================
        Dim frmNormSetup As NormalizeSetupForm
        frmNormSetup = New NormalizeSetupForm(Me.Normalizations)
        frmNormSetup.IsHighContrastMode = Configuration.IsHighContrastMode
        frmNormSetup.ShowDialog()
    End Sub
    ''' <summary>
    ''' A load error and a load that returns Nothing both leave an empty NormalizationSettings, so
    ''' m_Normalizations is never Nothing after this runs.
    ''' </summary>
    Private Sub LoadNormalizations()
        '----------------------------------------------------------------------------------------------------
        Try
            m_Normalizations = NormalizationSettings.Load(AppDataDirectory & "\" & NORMALIZATIONS_FILE_NAME)
        Catch ex As Exception
            m_Normalizations = New NormalizationSettings
        End Try
        If (m_Normalizations Is Nothing) Then
            m_Normalizations = New NormalizationSettings
        End If
    End Sub
    ''' <summary>
    ''' Uses the same fallback as LoadNormalizations: a load error or a Nothing result gives a new
    ''' PyranometerSettings. OnLoad later reads PyranometerInputs(0) and (1) from it.
    ''' </summary>
    Private Sub LoadPyranometers()
        '----------------------------------------------------------------------------------------------------
        Try
            m_Pyranometers = PyranometerSettings.Load(AppDataDirectory & "\" & PYRANOMETER_FILE_NAME)
        Catch ex As Exception
            m_Pyranometers = New PyranometerSettings
        End Try
        If (m_Pyranometers Is Nothing) Then
            m_Pyranometers = New PyranometerSettings
        End If
    End Sub
    ''' <summary>
    ''' Creates the per-user folder if it is missing. Each save method calls this first, so the
    ''' first save on a new machine finds the folder in place.
    ''' </summary>
    Private Sub CheckAppDataDirectory()
        '----------------------------------------------------------------------------------------------------
        If (Directory.Exists(AppDataDirectory) = False) Then
            Directory.CreateDirectory(AppDataDirectory)
        End If
    End Sub
    ''' <summary>
    ''' Writes m_Config with BinaryFormatter in the format that LoadConfiguration reads. Errors are
    ''' caught without a message, so after a failed save the next start uses either the old file or
    ''' defaults.
    ''' </summary>
    Private Sub SaveConfiguration()
        '----------------------------------------------------------------------------------------------------
        Dim fs As FileStream = Nothing
        Try
            CheckAppDataDirectory()
            ' FileMode.Create replaces any existing file with the new contents.
            fs = File.Open(ConfigPath, FileMode.Create)
            Dim bf As New BinaryFormatter
            bf.Serialize(fs, m_Config)
        Catch ex As Exception
        Finally
            If (fs IsNot Nothing) Then fs.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Unlike SaveConfiguration, errors here are not caught. They pass through CleanUp to
    ''' OnClosing, which reports them.
    ''' </summary>
    Private Sub SaveNormalizations()
        '----------------------------------------------------------------------------------------------------
        CheckAppDataDirectory()
        Normalizations.SaveAs(AppDataDirectory & "\" & NORMALIZATIONS_FILE_NAME)
    End Sub
    Private Sub SavePyranometers()
        '----------------------------------------------------------------------------------------------------
        CheckAppDataDirectory()
        Pyranometers.SaveAs(AppDataDirectory & "\" & PYRANOMETER_FILE_NAME)
    End Sub

#End Region

#Region "   Menus and Dialog Operations"

    ''' <summary>
    ''' Shows AUTO ON only when a worksheet has auto curves active and that sheet's AutoForm reports
    ''' auto curves enabled; otherwise it shows AUTO OFF. WorksheetAutoCurve_StatusChanged calls it
    ''' on each status change, and OnLoad sets the first text.
    ''' </summary>
    Private Sub UpdateAutoLabel()
        '--------------------------------------------------------------------------------
        Dim sheet As WorkSheetForm
        sheet = GetAutoCurveWorksheet()
        If ((sheet IsNot Nothing) AndAlso (sheet.AutoForm.AutoCurveEnabled = True)) Then
            tsbAutoLabel.Text = AUTO_ON_TEXT
            tsbAutoLabel.BackColor = AUTO_ON_COLOR
        Else
            tsbAutoLabel.Text = AUTO_OFF_TEXT
            tsbAutoLabel.BackColor = AUTO_OFF_COLOR
        End If
        ' Puts the caret before the last character with nothing selected, for example at position
        ' 6 of the 7-character "AUTO ON".
        tsbAutoLabel.Select(tsbAutoLabel.Text.Length - 1, 0)
    End Sub
	''' <summary>
	''' Moves the file name to the top of the saved recent list, first removing every earlier copy,
	''' and then rebuilds the menu, which trims the list. For example, adding d to [a, b, c, d, e,
	''' f] gives [d, a, b, c, e, f]. Adding g then gives [g, d, a, b, c, e, f], and the refresh
	''' drops f. Errors are ignored.
	''' </summary>
	Private Sub AddRecentFile(ByVal fileName As String)
		'--------------------------------------------------------------------------------
		'On the form there is a list of recent worksheet files. This is only a list of 6 so this 
		'adds to the list of 6 and removes the old ones. 
		Try
			Dim fileList As List(Of String) = Nothing
			fileList = Configuration.RecentWorksheetFiles
			If (fileList IsNot Nothing) Then
				' A loop is used rather than a single Remove, because Remove takes out only the
				' first occurrence.
				While (fileList.Contains(fileName) = True)
					fileList.Remove(fileName)
				End While
				fileList.Insert(0, fileName)
				RefreshRecentFileMenu()
			End If
		Catch ex As Exception
			Dim i As Integer = 1
		End Try
	End Sub
	''' <summary>
	''' Trims the configuration's recent list to its first six entries and rebuilds the Recent
	''' Worksheets submenu from it, one item per file, each using RecentFileMenu_Click as its
	''' handler. The trim changes the stored list itself, so SaveConfiguration writes the shortened
	''' list.
	''' </summary>
	Private Sub RefreshRecentFileMenu()
		'--------------------------------------------------------------------------------
		'Refreshes the list (that above is adding to it (the most recent 6 files).
		Try
			Dim fileList As List(Of String) = Nothing
			Dim fileMenu As ToolStripMenuItem = Nothing
			fileList = Configuration.RecentWorksheetFiles
			fileMenu = RecentWorksheetsToolStripMenuItem
			If (fileList IsNot Nothing) Then
				' The limit of six is written into this loop itself. The oldest entries sit at the
				' end and are removed first.
				While (fileList.Count > 6)
					fileList.RemoveAt(fileList.Count - 1)
				End While
				fileMenu.DropDownItems.Clear()
				Dim filename As String
				For Each filename In fileList
					fileMenu.DropDownItems.Add(filename, Nothing, AddressOf RecentFileMenu_Click)
				Next
			End If
		Catch ex As Exception
			Dim i As Integer = 1
		End Try
	End Sub
	''' <summary>
	''' The clicked item's text is the full path. It is matched against the open worksheets first,
	''' and a matching sheet is activated; otherwise the file is opened. Errors are ignored.
	''' </summary>
	Private Sub RecentFileMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		'--------------------------------------------------------------------------------
		Dim filename As String
		Try
			filename = CType(sender, ToolStripMenuItem).Text
			Dim sheet As WorkSheetForm
			For Each sheet In Me.Worksheets
				If sheet.Filename = filename Then
					sheet.Activate()
					Exit Sub
				End If
			Next
			Me.OpenWorksheet(filename)
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Enables the print menu item for the four listed worksheet states and leaves it unchanged for
	''' any other state. The File menu's DropDownOpening handler recomputes it before the menu is
	''' shown.
	''' </summary>
	Private Sub WorksheetTabChangedEventHandler(ByVal sender As Object, ByVal state As IVPC3.WorkSheetForm.WorksheetState)
		'--------------------------------------------------------------------------------
		Select Case state
			Case WorkSheetForm.WorksheetState.Curve
				PrintToolStripMenuItem.Enabled = True
			Case WorkSheetForm.WorksheetState.DataList
				PrintToolStripMenuItem.Enabled = True
			Case WorkSheetForm.WorksheetState.MultiCurve
				PrintToolStripMenuItem.Enabled = True
			Case WorkSheetForm.WorksheetState.NewCurve
				PrintToolStripMenuItem.Enabled = True
		End Select
	End Sub
	''' <summary>
	''' Handles each worksheet's Closing event. A clean sheet closes with no prompt. For a dirty
	''' sheet, Yes saves and cancels the close if SaveWorkSheet returns False; Cancel keeps the
	''' sheet open; No closes it without saving. Handlers are detached only when the close goes
	''' ahead after a prompt.
	''' </summary>
	Private Sub WorkSheetClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
		'--------------------------------------------------------------------------------
		Dim worksheet As WorkSheetForm
		Dim s As String
		Dim result As DialogResult
		' The sender must be exactly a WorkSheetForm; anything else is ignored.
		If (sender.GetType Is GetType(WorkSheetForm)) Then
			worksheet = CType(sender, WorkSheetForm)
			If (worksheet.Dirty = True) Then
				s = "Do you want to save changes to " & Chr(34) & worksheet.Text & Chr(34) & "?"
				result = MessageBox.Show(s, "IVPC", MessageBoxButtons.YesNoCancel)
				If (result = DialogResult.Yes) Then
					' Save As may show its own dialog here. Cancelling that dialog keeps the
					' worksheet open rather than losing the changes.
					If (SaveWorkSheet(worksheet) = False) Then
						e.Cancel = True
					Else
						RemoveWorksheetEventHandlers(worksheet)
					End If
				ElseIf (result = DialogResult.Cancel) Then
					e.Cancel = True
				Else
					result = DialogResult.No
					RemoveWorksheetEventHandlers(worksheet)
				End If
			End If
		End If
	End Sub
    ''' <summary>
    ''' Detaches the three named handlers that AddWorksheet added. The FormClosed lambda stays
    ''' attached, so closing a sheet still refreshes the toolbar through OnMdiChildActivate.
    ''' </summary>
    Private Sub RemoveWorksheetEventHandlers(ByVal worksheet As WorkSheetForm)
        '----------------------------------------------------------------------------------------------------
        RemoveHandler worksheet.TabChanged, AddressOf WorksheetTabChangedEventHandler
        RemoveHandler worksheet.Closing, AddressOf WorkSheetClosing
        RemoveHandler worksheet.AutoCurveStatusChanged, AddressOf WorksheetAutoCurve_StatusChanged
    End Sub
	''' <summary>
	''' Works like FindWorksheet but matches on the data document's FileName. OpenWorksheet calls it
	''' before and after loading so the same file does not get a second worksheet.
	''' </summary>
	Private Function CheckIfDataDocumentActive(ByVal dataDocFilename As String) As WorkSheetForm
		'--------------------------------------------------------------------------------
		Dim worksheet As WorkSheetForm
		For Each worksheet In Me.Worksheets
			If (worksheet.DataDocument.FileName = dataDocFilename) Then Return worksheet
		Next
		Return Nothing
	End Function
    ''' <summary>
    ''' Runs from OnClosing to save state before the window goes. The active worksheet's file
    ''' becomes LastFile, which OnLoad opens on the next start. An exception from the normalization
    ''' or pyranometer save skips the remaining steps, including disposal of the tracer.
    ''' </summary>
    Protected Sub CleanUp()
        '----------------------------------------------------------------------------------------------------
        If (Me.ActiveWorksheet IsNot Nothing) Then Me.Configuration.LastFile = Me.ActiveWorksheet.Filename
        SaveConfiguration()
        SaveNormalizations()
        SavePyranometers()
        ' The field is set to Nothing after disposal, so the Tracer property returns Nothing from
        ' then on.
        If (m_Tracer IsNot Nothing) Then
            m_Tracer.Dispose()
            m_Tracer = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Main registers this before any form exists. With CatchException mode set, unhandled
    ''' UI-thread exceptions come here. The message is shown and the exception logged, then
    ''' ExitThread ends this thread's message loop, which ends Application.Run in Main.
    ''' </summary>
    Private Shared Sub Application_ThreadException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        MessageBox.Show("Application thread exception, program will be stopped. Check logfile.txt file for details. " & e.Exception.Message, "Application Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ExceptionHandler.LogException(e.Exception, True)
        Application.ExitThread()
    End Sub
	''' <summary>
	''' Opens a maximized print preview of the active worksheet. From the data list it first asks
	''' what to print and stores the answer in the sheet's page settings. Choosing print inside the
	''' preview calls Print(False), which skips that question. If there is no active worksheet, the
	''' error is thrown inside the Try and reported as a preview error.
	''' </summary>
	Private Sub PrintPreview()
		'--------------------------------------------------------------------------------
		Try
			' The chosen values are written back whichever button closed the dialog.
			If (ActiveWorksheet.State = WorkSheetForm.WorksheetState.DataList) Then
				Dim printWhatDlg As New PrintWhatDialog
				printWhatDlg.PrintAs = ActiveWorksheet.Properties.PageSettings.PrintAs
				printWhatDlg.CurveRange = ActiveWorksheet.Properties.PageSettings.PrintRange
				printWhatDlg.ShowDialog()
				ActiveWorksheet.Properties.PageSettings.PrintAs = printWhatDlg.PrintAs
				ActiveWorksheet.Properties.PageSettings.PrintRange = printWhatDlg.CurveRange
			End If
			' A new dialog is made each time and assigned to the WithEvents field, so its Setup
			' event reaches previewDlg_Setup.
			previewDlg = New MyPrintPreviewDialog
			PrintDocument1.DefaultPageSettings = ActiveWorksheet.Properties.PageSettings
			previewDlg.Document = PrintDocument1
			previewDlg.WindowState = FormWindowState.Maximized
			previewDlg.ShowDialog()
			If (previewDlg.Action = MyPrintPreviewDialog.ActionValue.PRINT) Then
				Print(False)
			End If
		Catch ex As Exception
			ExceptionHandler.LogExceptionWithUserResponse(ex)
			MessageBox.Show(ex.Message, "Print Preview Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
    ''' <summary>
    ''' Prints the active worksheet through the standard print dialog. When askForSettings is True
    ''' and the sheet shows the data list, the print-what question is asked first. The page and
    ''' printer settings come from the worksheet, and the worksheet draws the pages through the
    ''' PrintDocument1 handlers.
    ''' </summary>
    Private Sub Print(ByVal askForSettings As Boolean)
        '--------------------------------------------------------------------------------
        Try
            If (askForSettings = True) AndAlso (ActiveWorksheet.State = WorkSheetForm.WorksheetState.DataList) Then
                Dim printWhatDlg As New PrintWhatDialog
                printWhatDlg.PrintAs = ActiveWorksheet.Properties.PageSettings.PrintAs
                printWhatDlg.CurveRange = ActiveWorksheet.Properties.PageSettings.PrintRange
                printWhatDlg.ShowDialog()
                ActiveWorksheet.Properties.PageSettings.PrintAs = printWhatDlg.PrintAs
                ActiveWorksheet.Properties.PageSettings.PrintRange = printWhatDlg.CurveRange
            End If
            PrintDocument1.DefaultPageSettings = ActiveWorksheet.Properties.PageSettings
            PrintDocument1.PrinterSettings = ActiveWorksheet.Properties.PageSettings.PrinterSettings
            ' Under Mono a preview leaves its own controller on the document.
            PrintDocument1.PrintController = New PrintControllerWithStatusDialog(New Printing.StandardPrintController)
            ' With AllowSomePages off, no page range can be entered; AllowSelection lets the
            ' dialog offer a selection choice.
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = True
            If (PrintDialog1.ShowDialog() = DialogResult.OK) Then
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            ExceptionHandler.LogExceptionWithUserResponse(ex)
            MessageBox.Show(ex.Message, "Printing Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	''' <summary>
	''' Shows page setup for the active worksheet. On OK, it stores the new settings in the sheet
	''' and on PrintDocument1, runs the preview or print the dialog asked for, and marks the sheet
	''' dirty so the change is saved with it. The two flags control which extra buttons the dialog
	''' shows, and the preview's setup passes False for both.
	''' </summary>
	Private Sub PageSetup(ByVal showPrintButton As Boolean, ByVal showPreviewButton As Boolean)
		'--------------------------------------------------------------------------------
		Try
			Dim pgSetupDlg As New PageSetupDialog
			pgSetupDlg.PageSettings = ActiveWorksheet.Properties.PageSettings
			pgSetupDlg.ShowPreviewButton = showPreviewButton
			pgSetupDlg.ShowPrintButton = showPrintButton
			PrintDocument1.DefaultPageSettings = ActiveWorksheet.Properties.PageSettings
			If (pgSetupDlg.ShowDialog() = DialogResult.OK) Then
				ActiveWorksheet.Properties.PageSettings = pgSetupDlg.PageSettings
				PrintDocument1.DefaultPageSettings = ActiveWorksheet.Properties.PageSettings
				' Action is read only after OK; cancelling discards the dialog's settings and
				' starts nothing.
				Select Case pgSetupDlg.Action
					Case PageSetupDialog.ActionValue.PREVIEW
						Me.PrintPreview()

					Case PageSetupDialog.ActionValue.PRINT
						Me.Print(True)

				End Select
				ActiveWorksheet.Dirty = True
			End If
        Catch ex As Exception
            Dim exHandler As New ExceptionHandler
            ExceptionHandler.LogExceptionWithUserResponse(ex)
            MessageBox.Show(ex.Message, "Page Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class

#Region "   MainForm"

#Region " MainForm Creation and Startup "
Partial Public Class MainForm
    '--------------------------------------------------------------------------------
    Public Sub New()

        '---------------------------
        ' Show Splash Screen
        '---------------------------
        m_Splash = New SplashScreen1
        ' The splash is owned by the main form and shown before InitializeComponent runs, so it is
        ' on screen while the form's controls are built. OnLoad closes it.
        m_Splash.Owner = Me
        m_Splash.lblVersion.Text = IVPC_VERSION
        m_Splash.Show()
        ' Under Mono the window is mapped and painted only once its messages are handled.
        Application.DoEvents()
        m_Splash.Refresh()

        InitializeComponent()
        ' The clicks reach the hosted text box; Mono's ToolStripTextBox raises no Click of its own.
        AddHandler tsbAutoLabel.TextBox.Click, AddressOf tsbAutoLabel_Click

    End Sub
    ''' <summary>
    ''' Entry point. A second start only brings the first running copy forward and exits. The first
    ''' start sets the run mode, runs the main form, and holds the mutex until the message loop
    ''' ends.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()

        AddHandler Application.ThreadException, AddressOf Application_ThreadException

		' This must be set before any form is created. With CatchException, UI-thread exceptions
		' go to Application_ThreadException.
		Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException, True)
        Dim dteInstalled As DateTime
        Dim createdNew As Boolean
        ' createdNew is True only for the process that creates the named mutex and takes initial
        ' ownership of it. Any later start sees False.
        Dim mut As Mutex = New Mutex(True, "IVPC_MUTEX", createdNew)

		'-Checks if IVPC is already running, if so it wakes up the already running copy of IVPC.
		If (createdNew = False) Then
			Dim ivpcProcess() As System.Diagnostics.Process
			Dim selectedIVPC As Integer
			Dim leastRecentlyStarted As DateTime
			Dim i As Integer
			' Lists every process named IVPC3, this one included. Starting from the current time,
			' the loop keeps the one with the earliest start time, which is the copy already
			' running rather than this newer one.
			ivpcProcess = System.Diagnostics.Process.GetProcessesByName("IVPC3")
			leastRecentlyStarted = Now()
			selectedIVPC = 0
			For i = 0 To ivpcProcess.Length - 1
				If (ivpcProcess(i).StartTime() < leastRecentlyStarted) Then
					leastRecentlyStarted = ivpcProcess(i).StartTime()
					selectedIVPC = i
				End If
			Next
			' The older copy's main window receives two show commands in turn, and this process
			' returns without running its own form.
			Win32.ShowWindowAsync(ivpcProcess(selectedIVPC).MainWindowHandle, 2)
			Win32.ShowWindowAsync(ivpcProcess(selectedIVPC).MainWindowHandle, 9)
			Exit Sub
		End If

        Application.EnableVisualStyles()
        dteInstalled = File.GetLastAccessTime(Application.ExecutablePath)

        Dim mode As NagScreen.RunModeType

        ' The mode is set to FULL here, so the form runs with the FULL-only commands enabled.
        mode = NagScreen.RunModeType.FULL
        If (mode <> NagScreen.RunModeType.DONT_RUN) Then   ' if it should run ...
            Thread.CurrentThread.Name = "MainThread"
            ' The form is constructed before its run mode is set; nothing in the constructor reads
            ' RunMode.
            Dim frmMain As New MainForm
            frmMain.RunMode = mode
            Application.Run(frmMain)
        Else
            Application.Exit()
            Exit Sub
        End If

        ' Keeps the mutex object reachable until Application.Run returns, so it is not collected
        ' while the application runs and the single-copy check stays in force.
        GC.KeepAlive(mut)

    End Sub
    ''' <summary>
    ''' Startup order matters. Settings are loaded before anything reads Configuration, the tracer
    ''' gets its port before the command processor wraps it, and the curve controller is built from
    ''' the loaded pyranometers and that processor. A starting worksheet is then opened from the
    ''' last file or the command line, the splash closes, and the user is asked until a worksheet
    ''' exists. The toolbar name boxes are bound last.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        '--------------------------------------------------------------------------------
        MyBase.OnLoad(e)

        'Reset the Printer button (not a print preview)
        PrintToolStripButton.Enabled = Me.IsRunningInFullMode

        'Maximize window
        Me.WindowState = FormWindowState.Maximized

        'Load Configuration and settings
        LoadConfiguration()
        ' Normalizations must be loaded before the binding at the end of this method, and
        ' pyranometers before the curve controller is created.
        LoadNormalizations()
        LoadPyranometers()

        'Update the auto curve label
        UpdateAutoLabel()

        'Update the recent file list
        RefreshRecentFileMenu()

        'Initialize COM port and command processor
        Me.Tracer.PortType = Configuration.PortType
        Me.Tracer.ComPortNumber = Configuration.ComPortNumber

        ' The processor wraps the tracer only after the tracer's port type and number are set from
        ' the configuration.
        m_CmdProcessor = New TracerCommandProcessor(Me.Tracer)

        'Make sure the version is set
        Me.CommandProcessor.SendVersionCommand(Nothing, Nothing)

        'Default printer
        PrintDocument1.DefaultPageSettings = New IVPC_PageSettings

        'Update text color combinations
        UpdateContrastMode(Configuration.IsHighContrastMode)

        'Create the IV Curve Controller
        m_NewCurveController = New IV_CurveController(Me.Pyranometers, m_CmdProcessor)
        ' The controller is added to the form's controls. Each worksheet receives this same
        ' instance, either through AddWorksheet or before a curve operation.
        Me.Controls.Add(m_NewCurveController)

        Dim lastFile As String
        lastFile = Me.Configuration.LastFile

		Dim args As String()
		Dim ext As String
		Dim ws As WorkSheetForm = Nothing
		Dim ex As Exception

		' Element 0 is the program path, so args(1) is the first real argument. A file passed with
		' an .ivd, .iva or .ivm extension replaces the remembered last file; other arguments are
		' ignored.
		args = System.Environment.GetCommandLineArgs()
		If (args.Length >= 2) Then
			ext = System.IO.Path.GetExtension(args(1))
			If (ext = ".ivd") Or (ext = ".iva") Or (ext = ".ivm") Then
				lastFile = args(1)
			End If
		End If

		' If there is a last file, open it
		Try
			' An .ivd file opens as a worksheet. An .iva or .ivm file is imported into a new
			' untitled worksheet, matching the formats the Import dialog offers. Any error here is
			' ignored, and the prompt below takes over.
			If (lastFile IsNot Nothing) AndAlso (lastFile <> "") Then
				'Open a worksheet for the data document to be imported
				Dim ext2 As String = IO.Path.GetExtension(lastFile)
				If (ext2 = ".ivd") Then
					ws = OpenWorksheet(lastFile)
				ElseIf (ext2 = ".iva") OrElse (ext2 = ".ivm") Then
					ws = MakeNewWorksheet()
					Import(lastFile)
				End If
			End If

		Catch ex

		End Try

        If m_Splash IsNot Nothing Then

            Dim dt As New DateTime

            ' Keep the splash screen open for two seconds before closing it
            dt = DateAndTime.Now
            dt = dt.AddSeconds(2)
            ' The wait spins on the UI thread, so no messages are handled until it ends.
            While (DateAndTime.Now < dt)
            End While

            m_Splash.Close()

        End If

		' Repeats until a worksheet exists. Yes opens a file, No makes a new sheet, and any other
		' result ends the program with End. An open that fails or is cancelled returns Nothing, so
		' the question comes back.
		While (ws Is Nothing)
			Dim frmLastExit As New OpenLastExitForm
			frmLastExit.ShowDialog()
			If (frmLastExit.DialogResult = DialogResult.Yes) Then
				ws = OpenWorksheet()
			ElseIf (frmLastExit.DialogResult = DialogResult.No) Then
				ws = MakeNewWorksheet()
			Else
				End

			End If
			frmLastExit = Nothing
		End While

		' The toolbar text boxes are bound through BindingSources to the selected normalization's
		' name and to the names of the first two pyranometer inputs. At least two inputs must
		' therefore exist.
		Dim s1 As BindingSource = New BindingSource()
		s1.DataSource = Me.m_Normalizations
		Me.tsbNormName.TextBox.DataBindings.Add("Text", s1, "Selected.Name")

		Dim s2 As BindingSource = New BindingSource
		s2.DataSource = Me.Pyranometers.PyranometerInputs(0)
		Me.tsbPyra1Name.TextBox.DataBindings.Add("Text", s2, "Pyranometer.Name")

		Dim s3 As BindingSource = New BindingSource
		s3.DataSource = Me.Pyranometers.PyranometerInputs(1)
		' The second pyranometer binding passes formattingEnabled False; the other two use the
		' overload without that argument.
		Me.tsbPyra2Name.TextBox.DataBindings.Add("Text", s3, "Pyranometer.Name", False)
		Me.Cursor = Cursors.Default

	End Sub
    ''' <summary>
    ''' CleanUp runs before the base OnClosing, unless a worksheet's save prompt cancelled the
    ''' close. A failure while saving is reported but does not cancel the close.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        '--------------------------------------------------------------------------------
        Try
            If (e.Cancel = False) Then CleanUp()
        Catch ex As Exception
            ExceptionHandler.LogExceptionWithUserResponse(ex)
            MessageBox.Show(ex.Message, "Error Closing Main Application", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        MyBase.OnClosing(e)
    End Sub
End Class
#End Region

#Region " File Menu Operations "
Partial Public Class MainForm
    ''' <summary>
    ''' Recomputes the File menu each time it opens. With no active worksheet the sheet commands are
    ''' off. Otherwise save and export are on, the others follow the run mode, and print also needs
    ''' a selection when the data list is shown.
    ''' </summary>
    Private Sub FileToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.DropDownOpening
        '----------------------------------------------------------------------------------------------------
        PageSetupToolStripMenuItem.Enabled = Me.IsRunningInFullMode
        If (ActiveWorksheet Is Nothing) Then
            ExportToolStripMenuItem.Enabled = False
            ImportToolStripMenuItem.Enabled = False
            PrintToolStripMenuItem.Enabled = False
            PrintPreviewToolStripMenuItem.Enabled = False
            SaveWorksheetToolStripMenuItem.Enabled = False
            SaveWorkSheetAsToolStripMenuItem.Enabled = False
        Else
            ExportToolStripMenuItem.Enabled = True
            ImportToolStripMenuItem.Enabled = IsRunningInFullMode
            PrintPreviewToolStripMenuItem.Enabled = IsRunningInFullMode
            SaveWorksheetToolStripMenuItem.Enabled = True
            SaveWorkSheetAsToolStripMenuItem.Enabled = True
            ' Printing is not possible from the data list when no curves are selected
            If (ActiveWorksheet.State = WorkSheetForm.WorksheetState.DataList) AndAlso
                (ActiveWorksheet.DataList.GetNumberOfSelectedCurves() = 0) Then
                PrintToolStripMenuItem.Enabled = False
            Else
                PrintToolStripMenuItem.Enabled = IsRunningInFullMode
            End If

        End If
    End Sub
	''' <summary>
	''' MakeNewWorksheet catches its own errors, so this Catch is reached only for errors raised
	''' outside it.
	''' </summary>
	Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
		'--------------------------------------------------------------------------------
		Try
			MakeNewWorksheet()
		Catch ex As Exception
			ExceptionHandler.LogExceptionWithUserResponse(ex)
			MessageBox.Show(ex.Message, "Error Creating New Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

		Return
	End Sub
	Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
		'--------------------------------------------------------------------------------
		OpenWorksheet()
	End Sub
    ''' <summary>
    ''' CloseWorkSheet ignores a Nothing sheet, so this does nothing when there is no active
    ''' worksheet.
    ''' </summary>
    Private Sub CloseWorksheetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseWorksheetToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        CloseWorkSheet(ActiveWorksheet)
    End Sub
    ''' <summary>
    ''' The Boolean result is dropped here; a failed or refused save simply leaves the sheet dirty.
    ''' </summary>
    Private Sub SaveWorksheetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveWorksheetToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Try
            SaveWorkSheet(ActiveWorksheet)
        Catch ex As Exception
            ExceptionHandler.LogExceptionWithUserResponse(ex)
            MessageBox.Show(ex.Message, "Worksheet Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SaveWorkSheetAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveWorkSheetAsToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Try
            SaveWorkSheetAs(ActiveWorksheet)
        Catch ex As Exception
            ExceptionHandler.LogExceptionWithUserResponse(ex)
            MessageBox.Show(ex.Message, "Worksheet Save As Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	''' <summary>
	''' Asks for one or more XML, IVA or IVM files and imports them into the active worksheet.
	''' Nothing happens when there is no active worksheet.
	''' </summary>
	Private Sub Import()
		'--------------------------------------------------------------------------------
		Try
			If (ActiveWorksheet IsNot Nothing) Then
				OpenFileDialog.DefaultExt = ".xml"
				OpenFileDialog.AddExtension = True
				Dim filters As String = "XML Data Files (*.xml)|*.xml"
				filters &= "|IVPC ASCII Files (*.iva)|*.iva"
				filters &= "|IVM Data Files (*.ivm)|*.ivm"
				OpenFileDialog.Filter = filters
				OpenFileDialog.FileName = ""
				' Multiselect stays on for the shared dialog afterwards. OpenWorksheet reads only
				' FileName, which holds the first chosen file.
				OpenFileDialog.Multiselect = True
				If (OpenFileDialog.ShowDialog() = DialogResult.OK) Then
					Import(OpenFileDialog.FileNames)
				End If
			End If
		Catch ex As Exception
			ExceptionHandler.LogExceptionWithUserResponse(ex)
			MessageBox.Show(ex.Message, "Error Importing Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Wraps one path in a one-element array so single and multiple files take the same import
	''' path. OnLoad uses this for a command-line or last file.
	''' </summary>
	Private Sub Import(ByVal filename As String)
		'--------------------------------------------------------------------------------
		Dim filenames() As String
		ReDim filenames(0)
		filenames(0) = filename
		Import(filenames)
	End Sub
	''' <summary>
	''' The ImportForm receives the active worksheet's data document and the file names. After it
	''' closes, any import selects the last added row of the data list, and a single imported curve
	''' is also opened for viewing. With three imported curves, only the row is selected.
	''' </summary>
	Private Sub Import(ByVal filenames() As String)
		'--------------------------------------------------------------------------------
		Try
			If (ActiveWorksheet IsNot Nothing) Then
				Dim frmImport As New ImportForm
				frmImport.DataDocument = ActiveWorksheet.DataDocument
				frmImport.FileNames = filenames
				frmImport.ShowDialog()
				If frmImport.NumCurvesImported > 0 Then ActiveWorksheet.DataList.SelectLastAddedRow()
				If frmImport.NumCurvesImported = 1 Then
					ActiveWorksheet.ViewCurve(frmImport.ImportedCurves(0), True)
				End If
				frmImport.Close()
			End If
		Catch ex As Exception
			ExceptionHandler.LogExceptionWithUserResponse(ex)
			MessageBox.Show(ex.Message, "Error Importing Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Import()
    End Sub
    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Export()
    End Sub
    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        PageSetup(True, True)
    End Sub
    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        PrintPreview()
    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Print(True)
    End Sub
    ''' <summary>
    ''' The submenu items carry their own RecentFileMenu_Click handler, so a click on the parent
    ''' item does nothing.
    ''' </summary>
    Private Sub RecentWorksheetsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecentWorksheetsToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Exit Sub
    End Sub
    ''' <summary>
    ''' Goes through the normal close, so the worksheet save prompts and OnClosing both run.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Me.Close()
    End Sub
End Class
#End Region

#Region " Curve Menu Operations "
Partial Public Class MainForm
    '--------------------------------------------------------------------------------
    Private Sub CurveToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurveToolStripMenuItem.DropDownOpening
        '----------------------------------------------------------------------------------------------------
        NewCurveToolStripMenuItem.Enabled = False
        ' All three curve commands start disabled. They are enabled only when there is an active
        ' worksheet with no auto curves active, and that worksheet then updates its own part of
        ' the menu through CurveMenuDropDown.
        QuickCurveToolStripMenuItem.Enabled = False
        ActivateAutoCurvesToolStripMenuItem.Enabled = False
        If (ActiveWorksheet Is Nothing) Then Exit Sub
        If (ActiveWorksheet.IsAutoCurvesActive) Then Exit Sub
        NewCurveToolStripMenuItem.Enabled = True
        QuickCurveToolStripMenuItem.Enabled = True
        ActivateAutoCurvesToolStripMenuItem.Enabled = True
        ActiveWorksheet.CurveMenuDropDown()
    End Sub
    Private Sub NewCurveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewCurveToolStripMenuItem.Click
        TakeNewCurve(False)
    End Sub
    Private Sub QuickCurveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickCurveToolStripMenuItem.Click
        TakeNewCurve(True)
    End Sub
End Class
#End Region

#Region " Settings Menu Operations "
Partial Public Class MainForm
    '--------------------------------------------------------------------------------
    Private Sub SettingsToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.DropDownOpening
        '----------------------------------------------------------------------------------------------------
        NormalizationToolStripMenuItem.Enabled = True
        ' Three items are always enabled; auto fill also needs an active worksheet.
        AutoFillToolStripMenuItem.Enabled = True
        PyranometersToolStripMenuItem.Enabled = True
        CommunicationPortToolStripMenuItem.Enabled = True
        If (ActiveWorksheet Is Nothing) Then AutoFillToolStripMenuItem.Enabled = False
    End Sub
    Private Sub NormalizationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalizationToolStripMenuItem.Click
        OpenNormalizationSetupDialog()
    End Sub
    ''' <summary>
    ''' The shared controller is handed to the worksheet before its auto-fill setup opens.
    ''' </summary>
    Private Sub OpenAutoFillSetupDialog()
        '--------------------------------------------------------------------------------
        If (ActiveWorksheet IsNot Nothing) Then
            ActiveWorksheet.CurveController = Me.CurveController
            ActiveWorksheet.OpenAutoFillSetup()
        End If
    End Sub
    Private Sub AutoFillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoFillToolStripMenuItem.Click
        OpenAutoFillSetupDialog()
    End Sub
    Private Sub PyranometersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PyranometersToolStripMenuItem.Click
        OpenPyranmeterSettingsDialog()
    End Sub
    ''' <summary>
    ''' The setup form receives the shared curve controller and pyranometer settings. The saved file
    ''' is written by SavePyranometers during CleanUp.
    ''' </summary>
    Private Sub OpenPyranmeterSettingsDialog()
        '================================================================================
        Dim frmPyranometerSetup As New PyranometerSetupForm(Me.CurveController, Me.Pyranometers)
        frmPyranometerSetup.IsHighContrastMode = Configuration.IsHighContrastMode
        frmPyranometerSetup.ShowDialog()
        frmPyranometerSetup = Nothing
    End Sub
	''' <summary>
	''' The port form starts from the current settings and receives the tracer. On OK, the port type
	''' is applied before the number, each through the properties that update both the tracer and
	''' the configuration. Any other result leaves them unchanged, and the form is disposed either
	''' way.
	''' </summary>
	Private Sub CommunicationPortToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommunicationPortToolStripMenuItem.Click
		'--------------------------------------------------------------------------------
		Dim frmComPortSelect As ComPortSelectionForm
		frmComPortSelect = New ComPortSelectionForm(Me)
		frmComPortSelect.ComPortNumber = Me.ComPortNumber
		frmComPortSelect.PortType = Me.PortType
		frmComPortSelect.Tracer = Me.Tracer
		frmComPortSelect.IsHighContrastMode = Configuration.IsHighContrastMode
		If (frmComPortSelect.ShowDialog() = Windows.Forms.DialogResult.OK) Then
			Me.PortType = frmComPortSelect.PortType
			Me.ComPortNumber = frmComPortSelect.ComPortNumber
		End If
		frmComPortSelect.Dispose()
	End Sub
End Class
#End Region

#Region " Window Menu Operations "
Partial Public Class MainForm
    '--------------------------------------------------------------------------------
    Private Sub TileHorizintallyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizintallyToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub TileVerticallyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticallyToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
End Class
#End Region

#Region " Help Menu Operations "
Partial Public Class MainForm
    '--------------------------------------------------------------------------------
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Call IvpcHelp.OpenHelpTopic(Me, "html\welcome.htm")
    End Sub
    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Call IvpcHelp.OpenHelpIndex(Me)
    End Sub
    Private Sub SearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Call IvpcHelp.OpenHelpFind(Me)
    End Sub
    Private Sub AboutIVPCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutIVPCToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Dim frmAbout As New AboutForm
        frmAbout.ShowDialog()
        frmAbout.Dispose()
    End Sub
    ''' <summary>
    ''' Reads the tracer's details and shows them in the about form. A failure goes to the shared
    ''' handler: a Retry answer runs the whole read again, and any other answer gives up. Afterwards
    ''' the form is disposed and the cursor reset, because an exception can leave the wait cursor
    ''' on.
    ''' </summary>
    Private Sub AboutIVTRacerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutIVTRacerToolStripMenuItem.Click
        '--------------------------------------------------------------------------------
        Dim frmAboutTracer As AboutTracerForm
        Dim errHandler As ExceptionHandler
        Dim ex As Exception
        Dim result As DialogResult
        Dim ready As Boolean
        frmAboutTracer = New AboutTracerForm

        ready = True
        While (ready = True)
            Try
                Cursor = Cursors.WaitCursor
                Tracer.UpdateConfiguration()
                Cursor = Cursors.Default

                frmAboutTracer.ModelNumber = Tracer.ModelNumber
                frmAboutTracer.SerialNumber = Tracer.SerialNumber
                frmAboutTracer.BuildDate = Tracer.BuildDate
                frmAboutTracer.VoltHighRange = Tracer.VoltageHighRange.ToString & " V"
                frmAboutTracer.VoltLowRange = Tracer.VoltageLowRange.ToString & " V"
                frmAboutTracer.AmpHighRange = Tracer.AmpHighRange.ToString & " A"
                frmAboutTracer.AmpLowRange = Tracer.AmpLowRange.ToString & " A"
                frmAboutTracer.FirmwareVersion = Tracer.FirmwareVersionText
                frmAboutTracer.SampleCardVersion = Tracer.SampleCardVersionText
                frmAboutTracer.ScrCardVersion = Tracer.ScrCardVersionText
                frmAboutTracer.AnalogCardVersion = Tracer.AnalogCardVersionText
                ' Format with "##0.00" gives two decimals, so 12.3456 shows as "12.35 V".
                frmAboutTracer.BatteryVoltage = Format(Tracer.ReadBatteryVoltage(), "##0.00").ToString & " V"
                frmAboutTracer.ShowDialog()
                ready = False

            Catch ex
				errHandler = New ExceptionHandler
				result = ExceptionHandler.LogExceptionWithUserResponse(ex)
                If (result <> DialogResult.Retry) Then ready = False
            End Try
        End While
        frmAboutTracer.Dispose()
        Cursor = Cursors.Default
    End Sub
End Class
#End Region

#Region " PrintDocument1 Operations "
Partial Public Class MainForm
    ''' <summary>
    ''' The three print events are passed to the active worksheet, which draws the pages. The same
    ''' worksheet must stay active for the whole print job, because each event reads ActiveWorksheet
    ''' again.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        '--------------------------------------------------------------------------------
        ActiveWorksheet.BeginPrint(sender, e)
    End Sub
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        '--------------------------------------------------------------------------------
        ' Mono's printer graphics place text in points whatever the page unit, so a printed page is
        ' drawn in points scaled to hundredths of an inch (its text then prints at 0.72 of its size).
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not PrintDocument1.PrintController.IsPreview Then
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
        End If
        ActiveWorksheet.PrintPage(sender, e)
    End Sub
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        '--------------------------------------------------------------------------------
        ActiveWorksheet.EndPrint(sender, e)
    End Sub
    ''' <summary>
    ''' Mono gives each page a plain PageSettings copy, so the worksheet's own settings are handed on.
    ''' </summary>
    Private Sub PrintDocument1_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles PrintDocument1.QueryPageSettings
        e.PageSettings = PrintDocument1.DefaultPageSettings
    End Sub
End Class
#End Region

#Region "   ToolBarButtons "
Partial Public Class MainForm
    '--------------------------------------------------------------------------------
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        '--------------------------------------------------------------------------------
        Me.NewToolStripMenuItem_Click(Me, New EventArgs())
    End Sub
    ''' <summary>
    ''' Like the other toolbar buttons here, this calls the matching menu handler so that the button
    ''' and the menu behave alike.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        '--------------------------------------------------------------------------------
        Me.OpenToolStripMenuItem_Click(Me, New EventArgs())
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        '--------------------------------------------------------------------------------
        Me.SaveWorksheetToolStripMenuItem_Click(Me, New EventArgs())
    End Sub
    ''' <summary>
    ''' Unlike the menu's Print, this button is not disabled when the data list has no selection;
    ''' its state comes from OnMdiChildActivate.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        '--------------------------------------------------------------------------------
        Print(True)
    End Sub
    Private Sub NewCurveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewCurveToolStripButton.Click
        TakeNewCurve(False)
    End Sub
    Private Sub QuickCurveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickCurveToolStripButton.Click
        TakeNewCurve(True)
    End Sub
    ''' <summary>
    ''' Until a normalization is selected, offers the setup dialog. No ends the click, and a setup
    ''' that leaves none selected asks again. Once one is selected, the active worksheet, if any, is
    ''' normalized.
    ''' </summary>
    Private Sub NormalizeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalizeToolStripButton.Click
        '--------------------------------------------------------------------------------
        While (Me.Normalization Is Nothing)
            Dim msg As String = "A normalization is not defined." & vbCrLf
            msg &= "Would you like to setup a normalization now?"
            Dim result As Windows.Forms.DialogResult
            result = MessageBox.Show(msg, "Normalization Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If (result <> Windows.Forms.DialogResult.Yes) Then Return
            OpenNormalizationSetupDialog()
        End While
        If (Me.Normalization IsNot Nothing) Then
            If (ActiveWorksheet IsNot Nothing) Then ActiveWorksheet.NormalizeNow()
        End If
    End Sub
End Class
#End Region

#Region "   Take Curve"
Partial Public Class MainForm
    ''' <summary>
    ''' Starts a new or quick curve on the active worksheet. Auto curves enabled on a sheet must
    ''' first be turned off with the user's consent, and only one sheet at a time may have a New
    ''' Curve tab active; the active sheet's own tab does not block it. The shared controller is
    ''' handed over just before the worksheet starts. Errors are logged, with no separate message.
    ''' </summary>
    Public Sub TakeNewCurve(ByVal takeQuickCurve As Boolean)
        '--------------------------------------------------------------------------------
        Try
            Dim result As DialogResult
            Dim worksheet As WorkSheetForm

            m_TakingQuickCurve = takeQuickCurve
            worksheet = GetAutoCurveWorksheet()
            ' The search finds a sheet with auto curves active, but the block here also needs
            ' IsAutoCurvesEnabled. A sheet that is active but not enabled lets the curve go ahead.
            If (worksheet IsNot Nothing) AndAlso (worksheet.IsAutoCurvesEnabled) Then
                result = MessageBox.Show("Cannot take curve while auto curves is enabled. Would you like to disable auto curves?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If (result = DialogResult.Yes) Then
                    worksheet.DisableAutoCurves()
                Else
                    Exit Sub
                End If
            End If
            If (ActiveWorksheet IsNot Nothing) Then
                '--------------------------------------------------------------------------------
                'Check if a new curve is already in process
                Dim frm As Form
                Dim ws As WorkSheetForm
                Dim activeSheet As WorkSheetForm

                activeSheet = Nothing
                ' Each other worksheet with IsNewCurveActive is stored in activeSheet, so the last
                ' one found is the one named in the warning.
                For Each frm In Me.MdiChildren
                    If (frm.GetType Is GetType(WorkSheetForm)) Then
                        ws = CType(frm, WorkSheetForm)
                        If (ws.IsNewCurveActive = True) And (ws IsNot ActiveWorksheet) Then activeSheet = ws
                    End If
                Next
                If (activeSheet Is Nothing) Then
                    ActiveWorksheet.CurveController = Me.CurveController
                    ActiveWorksheet.TakeNewCurve(Me.TakingQuickCurve)
                Else
                    Dim msg As String = "A new curve is active on another worksheet." & vbCr & vbCr
                    msg &= ("Please close the New Curve tab on worksheet (" & activeSheet.Text & ")") & vbCr
                    msg &= "Before trying to take a new curve with this worksheet"
                    MessageBox.Show(msg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            ExceptionHandler.LogExceptionWithUserResponse(ex)
        End Try
    End Sub
End Class
#End Region

#Region "   Auto Curve"
Partial Public Class MainForm
    '--------------------------------------------------------------------------------
    Public Sub AutoCurve()
        '--------------------------------------------------------------------------------
        Dim activeAutoWorksheet As WorkSheetForm
        ' Opens auto curves on the active worksheet unless another sheet already has them active.
        ' In that case the user is told to close them on that sheet first.
        If (ActiveWorksheet Is Nothing) Then Exit Sub
        activeAutoWorksheet = GetAutoCurveWorksheet()
        If (activeAutoWorksheet Is Nothing) Or (activeAutoWorksheet Is ActiveWorksheet) Then
            ActiveWorksheet.CurveController = Me.CurveController
            ActiveWorksheet.OpenAutoCurves()
        Else
            Dim msg As String = "AutoCurves is active on another worksheet." & vbCr & vbCr
            msg &= ("Please close the Auto Curve dialog on worksheet (" & activeAutoWorksheet.Text & ")") & vbCr
            msg &= "Before trying to use Auto Curves with this worksheet"
            MessageBox.Show(msg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Scans the MDI children in order and keeps the last one with auto curves active, or returns
    ''' Nothing. Only exact WorkSheetForm children are checked, and unlike the Worksheets property,
    ''' disposed sheets are not excluded here.
    ''' </summary>
    Private Function GetAutoCurveWorksheet() As WorkSheetForm
        '----------------------------------------------------------------------------------------------------
        Dim sheet As WorkSheetForm = Nothing
        Dim frm As Form
        For Each frm In Me.MdiChildren
            If (frm.GetType Is GetType(WorkSheetForm)) AndAlso CType(frm, WorkSheetForm).IsAutoCurvesActive Then
                sheet = CType(frm, WorkSheetForm)
            End If
        Next
        Return sheet
    End Function
End Class
#End Region

#Region "   StatusBar"
Partial Public Class MainForm
    ''' <summary>
    ''' The constructor attaches this to the hosted text box's Click event rather than through
    ''' Handles.
    ''' </summary>
    Private Sub tsbAutoLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '--------------------------------------------------------------------------------
        AutoCurve()
    End Sub

End Class
#End Region

#Region "   WorksheetForm Event Handlers"
Partial Public Class MainForm
    ''' <summary>
    ''' The status value is not used; the label is recomputed from the worksheets.
    ''' </summary>
    Private Sub WorksheetAutoCurve_StatusChanged(ByVal sender As Object, ByVal status As IVPC3.AutoCurveSetupForm.AutoCurveStatus)
        '--------------------------------------------------------------------------------
        UpdateAutoLabel()
    End Sub

End Class
#End Region

#Region "   AutoCurveSetupForm Event Handlers "
Partial Public Class MainForm
    ''' <summary>
    ''' Clears the reference once that auto-curve form closes.
    ''' </summary>
    Private Sub m_AutoForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_AutoCurveForm.Closed
        '--------------------------------------------------------------------------------
        m_AutoCurveForm = Nothing
    End Sub
    ''' <summary>
    ''' Raised from inside the preview. It opens page setup with the print and preview buttons
    ''' hidden, so no new preview is started from within a preview.
    ''' </summary>
    Private Sub previewDlg_Setup(ByVal sender As Object) Handles previewDlg.Setup
        '--------------------------------------------------------------------------------
        PageSetup(False, False)
    End Sub

End Class
#End Region

#Region "   Button Operations "
Partial Public Class MainForm
    '--------------------------------------------------------------------------------
    Protected Overrides Sub OnMdiChildActivate(ByVal e As System.EventArgs)
		'--------------------------------------------------------------------------------
		MyBase.OnMdiChildActivate(e)
		' The toolbar follows the active child. New and Open stay enabled, the sheet commands need
		' an active worksheet, and print and normalize also need FULL mode.
		If Not ActiveWorksheet Is Nothing Then
			NewToolStripButton.Enabled = True
			OpenToolStripButton.Enabled = True
			SaveToolStripButton.Enabled = True
			PrintToolStripButton.Enabled = Me.IsRunningInFullMode
			NewCurveToolStripButton.Enabled = True
			QuickCurveToolStripButton.Enabled = True
			NormalizeToolStripButton.Enabled = IsRunningInFullMode
			tsbAutoLabel.Enabled = True
		Else
			NewToolStripButton.Enabled = True
			OpenToolStripButton.Enabled = True
			SaveToolStripButton.Enabled = False
			PrintToolStripButton.Enabled = False
			NewCurveToolStripButton.Enabled = False
			QuickCurveToolStripButton.Enabled = False
			NormalizeToolStripButton.Enabled = False
			tsbAutoLabel.Enabled = False
		End If

		'   Adjust ToolStrip status bar to show the current data for the active worksheet
		' Mono throws instead of returning False when nothing is merged yet.
		Try
			ToolStripManager.RevertMerge("stpStatus")
		Catch ex As ArgumentNullException
		End Try
		If (ActiveWorksheet IsNot Nothing) Then
			' The previous merge is undone first, so only the active worksheet's status items
			' appear in the main stpStatus strip.
			ToolStripManager.Merge(ActiveWorksheet.stpStatus, "stpStatus")
		End If
	End Sub
	''' <summary>
	''' Takes the same path as clicking the auto label.
	''' </summary>
	Private Sub ActivateAutoCurvesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivateAutoCurvesToolStripMenuItem.Click
		'--------------------------------------------------------------------------------
		AutoCurve()
		Return
	End Sub
	''' <summary>
	''' Takes the active worksheet's properties as the template; nothing is saved to disk until
	''' CleanUp.
	''' </summary>
	Private Sub SaveWorksheetAsTemplateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveWorksheetAsTemplateToolStripMenuItem.Click
		'--------------------------------------------------------------------------------
		SaveWorksheetTemplate(ActiveWorksheet)
		Return
	End Sub

	'----------------------------------------------------------------------------------------
	Private Sub tsbNormName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNormName.Click
		OpenNormalizationSetupDialog()
	End Sub
	''' <summary>
	''' Either pyranometer name box opens the same setup dialog.
	''' </summary>
	Private Sub tsbPyraName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPyra1Name.Click, tsbPyra2Name.Click
		OpenPyranmeterSettingsDialog()
	End Sub
	''' <summary>
	''' Stores the choice in the configuration, sets the menu check mark, and applies it to each
	''' sheet in Worksheets. Sheets and dialogs created later read it from Configuration, and OnLoad
	''' calls this with the saved value.
	''' </summary>
	Private Sub UpdateContrastMode(ByVal highContrastEnabled As Boolean)
		Me.Configuration.IsHighContrastMode = highContrastEnabled
		HighContrastModeToolStripMenuItem.Checked = highContrastEnabled
		Dim worksheet As WorkSheetForm
		For Each worksheet In Me.Worksheets
			worksheet.IsHighContrastMode = highContrastEnabled
		Next
	End Sub
	''' <summary>
	''' Reads the menu item's Checked value after the click and passes it on.
	''' </summary>
	Private Sub HighContrastModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighContrastModeToolStripMenuItem.Click
		UpdateContrastMode(HighContrastModeToolStripMenuItem.Checked)
	End Sub
End Class
#End Region

#End Region
