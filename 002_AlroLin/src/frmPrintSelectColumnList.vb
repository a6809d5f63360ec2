''' <summary>
''' Shows a modal checklist of the main form's column list rows so the user can tick which rows to
''' print. initForm must be called before the dialog is shown. It stores the caller's Boolean array,
''' which is the same array object the caller holds. It then builds the nine grid columns and fills
''' one row per list entry from frmMain.dgvColumnList, with the stored ticks in the checkbox column.
''' Select all and deselect change only the grid. The close button copies each row's tick back into
''' the shared array, so the caller sees the new choices once the dialog returns.
''' </summary>
Public Class frmPrintSelectColumnList
    Private g_bInitdgvList As Boolean
    ''' <summary>
    ''' Refers to the caller's array rather than a copy, so writes through this field change the
    ''' caller's page selection.
    ''' </summary>
    Private g_bArrList() As Boolean
    Private g_nListRow As Integer

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim i As Integer
        ' Row i maps to array index i. Only this button writes the ticks back, so closing the
        ' window any other way leaves the array as it was.
        For i = 0 To g_nListRow - 1
            g_bArrList(i) = CBool(DataGridView1.Item(0, i).Value)
        Next
        Me.Close()
    End Sub

    Private Sub createColumn()
        Dim chk1 As New DataGridViewCheckBoxColumn()

        ' Clearing first lets initForm run again on the same form without piling up duplicate
        ' columns or rows.
        DataGridView1.Rows.Clear()              '一旦すべてのデータグリッドビューの行を削除する
        DataGridView1.Columns.Clear()              '一旦すべてのデータグリッドビューの列を削除する

        DataGridView1.Columns.Add(chk1)         '列の追加
        DataGridView1.Columns.Add("XNo", "XNo")                 '位置情報
        DataGridView1.Columns.Add("Xラベル", "Xラベル")
        DataGridView1.Columns.Add("YNo", "YNo")
        DataGridView1.Columns.Add("Yラベル", "Yラベル")
        DataGridView1.Columns.Add("柱符号", "柱符号")
        DataGridView1.Columns.Add("鋼管記号", "鋼管記号")
        DataGridView1.Columns.Add("NCベース型式", "NCベース型式")
        DataGridView1.Columns.Add("備考", "備考")

        ' Column 0 holds the tick box that the user edits.
        DataGridView1.Columns(0).ReadOnly = False
        DataGridView1.Columns(1).ReadOnly = True

        DataGridView1.Columns(0).Width = 30
        DataGridView1.Columns(1).Width = 30
        DataGridView1.Columns(2).Width = 48
        DataGridView1.Columns(3).Width = 30
        DataGridView1.Columns(4).Width = 48
        DataGridView1.Columns(5).Width = 75
        DataGridView1.Columns(6).Width = 100
        DataGridView1.Columns(7).Width = 100
        DataGridView1.Columns(8).Width = 100

        DataGridView1.AllowUserToAddRows = False

        ' Sorting is turned off so each grid row stays at the index of the list entry and array
        ' element it was built from, which btnClose relies on.
        For Each c As DataGridViewColumn In DataGridView1.Columns
            ' 各列をソート不可とする
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

    End Sub

    ' --------------------------------------------------------------------------------------------------------------------
    ' 【機能】一覧表の列情報を表示
    '
    ' 【備考】
    ' --------------------------------------------------------------------------------------------------------------------
    Public Sub showDGVColumnList(ByVal nListRow As Integer)
        Dim i As Integer
        Dim objRow As DataGridViewRow

        ' Cells 1 to 7 copy the matching source columns, and cell 8 (備考) takes the remarks, source column 17.
        ' nListRow must not exceed the row count of frmMain.dgvColumnList or the length of
        ' g_bArrList.
        For i = 0 To nListRow - 1
            ' DGVに１行追加
            objRow = New DataGridViewRow
            ' CreateCells uses the grid's current columns as a template, so createColumn must run
            ' before this; each row gets nine cells.
            objRow.CreateCells(DataGridView1)
            With objRow
                .Cells(0).Value = g_bArrList(i)
                .Cells(1).Value = frmMain.dgvColumnList.Item(1, i).Value
                .Cells(2).Value = frmMain.dgvColumnList.Item(2, i).Value
                .Cells(3).Value = frmMain.dgvColumnList.Item(3, i).Value
                .Cells(4).Value = frmMain.dgvColumnList.Item(4, i).Value
                .Cells(5).Value = frmMain.dgvColumnList.Item(5, i).Value
                .Cells(6).Value = frmMain.dgvColumnList.Item(6, i).Value
                .Cells(7).Value = frmMain.dgvColumnList.Item(7, i).Value
                .Cells(8).Value = frmMain.dgvColumnList.Item(17, i).Value
            End With
            DataGridView1.Rows.Add(objRow)
        Next i

    End Sub

    Sub initForm(ByRef bArrPage() As Boolean, ByVal nListRow As Integer)
        g_bArrList = bArrPage
        ' This count is kept for btnClose, which writes back exactly this many rows.
        g_nListRow = nListRow

        'リスト項目名を作成
        createColumn()

        'リストにデータを作成
        showDGVColumnList(nListRow)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim msgtxt As String
        msgtxt = ""

        ' Reads rows 0 to 9, so the grid must hold at least ten rows; EditedFormattedValue
        ' includes a tick that is still being edited.
        For i = 0 To 9
            msgtxt = msgtxt + " " + DataGridView1.Rows(i).Cells(0).EditedFormattedValue.ToString

        Next
        MsgBox(msgtxt)

    End Sub

    Private Sub dgvColumnList_RowPostPaint(ByVal sender As Object, _
     ByVal e As DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        'ヘッダーに行番号を表示する

        '行数を描画する範囲を決定する
        'ただし、RowHeadersWidth - 4の幅でないと分離されてしまう
        'なお、高さはその行と同じにする
        Dim indexRect As New Rectangle(e.RowBounds.Location.X, e.RowBounds.Location.Y, _
            Me.DataGridView1.RowHeadersWidth - 4, DataGridView1.Rows(e.RowIndex).Height)
        '行数を描画する
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), Me.DataGridView1.RowHeadersDefaultCellStyle.Font, indexRect, Me.DataGridView1.RowHeadersDefaultCellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)

    End Sub

    '
    '[すべて選択]をクリック
    '
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        ' Only the grid changes here; the array is updated when the close button is pressed.
        For i = 0 To DataGridView1.RowCount - 1
            Me.DataGridView1.Item(0, i).Value = True
        Next
    End Sub

    '
    '[選択解除]をクリック
    '
    Private Sub btnDeSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeSelect.Click
        Dim i As Integer
        ' As with select all, the array is unchanged until the close button copies the ticks back.
        For i = 0 To DataGridView1.RowCount - 1
            Me.DataGridView1.Item(0, i).Value = False
        Next
    End Sub
End Class
