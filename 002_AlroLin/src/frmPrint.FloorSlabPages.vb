' Shows floor slab pages on the print form and lets the user pick which column list rows to print.
' The slab button builds a page list from the four floor slab records and draws its first page. A
' record is kept when its dFC is nonzero and its result for the current display type is nonzero.
' The previous and next buttons step through that list. Each slab page is drawn by briefly
' swapping the shared display kind for a slab drawing kind and restoring it afterwards.
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    'スラブ鉄筋描画追加

#Region "印刷対象ページセット"
    Private Sub btnListSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListSelect.Click
        ' Checking this radio button runs rdoNCBaseList_CheckedChanged when its state actually
        ' changes, which clears the slab page count before the selection dialog opens.
        rdoNCBaseList.Checked = True

        'チェックボックス付の柱・柱脚リストを表示
        frmPrintSelectColumnList.initForm(g_bArrPage, g_nListRow)

        ' The dialog is modal, so Redraw runs only after it closes; the dialog holds the same
        ' array as g_bArrPage, so ticks copied back by its close button are already in place.
        frmPrintSelectColumnList.ShowDialog()
        Redraw()
    End Sub

    Private Sub txtPrintPage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintPage.KeyPress
        ' The page is reset and redrawn only when checkKeyPRess accepts the key.
        If checkKeyPRess(e) Then
            setCurrentPage(0)
            drawCurrentPage(True)
        End If
    End Sub

    Private Sub drawSlabPage(ByVal nSlabPage As Integer)
        Dim nOldSlabDispKind As Integer

        'スラブデータをセット
        m_pFloorSlabInfo = m_clmFloorSlabInfo(g_SlabPage(nSlabPage))
        m_pFloorLoc.nSelLoc = g_SlabPage(nSlabPage)

        ' The display kind is shared state, so it is saved here and restored after drawing; kind 2
        ' maps to 7, kinds 3 and 4 map to 8, and any other kind is drawn unchanged.
        nOldSlabDispKind = g_nDispKind

        '描画コマンドを切り替え
        Select Case nOldSlabDispKind
            Case 2
                g_nDispKind = 7
            Case 3, 4
                g_nDispKind = 8
        End Select

        drawCurrentPage(True)

        g_nDispKind = nOldSlabDispKind
    End Sub

    Private Sub setFloorButton(ByVal bEnable As Boolean)
        ' With fewer than two pages there is nothing to step to, so both buttons stay off.
        ' Example: with g_nSlabPage = 3 and current page 2, Prev is enabled and Next is disabled.
        If bEnable = False Or g_nSlabPage < 2 Then
            btnFloorPrev.Enabled = False
            btnFloorNext.Enabled = False
        Else
            If g_nSlabCurrentPage = 0 Then
                btnFloorPrev.Enabled = False
                btnFloorNext.Enabled = True
            ElseIf g_nSlabCurrentPage = g_nSlabPage - 1 Then
                btnFloorPrev.Enabled = True
                btnFloorNext.Enabled = False
            Else
                btnFloorPrev.Enabled = True
                btnFloorNext.Enabled = True
            End If
        End If
    End Sub

    Private Function setPrintFloorSlab() As Boolean
        Dim i As Integer
        Dim bFlg As Boolean
        Dim nType As Integer
        bFlg = False
        nType = -1
        ' Only types 1 and 2 can select a record; any other type leaves the page list empty and
        ' makes the function return False.
        nType = getnType(g_nDispKind)
        g_nSlabPage = 0
        g_nSlabCurrentPage = 0

        For i = 0 To 3
            ' A zero dFC skips the slot. Example: if slots 0 and 2 qualify, g_SlabPage becomes {0,
            ' 2} and g_nSlabPage becomes 2.
            If m_clmFloorSlabInfo(i).dFC <> 0 Then
                If (nType = 1 And m_clmFloorSlabInfo(i).nNCBaseResult <> 0) Or (nType = 2 And m_clmFloorSlabInfo(i).nPillarResult <> 0) Then
                    g_SlabPage(g_nSlabPage) = i
                    g_nSlabPage += 1
                    bFlg = True
                End If
            End If
        Next i

        setPrintFloorSlab = bFlg
    End Function

    Private Sub btnSlab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlab.Click
        If g_bShowSlab = True Then
            'スラブ表示を消す
            setFloorButton(False)
            drawCurrentPage(True)
            g_bShowSlab = False
        Else
            '階EXDATAを確認
            If Not setPrintFloorSlab() Then Exit Sub
            'スラブを表示
            setFloorButton(True)
            drawSlabPage(g_nSlabCurrentPage)
            g_bShowSlab = True
        End If
    End Sub

    Private Sub btnFloorNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFloorNext.Click
        ' There is no bounds check here; the index stays in range because setFloorButton disables
        ' Next on the last page.
        g_nSlabCurrentPage += 1
        setFloorButton(True)
        drawSlabPage(g_nSlabCurrentPage)
    End Sub

    Private Sub btnFloorPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFloorPrev.Click
        ' Prev is disabled on page 0, which keeps the index from going negative.
        g_nSlabCurrentPage -= 1
        setFloorButton(True)
        drawSlabPage(g_nSlabCurrentPage)
    End Sub
#End Region

#Region "通常表示←→直接入力切り替え"
    Private Sub rdoNCBaseList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNCBaseList.CheckedChanged
        '柱リスト選択
        g_nSlabPage = 0
    End Sub

    Private Sub rdoNCBaseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNCBaseAll.CheckedChanged
        g_nSlabPage = 0
    End Sub

#End Region
End Class
