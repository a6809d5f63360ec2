''' <summary>
''' インポートオプション設定ダイアログ
''' mdlImport uses the default instance and reads txtArufa1/2, m_nSnow and chkUltimate after the
''' dialog has closed, and the stress-only re-imports read them without showing it. Close only
''' hides a dialog, so the values stay; before the first import they are the designer's.
''' </summary>
Partial Public Class frmImportOption
    Inherits System.Windows.Forms.Form

    Public m_strFilePath As String          'ファイルパス
    Public m_strArticleName As String       '工事名
    Public m_strDateandTime As String       '日付
    Public m_strChargeName As String        '担当者名
    Public m_nCalcMode As Integer = C_CALC_RED1     '計算モード（赤1/赤2/青）
    Public m_bSepCorT As Boolean = True     'True:圧縮・引張領域で設計 False:引張領域と見なして設計
    Public m_nSnow As Integer = 0           '積雪 0:なし 1:一般 2:多雪区域
    Public bReult As Boolean = False        'OKで閉じた時True

    '
    '   機能：取込ファイルの情報で対話形ウィンドウを初期化する（m_str*は呼出し前に設定される）
    '   引数：nSoftflg：出力ソフト（gEnum.EType）、sInpVer：バージョン（Nothing可）
    '   　　：dGammaX/Y：γ値、strRoot：ROOT（未使用）、nWind/nSnow：>0で暴風時/積雪時あり
    '   　　：strAlfa1/2：積雪荷重の係数（ファイルにない時""）
    '
    Public Sub initDialog(ByVal nSoftflg As Integer, ByVal sInpVer As String, ByVal dGammaX As Double, ByVal dGammaY As Double, ByVal strRoot As String, _
                          ByVal nWind As Integer, ByVal nSnow As Integer, ByVal strAlfa1 As String, ByVal strAlfa2 As String)
        Dim strSoftName() As String = {"", cstrSoftName1, cstrSoftName2, cstrSoftName3, cstrSoftName4, cstrSoftName5, _
                                       cstrSoftName6, cstrSoftName7, cstrSoftName8, cstrSoftName9}

        bReult = False

        lblFilePath.Text = "ファイル：" & m_strFilePath
        lblArticleName.Text = "工事名：" & m_strArticleName
        lblDateandTime.Text = "日付：" & m_strDateandTime
        lblChargeName.Text = "担当者：" & m_strChargeName
        lblSoftName.Text = "出力ソフト：" & strSoftName(nSoftflg) & IIf(sInpVer Is Nothing, "", "（" & sInpVer & "）")
        lblGamma.Text = "γ値  x:" & dGammaX.ToString("0.00") & "  y:" & dGammaY.ToString("0.00")

        '短期荷重ケースはファイルにある荷重状態のみ
        cmbShortSelect.Items.Clear()
        cmbShortSelect.Items.Add("地震時")
        If nWind > 0 Then cmbShortSelect.Items.Add("暴風時")
        If nSnow > 0 Then cmbShortSelect.Items.Add("積雪時")
        cmbShortSelect.SelectedIndex = 0

        grpSnow.Enabled = (nSnow > 0)
        rdoSnow2.Checked = (nSnow = 2)
        rdoSnow1.Checked = Not rdoSnow2.Checked
        ' Without factors in the file the heavy-snow combination takes 0.7 (long-term) and 0.35.
        txtArufa1.Text = IIf(strAlfa1 = "", "0.7", strAlfa1)
        txtArufa2.Text = IIf(strAlfa2 = "", "0.35", strAlfa2)
    End Sub

    Private Sub rdoSnow2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoSnow2.CheckedChanged
        '係数は多雪区域の時のみ使われる
        txtArufa1.Enabled = rdoSnow2.Checked
        txtArufa2.Enabled = rdoSnow2.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If grpSnow.Enabled And rdoSnow2.Checked And Not (IsNumeric(txtArufa1.Text) And IsNumeric(txtArufa2.Text)) Then
            MsgBox("係数α1、α2を数値で入力して下さい。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If rdoBlue.Checked Then
            m_nCalcMode = C_CALC_BLUE
        ElseIf rdoRed2.Checked Then
            m_nCalcMode = C_CALC_RED2
        Else
            m_nCalcMode = C_CALC_RED1
        End If
        m_bSepCorT = rdoSepCorT.Checked
        m_nSnow = IIf(grpSnow.Enabled, IIf(rdoSnow2.Checked, 2, 1), 0)

        bReult = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bReult = False
        Me.Close()
    End Sub
End Class
