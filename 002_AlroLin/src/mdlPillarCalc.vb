' Computes the allowable moment dblMAvalue and the allowable shear dblQAvalue of a square
' reinforced concrete column section for a given axial force, one bending direction (nXY) and one
' load case (nACase 0, 1 or 2), and reports the stress stage in intCalcFlg. Bar sizes and
' allowable stresses are first read from T_BeamList and T_BeamMaterialList, using the names in
' gDefine.m_pillar. Cases 0 and 1 store axial boundaries in gDefine.m_pilN0 to m_pilN4, pick a
' stage and solve the neutral axis in closed form, while case 2 finds it by bisection. All moment
' paths meet at MomentEnd, and the shear then follows from the hoop ratio.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Module mdlPillarCalc

    ''' <summary>
    ''' dblMvalue and dblQvalue feed the fixed-mode moment check and the shear-span factor of cases
    ''' 0 and 1. dblMUvalue and dblQUvalue are read only by the case 2 shear formula. dblQAvalue is
    ''' left as the caller passed it when the fixed-mode moment check exits early.
    ''' </summary>
    Function calcPillarStressMomentQValue(ByVal dblNvalue As Double, ByVal dblMvalue As Double, ByVal dblQvalue As Double,
                                     ByVal nACase As Integer, ByVal nXY As Integer, ByRef intCalcFlg As Integer, ByRef dblMAvalue As Double,
                                     ByRef dblQAvalue As Double, ByVal dblMUvalue As Double, ByVal dblQUvalue As Double) As Boolean

        Dim dblSigma_a_1 As Double
        Dim dblA As Double
        Dim dblB As Double
        Dim dblC As Double
        Dim dblA_t As Double
        Dim dblB_t As Double
        Dim dblC_t As Double
        Dim dblA_c As Double
        Dim dblB_c As Double
        Dim dblC_c As Double
        Dim dblA_a As Double
        Dim dblB_a As Double
        Dim dblPc As Double
        Dim dblPt As Double
        Dim dblSideArea As Double
        Dim dblMidArea As Double
        Dim dblMidRatio As Double
        Dim dblMidRatioHalf As Double
        Dim dblC_ehal As Double
        Dim dblNSigma_y_Scale As Double
        Dim dblNSigma_y As Double
        Dim nMidRebar As Long
        Dim dblX As Double
        Dim dblX2 As Double
        Dim dblY As Double
        Dim dblZ As Double
        Dim dblK As Double
        Dim dblK1 As Double
        Dim dblK11 As Double
        Dim dblK22 As Double
        Dim dblC2 As Double
        Dim dblC3 As Double
        Dim dblD As Double
        Dim dblE As Double
        Dim dblF As Double
        Dim dblR As Double
        Dim dblRatio As Double
        Dim dblM_from_sigma_y_2 As Double
        Dim dblM_W As Double
        Dim dblSsigma_y_2 As Double
        Dim nUltimateBase As Integer
        Dim dblAllowance(1, 1) As Double
        Dim dblAllowanceHoop(1, 1) As Double
        Dim yd As Integer
        Dim strSQL As String
        Dim dtSS As DataTable = Nothing
        Dim concreteFc As Double
        Dim k_o As Double

        ' In fixed mode, the last three characters of strReinforcementMaterial are parsed as a
        ' number, and Double.Parse throws if they are not numeric. If gCommon.chkRCcolumnFixLength
        ' rejects the inputs, the result code is set and False is returned before any output
        ' parameter is written.
        If gDefine.m_pillar.nCalcMode = NCOMSLib.ERebarCalcModeEnum.fix Then
            'RC柱の検討条件/主筋強度
            Dim strYD As Double = Double.Parse(Right(gDefine.m_pillar.strReinforcementMaterial, 3))
            If gCommon.chkRCcolumnFixLength(gDefine.m_Env.dFcValue, gDefine.m_pillar.nHookNum, gDefine.m_pNCModel.nBaseNumber, gDefine.m_pillar.strReinforcementRadius, gDefine.m_pNCModel.strNCBoltSize, strYD) = False Then
                gDefine.g_resultRCcolumnFixLength = gDefine.convertReturnCode.Reinforcement_bar_over_False
                Return False

            End If
        End If


        Dim boltSecendArea As Double
        Dim boltSecendLength As Integer
        Dim fixBoltRadius As Integer
        Dim fixBoltArea As Double

        ' This default holds for every exit except the two explicit Return False statements, so
        ' the zero-output exits also report True.
        calcPillarStressMomentQValue = True

        yd = gDefine.m_Env.nYoungValue        'フレームのヤング係数

        concreteFc = gDefine.m_Env.dFcValue * 1000       'コンクリート破壊時歪度算定のため
        ' k_o is dFcValue divided by 10 and is the strength term in every concrete stress below.
        ' For example, dFcValue 24 gives k_o 2.4, so dblSigma_a_1 becomes 0.8 in case 0 and 1.6 in
        ' case 1.
        k_o = gDefine.m_Env.dFcValue / 10

        ' Every row is scanned without Exit For, so the last row with a matching name wins. A name
        ' with no matching row leaves its radius and area at zero, which zeroes the steel areas or
        ' the hoop ratio used below.
        strSQL = "SELECT * FROM T_BeamList "
        mdlDB.getDataTable(dtSS, gDefine.m_da, "t_BeamList", strSQL)


        For i As Integer = 0 To dtSS.Rows.Count - 1
            Dim beamName As String = CStr(dtSS.Rows(i)("BeamName"))
            If beamName = gDefine.m_pillar.strReinforcementRadius Then
                boltSecendLength = CInt(dtSS.Rows(i)("BeamRadius"))
                boltSecendArea = CDbl(dtSS.Rows(i)("BeamArea"))
            End If

            If beamName = gDefine.m_pillar.strHoopRadius Then
                fixBoltRadius = CInt(dtSS.Rows(i)("BeamRadius"))
                fixBoltArea = CDbl(dtSS.Rows(i)("BeamArea"))
            End If
        Next

        ' The cover is built from the numeric prefix of the hoop name (Val stops at the first
        ' non-digit) and the two bar radii. dblB_t ends up as the cover of both bar layers, and
        ' every length is scaled by 0.1 to match dPillarSize * 0.1.
        dblA_t = (3 * Val(gDefine.m_pillar.strHoopRadius) / 2 - boltSecendLength / 2) / Math.Sqrt(2)
        dblB_t = 50 + fixBoltRadius + 3 * Val(gDefine.m_pillar.strHoopRadius) / 2 - dblA_t
        dblC_c = dblB_t * 0.1

        ' 縦補強筋のカバー
        dblA_c = dblB_t * 0.1 / (gDefine.m_pillar.dPillarSize * 0.1)
        dblB_c = dblB_t * 0.1
        ' 横補強筋のカバー
        dblA_a = dblB_t * 0.1 / (gDefine.m_pillar.dPillarSize * 0.1)

        ' dblC_ehal is the distance between the two edge layers, that is D less both covers. With
        ' dPillarSize 400 and dblB_t 60, each cover is 6, dblA_c and dblA_a are 6 / 40 = 0.15, and
        ' dblC_ehal is 40 - 12 = 28.
        dblC_ehal = gDefine.m_pillar.dPillarSize * 0.1 - dblC_c - dblB_c

        ' The side bars are spaced over dblC_ehal using the bar count of the other face minus one,
        ' so 5 bars give 28 / 4 = 7. Only the case 2 bisection uses this spacing.
        If nXY = 0 Then
            dblNSigma_y_Scale = dblC_ehal / (gDefine.m_pillar.nReinforcementNumberY - 1)
        Else
            dblNSigma_y_Scale = dblC_ehal / (gDefine.m_pillar.nReinforcementNumberX - 1)
        End If

        strSQL = "SELECT * FROM T_BeamMaterialList;"
        mdlDB.getDataTable(dtSS, gDefine.m_da, "T_BeamMaterialList", strSQL)

        ' Index (0,*) holds long-term values and (1,*) short-term values; (*,0) is axial and (*,1)
        ' is shear, each multiplied by dSIValue. When Reinforcementcheck is set and the bar or
        ' hoop size reaches the ReinforcementName threshold, only the long-term axial value is
        ' replaced by BeamAxialStressLong2.
        For i As Integer = 0 To dtSS.Rows.Count - 1
            If gCommon.chkNull(dtSS.Rows(i)("BeamMaterialName")) = gDefine.m_pillar.strReinforcementMaterial Then
                dblAllowance(0, 0) = gCommon.getDtDouble(dtSS, "BeamAxialStressLong", i) * gDefine.m_Env.dSIValue
                dblAllowance(0, 1) = gCommon.getDtDouble(dtSS, "BeamShearStressLong", i) * gDefine.m_Env.dSIValue
                dblAllowance(1, 0) = gCommon.getDtDouble(dtSS, "BeamAxialStressShort", i) * gDefine.m_Env.dSIValue
                dblAllowance(1, 1) = gCommon.getDtDouble(dtSS, "BeamShearStressShort", i) * gDefine.m_Env.dSIValue

                If CBool(dtSS.Rows(i)("Reinforcementcheck")) Then
                    '主筋補強筋に使用されている鋼材径により、許容応力度が変わってくる
                    If Val(gDefine.m_pillar.strReinforcementRadius) >= gCommon.getDtDouble(dtSS, "ReinforcementName", i) Then
                        dblAllowance(0, 0) = gCommon.getDtDouble(dtSS, "BeamAxialStressLong2", i) * gDefine.m_Env.dSIValue
                    End If
                End If

            End If
            If gCommon.chkNull(dtSS.Rows(i)("BeamMaterialName")) = gDefine.m_pillar.strHoopMaterial Then
                dblAllowanceHoop(0, 0) = gCommon.getDtDouble(dtSS, "BeamAxialStressLong", i) * gDefine.m_Env.dSIValue
                dblAllowanceHoop(0, 1) = gCommon.getDtDouble(dtSS, "BeamShearStressLong", i) * gDefine.m_Env.dSIValue
                dblAllowanceHoop(1, 0) = gCommon.getDtDouble(dtSS, "BeamAxialStressShort", i) * gDefine.m_Env.dSIValue
                dblAllowanceHoop(1, 1) = gCommon.getDtDouble(dtSS, "BeamShearStressShort", i) * gDefine.m_Env.dSIValue

                If CBool(dtSS.Rows(i)("Reinforcementcheck")) Then
                    If Val(gDefine.m_pillar.strHoopRadius) >= gCommon.getDtDouble(dtSS, "ReinforcementName", i) Then
                        dblAllowanceHoop(0, 0) = gCommon.getDtDouble(dtSS, "BeamAxialStressLong2", i) * gDefine.m_Env.dSIValue
                    End If
                End If

            End If
        Next

        ' Case 0 pairs a third of k_o with the long-term axial allowance, and case 1 pairs two
        ' thirds of k_o with the short-term allowance. Case 2 raises the short-term allowance by
        ' 1.1 and leaves dblSigma_a_1 at zero, because its concrete block uses k_o directly.
        Select Case nACase
            Case 0      'ひび割れ
                dblSigma_a_1 = 2 / 3 * k_o / 2    ' H 30.1

                dblNSigma_y = dblAllowance(0, 0) * 0.001

            Case 1      '中間
                dblSigma_a_1 = 2 / 3 * k_o          ' H 30.1

                dblNSigma_y = dblAllowance(1, 0) * 0.001

            Case 2      '終局
                dblNSigma_y = dblAllowance(1, 0) * 1.1 * 0.001
        End Select

        ' Each edge layer holds the bar count of the face belonging to the chosen direction, and
        ' each side face holds the other count less its two corners. With 4 by 4 bars of area 2.0,
        ' dblC and dblC_t are 8, nMidRebar is 2 and dblMidArea is 8.
        If nXY = 0 Then 'X方向
            dblC = gDefine.m_pillar.nReinforcementNumberX * boltSecendArea
            dblC_t = gDefine.m_pillar.nReinforcementNumberX * boltSecendArea
            nMidRebar = gDefine.m_pillar.nReinforcementNumberY - 2

        Else
            dblC = gDefine.m_pillar.nReinforcementNumberY * boltSecendArea
            dblC_t = gDefine.m_pillar.nReinforcementNumberY * boltSecendArea
            nMidRebar = gDefine.m_pillar.nReinforcementNumberX - 2

        End If

        ' Both steel ratios come from the same count, so they are equal; in the example each is 8
        ' / 1600 = 0.005.
        dblPc = dblC / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)
        dblPt = dblC_t / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)

        ' 両側
        dblSideArea = 2 * boltSecendArea

        ' 両側
        dblMidArea = nMidRebar * 2 * boltSecendArea

        ' Half the side-bar area is added to each edge layer, and dblMidRatioHalf plays the same
        ' role in the stage equations, so the side bars are split evenly between the two faces.
        dblB_a = dblMidArea / 2

        dblMidRatio = dblMidArea / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)

        dblMidRatioHalf = dblMidRatio / 2

        Select Case nACase
            ' The boundaries are rewritten into the shared gDefine arrays at index nACase on every
            ' call, before N is tested. N0 puts the whole section at dblSigma_a_1, with the steel
            ' counted yd times over.
            Case 0, 1
                '   N0  柱断面積 +補強筋終局時 + 中央一段補強筋
                gDefine.m_pilN0(nACase) = dblSigma_a_1 * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1 + (yd * (dblC_t + dblMidArea + dblC)))   ' H 30.1

                '   N1　一段を超えた時
                dblD = (1 - dblA_c) * yd * dblSigma_a_1
                ' dblD and dblE are the layer stresses when the neutral axis sits at the far face:
                ' dblSigma_a_1 scaled by yd and by each layer's depth ratio, 1 - dblA_c and
                ' dblA_a.
                dblE = dblA_a * yd * dblSigma_a_1
                ' H 30.1
                gDefine.m_pilN1(nACase) = (1 / 2) * dblSigma_a_1 * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) + (dblD * (dblC_t + dblB_a)) + (dblE * (dblC + dblB_a))

                '   N2　鉄筋が降伏する等分布
                dblX2 = ((gDefine.m_pillar.dPillarSize * 0.1) - dblB_c) * yd * dblSigma_a_1 / (dblNSigma_y + yd * dblSigma_a_1)
                ' The line above finds, by similar triangles, the depth dblX2 at which the tension
                ' layer reaches dblNSigma_y while the edge stays at dblSigma_a_1. dblY expresses
                ' that depth as a fraction of D, and dblX2 later serves as the lower limit of
                ' Stage2.
                dblY = dblX2 / (gDefine.m_pillar.dPillarSize * 0.1)
                dblD = ((dblY - dblA_c) / dblY) * yd * dblSigma_a_1
                gDefine.m_pilN2(nACase) = (1 / 2) * dblSigma_a_1 * gDefine.m_pillar.dPillarSize * 0.1 * dblX2 + (dblD * (dblC_t + dblB_a)) - dblNSigma_y * (dblC + dblB_a)


                '   N3　三角形
                dblD = ((-dblA_c / (1 - dblA_a)) * dblNSigma_y)
                ' N3 has zero concrete stress, a yielded tension layer and a proportional
                ' compression layer. N4 puts all the steel at yield in tension.
                gDefine.m_pilN3(nACase) = (dblD * (dblC_t + dblB_a)) - dblNSigma_y * (dblC + dblB_a)

                '   N4　片側全体が降伏
                gDefine.m_pilN4(nACase) = -(dblC_t + dblMidArea + dblC) * dblNSigma_y

                ' The boundaries are read as descending bands. N above N0, or at or below N4,
                ' returns zero outputs with flag 0 and skips the shear; otherwise the first
                ' boundary that N exceeds picks the stage, so N between N2 and N1 enters Stage2.
                If dblNvalue > gDefine.m_pilN0(nACase) Then
                    intCalcFlg = 0
                    dblMAvalue = 0
                    dblQAvalue = 0
                    calcPillarStressMomentQValue = True
                    Exit Function

                ElseIf dblNvalue > gDefine.m_pilN1(nACase) Then
                    GoTo Stage1
                ElseIf dblNvalue > gDefine.m_pilN2(nACase) Then
                    GoTo Stage2
                ElseIf dblNvalue > gDefine.m_pilN3(nACase) Then
                    GoTo Stage3
                ElseIf dblNvalue > gDefine.m_pilN4(nACase) Then
                    GoTo Stage4
                End If

                intCalcFlg = 0
                dblMAvalue = 0
                dblQAvalue = 0
                calcPillarStressMomentQValue = True
                Exit Function

' The stage labels only jump forward, so a solved neutral axis that falls outside a stage's range
' passes to the next stage. intCalcFlg ends as the stage that produced the moment.
Stage1:
                intCalcFlg = 1
                ' In Stage1 the whole section is in compression, and dblRatio (neutral axis depth
                ' over D) comes from a linear equation. A depth not beyond D sends the calculation
                ' on to Stage2.
                dblA = dblSigma_a_1 * (-1 - 2 * dblA_c * yd * (dblPt + dblMidRatioHalf) + 2 * (-1 + dblA_a) * yd * (dblPc + dblMidRatioHalf))
                dblB = 2 * dblNvalue / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) - 2 * dblSigma_a_1 - 2 * dblSigma_a_1 * yd * (dblPt + dblMidRatioHalf) - 2 * dblSigma_a_1 * yd * (dblPc + dblMidRatioHalf)
                dblRatio = dblA / dblB   'Y

                'dblX = [Y] * [D]
                dblX = dblRatio * (gDefine.m_pillar.dPillarSize * 0.1)
                If dblX <= gDefine.m_pillar.dPillarSize * 0.1 Then GoTo Stage2

                ' dblF is the concrete stress left at the far face. dblD and dblE are the layer
                ' stresses, each proportional to its distance from the neutral axis, with yd
                ' turning concrete stress into steel stress.
                dblF = (dblRatio - 1) / dblRatio * dblSigma_a_1
                dblD = (dblRatio - dblA_c) / dblRatio * yd * dblSigma_a_1
                dblE = ((dblRatio - 1 + dblA_a) / dblRatio * yd * dblSigma_a_1)

                ' dblK1 is the moment about the neutral axis of a stress triangle of depth dblX:
                ' force dblX * dblSigma_a_1 * D / 2 at a lever of 2 * dblX / 3. dblK removes the
                ' part of that triangle lying beyond the far face.
                dblK1 = (1 / 3) * dblX * dblSigma_a_1 * (gDefine.m_pillar.dPillarSize * 0.1) * dblX

                dblK = -(1 / 3) * (dblX - gDefine.m_pillar.dPillarSize * 0.1) * dblF * (gDefine.m_pillar.dPillarSize * 0.1) * (dblX - gDefine.m_pillar.dPillarSize * 0.1)

                ' １段目
                dblK11 = dblD * dblC_t * (dblX - dblC_c)

                ' ２段目
                dblK22 = dblE * dblC * (dblX - gDefine.m_pillar.dPillarSize * 0.1 + dblB_c)

                ' The side bars are lumped as a stress that varies linearly between dblD and dblE.
                ' The factors built from nMidRebar + 2, the bar count on a side face, spread their
                ' moment over dblC_ehal.
                dblM_from_sigma_y_2 = (dblD + dblE) / 2 * (dblX - gDefine.m_pillar.dPillarSize * 0.1 + dblB_c) * dblMidArea + dblE / 2 * dblC_ehal * (nMidRebar + 2) / (3 * (nMidRebar + 2 - 1)) * dblMidArea + dblD / 2 * dblC_ehal * (2 * (nMidRebar + 2) - 3) / (3 * (nMidRebar + 2 - 1)) * dblMidArea

                ' [M_W]
                dblM_W = dblK1 + dblK + dblK11 + dblK22 + dblM_from_sigma_y_2 - dblNvalue * (dblX - 0.5 * (gDefine.m_pillar.dPillarSize * 0.1))
                ' Moments are summed about the neutral axis, and the term N * (dblX - D / 2) then
                ' refers them to the section centre. Stage4 reaches MomentEnd by leaving the
                ' Select.
                GoTo MomentEnd

Stage2:
                intCalcFlg = 2

                ' In Stage2 the neutral axis lies inside the section and the tension steel is
                ' below yield. dblRatio is the larger root of a quadratic, and a depth not above
                ' dblX2 means the steel has yielded, so the calculation moves to Stage3.
                dblC2 = dblNvalue / (dblSigma_a_1 * gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) - yd * (dblPt + dblMidRatio + dblPc)
                dblR = 2 * yd * (dblA_c * (dblPt + dblMidRatioHalf) + (1 - dblA_a) * (dblPc + dblMidRatioHalf))
                dblRatio = dblC2 + Math.Sqrt(dblC2 * dblC2 + dblR)

                dblX = dblRatio * (gDefine.m_pillar.dPillarSize * 0.1)

                If dblX <= dblX2 Then GoTo Stage3

                dblD = (dblRatio - dblA_c) / dblRatio * yd * dblSigma_a_1
                ' dblE comes out negative for a layer below the neutral axis, which is why dblK22
                ' negates it against the lever D - dblX - dblB_c.
                dblE = -(1 - dblRatio - dblA_a) / dblRatio * yd * dblSigma_a_1

                ' No cut-off term is needed here, because the concrete triangle ends inside the
                ' section.
                dblZ = (1 / 3) * dblX * dblSigma_a_1 * (gDefine.m_pillar.dPillarSize * 0.1) * dblX

                ' １段目
                dblK11 = dblD * dblC_t * (dblX - dblC_c)

                ' ２段目
                dblK22 = -dblE * dblC * (gDefine.m_pillar.dPillarSize * 0.1 - dblX - dblB_c)

                dblM_from_sigma_y_2 = (dblD + dblE) / 2 * (dblX - gDefine.m_pillar.dPillarSize * 0.1 + dblB_c) * dblMidArea + dblE / 2 * dblC_ehal * (nMidRebar + 2) / (3 * (nMidRebar + 2 - 1)) * dblMidArea + dblD / 2 * dblC_ehal * (2 * (nMidRebar + 2) - 3) / (3 * (nMidRebar + 2 - 1)) * dblMidArea

                ' [M_W]
                dblM_W = dblZ + dblK11 + dblK22 + dblM_from_sigma_y_2 - dblNvalue * (dblX - 0.5 * (gDefine.m_pillar.dPillarSize * 0.1))
                GoTo MomentEnd

Stage3:
                intCalcFlg = 3

                ' Stage3 fixes the tension layer at dblNSigma_y and solves for the edge concrete
                ' stress instead. The quadratic is scaled by yd / dblNSigma_y, and a negative
                ' depth passes the calculation to Stage4.
                dblC3 = -yd * dblNvalue / (dblNSigma_y * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)) - yd * (dblPt + dblMidRatio + dblPc)
                dblR = 2 * yd * (dblA_c * (dblPt + dblMidRatioHalf) + (1 - dblA_a) * (dblPc + dblMidRatioHalf + dblNvalue / (dblNSigma_y * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1))))
                dblRatio = dblC3 + Math.Sqrt(dblC3 * dblC3 + dblR)

                dblX = dblRatio * (gDefine.m_pillar.dPillarSize * 0.1)

                If dblX < 0 Then GoTo Stage4

                ' The edge concrete stress and the compression layer stress are found in
                ' proportion to the yielded tension layer, whose stress dblE is -dblNSigma_y.
                dblF = dblRatio / (1 - dblRatio - dblA_a) * dblNSigma_y / yd
                dblD = (dblRatio - dblA_c) / (1 - dblRatio - dblA_a) * dblNSigma_y
                dblE = -dblNSigma_y

                dblZ = (1 / 3) * dblX * dblF * (gDefine.m_pillar.dPillarSize * 0.1) * dblX

                ' １段目
                dblK11 = dblD * dblC_t * (dblX - dblC_c)

                ' ２段目
                dblK22 = dblNSigma_y * dblC * (gDefine.m_pillar.dPillarSize * 0.1 - dblX - dblB_c)

                dblM_from_sigma_y_2 = (dblD + dblE) / 2 * (dblX - gDefine.m_pillar.dPillarSize * 0.1 + dblB_c) * dblMidArea + dblE / 2 * dblC_ehal * (nMidRebar + 2) / (3 * (nMidRebar + 2 - 1)) * dblMidArea + dblD / 2 * dblC_ehal * (2 * (nMidRebar + 2) - 3) / (3 * (nMidRebar + 2 - 1)) * dblMidArea

                ' [M_W]
                dblM_W = dblZ + dblK11 + dblK22 + dblM_from_sigma_y_2 + dblNvalue * (0.5 * (gDefine.m_pillar.dPillarSize * 0.1) - dblX)
                GoTo MomentEnd

Stage4:
                intCalcFlg = 4
                ' In Stage4 no concrete is in compression and the neutral axis follows from a
                ' linear equation. A zero denominator sets dblD to 1.
                dblA = dblA_c * (dblPt + dblMidRatioHalf) + (1 - dblA_a) * (dblPc + dblMidRatioHalf) + (1 - dblA_a) * dblNvalue / (dblNSigma_y * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1))
                dblB = dblPt + dblMidRatio + dblPc + dblNvalue / (dblNSigma_y * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1))

                If dblB = 0 Then
                    dblD = 1
                Else

                    dblRatio = dblA / dblB

                    dblX = dblRatio * (gDefine.m_pillar.dPillarSize * 0.1)
                    dblD = (-dblRatio + dblA_c) / (-dblRatio + 1 - dblA_a) * -dblNSigma_y
                End If

                dblE = -dblNSigma_y

                ' Stage4 takes moments about the compression layer, at depth dblC_c, rather than
                ' about the neutral axis. The lever of N is therefore D / 2 - dblC_c.
                dblM_from_sigma_y_2 = (dblD + dblE) / 2 * (dblC_c - gDefine.m_pillar.dPillarSize * 0.1 + dblB_c) * dblMidArea + dblE / 2 * dblC_ehal * (nMidRebar + 2) / (3 * (nMidRebar + 2 - 1)) * dblMidArea + dblD / 2 * dblC_ehal * (2 * (nMidRebar + 2) - 3) / (3 * (nMidRebar + 2 - 1)) * dblMidArea
                dblM_W = dblNSigma_y * dblC * (gDefine.m_pillar.dPillarSize * 0.1 - dblC_c - dblB_c) + dblM_from_sigma_y_2 + dblNvalue * (0.5 * (gDefine.m_pillar.dPillarSize * 0.1) - dblC_c)

            Case 2

                Dim yN, bn, k2, k3, y0, yn0, swu, y, d1, d2, d3 As Double
                Dim sumN, sumM, f1, f2, f3, barPos As Double
                Dim dblN_top, dblM_top As Double
                Dim i0, m0 As Long
                Dim ay As Integer
                Dim flgConv As Boolean

                ' Every perimeter bar is counted once, as (NX + NY) * 2 - 4, so 4 by 4 bars gives
                ' 12 bars. N0 adds 0.85 k_o over the gross area to all bars yielding in
                ' compression, N3 and N4 have all bars yielding in tension, and CInt rounds k_o to
                ' a thousandth for N1.
                dblSsigma_y_2 = ((gDefine.m_pillar.nReinforcementNumberX + gDefine.m_pillar.nReinforcementNumberY) * 2 - 4) * boltSecendArea

                nUltimateBase = CInt(k_o * 1000)
                gDefine.m_pilN1(nACase) = 0.4 * (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) * (nUltimateBase * 0.001)
                gDefine.m_pilN2(nACase) = 0
                gDefine.m_pilN3(nACase) = -dblSsigma_y_2 * dblNSigma_y
                gDefine.m_pilN0(nACase) = gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1 * 0.85 * k_o + dblSsigma_y_2 * dblNSigma_y
                gDefine.m_pilN4(nACase) = gDefine.m_pilN3(nACase)

                ' y0 and yn0 bracket the neutral axis depth between 0 and D. The first pass tries
                ' y = D, and m0 allows 101 passes, each of which halves the bracket.
                y0 = 0
                yn0 = gDefine.m_pillar.dPillarSize * 0.1
                m0 = 100                            '計算精度を得るために十分大きな数とする

                yN = 0.003     '圧縮縁コンクリートひずみ

                ' bn times k3 (0.85 × 0.85) scales the rectangular stress block, and k2 = bn / 2
                ' places its resultant from the compression edge.
                bn = 0.85
                k2 = 0.5 * bn
                k3 = 0.85

                ' swu caps the bar strain so that strain times concreteFc never exceeds
                ' dblNSigma_y in magnitude. Bars whose strain, taken linearly from 0.003 at the
                ' edge, goes past this cap are held at yield.
                swu = dblNSigma_y / concreteFc

                ' Outside the range from N3 to N0, no neutral axis can balance N, so both outputs
                ' are zero with flag 0.
                If dblNvalue > gDefine.m_pilN0(nACase) Then
                    intCalcFlg = 0

                    dblMAvalue = 0
                    dblQAvalue = 0

                    calcPillarStressMomentQValue = True

                    Exit Function
                ElseIf dblNvalue < gDefine.m_pilN3(nACase) Then
                    intCalcFlg = 0

                    dblMAvalue = 0
                    dblQAvalue = 0

                    calcPillarStressMomentQValue = True

                    Exit Function
                Else
                    '収束条件は 耐力と作用軸力Nがある精度内に入ればとする
                    flgConv = False
                    y = yn0
                    For i0 = 0 To m0
                        'yが０の場合収束計算に異常が起こるため
                        If y = 0 Then y = 0.001

                        ' Forces are positive in compression, and moments are summed about the
                        ' compression edge. A bar below y gets a positive strain, so it is
                        ' subtracted from sumN.
                        sumN = bn * k3 * y * k_o * (gDefine.m_pillar.dPillarSize * 0.1)
                        sumM = -sumN * k2 * y

                        d1 = (dblC_c - y) / y * yN
                        If d1 < -swu Then
                            d1 = -swu
                        ElseIf d1 > swu Then
                            d1 = swu
                        End If
                        f1 = dblC_t * d1 * concreteFc
                        sumN = sumN - f1
                        sumM = sumM + f1 * dblC_c

                        '離れた位置の縦補強筋
                        If nMidRebar + 2 > 2 Then
                            For ay = 1 To CInt(nMidRebar)
                                barPos = dblC_c + ay * dblNSigma_y_Scale
                                d2 = (barPos - y) / y * yN
                                If d2 < -swu Then
                                    d2 = -swu
                                ElseIf d2 > swu Then
                                    d2 = swu
                                End If
                                f2 = dblSideArea * d2 * concreteFc
                                sumN = sumN - f2
                                sumM = sumM + f2 * barPos
                            Next
                        End If

                        d3 = (gDefine.m_pillar.dPillarSize * 0.1 - dblB_c - y) / y * yN
                        If d3 < -swu Then
                            d3 = -swu
                        ElseIf d3 > swu Then
                            d3 = swu
                        End If
                        f3 = dblC * d3 * concreteFc
                        sumN = sumN - f3
                        ' Adding sumN * D / 2 moves the edge-based moment to the section centre,
                        ' matching the closed-form stages.
                        sumM = sumM + f3 * (gDefine.m_pillar.dPillarSize * 0.1 - dblB_c) + sumN * 0.5 * (gDefine.m_pillar.dPillarSize * 0.1)

                        ' On the first pass y equals yn0 = D, so the full-depth force and moment
                        ' are kept for the fallback interpolation.
                        If y = yn0 Then
                            dblN_top = sumN
                            dblM_top = sumM
                        End If

                        ' The forces are compared after truncation to three decimals. For example,
                        ' 12.3456 against 12.3451 gives 12345 for both and stops the loop, while
                        ' 12.3449 gives 12344 and continues.
                        If Fix(sumN * 1000) = Fix(dblNvalue * 1000) Then
                            dblM_W = sumM
                            flgConv = True
                            Exit For
                        End If

                        ' Too much compression means the neutral axis is too deep, so the upper
                        ' bound drops to y; otherwise the lower bound rises.
                        If sumN > dblNvalue Then yn0 = y Else y0 = y
                        y = (y0 + yn0) / 2
                    Next

                    ' If the loop does not converge, a final depth under 1 gives zero outputs. A
                    ' depth within 1 of D interpolates linearly from (dblN_top, dblM_top) to zero
                    ' moment at N0, and any other depth keeps the last sumM.
                    If Not flgConv Then
                        '軸力ゼロのモーメントを用いて内分計算
                        If y - 1 < 0 Then
                            intCalcFlg = 0

                            dblMAvalue = 0
                            dblQAvalue = 0

                            calcPillarStressMomentQValue = True

                            Exit Function


                        ElseIf y + 1 > gDefine.m_pillar.dPillarSize * 0.1 Then
                            dblM_W = dblM_top / (dblN_top - gDefine.m_pilN0(nACase)) * (dblNvalue - gDefine.m_pilN0(nACase))
                        Else
                            dblM_W = sumM
                        End If

                    End If
                End If

        End Select

MomentEnd:
        ' dblM_W is scaled by 0.01 on every path that reaches this point.
        dblMAvalue = dblM_W * 0.01

        ' In fixed mode, when the demand moment exceeds the capacity and their ratio after
        ' gCommon.Trunc is above 1, the function returns True without computing the shear. For
        ' example, dblMvalue 10.0 against dblMAvalue 8.0 gives a ratio of 1.25.
        If dblMAvalue < dblMvalue AndAlso gCommon.Trunc(Math.Abs(gCommon.Trunc(dblMvalue, 2) / gCommon.Trunc(dblMAvalue, 2)), 2) > 1 AndAlso gDefine.m_pillar.nCalcMode = NCOMSLib.ERebarCalcModeEnum.fix Then
            calcPillarStressMomentQValue = True
            Exit Function
        End If




        ' ------------------- C_Pillar_Q
        Dim d_t As Double
        Dim dblU As Double
        Dim dblT As Double
        Dim dblSigma_sy_w_Q As Double
        Dim dblR_Q_dii As Double
        Dim verticalAreaHoop As Double
        Dim dbl_n_u As Double
        Dim dblQ0_Q_dii As Double
        Dim QFix As Double
        Dim dblQ_Q_dii As Double
        Dim dblM0_Q_dii As Double
        Dim dblSigma_c As Double
        Dim hoopPitch As Double
        Dim dblQLimit As Double
        Dim dblR_Q_w As Double
        Dim dblR_Q_u As Double
        Dim dblF_c_Q_dii As Double
        Dim dblQ_dii3_Math_sqrt As Double
        Dim dblQ_Q_dii_mul_D As Double
        Dim dblBoltAndAxisForce_w As Double


        'フープ縦の有効面積
        If nXY = 0 Then
            ' The hoop area is the leg count for the chosen direction times one hoop bar's area.
            verticalAreaHoop = gDefine.m_pillar.nHoopNumberX * fixBoltArea
        Else
            verticalAreaHoop = gDefine.m_pillar.nHoopNumberY * fixBoltArea
        End If


        ' d_t is the width D times 7/8 of the effective depth D - dblB_t; for dPillarSize 400 and
        ' dblB_t 60 it is 40 × 29.75 = 1190.
        d_t = gDefine.m_pillar.dPillarSize * 0.1 * (7 / 8 * ((gDefine.m_pillar.dPillarSize) - dblB_t) * 0.1)
        dblSigma_c = gDefine.m_Env.dFcValue * 100 / gDefine.m_Env.dSIValue
        ' dblU is the smaller of dblSigma_c / 30 and dblSigma_c / 100 + 5, multiplied by 1.5 for
        ' cases 1 and 2, so dblSigma_c 240 gives 7.4 in case 0. The hoop strength is long-term for
        ' case 0, short-term for case 1, and short-term times 1.1 for case 2.
        Select Case nACase
            Case 0  '長期
                dblU = dblSigma_c / 30

                If ((dblSigma_c / 100) + 5) < dblU Then

                    dblU = (dblSigma_c / 100) + 5

                End If
                dblU = dblU * 0.001 * gDefine.m_Env.dSIValue
                dblSigma_sy_w_Q = dblAllowanceHoop(0, 1) * 0.001

            Case 1  '短期
                dblU = dblSigma_c / 30 * 1.5

                If ((dblSigma_c / 100) + 5) * 1.5 < dblU Then

                    dblU = ((dblSigma_c / 100) + 5) * 1.5

                End If

                dblU = dblU * 0.001 * gDefine.m_Env.dSIValue
                dblSigma_sy_w_Q = dblAllowanceHoop(1, 1) * 0.001

            Case 2  '終局
                dblU = dblSigma_c / 30 * 1.5

                If ((dblSigma_c / 100) + 5) * 1.5 < dblU Then

                    dblU = ((dblSigma_c / 100) + 5) * 1.5

                End If

                dblU = dblU * 0.001 * gDefine.m_Env.dSIValue
                dblSigma_sy_w_Q = dblAllowanceHoop(1, 1) * 1.1 * 0.001

        End Select


        If nACase > 0 Then
            'ひびわれ検討
            dblT = d_t * dblU
            ''' H30.1

            hoopPitch = CDbl(gDefine.m_pillar.strHoopPitch) / 1000
            '柱頭時：Pillar_ele.pNCModel.dValue / 8、 柱脚時：Pillar_ele.pNCModel.dValue / 4
            dblQLimit = CDbl(((gDefine.m_pilN0(nACase) * gCommon.Valdbl(gDefine.m_pNCModel.strDValue) / 8) + (gDefine.m_ncT(nACase) * gCommon.Valdbl(gDefine.m_pNCModel.strd1Value))) / 100) / hoopPitch

            If dblT > dblQLimit Then

                dblR_Q_dii = 0.002

            Else

                dbl_n_u = dblQLimit - dblT

                dblR_Q_dii = 2 * dbl_n_u / (d_t * dblSigma_sy_w_Q) + 0.002

            End If
            If dblR_Q_dii > 0.012 Then

                dblR_Q_dii = 0.012

            End If

        End If

        'Q0計算
        dblR_Q_w = 1
        ' The hoop ratio is the hoop area over width times pitch, and strHoopPitch is converted
        ' implicitly because Option Strict is Off. For example, 1.42 / (40 × 10) = 0.00355. A
        ' ratio below 0.002 returns False after dblMAvalue has already been set, and a ratio above
        ' 0.012 is capped.
        dblQ0_Q_dii = verticalAreaHoop / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.strHoopPitch * 0.1)

        If dblQ0_Q_dii < 0.002 Then
            gDefine.g_resultRCcolumnFixLength = gDefine.convertReturnCode.Horizontal_rebar_ratio_False
            Return False
        End If

        If dblQ0_Q_dii * dblR_Q_w > 0.012 Then
            dblQ0_Q_dii = 0.012 / dblR_Q_w
        End If

        Select Case nACase
            Case 0
                If dblQvalue <> 0 Then


                    ' QFix is 4 / (100 M / (Q d) + 1), with d = D - dblB_t, clamped to the range 1
                    ' to 1.5, and zero Q takes the upper bound. A ratio of 2 gives 4 / 3 ≈ 1.33.
                    QFix = 4 / (100 * dblMvalue / (dblQvalue * (gDefine.m_pillar.dPillarSize - dblB_t) * 0.1) + 1)
                Else
                    QFix = 1.5
                End If


                If QFix > 1.5 Then QFix = 1.5
                If QFix < 1 Then QFix = 1

                ' Case 0 uses the concrete term alone. Case 1 adds half the hoop strength times
                ' the part of the hoop ratio above 0.002.
                dblQAvalue = d_t * dblU * QFix
            Case 1
                If (dblQvalue <> 0) Then
                    QFix = 4 / (100 * dblMvalue / (dblQvalue * (gDefine.m_pillar.dPillarSize - dblB_t) * 0.1) + 1)
                Else
                    QFix = 1.5
                End If


                If QFix > 1.5 Then
                    QFix = 1.5
                End If

                If QFix < 1 Then
                    QFix = 1
                End If

                dblQAvalue = d_t * (2 / 3 * dblU * QFix + 0.5 * dblSigma_sy_w_Q * (dblR_Q_w * dblQ0_Q_dii - 0.002))

            Case 2
                ' 主筋断面比
                If nXY = 0 Then
                    ' The tension-face steel ratio, in percent, is raised to the power 0.23; for
                    ' 0.5 % this gives about 0.853.
                    dblQ_Q_dii = ((gDefine.m_pillar.nReinforcementNumberX * boltSecendArea) / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) * 100) ^ 0.23
                Else
                    dblQ_Q_dii = ((gDefine.m_pillar.nReinforcementNumberY * boltSecendArea) /
                            (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1) * 100) ^ 0.23
                End If


                dblR_Q_u = (dblAllowanceHoop(1, 1) / gDefine.m_Env.dSIValue) * 1.1


                If dblQUvalue <> 0 Then
                    ' The shear span ratio from the ultimate M and Q is clamped to the range 1 to
                    ' 3 and defaults to 3 when Q is zero. dSIValue multiplies both M and Q, so it
                    ' cancels out.
                    dblM0_Q_dii = (dblMUvalue * gDefine.m_Env.dSIValue) * 100 / (dblQUvalue * gDefine.m_Env.dSIValue * (gDefine.m_pillar.dPillarSize - dblB_t) * 0.1)
                Else
                    dblM0_Q_dii = 3
                End If


                If dblM0_Q_dii < 1 Then
                    dblM0_Q_dii = 1
                End If

                If dblM0_Q_dii > 3 Then
                    dblM0_Q_dii = 3
                End If

                ' The hoop term 2.7 √(pw × σwy) uses the short-term hoop shear allowance times
                ' 1.1, with dSIValue divided back out.
                dblF_c_Q_dii = gDefine.m_Env.dFcValue * 100 / gDefine.m_Env.dSIValue + 180

                dblM0_Q_dii = dblM0_Q_dii + 0.12
                dblQ_dii3_Math_sqrt = 2.7 * (Math.Sqrt(dblR_Q_w * dblQ0_Q_dii * dblR_Q_u))

                dblQ_Q_dii_mul_D = (0.068 * dblQ_Q_dii * dblF_c_Q_dii / dblM0_Q_dii + dblQ_dii3_Math_sqrt) * d_t

                ' 軸応力度N
                dblBoltAndAxisForce_w = dblNvalue * 1000 / gDefine.m_Env.dSIValue / (gDefine.m_pillar.dPillarSize * 0.1 * gDefine.m_pillar.dPillarSize * 0.1)

                ' The axial term adds 0.1 times the axial stress times d_t, so a negative N lowers
                ' the capacity. The total is then rescaled by dSIValue × 0.001.
                dblQAvalue = dblQ_Q_dii_mul_D + 0.1 * dblBoltAndAxisForce_w * d_t
                dblQAvalue = dblQAvalue * gDefine.m_Env.dSIValue * 0.001

        End Select

    End Function

End Module
