' Stand-in for Excel, reached through the interop namespace the key plan export imports. There is
' no Excel here: a workbook is kept in memory (each cell's value and number format, merges, borders
' and their colours), and making the application visible shows its sheet in a plain window. Only
' the members the program calls are here, plus Application.Made and Workbooks(i) to reach what was
' written.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlBordersIndex
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlLineStyleNone = -4142
    End Enum

    Public Enum XlHAlign
        xlHAlignLeft = -4131
    End Enum

    Public Enum XlBorderWeight
        xlThin = 2
        xlThick = 4
    End Enum

    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
    End Enum

    Public Class Application
        Private Shared ReadOnly m_made As New List(Of Application)
        Private m_frm As SheetWindow

        ''' <summary>Every application made so far, the last one last.</summary>
        Public Shared ReadOnly Property Made As IReadOnlyList(Of Application)
            Get
                Return m_made.AsReadOnly()
            End Get
        End Property

        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub New()
            m_made.Add(Me)
        End Sub

        ''' <summary>True shows the first sheet of the last workbook in a window; False closes it.</summary>
        Public Property Visible As Boolean
            Get
                Return m_frm IsNot Nothing
            End Get
            Set(value As Boolean)
                If value And m_frm Is Nothing Then
                    m_frm = New SheetWindow(Workbooks(Workbooks.Count).Sheets(1))
                    AddHandler m_frm.FormClosed, Sub() m_frm = Nothing
                    m_frm.Show()
                ElseIf Not value And m_frm IsNot Nothing Then
                    m_frm.Close()
                End If
            End Set
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly m_books As New List(Of Workbook)

        ''' <summary>
        ''' Template is ignored here, and a blank workbook is always added; Excel bases the new
        ''' workbook on the given file or sheet type.
        ''' </summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            m_books.Add(New Workbook)
            Return m_books(m_books.Count - 1)
        End Function

        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                ' Index is read only as a 1-based number here; Excel also accepts a workbook name.
                Return m_books(CInt(Index) - 1)
            End Get
        End Property

        Friend ReadOnly Property Count As Integer
            Get
                Return m_books.Count
            End Get
        End Property
    End Class

    Public Class Workbook
        ' A new workbook has one sheet.
        Public ReadOnly Property Sheets As New Sheets
    End Class

    Public Class Sheets
        Private ReadOnly m_sheets As New List(Of Worksheet) From {New Worksheet}

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                ' Index is read only as a 1-based number here; Excel also accepts a sheet name,
                ' which CInt would reject.
                Return m_sheets(CInt(Index) - 1)
            End Get
        End Property
    End Class

    ''' <summary>One edge between two cells, shared by both (the bottom of one is the top of the next).</summary>
    Friend Class Edge
        Friend LineStyle As Integer = XlLineStyle.xlLineStyleNone
        Friend Weight As Integer = XlBorderWeight.xlThin
        Friend Color As Integer = 0
    End Class

    Friend Class Cell
        Friend Value As Object
        Friend NumberFormat As Object = "General"
        Friend HorizontalAlignment As Object
    End Class

    Public Class Worksheet
        Friend Const MAX_ROW As Integer = 1048576, MAX_COL As Integer = 16384
        Friend ReadOnly m_cells As New Dictionary(Of Point, Cell)            ' key (column, row)
        ' key (vertical, row, column): horizontal edges lie below the row, vertical ones right of the column.
        Friend ReadOnly m_edges As New Dictionary(Of Tuple(Of Boolean, Integer, Integer), Edge)
        Friend ReadOnly m_merges As New List(Of Rectangle)                   ' (column, row, columns, rows)
        Friend ReadOnly m_widths As New Dictionary(Of Integer, Double)
        ''' <summary>Raised when anything shown changes, with the lowest cell it touched (row, column).</summary>
        Friend Event Changed(nRow As Integer, nClm As Integer)

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MAX_ROW, MAX_COL)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Cells
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                ' Both arguments must be Range objects in this stub. Excel also accepts address
                ' text such as "A1:B2", which fails this conversion.
                Dim r1 As Range = Cell1, r2 As Range = If(Cell2, Cell1)
                Return New Range(Me, Math.Min(r1.m_top, r2.m_top), Math.Min(r1.m_left, r2.m_left),
                                 Math.Max(r1.m_bottom, r2.m_bottom), Math.Max(r1.m_right, r2.m_right))
            End Get
        End Property

        Friend Function GetCell(nRow As Integer, nClm As Integer, Optional bMake As Boolean = False) As Cell
            Dim c As Cell = Nothing
            If Not m_cells.TryGetValue(New Point(nClm, nRow), c) And bMake Then
                c = New Cell
                m_cells.Add(New Point(nClm, nRow), c)
            End If
            Return c
        End Function

        Friend Function GetEdge(bVertical As Boolean, nRow As Integer, nClm As Integer, Optional bMake As Boolean = False) As Edge
            Dim e As Edge = Nothing
            Dim key = Tuple.Create(bVertical, nRow, nClm)
            If Not m_edges.TryGetValue(key, e) And bMake Then
                e = New Edge
                m_edges.Add(key, e)
            End If
            Return e
        End Function

        Friend Sub Touch(nRow As Integer, nClm As Integer)
            RaiseEvent Changed(nRow, nClm)
        End Sub

        ''' <summary>The text the cell shows: numbers through their number format ("?" pads with a space).</summary>
        Friend Function Text(nRow As Integer, nClm As Integer) As String
            Dim c As Cell = GetCell(nRow, nClm)
            If c Is Nothing OrElse c.Value Is Nothing Then Return ""
            Dim strFormat As String = c.NumberFormat
            If TypeOf c.Value Is Double And strFormat <> "General" Then
                Return CDbl(c.Value).ToString(strFormat.Replace("?", "#")).PadLeft(strFormat.Length)
            End If
            Return c.Value.ToString()
        End Function

        Friend Function ColumnPixels(nClm As Integer) As Integer
            Dim w As Double = 8.43
            m_widths.TryGetValue(nClm, w)
            Return CInt(w * 7) + 5
        End Function
    End Class

    Public Class Range
        Friend ReadOnly m_sh As Worksheet
        Friend ReadOnly m_top As Integer, m_left As Integer, m_bottom As Integer, m_right As Integer

        Friend Sub New(sh As Worksheet, nTop As Integer, nLeft As Integer, nBottom As Integer, nRight As Integer)
            m_sh = sh
            m_top = nTop
            m_left = nLeft
            m_bottom = nBottom
            m_right = nRight
        End Sub

        ''' <summary>The cell at (RowIndex, ColumnIndex), counted from this range's top-left cell as (1, 1).</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, ColumnIndex As Object) As Range
            Get
                Dim r As Integer = m_top + CInt(RowIndex) - 1, c As Integer = m_left + CInt(ColumnIndex) - 1
                Return New Range(m_sh, r, c, r, c)
            End Get
        End Property

        Private Iterator Function EachCell() As IEnumerable(Of Cell)
            For r As Integer = m_top To m_bottom
                For c As Integer = m_left To m_right
                    Yield m_sh.GetCell(r, c, True)
                Next
            Next
            m_sh.Touch(m_top, m_left)
        End Function

        ''' <summary>Text that reads as a number is kept as a number, as when it is typed in.</summary>
        Public Property Value As Object
            Get
                ' Only the top-left cell is read here. For a range of several cells, Excel returns
                ' a two-dimensional array of their values.
                Dim c As Cell = m_sh.GetCell(m_top, m_left)
                Return If(c Is Nothing, Nothing, c.Value)
            End Get
            Set(value As Object)
                Dim d As Double
                If TypeOf value Is String AndAlso Double.TryParse(value, d) Then value = d
                For Each c As Cell In EachCell()
                    c.Value = value
                Next
            End Set
        End Property

        Public Property NumberFormat As Object
            Get
                Dim c As Cell = m_sh.GetCell(m_top, m_left)
                Return If(c Is Nothing, "General", c.NumberFormat)
            End Get
            Set(value As Object)
                For Each c As Cell In EachCell()
                    c.NumberFormat = value
                Next
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Dim c As Cell = m_sh.GetCell(m_top, m_left)
                ' A cell that was never aligned reads Nothing here, whereas Excel reports
                ' xlGeneral for it.
                Return If(c Is Nothing, Nothing, c.HorizontalAlignment)
            End Get
            Set(value As Object)
                For Each c As Cell In EachCell()
                    c.HorizontalAlignment = value
                Next
            End Set
        End Property

        ''' <summary>Character widths of the range's columns.</summary>
        Public Property ColumnWidth As Object
            Get
                Dim w As Double = 8.43
                m_sh.m_widths.TryGetValue(m_left, w)
                Return w
            End Get
            Set(value As Object)
                For c As Integer = m_left To m_right
                    m_sh.m_widths(c) = CDbl(value)
                Next
                m_sh.Touch(1, 1)
            End Set
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        ''' <summary>
        ''' Across is ignored, so the whole range is always one merge. Excel with Across True merges
        ''' each row of the range separately.
        ''' </summary>
        Public Sub Merge(Optional Across As Object = Nothing)
            m_sh.m_merges.Add(New Rectangle(m_left, m_top, m_right - m_left + 1, m_bottom - m_top + 1))
            m_sh.Touch(m_top, m_left)
        End Sub

        ''' <summary>Draws the four outer edges; the automatic colour is black.</summary>
        Public Sub BorderAround(Optional LineStyle As Object = Nothing, Optional Weight As XlBorderWeight = XlBorderWeight.xlThin,
                                Optional ColorIndex As XlColorIndex = XlColorIndex.xlColorIndexAutomatic, Optional Color As Object = Nothing)
            ' ColorIndex is ignored here, so only Color or black is applied; Excel applies a
            ' ColorIndex that is given.
            For Each i As XlBordersIndex In {XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight}
                Borders(i).LineStyle = If(LineStyle, XlLineStyle.xlContinuous)
                Borders(i).Weight = Weight
                Borders(i).Color = If(Color, 0)
            Next
        End Sub

        ''' <summary>The edges of one side of the range, or with Nothing every edge of every cell in it.</summary>
        Friend Function Edges(Index As Object) As List(Of Edge)
            Dim list As New List(Of Edge)
            For r As Integer = m_top - 1 To m_bottom
                For c As Integer = m_left To m_right
                    If Index Is Nothing OrElse (Index = XlBordersIndex.xlEdgeTop And r = m_top - 1) OrElse
                                               (Index = XlBordersIndex.xlEdgeBottom And r = m_bottom) Then
                        list.Add(m_sh.GetEdge(False, r, c, True))
                    End If
                Next
            Next
            For r As Integer = m_top To m_bottom
                For c As Integer = m_left - 1 To m_right
                    If Index Is Nothing OrElse (Index = XlBordersIndex.xlEdgeLeft And c = m_left - 1) OrElse
                                               (Index = XlBordersIndex.xlEdgeRight And c = m_right) Then
                        list.Add(m_sh.GetEdge(True, r, c, True))
                    End If
                Next
            Next
            m_sh.Touch(m_top, m_left)
            Return list
        End Function
    End Class

    Public Class Borders
        Private ReadOnly m_rng As Range

        Friend Sub New(rng As Range)
            m_rng = rng
        End Sub

        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(m_rng.Edges(Index))
            End Get
        End Property

        ''' <summary>Sets the line style of every edge in the range, inside ones included.</summary>
        Public Property LineStyle As Object
            Get
                Return New Border(m_rng.Edges(Nothing)).LineStyle
            End Get
            Set(value As Object)
                With New Border(m_rng.Edges(Nothing))
                    .LineStyle = value
                End With
            End Set
        End Property
    End Class

    Public Class Border
        Private ReadOnly m_edges As List(Of Edge)

        Friend Sub New(edges As List(Of Edge))
            m_edges = edges
        End Sub

        Public Property LineStyle As Object
            Get
                ' Only the first edge is read here. Excel gives Null when the edges differ; the
                ' same holds for Weight and Color below.
                Return m_edges(0).LineStyle
            End Get
            Set(value As Object)
                For Each e As Edge In m_edges
                    e.LineStyle = value
                Next
            End Set
        End Property

        Public Property Weight As Object
            Get
                Return m_edges(0).Weight
            End Get
            Set(value As Object)
                For Each e As Edge In m_edges
                    e.Weight = value
                Next
            End Set
        End Property

        ''' <summary>OLE colour (&amp;HBBGGRR); a System.Drawing.Color is taken too. Colouring an edge without a line draws a thin one.</summary>
        Public Property Color As Object
            Get
                Return m_edges(0).Color
            End Get
            Set(value As Object)
                Dim nOle As Integer = If(TypeOf value Is Color, ColorTranslator.ToOle(value), CInt(value))
                For Each e As Edge In m_edges
                    e.Color = nOle
                    If e.LineStyle = XlLineStyle.xlLineStyleNone Then
                        e.LineStyle = XlLineStyle.xlContinuous
                        e.Weight = XlBorderWeight.xlThin
                    End If
                Next
            End Set
        End Property
    End Class

    ''' <summary>The window that shows a sheet: a grid of its cells with their text and borders.</summary>
    Friend Class SheetWindow
        Inherits Form
        Private ReadOnly m_sh As Worksheet
        Private WithEvents m_grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .AllowUserToResizeRows = False, .RowHeadersWidth = 50, .GridColor = Drawing.Color.Gainsboro}

        Friend Sub New(sh As Worksheet)
            m_sh = sh
            Text = "Sheet1"
            Size = New Size(900, 650)
            m_grid.RowTemplate.Height = 20
            Controls.Add(m_grid)
            m_grid.DefaultCellStyle.SelectionBackColor = Drawing.Color.White
            m_grid.DefaultCellStyle.SelectionForeColor = Drawing.Color.Black
            AddHandler m_sh.Changed, AddressOf Grow
            Grow(30, 20)
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            RemoveHandler m_sh.Changed, AddressOf Grow
            MyBase.OnFormClosed(e)
        End Sub

        ''' <summary>Keeps the grid a little larger than the cells written, and repaints.</summary>
        Private Sub Grow(nRow As Integer, nClm As Integer)
            For c As Integer = m_grid.ColumnCount + 1 To Math.Min(nClm + 2, Worksheet.MAX_COL)
                Dim strName As String = ""
                Dim n As Integer = c
                Do While n > 0
                    strName = Chr(65 + (n - 1) Mod 26) & strName
                    n = (n - 1) \ 26
                Loop
                m_grid.Columns.Add(strName, strName)
                m_grid.Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            For r As Integer = m_grid.RowCount + 1 To Math.Min(nRow + 2, Worksheet.MAX_ROW)
                m_grid.Rows(m_grid.Rows.Add()).HeaderCell.Value = r.ToString()
            Next
            For c As Integer = 1 To m_grid.ColumnCount
                m_grid.Columns(c - 1).Width = m_sh.ColumnPixels(c)
            Next
            m_grid.Invalidate()
        End Sub

        ' Text runs on over empty cells to the right, as in Excel; borders are drawn over it.
        Private Sub m_grid_Paint(sender As Object, e As PaintEventArgs) Handles m_grid.Paint
            Dim r0 As Integer = m_grid.FirstDisplayedScrollingRowIndex, c0 As Integer = m_grid.FirstDisplayedScrollingColumnIndex
            If r0 < 0 Or c0 < 0 Then Return
            Dim r1 As Integer = r0 + m_grid.DisplayedRowCount(True) - 1, c1 As Integer = c0 + m_grid.DisplayedColumnCount(True) - 1
            Dim rcCells As Rectangle = m_grid.DisplayRectangle
            rcCells.X += m_grid.RowHeadersWidth : rcCells.Width -= m_grid.RowHeadersWidth
            rcCells.Y += m_grid.ColumnHeadersHeight : rcCells.Height -= m_grid.ColumnHeadersHeight
            e.Graphics.SetClip(rcCells)
            For r As Integer = r0 To r1
                For c As Integer = c0 To c1
                    Dim strText As String = m_sh.Text(r + 1, c + 1)
                    If strText = "" Then Continue For
                    Dim rc As Rectangle = m_grid.GetCellDisplayRectangle(c, r, False)
                    Dim cell As Cell = m_sh.GetCell(r + 1, c + 1)
                    Dim fmt As New StringFormat(StringFormatFlags.NoWrap) With {.LineAlignment = StringAlignment.Center}
                    If TypeOf cell.Value Is Double And Not XlHAlign.xlHAlignLeft.Equals(cell.HorizontalAlignment) Then
                        fmt.Alignment = StringAlignment.Far
                    Else
                        Dim n As Integer = c + 1
                        Do While n <= c1 AndAlso m_sh.Text(r + 1, n + 1) = ""
                            n += 1
                        Loop
                        rc.Width = m_grid.GetCellDisplayRectangle(n - 1, r, False).Right - rc.Left
                    End If
                    Dim sz As SizeF = e.Graphics.MeasureString(strText, m_grid.Font, rc.Width, fmt)
                    Dim x As Single = If(fmt.Alignment = StringAlignment.Far, rc.Right - sz.Width, rc.Left)
                    e.Graphics.FillRectangle(Brushes.White, x, rc.Top + 1, Math.Min(sz.Width, rc.Width), rc.Height - 2)
                    e.Graphics.DrawString(strText, m_grid.Font, Brushes.Black, rc, fmt)
                Next
            Next
            For Each kv In m_sh.m_edges
                Dim ed As Edge = kv.Value
                Dim r As Integer = kv.Key.Item2 - 1, c As Integer = kv.Key.Item3 - 1
                If ed.LineStyle = XlLineStyle.xlLineStyleNone Or r < r0 - 1 Or r > r1 Or c < c0 - 1 Or c > c1 Then Continue For
                Using pen As New Pen(ColorTranslator.FromOle(ed.Color), If(ed.Weight = XlBorderWeight.xlThick, 3, 1))
                    If kv.Key.Item1 Then ' right of column c
                        Dim rc As Rectangle = m_grid.GetCellDisplayRectangle(Math.Max(c, c0), r, False)
                        Dim x As Integer = If(c < c0, rc.Left - 1, rc.Right - 1)
                        If r >= r0 Then e.Graphics.DrawLine(pen, x, rc.Top - 1, x, rc.Bottom - 1)
                    Else                 ' below row r
                        Dim rc As Rectangle = m_grid.GetCellDisplayRectangle(c, Math.Max(r, r0), False)
                        Dim y As Integer = If(r < r0, rc.Top - 1, rc.Bottom - 1)
                        If c >= c0 Then e.Graphics.DrawLine(pen, rc.Left - 1, y, rc.Right - 1, y)
                    End If
                End Using
            Next
        End Sub
    End Class
End Namespace
