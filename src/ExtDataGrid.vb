''' <summary>
''' Extends DataGridView with counting through the binding manager, clipboard copy, saving and
''' restoring column widths, and scaled drawing onto a Graphics that can continue over several
''' pages.
''' </summary>
Public Class ExtDataGrid
    Inherits DataGridView

    Dim m_ColHighlightRectangle As Rectangle
    Dim m_SelectionColor As Color = Color.FromArgb(60, 0, 50, 200)

    Private m_bAllowRowResize As Boolean = True
    Private m_MouseButtonDownInHeader As Boolean = False
    Public MoveRangeMin As Integer = 0
    Public MoveRangeMax As Integer = 1000
    Private m_HasMoreRowsToDraw As Boolean = False
    Private m_NextRowToDraw As Integer = -1
    Private m_OnlyDrawSelectedRows As Boolean = False
    ''' <summary>
    ''' Row count. Returns the total number of rows in the DataGridView
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NumRows() As Integer
        Get
            ' Counts items in the bound list for the grid's own DataSource and DataMember rather
            ' than Rows, so the result can differ from Rows.Count.
            Dim bm As BindingManagerBase = Me.BindingContext(Me.DataSource, Me.DataMember)
            Return bm.Count
        End Get
    End Property
    ''' <summary>
    ''' Column count. Returns the total number of Columns in the DataGridView
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NumCols() As Integer
        Get
            Return Me.Columns.Count
        End Get
    End Property
    ''' <summary>
    ''' Returns the Underlying DataView for the DataGridView (if any)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DataView() As DataView
        Get
            ' Any failure, including a bound list that is not a DataView, gives Nothing instead of
            ' an exception.
            Try
                Dim cm As CurrencyManager = CType(Me.BindingContext(Me.DataSource, Me.DataMember), CurrencyManager)
                Dim dv As DataView = CType(cm.List, DataView)
                Return dv
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public Property IsDoubleBuffered() As Boolean
        Get
            Return Me.DoubleBuffered
        End Get
        Set(ByVal value As Boolean)
            Me.DoubleBuffered = value
        End Set
    End Property

    Public ReadOnly Property VScrollbar() As ScrollBar
        Get
            Return MyBase.VerticalScrollBar
        End Get
    End Property
    Public ReadOnly Property HScrollbar() As ScrollBar
        Get
            Return MyBase.HorizontalScrollBar
        End Get
    End Property

    Public Sub SelectNone()
        For row As Integer = 0 To Me.NumRows - 1
            Me.CurrentCell = Nothing
        Next
    End Sub

    Public Sub ShowNewEnabled(ByVal value As Boolean)
        ' Only takes effect when the bound list is a DataView; otherwise the call silently does
        ' nothing.
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(Me.DataSource, Me.DataMember), CurrencyManager)
            Dim dv As DataView = CType(cm.List, DataView)
            dv.AllowNew = value
        Catch ex As Exception
        End Try
    End Sub


    Public Sub CopySelectedCellsToClipBoard()

        Try
            ' Clipboard exceptions are swallowed, so a failed copy is silent.
            System.Windows.Forms.Clipboard.SetDataObject(MyBase.GetClipboardContent())
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the user's selection: it is cleared before and after, so nothing is selected
    ''' afterwards. Each index must be a valid row index.
    ''' </summary>
    Public Sub CopyRowsToClipboard(ByVal rowIndexes As List(Of Integer))
        ClearSelection()
        For Each rowidx As Integer In rowIndexes
            Rows(rowidx).Selected = True
        Next

        Clipboard.SetDataObject(GetClipboardContent())
        ClearSelection()

    End Sub


    Public Sub CopyCells()
        'get size of selection rect, create new string(,) array of that size
        Dim SelectedCellsArray As DataGridViewSelectedCellCollection = SelectedCells()

        ' Opposite extremes, so the first selected cell sets both bounds of each range.
        Dim max_row As Integer = Integer.MinValue
        Dim min_row As Integer = Integer.MaxValue
        Dim max_col As Integer = Integer.MinValue
        Dim min_col As Integer = Integer.MaxValue

        For Each cell As DataGridViewCell In SelectedCells
            max_row = Math.Max(max_row, cell.RowIndex)
            min_row = Math.Min(min_row, cell.RowIndex)
            max_col = Math.Max(max_col, cell.ColumnIndex)
            min_col = Math.Min(min_col, cell.ColumnIndex)
        Next

        ' Bounding box of the selection. For example, cells in rows 2 to 4 and columns 1 to 2 give
        ' 3 rows by 2 columns. Unselected cells inside the box come out as empty fields.
        Dim rowct As Integer = max_row - min_row + 1
        Dim colct As Integer = max_col - min_col + 1

        If rowct < 1 Or colct < 1 Then Exit Sub
        Dim tmparray As String(,) = New String(rowct, colct) {}

        For Each cell As DataGridViewCell In SelectedCells
            If cell.Value IsNot Nothing Then
                ' Stored relative to the top-left corner of the box.
                tmparray(cell.RowIndex - min_row, cell.ColumnIndex - min_col) = cell.Value.ToString
            Else
                tmparray(cell.RowIndex - min_row, cell.ColumnIndex - min_col) = ""
            End If
        Next

        'for each cell in selection rect, insert in array at proper location
        'for each row and column in array
        Dim clipboardtext As String = ""
        ' Output has tab-separated fields and a carriage return after every row, including the
        ' last.
        For i As Integer = 0 To rowct - 1
            For c As Integer = 0 To colct - 1
                If tmparray(i, c) Is Nothing Then
                    clipboardtext += "" & ControlChars.Tab
                Else
                    clipboardtext += tmparray(i, c) & ControlChars.Tab
                End If
            Next
            'remove last tab
            clipboardtext = clipboardtext.Remove(clipboardtext.LastIndexOf(ControlChars.Tab), 1)
            'insert a carriage return
            clipboardtext += ControlChars.Cr
        Next
        System.Windows.Forms.Clipboard.SetDataObject(clipboardtext)
    End Sub

    ''' <summary>
    ''' Returns -1 when no bound row wraps rowRec. Every row is scanned, so the last match wins.
    ''' Rows with no bound item are skipped.
    ''' </summary>
    Public Function FindRowNumberOfDataSetRecord(ByVal rowRec As DataRow) As Integer
        Dim nReturn As Integer = -1

        Dim rv As DataRowView
        For Each r As DataGridViewRow In Rows
            rv = CType(r.DataBoundItem, DataRowView)
            If rv IsNot Nothing AndAlso rv.Row.Equals(rowRec) Then
                nReturn = r.Index
            End If
        Next r
        Return nReturn
    End Function

    Public ReadOnly Property HasMoreRowsToDraw() As Boolean
        Get
            Return m_HasMoreRowsToDraw
        End Get
    End Property
    Public Sub ResetDraw()
        ' -1 means no page is in progress, so the next drawing starts at beginRow.
        m_NextRowToDraw = -1
        m_HasMoreRowsToDraw = False
    End Sub

    Public Property OnlyDrawSelectedRows() As Boolean
        Get
            Return m_OnlyDrawSelectedRows
        End Get
        Set(ByVal value As Boolean)
            m_OnlyDrawSelectedRows = value
        End Set
    End Property
    Public Function DrawDataGrid(ByVal g As Graphics, ByVal gridRect As Rectangle, ByVal align As ContentAlignment, ByVal headerBrush As Brush, ByVal dataBrush As Brush) As Rectangle
        ' Draws all rows from the first one, with the header, scaled so the whole grid fits
        ' gridRect.
        ResetDraw()
        Return DrawDataGrid(g, gridRect, 0, -1, True, align, True, headerBrush, dataBrush)
    End Function
    ''' <summary>
    ''' Draws visible columns scaled to the width of gridRect, and also to its height when
    ''' fitAllRows is set. If rows don't fit, the first undrawn row is stored and HasMoreRowsToDraw
    ''' is set. Calling again without ResetDraw resumes from that row. Returns the rectangle
    ''' actually used.
    ''' </summary>
    Public Function DrawDataGrid(ByVal g As Graphics, ByVal gridRect As Rectangle, ByVal beginRow As Integer, ByVal endRow As Integer, ByVal includeHeader As Boolean, ByVal align As ContentAlignment, ByVal fitAllRows As Boolean, ByVal headerBrush As Brush, ByVal dataBrush As Brush) As Rectangle

        Dim r As Rectangle
        Dim rect As RectangleF              'current draw rectangle
        Dim colwidth(NumCols - 1) As Single 'have to remember column widths to draw cells
        Dim fontMultiplier As Single        'the rate we need to multiply sizes by to make things fit the requested size
        Dim fontSizeMultiplier As Single    'the rate we need to multiply font sizes by
        Dim cols As List(Of DataGridViewColumn) = GetVisibleColumns()

        'fonts from datagrid
        Dim curFont, curHeaderFont As Font  'original fonts
        Dim scaledFont, scaledHeaderFont As Font    'scaled fonts

        Dim row As Integer 'current row we're drawing
        Dim sample As String
        'content alignment 
        'turn on NoWrap so nothing ever wraps. If you need row height, you're doing it wrong
        Dim sf As StringFormat = New StringFormat(StringFormatFlags.NoWrap)
        Dim str As String
        Dim begin As Integer
        ' When resuming a page, the stored row overrides beginRow.
        If m_NextRowToDraw = -1 Then
            begin = beginRow
        Else
            begin = m_NextRowToDraw
        End If


        Dim columnWidth As Single = 0
        Dim c1 As DataGridViewColumn
        For Each c1 In cols
            columnWidth += c1.Width
        Next

        Dim drawHeight As Single = 0
        If includeHeader Then drawHeight = ColumnHeadersHeight

        ' An endRow before the start row means through the last row.
        If endRow < begin Then endRow = Rows.Count - 1
        For row = begin To endRow
            drawHeight += Rows(row).Height  'if we only had to account for this row, it'd be easy
        Next

        ' Columns totalling 800 pixels in a rectangle 400 wide give 0.5. With fitAllRows, a total
        ' height of 600 in a rectangle 200 high lowers this to about 0.33, so both dimensions fit.
        fontMultiplier = gridRect.Width / columnWidth
        r.Width = gridRect.Width

        If fitAllRows Then
            Dim fontMultByHeight As Single = gridRect.Height / drawHeight
            fontMultiplier = Math.Min(fontMultByHeight, fontMultiplier)
            r.Height = CInt(drawHeight * fontMultiplier)
        Else
            r.Height = gridRect.Height
        End If

        curFont = DefaultCellStyle.Font
        sample = "This dog has flies and they bite"
        ' Compares the sample's width on screen with its width on the target Graphics. The font
        ' then shrinks by the same factor as the cells, whatever the target's units or resolution.
        ' For example, equal widths and a multiplier of 0.5 give a half-size font.
        Dim origCellSize As SizeF
        Using screenGraphics As Graphics = Me.CreateGraphics
            origCellSize = screenGraphics.MeasureString(sample, curFont)
        End Using
        Dim scaledCellSize As SizeF = g.MeasureString(sample, curFont)
        fontSizeMultiplier = (fontMultiplier * origCellSize.Width) / scaledCellSize.Width

        scaledFont = New Font(curFont.FontFamily.Name, curFont.Size * fontSizeMultiplier, curFont.Style, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        curHeaderFont = ColumnHeadersDefaultCellStyle.Font

        scaledHeaderFont = New Font(curHeaderFont.FontFamily.Name, curHeaderFont.Size * fontSizeMultiplier, curHeaderFont.Style, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        'Find the object alignment point to see if in middle, left, right, top, etc
        Select Case align
            Case ContentAlignment.BottomLeft
                r.X = gridRect.X
                r.Y = gridRect.Bottom - r.Height
            Case ContentAlignment.BottomRight
                r.X = gridRect.Right - r.Width
                r.Y = gridRect.Bottom - r.Height
            Case ContentAlignment.BottomCenter
                r.X = gridRect.X + CInt((gridRect.Width - r.Width) / 2)
                r.Y = gridRect.Bottom - r.Height
            Case ContentAlignment.MiddleCenter
                r.X = gridRect.X + CInt((gridRect.Width - r.Width) / 2)
                r.Y = gridRect.Y + CInt((gridRect.Height - r.Height) / 2)
            Case ContentAlignment.MiddleLeft
                r.X = gridRect.X
                r.Y = gridRect.Y + CInt((gridRect.Height - r.Height) / 2)
            Case ContentAlignment.MiddleRight
                r.X = gridRect.Right - r.Width
                r.Y = gridRect.Y + CInt((gridRect.Height - r.Height) / 2)
            Case ContentAlignment.TopCenter
                r.X = gridRect.X + CInt((gridRect.Width - r.Width) / 2)
                r.Y = gridRect.Y
            Case ContentAlignment.TopRight
                r.X = gridRect.Right - r.Width
                r.Y = gridRect.Y
            Case Else
                'ContentAlignment.TopLeft
                r.X = gridRect.X
                r.Y = gridRect.Y
        End Select

        Dim col As Integer = 0 'column we're drawing
        rect.X = r.X
        rect.Y = r.Y
        rect.Height = Me.ColumnHeadersHeight * fontMultiplier
        g.DrawLine(System.Drawing.Pens.Black, r.X, rect.Y, r.Right, rect.Y)
        If includeHeader Then g.DrawLine(System.Drawing.Pens.Black, rect.X, rect.Y, rect.X, rect.Bottom)
        sf.LineAlignment = StringAlignment.Center
        For Each c As DataGridViewColumn In cols
            rect.Width = c.Width * fontMultiplier

            'draw cell
            'content alignment
            If includeHeader Then
                str = " " & c.HeaderText

                Select Case c.HeaderCell.Style.Alignment
                    Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.TopLeft
                        sf.Alignment = StringAlignment.Near
                    Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight
                        sf.Alignment = StringAlignment.Far
                    Case Else
                        sf.Alignment = StringAlignment.Center
                End Select
                g.DrawString(str, scaledHeaderFont, headerBrush, rect, sf)
                'then right border
                g.DrawLine(System.Drawing.Pens.Black, rect.Right, rect.Y, rect.Right, rect.Bottom)
            End If
            ' Widths are recorded even without a header, so data cells use the same scaled widths.
            colwidth(col) = rect.Width
            col += 1
            rect.X += rect.Width
        Next
        ' colwidth was sized for all columns; this trims it to the visible ones.
        ReDim Preserve colwidth(col - 1)

        If includeHeader Then rect.Y += rect.Height 'rect.Y points to first row now
        ' Paging state is cleared before the loop, so it is set again only if a row overflows this
        ' page. The start row was already captured in begin.
        ResetDraw()
        For row = begin To endRow   'Start at this row, end at the last row that fits
            Dim r1 As DataGridViewRow = Rows(row)
            rect.X = r.X
            rect.Height = r1.Height * fontMultiplier
            ' A row that would cross the bottom of r is left for the next call rather than
            ' clipped.
            If rect.Bottom > r.Bottom Then
                m_NextRowToDraw = row
                m_HasMoreRowsToDraw = True
                Exit For
            End If
            ' When only selected rows are drawn, unselected rows take no vertical space, so
            ' selected rows are packed together.
            If Not m_OnlyDrawSelectedRows Or (m_OnlyDrawSelectedRows And r1.Selected) Then
                col = 0
                For Each c As DataGridViewColumn In cols
                    If Not r1.Cells(c.Name).Value Is Nothing Then
                        str = r1.Cells(c.Name).FormattedValue.ToString
                    Else
                        str = ""
                    End If
                    rect.Width = colwidth(col)
                    Select Case c.DefaultCellStyle.Alignment
                        Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.TopLeft
                            sf.Alignment = StringAlignment.Near
                        Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight
                            sf.Alignment = StringAlignment.Far
                        Case Else
                            sf.Alignment = StringAlignment.Center
                    End Select
                    g.DrawString(str, scaledFont, dataBrush, rect, sf)
                    g.DrawLine(System.Drawing.Pens.Black, rect.Right, rect.Y, rect.Right, rect.Bottom)
                    rect.X += rect.Width
                    col += 1
                    ' Never draws more cells than widths measured in the header pass.
                    If col >= colwidth.Length Then Exit For
                Next
                'then the left border and the line above the row
                g.DrawLine(System.Drawing.Pens.Black, r.X, rect.Y, r.X, rect.Bottom)
                g.DrawLine(System.Drawing.Pens.Black, r.X, rect.Y, r.Right, rect.Y)
                rect.Y += rect.Height
            End If 'not only drawing selected OR only drawing selected AND selected(true)
        Next
        ' Bottom border under the last drawn row.
        g.DrawLine(System.Drawing.Pens.Black, r.X, rect.Y, r.Right, rect.Y)
        scaledFont.Dispose()
        scaledHeaderFont.Dispose()
        sf.Dispose()
        Return r

    End Function

    Public Sub MoveColumn(ByVal sourceCol As Integer, ByVal destCol As Integer)
        Dim movedCol As DataGridViewColumn = Columns(sourceCol)
        Columns.Remove(movedCol)
        Columns.Insert(destCol, movedCol)
    End Sub

    ''' <summary>
    ''' List of strings containing the Column Headers in column order. Useful for generating a table header
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetColumnHeaders() As List(Of String)
        Dim l As New List(Of String)
        For Each col As DataGridViewColumn In Columns
            l.Add(col.HeaderText)
        Next
        Return l
    End Function

    ''' <summary>
    ''' List of strings containing the Column Name in column order. This is used as a key into the underlying datatable.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetColumnNames() As List(Of String)
        Dim l As New List(Of String)
        For Each col As DataGridViewColumn In Columns
            l.Add(col.Name)
        Next
        Return l
    End Function

    Public Function GetVisibleColumnNames() As List(Of String)
        Dim retList As New List(Of String)
        For Each c As DataGridViewColumn In GetVisibleColumns()
            retList.Add(c.Name)
        Next c
        Return retList


    End Function

    ''' <summary>
    ''' Keyed by Name, so SetColumnWidths can restore widths regardless of column order.
    ''' </summary>
    Public Function GetColumnWidths() As Hashtable
        Dim ht As New Hashtable
        For Each col As DataGridViewColumn In Columns
            ht.Add(col.Name, col.Width)
        Next
        Return ht
    End Function

    ''' <summary>
    ''' resets column widths in the grid. If current column doesn't exist in the table, nothing happens
    ''' </summary>
    ''' <param name="colWidths">HashTable whose key is column name, value is width as integer</param>
    ''' <remarks></remarks>
    Public Sub SetColumnWidths(ByVal colWidths As Hashtable)
        For Each c As DataGridViewColumn In Columns
            ' Columns missing from the table keep their width. Entries for columns not in the grid
            ' are ignored.
            If colWidths.Contains(c.Name) Then c.Width = CInt(colWidths(c.Name))
        Next c


    End Sub

    Public Function GetVisibleColumnHeaderText() As List(Of String)
        Dim retList As New List(Of String)
        For Each c As DataGridViewColumn In GetVisibleColumns()
            retList.Add(c.HeaderText)
        Next c
        Return retList
    End Function

    ''' <summary>
    ''' Finds all columns that are visible and generates a list of those columns. 
    ''' Use this to create a table where hidden columsn are not desired.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetVisibleColumns() As List(Of DataGridViewColumn)
        Dim lOut As New List(Of DataGridViewColumn)

        Dim dgc As DataGridViewColumn

        ' Sorted by DisplayIndex, so the list matches what the user sees, not the collection order.
        ' (Mono's GetFirstColumn and GetNextColumn always return Nothing.)
        For Each dgc In Columns
            If dgc.Visible Then lOut.Add(dgc)
        Next
        lOut.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))

        Return lOut

    End Function

    ''' <summary>
    ''' Returns the index of a column based on the columns HeaderText
    ''' </summary>
    ''' <param name="headerText">Required. Column Header</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetColumnIndexOf(ByVal headerText As String) As Integer
        Dim rv As Integer = -1
        For Each c As DataGridViewColumn In Columns
            ' Exact, case-sensitive culture comparison. If headers repeat, the last match wins.
            ' Returns -1 when there is no match.
            If c.HeaderText.CompareTo(headerText) = 0 Then
                rv = Columns.IndexOf(c)
            End If
        Next
        Return rv
    End Function

End Class
