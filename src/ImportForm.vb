' Imports curve files into a CurveList while showing progress. OnLoad runs the whole import
' synchronously when both FileNames and DataDocument are set, then closes the form; the caller
' reads ImportedCurves and NumCurvesImported afterwards. Each file goes, by its extension, to one
' of DataDocument's import methods, and the returned curves are appended to m_Curves. DataDocument
' raises CurveImported for each curve, and the handler updates the count label and progress bar. A
' failing file asks the user whether to carry on, and Cancel stops the loop before the next file.
Partial Public Class ImportForm
    Private Const DEFAULT_NUMBER_OF_CURVES As Integer = 10

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public WithEvents DataDocument As IvDataDocument

    Public FileNames() As String

    Public ReadOnly Property NumCurvesImported() As Integer
        Get
            Return m_CurveCount
        End Get
    End Property

    Public ReadOnly Property ImportedCurves() As CurveList
        Get
            Return m_Curves
        End Get
    End Property

    Private m_Cancel As Boolean = False
    Private m_Curves As CurveList
    Private m_CurveCount As Integer = 0
    ''' <summary>
    ''' -1 means the total is not known yet; it is replaced once an event reports a positive total.
    ''' </summary>
    Private m_NumberOfCurves As Integer = -1
    Private m_FileCount As Integer = 0
    Private m_NumberOfFiles As Integer

    Private Sub ImportFiles()
        m_NumberOfFiles = FileNames.Length

        ' The bar uses 10 as its range until a CurveImported event supplies a real total.
        pbarProgress.Maximum = DEFAULT_NUMBER_OF_CURVES
        pbarProgress.Value = 0
        m_Cancel = False
        m_Curves = New CurveList
        lblCountDisplay.Text = ""
        For Each file As String In FileNames
            Try
                m_FileCount += 1
                lblFile.Text = "Importing file """ + IO.Path.GetFileName(file) + """   " + _
                                m_FileCount.ToString + " of " + m_NumberOfFiles.ToString
                ' Pumping messages here lets a Cancel click run before the check below. Cancel
                ' therefore takes effect only between files, never partway through one.
                Application.DoEvents()
                If m_Cancel Then Exit For
                ' Exceptions from Import, including an unsupported extension, land in the Catch
                ' below, which asks whether to continue.
                Import(file)
            Catch exc As Exception
                Dim msg As String = exc.Message + vbCrLf + "Error importing file """ + IO.Path.GetFileName(file) + """ Continue importing other files?"
                Dim result As DialogResult = MessageBox.Show(msg, "Import Error", MessageBoxButtons.OKCancel)
                If (result = DialogResult.Cancel) Then
                    Exit For
                End If

            End Try
        Next
    End Sub

    Private Sub Import(ByVal filename As String)
        Dim curves As CurveList
        ' Lower-casing makes the match case-insensitive; for example, "RUN1.IVM" becomes ".ivm".
        Dim extension As String = System.IO.Path.GetExtension(filename).ToLower
        Dim filetype As IvDataDocument.ExportFileTypes

        Select Case (extension)
            Case ".xml"
                filetype = IvDataDocument.ExportFileTypes.XML
            Case ".iva"
                filetype = IvDataDocument.ExportFileTypes.IVA
            Case ".ivm"
                filetype = IvDataDocument.ExportFileTypes.IVM
            Case Else
                Throw New Exception("File must have XML, IVA or IVM extension")
        End Select

        Select Case (filetype)
            Case IvDataDocument.ExportFileTypes.IVA, IvDataDocument.ExportFileTypes.IVM
                curves = DataDocument.ImportIvaData(filename)
                ' A Nothing result adds no curves and raises no error.
                If Not (curves Is Nothing) Then m_Curves.AddRange(curves)

            Case IvDataDocument.ExportFileTypes.XML
                curves = DataDocument.ImportXmlData(filename)
                If Not (curves Is Nothing) Then m_Curves.AddRange(curves)
        End Select
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' With either value missing, the form closes without importing, leaving ImportedCurves
        ' Nothing and the count at 0.
        If FileNames Is Nothing Or DataDocument Is Nothing Then
            ' return if no filenames specified
        Else
            Me.Show()
            ImportFiles()
        End If
        ' Reached on both branches, so the form never stays open after loading.
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        m_Cancel = True
    End Sub

    ' shows how far progress thorugh importing a file
    Private Sub DataDocument_CurveImported(ByVal sender As IvDataDocument, ByVal e As ImportCurvesEventArgs) Handles DataDocument.CurveImported
        If e.NumberOfCurves > 0 Then
            pbarProgress.Maximum = e.NumberOfCurves
            m_NumberOfCurves = e.NumberOfCurves
        End If
        ' Counts across every file, unlike e.CurveCount, which comes from the event.
        m_CurveCount += 1
        Dim c As Integer = e.CurveCount
        ' A negative CurveCount from the event falls back to the running count over all files.
        If (c < 0) Then c = m_CurveCount
        If (m_NumberOfCurves > 0) Then
            lblCountDisplay.Text = "Imported Curve " & c.ToString & " of " & m_NumberOfCurves.ToString
        Else
            lblCountDisplay.Text = "Imported Curve " & c.ToString
        End If
        lblCountDisplay.Refresh()
        ' When the bar is full it restarts from zero instead of staying pinned at the maximum.
        If (pbarProgress.Value >= pbarProgress.Maximum) Then
            pbarProgress.Value = 0
        End If
        pbarProgress.PerformStep()

    End Sub

End Class
