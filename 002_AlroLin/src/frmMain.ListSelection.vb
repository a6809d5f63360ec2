' Handles a row being selected in the column list and tears down the form's designer components.
' Selecting a row records it, commits pending edits, and clears pillar, graph-list and calculation
' state if the row is blank. It then repaints the selection and reports an error if the row's
' items are incomplete; sorting repaints the list.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "コンポーネント デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "メソッド"

    Private Sub selectColumnListOneLine()
        ' The error-message count resets only when a different row is chosen, so repeated clicks
        ' on the same row keep counting.
        If (g_nRowNow <> gDefine.m_nSelectedRow) Then m_nErrmsgCnt = 0
        g_nRowNow = gDefine.m_nSelectedRow

        settleColumnListEditting()

        If (g_nClmNow >= 0 And g_nRowNow >= 0) Then
            'ブランクを選択したとき
            If (isSelectBlankRow()) Then
                ' Read before initialize() so the graph list is rebuilt with the mode in effect
                ' before the reset.
                Dim nCalcMode As Integer = gDefine.m_pillar.nCalcMode
                gDefine.m_pillar.initialize()

                'グラフリストを初期化する
                clearArrayGraphList()
                initDGVGraphList(nCalcMode, True)

                '計算対象を未設定にする
                setCalcEntryLevel(-1)

                gDefine.m_nManagementID = -1
            End If

            '状態メッセージを消す
            showStatusMessage("", "control")

            '指定行に切り替える()
            If dgvColumnList.RowCount <= 1 Then
            Else
                'フォーカスがないセルの選択行の色が消えてしまう対策@2014-03-06
                changeDGVColumnListRow(g_nRowNow, False)
            End If

            ' Lets pending UI messages such as the repaint run before the completeness check.
            gCommon.DoEvents()

            '全項目が選択できているか確認する-----------------------------------
            If (IsCurrentColumnSetAll() = 1) Then
                ' Raised only when the check returns exactly 1.
                ColumnListClickError()
            End If

            '-------------------------------------------------------------------
        End If
    End Sub

#End Region

#Region "コントロールイベント"
    Private Sub dgvColumnList_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvColumnList.Sorted
        paintDGVColumnList()
    End Sub

#End Region

End Class
