''' <summary>
''' Fills the combobox with a list of categories and handles the adding/deleting.
''' </summary>
''' <remarks></remarks>
Public Class CategoryComboBox
    Inherits ComboBox

    'Existing category numbers go from 10-127
    Public Const EDIT_CAT_NUM As Integer = -2
    ''' <summary>
    ''' Text of the last entry UpdateCategoryList appends. Its number, EDIT_CAT_NUM (-2), differs
    ''' from -1, 0 and 1, so picking it opens the edit dialog instead of choosing a category.
    ''' </summary>
    Public Const EDIT_CAT_NAME As String = "Edit Categories..."

    ''' <summary>
    ''' True while code rebuilds the list or restores the selection, so the SelectedIndexChanged
    ''' handler ignores those changes.
    ''' </summary>
    Private m_IsEditting As Boolean
    Private WithEvents m_CategoryList As CategoryList
    ''' <summary>
    ''' Last category chosen, kept so the selection can return to it after the edit dialog.
    ''' Integer.MinValue means nothing has been recorded yet.
    ''' </summary>
    Private m_CurrentCatNum As Integer = Integer.MinValue
    Private m_ShowAll As Boolean = True
    Private m_Bindingsource As BindingSource

    Public Delegate Sub EditEventHandler(ByVal sender As CategoryComboBox)
    Public Event Edit As EditEventHandler


    Public Property ShowAll() As Boolean
        Get
            Return m_ShowAll
        End Get
        Set(ByVal value As Boolean)
            m_ShowAll = value
        End Set
    End Property

    ''' <summary>
    ''' Setting a list rebuilds the entries at once; setting Nothing leaves the old entries on
    ''' screen.
    ''' </summary>
    Public Property CatList() As CategoryList
        Get
            Return m_CategoryList
        End Get
        Set(ByVal value As CategoryList)
            m_CategoryList = value
            If value IsNot Nothing Then
                UpdateCategoryList()
            End If
        End Set
    End Property

    Public Property SelectedCatNum() As Integer
        Get
            ' With nothing selected, this reports All when ShowAll is on and Unfiled otherwise.
            If SelectedItem Is Nothing Then
                If ShowAll Then
                    Return CategoryEntry.ALL_CAT_NUM
                Else
                    Return CategoryEntry.UNFILED_CAT_NUM
                End If
            Else
                Return CType(SelectedItem, CategoryEntry).Number
            End If
        End Get
        Set(ByVal value As Integer)
            ' CInt turns a missing SelectedValue into 0. When the value is unchanged, the setter
            ' returns early and raises no SelectedIndexChanged.
            If CInt(Me.SelectedValue) = value Then
                Exit Property
            End If
            Me.SelectedValue = value
            m_CurrentCatNum = value
            ' A number with no entry leaves nothing selected, so fall back: for example, 50 with
            ' ShowAll on selects -1.
            If Me.SelectedValue Is Nothing Then
                If ShowAll Then
                    Me.SelectedValue = CategoryEntry.ALL_CAT_NUM
                Else
                    Me.SelectedValue = CategoryEntry.UNFILED_CAT_NUM
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Get the value of the selected combo box entry
    ''' </summary>
    Public ReadOnly Property SelectedCatName() As String
        Get
            ' Unlike GetCurrentCategory, this gives the All name with nothing selected, even when
            ' ShowAll is off.
            If SelectedItem Is Nothing Then
                Return CategoryEntry.ALL_CAT_NAME
            Else
                Return CType(SelectedItem, CategoryEntry).Name
            End If
        End Get

    End Property

    Public Sub New()
        MyBase.New()

        m_IsEditting = False
        ' The control stays bound to one BindingSource, and rebuilds swap only its DataSource.
        ' Name and Number come from CategoryEntry.
        m_Bindingsource = New BindingSource
        Me.DataSource = m_Bindingsource
        Me.DisplayMember = "Name"
        Me.ValueMember = "Number"
    End Sub

    Public Function GetCurrentCategory() As String
        Dim index As Integer = SelectedCatNum
        ' The edit entry is not a real category, so it reports as Unfiled.
        If index = CategoryComboBox.EDIT_CAT_NUM Then
            Return CategoryEntry.UNFILED_CAT_NAME
        ElseIf SelectedItem Is Nothing Then
            If index = CategoryEntry.ALL_CAT_NUM Then
                Return CategoryEntry.ALL_CAT_NAME
            End If
            Return CategoryEntry.UNFILED_CAT_NAME
        Else
            Return CType(SelectedItem, CategoryEntry).Name
        End If
    End Function
    ''' <summary>
    ''' Resets the combobox list using the values from the category list
    ''' </summary>
    Private Sub UpdateCategoryList()
        If Me.IsDisposed Then
            Exit Sub
        End If
        ' CategoryList.Add throws on a repeated number, so a stored category numbered 1, -2, or -1
        ' with ShowAll on makes the rebuild throw; only entries named Unfiled are skipped.
        Dim tmpList As New CategoryList
        Dim CurrentIndex As Integer
        ' Read before rebinding, because swapping the data changes the selection.
        CurrentIndex = SelectedCatNum
        Me.BeginUpdate()
        m_IsEditting = True
        If ShowAll Then
            ' Resulting order is All (only with ShowAll), Unfiled, categories by name, then the
            ' edit entry. For example, Work(10) and Home(11) give All, Unfiled, Home, Work, Edit
            ' Categories...
            tmpList.Add(New CategoryEntry(CategoryEntry.ALL_CAT_NUM, CategoryEntry.ALL_CAT_NAME))
        End If
        tmpList.Add(New CategoryEntry(CategoryEntry.UNFILED_CAT_NUM, CategoryEntry.UNFILED_CAT_NAME))
        Dim catComparer As New CategoryComparerClass
        Dim cList As New List(Of CategoryEntry)
        ' Sorting a plain copy leaves CatList's order alone and raises no ListChanged on it.
        For Each cat As CategoryEntry In Me.CatList
            cList.Add(cat)
        Next
        cList.Sort(catComparer)
        For Each cat As CategoryEntry In cList
            ' Unfiled was already added with UNFILED_CAT_NUM, so a stored entry of that name would
            ' show twice.
            If cat.Name() = CategoryEntry.UNFILED_CAT_NAME Then
                Continue For
            End If
            tmpList.Add(cat)
        Next
        tmpList.Add(New CategoryEntry(EDIT_CAT_NUM, EDIT_CAT_NAME))

        m_Bindingsource.DataSource = tmpList
        Me.DisplayMember = "Name"
        Me.ValueMember = "Number"

        ' Numbers of 0 or below (All, Edit, Invalid) select the first entry. Positive numbers are
        ' reselected by value, with SelectedCatNum's fallback if the category has gone.
        If CurrentIndex <= 0 Then
            SelectedIndex = 0
        Else
            SelectedCatNum = CurrentIndex
        End If
        Me.EndUpdate()
        m_IsEditting = False
    End Sub

    Private Sub CategoryComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        If m_IsEditting = True Then
            Exit Sub
        End If
        Select Case SelectedCatNum
            Case EDIT_CAT_NUM
                ' Either dialog result rebuilds the list, which lands on index 0 because the edit
                ' entry's number is negative. The category chosen before is then restored.
                Dim EditForm As New EditCategoryForm(CatList)
                If EditForm.ShowDialog = DialogResult.OK Then
                    UpdateCategoryList()
                    m_IsEditting = True
                    SelectedCatNum = m_CurrentCatNum
                    m_IsEditting = False
                Else
                    UpdateCategoryList()
                    m_IsEditting = True
                    SelectedCatNum = m_CurrentCatNum
                    m_IsEditting = False
                End If
                EditForm.Dispose()

            Case CategoryEntry.ALL_CAT_NUM
                'Do Nothing
            Case CategoryEntry.INVALID_CAT_NUM
                'Do Nothing
            Case CategoryEntry.UNFILED_CAT_NUM
                'do nothing
            Case Else
                'do nothing
        End Select
        ' Remembers the settled selection so the next trip through the edit entry can return to
        ' it.
        m_CurrentCatNum = SelectedCatNum
    End Sub

    Private Sub m_CategoryList_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles m_CategoryList.ListChanged
        ' Only these changes rebuild; ItemChanged, which BindingList raises on a rename, does not
        ' re-sort.
        Select Case e.ListChangedType
            Case System.ComponentModel.ListChangedType.Reset
                UpdateCategoryList()
            Case System.ComponentModel.ListChangedType.ItemAdded
                UpdateCategoryList()
            Case System.ComponentModel.ListChangedType.ItemDeleted
                UpdateCategoryList()
        End Select
    End Sub

    Private Structure CatEntry
        Public Category As String
        Public CatNum As Integer
    End Structure

    Private Class CategoryComparerClass
        Implements IComparer(Of CategoryEntry)

        Public Function Compare(ByVal x As CategoryEntry, _
                ByVal y As CategoryEntry) As Integer _
                Implements IComparer(Of CategoryEntry).Compare

            ' Culture-sensitive, case-sensitive order by Name; a Nothing name sorts first.
            Return String.Compare(x.Name(), y.Name())

        End Function
    End Class
End Class
