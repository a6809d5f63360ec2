''' <summary>
''' Edits the stirrup and footing-beam reinforcement of the shared m_pillar record in a dialog.
''' subSetForm must be called before the form is shown: it fills the combo boxes, copies m_pillar
''' into them and may overwrite them with table defaults. It sets g_bShown only at the end, so
''' control events raised during setup do nothing. After that, any user change goes through
''' effectCalc, which redraws the stirrup picture and marks the values as own calculation. OK copies
''' the controls back into m_pillar through setDialogValue and sets m_bResult, which the caller
''' reads after the form closes.
''' </summary>
Public Class frmSelectBaseBeam

#Region "メンバー変数定義"
    Private g_frmMain As frmMain
    ''' <summary>
    ''' True only after OK; subSetForm and Cancel reset it to False.
    ''' </summary>
    Public m_bResult As Boolean
    ''' <summary>
    ''' Guards effectCalc and the default button so that values set in code during setup do not
    ''' count as user edits.
    ''' </summary>
    Private g_bShown As Boolean = False
    Private g_strNCBaseModel As String
    Private g_nCaseHandbookBase As Integer
    Private g_strGroupName As String
#End Region

#Region "サブルーチン"
    '************************************************************
    ' 　機能： 使用しているコントロール情報を初期化する関数。
    '
    '   戻値： なし
    '
    '　備考：　なし
    '************************************************************
    Private Sub initReinName(ByRef objCombo As ComboBox)
        objCombo.Items.Clear()
        objCombo.Items.Add("D10")
        objCombo.Items.Add("D13")
        objCombo.Items.Add("D16")
        objCombo.Items.Add("D19")
        objCombo.Items.Add("D22")
        objCombo.Items.Add("D25")
        objCombo.Items.Add("D29")
        objCombo.Items.Add("D32")
        objCombo.Items.Add("D35")
        objCombo.Items.Add("D38")
        objCombo.Items.Add("D41")
        objCombo.Items.Add("D51")
    End Sub

    Private Sub initReinMaterial(ByRef objCombo As ComboBox)
        objCombo.Items.Clear()
        objCombo.Items.Add("SD295")
        objCombo.Items.Add("SD345")
        objCombo.Items.Add("SD390")
    End Sub

    Private Sub setformEnable(ByVal bEnable As Boolean)

        cmdDefalt.Enabled = bEnable
        cmbBaseStirNum.Enabled = bEnable

        cmbBaseStir.Enabled = bEnable
        cmbBaseStirMaterial.Enabled = bEnable
        cmbStirPitch.Enabled = bEnable

        cmbBaseMain.Enabled = bEnable
        cmbBaseMainMaterial.Enabled = bEnable

        btnOK.Enabled = bEnable
    End Sub
    ''' <summary>
    ''' Each list gets a starting selection so every control shows something even if the m_pillar
    ''' value does not match an item: D13 for both bar sizes, the first material, "2" for the
    ''' stirrup count, "150" for the pitch and "2" for the main bar count.
    ''' </summary>
    Private Sub subinitForm()
        Dim i As Integer
        initReinName(cmbBaseStir)
        cmbBaseStir.SelectedIndex = 1
        initReinName(cmbBaseMain)
        cmbBaseMain.SelectedIndex = 1

        initReinMaterial(cmbBaseStirMaterial)
        cmbBaseStirMaterial.SelectedIndex = 0
        initReinMaterial(cmbBaseMainMaterial)
        cmbBaseMainMaterial.SelectedIndex = 0

        cmbBaseStirNum.Items.Clear()
        cmbBaseStirNum.Items.Add("0")
        ' The stirrup count list is "0" followed by 2 to 6; 1 is not offered, and "0" means no
        ' stirrups (see drawStirrupMark).
        For i = 2 To 6
            cmbBaseStirNum.Items.Add(i.ToString)
        Next
        cmbBaseStirNum.SelectedIndex = 1

        cmbStirPitch.Items.Clear()
        cmbStirPitch.Items.Add("100")
        cmbStirPitch.Items.Add("125")
        cmbStirPitch.Items.Add("150")
        cmbStirPitch.Items.Add("200")
        cmbStirPitch.Items.Add("250")
        cmbStirPitch.Items.Add("300")
        cmbStirPitch.Items.Add("350")
        cmbStirPitch.Items.Add("400")
        cmbStirPitch.Items.Add("450")
        cmbStirPitch.SelectedIndex = 2

        cmbNumBaseMain.Items.Clear()
        cmbNumBaseMain.Items.Add("2")
        cmbNumBaseMain.Items.Add("3")
        cmbNumBaseMain.Items.Add("4")
        cmbNumBaseMain.Items.Add("5")
        cmbNumBaseMain.Items.Add("6")
        cmbNumBaseMain.Items.Add("7")
        cmbNumBaseMain.Items.Add("8")
        cmbNumBaseMain.Items.Add("9")
        cmbNumBaseMain.SelectedIndex = 0

        setformEnable(True)

        lblGroupMessage.Visible = False
    End Sub

    '************************************************************
    '　機能：　外部（frmMain）からこのフォームの表示する関数
    '　引数：　frm　呼び出し元のフォーム
    '　戻値： なし
    '
    '　備考：　なし
    '************************************************************
    Public Sub subSetForm(ByRef frm As frmMain)
        ' Cleared first so that closing the form by any route other than OK reports no result.
        m_bResult = False
        g_frmMain = frm
        g_strGroupName = m_pillar.strColumnGroup
        g_strNCBaseModel = m_pillar.strNCBaseModel

        subinitForm()

        cmbBaseStir.Text = "D" & m_pillar.nBaseStirDiameter.ToString

        setComboItemText(cmbBaseStirMaterial, m_pillar.strBaseStirMaterial)
        setComboItemText(cmbBaseStirNum, m_pillar.nBaseStirNum)

        cmbStirPitch.Text = m_pillar.nBaseStirPitch.ToString

        cmbBaseMain.Text = addPrefixD(m_pillar.nFootingbeamRadius.ToString)
        cmbBaseMainMaterial.Text = m_pillar.strFootingbeamMaterial

        cmbNumBaseMain.Text = m_pillar.nFootingbeamNum.ToString

        ' Restores whether the stored values came from the handbook (1) or from own calculation
        ' (2), and shows the matching caption.
        g_nCaseHandbookBase = m_pillar.nCaseHandbookBase
        dispValueText(g_nCaseHandbookBase)

        ' Below entry level 3, the table defaults replace the values just loaded from m_pillar and
        ' the caption is set back to handbook.
        If m_nCalcEntryLevel < 3 Then
            DefaltSetting()
        End If

        ' Set last: effectCalc would otherwise react to every Text assignment above and relabel
        ' the loaded values as own calculation.
        g_bShown = True

        drawStirrupMark()

    End Sub

    ''' <summary>
    ''' Strips a leading "D" and parses the rest with Val, so "D16" and "16" both give 16. An empty
    ''' string or non-numeric text gives 0.
    ''' </summary>
    Private Function getSizeDiameter(ByVal strSize As String) As Integer
        Dim nResult As Integer = 0

        If strSize <> "" Then
            If strSize.Substring(0, 1) = "D" Then
                nResult = Val(strSize.Substring(1))
            Else
                nResult = Val(strSize)
            End If
        End If
        getSizeDiameter = nResult
    End Function

    ''' <summary>
    ''' Writes every control back into m_pillar. The counts and pitch go through Val, so free text
    ''' that is not a number is stored as 0.
    ''' </summary>
    Private Sub setDialogValue()
        m_pillar.nBaseStirDiameter = getSizeDiameter(cmbBaseStir.Text)
        m_pillar.strBaseStirMaterial = cmbBaseStirMaterial.Text
        m_pillar.nBaseStirNum = Val(cmbBaseStirNum.Text)
        m_pillar.nBaseStirPitch = Val(cmbStirPitch.Text)
        m_pillar.nFootingbeamRadius = getSizeDiameter(cmbBaseMain.Text)
        m_pillar.strFootingbeamMaterial = cmbBaseMainMaterial.Text
        m_pillar.nFootingbeamNum = Val(cmbNumBaseMain.Text)

        ' Holds 1 only if nothing was changed after the last default load; otherwise effectCalc
        ' has set it to 2.
        m_pillar.nCaseHandbookBase = g_nCaseHandbookBase
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_bResult = True

        setDialogValue()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bResult = False

        Me.Close()
    End Sub

    Private Sub visibleStirrupInfo(ByVal bEnable As Boolean)
        cmbBaseStir.Visible = bEnable
        cmbBaseStirMaterial.Visible = bEnable
        cmbStirPitch.Visible = bEnable

        cmbBaseMain.Visible = bEnable
        cmbBaseMainMaterial.Visible = bEnable
    End Sub

    ''' <summary>
    ''' Visibility is first switched back on, so moving from "0" to another count shows the hidden
    ''' combos again. A typed count outside 0 and 2 to 6 keeps the previous picture.
    ''' </summary>
    Private Sub drawStirrupMark()
        Dim nSelectNumber As Double

        visibleStirrupInfo(True)

        nSelectNumber = Val(cmbBaseStirNum.Text)
        Select Case nSelectNumber
            ' Zero stirrups hides the size, material, pitch and main-bar combos and clears the
            ' picture.
            Case 0
                visibleStirrupInfo(False)
                picBaseStirNum.Image = Nothing
            Case 2
                picBaseStirNum.Image = My.Resources.ST2
            Case 3
                picBaseStirNum.Image = My.Resources.ST3
            Case 4
                picBaseStirNum.Image = My.Resources.ST4
            Case 5
                picBaseStirNum.Image = My.Resources.ST5
            Case 6
                picBaseStirNum.Image = My.Resources.ST6
        End Select
    End Sub

    ''' <summary>
    ''' Any change after setup counts as a deviation from the handbook values, so the caption turns
    ''' red and g_nCaseHandbookBase becomes 2.
    ''' </summary>
    Private Sub effectCalc()
        If g_bShown Then
            drawStirrupMark()
            dispValueText(2)
        End If
    End Sub

#End Region

#Region "ファンクション"

    ''' <summary>
    ''' Records nWay in g_nCaseHandbookBase even for values other than 1 or 2; those leave the
    ''' caption unchanged.
    ''' </summary>
    Private Sub dispValueText(ByVal nWay As Integer)
        Select Case nWay
            Case 1
                txtInputValue.ForeColor = Color.Black
                txtInputValue.Text = "設計ハンドブックによる"
            Case 2
                txtInputValue.ForeColor = Color.Red
                txtInputValue.Text = "独自計算による"
        End Select

        g_nCaseHandbookBase = nWay

    End Sub


    Private Sub DefaltSetting()
        Dim strSql As String
        Dim dt As DataTable = Nothing

        ' nCalcMode 0 reads the R1 table and any other value reads R2; both are keyed by the model
        ' captured in subSetForm, with single quotes doubled to keep the SQL literal intact.
        If m_pillar.nCalcMode = 0 Then
            strSql = "SELECT * FROM T_StandardCombinationP_R1 WHERE NCBaseModel = '" & Replace(g_strNCBaseModel, "'", "''") & "';"
            getDataTable(dt, m_da, "T_StandardCombinationP_R1", strSql)
        Else
            strSql = "SELECT * FROM T_StandardCombinationP_R2 WHERE NCBaseModel = '" & Replace(g_strNCBaseModel, "'", "''") & "';"
            getDataTable(dt, m_da, "T_StandardCombinationP_R2", strSql)
        End If

        ' With no matching row the controls keep their current values and the caption is not
        ' changed.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        ' Only the first row is used. The stirrup fields come from the MainBeamStalap columns, and
        ' the sizes get a "D" prefix to match the list items.
        Dim nPos As Integer = 0
        setComboItemText(cmbBaseStir, addPrefixD(getDtString(dt, "MainBeamStalapRadius", nPos)))
        setComboItemText(cmbBaseStirMaterial, getDtString(dt, "MainBeamStalapMaterial", nPos))
        setComboItemText(cmbBaseStirNum, getDtString(dt, "MainBeamStalapNum", nPos))
        setComboItemText(cmbStirPitch, getDtString(dt, "MainBeamStalapPitch", nPos))

        setComboItemText(cmbBaseMain, addPrefixD(getDtString(dt, "FootingbeamRadius", nPos)))
        setComboItemText(cmbBaseMainMaterial, getDtString(dt, "FootingbeamMaterial", nPos))
        setComboItemText(cmbNumBaseMain, getDtString(dt, "FootingbeamNum", nPos))

        ' Must come last: when called from the button, each assignment above fires effectCalc and
        ' sets the caption to own calculation, and this call sets it back to handbook.
        dispValueText(1)
    End Sub

#End Region

    Private Sub cmdDefalt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefalt.Click
        If g_bShown = True Then
            DefaltSetting()
        End If
    End Sub

    Private Sub cmbBaseStir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseStir.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbBaseStirMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseStirMaterial.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbBaseStirNum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseStirNum.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbStirPitch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStirPitch.SelectedIndexChanged
        effectCalc()
    End Sub

    ''' <summary>
    ''' Runs on every key press in the pitch box, before the key changes the text, so even a key
    ''' that leaves the value unchanged marks the values as own calculation.
    ''' </summary>
    Private Sub cmbStirPitch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbStirPitch.KeyDown
        effectCalc()
    End Sub

    Private Sub cmbBaseMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseMain.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbBaseMainMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBaseMainMaterial.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub cmbNumBaseMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumBaseMain.SelectedIndexChanged
        effectCalc()
    End Sub

    Private Sub frmSelectBaseBeam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
