''' <summary>
''' For columns that join over a datarelation to show a parent record's value 
''' </summary>
''' <remarks></remarks>
Public Class DataGridViewJoinTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Private m_relationName As String
    Private m_parentField As DataColumn
    Public ReadOnly Property ParentField() As DataColumn
        Get
            Return m_parentField
        End Get
    End Property
    Public ReadOnly Property RelationName() As String
        Get
            Return m_relationName
        End Get
    End Property

    ''' <summary>
    ''' The parameterless constructor leaves RelationName and ParentField as Nothing, so every cell
    ''' of such a column shows an empty string because GetValue's lookup fails and is caught.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Setting CellTemplate makes each new row's cell in this column a
        ' DataGridViewJoinTextBoxCell, which reads its relation and parent field back from this
        ' owning column.
        MyBase.CellTemplate = New DataGridViewJoinTextBoxCell()
    End Sub
    Public Sub New(ByVal RelationName As String, ByVal ParentField As DataColumn)
        m_relationName = RelationName
        m_parentField = ParentField

        MyBase.CellTemplate = New DataGridViewJoinTextBoxCell()
    End Sub

    ''' <summary>
    ''' The base Clone cannot know these private fields, so they are copied here; without this a
    ''' cloned column would lose its join.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim c As DataGridViewJoinTextBoxColumn = CType(MyBase.Clone(), DataGridViewJoinTextBoxColumn)
        c.m_parentField = m_parentField
        c.m_relationName = m_relationName
        Return c
    End Function

End Class

''' <summary>
''' For datadridview cells that join over a datarelation to show a parent record's value 
''' </summary>
''' <remarks></remarks>
Public Class DataGridViewJoinTextBoxCell
    Inherits DataGridViewTextBoxCell

    Public ReadOnly Property ParentField() As DataColumn
        Get
            ' Assumes the owning column is a DataGridViewJoinTextBoxColumn; any other column type
            ' makes this cast throw.
            Return CType(Me.OwningColumn, DataGridViewJoinTextBoxColumn).ParentField
        End Get
    End Property
    Public ReadOnly Property RelationName() As String
        Get
            Return CType(Me.OwningColumn, DataGridViewJoinTextBoxColumn).RelationName
        End Get
    End Property
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Ignores the cell's stored value. It takes the grid's CurrencyManager, treats its list as a
    ''' DataView, follows the relation from the row at rowIndex to its parent and returns that
    ''' parent's column value as text. Any failure, such as a missing relation, no parent row or an
    ''' out-of-range index, gives "".
    ''' </summary>
    Protected Overloads Overrides Function GetValue(ByVal rowIndex As Integer) As Object

        Try
            Dim grid As DataGridView = Me.DataGridView
            Dim cm As CurrencyManager = CType(grid.BindingContext(grid.DataSource, grid.DataMember), CurrencyManager)
            ' rowIndex is used directly as the DataView index, so grid row order must match the
            ' view's order.
            Dim drow As DataRow = CType(cm.List, DataView)(rowIndex).Row

            Dim parentrow As DataRow = drow.GetParentRow(RelationName)

            Return parentrow.Item(ParentField).ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function


End Class

Public Class DataGridViewYesNoColumn
    Inherits System.Windows.Forms.DataGridViewColumn

    Public Sub New()
        MyBase.CellTemplate = New DataGridViewYesNoCell()
    End Sub

End Class

''' <summary>
''' Shows a Boolean value as Yes or No. Other values, Nothing included, are formatted as usual.
''' </summary>
Public Class DataGridViewYesNoCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, _
            ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, _
            ByVal context As DataGridViewDataErrorContexts) As Object
        ' DBNull and Nothing are not Boolean, so they go to the base formatting.
        If TypeOf value Is Boolean Then
            If CBool(value) Then Return "Yes"
            Return "No"
        End If
        Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
    End Function

End Class
