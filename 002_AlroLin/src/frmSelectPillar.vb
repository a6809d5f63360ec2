''' <summary>
''' Edits the reinforcement of one RC pillar (column base) in a dialog, working on the shared record
''' gDefine.m_pillar. The caller passes the main form to subSetForm. That call reads the NC base
''' dimensions, fills the lists through subInitForm and copies the stored values into the controls;
''' g_bShown stays False until this ends, so change handlers do nothing meanwhile. Afterwards each
''' edit feeds fncCalcRC (bar-count choices, hoop ratio), drawColumn (plan picture) and effectCalc
''' (marks values as own calculation, refreshes the bar ratio), and DefaltSetting can reload the
''' handbook combination. btnOK checks size, pitch, shear ratio and, in HYP mode, anchorage length,
''' then writes back through setDialogValue and closes with m_bResult True.
''' </summary>
Public Class frmSelectPillar
    Private m_strPillarModel As String
    Private g_strNCBaseModel As String

    ''' <summary>
    ''' Dimensions read from T_NCBaseMasterListP in subSetForm and multiplied by 10 there;
    ''' drawColumn passes g_dD, g_dd1 and g_dd2 straight to drawPillarPlan.
    ''' </summary>
    Private g_dD As Double
    Private g_dd1 As Double
    Private g_dd2 As Double
    Private g_nAnchorSize As Integer
    Private g_nNCBaseNumber As Integer
    Private SQRT2 As Double

    ''' <summary>
    ''' False while subSetForm fills the controls, True once it has finished; every handler that
    ''' recalculates or redraws checks it first, so values loaded in bulk do not start recalculation
    ''' or reset the handbook label.
    ''' </summary>
    Private g_bShown As Boolean = False
    Private g_ginPlan As fzGraph
    Private g_dCoverConcrete As Double
    Private g_dNCBoltSize As Double
    ''' <summary>
    ''' Column position as an index: 0 middle, 1 side, 2 corner, 3 independent (per the comments in
    ''' this class). It picks the handbook bar count in DefaltSetting, the maximum hoop pitch and
    ''' whether defaults are allowed.
    ''' </summary>
    Private g_nColumnLoc As Integer
    Private g_bActive As Boolean = False
    ''' <summary>
    ''' 1 when the values come from the handbook default, 2 when they are the user's own; set only
    ''' through dispValueText and saved to m_pillar.nCaseHandbook by setDialogValue.
    ''' </summary>
    Private g_nCaseHandbook As Integer
    Private g_strHandbookName As String = ""
    Private g_frmMain As frmMain

    Private g_strGroupName As String                   ' グループ名
    ''' <summary>
    ''' Set True only when btnOK closes the form after all checks pass, False on Cancel.
    ''' </summary>
    Public m_bResult As Boolean

    Private booInitflg As Boolean

    ''' <summary>
    ''' Checks the required inputs in a fixed order and stops at the first empty one, showing its
    ''' message and moving focus to it; it returns True only when all are present and the hoop pitch
    ''' is above zero. Only then are the control values copied into gDefine.m_pillar, gDefine.m_Env
    ''' and the main form, so a failed check changes no shared state.
    ''' </summary>
    Private Function setDialogValue() As Boolean
        If cmbReinforcementRadius.Text = "" Then
            MsgBox("立上筋径を入力してください。", MsgBoxStyle.Exclamation)
            cmbReinforcementRadius.Focus()
            setDialogValue = False
            Exit Function
        ElseIf cmbReinforcementMaterial.Text = "" Then
            MsgBox("立上筋材質を入力してください。", MsgBoxStyle.Exclamation)
            cmbReinforcementMaterial.Focus()
            setDialogValue = False
            Exit Function
        ElseIf cmbReinforcementNumberX.Text = "" Then
            MsgBox("立上筋本数(X方向)を入力してください。", MsgBoxStyle.Exclamation)
            ' An empty bar count along X is put back to "2", the same starting value subInitForm
            ' uses.
            gCommon.setComboDropDownListText(cmbReinforcementNumberX, "2")
            cmbReinforcementNumberX.Focus()
            setDialogValue = False
            Exit Function
        ElseIf txtReinforcementNumberY.Text = "" Then
            MsgBox("立上筋本数(Y方向)を入力してください。", MsgBoxStyle.Exclamation)
            txtReinforcementNumberY.Text = "2"
            txtReinforcementNumberY.Focus()
            setDialogValue = False
            Exit Function
        ElseIf cmbHoopRadius.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋径を入力してください。", MsgBoxStyle.Exclamation)
            cmbHoopRadius.Focus()
            setDialogValue = False
            Exit Function
        ElseIf cmbHoopMaterial.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋材質を入力してください。", MsgBoxStyle.Exclamation)
            cmbHoopMaterial.Focus()
            setDialogValue = False
            Exit Function
        ElseIf cmbHoopNumberX.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋本数(X方向)を入力してください。", MsgBoxStyle.Exclamation)
            cmbHoopNumberX.Focus()
            setDialogValue = False
            Exit Function
        ElseIf txtHoopNumberY.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋本数(Y方向)を入力してください。", MsgBoxStyle.Exclamation)
            txtHoopNumberY.Focus()
            setDialogValue = False
            Exit Function
        ElseIf txtHoopPitch.Text = "" Then
            MsgBox("ﾌｰﾌﾟ筋間隔を入力してください。", MsgBoxStyle.Exclamation)
            txtHoopPitch.Focus()
            setDialogValue = False
            Exit Function
        ElseIf txtHoopPitch.Text = "" Then
            MsgBox("間隔を入力してください。", MsgBoxStyle.Exclamation)
            txtHoopPitch.Text = "0"
            txtHoopPitch.Focus()
            txtPw.Text = ""
            setDialogValue = False
            Exit Function
        ElseIf cmbFootingbeamRadius.Text = "" Then
            MsgBox("基礎梁主筋径を入力してください。", MsgBoxStyle.Exclamation)
            cmbFootingbeamRadius.Focus()
            setDialogValue = False
            Exit Function
        ElseIf txtPillarSize.Text = "" Then
            MsgBox("PC柱型Dcを入力してください。", MsgBoxStyle.Exclamation)
            txtPillarSize.Focus()
            setDialogValue = False
            Exit Function
        ElseIf Val(txtHoopPitch.Text) <= 0 Then
            MsgBox("0より大きい数値を入力してください。", MsgBoxStyle.Exclamation)
            txtHoopPitch.Text = "0"
            txtHoopPitch.Focus()
            txtPw.Text = ""
            setDialogValue = False
            Exit Function
        Else
            ' From here every field is written back; numeric fields go through Val, so text that
            ' only starts with digits is stored as that leading number.
            gDefine.m_pillar.strReinforcementRadius = cmbReinforcementRadius.Text
            gDefine.m_pillar.strReinforcementMaterial = cmbReinforcementMaterial.Text
            gDefine.m_pillar.nReinforcementNumberX = Val(cmbReinforcementNumberX.Text)
            gDefine.m_pillar.nReinforcementNumberY = Val(txtReinforcementNumberY.Text)

            gDefine.m_pillar.strHoopRadius = cmbHoopRadius.Text
            gDefine.m_pillar.strHoopMaterial = cmbHoopMaterial.Text
            gDefine.m_pillar.nHoopNumberX = Val(cmbHoopNumberX.Text)
            gDefine.m_pillar.nHoopNumberY = Val(txtHoopNumberY.Text)
            gDefine.m_pillar.strHoopPitch = txtHoopPitch.Text

            gDefine.m_pillar.dPillarMinimumSize = Val(txtPillarMinSize.Text)        '●----20211216↓↓↓↓↓↓

            ' The shear-reinforcement ratio text worked out by subCalcPw is copied to the main
            ' form as it stands.
            g_frmMain.txtPw.Text = txtPw.Text
            gDefine.m_pillar.dPillarSize = Val(txtPillarSize.Text)
            gDefine.m_pillar.nColumnLoc = g_nColumnLoc
            ' The concrete strength goes to the environment record rather than the pillar record,
            ' so it applies to every column (see cmbFcValue_SelectedIndexChanged).
            gDefine.m_Env.dFcValue = Val(cmbFcValue.Text)
            gDefine.m_pillar.nHookNum = Val(txtHookNum.Text)
            gDefine.m_pillar.nCaseHandbook = g_nCaseHandbook
            gDefine.m_pillar.nJutOutLength = Val(txtJutOut.Text)
            setDialogValue = True
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Shear-reinforcement ratio check: hoop legs times one bar's area, divided by pillar size
    ''' times pitch, each scaled by 0.1. With 2 legs, an area value of 0.71, Dc 600 and pitch 100,
    ''' the result is 1.42 / (60 × 10) ≈ 0.00237, which is not below 0.002, so it returns True.
    ''' </summary>
    Private Function chkSendanRatio() As Boolean
        Dim strRadius As String
        Dim dArea As Double

        chkSendanRatio = True
        strRadius = "D" & cmbHoopRadius.Text
        ' The area table is keyed by "D" plus the diameter text, e.g. "D10" for hoop diameter
        ' "10"; the key must be present in m_htReinCrossSec.
        dArea = gDefine.m_htReinCrossSec(strRadius)

        ' A pitch or pillar size of 0 makes the divisor zero; with Double division the quotient
        ' becomes infinity or NaN rather than raising an error, and neither compares as below
        ' 0.002.
        If Val(cmbHoopNumberX.Text) * dArea / (Val(txtPillarSize.Text) * 0.1 * Val(txtHoopPitch.Text) * 0.1) < 0.002 Then
            chkSendanRatio = False
        End If
    End Function


    ''' <summary>
    ''' Confirms the dialog. The checks run in order: minimum pillar size, maximum hoop pitch, shear
    ''' ratio, required fields, then (HYP mode only) anchorage length. Any failure leaves the form
    ''' open. The anchorage step runs after setDialogValue has already written the values, so a
    ''' later exit still leaves them in gDefine.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim status As Integer

        ' Get reinforcement area before setDialogValue().
        Dim nFC As Double = Val(cmbFcValue.Text)                ' Concrete strength
        ' Read from the hook-count box before setDialogValue; it decides below which warning path
        ' is taken.
        Dim nHoopNumX As Integer = Val(txtHookNum.Text)         ' No. of Hoop bar at X direction.
        Dim strReinfRadius As String = cmbReinforcementRadius.Text

        ' txtPillarMinSize comes from the handbook row (DefaltSetting) or the stored record, and
        ' txtHoopMaxPitch from setHoopMinPitch.
        If Val(txtPillarSize.Text) < Val(txtPillarMinSize.Text) Then
            MsgBox("RC柱型:Dcは" & txtPillarMinSize.Text & "mm以上にして下さい。", MsgBoxStyle.Information, "注意")
            Exit Sub
        End If

        If Val(txtHoopPitch.Text) > Val(txtHoopMaxPitch.Text) Then
            MsgBox("フープ筋間隔は" & txtHoopMaxPitch.Text & "mm以下として下さい。", MsgBoxStyle.Information, "注意")
            Exit Sub
        End If

        If chkSendanRatio() = False Then
            MsgBox("せん断補強筋比が0.002未満です。" & vbCrLf & "設計基準を満たしていません。", MsgBoxStyle.Information, "注意")
            Exit Sub

        End If

        ' Fields are validated and copied into gDefine only after the three limit checks above
        ' have passed.
        If setDialogValue() Then

            ' Only HYP mode checks the anchorage length of the vertical bars; R1 and R2 close
            ' straight after writing the values.
            If gDefine.m_pillar.nCalcMode = C_RULE_HYP Then     ' Dimentions need to check up ?

                Dim dTensileStressDs As Double = 0
                ' The steel strength is the last three characters of the material name, so a name
                ' ending in "345" gives 345; Double.Parse throws if those characters are not
                ' numeric.
                dTensileStressDs = Double.Parse(Microsoft.VisualBasic.Right(cmbReinforcementMaterial.Text, 3))

                ' Status 1 means the length is enough. Status 2 is handled only when no hooks are
                ' set; with hooks it falls through and the form closes. Any other status shows the
                ' shortage message and keeps the form open.
                status = getRCcolumnFixLength(nFC, nHoopNumX, gDefine.m_pNCModel.nBaseNumber, strReinfRadius, gDefine.m_pNCModel.strNCBoltSize, dTensileStressDs)
                If status <> 1 Then
                    If status = 2 Then
                        If nHoopNumX = 0 Then
                            frmWarnShortage.ShowDialog()
                            ' Result 1 swaps in the material the warning dialog proposes; result 2
                            ' selects the last hook option ("全数" in HYP mode). In both cases the
                            ' form stays open so the user can press OK again.
                            Select Case frmWarnShortage.m_nResult
                                Case 1
                                    gCommon.setComboDropDownListText(cmbReinforcementMaterial, frmWarnShortage.m_strVaule)
                                Case 2
                                    cmbHookLoc.SelectedIndex = 1
                            End Select
                            Exit Sub
                        End If
                    Else
                        MsgBox("・立上筋(基礎柱の主筋)の定着長さが足りません。(全数にフックを付けても足りません。)" & vbCr &
                           "・アンカーボルトの定着による耐力検定（赤1,赤2プログラムによる）をして下さい。")
                        Exit Sub
                    End If
                End If
            End If

            ' m_bResult is set before drawColumn and Close so the caller reads True once the
            ' dialog has returned.
            m_bResult = True

            drawColumn()
            Me.Close()

        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bResult = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called with the Y bar count. When it is above 1, it picks the last hook option for a
    ''' 12-anchor base in the tension zone (nColumnCorT 2) and the first option otherwise; a count
    ''' of 0 or 1 leaves the selection as it is.
    ''' </summary>
    Private Sub setHookNum(ByVal nMax As Integer)
        Dim nItemCount As Integer
        If nMax > 1 Then
            If gDefine.m_pNCModel.nBaseNumber = 12 And gDefine.m_pillar.nColumnCorT = 2 Then
                nItemCount = cmbHookLoc.Items.Count
                cmbHookLoc.SelectedIndex = nItemCount - 1
            Else
                cmbHookLoc.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' cmbColumnLoc is not in this list; subInitForm enables or disables it on its own, depending
    ''' on the group name.
    ''' </summary>
    Private Sub setformEnable(ByVal bEnable As Boolean)
        Me.cmdDefalt.Enabled = bEnable
        Me.cmbReinforcementRadius.Enabled = bEnable
        Me.cmbReinforcementMaterial.Enabled = bEnable
        Me.cmbReinforcementNumberX.Enabled = bEnable
        Me.cmbHoopRadius.Enabled = bEnable
        Me.cmbHoopMaterial.Enabled = bEnable
        Me.cmbHoopNumberX.Enabled = bEnable
        Me.txtHoopPitch.Enabled = bEnable
        Me.txtPillarSize.Enabled = bEnable
        Me.cmbFcValue.Enabled = bEnable
        Me.cmbHookLoc.Enabled = bEnable
        Me.btnOK.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' Rebuilds every list from constants and database tables and clears the size and pitch fields.
    ''' subSetForm calls it before copying stored values in, so setComboItemText there can only pick
    ''' items loaded here.
    ''' </summary>
    Private Sub subInitForm()
        Dim strSQL As String
        Dim dt As DataTable = Nothing
        Dim i As Integer
        Dim j As Integer
        Dim strAdd As String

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
        cmbFcValue.SelectedIndex = 1

        cmbColumnLoc.Items.Clear()
        cmbHookLoc.Items.Clear()
        ' The position and hook lists depend on the calculation mode: R1 has one placeholder
        ' position, R2 four positions in the order of g_nColumnLoc, HYP two positions with only
        ' "none" and "all" hook options.
        Select Case gDefine.m_pillar.nCalcMode
            Case C_RULE_R1
                cmbColumnLoc.Items.Add(" -")
                cmbColumnLoc.SelectedIndex = 0
                cmbHookLoc.Items.Add("なし")
                cmbHookLoc.Items.Add("四隅")
                cmbHookLoc.Items.Add("全数")
                cmbHookLoc.SelectedIndex = 0
            Case C_RULE_R2
                cmbColumnLoc.Items.Add("中柱")
                cmbColumnLoc.Items.Add("側柱")
                cmbColumnLoc.Items.Add("隅柱")
                cmbColumnLoc.Items.Add("独立柱")
                cmbColumnLoc.SelectedIndex = g_nColumnLoc
                cmbHookLoc.Items.Add("なし")
                cmbHookLoc.Items.Add("四隅")
                cmbHookLoc.Items.Add("全数")
                cmbHookLoc.SelectedIndex = 0
            Case C_RULE_HYP
                cmbColumnLoc.Items.Add("一般柱")
                cmbColumnLoc.Items.Add("独立柱")
                ' HYP has two entries, so position 3 (independent) maps to index 1 and every other
                ' position to 0.
                If g_nColumnLoc = 3 Then
                    cmbColumnLoc.SelectedIndex = 1
                Else
                    cmbColumnLoc.SelectedIndex = 0
                End If
                cmbHookLoc.Items.Add("なし")
                cmbHookLoc.Items.Add("全数")
                cmbHookLoc.SelectedIndex = 0
        End Select

        setformEnable(True)
        Me.lblGroupMessage.Visible = False

        ' Columns that belong to a group keep their position fixed.
        If g_strGroupName <> "" Then        ' group
            Me.cmbColumnLoc.Enabled = False
        End If
        Me.lblPlanTension.Visible = Not frmMain.m_bSepCorT

        ' Fill Values
        cmbReinforcementRadius.Items.Clear()
        ' Vertical-bar diameters come from rows flagged for reinforcement use and are filtered by
        ' the numeric value of BeamName: 16 to 29 for a 4-anchor base, 19 to 51 for any other
        ' base.
        strSQL = "SELECT * FROM T_BeamList WHERE ReinforcementUse = TRUE ORDER BY BeamName ;"
        Call getDataTable(dt, gDefine.m_da, "T_BeamList", strSQL)
        For i = 0 To dt.Rows.Count - 1
            Dim strTmp As String
            strTmp = chkNull(dt.Rows(i)("BeamName"))
            If gDefine.m_pNCModel.nBaseNumber = 4 Then
                If Val(strTmp) >= 16 And Val(strTmp) <= 29 Then
                    cmbReinforcementRadius.Items.Add(chkNull(dt.Rows(i)("BeamName")))
                End If
            Else
                If Val(strTmp) >= 19 And Val(strTmp) <= 51 Then
                    cmbReinforcementRadius.Items.Add(chkNull(dt.Rows(i)("BeamName")))
                End If
            End If
        Next i

        cmbReinforcementMaterial.Items.Clear()
        strSQL = "SELECT * FROM T_BeamMaterialList ORDER BY ManagementID ;"
        Call getDataTable(dt, gDefine.m_da, "T_BeamMaterialList", strSQL)
        For i = 0 To dt.Rows.Count - 1
            cmbReinforcementMaterial.Items.Add(chkNull(dt.Rows(i)("BeamMaterialName")))
        Next i

        ' Only "2" is offered at first; fncCalcRC later rebuilds this list from the pillar width.
        cmbReinforcementNumberX.Items.Clear()
        cmbReinforcementNumberX.Items.Add("2")
        gCommon.setComboDropDownListText(cmbReinforcementNumberX, "2")
        txtReinforcementNumberY.Text = "2"
        ' The Y count is "2" here, so setHookNum always makes a selection at this point.
        Call setHookNum(Val(txtReinforcementNumberY.Text))

        cmbHoopRadius.Items.Clear()
        strSQL = "SELECT * FROM T_BeamList WHERE HoopUse = TRUE ORDER BY BeamName ;"
        Call getDataTable(dt, gDefine.m_da, "T_BeamList", strSQL)
        For i = 0 To dt.Rows.Count - 1
            cmbHoopRadius.Items.Add(chkNull(dt.Rows(i)("BeamName")))
        Next i

        cmbHoopMaterial.Items.Clear()
        strSQL = "SELECT * FROM T_BeamMaterialList ORDER BY ManagementID ;"
        Call getDataTable(dt, gDefine.m_da, "T_BeamMaterialList", strSQL)
        For i = 0 To dt.Rows.Count - 1
            cmbHoopMaterial.Items.Add(chkNull(dt.Rows(i)("BeamMaterialName")))
        Next i

        cmbHoopNumberX.Items.Clear()
        ' Hoop legs run from 2 to 6, the same values cmbHoopNumberX_SelectedValueChanged has
        ' pictures for.
        For j = 2 To 6
            strAdd = j.ToString
            cmbHoopNumberX.Items.Add(strAdd)
        Next
        cmbHoopNumberX.SelectedIndex = 0

        txtHoopPitch.Text = ""
        txtPw.Text = ""
        txtPillarSize.Text = ""
        txtPillarMinSize.Text = ""

        txtHoopMaxPitch.Text = ""

        ' Clear and disable graph.
        picRCPillar.Image = Nothing
    End Sub

    ''' <summary>
    ''' Redraws the plan of the pillar section once g_bShown is True. The bar inset dCx from the
    ''' face is the cover plus the hoop diameter plus the offset dA of the bar centre inside the
    ''' hoop bend. Its radius dD0 is 1.5 times the hoop diameter up to 16 and 2 times above that.
    ''' </summary>
    Private Sub drawColumn()
        Dim dDc As Double
        Dim dd As Double
        Dim dPhi As Double
        Dim nNum As Integer
        Dim dt As Double
        Dim dD0 As Double
        Dim dA As Double
        Dim dCx As Double

        If g_bShown = True Then
            imageClear(g_ginPlan, picPlan)
            dDc = Val(txtPillarSize.Text)
            dd = Val(cmbReinforcementRadius.Text)
            dPhi = Val(cmbHoopRadius.Text)
            nNum = Val(cmbReinforcementNumberX.Text)
            dt = g_dCoverConcrete
            ' Example: hoop 10 and bar 22 give dD0 = 3 × 10 / 2 = 15 and dA = 15 − (15 − 11) / √2
            ' ≈ 12.17, so with a cover of 50 dCx ≈ 50 + 10 + 12.17 = 72.17.
            dD0 = IIf(dPhi <= 16, 3, 4) * dPhi / 2
            dA = dD0 - (dD0 - dd / 2) / Math.Sqrt(2)
            dCx = dt + dPhi + dA

            ' Bar diameter and count come straight from the combo text, so the picture follows the
            ' current selection even before OK.
            drawPillarPlan(g_ginPlan, dDc, g_dD, g_dd1, g_dd2, g_dNCBoltSize, dd, nNum, dCx, dPhi, dD0, dt)
            MoveHome(g_ginPlan, picPlan)
        End If

    End Sub

    ''' <summary>
    ''' Works out how many vertical bars fit along one side, rebuilds the X bar-count list to match
    ''' while keeping the current choice where it still exists, redraws, and recomputes the hoop
    ''' ratio through subCalcPw. Returns False, doing nothing, when the pitch or either diameter
    ''' reads as 0.
    ''' </summary>
    Private Function fncCalcRC() As Boolean

        Dim strSQL As String
        Dim dt As DataTable = Nothing
        Dim i As Integer
        Dim strtmp1 As String
        Dim r As Double, r2 As Double, s As Double, s1 As Double, t As Double
        Dim l As Double, n As Double
        Dim strtmp2 As String
        Dim strRReinforcement As String
        Dim strRHoop As String
        Dim dReinforcement As Integer
        Dim dHoop As Integer
        Dim dReinforcementArea As Double
        Dim dHoopArea As Double

        fncCalcRC = False

        strRReinforcement = cmbReinforcementRadius.Text
        strRHoop = cmbHoopRadius.Text

        ' Pitch 0 would leave subCalcPw nothing meaningful to compute, so the count list and
        ' picture are left as they are.
        If Val(txtHoopPitch.Text) = 0 Then Exit Function
        If Val(strRReinforcement) = 0 Or Val(strRHoop) = 0 Then Exit Function

        ' Scans the whole bar table and picks the diameter and area rows for both the vertical bar
        ' and the hoop names; a name that is not found leaves its diameter at 0.
        strSQL = "SELECT * FROM T_BeamList "
        Call getDataTable(dt, gDefine.m_da, "t_PillarMasterList", strSQL)
        For i = 0 To dt.Rows.Count - 1
            strtmp1 = CStr(dt.Rows(i)("BeamName"))
            If strtmp1 = strRReinforcement Then
                dReinforcement = CInt(dt.Rows(i)("BeamRadius"))
                dReinforcementArea = CDbl(dt.Rows(i)("BeamArea"))
            End If
            If strtmp1 = strRHoop Then
                dHoop = CInt(dt.Rows(i)("BeamRadius"))
                dHoopArea = CDbl(dt.Rows(i)("BeamArea"))
            End If
        Next i

        ' t is the distance from the face to the first bar centre: 50 plus the hoop diameter, plus
        ' the bend radius 1.5 × hoop, minus the bar's offset in the bend. SQRT2 must already be
        ' set by subSetForm. Example: hoop 10, bar 22, Dc 600: r = 15 − 11 = 4, r2 ≈ 2.83, t = 60
        ' + 15 − 2.83 ≈ 72.17, l ≈ 455.66.
        r = 3 * Val(strRHoop) / 2 - dReinforcement / 2
        r2 = r / SQRT2
        s = 50 + dHoop
        s1 = 3 * Val(strRHoop) / 2
        t = s + s1 - r2

        l = Val(txtPillarSize.Text) - 2 * t

        ' l / P
        r = 1.5 * Val(strRReinforcement)
        ' Clear spacing is 1.5 times the bar diameter but never less than 25. Continuing the
        ' example: r = 33, pitch n = 55, s ≈ 8.28, so the list offers 2 to 9 bars.
        If r < 25 Then r = 25

        n = r + dReinforcement
        s = l / n
        ' The current text is kept first, because clearing the items drops the selection; a value
        ' above the new maximum is not in the rebuilt list.
        strtmp1 = cmbReinforcementNumberX.Text
        cmbReinforcementNumberX.Items.Clear()
        For i = 2 To Int(s) + 1
            strtmp2 = i.ToString
            cmbReinforcementNumberX.Items.Add(strtmp2)
        Next
        gCommon.setComboDropDownListText(cmbReinforcementNumberX, strtmp1)

        'call sub 2 to draw

        drawColumn()

        ' call sub3 to calc RC column
        subCalcPw(Val(cmbHoopNumberX.Text), Val(txtHoopNumberY.Text), cmbHoopRadius.Text, txtPw, Val(txtPillarSize.Text), Val(txtHoopPitch.Text))
        fncCalcRC = True
    End Function

    ''' <summary>
    ''' 1 shows the handbook name in black, 2 shows the "own calculation" note in red; any value is
    ''' stored in g_nCaseHandbook, even one that changes no text.
    ''' </summary>
    Private Sub dispValueText(ByVal nWay As Integer)
        Select Case nWay
            Case 1
                txtInputValue.ForeColor = Color.Black
                Me.txtInputValue.Text = g_strHandbookName
            Case 2
                txtInputValue.ForeColor = Color.Red
                Me.txtInputValue.Text = "独自計算による"
        End Select
        g_nCaseHandbook = nWay
    End Sub


    ''' <summary>
    ''' Hiding the jut-out input also resets it to "0", so setDialogValue stores 0 for modes that do
    ''' not use it.
    ''' </summary>
    Private Sub bShowJutOutLength(bShow As Boolean)

        If bShow = False Then txtJutOut.Text = "0"
        btnJutOut.Visible = bShow
        txtJutOut.Visible = bShow
        lblJutOutUnit.Visible = bShow

    End Sub


    ''' <summary>
    ''' Entry point the caller uses before showing the dialog. It binds the main form, labels the
    ''' mode and stress zone, loads base dimensions, builds the lists and copies the stored pillar
    ''' into the controls. Only when the base model is found in T_NCBaseMasterListP does it go on to
    ''' recalculate, fix hook counts, apply defaults and set g_bShown; otherwise g_bShown stays
    ''' False and the change handlers stay inactive.
    ''' </summary>
    Public Sub subSetForm(ByRef frm As frmMain)
        Dim strSQL As String
        Dim dt As DataTable = Nothing
        Dim aModel() As String
        Dim nColumnReinNum, nHookNum As Integer

        ' Cleared first so the control changes below do not set off the recalculation handlers.
        g_bShown = False
        g_frmMain = frm                                         ' This form active and inactive send
        g_strGroupName = gDefine.m_pillar.strColumnGroup        ' read from DB
        txtGroupName.Text = gDefine.m_pillar.strColumnGroup     ' Group column

        Dim strStyle As String = ""             ' Set style
        Select Case gDefine.m_pillar.nCalcMode
            Case C_RULE_R1
                strStyle = "(赤1)"
                g_strHandbookName = "赤1の標準設定"
            Case C_RULE_R2
                strStyle = "(赤2)"
                g_strHandbookName = "赤2の標準設定"
            Case C_RULE_HYP
                strStyle = "(青)"
                g_strHandbookName = "青の標準設定"
        End Select
        ' Without the hoop handbook option, the default button caption gets "@100" appended.
        If Not gDefine.m_bHoopHandbook Then
            g_strHandbookName = g_strHandbookName & "@100"
        End If

        Me.Text = strStyle & "柱型部情報"
        cmdDefalt.Text = g_strHandbookName

        ' 20130906 start ---->
        If frm.m_bColumnListConectDataSource = True Then
            ' Concrete strength can be changed only when the main form has its column list
            ' connected to a data source.
            Me.cmbFcValue.Enabled = True
        Else
            Me.cmbFcValue.Enabled = False

        End If
        ' 20130906 end   ---->

        ' 圧縮領域側　引張領域側表示ラベル
        Select Case gDefine.m_pillar.nColumnCorT
            ' nColumnCorT 0 is shown as a zone error, 1 as compression, 2 as tension; any other
            ' value leaves the label unchanged.
            Case 0 : Me.lblStressInfo.Text = "領域エラー" : Me.lblStressInfo.BackColor = Color.Red
            Case 1 : Me.lblStressInfo.Text = "圧縮側領域" : Me.lblStressInfo.BackColor = Color.Aqua
            Case 2 : Me.lblStressInfo.Text = "引張側領域" : Me.lblStressInfo.BackColor = Color.LightYellow
        End Select


        ' Must be set before fncCalcRC runs below, since that function divides by it.
        SQRT2 = Math.Sqrt(2)

        m_strPillarModel = m_strPillarModel
        g_strNCBaseModel = gDefine.m_pillar.strNCBaseModel

        g_dCoverConcrete = gDefine.m_pNCModel.dCoverConcrete
        g_nColumnLoc = gDefine.m_pillar.nColumnLoc

        ' The model name must have at least four "-" separated parts; the fourth is read as the
        ' bolt size for the drawing, and fewer parts raise an index error.
        aModel = g_strNCBaseModel.Split("-")
        g_dNCBoltSize = Val(aModel(3))

        initGraph(g_ginPlan, picPlan)
        subInitForm()
        ' T_NCBaseMasterListP
        strSQL = "SELECT * FROM T_NCBaseMasterListP WHERE NCBaseModel='" & Replace(g_strNCBaseModel, "'", "''") & "' ;"
        Call getDataTable(dt, gDefine.m_da, "T_NCBaseMasterListP", strSQL)
        If dt.Rows.Count <> 0 Then
            ' The base dimensions are scaled by 10 before they are passed to drawPillarPlan.
            g_dD = getDtDouble(dt, "D", 0) * 10
            g_dd1 = getDtDouble(dt, "d1", 0) * 10
            g_dd2 = getDtDouble(dt, "d2", 0) * 10
            g_nAnchorSize = getDtDouble(dt, "NCBaseNumberSize", 0)
            g_nNCBaseNumber = getDtDouble(dt, "NCBaseNumber", 0)

            cmbFcValue.Text = gDefine.m_Env.dFcValue.ToString


            setComboItemText(cmbReinforcementRadius, gDefine.m_pillar.strReinforcementRadius)
            setComboItemText(cmbReinforcementMaterial, gDefine.m_pillar.strReinforcementMaterial)

            setComboItemText(cmbHoopRadius, gDefine.m_pillar.strHoopRadius)
            setComboItemText(cmbHoopMaterial, gDefine.m_pillar.strHoopMaterial)
            setComboItemText(cmbHoopNumberX, gDefine.m_pillar.nHoopNumberX.ToString)
            txtHoopNumberY.Text = gDefine.m_pillar.nHoopNumberY.ToString
            txtHoopPitch.Text = gDefine.m_pillar.strHoopPitch

            txtPillarSize.Text = gDefine.m_pillar.dPillarSize.ToString
            txtPillarMinSize.Text = gDefine.m_pillar.dPillarMinimumSize.ToString


            ' The stored count is added as an item first, so it can be selected before fncCalcRC
            ' rebuilds the list.
            cmbReinforcementNumberX.Items.Add(gDefine.m_pillar.nReinforcementNumberX.ToString)
            setComboDropDownListText(cmbReinforcementNumberX, gDefine.m_pillar.nReinforcementNumberX.ToString)
            txtReinforcementNumberY.Text = gDefine.m_pillar.nReinforcementNumberY.ToString
            ' Total bars around the perimeter count each corner once: X 3 and Y 3 give (3 + 3) × 2
            ' − 4 = 8.
            lblReinSum.Text = ((gDefine.m_pillar.nReinforcementNumberX + gDefine.m_pillar.nReinforcementNumberY) * 2 - 4).ToString

            ' Runs while g_bShown is still False, so the redraw inside it is skipped and only the
            ' count list and hoop ratio are refreshed.
            fncCalcRC()
            g_nCaseHandbook = gDefine.m_pillar.nCaseHandbook
            txtJutOut.Text = gDefine.m_pillar.nJutOutLength.ToString    ' 20110701

            nColumnReinNum = gDefine.m_pillar.nReinforcementNumberX
            nHookNum = gDefine.m_pillar.nHookNum

            Select Case nHookNum                                  ' 20180112 Default Reinforcement > 8

                ' Hook counts 0, 1 and 2 are accepted as stored; any larger count must equal the X
                ' bar count, and a different one is replaced by that count, with the project
                ' marked as changed.
                Case 0, 1, 2
                Case Else
                    If gDefine.m_pillar.nHookNum <> nColumnReinNum Then
                        MsgBox("「立上筋」は" & nColumnReinNum.ToString & "本です、フックの「全数」が" & nHookNum.ToString & "本は不正です、修正しました。")
                        gDefine.m_pillar.nHookNum = gDefine.m_pillar.nReinforcementNumberX ' 不正として立上筋数にします。
                        gDefine.m_dirty = True
                    End If
            End Select

            txtHookNum.Text = gDefine.m_pillar.nHookNum.ToString
            Select Case gDefine.m_pillar.nHookNum
                Case 0
                    txtHookNumAll.Text = "0"
                Case 1
                    txtHookNumAll.Text = "1"
                Case Else
                    ' With two or more hooks per side, corners are counted once: 3 per side gives
                    ' 3 × 4 − 4 = 8 in all.
                    txtHookNumAll.Text = (gDefine.m_pillar.nHookNum * 4 - 4).ToString
            End Select

            ' cmbHookLoc.SelectedIndex / txtHookNum.Text 圧縮領域　断面仮定難タブ　Fc選択 ******

            Select Case gDefine.m_pillar.nCalcMode
                ' R1/R2 map 0 hooks to "none", 2 to "corners" and a count equal to X to "all".
                ' When X is itself 2 the "corners" case matches first; any other count leaves the
                ' selection from subInitForm.
                Case C_RULE_R1, C_RULE_R2
                    Select Case gDefine.m_pillar.nHookNum
                        Case 0
                            cmbHookLoc.SelectedIndex = 0
                        Case 2
                            cmbHookLoc.SelectedIndex = 1
                        Case gDefine.m_pillar.nReinforcementNumberX
                            cmbHookLoc.SelectedIndex = 2
                    End Select
                    ' Only HYP mode uses the jut-out length; the other modes hide it and reset it
                    ' to 0.
                    bShowJutOutLength(False)

                Case C_RULE_HYP
                    Select Case gDefine.m_pillar.nHookNum
                        Case 0
                            cmbHookLoc.SelectedIndex = 0
                        Case Else
                            ' HYP offers only "none" and "all", so any nonzero count is shown as
                            ' "all" after the warning.
                            If gDefine.m_pillar.nHookNum <> gDefine.m_pillar.nReinforcementNumberX Then
                                MsgBox("フックは「なし」か「全数」になります。")
                            End If
                            cmbHookLoc.SelectedIndex = 1
                    End Select
                    bShowJutOutLength(True)
            End Select

            ' Must follow the mode block, because for an independent column it hides the jut-out
            ' field that HYP had just shown.
            checkColumnIndependent()
            dispValueText(g_nCaseHandbook)

            ' 20080415 条件チェック
            If gDefine.m_nCalcEntryLevel < 2 Then
                ' At entry levels below 2 the handbook defaults replace the stored values every
                ' time the form is set up, and the hook count is recalculated from the selected
                ' hook option.
                Call DefaltSetting()
                showHookNum()           ' フック数計算
            End If
            ' Sets the maximum pitch that btnOK checks the hoop pitch against.
            setHoopMinPitch()

            Call calcTekkinHi()     ' 20130308
            ' From here on, user edits set off recalculation, redrawing and the own-calculation
            ' label.
            g_bShown = True
        End If
    End Sub

    Private Sub cmdDefalt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefalt.Click
        DefaltSetting()
    End Sub

    ''' <summary>
    ''' Reloads the handbook bar and hoop combination for the current base model from the R1 table,
    ''' or from the R2 table in every other mode. The compression or tension columns are chosen by
    ''' zone, and the bar count by g_nColumnLoc. When no row matches, nothing changes. Setting the
    ''' controls fires effectCalc, which flags own calculation, so dispValueText(1) has to run last.
    ''' </summary>
    Private Sub DefaltSetting()
        Dim strSQL As String
        Dim dt As DataTable = Nothing
        Dim nReinNum(3) As Integer
        Dim strFootingbeamRadius As String
        Dim nCorT As Integer

        If gDefine.m_pillar.nCalcMode = C_RULE_R1 Then
            strSQL = "SELECT * FROM T_StandardCombinationP_R1 WHERE NCBaseModel = '" & Replace(g_strNCBaseModel, "'", "''") & "';"
            getDataTable(dt, gDefine.m_da, "T_StandardCombinationP_R1", strSQL)
        Else
            strSQL = "SELECT * FROM T_StandardCombinationP_R2 WHERE NCBaseModel = '" & Replace(g_strNCBaseModel, "'", "''") & "';"
            getDataTable(dt, gDefine.m_da, "T_StandardCombinationP_R2", strSQL)
        End If
        If dt.Rows.Count <> 0 Then
            booInitflg = True
            nCorT = gDefine.m_pillar.nColumnCorT
            ' HYP mode always takes the tension-zone columns, whatever the stored zone.
            If gDefine.m_pillar.nCalcMode = C_RULE_HYP Then
                nCorT = C_RECT_T_LINE
            End If
            If nCorT = C_RECT_C_LINE Then                               '圧縮領域の設計
                setComboItemText(cmbReinforcementRadius, getDtString(dt, "ReinforcementCompRadius", 0))
                setComboItemText(cmbReinforcementMaterial, getDtString(dt, "ReinforcementCompMaterial", 0))
                nReinNum(0) = getDtInteger(dt, "ReinforcementCompNumInside", 0)
                nReinNum(1) = getDtInteger(dt, "ReinforcementCompNumSide", 0)
                nReinNum(2) = getDtInteger(dt, "ReinforcementCompNumCorner", 0)
            Else                                                            ' 引張り領域
                setComboItemText(cmbReinforcementRadius, getDtString(dt, "ReinforcementPullRadius", 0))
                setComboItemText(cmbReinforcementMaterial, getDtString(dt, "ReinforcementPullMaterial", 0))
                nReinNum(0) = getDtInteger(dt, "ReinforcementPullNumInside", 0)
                nReinNum(1) = getDtInteger(dt, "ReinforcementPullNumSide", 0)
                nReinNum(2) = getDtInteger(dt, "ReinforcementPullNumCorner", 0)
            End If
            ' The table holds a total count; per-side count = (total + 4) / 4, so 12 bars give 4
            ' per side and X and Y are set equal. Index 3 (independent) is never assigned in the
            ' array and would read 0, giving 1; the UI keeps defaults away from that position.
            setComboDropDownListText(Me.cmbReinforcementNumberX, ((nReinNum(g_nColumnLoc) + 4) / 4).ToString)
            txtReinforcementNumberY.Text = CStr((nReinNum(g_nColumnLoc) + 4) / 4)
            lblReinSum.Text = ((Val(cmbReinforcementNumberX.Text) + Val(txtReinforcementNumberY.Text)) * 2 - 4).ToString
            ' Hoop
            If nCorT = C_RECT_C_LINE Then
                setComboItemText(cmbHoopRadius, getDtString(dt, "HoopRadiusComp", 0))
                setComboItemText(cmbHoopMaterial, getDtString(dt, "HoopMaterialComp", 0))
                setComboItemText(cmbHoopNumberX, getDtString(dt, "HoopNumberXComp", 0))
                txtHoopNumberY.Text = getDtString(dt, "HoopNumberYComp", 0)
                txtHoopPitch.Text = getDtString(dt, "HoopPitchComp", 0)
                Me.txtPillarMinSize.Text = getDtString(dt, "RCCompMinimumSize", 0)      '●----20211216↓↓↓↓↓↓
                txtPillarSize.Text = (getDtDouble(dt, "RCCompPillarSize", 0)).ToString
            Else
                setComboItemText(cmbHoopRadius, getDtString(dt, "HoopRadiusPull", 0))
                setComboItemText(cmbHoopMaterial, getDtString(dt, "HoopMaterialPull", 0))
                setComboItemText(cmbHoopNumberX, getDtString(dt, "HoopNumberXPull", 0))
                txtHoopNumberY.Text = getDtString(dt, "HoopNumberYPull", 0)
                txtHoopPitch.Text = getDtString(dt, "HoopPitchPull", 0)
                Me.txtPillarMinSize.Text = getDtString(dt, "RCPullMinimumSize", 0)      '●----20211216↓↓↓↓↓↓
                txtPillarSize.Text = (getDtDouble(dt, "RCPullPillarSize", 0)).ToString
            End If
            ' The diameter is read as a Double and turned into text for the combo, so it has to
            ' match an item's text in that form.
            strFootingbeamRadius = getDtDouble(dt, "FootingbeamRadius", 0)
            setComboItemText(cmbFootingbeamRadius, strFootingbeamRadius)

            booInitflg = False

            ' Rebuilds the bar-count list and hoop ratio for the newly loaded sizes.
            fncCalcRC()

            ' Put back after the control changes above have switched the label to own calculation.
            dispValueText(1)

        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        drawColumn()
    End Sub

    ''' <summary>
    ''' Draws once on the first activation; Load resets g_bActive, so a reused instance draws again.
    ''' </summary>
    Private Sub frmSelectColumn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If g_bActive = False Then
            drawColumn()
            g_bActive = True

        End If
    End Sub

    ''' <summary>
    ''' Keeps Y equal to X, then updates the total, the hook option and count, and the picture.
    ''' </summary>
    Private Sub cmbReinforcementNumberX_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReinforcementNumberX.SelectedValueChanged
        If g_bShown = True Then
            txtReinforcementNumberY.Text = cmbReinforcementNumberX.Text
            lblReinSum.Text = ((Val(cmbReinforcementNumberX.Text) + Val(txtReinforcementNumberY.Text)) * 2 - 4).ToString
            Call setHookNum(Val(txtReinforcementNumberY.Text))
            showHookNum()           ' フック数計算
            drawColumn()
        End If
    End Sub

    Private Sub cmbReinforcementRadius_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReinforcementRadius.SelectedValueChanged
        If g_bShown = True Then
            drawColumn()
        End If
    End Sub

    ''' <summary>
    ''' A new hoop diameter changes the bend radius and so the bar spacing, which is why the count
    ''' list is rebuilt before redrawing.
    ''' </summary>
    Private Sub cmbHoopRadius_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoopRadius.SelectedValueChanged
        If g_bShown = True Then
            fncCalcRC()
            drawColumn()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the size and pitch-limit boxes; recalculates only when checkKeyPRess accepts the
    ''' key.
    ''' </summary>
    Private Sub txtRCPillarSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPillarSize.KeyPress, txtPillarMinSize.KeyPress, txtHoopMaxPitch.KeyPress
        If checkKeyPRess(e) Then
            fncCalcRC()
            drawColumn()
        End If
    End Sub

    Private Sub txtHoopPitch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHoopPitch.KeyPress
        If checkKeyPRess(e) Then
            fncCalcRC()
        End If
    End Sub

    ''' <summary>
    ''' Turns the selected hook option into hooks per side in txtHookNum, and a total in
    ''' txtHookNumAll of (n − 1) × 4, 0 when n is 0; then flags the values as own calculation. The
    ''' same index means different options in R1/R2 and HYP mode, as built in subInitForm.
    ''' </summary>
    Private Sub showHookNum()
        Dim nCorT As Integer
        Dim iHook As Integer
        Dim iItemCount As Integer
        Dim nTotalNum As Integer

        ' 20080415 条件チェック
        nCorT = cmbHookLoc.SelectedIndex

        Select Case gDefine.m_pillar.nCalcMode
            Case C_RULE_R1, C_RULE_R2
                Select Case nCorT                        '0-なし 1-四隅 2-全数
                    Case 0
                        txtHookNum.Text = "0"
                    Case 1
                        ' "Corners" means 2 hooks per side, which gives (2 − 1) × 4 = 4 hooks in
                        ' all.
                        txtHookNum.Text = "2"
                    Case 2
                        txtHookNum.Text = txtReinforcementNumberY.Text
                End Select

            Case C_RULE_HYP
                Select Case nCorT
                    Case 0
                        txtHookNum.Text = "0"
                    Case 1
                        txtHookNum.Text = txtReinforcementNumberY.Text
                End Select
        End Select

        ' すべての本数
        nTotalNum = Val(txtHookNum.Text)
        txtHookNumAll.Text = (IIf(nTotalNum = 0, 0, nTotalNum - 1) * 4).ToString
        Call effectCalc()
    End Sub

    Private Sub cmbHookLoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHookLoc.SelectedIndexChanged
        showHookNum()
    End Sub

    Private Sub showTekkinHi(ByVal bShow As Boolean)
        lblTekkinhi.Visible = bShow
        txtTekkinhi.Visible = bShow
        lblTekkinhi2.Visible = bShow
    End Sub

    ''' <summary>
    ''' Only in HYP mode: longitudinal bar ratio in percent = total bars × one bar's area / (Dc /
    ''' 10)² × 100. Example with 8 bars, an area value of 3.871 and Dc 600: 30.968 / 3600 × 100 ≈
    ''' 0.86, at or above 0.8 so shown in black. R1/R2 hide the field.
    ''' </summary>
    Private Sub calcTekkinHi()
        Dim dSendan As Double
        Dim dRadius As Double
        Dim nColNum As Double
        Dim dArea As Double
        Dim dDc As Double
        Dim dDcArea As Double
        Dim dTekkinHi As Double

        Select Case gDefine.m_pillar.nCalcMode
            Case C_RULE_R1, C_RULE_R2 : Call showTekkinHi(False) : Exit Sub
            Case C_RULE_HYP

            Case Else : Exit Sub
        End Select
        nColNum = (Val(cmbReinforcementNumberX.Text) + Val(txtReinforcementNumberY.Text)) * 2 - 4
        ' The bar diameter must be a key in m_htReinCrossSec with the "D" prefix, as in
        ' chkSendanRatio.
        dArea = gDefine.m_htReinCrossSec("D" & cmbReinforcementRadius.Text)
        dDc = Val(txtPillarSize.Text) / 10
        dDcArea = dDc * dDc

        dTekkinHi = nColNum * dArea / dDcArea * 100
        Me.txtTekkinhi.Text = dTekkinHi.ToString("0.00")
        ' Below 0.8 % the value turns red; the back colour is set only on this branch.
        If dTekkinHi < 0.8 Then
            Me.txtTekkinhi.BackColor = SystemColors.Control
            Me.txtTekkinhi.ForeColor = Color.Red
        Else
            Me.txtTekkinhi.ForeColor = Color.Black
        End If
        Call showTekkinHi(True)
    End Sub

    ' 入力項目が変わった時の処理 
    Private Sub effectCalc()
        ' Any edit after loading means the values are no longer the handbook default, so the label
        ' switches to own calculation and the bar ratio is refreshed.
        If g_bShown = True Then
            Call dispValueText(2)       ' 値を消す
            Call calcTekkinHi()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other index handlers, this one also rebuilds the count list, because bar diameter
    ''' sets the bar spacing.
    ''' </summary>
    Private Sub cmbReinforcementRadius_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReinforcementRadius.SelectedIndexChanged
        Call effectCalc()
        fncCalcRC()
        drawColumn()
    End Sub
    Private Sub cmbReinforcementMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReinforcementMaterial.SelectedIndexChanged
        Call effectCalc()
    End Sub
    Private Sub cmbReinforcementNumberX_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReinforcementNumberX.SelectedIndexChanged
        Call effectCalc()
    End Sub
    Private Sub cmbHoopRadius_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHoopRadius.SelectedIndexChanged
        Call effectCalc()
    End Sub
    Private Sub cmbHoopMaterial_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHoopMaterial.SelectedIndexChanged
        Call effectCalc()
    End Sub
    Private Sub cmbHoopNumberX_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHoopNumberX.SelectedIndexChanged
        Call effectCalc()
    End Sub
    Private Sub txtHoopPitch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHoopPitch.TextChanged
        Call effectCalc()
    End Sub
    Private Sub txtPillarSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPillarSize.TextChanged, txtPillarMinSize.TextChanged, txtHoopMaxPitch.TextChanged
        Call effectCalc()
    End Sub
    ''' <summary>
    ''' Concrete strength is shared by all columns, so changing it asks whether every column should
    ''' be recalculated. "No" puts back the stored value, turning g_bShown off meanwhile so this
    ''' handler does not prompt again.
    ''' </summary>
    Private Sub cmbFcValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFcValue.SelectedIndexChanged

        If g_bShown = True Then

            Call effectCalc()
            If MsgBox("領域が変更されているかもしれません。" _
                    & vbCrLf & "コンクリート強度を変更して全ての柱を再計算します。",
                        MsgBoxStyle.YesNo, "確認") = vbYes Then
                Call reCalcPillarInfo()
            Else
                g_bShown = False
                cmbFcValue.Text = gDefine.m_Env.dFcValue.ToString
                g_bShown = True
            End If
        End If

    End Sub


    Private Sub lblStressInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStressInfo.Click
        MsgBox("「柱脚部-耐力情報・応力グラフ」タブで応力を入力して下さい。")

    End Sub


    Private Sub grbInfo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grbInfo.Enter


    End Sub


    Private Sub frmSelectColumn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        g_bActive = False   '20101006
    End Sub

    ''' <summary>
    ''' Independent columns have no handbook example: the default button is disabled and the jut-out
    ''' input hidden and reset. Other positions enable defaults and, in HYP mode, show the jut-out
    ''' input.
    ''' </summary>
    Private Sub checkColumnIndependent(Optional ByVal bMessage As Boolean = False)
        ' g_nColumnLoc '(0 "MidColumn", 1 "SideColumn", 2 "CornerColumn", 3 "IndependentColumn")
        ' chk2 関係

        If g_nColumnLoc = 3 Then
            If bMessage = True Then
                MsgBox("独立柱は設計ハンドブックに設計例はありません。")
            End If
            cmdDefalt.Enabled = False
            Call bShowJutOutLength(False)
        Else
            cmdDefalt.Enabled = True
            If gDefine.m_pillar.nCalcMode = C_RULE_HYP Then
                Call bShowJutOutLength(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the largest hoop pitch btnOK accepts: 100 for an independent column, 150 for any other
    ''' position.
    ''' </summary>
    Private Sub setHoopMinPitch()
        ' g_nColumnLoc '(0 "MidColumn", 1 "SideColumn", 2 "CornerColumn", 3 "IndependentColumn")
        ' chk5 関係

        If g_nColumnLoc = 3 Then
            txtHoopMaxPitch.Text = "100"
        Else
            txtHoopMaxPitch.Text = "150"
        End If

    End Sub

    ''' <summary>
    ''' Ignored while loading. R1/R2 use the list index as the position directly, while HYP maps
    ''' "general" to the corner constant and "independent" to the independent constant. An
    ''' independent column is then flagged as own calculation; other positions reload the handbook
    ''' defaults.
    ''' </summary>
    Private Sub cmbColumnLoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumnLoc.SelectedIndexChanged
        If g_bShown = True Then

            Select Case gDefine.m_pillar.nCalcMode
                Case C_RULE_R1, C_RULE_R2
                    g_nColumnLoc = cmbColumnLoc.SelectedIndex
                Case C_RULE_HYP
                    ' g_nColumnLoc '(0 "MidColumn", 1 "SideColumn", 2 "CornerColumn", 3 "IndependentColumn")
                    ' chk4 関係
                    If cmbColumnLoc.SelectedIndex = 0 Then
                        g_nColumnLoc = C_CORNER_COLUMN
                    Else
                        g_nColumnLoc = C_INDEPENDENT_COLUMN
                    End If
            End Select

            checkColumnIndependent(True)
            Call setHoopMinPitch()

            If g_nColumnLoc = 3 Then
                dispValueText(2)
            Else
                Call DefaltSetting()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the Y hoop leg count equal to X and shows the matching hoop picture; counts outside 2
    ''' to 6 leave the old picture.
    ''' </summary>
    Private Sub cmbHoopNumberX_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoopNumberX.SelectedValueChanged
        txtHoopNumberY.Text = cmbHoopNumberX.Text

        Select Case Val(cmbHoopNumberX.Text)
            Case 2
                picHoopName.Image = My.Resources.HP2
            Case 3
                picHoopName.Image = My.Resources.HP3
            Case 4
                picHoopName.Image = My.Resources.HP4
            Case 5
                picHoopName.Image = My.Resources.HP5
            Case 6
                picHoopName.Image = My.Resources.HP6
        End Select

    End Sub

    ''' <summary>
    ''' Writes the current values to gDefine, has the main form recalculate and relist all columns,
    ''' reselects the current row, and then reloads this form from the refreshed record.
    ''' </summary>
    Private Sub reCalcPillarInfo()
        Call setDialogValue()

        Call frmMain.CalculateAllColumnListStress(True)
        Call frmMain.showDGVColumnListFromDBPillarList(-1)
        frmMain.dgvColumnList.Rows(gDefine.m_nSelectedRow).Selected = True
        Call frmMain.setShowFC()
        subSetForm(g_frmMain)
    End Sub

    ''' <summary>
    ''' The jut-out dialog is filled with the current value, and its result replaces the text only
    ''' when that dialog reports success.
    ''' </summary>
    Private Sub btnJutOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJutOut.Click
        Dim dlg As New frmJutOut

        dlg.txtValue.Text = txtJutOut.Text

        dlg.ShowDialog()
        If dlg.bResult = True Then
            txtJutOut.Text = dlg.dValue.ToString
        End If
    End Sub


End Class
