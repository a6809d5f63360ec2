''' <summary>
''' 床スラブの支圧耐力を活用 (dFC) or せん断力向上工法 (nAnchorRow) for one side of a column whose
''' shear is NG. Used as a default instance: the caller calls initForm before every ShowDialog.
''' </summary>
Public Class frmFloorSlab
    Public bResult As Boolean               '対話形ウィンドウの成功失敗
    Private g_nType As Integer              '1:柱脚部 2:柱型部
    Private g_nManagementID As Integer      '管理ID
    Private g_nSelLoc As Integer            '0:XL 1:XR 2:YL 3:YR
    Private g_pInfo As FLOORSLABINFO        '編集中の床スラブ情報

    '
    '   機能：せん断力の不足分（応力-耐力、0未満は0）の表示文字列
    '
    Private Function getShortageText(ByVal strCase As String, ByVal dStrength As Double, ByVal dCapacity As Double) As String
        Dim dShortage As Double = Math.Abs(dStrength) - Math.Abs(dCapacity)
        If dShortage < 0 Then dShortage = 0
        getShortageText = strCase & "耐力不足分(応力-耐力) = " & Math.Abs(dStrength).ToString("0.00") & " - " & _
                          Math.Abs(dCapacity).ToString("0.00") & " = " & dShortage.ToString("0.00") & " kN"
    End Function

    '
    '   機能：初期設定
    '   引数：nType　　　　　　　　：1:柱脚部 2:柱型部
    '   　　：dShortShearStrength 他：短期・終局のせん断応力と耐力
    '   　　：nManagementID　　　　：m_typeFloorSlabInfo の行
    '   　　：nSelLoc　　　　　　　：0:X方向L 1:X方向R 2:Y方向L 3:Y方向R
    '
    Public Sub initForm(ByVal nType As Integer, ByVal dShortShearStrength As Double, ByVal dShortShearCapacity As Double, _
                        ByVal dUltimateShearStrength As Double, ByVal dUltimateShearCapacity As Double, _
                        ByVal nManagementID As Integer, ByVal nSelLoc As Integer)
        Dim strLoc As String = ""

        bResult = False
        g_nType = nType
        g_nManagementID = nManagementID
        g_nSelLoc = nSelLoc

        g_pInfo = m_typeFloorSlabInfo(nManagementID, nSelLoc)
        g_pInfo.dShortShearStrength = dShortShearStrength
        g_pInfo.dShortShearCapacity = dShortShearCapacity
        g_pInfo.dUltimateShearStrength = dUltimateShearStrength
        g_pInfo.dUltimateShearCapacity = dUltimateShearCapacity

        Select Case nSelLoc
            Case 0 : strLoc = "【X方向L】"
            Case 1 : strLoc = "【X方向R】"
            Case 2 : strLoc = "【Y方向L】"
            Case 3 : strLoc = "【Y方向R】"
        End Select
        lblLocation.Text = IIf(nType = 2, "柱型部", "柱脚部") & "  " & strLoc
        lblShort.Text = getShortageText("短期", dShortShearStrength, dShortShearCapacity)
        lblUltimate.Text = getShortageText("終局", dUltimateShearStrength, dUltimateShearCapacity)

        txtFC.Text = g_pInfo.dFC.ToString
        txtSb.Text = g_pInfo.dSb.ToString
        cmbSteelType.SelectedIndex = IIf(g_pInfo.nSteelType = 1, 1, 0)    '0:熱間成形 1:冷間成形
        chkValidSlab.Checked = g_pInfo.bValidSlab
        txtL1.Text = g_pInfo.dL1.ToString
        txtL2.Text = g_pInfo.dL2.ToString
        txtLL.Text = g_pInfo.dLL.ToString
        txtAnchorRow.Text = g_pInfo.nAnchorRow.ToString

        ' The same order as the calculation: slab data first, then shear-up anchors.
        If g_pInfo.dFC <> 0 Then
            rdoFloorSlab.Checked = True
        ElseIf g_pInfo.nAnchorRow > 0 Then
            rdoShearUp.Checked = True
        Else
            rdoNone.Checked = True
        End If
        setEnabled()
    End Sub

    Private Sub setEnabled()
        grpFloorSlab.Enabled = rdoFloorSlab.Checked
        grpShearUp.Enabled = rdoShearUp.Checked
        btnPrint.Enabled = Not rdoNone.Checked
        ' L1, L2 and LL are used only when the slab in front of the column is not sufficient.
        txtL1.Enabled = Not chkValidSlab.Checked
        txtL2.Enabled = Not chkValidSlab.Checked
        txtLL.Enabled = Not chkValidSlab.Checked
    End Sub

    Private Sub rdoMethod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNone.CheckedChanged, rdoFloorSlab.CheckedChanged, rdoShearUp.CheckedChanged, chkValidSlab.CheckedChanged
        setEnabled()
    End Sub

    '
    '   機能：入力内容を g_pInfo に取り込む（dFC = 0 で床スラブ、nAnchorRow = 0 でせん断力向上工法を使用しない）
    '   戻値：入力が正しければ True
    '
    Private Function getDialogValue() As Boolean
        getDialogValue = False
        g_pInfo.dFC = 0
        g_pInfo.nAnchorRow = 0

        If rdoFloorSlab.Checked Then
            If Val(txtFC.Text) <= 0 Then
                MsgBox("床スラブのFcを入力して下さい。", MsgBoxStyle.Exclamation, "注意")
                Exit Function
            End If
            g_pInfo.dFC = Val(txtFC.Text)
            g_pInfo.dSb = Val(txtSb.Text)
            g_pInfo.nSteelType = cmbSteelType.SelectedIndex
            g_pInfo.bValidSlab = chkValidSlab.Checked
            g_pInfo.dL1 = Val(txtL1.Text)
            g_pInfo.dL2 = Val(txtL2.Text)
            g_pInfo.dLL = Val(txtLL.Text)
        ElseIf rdoShearUp.Checked Then
            ' The shear-up sheet divides by the row count.
            If CInt(Val(txtAnchorRow.Text)) < 1 Then
                MsgBox("アンカーボルトの列数を入力して下さい。", MsgBoxStyle.Exclamation, "注意")
                Exit Function
            End If
            g_pInfo.nAnchorRow = CInt(Val(txtAnchorRow.Text))
        End If
        getDialogValue = True
    End Function

    '
    '   機能：OKボタン押下時
    '
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not getDialogValue() Then Exit Sub

        ' [CALC1] reloads m_clmFloorSlabInfo from m_typeFloorSlabInfo, and the file is written from
        ' the latter.
        m_typeFloorSlabInfo(g_nManagementID, g_nSelLoc) = g_pInfo
        m_clmFloorSlabInfo(g_nSelLoc) = g_pInfo
        m_dirty = True
        bResult = True

        '計算ステージが　計算確定以降の場合は再計算を掛ける
        If m_nCalcEntryLevel > 2 Then
            frmMain.CalculateOneColumn(g_nManagementID, True)
        End If

        '対話形ウィンドウを閉じる
        Me.Close()
    End Sub

    '
    '   機能：Cancelボタン押下時
    '
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bResult = False

        '対話ウィンドウを閉じる
        Me.Close()
    End Sub

    '
    '   機能：印刷（床スラブ：frmPrint 種別 1,2　せん断力向上工法：3,4）
    '
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim printFrm As New frmPrint

        If Not getDialogValue() Then Exit Sub

        m_pFloorSlabInfo = g_pInfo
        m_pFloorLoc.nManagementID = g_nManagementID
        m_pFloorLoc.nSelLoc = g_nSelLoc
        m_pFloorLoc.nColumnLoc = m_pillar.nColumnLoc

        If rdoShearUp.Checked Then
            printFrm.subSetForm(g_nType + 2)
        Else
            printFrm.subSetForm(g_nType)
        End If
        printFrm.ShowDialog()
        printFrm.Dispose()
    End Sub
End Class
