''' <summary>
''' Individual entries in the Category List
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class CategoryEntry
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Pseudo-category numbers. CategoryComboBox uses -1 and 1 for its first entries and adds -2
    ''' for its edit entry.
    ''' </summary>
    Public Const ALL_CAT_NUM As Integer = -1
    Public Const ALL_CAT_NAME As String = "All"
    Public Const INVALID_CAT_NUM As Integer = 0
    Public Const INVALID_CAT_NAME As String = "Invalid"
    Public Const UNFILED_CAT_NUM As Integer = 1
    Public Const UNFILED_CAT_NAME As String = "Unfiled"

    ''' <summary>
    ''' NonSerialized, so binary serialization (as in Cloner) skips subscribers such as binding
    ''' lists. A copy starts with no handlers.
    ''' </summary>
    <NonSerialized()> Private m_PropertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler
    Private m_Number As Integer
    Private m_Name As String = ""

    ''' <summary>
    ''' A custom event lets the attribute above sit on its delegate field. Raising it with no
    ''' handlers does nothing.
    ''' </summary>
    Public Custom Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        AddHandler(ByVal value As System.ComponentModel.PropertyChangedEventHandler)
            m_PropertyChangedHandler = DirectCast(System.Delegate.Combine(m_PropertyChangedHandler, value), System.ComponentModel.PropertyChangedEventHandler)
        End AddHandler
        RemoveHandler(ByVal value As System.ComponentModel.PropertyChangedEventHandler)
            m_PropertyChangedHandler = DirectCast(System.Delegate.Remove(m_PropertyChangedHandler, value), System.ComponentModel.PropertyChangedEventHandler)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
            If m_PropertyChangedHandler IsNot Nothing Then
                m_PropertyChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Set only by the constructors, so it stays fixed for the entry's life.
    ''' </summary>
    Public ReadOnly Property Number() As Integer
        Get
            Return m_Number
        End Get
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            ' Notifies only on a real change. The comparison is case-sensitive, so a case-only
            ' rename counts.
            If String.Compare(m_Name, value) <> 0 Then
                m_Name = value
                NotifyPropertyChanged("Name")
            End If

        End Set
    End Property


    ''' <summary>
    ''' Leaves Name empty; CategoryList.AddNew uses this form.
    ''' </summary>
    Public Sub New(ByVal number As Integer)
        m_Number = number
    End Sub

    Public Sub New(ByVal number As Integer, ByVal name As String)
        m_Name = name
        m_Number = number
    End Sub

    ''' <summary>
    ''' Creates a category item for the unfiled category
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateUnfiledCategory() As CategoryEntry
        Return New CategoryEntry(UNFILED_CAT_NUM, UNFILED_CAT_NAME)
    End Function

    ''' <summary>
    ''' List controls without a display member show the category name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

    Private Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(info))
    End Sub
End Class
