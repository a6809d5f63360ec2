''' <summary>
''' Dialog that checks whether the anchor bolt's effective length exceeds two required lengths,
''' which are computed from concrete strength, the pillar's reinforcement radius and the selected
''' material. Load fills the material combo from T_BeamMaterialList, preselects the pillar's current
''' material, and runs calcLengthShortage. Changing the material reruns the calculation. OK writes
''' m_nResult and m_strVaule for the caller to read after Close. btnJudge enlarges the form from 190
''' to 500 pixels high.
''' </summary>
Public Class frmWarnShortage
    ''' <summary>
    ''' Set to 1 when rdoChangeMaterial is checked and 2 when rdoChangeHook is checked; Cancel
    ''' leaves it unchanged.
    ''' </summary>
    Public m_nResult As Integer
    ''' <summary>
    ''' Holds the selected material name only when the result is 1; after OK it is otherwise empty.
    ''' </summary>
    Public m_strVaule As String

    Private Sub frmWarnShortage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dtTmp As DataTable = Nothing
        Dim strSQL As String
        Dim i As Integer

        Me.Height = 190

        'リストボックスをクリア
        Me.cmbReinforcementMaterial.Items.Clear()

        'SQL文を作成
        strSQL = "SELECT * FROM T_BeamMaterialList ORDER BY ManagementID ;"

        ' Fills dtTmp by reference; the loop below assumes it comes back non-null.
        Call getDataTable(dtTmp, gDefine.m_da, "T_BeamMaterialList", strSQL)

        'リストボックスに表示
        For i = 0 To dtTmp.Rows.Count - 1
            Me.cmbReinforcementMaterial.Items.Add(gCommon.chkNull(dtTmp.Rows(i)("BeamMaterialName")))
        Next
        Me.cmbReinforcementMaterial.Text = gDefine.m_pillar.strReinforcementMaterial

        calcLengthShortage()
    End Sub

    Private Sub calcLengthShortage()
        Dim dFc As Double
        Dim dFb As Double
        Dim dLab1 As Double
        Dim dLab2 As Double
        Dim S As Double
        Dim strDiameter As String
        Dim dKoeff1 As Double
        Dim dKoeff2 As Double
        Dim dLength As Double

        dFc = gDefine.m_Env.dFcValue      '基礎主筋用コンクリート[設計基準強度]

        Me.lblNumAnchor.Text = gDefine.m_pNCModel.nBaseNumber.ToString()
        Me.lblReinforcementRadius.Text = gDefine.m_pillar.strReinforcementRadius
        Me.lblDiameter.Text = gDefine.m_pNCModel.strNCBoltSize.ToString()
        Me.lblAlfa.Text = "1"
        Me.lblFc.Text = gDefine.m_Env.dFcValue.ToString()

        ' Bond strength is derived from Fc, so Fc 24 gives 24/40 + 0.9 = 1.5.
        dFb = dFc / 40 + 0.9
        Me.lblFb.Text = dFb.ToString()

        S = Double.Parse(Me.lblAlfa.Text)
        ' The diameter is read from the last three characters of the material name; Double.Parse
        ' throws if they are not numeric.
        strDiameter = Microsoft.VisualBasic.Right(Me.cmbReinforcementMaterial.Text, 3)
        dKoeff1 = 1.25
        dKoeff2 = 0.7
        Dim iDiameter As Double = Double.Parse(strDiameter)
        Dim irdc As Double = Double.Parse(Me.lblReinforcementRadius.Text)
        dFb = Double.Parse(Me.lblFb.Text)
        ' With S 1, diameter 345, radius 25 and dFb 1.5, dLab1 = 1.25*345*25/15 = 718.75 and dLab2
        ' = 0.7*345*25/15 = 402.5.
        dLab1 = S * (dKoeff1 * iDiameter * irdc / (10 * dFb))
        dLab2 = S * (dKoeff2 * iDiameter * irdc / (10 * dFb))
        ' The format "####.###" drops trailing zeros, so 402.5 shows as "402.5".
        Me.txtLab1.Text = dLab1.ToString("####.###")
        Me.txtLab2.Text = dLab2.ToString("####.###")

        dLength = 0
        'アンカーボルト延長
        Select Case Me.lblNumAnchor.Text
            ' A bolt size missing from the table leaves dLength at 0, which makes both judgements
            ' NG.
            Case 4
                Select Case Me.lblDiameter.Text
                    Case "24"
                        dLength = 300
                    Case "27"
                        dLength = 305
                    Case "30"
                        dLength = 350
                    Case "36"
                        dLength = 440
                    Case "42"
                        dLength = 530
                    Case "48"
                        dLength = 620
                    Case "56"
                        dLength = 740
                    Case Else

                End Select
            Case 8, 12
                Select Case Me.lblDiameter.Text
                    Case "30"
                        dLength = 500
                    Case "36"
                        dLength = 620
                    Case "42"
                        dLength = 740
                    Case "48"
                        dLength = 860
                    Case "56"
                        dLength = 1020
                    Case "64"
                        dLength = 1180
                    Case "72"
                        dLength = 1335
                End Select
        End Select

        Me.lblEffectLength.Text = dLength.ToString()

        ' The comparison is strict, so a length equal to the requirement is judged NG.
        If dLength > dLab1 Then
            Me.txtJudge1.Text = "OK"
            Me.txtJudge1.ForeColor = Color.Black
        Else
            Me.txtJudge1.Text = "NG"
            Me.txtJudge1.ForeColor = Color.Red
        End If

        If dLength > dLab2 Then
            Me.txtJudge2.Text = "OK"
            Me.txtJudge2.ForeColor = Color.Black
        Else
            Me.txtJudge2.Text = "NG"
            Me.txtJudge2.ForeColor = Color.Red
        End If

        'ラジオボタンにチェックをする。
        Dim nKind As Integer
        ' With 718.75 and 402.5, a length of 500 passes only dLab2 and gives nKind 2. When neither
        ' length is passed, nKind is -1 and no radio button is changed.
        If dLength > dLab2 Then
            'フックをとる
            If dLength > dLab1 Then
                '標準フックをとる
                nKind = 1
            Else
                '直線定着をとる
                nKind = 2
            End If
        Else
            'フックをとらない
            nKind = -1
        End If

        Select Case nKind
            Case 1
                Me.rdoChangeMaterial.Checked = True
            Case 2
                Me.rdoChangeHook.Checked = True
        End Select
    End Sub

    Private Sub cmbReinforcementMaterial_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbReinforcementMaterial.SelectedIndexChanged
        calcLengthShortage()
        ' This overrides the radio choice from nKind, so picking a new material always defaults to
        ' accepting that material.
        Me.rdoChangeMaterial.Checked = True
    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        ' Cleared first so that a hook choice returns no material name.
        m_strVaule = ""
        If Me.rdoChangeMaterial.Checked = True Then
            m_nResult = 1
            m_strVaule = Me.cmbReinforcementMaterial.Text
        End If
        If Me.rdoChangeHook.Checked = True Then
            m_nResult = 2
        End If

        Me.Close()
    End Sub

    Private Sub cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        ' Closes without touching m_nResult or m_strVaule.
        Me.Close()
    End Sub

    Private Sub btnJudge_Click(sender As Object, e As EventArgs) Handles btnJudge.Click
        Me.Height = 500
    End Sub
End Class
