''' <summary>
''' Adds, renames and deletes the entries of a category list in place. Unfiled can be neither
''' renamed nor deleted, and names stay unique and unlike the selector's own rows. The document's
''' list handler moves the curves of a deleted category to Unfiled.
''' </summary>
Public Class EditCategoryForm
    Inherits System.Windows.Forms.Form

    Private m_Categories As CategoryList
    Private WithEvents lstCategories As New ListBox
    Private WithEvents butAdd As New Button
    Private WithEvents butRename As New Button
    Private WithEvents butDelete As New Button
    Private butClose As New Button

    Public Sub New(ByVal categories As CategoryList)
        MyBase.New()
        m_Categories = categories

        lstCategories.SetBounds(12, 12, 170, 199)
        lstCategories.Sorted = True
        AddButton(butAdd, "&Add...", 12)
        AddButton(butRename, "&Rename...", 41)
        AddButton(butDelete, "&Delete", 70)
        AddButton(butClose, "Close", 188)
        butClose.DialogResult = DialogResult.OK
        Controls.Add(lstCategories)

        CancelButton = butClose
        ClientSize = New Size(292, 223)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Edit Categories"
        FillList(Nothing)
    End Sub

#Region " Private Methods "

    Private Sub AddButton(ByVal but As Button, ByVal text As String, ByVal top As Integer)
        but.SetBounds(194, top, 86, 23)
        but.Text = text
        Controls.Add(but)
    End Sub

    Private Sub FillList(ByVal selected As CategoryEntry)
        lstCategories.Items.Clear()
        For Each entry As CategoryEntry In m_Categories
            lstCategories.Items.Add(entry)
        Next
        lstCategories.SelectedItem = selected
        lstCategories_SelectedIndexChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Returns the trimmed name typed in, or an empty string when none was typed, the dialog was
    ''' closed without OK or the name is refused. A name is refused when another entry, or a
    ''' selector row, already has it in any case.
    ''' </summary>
    Private Function AskName(ByVal title As String, ByVal entry As CategoryEntry) As String
        Dim entryForm As New EnterTextForm
        entryForm.Text = title
        entryForm.txtEntry.Text = ""
        If entry IsNot Nothing Then entryForm.txtEntry.Text = entry.Name
        If entryForm.ShowDialog(Me) <> DialogResult.OK Then entryForm.txtEntry.Text = ""
        Dim name As String = entryForm.txtEntry.Text.Trim
        entryForm.Dispose()
        If name = "" Then Return name

        Dim used As New List(Of String)
        used.Add(CategoryEntry.ALL_CAT_NAME.ToUpper)
        used.Add(CategoryEntry.UNFILED_CAT_NAME.ToUpper)
        used.Add(CategoryComboBox.EDIT_CAT_NAME.ToUpper)
        For Each cat As CategoryEntry In m_Categories
            If cat IsNot entry Then used.Add(cat.Name.ToUpper)
        Next
        If used.Contains(name.ToUpper) Then
            MessageBox.Show("The name """ & name & """ is already in use.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return ""
        End If
        Return name
    End Function

#End Region

#Region " Event Handlers "

    Private Sub lstCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCategories.SelectedIndexChanged
        Dim entry As CategoryEntry = CType(lstCategories.SelectedItem, CategoryEntry)
        Dim canEdit As Boolean = entry IsNot Nothing AndAlso entry.Number <> CategoryEntry.UNFILED_CAT_NUM
        butRename.Enabled = canEdit
        butDelete.Enabled = canEdit
    End Sub

    Private Sub butAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAdd.Click
        Dim name As String = AskName("Enter New Category", Nothing)
        If name = "" Then Return
        Dim entry As CategoryEntry = m_Categories.AddNew()
        entry.Name = name
        FillList(entry)
    End Sub

    Private Sub butRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butRename.Click
        Dim entry As CategoryEntry = CType(lstCategories.SelectedItem, CategoryEntry)
        Dim name As String = AskName("Rename Category", entry)
        If name = "" Then Return
        entry.Name = name
        FillList(entry)
    End Sub

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDelete.Click
        m_Categories.Remove(CType(lstCategories.SelectedItem, CategoryEntry))
        FillList(Nothing)
    End Sub

#End Region

End Class
