' Checks the fixed column base of one pillar. For each short and long case row, it turns the
' moment and shear values in the shared string table gDefine.m_sArrOneColumnPillarGraphList into
' ratios, OK/NG texts and red marks in a parallel colour table. It then rolls the worst results
' into the pillar's row of m_strAllStrengthKeyPlanRC. calcOneColumn_PillarStress runs
' calcAllCase_PillarStress to fill the rows before it summarises them and copies the table to a
' grid. A failed shear ratio may fall back to a floor-slab check, and anchor checks reuse
' calcEachCase_PillarAnchor, whose outputs in gDefine each call overwrites.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "プライベート定数"
    'NC配置グラフテーブル用' 
#End Region

#Region "プライベート変数"


    '柱脚固定時モーメント・Ｑ値のグラフ作成用変数

#End Region

#Region "柱脚固定値計算"
    '1本の柱アンカーの計算
    ''' <summary>
    ''' 柱脚固定時のアンカーの検討
    ''' </summary>
    Public Sub calcOneColumn_PillarAnchor(Optional ByVal bShowImage As Boolean = True)
        '計算工区すべてクリヤー。
        gDefine.m_strRCAnchorResult = ""
        ' Below entry level 3 the method returns with the result left empty, so callers see
        ' neither "OK" nor any judgement.
        If gDefine.m_nCalcEntryLevel < 3 Then Exit Sub

        Dim nColCnt As Integer

        Const RESSTART As Integer = C_CLMRESRC_B

        ' Reset pass: every active row gets "-" in all four location columns. Only the column that
        ' matches the pillar's location is overwritten below, so the other three keep "-".
        If (bShowImage = True) Then
            Dim nRowCnt As Integer
            For nRowCnt = 3 To 16 Step 1
                If getStressMode(nRowCnt) > 0 Then
                    dgvNCBaseGraphList(RESSTART + 1, nRowCnt).Value = "-"
                    dgvNCBaseGraphList(RESSTART + 2, nRowCnt).Value = "-"
                    dgvNCBaseGraphList(RESSTART + 3, nRowCnt).Value = "-"
                    dgvNCBaseGraphList(RESSTART + 4, nRowCnt).Value = "-"
                End If
            Next nRowCnt
        End If

        ' Preset to "OK" before any case runs; the per-case judgements below are passed to
        ' setJudgeValue.
        gDefine.m_strRCAnchorResult = "OK" '計算工区追加

        Dim nRow As Integer
        ' Rows 3 to 16 are scanned. A stress mode of 0 or less skips the row; otherwise the mode
        ' is passed to the per-case anchor calculation.
        For nRow = 3 To 16 Step 1
            Dim nStressMode As Integer = getStressMode(nRow)
            If nStressMode > 0 Then
                '共通アンカー計算のためのクラス変数への設定。
                '計算を行う。
                calcEachCase_PillarAnchor(nStressMode, False)
                ' When m_nShortType is above zero, the mode-3 case is still calculated but is
                ' neither shown nor judged, so only the other modes decide the result.
                If gDefine.m_nShortType > 0 And nStressMode = 3 Then Continue For

                'グラフに表示
                'グラフ描画用
                If (bShowImage = True) Then
                    ' nColumnLoc 0 to 3 picks both the judge string and the grid column
                    ' (RESSTART+1 to +4). Any other value writes and judges nothing for this row.
                    nColCnt = gDefine.m_pillar.nColumnLoc
                    Select Case nColCnt
                        Case 0
                            setdgvNCBaseGraphList(RESSTART + 1, nRow, gDefine.m_strStirMidJudge)
                            setJudgeValue(gDefine.m_strStirMidJudge)
                        Case 1
                            setdgvNCBaseGraphList(RESSTART + 2, nRow, gDefine.m_strStirSideJudge)
                            setJudgeValue(gDefine.m_strStirSideJudge)
                        Case 2
                            setdgvNCBaseGraphList(RESSTART + 3, nRow, gDefine.m_strStirCornerJudge)
                            setJudgeValue(gDefine.m_strStirCornerJudge)
                        Case 3
                            setdgvNCBaseGraphList(RESSTART + 4, nRow, gDefine.m_strHookIsolateJudge)
                            setJudgeValue(gDefine.m_strHookIsolateJudge)
                    End Select
                Else
                    '表示はしないけれど最終的な判定結果をグローバルに保存
                    Select Case gDefine.m_pillar.nColumnLoc
                        Case 0
                            setJudgeValue(gDefine.m_strStirMidJudge)
                        Case 1
                            setJudgeValue(gDefine.m_strStirSideJudge)
                        Case 2
                            setJudgeValue(gDefine.m_strStirCornerJudge)
                        Case 3
                            setJudgeValue(gDefine.m_strHookIsolateJudge)
                    End Select
                End If
            End If
        Next nRow

        If bShowImage Then showCalcAnchorSpread()

    End Sub

    '柱脚固定の計算は不可というエラーの時
    Private Sub setPillarStrengthErrorValue(ByVal nRowCnt As Integer)

        ' Marks a row whose case could not be calculated: the ratios get "NG " with a trailing
        ' space and the judge columns get "不可". The summary in calcOneColumn_PillarStress finds
        ' these with IndexOf, so the space does not stop the match, and "不可" in the concrete-cone
        ' column forces the shear summary to "不可".
        gDefine.m_sArrOneColumnPillarGraphList(2, nRowCnt) = ""      '最大M応力度
        gDefine.m_sArrOneColumnPillarGraphList(4, nRowCnt) = ""      '最大Q応力度
        gDefine.m_sArrOneColumnPillarGraphList(7, nRowCnt) = "NG "   '曲げ係数・Ｍ
        gDefine.m_sArrOneColumnPillarGraphList(8, nRowCnt) = "NG "   'せん断係数・Ｑ
        gDefine.m_sArrOneColumnPillarGraphList(9, nRowCnt) = "不可"
        gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, nRowCnt) = "不可"    'コンクリートコーン

    End Sub

    '割り算関数（面積比の計算）
    ''' <summary>
    ''' 面積比を計算する
    ''' </summary>
    ''' <param name="Num1">母数1</param>
    ''' <param name="Num2">母数2</param>
    Public Function AbsWari(ByVal Num1 As String, ByVal Num2 As String) As String

        ' The parameters are strings, so Double arguments go through text and back; the implicit
        ' conversion fails on non-numeric text.
        Dim lngNum1 As Double = Num1
        Dim lngNum2 As Double = Num2
        ' A zero divisor gives the literal "NG" instead of a number, and callers test for that
        ' text. Otherwise the absolute quotient goes through gCommon.Trunc to 2 places and is
        ' formatted "0.00"; for example, 40 and 50 give "0.80".
        If lngNum2 = 0 Then
            AbsWari = "NG"
        Else
            AbsWari = CDbl(gCommon.Trunc(Math.Abs(lngNum1 / lngNum2), 2)).ToString("0.00")
        End If

    End Function

#Region "せん断マトリックスの準備"
    ''' <summary>
    ''' Maps a table row to an index into m_clmFloorSlabInfo. Rows 3 and 5 share 0, 4 and 6 share 1,
    ''' 10 and 12 share 2, and 11 and 13 share 3. Every other row returns -1, which means no slab
    ''' entry applies.
    ''' </summary>
    Private Function getShearStrengthLoc(ByVal nRowCnt As Integer) As Integer
        Dim nLoc As Integer

        '配列から求める場合、3,4が0,1に相当。
        Select Case nRowCnt
            Case 0, 1, 2, 7, 8, 9
                nLoc = -1
            Case 3, 5
                nLoc = 0
            Case 4, 6
                nLoc = 1
            Case 10, 12
                nLoc = 2
            Case 11, 13
                nLoc = 3
            Case Else
                nLoc = -1
        End Select

        Return nLoc
    End Function
    ''' <summary>
    ''' True only for a mapped row whose slab entry has a nonzero dFC; an unmapped row returns False
    ''' without touching the array.
    ''' </summary>
    Private Function existFloorSlabInfo(ByVal nRowCnt As Integer) As Boolean
        Dim bRet As Boolean = False
        Dim nLoc As Integer = getShearStrengthLoc(nRowCnt)
        If nLoc >= 0 Then
            bRet = IIf(gDefine.m_clmFloorSlabInfo(nLoc).dFC <> 0, True, False)
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' True only for a mapped row whose slab entry has nAnchorRow above zero.
    ''' </summary>
    Private Function existShearUp(ByVal nRowCnt As Integer) As Boolean
        Dim bRet As Boolean = False
        Dim nLoc As Integer = getShearStrengthLoc(nRowCnt)
        If nLoc >= 0 Then
            bRet = IIf(gDefine.m_clmFloorSlabInfo(nLoc).nAnchorRow > 0, True, False)
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' Reads the short and ultimate shear strength/capacity pairs from columns 3 and 4 of the
    ''' table. Both rows that share a slab index resolve to the same base row: row 5 becomes 3, so
    ''' rows 3 and 5 both read short values from row 3 and ultimate values from row 5. The same
    ''' holds for 4/6, 10/12 and 11/13. For any other row the ByRef outputs are left as passed in.
    ''' </summary>
    Public Sub getEachShearStrength(ByVal objGraphList As String(,),
                                    ByVal nPillarRow As Integer,
                                    ByRef dShortShearStrength As Double,
                                    ByRef dShortShearCapacity As Double,
                                    ByRef dUltimateShearStrength As Double,
                                    ByRef dUltimateShearCapacity As Double)
        Dim bCalc As Boolean = False
        Dim nRowCnt As Integer
        Const nShearStrengthCol As Integer = 3

        bCalc = True
        Select Case nPillarRow
            Case 3 '短期　内部
                nRowCnt = nPillarRow
            Case 4 '短期　端部 '4=3+1
                nRowCnt = nPillarRow
            Case 5 '長期　内部 '3=3+2 (内部と端部の逆がある) 
                nRowCnt = nPillarRow - 2
            Case 6 '長期　端部 '1= 4+2 (内部と端部の逆がある)
                nRowCnt = nPillarRow - 2
            Case 10 '最終短期　内部
                nRowCnt = nPillarRow
            Case 11 '最終短期　端部 '4=3+1
                nRowCnt = nPillarRow
            Case 12 '最終長期　内部 '3=3+2 (内部と端部の逆がある) 
                nRowCnt = nPillarRow - 2
            Case 13 '最終長期　端部 '1= 4+2 (内部と端部の逆がある)
                nRowCnt = nPillarRow - 2
            Case Else
                bCalc = False
        End Select

        If bCalc Then
            dShortShearStrength = objGraphList(nShearStrengthCol, nRowCnt)
            dShortShearCapacity = objGraphList(nShearStrengthCol + 1, nRowCnt)

            dUltimateShearStrength = objGraphList(nShearStrengthCol, nRowCnt + 2)
            dUltimateShearCapacity = objGraphList(nShearStrengthCol + 1, nRowCnt + 2)
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Rows 3, 4, 10 and 11 give load case 1, and rows 5, 6, 12 and 13 give 2. Any other row
    ''' returns the Integer default 0.
    ''' </summary>
    Private Function getLoadCasebyRow(ByVal nRow As Integer) As Integer
        Dim nLoadCase As Integer

        Select Case nRow
            Case 3 '短期　内部
                nLoadCase = 1

            Case 4 '短期　端部
                nLoadCase = 1

            Case 5 '長期　内部
                nLoadCase = 2

            Case 6 '長期　端部
                nLoadCase = 2

            Case 10 '短期　内部
                nLoadCase = 1

            Case 11 '短期　端部
                nLoadCase = 1

            Case 12 '長期　内部
                nLoadCase = 2

            Case 13 '長期　端部
                nLoadCase = 2

        End Select

        Return nLoadCase

    End Function
    ''' <summary>
    ''' 柱脚固定時モーメント・Ｑ値を画面に表示
    ''' </summary>
    Private Sub setPillarStrengthValue(ByVal nRowCnt As Integer, _
                                        ByVal dblNvalue As Double, _
                                        ByVal dblMvalue As Double, _
                                        ByVal dblQvalue As Double, _
                                        ByVal intCalcFlg As Integer, _
                                        ByVal dblMAvalue As Double, _
                                        ByVal dblQAvalue As Double, _
                                        ByVal nNumber As Integer)
        ' Double.Parse throws on empty or non-numeric cells, so columns 1 and 3 must already hold
        ' numbers for this row.
        Dim dblMa As Double = Double.Parse(gDefine.m_sArrOneColumnPillarGraphList(1, nRowCnt))
        Dim dblQa As Double = Double.Parse(gDefine.m_sArrOneColumnPillarGraphList(3, nRowCnt))
        Dim jutLength As Double = gDefine.m_pillar.nJutOutLength
        ' The jut-out length counts only in calc mode 2; in every other mode the added term is
        ' zero.
        If gDefine.m_pillar.nCalcMode <> 2 Then
            jutLength = 0
        End If
        ' Jut-out term = length/100 × Qa. For example, length 50 and Qa 20 give 10.00 in column 5
        ' and, with Ma 30, 40.00 in column 6.
        Dim dblJutQ As Double = jutLength / 100 * dblQa

        '柱リブに相当
        gDefine.m_sArrOneColumnPillarGraphList(2, nRowCnt) = dblMAvalue.ToString("0.00")            '最大M応力度
        ' A zero allowable value is shown red, and AbsWari then returns "NG" for that ratio.
        If dblMAvalue = 0 Then gDefine.m_sArrPillarGraphListColor(2, nRowCnt) = Color.Red
        gDefine.m_sArrOneColumnPillarGraphList(4, nRowCnt) = dblQAvalue.ToString("0.00")            '最大Q応力度
        If dblQAvalue = 0 Then gDefine.m_sArrPillarGraphListColor(4, nRowCnt) = Color.Red
        'Jut Q = H/100 * Q
        gDefine.m_sArrOneColumnPillarGraphList(5, nRowCnt) = (dblJutQ).ToString("0.00")        '  Q(kN)
        gDefine.m_sArrOneColumnPillarGraphList(6, nRowCnt) = (dblJutQ + dblMa).ToString("0.00") '  Q'(kN)
        ' Column 7 = (jut term + Ma) / allowable M and column 8 = Qa / allowable Q; for example,
        ' 40 over 50 gives "0.80".
        gDefine.m_sArrOneColumnPillarGraphList(7, nRowCnt) = AbsWari(dblJutQ + dblMa, dblMAvalue) '曲げ係数・Ｍ
        gDefine.m_sArrOneColumnPillarGraphList(8, nRowCnt) = AbsWari(dblQa, dblQAvalue) 'せん断係数・Ｑ

        Dim sJudge As String = gDefine.m_sArrOneColumnPillarGraphList(7, nRowCnt)
        ' Val("NG") is 0, so the explicit "NG" test stops a zero-divisor result from passing. A
        ' ratio of exactly 1.00 still passes.
        If Val(sJudge) <= 1 And sJudge <> "NG" Then
            '判定
            gDefine.m_sArrOneColumnPillarGraphList(9, nRowCnt) = "OK"
        Else
            gDefine.m_sArrOneColumnPillarGraphList(9, nRowCnt) = "NG"
            gDefine.m_sArrPillarGraphListColor(7, nRowCnt) = Color.Red
        End If

        ' Shear path: a passing ratio puts "OK" in the concrete-cone column; otherwise the slab
        ' data and anchor rows decide the text.
        sJudge = gDefine.m_sArrOneColumnPillarGraphList(8, nRowCnt)
        'せん断係数・Ｑ
        If Val(sJudge) <= 1 And sJudge <> "NG" Then
            gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, nRowCnt) = "OK"    'コンクリートコーン
        Else
            Dim sRetMessage As String
            Dim nPillarColmnNumber As Integer
            ' With slab data, the row's shear values are copied into its slab entry before
            ' gCommon.calcFloorSlab evaluates that entry with the row's load case. The outcome is
            ' kept both as "S-OK"/"S-NG" and as nPillarResult 1/-1. The shear cell stays red
            ' either way because the plain ratio failed.
            If (existFloorSlabInfo(nRowCnt)) Then
                Dim dShortShearStrength As Double = 0
                Dim dShortShearCapacity As Double = 0
                Dim dUltimateShearStrength As Double = 0
                Dim dUltimateShearCapacity As Double = 0
                getEachShearStrength(gDefine.m_sArrOneColumnPillarGraphList, nRowCnt, dShortShearStrength, dShortShearCapacity, dUltimateShearStrength, dUltimateShearCapacity)

                nPillarColmnNumber = getShearStrengthLoc(nRowCnt)
                gDefine.m_clmFloorSlabInfo(nPillarColmnNumber).dShortShearStrength = dShortShearStrength
                gDefine.m_clmFloorSlabInfo(nPillarColmnNumber).dShortShearCapacity = dShortShearCapacity
                gDefine.m_clmFloorSlabInfo(nPillarColmnNumber).dUltimateShearStrength = dUltimateShearStrength
                gDefine.m_clmFloorSlabInfo(nPillarColmnNumber).dUltimateShearCapacity = dUltimateShearCapacity


                Dim nLoadCase As Integer = getLoadCasebyRow(nRowCnt)
                If (gCommon.calcFloorSlab(gDefine.m_clmFloorSlabInfo(nPillarColmnNumber), nLoadCase)) Then
                    sRetMessage = "S-OK"
                    gDefine.m_clmFloorSlabInfo(nPillarColmnNumber).nPillarResult = 1
                Else
                    sRetMessage = "S-NG"
                    gDefine.m_clmFloorSlabInfo(nPillarColmnNumber).nPillarResult = -1
                End If
                gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, nRowCnt) = sRetMessage
                gDefine.m_sArrPillarGraphListColor(8, nRowCnt) = Color.Red
            Else
                gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, nRowCnt) = "NG"
                gDefine.m_sArrPillarGraphListColor(8, nRowCnt) = Color.Red
            End If

            ' This runs after the slab result, so an entry with anchor rows replaces "S-OK",
            ' "S-NG" or "NG" with "A-OK".
            If (existShearUp(nRowCnt)) Then
                gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, nRowCnt) = "A-OK"
                gDefine.m_sArrPillarGraphListColor(8, nRowCnt) = Color.Red
            End If
        End If
        ' 終わり
        If gDefine.m_pillar.nCalcMode = 2 Then
            If gDefine.m_sArrOneColumnPillarGraphList(9, nRowCnt) = "NG" Then
                gDefine.m_sArrOneColumnPillarGraphList(8, nRowCnt) = "NG"   'せん断係数・Ｑ
                gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, nRowCnt) = "NG"    'コンクリートコーン
                '判定カラーも追加
                gDefine.m_sArrPillarGraphListColor(4, nRowCnt) = Color.Red
                gDefine.m_sArrPillarGraphListColor(8, nRowCnt) = Color.Red
                gDefine.m_sArrPillarGraphListColor(9, nRowCnt) = Color.Red
                gDefine.m_sArrPillarGraphListColor(C_CLMCORT, nRowCnt) = Color.Red
            End If
        End If

    End Sub
    ''' <summary>
    ''' 短期及び長期の柱脚固定時モーメント及びＱ値を計算
    ''' </summary>
    Public Function calcAllCase_PillarStress() As Boolean

        Dim dblNvalue As Double
        Dim dblMvalue As Double
        Dim dblQvalue As Double
        Dim nRowCnt As Integer
        Dim dblM As Double
        Dim dblQ As Double
        Dim nCornerColmStart As Integer
        Dim ret As Boolean = True

        '１度目は短期の計算を行う
        '２度目は長期の計算を行う
        For j As Integer = 0 To 1
            ' The outer loop offsets rows by 0 for the first (short) pass and by 7 for the second
            ' (long) pass.
            nCornerColmStart = IIf(j = 0, 0, 7) '0:短期　7:長期
            Dim i As Integer
            ' i selects one row for 0 and two rows (k = 0, 1) for 1 and 2. Each pass therefore
            ' visits rows 0, 3, 4, 5 and 6 plus the offset, and rows 1, 2, 8 and 9 are never
            ' written here.
            For i = 0 To 2 '1電断面に該当 0:内部 1:側柱　　2:隅柱。
                For k As Long = 0 To IIf(i = 0, 0, 1)
                    Select Case i
                        Case 0
                            nRowCnt = 0 + nCornerColmStart
                        Case 1
                            nRowCnt = 3 + k + nCornerColmStart
                        Case 2
                            nRowCnt = 5 + k + nCornerColmStart
                    End Select
                    ' Val yields 0 for empty or non-numeric cells rather than failing.
                    dblNvalue = Val(gDefine.m_sArrOneColumnPillarGraphList(0, nRowCnt))
                    dblMvalue = Val(gDefine.m_sArrOneColumnPillarGraphList(1, nRowCnt))
                    dblQvalue = Val(gDefine.m_sArrOneColumnPillarGraphList(3, nRowCnt))
                    dblM = dblMvalue
                    dblQ = dblQvalue
                    ' intCalcFlg, dblMAvalue and dblQAvalue are not declared in this method;
                    ' whatever they hold after the call is what setPillarStrengthValue records for
                    ' the row.
                    If calcPillarStressMomentQValue(dblNvalue, dblMvalue, dblQvalue, i, j, intCalcFlg, dblMAvalue, dblQAvalue, dblM, dblQ) = False Then
                        ' エラー処理
                        setPillarStrengthErrorValue(nRowCnt)
                        ' A failure marks only this row. The loops carry on, and the function
                        ' returns False if any row failed.
                        ret = False
                    Else
                        setPillarStrengthValue(nRowCnt, dblNvalue, dblMvalue, dblQvalue, intCalcFlg, dblMAvalue, dblQAvalue, gDefine.m_pNCModel.nBaseNumber)
                    End If
                Next k
            Next i
        Next j

        Return ret

    End Function
#End Region
#Region "1本の柱アンカーの計算"
    ''' <summary>
    ''' 1本の柱アンカーの計算
    ''' </summary>
    Public Sub calcOneColumn_PillarStress(ByVal nManagementID As Integer, ByVal bShowImage As Boolean)
        Dim pillarName As String
        Dim baseName As String
        Dim maxFMSRC04 As Double = 0
        Dim maxFMSRC05 As Double = 0
        Dim judge As Boolean = True
        Dim judge2 As Integer = 1
        Dim nameFMSRC04 As String = ""
        Dim nameFMSRC05 As String = ""
        Dim judgeSRC04 As String = ""
        Dim judgeSRC05 As String = ""
        Dim fms(20) As String
        Dim Mrat As Double
        Dim Qrat As Double

        '計算工区をすべてクリヤー。
        gDefine.m_strRCStressResult = ""
        ' Starts far below any ratio so that the first row always replaces it; the strict < keeps
        ' the earliest row on ties.
        maxFMSRC04 = -1.7E+308 '実数の下限値
        maxFMSRC05 = -1.7E+308 '実数の下限値
        judge = True
        judge2 = 1

        ' The pillar name and base-model name are read from Tm_PillarList by management ID and end
        ' up in key plan columns 0 and 1.
        pillarName = mdlDB.execSQLScalar("SELECT [PillarName] FROM [Tm_PillarList] WHERE [ManagementID] = " + nManagementID.ToString)
        baseName = mdlDB.execSQLScalar("SELECT [NCBaseModel] FROM [Tm_PillarList] WHERE [ManagementID] = " + nManagementID.ToString)
        '柱脚固定時の計算
        Dim bExistError As Boolean
        ' The return is True only when every case was calculated. On False, the ID is added to
        ' g_lstErrFixLengthID, at most once.
        bExistError = calcAllCase_PillarStress()
        If (bExistError = False) Then
            If (Not g_lstErrFixLengthID.Contains(nManagementID)) Then
                g_lstErrFixLengthID.Add(nManagementID)
            End If
        End If

        Dim nPictureBoxLoc As Integer = 0
        If bShowImage Then
            'M応力Or Q応力のグラフ描画
            subGraphClear(ginPillar, Me.picPillarGraph)
            If (rdoPillarDirectX.Checked = True) Then
                nPictureBoxLoc = 0
            Else
                nPictureBoxLoc = 1
            End If
            ' The stress graph is drawn only in calc mode 2 and only when all cases succeeded;
            ' otherwise the cleared graph stays empty. The X-direction radio button picks picture
            ' location 0, and anything else picks 1.
            If bExistError = True Then
                If gDefine.m_pillar.nCalcMode = 2 Then
                    StressGraph.drawPillarStressGraph(ginPillar, Me.picPillarGraph, nPictureBoxLoc)
                    ginPillar.MoveHome(picPillarGraph, 1)
                End If
            End If
        End If

        Dim i As Integer
        ' Summary pass over all 14 rows. judge fails on "NG" or "不可" in column 9. judge2 starts at
        ' 1 and drops to 0 on any cone text containing "NG", so "S-NG" counts but "S-OK" and
        ' "A-OK" do not. It drops to -1 on "不可", or on a failed moment judgement in calc mode 2.
        ' Math.Min keeps a -1 from being raised back to 0.
        For i = 0 To 13 Step 1
            If gDefine.m_sArrOneColumnPillarGraphList(9, i).IndexOf("NG") >= 0 Or
                gDefine.m_sArrOneColumnPillarGraphList(9, i).IndexOf("不可") >= 0 Then
                judge = False
                If gDefine.m_pillar.nCalcMode = 2 Then judge2 = -1
            End If

            If gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, i).IndexOf("NG") >= 0 Then
                judge2 = Math.Min(judge2, 0)
            End If
            If gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, i).IndexOf("不可") >= 0 Then
                judge2 = -1
            End If

            Dim strMRat As String = gDefine.m_sArrOneColumnPillarGraphList(7, i)
            Dim strQRat As String = gDefine.m_sArrOneColumnPillarGraphList(8, i)
            ' Val turns "NG", "NG " and empty cells into 0, so they become the maximum only when
            ' no row has a higher ratio.
            Mrat = Val(strMRat)
            Qrat = Val(strQRat)
            '短　長(コンクリートコーン検討は外項)
            If maxFMSRC04 < Mrat Then
                maxFMSRC04 = Mrat
                nameFMSRC04 = fms(i)
                judgeSRC04 = gDefine.m_sArrOneColumnPillarGraphList(9, i)
            End If
            If maxFMSRC05 < Qrat Then
                maxFMSRC05 = Qrat
                nameFMSRC05 = fms(i)
                judgeSRC05 = gDefine.m_sArrOneColumnPillarGraphList(C_CLMCORT, i)
            End If
        Next i

        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 0) = pillarName
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 1) = baseName
        ' Column 2 is copied from the same pillar's row of the NC key plan.
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 2) = gDefine.m_strAllStrengthKeyplanNC(nManagementID, 2)
        ' The maximum M ratio, padded to five characters, is shown only when every row passed; a
        ' single failure puts "NG" there instead.
        If judge = True Then
            gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 3) = maxFMSRC04.ToString("0.00").PadLeft(5)
        Else
            gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 3) = "NG"
        End If

        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 4) = nameFMSRC04
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 5) = judgeSRC04

        ' judge2 also sets m_strRCStressResult, and the maximum shear ratio is shown only when
        ' judge2 stayed at 1.
        Select Case judge2
            Case 1
                gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 6) = maxFMSRC05.ToString("0.00").PadLeft(5)
                gDefine.m_strRCStressResult = "OK"
            Case 0
                gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 6) = "NG"
                gDefine.m_strRCStressResult = "NG"
            Case -1
                gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 6) = "不可"
                gDefine.m_strRCStressResult = "不可"
        End Select

        If judge = True Then
            gDefine.m_strRCMomentResult = "OK"
        Else
            gDefine.m_strRCMomentResult = "NG"
        End If

        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 7) = nameFMSRC05
        gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 8) = judgeSRC05

        ' In calc modes 0 and 1 the anchor check runs for mode 2 and then mode 3. Each call
        ' overwrites m_pAnchorCalc, so each ratio is read right after its own call. Ratio = anchor
        ' stress / (stress sum + stir strength), e.g. 12/(20+10) = 0.40, and the larger of the two
        ' goes to column 9. A zero denominator gives an infinite or NaN Double rather than an
        ' error.
        If gDefine.m_pillar.nCalcMode = 0 Or
           gDefine.m_pillar.nCalcMode = 1 Then
            calcEachCase_PillarAnchor(2, False)
            Dim dAnchor01 As Double = gDefine.m_pAnchorCalc.dAnchorStress / (gDefine.m_pAnchorCalc.dStressSum + gDefine.m_pAnchorCalc.dStirStrength)
            calcEachCase_PillarAnchor(3, False)
            Dim dAnchor02 As Double = gDefine.m_pAnchorCalc.dAnchorStress / (gDefine.m_pAnchorCalc.dStressSum + gDefine.m_pAnchorCalc.dStirStrength)
            gDefine.m_strAllStrengthKeyPlanRC(nManagementID, 9) = IIf(dAnchor01 > dAnchor02, dAnchor01.ToString("0.00").PadLeft(5), dAnchor02.ToString("0.00").PadLeft(5))
        End If

        '固定長柱脚計算工区の計算終了です。

        '単柱計算を行う場合の表示
        'フォーム表示データをセットする
        If bShowImage Then
            ' Passing nDGV 2 makes setStrengthArrayToDGV skip columns 0–2, 7 and 9 in calc modes 0
            ' and 1.
            setStrengthArrayToDGV(gDefine.m_sArrOneColumnPillarGraphList, gDefine.m_sArrPillarGraphListColor, dgvPillarGraphList, 2, gDefine.m_pillar.nCalcMode)
        End If

    End Sub
#End Region

#Region "書式設定/単柱設定"
    ''' <summary>
    ''' Showing docks the panel to fill and brings it to the front. Hiding also clears the short and
    ''' final messages and resets their colours.
    ''' </summary>
    Private Sub showAnchorMessageInPillarTab(ByVal bShow As Boolean)
        If (bShow) Then
            pnlPillarGraph.Dock = DockStyle.Fill
            pnlPillarGraph.BringToFront()
        Else
            Me.txtJudge_Short_Pillar.Text = ""
            Me.txtJudge_Short_Pillar.ForeColor = Color.Black
            Me.txtResultStress_Short_Pillar.Text = ""

            Me.txtJudge_Final_Pillar.Text = ""
            Me.txtJudge_Final_Pillar.ForeColor = Color.Black
            Me.txtResultStress_Final_Pillar.Text = ""
        End If
        pnlPillarGraph.Visible = bShow
    End Sub
    Private Sub setAnchorMessageInPillarTab(ByVal nStressMode As Integer, _
                                             Optional ByVal strJudge As String = "", _
                                             Optional ByVal strValue As String = "")
        ' Mode 2 fills the short boxes and mode 3 the final ones; other modes change nothing. Only
        ' the exact text "NG" turns red.
        If nStressMode = 2 Then
            Me.txtJudge_Short_Pillar.Text = strJudge
            Me.txtJudge_Short_Pillar.ForeColor = IIf(strJudge = "NG", Color.Red, Color.Black)
            Me.txtResultStress_Short_Pillar.Text = strValue
        End If
        If nStressMode = 3 Then
            Me.txtJudge_Final_Pillar.Text = strJudge
            Me.txtJudge_Final_Pillar.ForeColor = IIf(strJudge = "NG", Color.Red, Color.Black)
            Me.txtResultStress_Final_Pillar.Text = strValue
        End If
    End Sub
    Public Sub setAnchorValueToControl(ByVal nStirEffectNum As Integer, ByVal nStressMode As Integer)
        Dim dValue As Double
        Dim nValue As Integer
        ' Copies the grout depth into the model through its string form before any values are
        ' shown.
        gDefine.m_pNCModel.dDepthGrout = gDefine.m_dDepthGrout.ToString
        '現在の検討対象にしている段の応力度・α・σ1を取得。
        Select Case nStressMode
            Case 2 '短期
                Me.txtStressSum_Short.Text = gDefine.m_pAnchorCalc.dStressSum.ToString("0.00") 'Σα・σ
                Me.txtAnchorStress_Short.Text = gDefine.m_pAnchorCalc.dAnchorStress.ToString("0.00") 'α・σ1
            Case 3 '長期
                Me.txtStressSum_Final.Text = gDefine.m_pAnchorCalc.dStressSum.ToString("0.00") 'Σα・σ
                Me.txtAnchorStress_Final.Text = gDefine.m_pAnchorCalc.dAnchorStress.ToString("0.00") 'α・σ1
        End Select
        '設計情報として（不要）
        Me.txtStirValidSetNum.Text = nStirEffectNum.ToString
        Me.txtStirMidNum.Text = gDefine.m_dStirMidNum.ToString
        Me.txtStirSideNum.Text = gDefine.m_dStirSideNum.ToString
        Me.txtStirCornerNum.Text = gDefine.m_dStirCornerNum.ToString
        Me.txtStirIsolateNum.Text = gDefine.m_dStirIsolateNum.ToString
        ' nColumnLoc is 0-based, while setAnchorNumColor receives it plus one.
        setAnchorNumColor(gDefine.m_pillar.nColumnLoc + 1)

        Me.txtStirNum.Text = gDefine.m_pAnchorCalc.dValidBaseBeamNum.ToString 'Gp．
        '柱脚の判定結果の表示(短期・長期にて計算)
        Select Case nStressMode
            Case 2 '短期
                Me.txtStirPower_Short.Text = gDefine.m_pAnchorCalc.dStirStrength.ToString("0.00") 'σP．
                Me.txtJudge_Short.Text = gDefine.m_strJudge
                Me.txtJudge_Short.ForeColor = If(gDefine.m_strJudge = "NG", Color.Red, Color.Black)
            Case 3
                Me.txtStirPower_Final.Text = gDefine.m_pAnchorCalc.dStirStrength.ToString("0.00") 'σP．
                Me.txtJudge_Final.Text = gDefine.m_strJudge
                Me.txtJudge_Final.ForeColor = If(gDefine.m_strJudge = "NG", Color.Red, Color.Black)
        End Select

        Me.txtStirShape.Text = gDefine.m_pillar.nBaseStirNum.ToString 'Ｎsp
        ' The shown Nr uses the nStirEffectNum argument and CInt rounding. The stored
        ' nStirValidAllNum uses m_pAnchorCalc.nStirEffectNum, so the two agree only when those
        ' counts match.
        nValue = CInt(gDefine.m_pAnchorCalc.dValidBaseBeamNum * nStirEffectNum * gDefine.m_pillar.nBaseStirNum)
        Me.txtStirValidAllNum.Text = nValue.ToString 'Ｎr
        gDefine.m_pAnchorCalc.nStirValidAllNum = gDefine.m_pAnchorCalc.dValidBaseBeamNum * gDefine.m_pAnchorCalc.nStirEffectNum * gDefine.m_pillar.nBaseStirNum
        Select Case nStressMode
            Case 2 '短期
                ' The ratio is rebuilt from the text boxes, which hold values already rounded to
                ' two decimals. It can therefore differ slightly from the same ratio computed from
                ' m_pAnchorCalc; for example, 12/(20+10) shows "0.40".
                dValue = gCommon.Valdbl(Me.txtAnchorStress_Short.Text) / (gCommon.Valdbl(Me.txtStressSum_Short.Text) + gCommon.Valdbl(Me.txtStirPower_Short.Text))
                Me.txtResultStress_Short.Text = dValue.ToString("0.00")   'σr・α1=σ'P
            Case 3 '長期
                dValue = gCommon.Valdbl(Me.txtAnchorStress_Final.Text) / (gCommon.Valdbl(Me.txtStressSum_Final.Text) + gCommon.Valdbl(Me.txtStirPower_Final.Text))
                Me.txtResultStress_Final.Text = dValue.ToString("0.00")   'σr・α1=σ'P
        End Select
        ' nColumnCorT 0 clears both pictures, while 1 and 2 choose different first images with the
        ' same second one. Any other value leaves the pictures unchanged.
        Select Case gDefine.m_pillar.nColumnCorT
            Case 0
                Me.picAnchor01.Image = Nothing
                Me.picAnchor02.Image = Nothing
            Case 1
                Me.picAnchor01.Image = My.Resources.anchor07
                Me.picAnchor02.Image = My.Resources.anchor04
            Case 2
                Me.picAnchor01.Image = My.Resources.anchor03
                Me.picAnchor02.Image = My.Resources.anchor04
        End Select
        Select Case nStressMode
            Case 2
                setAnchorMessageInPillarTab(nStressMode, Me.txtJudge_Short.Text, Me.txtResultStress_Short.Text)
            Case 3
                setAnchorMessageInPillarTab(nStressMode, Me.txtJudge_Final.Text, Me.txtResultStress_Final.Text)
        End Select
        ' An "NG" judgement brings the panel up; this method never hides it.
        If (gDefine.m_strJudge = "NG") Then
            showAnchorMessageInPillarTab(True)
        End If
    End Sub

    Private Sub setStrengthArrayToDGV(ByVal strArrayStress(,) As String, _
                                       ByVal strArrayStressCol(,) As Color, _
                                       ByRef objDGV As DataGridView, _
                                       ByVal nDGV As Integer, _
                                       ByVal nCalcMode As Integer)

        Dim nRowCnt As Integer
        Dim nColCnt As Integer
        Dim bCancelRibSetting As Boolean = False
        Dim bCancelColor As Boolean = False
        ' In grid 2 with calc mode 0 or 1, columns 0–2, 7 and 9 keep whatever value and colour the
        ' grid already has.
        If nDGV = 2 And (nCalcMode = 0 Or nCalcMode = 1) Then
            bCancelRibSetting = True
        End If

        For nRowCnt = 0 To 13 Step 1
            For nColCnt = 0 To 10 Step 1
                bCancelColor = False
                If bCancelRibSetting = True Then
                    If nColCnt <= 2 Or nColCnt = 7 Or nColCnt = 9 Then
                        bCancelColor = True
                    End If
                End If
                If bCancelColor = False Then
                    ' Table cell (col, row) goes to grid cell (col+3, row+3), so the first three
                    ' grid rows and columns are never written by the copy.
                    objDGV(nColCnt + 3, nRowCnt + 3).Value = strArrayStress(nColCnt, nRowCnt)
                    objDGV(nColCnt + 3, nRowCnt + 3).Style.ForeColor = strArrayStressCol(nColCnt, nRowCnt)

                    If (gDefine.m_nShortType > 0) Then
                        ' When m_nShortType is above zero, rows 5–6 and C_CLMRESNC_S to 13 show
                        ' "-", although their colour is still copied.
                        If (nRowCnt >= 5 AndAlso nRowCnt <= 6) OrElse (nRowCnt >= C_CLMRESNC_S AndAlso nRowCnt <= 13) Then

                            objDGV(nColCnt + 3, nRowCnt + 3).Value = "-"
                        End If
                    End If

                End If
            Next

            If nDGV = 1 Then
                nColCnt = C_CLMGROUP
                ' AndAlso binds tighter than OrElse, so the condition reads as rows 3–6 or rows
                ' 10–13.
                If nRowCnt >= 3 AndAlso nRowCnt <= 6 OrElse nRowCnt >= 10 AndAlso nRowCnt <= 13 Then
                    objDGV(nColCnt + 3, nRowCnt + 3).Value = strArrayStress(nColCnt, nRowCnt)
                End If
            End If
        Next

    End Sub

#End Region

#Region "Titleバー設定"
    Private Sub showAppNameWithFilename()
        ' The title is the app name and version, followed by " -[file name]" when the path yields
        ' a file name and " (pillar name)" when a pillar name is set. For example, plan.dat and P1
        ' give "... -[plan.dat] (P1)".
        Dim strFilename As String = System.IO.Path.GetFileName(gDefine.m_strFullPathName)
        Me.Text = g_AppNameWithVersion + _
                        IIf(strFilename = "", "", " -[" & strFilename & "]") + _
                        IIf(gDefine.m_pillar.strPillarName = "", "", " (" & gDefine.m_pillar.strPillarName & ")")
    End Sub
#End Region

End Class
