''' <summary>
''' Orders items by one property, as CurveListView's column sort needs. Nothing comes first; values
''' that are not IComparable (CategoryEntry, Temperature) compare by their text, as numbers when
''' both texts are numbers. Descending reverses the order.
''' </summary>
Public Class PropertyComparer(Of T)
    Implements IComparer(Of T)

    Private m_Property As PropertyDescriptor
    Private m_Direction As ListSortDirection

    Public Sub New(ByVal prop As PropertyDescriptor, ByVal direction As ListSortDirection)
        m_Property = prop
        m_Direction = direction
    End Sub

    Public Function Compare(ByVal x As T, ByVal y As T) As Integer Implements IComparer(Of T).Compare
        Dim result As Integer = CompareValues(m_Property.GetValue(x), m_Property.GetValue(y))
        If m_Direction = ListSortDirection.Descending Then
            Return -result
        End If
        Return result
    End Function

    Private Shared Function CompareValues(ByVal xValue As Object, ByVal yValue As Object) As Integer
        If xValue Is Nothing OrElse yValue Is Nothing Then
            Return (yValue Is Nothing).CompareTo(xValue Is Nothing)
        End If
        If TypeOf xValue Is IComparable Then
            Return CType(xValue, IComparable).CompareTo(yValue)
        End If
        Dim xNumber, yNumber As Double
        If Double.TryParse(xValue.ToString, xNumber) AndAlso Double.TryParse(yValue.ToString, yNumber) Then
            Return xNumber.CompareTo(yNumber)
        End If
        Return String.Compare(xValue.ToString, yValue.ToString)
    End Function
End Class
