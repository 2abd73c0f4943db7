''' <summary>
''' Contains a list of CategoryEntries
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class CategoryList
    Inherits System.ComponentModel.BindingList(Of CategoryEntry)


    Private m_Dirty As Boolean
    ''' <summary>
    ''' Set by any list change or new-item request. Nothing here clears it, so resetting it is up to
    ''' the caller.
    ''' </summary>
    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal value As Boolean)
            If m_Dirty <> value Then
                m_Dirty = value
            End If
        End Set
    End Property

    Public Sub New()
        Me.Dirty = False
    End Sub

    ''' <summary>
    ''' Hides the base Add by signature, so the check runs only on calls made through a CategoryList
    ''' reference. A duplicate throws before anything is added.
    ''' </summary>
    Public Overloads Sub Add(ByVal category As CategoryEntry)
        If Me.FindByNumber(category.Number) IsNot Nothing Then
            Throw New Exception("Category Number must be unique")
        End If
        MyBase.Add(category)
    End Sub

    ''' <summary>
    ''' Numbers the entry one above the highest: 10 and 12 give 13, and an empty list gives
    ''' Integer.MinValue + 1. MyBase.Add skips the check because the number is already unique.
    ''' </summary>
    Public Function AddNew() As CategoryEntry
        ' construct a new item
        Dim item As New CategoryEntry(number:=GetUniqueNumber)
        MyBase.Add(item)
        Return item
    End Function

    Public Function FindByNumber(ByVal number As Integer) As CategoryEntry
        For Each item As CategoryEntry In Me
            If item.Number = number Then
                Return item
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first entry whose name equals the argument, or Nothing.
    ''' </summary>
    Public Function FindByName(ByVal name As String) As CategoryEntry
        For Each item As CategoryEntry In Me
            If item.Name = name Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    Private Function GetUniqueNumber() As Integer
        Dim number As Integer = Integer.MinValue
        For Each item As CategoryEntry In Me
            If item.Number > number Then
                number = item.Number
            End If
        Next

        Return number + 1
    End Function

    Protected Overrides Sub OnAddingNew( _
            ByVal e As System.ComponentModel.AddingNewEventArgs)

        MyBase.OnAddingNew(e)
        Me.Dirty = True
    End Sub

    Protected Overrides Sub OnListChanged( _
            ByVal e As System.ComponentModel.ListChangedEventArgs)

        ' The base raises ListChanged first, so its handlers still see the old Dirty value.
        MyBase.OnListChanged(e)
        Me.Dirty = True
    End Sub
End Class
