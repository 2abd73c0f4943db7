' Serializable settings for a curve list grid: the visible columns, the sort string, the column
' widths and the selected category. Clone returns the copy made by Cloner.CloneObject, cast back
' to this type.
Option Strict On
Option Explicit On

Imports System



''' <summary>
''' Chooses between one curve per page and several curves tiled on each page.
''' </summary>
Public Enum CurvePrintFormat
   PrintOneCurvePerPage
   PrintCurvesAsTiles
End Enum


<Serializable()> Public Class CurveListProperties : Implements ICloneable
   Private m_GridVisibleColumnList As New List(Of String)
   Private m_GridSort As String = ""
   ''' <summary>
   ''' Defaults to "All", so a new settings object starts with no category narrowing.
   ''' </summary>
   Private m_CategorySelection As String = "All"

   ''' <summary>
   ''' An untyped Hashtable, so callers must cast keys and values themselves.
   ''' </summary>
   Private m_GridColumnWidths As New Hashtable

   Public Property GridVisibleColumnList() As List(Of String)

      Get
         Return Me.m_GridVisibleColumnList
      End Get
      Set(ByVal Value As List(Of String))
         Me.m_GridVisibleColumnList = Value
      End Set
   End Property

   Public Property GridSort() As String
      Get
         Return Me.m_GridSort
      End Get
      Set(ByVal Value As String)
         Me.m_GridSort = Value
      End Set
   End Property

   Public Property GridColumnWidths() As Hashtable
      Get
         Return Me.m_GridColumnWidths
      End Get
      Set(ByVal Value As Hashtable)
         Me.m_GridColumnWidths = Value
      End Set
   End Property


   Public Property CategorySelection() As String
      Get
         Return Me.m_CategorySelection
      End Get
      Set(ByVal Value As String)
         Me.m_CategorySelection = Value
      End Set
   End Property


   Public Function Clone() As CurveListProperties
      Return CType(Cloner.CloneObject(Me), CurveListProperties)
   End Function

   ''' <summary>
   ''' The explicit ICloneable implementation defers to the typed Clone, so both return the same
   ''' kind of copy.
   ''' </summary>
   Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
      Return Clone()
   End Function
End Class
