''' <summary>
''' A settings dialog for two gamma coefficients and an Fc value stored in gDefine.m_Env. subSetForm
''' resets m_bResult and loads the current values into the text boxes and the combo box. OK checks
''' the X gamma, writes the entered values back to gDefine.m_Env and sets m_bResult to True. Cancel
''' closes without writing anything back. Every gamma value passes through setGammaText, which keeps
''' the last in-range value in g_dGammaX and g_dGammaY.
''' </summary>
Public Class frmEnvironment
    ''' <summary>
    ''' Becomes True only when OK passes its check, just before the values are written back; Load,
    ''' subSetForm and Cancel set it to False.
    ''' </summary>
    Public m_bResult As Boolean        '対話形ウィンドウの成功失敗
    Private g_dGammaX As Double        'γ値X
    Private g_dGammaY As Double        'γ値Y

    Private Sub frmEnvironment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bResult = False
    End Sub

    '
    '   機能：γ値の表示単位により文字列を設定する
    '   引数：dGammaX　：γ値X
    '   　　：dGammaY　：γ値Y
    '   戻値：
    '
    Private Sub setGammaText(ByVal dGammaX As Double, ByVal dGammaY As Double)

        ' Values outside the range 0 to below 10 are ignored, so 12.5 leaves both the field and
        ' the text box as they were.
        If dGammaX >= 0 And dGammaX < 10 Then
            g_dGammaX = dGammaX
            ' The text is rounded for display, so 1.234 shows "1.23", but the field keeps 1.234.
            Me.txtGammaX.Text = dGammaX.ToString("0.00")
        End If

        If dGammaY >= 0 And dGammaY < 10 Then
            g_dGammaY = dGammaY
            Me.txtGammaY.Text = dGammaY.ToString("0.00")
        End If
    End Sub


    '
    '   機能：対話形ウィンドウコマンドによるユーザ入力エレメント項目を初期化する
    '   引数：
    '   戻値：
    '
    Private Sub subInitForm()

        '現在値を設定
        setGammaText(gDefine.m_Env.dGammaCoefficientX, gDefine.m_Env.dGammaCoefficientY)

        '追加 2018.11.26
        cmbFcValue.Items.Clear()
        cmbFcValue.Items.Add("18")
        cmbFcValue.Items.Add("21")
        cmbFcValue.Items.Add("24")
        cmbFcValue.Items.Add("27")
        cmbFcValue.Items.Add("30")
        cmbFcValue.Items.Add("33")
        cmbFcValue.Items.Add("36")
        cmbFcValue.Items.Add("40")
        cmbFcValue.Items.Add("42")
        cmbFcValue.Items.Add("45")
        ' Selecting index 1 shows "21", but the next statement replaces the text with the stored
        ' value, which need not be in the list.
        cmbFcValue.SelectedIndex = 1
        'Fc値の旧値を設定
        cmbFcValue.Text = gDefine.m_Env.dFcValue.ToString
    End Sub


    '
    '   機能：初期設定
    '   引数：
    '   戻値：
    '
    Public Sub subSetForm()

        m_bResult = False

        '対話形ウィンドウの初期化
        subInitForm()

    End Sub


    '
    '   機能：対話形ウィンドウコマンドによる入力結果を反映する
    '   引数：
    '   戻値：
    '
    Private Sub setDialogValue()

        'γ値を設定(記憶用)
        setGammaText(gCommon.ValEx(txtGammaX.Text), gCommon.ValEx(txtGammaY.Text))
        ' If the entry was out of range, setGammaText left the field unchanged, so the previous
        ' value is saved.
        gDefine.m_Env.dGammaCoefficientX = g_dGammaX
        gDefine.m_Env.dGammaCoefficientY = g_dGammaY

        'Fc値
        gDefine.m_Env.dFcValue = Val(cmbFcValue.Text)

    End Sub


    '
    '   機能：OKボタン押下時
    '   引数：
    '   戻値：
    '
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'γ値>=１の入力チェック
        If Val(txtGammaX.Text) < 1 Then
            ' Only the X entry is checked; with "0.5" the dialog stays open and m_bResult stays
            ' False.
            MsgBox("γ値は1以上を設定して下さい。", MsgBoxStyle.Exclamation, "注意")
            Exit Sub
        End If

        m_bResult = True

        '対話形ウィンドウの結果を反映
        setDialogValue()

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
    '
    '   機能：テキストボックスへの数値入力のみ処理
    '   引数：
    '   戻値：
    '
    Private Sub txtGamma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGammaX.KeyPress, txtGammaY.KeyPress
        ' KeyPress fires before the typed character reaches Text, so the reformat uses the text as
        ' it stood before this key.
        If gCommon.checkKeyPRess(e) Then
            '全頂点のγ値を再設定
            setGammaText(gCommon.ValEx(txtGammaX.Text), gCommon.ValEx(txtGammaY.Text))

        End If
    End Sub

End Class
