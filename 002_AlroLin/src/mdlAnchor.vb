' Compares the force that a pillar's main bars can develop through bond and hooks with a demand
' built from the base model's bolt values and bolt count, for stress mode 2 or 3. It also fills a
' per-bar result table for display. calcEachCase_PillarAnchor runs the steps in order.
' getAnchorInitValue loads bar names, cover and strengths from the shared pillar and base-model
' objects into this module's private fields. calcGlobalValue then derives pitch, margins,
' allowable bond stress, hook effects and fixing lengths. showCalcAnchorValue fills the result
' array and sets the stress shortage, which calcAnchorShortageR1 or R2 checks against stirrups and
' hooks; each step reads fields written by the earlier ones.
Option Explicit On
Imports AlroLin.mdlDB


Module mdlAnchor
    ''' <summary>
    ''' Bond loss (Gen) and added hook force (Add) per hook ("One") and times the hook count
    ''' ("All"). calcGlobalValue writes them; the per-hook net effect AddOne - GenOne is reused by
    ''' showCalcAnchorValue and the shortage routines.
    ''' </summary>
    Private g_dFutyakuGenOne, g_dFutyakuGenAll, g_dFutyakuAddOne, g_dFutyakuAddAll As Double
    ''' <summary>
    ''' Derived per call of calcGlobalValue: g_dlb is the hook length term, g_dFSD the material
    ''' strength parsed from the material name, g_dAT and g_dPSI the main bar's section and
    ''' circumference, and g_dReinPitch the main-bar spacing. They persist between calls, so a
    ''' stress mode that skips an assignment keeps the previous value.
    ''' </summary>
    Private g_dlb, g_dFSD, g_dAT, g_dPSI, g_dValueF_cm, g_dFcValue, g_dReinPitch, g_dHookEffect As Double
    Private g_dHookDiameter As Double = 0.0#
    Private g_dHookAround As Double = 0.0#

    ''' <summary>
    ''' Distances from the bar layout to the base geometry, written by calcDistanceFormCenter; they
    ''' stay zero for base numbers other than 4, 8 and 12. g_dHoopPitch comes from
    ''' getAnchorInitValue and g_dMainMargin from calcGlobalValue.
    ''' </summary>
    Private g_dHoopPitch, g_dMainMargin, g_dDistMainToOut, g_dDistHoopToOut, g_dDistCLtoIn As Double
    Private g_strMainMaterial As String
    Private g_dWidthFixedBase12, g_dPermitAdhesibleStress As Double
    Private g_strBaseMain, g_strBaseStir As String

    ''' <summary>
    ''' Fixing length from the bolt tables, then reduced by grout depth and by cover;
    ''' calcGlobalValue sets these three in that order.
    ''' </summary>
    Private g_dFixedLength As Double = 0.0#
    Private g_dLenToptoFixed As Double = 0.0#
    Private g_dLenHooptoFixed As Double = 0.0#

    ''' <summary>
    ''' Demand minus summed row-4 capacities, clamped at zero by showCalcAnchorValue and read by
    ''' calcAnchorShortageR1/R2, so showCalcAnchorValue must run first.
    ''' </summary>
    Private g_dStressShortage As Double

    ''' <summary>
    ''' Stirrup capacity per position and the part of the shortage it leaves uncovered ("Less", zero
    ''' when covered).
    ''' </summary>
    Private g_dStirMidPower, g_dStirMidLess As Double
    Private g_dStirSidePower, g_dStirSideLess As Double
    Private g_dStirCornerPower, g_dStirCornerLess As Double
    Private g_dReinMidLen, g_dReinMidNum As Double
    Private g_strReinMidNeed As String
    Private g_dReinSideLen, g_dReinSideNum, g_dReinSideNeed As Double
    Private g_dReinCornerLen, g_dReinCornerNum, g_dReinCornerNeed As Double

    ''' <summary>
    ''' "OK"/"NG" results and required hook counts per position, filled by the shortage routines.
    ''' </summary>
    Private g_strHookMidJudg, g_strHookSideJudg, g_strHookCornerJudg As String

    Private g_dHookMidNum, g_dHookSideNum, g_dHookCornerNum As Double
    Private g_dHookIsolateEffect, g_dHookIsolateNum As Double

    ''' <summary>
    ''' Load factor: 1 in mode 2 and 1.1 in mode 3, applied to every tension capacity.
    ''' </summary>
    Private g_dFinalCoe As Double
    Private g_strReinHoop As String
    Private g_dCoverConcrete As Double
    ''' <summary>
    ''' Bolt values g_dValueF_cm times the bolt's As or Ab table entry; they form the demand in
    ''' showCalcAnchorValue (TY for nCalc 1 and 2, TU for 3 and 4).
    ''' </summary>
    Private g_dTY As Double = 0.0#
    Private g_dTU As Double = 0.0#

    ''' <summary>
    ''' Replaces the caller's variable with a new fzGraph, hands it m_fc, initializes it and binds
    ''' its document to the picture box; the ByRef parameter is what lets the caller see the new
    ''' object.
    ''' </summary>
    Private Sub initGraph(ByRef objGin As fzGraph, ByRef objPic As PictureBox)
        objGin = New fzGraph()
        objGin.setgFunc(m_fc)
        objGin.initGinApp()
        objGin.InitDocument(objPic)
    End Sub

    ''' <summary>
    ''' Fills the combo with bar names in the same "D"+number form that the lookup tables such as
    ''' m_htReinSize are keyed by, and that getAnchorInitValue builds.
    ''' </summary>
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

    ''' <summary>
    ''' Material names whose text from the third character on is numeric, which calcGlobalValue
    ''' parses, e.g. "SD345" gives 34.5.
    ''' </summary>
    Private Sub initReinMaterial(ByRef objCombo As ComboBox)
        objCombo.Items.Clear()
        objCombo.Items.Add("SD295")
        objCombo.Items.Add("SD345")
        objCombo.Items.Add("SD390")
    End Sub

    ''' <summary>
    ''' Reads a single column, named by strFields and wrapped in brackets, from the base-master row
    ''' with the given ManagementID; the scalar passes through chkNull before being returned as
    ''' text.
    ''' </summary>
    Private Function getNCBaseData(dManagementID As Integer, strFields As String) As String
        Dim str As String = chkNull(execSQLScalar("SELECT [" & strFields & "] FROM T_NCBaseMasterListP where [ManagementID] = " & dManagementID.ToString))
        Return str
    End Function

    ''' <summary>
    ''' Looks up the management ID for a base model name. Single quotes are doubled so that a name
    ''' containing an apostrophe still matches as a literal, and the chkNull result is converted to
    ''' Integer.
    ''' </summary>
    Public Function getNCBaseManagementID(NCBaseModel As String) As Integer
        Dim str As Integer = chkNull(execSQLScalar("SELECT managementID FROM T_NCBaseMasterListP where [NCBaseModel] = '" & Replace(NCBaseModel, "'", "''") & "'"))
        Return str
    End Function

    ''' <summary>
    ''' Sets g_dDistCLtoIn, g_dDistMainToOut, g_dWidthFixedBase12 and g_dDistHoopToOut from the
    ''' pillar size, cover, bar sizes, the margin and the base model's hole tables. It needs
    ''' g_dCoverConcrete, g_strReinHoop and m_strReinMain already set by getAnchorInitValue.
    ''' </summary>
    Private Sub calcDistanceFormCenter(dMargin As Double)

        Dim M4, M12, D4, D12, H4, dLen, dLen2 As Double

        ' Two queries resolve the model's ID and its fixedBaseType; the type is appended to the
        ' bolt size to form the keys of the two-hole tables.
        Dim n As Integer = getNCBaseManagementID(m_pillar.strNCBaseModel)
        Dim strType As String = getNCBaseData(n, "fixedBaseType")
        M4 = m_htHoleOneW1(m_pNCModel.strNCBoltSize)
        M12 = m_htHoleTwoB1(m_pNCModel.strNCBoltSize & strType)
        D4 = m_htHoleTwoB2(m_pNCModel.strNCBoltSize & strType)
        ' d1 and d2 come back as text, are parsed with Val and multiplied by 10, so an empty field
        ' gives 0.
        D12 = Val(getNCBaseData(n, "d1")) * 10
        H4 = Val(getNCBaseData(n, "d2")) * 10

        ' Clear width inside cover, hoops and margins, less one main bar, D12 and one M4, halved:
        ' the distance used for the 4-bolt layout.
        dLen = m_pillar.dPillarSize - g_dCoverConcrete * 2 - m_htReinSize(g_strReinHoop) * 2 - dMargin * 2
        dLen = dLen - m_htReinSize(m_strReinMain) - D12 - M4
        dLen = dLen / 2

        ' Same width but with two M12 widths removed, halved: the distance used for 8- and 12-bolt
        ' layouts.
        dLen2 = m_pillar.dPillarSize - g_dCoverConcrete * 2 - m_htReinSize(g_strReinHoop) * 2 - dMargin * 2
        dLen2 = dLen2 - m_htReinSize(m_strReinMain) - D12 - M12 * 2
        dLen2 = dLen2 / 2

        ' Reset first so that a base number not in the Select leaves all four values at zero
        ' rather than at the previous pillar's.
        g_dDistCLtoIn = 0
        g_dDistMainToOut = 0
        g_dWidthFixedBase12 = 0
        g_dDistHoopToOut = 0
        Select Case m_pNCModel.nBaseNumber
            Case 4 '4本型
                g_dDistCLtoIn = (D12 - M4) / 2
                g_dDistMainToOut = dLen
            Case 8 '8本型
                g_dDistCLtoIn = H4 / 2 - D4
                g_dDistMainToOut = dLen2
            Case 12 '12本型
                g_dDistCLtoIn = H4 / 2 - D4
                g_dDistMainToOut = dLen2
                g_dWidthFixedBase12 = M4
                ' Only the 12-bolt layout uses a hoop-side distance: main-bar distance plus half a
                ' main bar.
                g_dDistHoopToOut = g_dDistMainToOut + m_htReinSize(m_strReinMain) / 2
        End Select
    End Sub
    ''' <summary>
    ''' Bond strength for one case of mode 2, returned before calcGlobalValue divides it by 10. It
    ''' takes the smallest of the clear pitch, three times the cover to the bar centre and five
    ''' times the bar number, adds a hoop term capped at 2.5 times the bar number, and caps the
    ''' resulting factor at 2.5. That factor is multiplied by 1.5·(Fc/60 + 0.6); for Fc 24 the
    ''' second factor is 1.5·1.0 = 1.5.
    ''' </summary>
    Private Function shortTension() As Double
        Dim dResult As Double
        Dim MainRadius As Double = m_htReinSize(m_strReinMain)

        ' MainRadius / 2 * 2 equals MainRadius, so nt is the pitch minus one bar size; nu is the
        ' number after the leading letter, "D25" giving 25.
        Dim nt As Double = g_dReinPitch - MainRadius / 2 * 2
        Dim nCover As Object = g_dCoverConcrete + m_htReinSize(g_strReinHoop) + g_dMainMargin / 2
        Dim nu As Double = Val(m_strReinMain.Substring(1))
        Dim dPSI As Double = m_htReinSize(g_strReinHoop)
        Dim n3 As Double = m_htReinCrossSec(g_strReinHoop) * 2 * 100
        ' Sorting ascending and taking element 0 gives the minimum of the three limits.
        Dim nArray1 As Double() = {nt, nCover * 3, nu * 5}
        Array.Sort(nArray1)
        Dim n48 As Double = nArray1(0)
        ' Hoop term: n3 is twice the hoop section times 100, divided by hoop pitch times main-bar
        ' count; the IIf then caps it at 2.5·nu.
        Dim n52 As Double = 80 * n3 / (g_dHoopPitch * m_dReinMainNum)
        n52 = IIf(nu * 2.5 < n52, nu * 2.5, n52)
        ' Factor capped at 2.5 by the IIf; for example n48 + n52 = 100 with nu 25 gives 0.3·4 +
        ' 0.4 = 1.6.
        Dim n43 As Double = 0.3 * (n48 + n52) / nu + 0.4
        n43 = IIf(n43 < 2.5, n43, 2.5)
        Dim n41 As Double = g_dFcValue / 60 + 0.6
        n41 = n41 * 1.5

        dResult = n43 * n41
        Return dResult
    End Function
    ''' <summary>
    ''' Bond strength for the other column case in mode 2, built from the same pitch, cover, hoop
    ''' and Fc terms and caps as described for shortTension; calcGlobalValue divides the result by
    ''' 10.
    ''' </summary>
    Private Function shortCompress() As Double
        Dim dResult As Double
        Dim MainRadius As Double = m_htReinSize(m_strReinMain)

        Dim nt As Double = g_dReinPitch - MainRadius / 2 * 2
        Dim nCover As Object = g_dCoverConcrete + m_htReinSize(g_strReinHoop) + g_dMainMargin / 2
        Dim nu As Double = Val(m_strReinMain.Substring(1))
        Dim dPSI As Double = m_htReinSize(g_strReinHoop)
        Dim n3 As Double = m_htReinCrossSec(g_strReinHoop) * 2 * 100
        Dim nArray2 As Double() = {nt, nCover * 3, nu * 5}
        Array.Sort(nArray2)
        Dim n48 As Double = nArray2(0)
        Dim n52 As Double = 80 * n3 / (g_dHoopPitch * m_dReinMainNum)
        n52 = IIf(nu * 2.5 < n52, nu * 2.5, n52)
        Dim n43 As Double = 0.3 * (n48 + n52) / nu + 0.4
        n43 = IIf(n43 < 2.5, n43, 2.5)
        Dim n41 As Double = g_dFcValue / 60 + 0.6
        n41 = n41 * 1.5
        dResult = n43 * n41
        Return dResult
    End Function

    ''' <summary>
    ''' Bond strength for one case of mode 3: (0.086·n5 + 0.11)·√Fc plus a hoop term. The value is
    ''' returned before calcGlobalValue divides it by 10.
    ''' </summary>
    Private Function finalTension() As Double
        Dim dResult As Double

        Dim MainRadius As Double = m_htReinSize(m_strReinMain)

        Dim n4 As Double = g_dReinPitch
        Dim nL6 As Double = MainRadius / 2
        Dim a52 As Object = g_dCoverConcrete + m_htReinSize(g_strReinHoop) + g_dMainMargin / 2
        Dim m7 As Double = Val(m_strReinMain.Substring(1))
        Dim m4 As Double = m_htReinSize(g_strReinHoop)
        Dim m9 As Double = m_htReinCrossSec(g_strReinHoop) * 2 * 100

        Dim nb34a As Double = Math.Sqrt(g_dFcValue)
        ' nt1 is the clear width per bar relative to bar number: pillar size minus n·nu, over
        ' n·nu.
        Dim nt1 As Double = (m_pillar.dPillarSize - m_dReinMainNum * m7) / (m_dReinMainNum * m7)
        ' nt3 is the edge distance left when n bars at the pitch are centred; nt6 is the diagonal
        ' across two such edges less one bar number, again relative to nu.
        Dim nt3 As Double = (m_pillar.dPillarSize - (m_dReinMainNum - 1) * g_dReinPitch) / 2
        Dim nt6 As Double = ((nt3 + nt3) * Math.Sqrt(2)) - m7
        nt6 = (nt6 / m7)
        ' n5 takes the smaller ratio, which also decides the hoop term: nb36 when the diagonal
        ' ratio exceeds nt1, nm2 otherwise.
        Dim n5 As Double = IIf(nt1 < nt6, nt1, nt6)
        Dim na56 As Double = 2
        Dim n10 As Double = m_htReinCrossSec(g_strReinHoop) * 100
        ' Hoop ratio with two legs (na56) of single hoop section times 100, over pillar size times
        ' hoop pitch.
        Dim na37 As Double = na56 * n10 / (m_pillar.dPillarSize * g_dHoopPitch)
        Dim nb36 As Double = (56 + 47 * (na56 / m_dReinMainNum)) * (nt1 + 1) * na37
        Dim nm2 As Double = 146 * n10 / (m7 * g_dHoopPitch)
        Dim nm3 As Double = IIf(nt6 > nt1, nb36, nm2)
        ' Example: Fc 24 gives √Fc ≈ 4.90, so n5 = 1 contributes (0.086 + 0.11)·4.90 ≈ 0.96 before
        ' adding nm3.
        dResult = (0.086 * n5 + 0.11) * nb34a + nm3
        Return dResult
    End Function

    ''' <summary>
    ''' Bond strength for the other column case in mode 3, using the same ratio, hoop and √Fc terms
    ''' as finalTension; calcGlobalValue divides the result by 10.
    ''' </summary>
    Private Function finalCompress() As Double
        Dim finalTension As Double

        Dim MainRadius As Double = m_htReinSize(m_strReinMain)

        Dim n4 As Double = g_dReinPitch
        Dim nL6 As Double = MainRadius / 2
        Dim a52 As Object = g_dCoverConcrete + m_htReinSize(g_strReinHoop) + g_dMainMargin / 2
        Dim m7 As Double = Val(m_strReinMain.Substring(1))
        Dim m4 As Double = m_htReinSize(g_strReinHoop)
        Dim m9 As Double = m_htReinCrossSec(g_strReinHoop) * 2 * 100

        Dim nb34a As Double = Math.Sqrt(g_dFcValue)
        Dim nt1 As Double = (m_pillar.dPillarSize - m_dReinMainNum * m7) / (m_dReinMainNum * m7)
        Dim nt3 As Double = (m_pillar.dPillarSize - (m_dReinMainNum - 1) * g_dReinPitch) / 2
        Dim nt6 As Double = ((nt3 + nt3) * Math.Sqrt(2)) - m7
        nt6 = (nt6 / m7)
        Dim n5 As Double = IIf(nt1 < nt6, nt1, nt6)

        Dim na56 As Double = 2
        Dim n10 As Double = m_htReinCrossSec(g_strReinHoop) * 100

        Dim na37 As Double = na56 * n10 / (m_pillar.dPillarSize * g_dHoopPitch)
        Dim nb36 As Double = (56 + 47 * (na56 / m_dReinMainNum)) * (nt1 + 1) * na37
        Dim nm2 As Double = 146 * n10 / (m7 * g_dHoopPitch)
        Dim nm3 As Double = IIf(nt6 > nt1, nb36, nm2)
        finalTension = (0.086 * n5 + 0.11) * nb34a + nm3
        Return finalTension
    End Function

    ''' <summary>
    ''' Derives every module value that depends on the bars, stress mode and base model;
    ''' getAnchorInitValue must have run first. Mode 2 uses the short-term bond strengths with
    ''' factor 1 and mode 3 the ultimate ones with factor 1.1. Any other mode leaves the previous
    ''' bond stress and factor in place, and nColumnCorT picks the tension (2) or compression (1)
    ''' routine.
    ''' </summary>
    Public Sub calcGlobalValue(nStressMode As Integer)
        Dim nBoltD As Integer
        Dim dCover As Double

        ' Grout depth is 55 for bolt size 72 and 50 for any other size.
        m_dDepthGrout = IIf(Val(m_pNCModel.strNCBoltSize) = 72, 55, 50)
        nBoltD = Val(g_strReinHoop.Substring(1))
        ' Margin from the hoop number: 3 times it up to 16, 4 times above, less the main bar size,
        ' halved, times (1 − 1/√2) ≈ 0.293. Hoop D13 gives (39 − main size)/2·0.293.
        dCover = ((IIf(nBoltD <= 16, 3, 4) * nBoltD - m_htReinSize(m_strReinMain)) / 2) * (1 - 1 / Math.Sqrt(2))

        g_dMainMargin = dCover

        ' Pitch spreads the clear width over m_dReinMainNum − 1 gaps, so it needs at least two
        ' main bars; getAnchorInitValue only shows a message when fewer are set.
        g_dReinPitch = (m_pillar.dPillarSize - g_dCoverConcrete * 2 - m_htReinSize(g_strReinHoop) * 2 - m_htReinSize(m_strReinMain) - dCover * 2) / (m_dReinMainNum - 1)

        '①算定する箇所（全５箇所）
        '②判断する応力度
        '- TY
        '付着長さ -> 算定_PILLAR_ANCHOR_R[1 - 2].xls
        calcDistanceFormCenter(dCover)

        ' The allowable bond stress is also stored on m_pAnchorCalc in the field for this mode, so
        ' the other mode's stored value is left untouched.
        If nStressMode = 2 Then
            g_dFinalCoe = 1
            If m_pillar.nColumnCorT = 2 Then
                g_dPermitAdhesibleStress = shortTension() / 10
            End If

            If m_pillar.nColumnCorT = 1 Then
                g_dPermitAdhesibleStress = shortCompress() / 10
            End If
            m_pAnchorCalc.dPermitAdhesibleStressShort = g_dPermitAdhesibleStress
        End If
        If nStressMode = 3 Then
            g_dFinalCoe = 1.1
            If m_pillar.nColumnCorT = 2 Then
                g_dPermitAdhesibleStress = finalTension() / 10
            End If

            If m_pillar.nColumnCorT = 1 Then
                g_dPermitAdhesibleStress = finalCompress() / 10
            End If
            m_pAnchorCalc.dPermitAdhesibleStressFinal = g_dPermitAdhesibleStress
        End If
        '短期に対する付着の応力度
        '- A225
        '主筋の径および種類 - notation of main bar
        g_dTY = g_dValueF_cm * m_htBoltAs(m_pNCModel.strNCBoltSize)
        g_dTU = g_dValueF_cm * m_htBoltAb(m_pNCModel.strNCBoltSize)

        ' A material string shorter than three characters is shown and falls back to the pillar's
        ' own material.
        If g_strMainMaterial.Length < 3 Then
            MsgBox(g_strMainMaterial)
            g_strMainMaterial = m_pillar.strReinforcementMaterial
        End If
        g_dFSD = Val(Mid(g_strMainMaterial, 3)) / 10
        g_dAT = m_htReinCrossSec(m_strReinMain)
        g_dPSI = m_htCircumference(m_strReinMain)

        ' Bolt table multiple times the numeric bolt size; 4-bolt bases use one table, 8 and 12
        ' the other, and any other base number leaves the length at zero.
        g_dFixedLength = 0
        Select Case m_pNCModel.nBaseNumber
            Case 4
                g_dFixedLength = m_htBoltFiedLength4(m_pNCModel.strNCBoltSize) * Val(m_pNCModel.strNCBoltSize)
            Case 8, 12
                g_dFixedLength = m_htBoltFiedLength8(m_pNCModel.strNCBoltSize) * Val(m_pNCModel.strNCBoltSize)
        End Select
        ' Top-to-fixing length subtracts grout depth, then hoop-to-fixing also subtracts cover;
        ' showCalcAnchorValue uses the second one.
        g_dLenToptoFixed = g_dFixedLength - m_dDepthGrout
        g_dLenHooptoFixed = g_dLenToptoFixed - g_dCoverConcrete

        ' Hooks beyond the first, four per count: nHookNum 3 gives (3 − 1)·4 = 8, while 0 and 1
        ' both give 0.
        Dim nHookCount As Integer = IIf(m_pillar.nHookNum = 0, 0, m_pillar.nHookNum - 1) * 4
        Dim nu As Double

        nu = Val(m_strReinMain.Substring(1))
        g_dHookDiameter = m_htReinSize(m_strReinMain) / 10
        g_dHookAround = m_htCircumference(m_strReinMain)
        ' Hook length term switches at bar number 29: D25 gives 2·25/10 = 5.0 plus
        ' g_dHookDiameter, D29 gives 2.5·29/10 = 7.25 plus it.
        If nu < 29 Then
            g_dlb = 2 * nu / 10 + g_dHookDiameter
        Else
            g_dlb = 2.5 * nu / 10 + g_dHookDiameter
        End If
        ' Per hook, bond lost over g_dlb is subtracted and a third of the bar's tension capacity
        ' is added; the "All" values scale both by nHookCount.
        g_dFutyakuGenOne = g_dlb * g_dHookAround * g_dPermitAdhesibleStress
        g_dFutyakuGenAll = g_dFutyakuGenOne * nHookCount
        g_dFutyakuAddOne = 1 / 3 * g_dFSD * g_dAT * g_dFinalCoe
        g_dFutyakuAddAll = g_dFutyakuAddOne * nHookCount
    End Sub

    ''' <summary>
    ''' Appends one row whose first cell holds the label, with cells created to match the grid's
    ''' current columns.
    ''' </summary>
    Private Sub addTitleItem(ByRef objDGV As DataGridView, strItem As String)
        Dim objNewRow As New DataGridViewRow
        objNewRow.CreateCells(objDGV)

        objNewRow.Cells(0).Value = strItem
        objDGV.Rows.Add(objNewRow)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid as one label column plus one column per bar position "#1".."#n", and five
    ''' label rows. The rows match rows 0–4 that showCalcAnchorValue writes: count, length, bond
    ''' plus hook, tension and their minimum.
    ''' </summary>
    Public Sub setDgvCalcReinStressTitle(ByRef objDGV As DataGridView, nmaxClm As Integer)
        Dim i As Integer
        Dim strColName As String = ""
        objDGV.Rows.Clear()
        objDGV.Columns.Clear()
        objDGV.Columns.Add("No", "立上筋本数：" & nmaxClm.ToString & "本/辺")
        objDGV.Columns(0).Width = 120
        For i = 1 To nmaxClm
            strColName = "#" & i.ToString
            objDGV.Columns.Add(strColName, strColName)
            objDGV.Columns(i).Width = 55
            objDGV.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        addTitleItem(objDGV, "該当本数")
        addTitleItem(objDGV, "付着長さ")
        addTitleItem(objDGV, "付着力+フック効果")
        addTitleItem(objDGV, "引張力")
        addTitleItem(objDGV, "min(付着,引張)")

        objDGV.RowHeadersVisible = False
        objDGV.AllowUserToAddRows = False
        ' Sorting is disabled so the rows keep the fixed order the copy loop in
        ' calcEachCase_PillarAnchor relies on.
        For Each objItem As DataGridViewColumn In objDGV.Columns
            objItem.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' 1.5 times the base main bar size plus the base stirrup size plus 50; calcAnchorShortageR2
    ''' subtracts it from the available length.
    ''' </summary>
    Private Function getValueD(strBaseMain As String, strBaseStir As String) As Double
        Dim value As Double = m_htReinSize(strBaseMain) * 1.5 + m_htReinSize(strBaseStir) + 50
        Return value
    End Function

    ''' <summary>
    ''' Shortage check for nCalcMode 0. The stirrup strength and effective stirrup count are fixed
    ''' at zero, so all three stirrup powers are zero. Any positive g_dStressShortage therefore
    ''' gives "NG" with the whole shortage left to extra bars and hooks. It reads g_dStressShortage,
    ''' so showCalcAnchorValue must have run.
    ''' </summary>
    Public Sub calcAnchorShortageR1(nStressMode As Integer, ByRef nStirEffectNum As Integer)
        Dim dStirrupStrength, dReinLenSum, dReinForceSum, dPower As Double

        '5.1.2　脚部の検討
        '(5-5)　補強筋がない場合

        '(1)　抜け出し対策としての補強について


        m_pAnchorCalc.nStirEffectNum = 0
        ' Written through ByRef so the caller's nBaseStirNumSub is zero for this method.
        nStirEffectNum = 0


        '補強筋がない場合は定着長さを求める。

        '定着長さ、定着応力度を算定し、補強筋の必要本数を求める
        '定着長さを求める。
        'A235.1+A236.2+A237.4_2
        dStirrupStrength = 0
        ' Stirrup counts per position depend on column case: 4/3/2 for case 2, 3/2/1 for case 1;
        ' any other value keeps the counts from an earlier call.
        If m_pillar.nColumnCorT = 2 Then
            m_dStirMidNum = 4
            m_dStirSideNum = 3
            m_dStirCornerNum = 2
            m_dStirIsolateNum = 0
        End If
        If m_pillar.nColumnCorT = 1 Then
            m_dStirMidNum = 3
            m_dStirSideNum = 2
            m_dStirCornerNum = 1
            m_dStirIsolateNum = 0
        End If

        g_dStirMidPower = Trunc(m_dStirMidNum * nStirEffectNum * dStirrupStrength, 2)
        g_dStirSidePower = Trunc(m_dStirSideNum * nStirEffectNum * dStirrupStrength, 2)
        g_dStirCornerPower = Trunc(m_dStirCornerNum * nStirEffectNum * dStirrupStrength, 2)

        'B22
        If g_dStressShortage <= g_dStirMidPower Then
            m_strStirMidJudge = "OK"
            g_dStirMidLess = 0
        Else
            m_strStirMidJudge = "NG"
            g_dStirMidLess = g_dStressShortage - g_dStirMidPower
        End If
        'C22
        If g_dStressShortage <= g_dStirSidePower Then
            m_strStirSideJudge = "OK"
            g_dStirSideLess = 0
        Else
            m_strStirSideJudge = "NG"
            g_dStirSideLess = g_dStressShortage - g_dStirSidePower
        End If
        'D22
        m_strStirCornerJudge = IIf(g_dStressShortage < g_dStirCornerPower, "OK", "NG")
        ' This If/Else sets the corner judgement, using <= like the mid and side checks.
        If g_dStressShortage <= g_dStirCornerPower Then
            m_strStirCornerJudge = "OK"
            g_dStirCornerLess = 0
        Else
            m_strStirCornerJudge = "NG"
            g_dStirCornerLess = g_dStressShortage - g_dStirCornerPower
        End If

        '4.2.2　補強筋がない場合
        '(2)　抜け出し対策としての補強筋
        'F46
        dReinLenSum = 0
        'G46
        dReinForceSum = 0
        'C51
        dPower = m_htCircumference(g_strBaseMain)
        'E49
        Dim dStirrupStress As Double = g_dPermitAdhesibleStress

        'B40
        g_dReinMidLen = g_dStirMidLess / (dPower * dStirrupStress)
        'C40
        g_dReinSideLen = g_dStirSideLess / (dPower * dStirrupStress)
        'D40
        g_dReinCornerLen = g_dStirCornerLess / (dPower * dStirrupStress)
        'C35
        g_dReinMidNum = 0
        ' Side and corner use 1 and 2 bars; the needed lengths below divide by these counts times
        ' the footing beam count, so that count must not be zero.
        g_dReinSideNum = 1
        g_dReinCornerNum = 2
        g_strReinMidNeed = IIf(g_dStirMidLess > 0, "!", "")
        'B42 
        g_dReinSideNeed = g_dReinSideLen / (g_dReinSideNum * m_pillar.nFootingbeamNum)
        g_dReinCornerNeed = g_dReinCornerLen / (g_dReinCornerNum * m_pillar.nFootingbeamNum)


        'D51
        g_dHookEffect = CDbl((-g_dFutyakuGenAll + g_dFutyakuAddAll).ToString())
        g_strHookMidJudg = IIf(g_dStirMidLess < g_dHookEffect, "OK", "NG")
        g_strHookSideJudg = IIf(g_dStirSideLess < g_dHookEffect, "OK", "NG")
        g_strHookCornerJudg = IIf(g_dStirCornerLess < g_dHookEffect, "OK", "NG")

        ' Hooks per position: remainder over the per-hook net effect, divided by 4, rounded up,
        ' plus 1, or 0 when nothing remains. Example: remainder 100, net 10 gives Ceiling(2.5) + 1
        ' = 4.
        g_dHookMidNum = IIf(g_dStirMidLess = 0, 0, Math.Ceiling((g_dStirMidLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4)) + 1)
        g_dHookSideNum = IIf(g_dStirSideLess = 0, 0, Math.Ceiling((g_dStirSideLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4)) + 1)
        g_dHookCornerNum = IIf(g_dStirCornerLess = 0, 0, Math.Ceiling((g_dStirCornerLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4)) + 1)

        ' The isolated case checks the whole shortage, with no stirrup deduction, against the
        ' hooks.
        g_dHookIsolateEffect = -g_dFutyakuGenAll + g_dFutyakuAddAll
        m_strHookIsolateJudge = IIf(g_dStressShortage <= g_dHookIsolateEffect, "OK", "NG")
        g_dHookIsolateNum = IIf(g_dStressShortage = 0, 0, Math.Ceiling((g_dStressShortage / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4)) + 1)

    End Sub

    '
    ' 『2建設省告示1456　第二』による計算方法である
    '
    Public Sub calcAnchorShortageR2(nStressMode As Integer, ByRef nStirEffectNum As Integer)
        ' Shortage check for nCalcMode other than 0. It counts the base stirrups that fit within
        ' the fixing length and gives them a strength from their section, material and mode
        ' factor. It then runs the same OK/NG, extra-bar and hook sizing as calcAnchorShortageR1.
        Dim dReinLenSum, dReinForceSum, dPower As Double

        '定着長さ、定着応力度を算定し、補強筋の必要本数を求める
        '定着長さを求める。
        Dim L_x As Double = g_dLenToptoFixed
        ' L_s is the edge distance outside the main-bar span, L_f the outermost bar to the outer
        ' face, and D_f the depth from getValueD.
        Dim L_s As Double = (m_pillar.dPillarSize - g_dReinPitch * (m_dReinMainNum - 1)) / 2
        Dim L_f As Double = g_dDistMainToOut
        Dim D_f As Double = getValueD(g_strBaseMain, g_strBaseStir)
        ' Stirrups at the base pitch in the remaining length, plus one. A remainder of 250 at
        ' pitch 100 gives Int(2.5) + 1 = 3; Int rounds down, so −50 gives Int(−0.5) + 1 = 0.
        Dim nStirNum As Integer = Int((L_x - L_s - L_f - D_f) / m_pillar.nBaseStirPitch) + 1
        m_pAnchorCalc.nStirEffectNum = nStirNum
        nStirEffectNum = nStirNum

        Dim na3_Stir As Double = m_htReinCrossSec(g_strBaseStir)
        ' Material number from the third character on: "SD295" gives 29.5.
        Dim na51_Stir As Double = Val(m_pillar.strBaseStirMaterial.Substring(2)) / 10 '機能外の鉄筋は設定しない = 0、短期は1、終局は1.1

        ' Mode factor 1 for mode 2 and 1.1 for mode 3; any other mode leaves 0, which makes the
        ' stirrup strength nf8 and every power zero.
        Dim n54 As Double = 0
        If nStressMode = 2 Then   '短期
            n54 = 1
        End If

        If nStressMode = 3 Then   '終局
            n54 = 1.1
        End If


        'E49 コード200
        Dim nf8 As Double = na3_Stir * na51_Stir * n54 * m_pillar.nBaseStirNum

        If m_pillar.nColumnCorT = 2 Then
            m_dStirMidNum = 4
            m_dStirSideNum = 3
            m_dStirCornerNum = 2
            m_dStirIsolateNum = 0
        End If
        If m_pillar.nColumnCorT = 1 Then
            m_dStirMidNum = 3
            m_dStirSideNum = 2
            m_dStirCornerNum = 1
            m_dStirIsolateNum = 0
        End If

        ' Power per position is stirrup count at that position times effective stirrups times one
        ' stirrup's strength nf8.
        g_dStirMidPower = Trunc(m_dStirMidNum * nStirEffectNum * nf8, 2)
        g_dStirSidePower = Trunc(m_dStirSideNum * nStirEffectNum * nf8, 2)
        g_dStirCornerPower = Trunc(m_dStirCornerNum * nStirEffectNum * nf8, 2)

        'B22
        If g_dStressShortage <= g_dStirMidPower Then
            m_strStirMidJudge = "OK"
            g_dStirMidLess = 0
        Else
            m_strStirMidJudge = "NG"
            g_dStirMidLess = g_dStressShortage - g_dStirMidPower
        End If
        'C22
        If g_dStressShortage <= g_dStirSidePower Then
            m_strStirSideJudge = "OK"
            g_dStirSideLess = 0
        Else
            m_strStirSideJudge = "NG"
            g_dStirSideLess = g_dStressShortage - g_dStirSidePower
        End If
        'D22
        m_strStirCornerJudge = IIf(g_dStressShortage < g_dStirCornerPower, "OK", "NG")
        If g_dStressShortage <= g_dStirCornerPower Then
            m_strStirCornerJudge = "OK"
            g_dStirCornerLess = 0
        Else
            m_strStirCornerJudge = "NG"
            g_dStirCornerLess = g_dStressShortage - g_dStirCornerPower
        End If

        '4.2.2　補強筋がない場合
        '(2)　抜け出し対策としての補強筋
        'F46
        dReinLenSum = 0
        'G46
        dReinForceSum = 0
        'C51
        dPower = m_htCircumference(g_strBaseMain)
        'E49
        Dim dStirrupStress As Double = g_dPermitAdhesibleStress

        'B40
        g_dReinMidLen = g_dStirMidLess / (dPower * dStirrupStress)
        'C40
        g_dReinSideLen = g_dStirSideLess / (dPower * dStirrupStress)
        'D40
        g_dReinCornerLen = g_dStirCornerLess / (dPower * dStirrupStress)
        'C35
        g_dReinMidNum = 0
        ' From here the sizing repeats calcAnchorShortageR1: bar lengths divide the remainders by
        ' base bar circumference times bond stress.
        g_dReinSideNum = 1
        g_dReinCornerNum = 2
        g_strReinMidNeed = IIf(g_dStirMidLess > 0, "!", "")
        'B42 
        g_dReinSideNeed = g_dReinSideLen / (g_dReinSideNum * m_pillar.nFootingbeamNum)
        g_dReinCornerNeed = g_dReinCornerLen / (g_dReinCornerNum * m_pillar.nFootingbeamNum)


        'D51
        g_dHookEffect = CDbl((-g_dFutyakuGenAll + g_dFutyakuAddAll).ToString())
        ' Same hook judgement and sizing as calcAnchorShortageR1, using the hook values from
        ' calcGlobalValue.
        g_strHookMidJudg = IIf(g_dStirMidLess < g_dHookEffect, "OK", "NG")
        g_strHookSideJudg = IIf(g_dStirSideLess < g_dHookEffect, "OK", "NG")
        g_strHookCornerJudg = IIf(g_dStirCornerLess < g_dHookEffect, "OK", "NG")

        g_dHookMidNum = IIf(g_dStirMidLess = 0, 0, Math.Ceiling((g_dStirMidLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4)) + 1)
        g_dHookSideNum = IIf(g_dStirSideLess = 0, 0, Math.Ceiling((g_dStirSideLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4)) + 1)
        g_dHookCornerNum = IIf(g_dStirCornerLess = 0, 0, Math.Ceiling((g_dStirCornerLess / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4)) + 1)

        g_dHookIsolateEffect = -g_dFutyakuGenAll + g_dFutyakuAddAll
        m_strHookIsolateJudge = IIf(g_dStressShortage <= g_dHookIsolateEffect, "OK", "NG")
        g_dHookIsolateNum = IIf(g_dStressShortage = 0, 0, Math.Ceiling((g_dStressShortage / (-g_dFutyakuGenOne + g_dFutyakuAddOne) / 4)) + 1)

    End Sub

    ''' <summary>
    ''' Fills objDGV(column, row) with rows 0–4 per bar position and then sets g_dStressShortage.
    ''' The rows are count, bond length, bond plus hook force, tension capacity and the smaller of
    ''' the two. Column 1 is the outermost bar line. nCalc 1 and 3 mirror it into the last column,
    ''' while 2 and 4 fill columns up to nmaxClm. Values are stored as "0.00" text and summed back
    ''' from row 4.
    ''' </summary>
    Public Sub showCalcAnchorValue(nCalc As Integer, ByRef objDGV As String(,), nmaxClm As Integer)
        Dim i, nRow As Integer
        '行２　Ｌ３＝CL-主筋マージン（S6 シート）
        Dim nL3 As Double = g_dDistCLtoIn

        'Ｇ3:H7 　標準条件
        '付着長さＣor?２３= 立上筋本数（M33）＊（付着長さＬx　 - 付着の長さの合計 ）/10 * Σo * f'a
        Dim L_x As Double = g_dLenHooptoFixed
        ' Uses the hoop-to-fixing length, so the cover is already excluded.
        Dim S_a As Double = g_dDistMainToOut  '最外（外周）主筋至最外部相対面までの距離

        Dim nPos As Integer
        Dim na35_11i As Double
        Dim na96 As Double = 0.0#
        Dim na89i As Double
        Dim nl5_0 As Double
        Dim nl7 As Double
        Dim dForce, dTension, dMin As Double
        Dim nStressSum As Double = 0.0#
        Dim dShortage As Double
        Dim m As Integer
        Dim na95_5 As Double = 0.0#
        ' Span between the first and last bar at the pitch; half of it locates each bar from the
        ' centre.
        Dim dSpan As Double = (nmaxClm - 1) * g_dReinPitch

        nRow = 0
        i = 1
        objDGV(i, nRow) = nmaxClm.ToString

        '１行目：最も外側の主筋 (phi＊Lx - Lf)/10
        Dim nl5_1 As Double = L_x - S_a
        ' Outermost line: all nmaxClm bars share length L_x − S_a.
        na35_11i = nmaxClm * nl5_1 / 10 * g_dPSI * g_dPermitAdhesibleStress '最も外側の主筋
        na95_5 = 0
        ' Hook force is added only when hooks exist and the length exceeds g_dlb·10. With nHookNum
        ' 2 it counts two hooks, otherwise one per bar.
        If m_pillar.nHookNum <> 0 AndAlso nl5_1 > g_dlb * 10 Then
            If m_pillar.nHookNum = 2 Then '隅部複数点、辺中央１点
                na95_5 = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * 2
            Else
                na95_5 = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * nmaxClm
            End If
        End If
        na35_11i = na35_11i + na95_5

        ' Tension capacity of the bars; the row-4 value is the smaller of bond and tension.
        na96 = nmaxClm * g_dFSD * g_dAT * g_dFinalCoe
        na89i = IIf(na35_11i < na96, na35_11i, na96)

        objDGV(i, nRow + 1) = nl5_1.ToString("0.00")
        objDGV(i, nRow + 2) = na35_11i.ToString("0.00")
        objDGV(i, nRow + 3) = na96.ToString("0.00")
        objDGV(i, nRow + 4) = na89i.ToString("0.00")

        Select Case nCalc
            Case 1, 3  '主筋全数配置
                ' Interior positions stand for two bars each; with nmaxClm 2 this loop is skipped
                ' and only the mirrored last column is filled.
                For i = 2 To nmaxClm - 1
                    m = 2
                    '該当本数
                    objDGV(i, nRow) = m.ToString

                    ' Distance index counted from the nearer edge: for nmaxClm 5, i = 2, 3, 4 give
                    ' nPos 2, 3, 2.
                    nPos = IIf(i < (nmaxClm - 1) / 2 + 1, i, nmaxClm - i + 1)
                    nl5_0 = L_x - nL3 + dSpan / 2 - g_dReinPitch * (nPos - 1)

                    ' On 12-bolt bases the larger of the two bond lengths on either side of the
                    ' fixing width is taken; the result is then capped at L_x.
                    If (m_pNCModel.nBaseNumber = 12) Then '１２をはさむように付着力を求める
                        nl7 = L_x - (dSpan / 2 - g_dReinPitch * (nPos - 1)) + g_dWidthFixedBase12 / 2
                        nl5_0 = IIf(nl5_0 > nl7, nl5_0, nl7)
                    End If
                    nl5_0 = IIf(L_x < nl5_0, L_x, nl5_0)

                    '付着力
                    dForce = m * nl5_0 / 10 * g_dPSI * g_dPermitAdhesibleStress
                    ' Interior bars get hook force only when nHookNum is neither 0 nor 2, since
                    ' with 2 the hooks are counted on the outer line.
                    If (m_pillar.nHookNum <> 0 And m_pillar.nHookNum <> 2) AndAlso nl5_0 > g_dlb * 10 Then
                        na95_5 = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * m
                        dForce = dForce + na95_5
                    End If
                    '引張
                    dTension = m * g_dFSD * g_dAT * g_dFinalCoe
                    dMin = IIf(dForce < dTension, dForce, dTension)
                    '長さ設定
                    objDGV(i, nRow + 1) = nl5_0.ToString("0.00")
                    objDGV(i, nRow + 2) = dForce.ToString("0.00")
                    objDGV(i, nRow + 3) = dTension.ToString("0.00")
                    objDGV(i, nRow + 4) = dMin.ToString("0.00")

                Next

                ' The last column repeats column 1, making the table symmetric.
                objDGV(nmaxClm, nRow) = nmaxClm.ToString
                objDGV(nmaxClm, nRow + 1) = nl5_1.ToString("0.00")
                objDGV(nmaxClm, nRow + 2) = na35_11i.ToString("0.00")
                objDGV(nmaxClm, nRow + 3) = na96.ToString("0.00")
                objDGV(nmaxClm, nRow + 4) = na89i.ToString("0.00")
            Case 2, 4

                ' Columns 2..nmaxClm; the last column stands for nmaxClm bars and the others for
                ' two each.
                For i = 2 To nmaxClm
                    '該当本数
                    If i = nmaxClm Then
                        m = nmaxClm
                    Else
                        m = 2
                    End If


                    objDGV(i, nRow) = m.ToString
                    nPos = i
                    Select Case m_pNCModel.nBaseNumber
                        ' For 4 and 8 bolts the length is clamped to the range 0..L_x.
                        Case 4, 8
                            nl5_0 = L_x - nL3 + dSpan / 2 - g_dReinPitch * (nPos - 1)

                            nl5_0 = IIf(nl5_0 < 0, 0, nl5_0)
                            nl5_0 = IIf(L_x < nl5_0, L_x, nl5_0)
                        Case 12
                            '１２本型 ＝L_x - (Stir_F - Pitch * (Int(Stir_Num / 2) - 1))
                            If g_dDistHoopToOut - (i - 1) * g_dReinPitch > 0 Then
                                ' While the hoop-side distance minus the steps taken is still
                                ' positive, the length is L_x less that remaining distance.
                                nl5_0 = L_x - (g_dDistHoopToOut - (i - 1) * g_dReinPitch)
                            Else
                                'f1 <-  g_dDistCLtoIn - (m_dReinMainNum - i + 0.5) * g_dReinPitch
                                'f2 <-  g_dReinPitch * (m_dReinMainNum - i+ 0.5) - g_dWidthFixedBase12 / 2
                                'nMaxは２の最大値
                                Dim nMax As Double
                                Dim f1 As Double
                                Dim f2 As Double
                                Dim m17 As Double
                                ' m17 is the signed number of pitches from the centre: nmaxClm 5
                                ' gives 1 at i = 2 and −1 at i = 4.
                                m17 = (m_dReinMainNum + 1) / 2 - i
                                If m17 >= 0 Then

                                    ' On or before the centre, the larger of the two lengths
                                    ' measured to either side of the fixing width is used, each
                                    ' capped at L_x.
                                    f1 = Math.Min(L_x, L_x - (g_dDistCLtoIn - g_dReinPitch * m17))

                                    f2 = Math.Min(L_x, L_x - (g_dReinPitch * m17 - g_dWidthFixedBase12 / 2))
                                    nMax = Math.Max(f1, f2)
                                    nl5_0 = nMax

                                ElseIf ((g_dWidthFixedBase12 / 2 + g_dReinPitch * m17) > 0) Then
                                    ' Past the centre the full L_x is used while the fixing
                                    ' half-width still reaches the bar; otherwise the length
                                    ' shrinks by the shortfall.
                                    nl5_0 = L_x
                                Else
                                    nl5_0 = L_x + g_dWidthFixedBase12 / 2 + g_dReinPitch * m17
                                End If
                            End If
                    End Select

                    '付着力
                    dForce = m * nl5_0 / 10 * g_dPSI * g_dPermitAdhesibleStress
                    ' na95_5 is reset so that an interior bar that fails the length test adds no
                    ' hook force carried over from an earlier column.
                    If (m_pillar.nHookNum <> 0) Then
                        na95_5 = 0.0#
                        If i < nmaxClm Then
                            If (m_pillar.nHookNum <> 0 And m_pillar.nHookNum <> 2) AndAlso nl5_0 > g_dlb * 10 Then
                                na95_5 = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * m
                            End If
                        Else
                            ' The last column's hooks count two when nHookNum is 2 and m
                            ' otherwise, with no length test.
                            If m_pillar.nHookNum = 2 Then '隅部複数点、辺中央１点
                                na95_5 = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * 2
                            Else
                                na95_5 = (-g_dFutyakuGenOne + g_dFutyakuAddOne) * m
                            End If
                        End If

                        dForce = dForce + na95_5
                    End If

                    '引張
                    dTension = m * g_dFSD * g_dAT * g_dFinalCoe
                    dMin = IIf(dForce < dTension, dForce, dTension)
                    objDGV(i, nRow + 1) = nl5_0.ToString("0.00")
                    objDGV(i, nRow + 2) = dForce.ToString("0.00")
                    objDGV(i, nRow + 3) = dTension.ToString("0.00")
                    objDGV(i, nRow + 4) = dMin.ToString("0.00")

                Next
        End Select

        nStressSum = 0.0#
        ' Sums the row-4 text back as numbers, so the total uses the two-decimal rounded values.
        For i = 1 To nmaxClm
            nStressSum += CDbl(objDGV(i, nRow + 4))
        Next

        m_pAnchorCalc.dStressSum = nStressSum
        ' Demand: nCalc 1 and 3 use every bolt; 2 and 4 use half the bolts, or 7 for a 12-bolt
        ' base. For example 8 bolts with nCalc 2 gives TY·4.
        Select Case nCalc
            Case 1
                dShortage = g_dTY * m_pNCModel.nBaseNumber - nStressSum
                m_pAnchorCalc.dAnchorStress = g_dTY * m_pNCModel.nBaseNumber
            Case 2
                If m_pNCModel.nBaseNumber = 12 Then
                    m_pAnchorCalc.dAnchorStress = g_dTY * 7

                    dShortage = g_dTY * 7 - nStressSum

                Else

                    m_pAnchorCalc.dAnchorStress = g_dTY * m_pNCModel.nBaseNumber / 2
                    dShortage = g_dTY * m_pNCModel.nBaseNumber / 2 - nStressSum
                End If
            Case 3
                dShortage = g_dTU * m_pNCModel.nBaseNumber - nStressSum
                m_pAnchorCalc.dAnchorStress = g_dTU * m_pNCModel.nBaseNumber
            Case 4
                If m_pNCModel.nBaseNumber = 12 Then
                    dShortage = g_dTU * 7 - nStressSum
                    m_pAnchorCalc.dAnchorStress = g_dTU * 7
                Else
                    dShortage = g_dTU * m_pNCModel.nBaseNumber / 2 - nStressSum
                    m_pAnchorCalc.dAnchorStress = g_dTU * m_pNCModel.nBaseNumber / 2
                End If
        End Select
        ' Surplus capacity is clamped to a zero shortage.
        g_dStressShortage = IIf(dShortage > 0, dShortage, 0)
    End Sub


    '
    ' 正規ルーチン
    ' pillar anchor is computed
    '
    Public Sub calcEachCase_PillarAnchor(nStressMode As Integer, bShowControl As Boolean)

        ' Required order: initial values, then derived values, then the table (which sets the
        ' shortage), then the shortage check that reads it.
        getAnchorInitValue()        'find value of global DB
        calcGlobalValue(nStressMode)
        ' Array bounds are 0..m_dReinMainNum by 0..10; only columns 1..n and rows 0..4 are
        ' written.
        ReDim m_strCalcReinStress(m_dReinMainNum, 10)

        ' nCalc is chosen by mode and column case: mode 2 gives 1 (case 2) or 2 (case 1), mode 3
        ' gives 3 or 4.
        If nStressMode = 2 Then
            If m_pillar.nColumnCorT = 2 Then
                showCalcAnchorValue(1, m_strCalcReinStress, m_dReinMainNum)
            End If
            If m_pillar.nColumnCorT = 1 Then
                showCalcAnchorValue(2, m_strCalcReinStress, m_dReinMainNum)
            End If
        End If

        If nStressMode = 3 Then
            If m_pillar.nColumnCorT = 2 Then
                showCalcAnchorValue(3, m_strCalcReinStress, m_dReinMainNum)
            End If
            If m_pillar.nColumnCorT = 1 Then
                showCalcAnchorValue(4, m_strCalcReinStress, m_dReinMainNum)
            End If
        End If

        '
        ' 補強筋有効本数を求める
        ' see showCalcAnchorValue() ; sumStress を計算_PILLAR_ANCHOR_R[1-2] 入力値２[2-2][2]に記録セル
        '
        Dim nBaseStirNumSub As Integer = 0
        ' nCalcMode 0 uses the zero-stirrup check; any other value counts base stirrups, and
        ' either writes the stirrup count back into nBaseStirNumSub.
        If m_pillar.nCalcMode = 0 Then
            calcAnchorShortageR1(nStressMode, nBaseStirNumSub)
        Else
            calcAnchorShortageR2(nStressMode, nBaseStirNumSub)

        End If
        Dim na3 As Double = m_htReinSize(m_strReinMain)
        Dim nDb As Double = m_htReinSize(g_strReinHoop)
        Dim nc As Double = g_dCoverConcrete
        Dim na51 As Double = CDbl(g_strReinHoop.Substring(1))
        Dim ng5 As Double = (IIf(na51 <= 16, 3, 4) * na51 / 2 - na3 / 2) / Math.Sqrt(2)

        ' Column location picks which position's count, judgement and stirrup power become the
        ' result; location 3 uses the isolated hook judgement and zero stirrup power.
        Select Case m_pillar.nColumnLoc
            Case 0
                m_pAnchorCalc.dValidBaseBeamNum = m_dStirMidNum
                m_strJudge = m_strStirMidJudge

                m_pAnchorCalc.dStirStrength = g_dStirMidPower

            Case 1
                m_pAnchorCalc.dValidBaseBeamNum = m_dStirSideNum
                m_strJudge = m_strStirSideJudge
                m_pAnchorCalc.dStirStrength = g_dStirSidePower

            Case 2
                m_pAnchorCalc.dValidBaseBeamNum = m_dStirCornerNum
                m_strJudge = m_strStirCornerJudge
                m_pAnchorCalc.dStirStrength = g_dStirCornerPower

            Case 3
                m_pAnchorCalc.dValidBaseBeamNum = m_dStirIsolateNum
                m_strJudge = m_strHookIsolateJudge
                m_pAnchorCalc.dStirStrength = 0

        End Select
        ' On display, the grid for the mode is rebuilt before the array is copied into it, so the
        ' column count matches m_dReinMainNum.
        If bShowControl Then

            Select Case nStressMode
                Case 2
                    setDgvCalcReinStressTitle(frmMain.dgvCalcReinStress_Short, m_dReinMainNum)
                Case 3
                    setDgvCalcReinStressTitle(frmMain.dgvCalcReinStress_Final, m_dReinMainNum)

            End Select
            frmMain.setAnchorValueToControl(nBaseStirNumSub, nStressMode)
            Dim nCnt As Integer
            Dim col As Integer

            ' Copies rows 0–4 and columns 1..n; column 0 keeps the row labels.
            For nCnt = 0 To 4
                For col = 1 To m_dReinMainNum
                    Select Case nStressMode
                        Case 2
                            frmMain.dgvCalcReinStress_Short(col, nCnt).Value = m_strCalcReinStress(col, nCnt)
                        Case 3
                            frmMain.dgvCalcReinStress_Final(col, nCnt).Value = m_strCalcReinStress(col, nCnt)

                    End Select
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads pillar and base-model inputs into the module fields. When the main bar radius is empty
    ''' it first runs the standard combination and saves it, so the fields below read the combined
    ''' values.
    ''' </summary>
    Public Sub getAnchorInitValue()
        Dim objFrm As frmMain
        objFrm = frmMain
        If m_pillar.strReinforcementRadius = "" Then
            getStandardCombination(m_pillar, m_pNCModel, m_pillar.nCalcMode, objFrm.m_bSepCorT)
            ' save caclculated value to database
            updateDBPillarByID(m_nManagementID, 3)            ' pillar demand is calculated
            updateDBPillarByID(m_nManagementID, 4)            ' standard combination is calculated
        End If

        ' The base model value is divided by 10, and cover and Fc are copied unchanged.
        g_dValueF_cm = m_pNCModel.dValueF_mm / 10
        g_dCoverConcrete = m_pNCModel.dCoverConcrete
        g_dFcValue = m_Env.dFcValue
        ' Bar names get a "D" prefix, so radius "25" becomes "D25", matching the table keys.
        m_strReinMain = "D" & m_pillar.strReinforcementRadius
        m_dReinMainNum = m_pillar.nReinforcementNumberX
        ' Fewer than two main bars only shows a message; calcGlobalValue still divides by the bar
        ' count minus one.
        If m_dReinMainNum < 2 Then
            MsgBox("g_dReinMainNum=" & m_dReinMainNum.ToString)
        End If
        g_strReinHoop = "D" & m_pillar.strHoopRadius
        g_dHoopPitch = Val(m_pillar.strHoopPitch)
        g_strMainMaterial = m_pillar.strReinforcementMaterial

        g_strBaseMain = "D" & m_pillar.nFootingbeamRadius.ToString
        g_strBaseStir = "D" & m_pillar.nBaseStirDiameter.ToString

    End Sub

End Module
