''' <summary>
''' Edits the auto-fill setups held by an IvDataDocument. The text boxes and the setup combo box are
''' bound through one BindingSource over the document's own setup list. The category selector and
''' the amp range radio buttons are not bound: UpdateUnboundControls copies the current setup into
''' them whenever the current item changes, and their change handlers write user edits back. Adding,
''' renaming and deleting act on the shared list, whose ListChanged event enables or disables the
''' editing controls depending on whether any setup remains. The only public constructor takes the
''' data document and runs designer setup before binding.
''' </summary>
Public Class AutoFillSettingsForm
    Inherits System.Windows.Forms.Form
    Implements IHighContrastMode

    ''' <summary>
    ''' Set once by the public constructor; supplies both the setup list and the category list.
    ''' </summary>
    Private m_DataDocument As IvDataDocument
    Private Const AmpRangeHighString As String = "High"
    Private Const AmpRangeLowString As String = "Low"

    ''' <summary>
    ''' Created in MyInitialization, so it is Nothing until then; its CurrentItemChanged event keeps
    ''' the unbound controls in step with the selected setup.
    ''' </summary>
    Private WithEvents m_BindingSource As BindingSource
    ''' <summary>
    ''' Holds the same list object as the document, so adds, renames and deletes made here change
    ''' the document's setups directly; WithEvents lets ListChanged toggle the controls.
    ''' </summary>
    Private WithEvents m_AutoFillList As AutoFillSetupList

    Private ReadOnly Property AutoFillSetups() As AutoFillSetupList
        Get
            Return m_AutoFillList
        End Get
    End Property

    ''' <summary>
    ''' The getter turns any failure into Nothing, and an empty list also gives Nothing. The setter
    ''' falls back to position 0 when the setup is not in the list, so assigning an unknown setup
    ''' selects the first one.
    ''' </summary>
    Public Property CurrentAutoSetup() As AutoFillSetup
        Get
            Try
                Return CType(m_BindingSource.Current, AutoFillSetup)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As AutoFillSetup)
            Dim index As Integer
            index = AutoFillSetups.IndexOf(Value)
            If index < 0 Then
                index = 0
            End If
            m_BindingSource.Position = index
        End Set
    End Property

    Public ReadOnly Property DataDocument() As IvDataDocument
        Get
            Return m_DataDocument
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes txtIhigh directly and is not bound to any setup.
    ''' </summary>
    Public Property AmpHighScaleText() As String
        Get
            Return txtIhigh.Text
        End Get
        Set(ByVal Value As String)
            txtIhigh.Text = Value
        End Set
    End Property

    Public Property AmpLowScaleText() As String
        Get
            Return txtIlow.Text
        End Get
        Set(ByVal Value As String)
            txtIlow.Text = Value
        End Set
    End Property

    Private m_IsHighContrastMode As Boolean = False

    ''' <summary>
    ''' Restyling happens only on an actual change, so assigning the same value twice does no work.
    ''' </summary>
    Public Property IsHighContrastMode() As Boolean Implements IHighContrastMode.IsHighContrastMode
        Get
            Return m_IsHighContrastMode
        End Get
        Set(ByVal Value As Boolean)
            If m_IsHighContrastMode <> Value Then
                m_IsHighContrastMode = Value
                UpdateContrastMode()
            End If
        End Set
    End Property

    Public ReadOnly Property ControlHelper() As ControlHelper Implements IHighContrastMode.ControlHelper
        Get
            Return m_ControlHelper
        End Get
    End Property

    ' Intentionally made this constructor private
    ' to force use of constructor with parameter
    Private Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
    End Sub

    Private m_ControlHelper As ControlHelper = New ControlHelper
    Public Sub New(ByVal dataDoc As IvDataDocument)
        ' Runs InitializeComponent through the private constructor, so every control exists before
        ' MyInitialization binds to it.
        MyClass.New()

        m_DataDocument = dataDoc

        m_AutoFillList = dataDoc.AutoFillSetups

        MyInitialization()
    End Sub

    ''' <summary>
    ''' Does nothing when there is no current setup. Any AmpRange other than High checks the low
    ''' button. Setting Checked can raise radIhigh_CheckedChanged, which writes the same range back.
    ''' </summary>
    Private Sub UpdateUnboundControls()
        If Not CurrentAutoSetup Is Nothing Then
            catCatSel.SelectedCatNum = CurrentAutoSetup.CategoryNumber
            If CurrentAutoSetup.AmpRange = CurveTracer.AmpRange.High Then
                radIhigh.Checked = True
            Else
                radIlow.Checked = True
            End If
        End If
    End Sub

    Private Sub MyInitialization()
        ' Layout stays suspended while bindings are attached, then resumes without forcing a
        ' layout pass.
        grpUserField.SuspendLayout()
        GroupBox1.SuspendLayout()
        Me.SuspendLayout()

        m_BindingSource = New BindingSource
        m_BindingSource.DataSource = AutoFillSetups

        txtName.DataBindings.Add("Text", m_BindingSource, "Name")
        txtSite.DataBindings.Add("Text", m_BindingSource, "Site")
        txtSubSys.DataBindings.Add("Text", m_BindingSource, "SubSys")
        txtModule.DataBindings.Add("Text", m_BindingSource, "ModuleID")
        txtMisc.DataBindings.Add("Text", m_BindingSource, "Misc")
        txtNotes.DataBindings.Add("Text", m_BindingSource, "Notes")
        ' The combo box shares the text boxes' binding source, so choosing a name moves Position
        ' and every bound text box follows.
        cmbAutoFillList.DataSource = m_BindingSource
        cmbAutoFillList.DisplayMember = "AutoFillName"
        ' ListChanged only reports later changes, so an empty starting list has to be handled
        ' here.
        If AutoFillSetups.Count = 0 Then
            DisableControls()
        End If

        catCatSel.ShowAll = False
        catCatSel.CatList = DataDocument.Categories

        grpUserField.ResumeLayout(False)
        GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private Sub DisableControls()
        grpUserField.Enabled = False
        cmbAutoFillList.Enabled = False
        butDelete.Enabled = False
        butRename.Enabled = False
    End Sub

    Private Sub EnableControls()
        grpUserField.Enabled = True
        cmbAutoFillList.Enabled = True
        butDelete.Enabled = True
        butRename.Enabled = True
    End Sub

    ''' <summary>
    ''' A cancelled name prompt adds nothing. Adding raises ListChanged, which re-enables the
    ''' controls, before the new setup is made current.
    ''' </summary>
    Private Sub AddEntry()
        Dim newName As String
        newName = GetName()

        If newName IsNot Nothing Then
            Dim autoSetup As AutoFillSetup
            autoSetup = New AutoFillSetup
            autoSetup.AutoFillName = newName
            AutoFillSetups.Add(autoSetup)
            CurrentAutoSetup = autoSetup
            ' Mono raises no CurrentItemChanged when the first setup is added.
            UpdateUnboundControls()
        End If
    End Sub

    ''' <summary>
    ''' Repeats the prompt until the name is non-empty and not already used by another setup. Each
    ''' retry resets the text to the placeholder. Nothing is returned when the dialog or a retry
    ''' prompt is cancelled.
    ''' </summary>
    Private Function GetName() As String
        Using nameForm As EnterTextForm = New EnterTextForm
            nameForm.Text = "Enter Name for Auto-Fill"

            Dim badName As Boolean = False

            Do
                nameForm.txtEntry.Text = "<enter name>"
                nameForm.txtEntry.SelectAll()

                If nameForm.ShowDialog() = DialogResult.Cancel Then
                    Return Nothing
                End If

                badName = False
                If nameForm.txtEntry.Text = "" Then
                    badName = True
                    If MessageBox.Show("Name cannot be blank", "Name Error", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) <> DialogResult.Retry Then
                        Return Nothing
                    End If
                ElseIf AutoFillSetups.FindByName(nameForm.txtEntry.Text) IsNot Nothing Then
                    badName = True
                    If MessageBox.Show("Name must be unique.", "Name Error", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) <> DialogResult.Retry Then
                        Return Nothing
                    End If
                End If

            Loop While badName

            Return nameForm.txtEntry.Text
        End Using
    End Function

    Private Sub UpdateContrastMode()
        Me.ControlHelper.UpdateContrastMode(Me, IsHighContrastMode)
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The handler is attached only after the first sync, so filling the selector from the current
    ''' setup at load does not write back. FormClosing detaches it again.
    ''' </summary>
    Private Sub frmAutoSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateUnboundControls()

        AddHandler catCatSel.SelectedIndexChanged, AddressOf catCatSel_SelectedIndexChanged
    End Sub

    Private Sub AutoFillSettingsForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        RemoveHandler catCatSel.SelectedIndexChanged, AddressOf catCatSel_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' The radio buttons toggle as a pair, so handling radIhigh alone catches a change in either
    ''' direction.
    ''' </summary>
    Private Sub radIhigh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radIhigh.CheckedChanged
        If radIhigh.Checked Then
            CurrentAutoSetup.AmpRange = CurveTracer.AmpRange.High
        Else
            CurrentAutoSetup.AmpRange = CurveTracer.AmpRange.Low
        End If
    End Sub

    Private Sub catCatSel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' No selection (-1) and category 1 both store 1; any other selection is resolved to a
        ' number from its name through the document, so the stored value follows the document's
        ' lookup rather than the selector's index.
        Select Case catCatSel.SelectedCatNum
            Case -1, 1
                CurrentAutoSetup.CategoryNumber = 1
            Case Else
                CurrentAutoSetup.CategoryNumber = DataDocument.GetCatNum(catCatSel.SelectedCatName)
        End Select
    End Sub

    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        AddEntry()
    End Sub

    Private Sub butRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRename.Click
        Dim newName As String = GetName()

        ' A cancelled prompt leaves the name unchanged; the combo box shows the new name through
        ' its AutoFillName display member.
        If newName IsNot Nothing Then
            CurrentAutoSetup.AutoFillName = newName
        End If
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        ' The default button is No, so pressing Enter does not delete.
        If MessageBox.Show("Do you want to permanently delete this Auto-Fill setup?", "Delete Auto-Fill", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' Removal raises ListChanged, which disables the editing controls once the last setup
            ' is gone.
            AutoFillSetups.Remove(CurrentAutoSetup)
        End If
    End Sub

    Private Sub m_AutoFillList_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles m_AutoFillList.ListChanged
        If AutoFillSetups.Count = 0 Then
            DisableControls()
        Else
            EnableControls()
        End If
    End Sub

    ''' <summary>
    ''' Fires both on navigation and on edits to the current item, keeping the category and amp
    ''' range controls current.
    ''' </summary>
    Private Sub m_BindingSource_CurrentItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_BindingSource.CurrentItemChanged
        UpdateUnboundControls()
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        ' The topic path is relative and is resolved by IvpcHelp.
        IvpcHelp.OpenHelpTopic(Me, "html\auto_fill.htm")
    End Sub
End Class
