Imports System.Data.OleDb

''' <summary>
''' 通り記号リスト: edits MarkLabel of Tm_KeyplanLabel for the X and Y grid lines (MarkNo 1 and up).
''' </summary>
Public Class frmKeyLabelList
    Public m_bResult As Boolean        '対話形ウィンドウの成功失敗

    '
    '   機能：一方向の通り記号をグリッドに表示する（0行目は記号なしのため表示しない）
    '   引数：objDGV　：表示先
    '   　　：strSQL　：一方向の通り記号を MarkNo 順に選択する SQL
    '   戻値：
    '
    Private Sub showKeyPlanLabel(ByRef objDGV As DataGridView, ByVal strSQL As String)
        Dim dt As DataTable = Nothing
        Dim i As Integer

        objDGV.Rows.Clear()
        objDGV.Columns.Clear()
        objDGV.Columns.Add("No", "No")
        objDGV.Columns.Add("記号", "記号")
        objDGV.Columns(0).ReadOnly = True
        objDGV.Columns(0).Width = 40
        objDGV.Columns(1).Width = 90
        For Each c As DataGridViewColumn In objDGV.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        getDataTable(dt, m_da, "t_KeyplanLabel", strSQL)
        For i = 1 To dt.Rows.Count - 1
            objDGV.Rows.Add(dt.Rows(i).Item("MarkNo"), chkNull(dt.Rows(i).Item("MarkLabel")))
            ' The label as read, so that OK writes only the rows that were changed.
            objDGV.Rows(objDGV.RowCount - 1).Tag = objDGV.Item(1, objDGV.RowCount - 1).Value
        Next i
    End Sub

    '
    '   機能：初期設定
    '   引数：
    '   戻値：
    '
    Public Sub subSetForm()
        m_bResult = False

        showKeyPlanLabel(dgvLabelX, "SELECT * FROM Tm_KeyplanLabel WHERE Mark = 'X' ORDER BY MarkNo ;")
        showKeyPlanLabel(dgvLabelY, "SELECT * FROM Tm_KeyplanLabel WHERE Mark = 'Y' ORDER BY MarkNo ;")
    End Sub

    '
    '   機能：変更された通り記号をデータベースへ書き込む
    '   引数：cn　　　：接続
    '   　　：objDGV　：入力グリッド
    '   　　：strXY　 ："X" / "Y"
    '   戻値：
    '
    Private Sub updateKeyPlanLabel(ByVal cn As OleDbConnection, ByVal objDGV As DataGridView, ByVal strXY As String)
        Dim strLabel As String

        For Each objRow As DataGridViewRow In objDGV.Rows
            strLabel = Convert.ToString(objRow.Cells(1).Value)
            If strLabel <> Convert.ToString(objRow.Tag) Then
                Dim cmd = cn.CreateCommand
                cmd.CommandText = "UPDATE [Tm_KeyplanLabel] SET [MarkLabel] = ? WHERE [Mark] = ? AND [MarkNo] = ?"
                cmd.Parameters.AddWithValue("@MarkLabel", strLabel)
                cmd.Parameters.AddWithValue("@Mark", strXY)
                cmd.Parameters.AddWithValue("@MarkNo", CInt(objRow.Cells(0).Value))
                cmd.ExecuteNonQuery()
            End If
        Next
    End Sub

    '
    '   機能：OKボタン押下時
    '   引数：
    '   戻値：
    '
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        dgvLabelX.EndEdit()
        dgvLabelY.EndEdit()

        Dim cn As New OleDbConnection
        cn.ConnectionString = m_sConnectionString
        cn.Open()
        updateKeyPlanLabel(cn, dgvLabelX, "X")
        updateKeyPlanLabel(cn, dgvLabelY, "Y")
        cn.Close()

        m_dirty = True
        m_bResult = True

        '対話形ウィンドウを閉じる
        Me.Close()
    End Sub

    '
    '   機能：Cancelボタン押下時
    '   引数：
    '   戻値：
    '
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bResult = False

        '対話ウィンドウを閉じる
        Me.Close()
    End Sub
End Class
