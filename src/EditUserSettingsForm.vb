''' <summary>
''' Edits the descriptive fields (name, site, subsystem, module, misc, notes and category) of one or
''' more curves in one pass. Use the constructor that takes a worksheet and a curve list, because
''' Load reads both. Load fills each box from the first curve and puts the no-change marker in any
''' box where the curves disagree. Clicking a box that holds the marker clears it for typing. OK
''' writes each field not left at the marker to every curve, replacing the count token with a
''' counter that rises by one per curve.
''' </summary>
Public Class EditUserSettingsForm

    ''' <summary>
    ''' Each "$" in an entered value becomes the current counter, so one entry can give every curve
    ''' a different value.
    ''' </summary>
    Private Const COUNT_TOKEN As String = "$"
    ''' <summary>
    ''' Shown when the curves disagree on a field. A box still holding this text is skipped on OK,
    ''' so this exact text can never be stored as a value.
    ''' </summary>
    Private Const NO_EDIT As String = "<no change>"

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Only the worksheet-and-curves constructor sets this. The designer constructor leaves it
    ''' Nothing.
    ''' </summary>
    Private m_Curves As CurveList

    Private ReadOnly Property Curves() As CurveList
        Get
            Return m_Curves
        End Get
    End Property

    ''' <summary>
    ''' Source of DataDocument.Categories for the category selector.
    ''' </summary>
    Private m_Worksheet As WorkSheetForm

    Private Sub frmEditUserSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim curve As IVCurve
        Dim curCurve As IVCurve
        Dim catnum As Integer
        Dim cnt As Integer
        '
        If (Me.Curves.Count <= 0) Then
            ' With no curves there is nothing to edit, so the dialog closes at once.
            Me.Close()
            Return
        End If
        '
        curve = Me.Curves.Item(0)
        Me.txtName.Text = curve.Name
        Me.txtSite.Text = curve.Site
        Me.txtSubSys.Text = curve.Subsys
        Me.txtModule.Text = curve.ModuleID
        Me.txtMisc.Text = curve.Misc
        Me.txtNotes.Text = curve.Notes
        ' Ends as the shared category, or -1 once any curve differs.
        catnum = curve.CategoryNumber
        'count should be 1 when user selects a single data element
        If (Me.Curves.Count = 1) Then
            ' With one curve the notes are always overwritten, so the overwrite/append choice is
            ' hidden.
            Me.radOverwrite.Checked = True
            Me.radOverwrite.Visible = False
            Me.radAppend.Visible = False
        Else
            'set default choice for multiple elements
            Me.radAppend.Checked = True
        End If
        ' The first curve is compared with itself too, which never changes anything.
        For Each curCurve In Me.Curves
            'compare current to default and set text to <no change> if any differ
            'also toggle combobox to -1 if no common category exists
            If (curCurve.Name <> curve.Name) Then
                Me.txtName.Text = NO_EDIT
            End If
            If (curCurve.Site <> curve.Site) Then
                Me.txtSite.Text = NO_EDIT
            End If
            If (curCurve.Subsys <> curve.Subsys) Then
                Me.txtSubSys.Text = NO_EDIT
            End If
            If (curCurve.ModuleID <> curve.ModuleID) Then
                Me.txtModule.Text = NO_EDIT
            End If
            If (curCurve.Misc <> curve.Misc) Then
                Me.txtMisc.Text = NO_EDIT
            End If
            If (curCurve.Notes <> curve.Notes) Then
                Me.txtNotes.Text = NO_EDIT
            End If
            If (curCurve.CategoryNumber <> catnum) Then
                catnum = -1
            End If
        Next
        ' The selector is bound only when every curve shares a category. Otherwise CatList stays
        ' Nothing and OK leaves categories alone unless the selector is entered.
        If (catnum <> -1) Then
            Me.catCatSel.CatList = Me.m_Worksheet.DataDocument.Categories
            Me.catCatSel.SelectedCatNum = catnum
        End If
        cnt = 1
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim increment As Integer
        Dim curve As IVCurve
        '
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Val reads a leading number, so empty or non-numeric text starts the counter at 0.
            ' For example, start 5 and name "Run$" over three curves give Run5, Run6 and Run7.
            increment = CInt(Val(Me.txtIncrementStart.Text))
            For Each curve In Me.Curves
                If (Me.txtName.Text <> NO_EDIT) Then
                    curve.Name = Me.txtName.Text.Replace(COUNT_TOKEN, increment.ToString)
                End If
                If (Me.txtSite.Text <> NO_EDIT) Then
                    curve.Site = Me.txtSite.Text.Replace(COUNT_TOKEN, increment.ToString)
                End If
                If (Me.txtSubSys.Text <> NO_EDIT) Then
                    curve.Subsys = Me.txtSubSys.Text.Replace(COUNT_TOKEN, increment.ToString)
                End If
                If Me.txtModule.Text <> NO_EDIT Then
                    curve.ModuleID = Me.txtModule.Text.Replace(COUNT_TOKEN, increment.ToString)
                End If
                If (Me.txtMisc.Text <> NO_EDIT) Then
                    curve.Misc = Me.txtMisc.Text.Replace(COUNT_TOKEN, increment.ToString)
                End If
                If (Me.txtNotes.Text <> NO_EDIT) Then
                    If (Me.radOverwrite.Checked = True) Then
                        curve.Notes = Me.txtNotes.Text.Replace(COUNT_TOKEN, increment.ToString)
                    Else
                        'append
                        If (curve.Notes.Length = 0) Then
                            curve.Notes = Me.txtNotes.Text.Replace(COUNT_TOKEN, increment.ToString)
                        Else
                            curve.Notes = curve.Notes & vbCrLf & Me.txtNotes.Text.Replace(COUNT_TOKEN, increment.ToString)
                        End If
                    End If
                End If
                ' Bound either in Load or on entering the selector. When bound, every curve gets
                ' the same selected category.
                If (Not (Me.catCatSel.CatList Is Nothing)) Then
                    curve.CategoryNumber = Me.catCatSel.SelectedCatNum
                End If
                ' Advances once per curve even when no field used the token, so curve n always
                ' gets start plus n minus 1.
                increment = increment + 1
            Next
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub catCatSel_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles catCatSel.Enter
        ' With mixed categories the selector binds on first entry and preselects category 1. From
        ' then on, OK applies that selection to all curves.
        If (Me.catCatSel.CatList Is Nothing) Then
            Me.catCatSel.CatList = Me.m_Worksheet.DataDocument.Categories
            Me.catCatSel.SelectedCatNum = 1
        End If
    End Sub

    ''' <summary>
    ''' Runs the designer setup through Me.New before storing the worksheet and curves that Load
    ''' needs.
    ''' </summary>
    Public Sub New(ByRef worksheet As WorkSheetForm, ByRef curves As CurveList)
        Me.New()
        Me.m_Curves = curves
        Me.m_Worksheet = worksheet
    End Sub

    Private Sub txtName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Click
        ' Clearing the marker lets typed text replace it. Each box below repeats this, so a box
        ' the user never clicks keeps the marker and stays unchanged.
        If (Me.txtName.Text = NO_EDIT) Then
            Me.txtName.Text = String.Empty
        End If
    End Sub

    Private Sub txtMisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMisc.Click
        If (Me.txtMisc.Text = NO_EDIT) Then
            Me.txtMisc.Text = String.Empty
        End If
    End Sub

    Private Sub txtModule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtModule.Click
        If (Me.txtModule.Text = NO_EDIT) Then
            Me.txtModule.Text = String.Empty
        End If
    End Sub

    Private Sub txtNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.Click
        If (Me.txtNotes.Text = NO_EDIT) Then
            Me.txtNotes.Text = String.Empty
        End If
    End Sub

    Private Sub txtSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSite.Click
        If (Me.txtSite.Text = NO_EDIT) Then
            Me.txtSite.Text = String.Empty
        End If
    End Sub

    Private Sub txtSubSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubSys.Click
        If (Me.txtSubSys.Text = NO_EDIT) Then
            Me.txtSubSys.Text = String.Empty
        End If
    End Sub

    Private Sub butHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelp.Click
        IvpcHelp.OpenHelpTopic(Me, "html\edit_data.htm")
    End Sub
End Class
