' Computes the capacity lines of a steel tube pillar and plots them on an axial-force versus
' moment graph. fncCalcPillarLine reads the tube size and class from T_PillarMasterListP, takes
' the wall thickness from the model name and picks a yield stress by material. It then checks that
' the base model exists in T_NCBaseMasterListP and hands off to subCALR and subDRAWRF for square
' tubes, or to subCALP and subDRAWPF for other classes. The CAL routines divide size and thickness
' by 10 in place through ByRef and return axial yield, yield moment and full plastic moment. The
' DRAW routines trace a straight short-term line and a stepped ultimate curve, each for positive
' and negative axial force. Along the way calcPlotPline writes interpolated moments into row 15 of
' m_sArrOneColumnNCBaseGraphList, whether or not anything is drawn.
Option Strict Off
Option Explicit On

Imports AlroLin.gCommon
Imports AlroLin.gDefine

Module gPillarLine
    '/////////////////////////////////////////////////////////////////////////////////
    '機能：柱耐力線を計算
    '///////////////////////////////////////////////////////////////////////////////
    Public Function fncCalcPillarLine(ByRef objGin As fzGraph,
                                    ByVal objPic As PictureBox, ByVal lngNMax As Long, ByVal lngNMin As Long, ByVal lngMMax As Long, ByVal sngYMax As Double, ByVal sngYMin As Double, ByVal sngXMax As Double, ByVal bShowImage As Boolean) As Boolean
        ' Returns True only after the lines have been computed. Every early Exit Function leaves
        ' the result at its default False, and an unknown material exits without any message.
        ' lngNMax, lngNMin and lngMMax are only passed through to the draw routines.
        Dim strSQL As String
        Dim dt As DataTable = Nothing

        Dim d As Double
        Dim SIGY As Double
        Dim RC As Double
        Dim R As Double
        Dim NY As Double
        Dim MY As Double
        Dim MP As Double
        Dim strNCBaseModel As String
        Dim Thick As Double
        Dim i As Integer
        Dim str As String
        ' pCat is 0 for a square tube, which goes to subCALR and subDRAWRF, and 1 for every other
        ' classification, including an empty one, which goes to subCALP and subDRAWPF.
        Dim pCat As Integer

        strNCBaseModel = m_pillar.strNCBaseModel


        strSQL = ""
        strSQL = strSQL & "SELECT PillarSize,PillarClassification FROM T_PillarMasterListP"
        ' Single quotes in the model name are doubled, so the name stays one SQL string literal.
        strSQL = strSQL & " WHERE PillarModel = '" & Replace(m_pillar.strPillarModel, "'", "''") & "'"
        getDataTable(dt, m_da, "t_PillarMaster", strSQL)
        With dt
            If .Rows.Count = 0 Then
                MsgBox("鋼管の情報が取得できませんでした。", MsgBoxStyle.Exclamation)
                Exit Function
            End If

            ' Only the first matching row is read, and PillarSize becomes the outer size d.
            d = getDtDouble(dt, "PillarSize", 0)
            If getDtString(dt, "PillarClassification", 0) = "角形鋼管" Then
                pCat = 0
            Else
                pCat = 1
            End If

            ' The thickness is the text after the last lowercase x in the model name. The loop
            ' cuts up to and including each x until none is left, so "200x200x9" becomes "200x9",
            ' then "9", and Val gives 9. With no x at all, the whole name goes to Val. i starts at
            ' 1 only so that the loop runs at least once.
            i = 1
            str = m_pillar.strPillarModel
            Do While i <> 0
                i = InStr(str, "x")
                If i <> 0 Then
                    str = Right(str, Len(str) - i)
                End If
            Loop

            ' Only an empty remainder is refused. A remainder that Val cannot read gives a
            ' thickness of 0, and the function carries on.
            If str <> "" Then
                Thick = Val(str)
            Else
                MsgBox("鋼管の板厚が取得できませんでした。", MsgBoxStyle.Exclamation)
                Exit Function
            End If
            ' Square tubes set both SIGY and R. R is the corner factor that subCALR multiplies by
            ' the thickness to get the outer corner radius; round tubes need only SIGY. A material
            ' not listed for its class ends the function with False.
            If pCat = 0 Then

                Select Case m_pillar.strPillarMaterial
                    Case "STKR400"
                        SIGY = 2.35
                        R = 2.0    '基準強度に基準耐力を使用
                    Case "STKR490"
                        SIGY = 3.25
                        R = 2.0
                    Case "BCR295"
                        SIGY = 2.95
                        R = 2.5
                    Case "JBCR295"
                        SIGY = 2.95
                        R = 2.5
                    Case "BCP235"
                        SIGY = 2.35
                        R = 3.5
                    Case "BCP325"
                        SIGY = 3.25
                        R = 3.5
                    Case "プレス385"
                        SIGY = 3.85
                        R = 3.5
                    Case "プレス365"
                        SIGY = 3.65
                        R = 3.5
                    Case "ロール385"
                        SIGY = 3.85
                        R = 2.5
                    Case "ロール365"
                        SIGY = 3.65
                        R = 2.5
                    Case Else
                        Exit Function
                End Select

            Else

                Select Case m_pillar.strPillarMaterial
                    Case "STK400"
                        SIGY = 2.35
                    Case "STK490"
                        SIGY = 3.25
                    Case "STKN400"
                        SIGY = 2.35
                    Case "STKN490"
                        SIGY = 3.25
                    Case "丸柱385"
                        SIGY = 3.85
                    Case "丸柱365"
                        SIGY = 3.65
                    Case "Gcolumn"
                        SIGY = 3.25
                    Case Else
                        Exit Function
                End Select
            End If

        End With
        ' The scaling is applied once here, so it carries into NY, MY and MP and into the ultimate
        ' stress uu*SIGY used by the draw routines.
        SIGY = SIGY * m_Env.dSIValue 'add 20090709 次壁の割増を反映

        '//NCﾍﾞｰｽﾏｽﾀ情報取得
        Dim dt2 As DataTable = Nothing
        ' Only the presence of a row is checked; none of its columns is read here.
        strSQL = "SELECT * FROM T_NCBaseMasterListP WHERE NCBaseModel = '" & Replace(strNCBaseModel, "'", "''") & "' ;"
        getDataTable(dt2, m_da, "t_NCBaseMasterList", strSQL)

        With dt2
            If .Rows.Count = 0 Then
                MsgBox("NCﾍﾞｰｽの情報が取得できませんでした。", MsgBoxStyle.Exclamation)
                Exit Function
            End If
        End With

        Dim bPillerLine As Boolean = False
        ' Drawing needs both m_bPillarLine and bShowImage. With either one off, the draw routines
        ' still compute everything and still write the graph list; they just draw nothing.
        If m_bPillarLine And bShowImage = True Then
            bPillerLine = True
        End If

        If pCat = 0 Then
            ' Arguments are matched by position, so the caller's R lands in subCALR's rc and the
            ' caller's RC lands in subCALR's R. subCALR sets that R to rc*T, so RC comes back as
            ' the corner radius. d and Thick come back divided by 10, and these scaled values feed
            ' subDRAWRF. Example: d 200, Thick 9 and R 2.5 come back as d 20, Thick 0.9 and RC
            ' 2.25.
            Call subCALR(d, Thick, R, RC, SIGY, NY, MY, MP)
            Call subDRAWRF(objGin, objPic, d, Thick, RC, SIGY, NY, MY, MP, lngNMax, lngNMin, lngMMax, sngYMax, sngYMin, sngXMax, bPillerLine)
        Else
            ' subCALP also multiplies d and Thick by 0.1 in place before subDRAWPF sees them.
            Call subCALP(d, Thick, SIGY, NY, MY, MP)
            Call subDRAWPF(objGin, objPic, d, Thick, SIGY, NY, MY, MP, lngNMax, lngNMin, lngMMax, sngYMax, sngYMin, sngXMax, bPillerLine)
        End If
        fncCalcPillarLine = True

    End Function

    ''' <summary>
    ''' Treats the round tube as a ring. NY is the ring area times SIGY, MY is the elastic section
    ''' modulus π/4·(R⁴−r⁴)/R times SIGY, and MP is the plastic modulus 4/3·(R³−r³) times SIGY. d
    ''' and T are ByRef and are scaled in the caller too, so a second call on the same variables
    ''' shrinks them again. Example: d 100 and T 5 give R 5, r 4.5 and a ring area of π·4.75 ≈
    ''' 14.92.
    ''' </summary>
    Public Sub subCALP(ByRef d As Double, ByRef T As Double, ByRef SIGY As Double, ByRef NY As Double, ByRef MY As Double,
                       ByRef MP As Double)

        d = d * 0.1
        T = T * 0.1
        Dim R, r1, r2, r3, r4, r5, r6, r7 As Double

        '外半径
        R = d / 2
        ' 内半径
        r1 = R - T
        ' r2 to r4 are the square, cube and fourth power of the outer radius; r5 to r7 are the
        ' same powers of the inner radius r1.
        r2 = R * R
        r3 = r2 * R
        r4 = r2 * r2
        r5 = r1 * r1
        r6 = r5 * r1
        r7 = r5 * r5

        ' 全断面軸降伏耐力
        NY = (3.14159265 * (r2 - r5)) * SIGY
        ' 降伏モーメント
        MY = ((3.14159265 / 4 * (r4 - r7)) / R) * SIGY
        ' 全塑性モーメント
        MP = (4 / 3 * (r3 - r6)) * SIGY

    End Sub

    ''' <summary>
    ''' Models the square tube as four flat plates of width Dflat plus four quarter-ring corners
    ''' with outer radius R and inner radius R1. Like subCALP, it divides d and T by 10 in place. It
    ''' overwrites its R argument with rc*T, so the incoming R is ignored. Example with d 200, T 9,
    ''' rc 2.5: d 20, T 0.9, R 2.25, R1 1.35, Dflat 15.5, Dh 7.75, H 19.1. The flats give 4·15.5·0.9
    ''' = 55.8 and the corners 4·Sama = π·3.24 ≈ 10.18, so dNY ≈ 65.98·SIGY.
    ''' </summary>
    Public Sub subCALR(ByRef d As Double, ByRef T As Double, ByRef rc As Double, ByRef R As Double, ByRef SIGY As Double, ByRef dNY As Double, ByRef dMY As Double, ByRef dMP As Double)

        Dim Dflat, H As Double
        Dim Dh As Double
        Dim Sama As Double
        Dim sum As Double

        ' 補正前部材寸法
        d = d / 10
        T = T / 10
        ' The corner radius is taken from the already scaled T, so it is in the same units as d.
        R = rc * T

        ' R1 is the inner corner radius. r2 to r4 are powers of R and r5 to r7 the same powers of
        ' R1, reused by the area, inertia and plastic-moment terms.
        Dim R1, r2, r3, r4, r5, r6, r7 As Double
        R1 = R - T
        r2 = R * R
        r3 = r2 * R
        r4 = r2 * r2    'R2^2
        r5 = R1 * R1
        r6 = r5 * R1
        r7 = r5 * r5

        ' Dflat is the straight part of each side: d less two corner radii.
        Dflat = d - (2 * R)

        ' Dh, half the flat width, is how far each corner arc's centre sits from the tube axis.
        ' Below this, the inertia sum starts with the two side plates' own term Dflat³T/6. It then
        ' adds the two face plates' own term T³Dflat/6 plus their offset term Dflat·T·H²/2, where
        ' H = d−T is the centre-to-centre wall distance. Last come the four corners shifted out by
        ' Dh. dMY divides that sum by d/2; dMP adds the first moments of the same parts.
        Dh = Dflat / 2

        ' 中心間高さ
        H = d - T

        '断面積Am-------------------------------------------------------------
        Sama = 3.14159265 / 4 * (r2 - r5)

        ' 全断面軸降伏耐力
        dNY = (4 * Sama + 4 * Dflat * T) * SIGY

        '断面二次モーメントIm---------------------------------------------------
        sum = Math.Pow(Dflat, 3) * T / 6 + Math.Pow(T, 3) * Dflat / 6 + Dflat * T * H * H / 2
        '角部++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        sum = sum + (3.14159265 / 4 * (r4 - r7) + 8 / 3 * Dh * (r3 - r6) + 3.14159265 * Dh * Dh * (r2 - r5))

        ' 降伏モーメント
        dMY = ((sum) / d * 2) * SIGY

        ' 全塑性モーメント
        dMP = (Dh * T * Dh * 2 + 4 / 3 * (r3 - r6) + Dh * 3.14159265 * (r2 - r5) + Dflat * T * H) * SIGY

    End Sub

    ''' <summary>
    ''' For each of the four column indices in arrLoc, reads row 0 of m_sArrOneColumnNCBaseGraphList
    ''' as a magnitude. When that magnitude lies between dY1 and dY2, it stores in row 15 the x at
    ''' which the segment from (dX1,dY1) to (dX2,dY2) reaches it, formatted to two decimals. dY1
    ''' must be the upper end; a segment given with dY1 below dY2 never matches. Example: segment
    ''' (0,100) to (50,0) with a row value of −40 gives 0 + 60·50/100 = 30.00. A keisuu of 0 or less
    ''' skips everything, which is how the negative passes of the draw routines leave the list
    ''' untouched.
    ''' </summary>
    Public Sub calcPlotPline(ByVal arrLoc() As Integer, ByVal dX1 As Double, ByVal dY1 As Double, ByVal dX2 As Double, ByVal dY2 As Double, ByVal keisuu As Integer)

        Dim wx As Double
        If keisuu > 0 Then
            Dim i As Integer
            For i = 0 To 3
                wx = Val(m_sArrOneColumnNCBaseGraphList(0, arrLoc(i)))
                wx = Math.Abs(wx)
                If dY1 >= wx And wx >= dY2 Then
                    m_sArrOneColumnNCBaseGraphList(15, arrLoc(i)) = (dX1 + ((dY1 - wx) * (dX2 - dX1)) / (dY1 - dY2)).ToString("0.00")
                End If
            Next i
        End If

    End Sub


    ''' <summary>
    ''' Draws the square tube's lines. The straight short-term line runs from (dMY/100, 0) to (0,
    ''' dNY); it is cut at the plot limits and mirrored below zero. The ultimate curve runs from
    ''' (dMP·uu/100, 0) up to (0, uu·dNY) in three stepped segments, once with sngCof 1 and once
    ''' with −1 for negative axial force. Moments are divided by 100 before plotting; axial forces
    ''' are not. Each piece also goes to calcPlotPline, the short line for columns 3, 4, 10 and 11
    ''' and the curve for 5, 6, 12 and 13. RR is the corner radius from subCALR.
    ''' </summary>
    Public Sub subDRAWRF(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal dd As Double, ByVal TT As Double, ByVal RR As Double, ByVal SIGY As Double, ByVal dNY As Double,
                         ByVal dMY As Double, ByVal dMP As Double, ByVal lngNMax As Long, ByVal lngNMin As Long, ByVal lngMMax As Long, ByVal sngYMax As Double, ByVal sngYMin As Double, ByVal sngXMax As Double,
                         ByVal bShowImage As Boolean)

        Dim R1 As Double
        Dim i100 As Integer
        Dim R2 As Double
        Dim R3 As Double
        Dim R4 As Double
        Dim R5 As Double
        Dim H1 As Double
        Dim H2 As Double
        Dim H3 As Double
        Dim H4 As Double
        Dim i50 As Integer
        Dim HH As Double
        Dim NN As Double, mmm As Double
        Dim RH As Double, RH5 As Double
        Dim THI As Double
        Dim THM As Double
        Dim sH1 As Double
        Dim sh4 As Double

        Dim pColor As PENSet

        Dim intArrCutLocation(10) As Integer

        pColor.penStyle = System.Drawing.Drawing2D.DashStyle.Solid
        pColor.penWidth = 1

        Call setGLineType(objGin, 100, 1, -1)
        mmm = dMY / 100
        Dim mppn As Double
        Dim mxmx As Double

        Dim m As Double = mmm
        Dim n As Double = mmm
        Dim arrSPoint(3) As Double
        arrSPoint(0) = 0
        arrSPoint(1) = 0
        arrSPoint(2) = 0
        arrSPoint(3) = 0

        Dim KeisuuMag(1) As Double
        KeisuuMag(0) = dNY
        KeisuuMag(1) = dNY

        ' When an end of the short line lies beyond the plot, it is slid along the line onto the
        ' limit. At x = sngXMax the end moves to y = dNY·(mmm−sngXMax)/mmm; at y = sngYMax it
        ' moves to x = mmm·(dNY−sngYMax)/dNY. Example: mmm 100, dNY 200 and sngXMax 80 move the
        ' start from (100,0) to (80,40).
        If m > sngXMax Or dNY > sngYMax Then

            If m > sngXMax And dNY > sngYMax Then
                m = sngXMax
                arrSPoint(0) = dNY * ((mmm - sngXMax) / mmm)        '値3
                arrSPoint(2) = mmm * ((dNY - sngYMax) / dNY)        '値7
                KeisuuMag(0) = sngYMax

            ElseIf m > sngXMax Then
                m = sngXMax
                arrSPoint(0) = dNY * ((mmm - sngXMax) / mmm)        '値3

            Else
                arrSPoint(2) = mmm * ((dNY - sngYMax) / dNY)        '値7
                KeisuuMag(0) = sngYMax

            End If

        End If

        ' The lower half repeats this with −sngYMin as the limit, sngYMin being the negative end
        ' of the axis. Its y results are negated when drawn.
        If mmm > sngXMax Or dNY > -sngYMin Then

            If mmm > sngXMax And dNY > -sngYMin Then
                n = sngXMax
                arrSPoint(1) = dNY * ((mmm - sngXMax) / mmm)        '値3
                arrSPoint(3) = mmm * ((dNY + sngYMin) / dNY)        '値7
                KeisuuMag(1) = -sngYMin

            ElseIf mmm > sngXMax Then
                n = sngXMax
                arrSPoint(1) = dNY * ((mmm - sngXMax) / mmm)        '値3

            Else
                arrSPoint(3) = mmm * ((dNY + sngYMin) / dNY)        '値7
                KeisuuMag(1) = -sngYMin

            End If

        End If

        If bShowImage = True Then
            setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlShortKColor.BackColor)) '短期線
            Call DrawGLine(objGin, objPic, m, arrSPoint(0), arrSPoint(2), KeisuuMag(0), pColor)
            Call DrawGLine(objGin, objPic, n, -arrSPoint(1), arrSPoint(3), -KeisuuMag(1), pColor)
        End If

        intArrCutLocation(0) = 3
        intArrCutLocation(1) = 4
        intArrCutLocation(2) = 10
        intArrCutLocation(3) = 11

        ' The short line is passed as running from (0, dNY) down to (mmm, 0), upper end first, as
        ' calcPlotPline requires.
        Call calcPlotPline(intArrCutLocation, 0, dNY, mmm, 0, 1)

        ' uu scales both the stress ss1 and the closing axial force stu of the ultimate curve.
        ' Text that Val cannot read gives 0.
        Dim uu As Double = Val(m_strUltimate)
        Dim ss1 As Double

        ss1 = uu * SIGY
        ' R1, sna1, H1h, Dh1 and H2h recompute subCALR's inner radius, quarter-ring area, flat
        ' width, half flat width and wall centre distance from the scaled inputs.
        R1 = RR - TT
        R2 = RR * RR
        Dim r22 As Double = R1 * R1
        Dim sna1 As Double = 3.14159265 / 4 * (R2 - r22)
        Dim H1h As Double = dd - (2 * RR)
        Dim Dh1 As Double = H1h / 2
        Dim H2h As Double = dd - TT
        Dim ncof As Double

        Dim stu As Double = uu * dNY
        mxmx = dMY / 100
        mppn = dMP * uu / 100
        Dim sngCof As Double = 1

        intArrCutLocation(0) = 5
        intArrCutLocation(1) = 6
        intArrCutLocation(2) = 12
        intArrCutLocation(3) = 13

        ' The body runs twice: first with sngCof 1 for positive axial force, then with −1 for its
        ' mirror image, after which Exit Do ends the loop.
        Do

            Dim sAngle1 As Double = Dh1 / 100
            Dim sYDirect As Double
            Dim sXDirect As Double = 0
            Dim so1 As Double = 0
            Dim sAngle2 As Double
            Dim two As Double

            sAngle2 = 0 * sngCof

            ncof = mppn
            sYDirect = sAngle2
            sXDirect = ncof

            ' sCofDraw is the vertical plot limit for the current side: sngYMax above zero and
            ' −sngYMin below.
            Dim sCofDraw As Single
            If sngCof > 0 Then
                sCofDraw = CSng(sngYMax)
            Else
                sCofDraw = CSng(-sngYMin)
            End If

            ' Segment 1 moves the cut so1 across the flat part in 100 steps of Dh1/100. Axial
            ' force grows as 4·so1·TT·ss1, while the moment falls from mppn by 2·TT·so1²·ss1/100.
            ' Each step passes the new point first, because axial force is rising.
            For i100 = 0 To 99
                so1 = so1 + sAngle1
                sAngle2 = 4 * so1 * TT * ss1 * sngCof
                two = mppn - (2 * TT * so1 * so1 * ss1 / 100)
                Call calcPlotPline(intArrCutLocation, two, sAngle2, sXDirect, sYDirect, sngCof)

                ' A piece is skipped only when both of its ends are past the vertical limit, or
                ' both are past sngXMax. A piece crossing a limit is drawn whole.
                If Not (sCofDraw < Math.Abs(sYDirect) And sCofDraw < Math.Abs(sAngle2)) AndAlso Not (sngXMax < sXDirect And sngXMax < two) Then
                    If bShowImage = True Then
                        setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlUltimateKColor.BackColor)) '終局線
                        Call DrawGLine(objGin, objPic, sXDirect, sYDirect, two, sAngle2, pColor)
                    End If
                End If

                ' The new point becomes the start of the next piece, so the segments join without
                ' a gap.
                sYDirect = sAngle2
                sXDirect = two
            Next i100

            ' Segment 2 steps so1 across the inner corner radius in 39 steps of (RR−TT)/40,
            ' stopping short of R1. HH and NN are the outer and inner circular segment areas
            ' beyond the cut. RH and sH1 are their first moments, so RH5 and THI are their
            ' centroid distances.
            so1 = 0
            sAngle1 = (RR - TT) / 40
            For i50 = 0 To 38

                so1 = so1 + sAngle1

                R3 = Math.Sqrt(R2 - (so1 * so1))
                H1 = Math.Sqrt(r22 - (so1 * so1))
                R4 = Math.Atan(so1 / R3)
                R5 = Math.Atan(so1 / H1)
                H2 = Math.Sin(R4)
                H3 = Math.Sin(R5)
                H4 = Math.Cos(R4)
                THM = Math.Cos(R5)
                HH = (R2 / 2 * (3.14159265 - (2 * R4))) - (R2 * H2 * H4)
                RH = 2 / 3 * (Math.Pow(RR * H4, 3))
                NN = (r22 / 2 * (3.14159265 - (2 * R5))) - (r22 * H3 * THM)
                sH1 = 2 / 3 * (Math.Pow(R1 * THM, 3))
                RH5 = RH / HH
                THI = sH1 / NN

                sAngle2 = ((4 * Dh1 * TT) + (4 * sna1) - (2 * HH) + (2 * NN)) * ss1 * sngCof

                two = (((Dh1 + RH5) * HH * 2) - ((Dh1 + THI) * NN * 2) + (H1h * TT * H2h)) * ss1 / 100
                Call calcPlotPline(intArrCutLocation, two, sAngle2, sXDirect, sYDirect, sngCof)

                If Not (sCofDraw < Math.Abs(sYDirect) And sCofDraw < Math.Abs(sAngle2)) AndAlso Not (sngXMax < sXDirect And sngXMax < two) Then
                    If bShowImage = True Then
                        setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlUltimateKColor.BackColor)) '終局線
                        Call DrawGLine(objGin, objPic, sXDirect, sYDirect, two, sAngle2, pColor)
                    End If
                End If

                sYDirect = sAngle2
                sXDirect = two
            Next i50

            ' Segment 3 runs so1 through the wall thickness, from RR−TT to RR−TT/50, in 50 steps
            ' of TT/50. Only the outer circle is cut now. SH5, which equals RR−so1, is the corner
            ' height left beyond the cut, and it multiplies the flat width H1h.
            Dim STK As Double = TT / 50

            so1 = RR - TT - STK
            For i50 = 0 To 49
                so1 = so1 + STK
                R3 = Math.Sqrt(R2 - (so1 * so1))
                R4 = Math.Atan(so1 / R3)
                H2 = Math.Sin(R4)
                H4 = Math.Cos(R4)
                HH = (R2 / 2 * (3.14159265 - (2 * R4))) - (R2 * H2 * H4)
                sh4 = 2 / 3 * (Math.Pow(RR * H4, 3))
                Dim SH5 As Double = RR - (RR * H2)
                sAngle2 = (stu - ((2 * HH) + (2 * H1h * SH5)) * ss1) * sngCof
                two = (((Dh1 + (sh4 / HH)) * HH * 2) + (H1h * SH5 * (dd - SH5))) * ss1 / 100

                Call calcPlotPline(intArrCutLocation, two, sAngle2, sXDirect, sYDirect, sngCof)

                If Not (sCofDraw < Math.Abs(sYDirect) And sCofDraw < Math.Abs(sAngle2)) AndAlso Not (sngXMax < sXDirect And sngXMax < two) Then
                    If bShowImage = True Then
                        setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlUltimateKColor.BackColor)) '終局線
                        Call DrawGLine(objGin, objPic, sXDirect, sYDirect, two, sAngle2, pColor)
                    End If
                End If

                sYDirect = sAngle2
                sXDirect = two
            Next i50

            ' The curve closes at zero moment and axial force stu, signed for the current side.
            Dim wdNY As Double = (stu * sngCof)
            sAngle2 = wdNY
            two = 0

            Call calcPlotPline(intArrCutLocation, two, sAngle2, sXDirect, sYDirect, sngCof)

            ' This last piece uses a stricter test than the loops: it is drawn only when both of
            ' its ends lie strictly inside both limits.
            If sCofDraw > Math.Abs(sYDirect) And sCofDraw > Math.Abs(sAngle2) And
                        sngXMax > Math.Abs(sXDirect) And sngXMax > Math.Abs(two) Then

                ' 全断面軸降伏耐力
                If bShowImage = True Then
                    setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlUltimateKColor.BackColor)) '終局線
                    Call DrawGLine(objGin, objPic, sXDirect, sYDirect, two, sAngle2, pColor)
                End If

            End If
            If sngCof = -1 Then Exit Do
            sngCof = -1
        Loop

    End Sub
    ''' <summary>
    ''' Round-tube counterpart of subDRAWRF. It uses the same short-line clipping, the same
    ''' calcPlotPline columns and the same two passes. Its ultimate curve has two stepped segments:
    ''' the cut moving across the inner radius, then across the wall. SIGN is the ring area and H
    ''' the closing axial force uu·dNY. d and T arrive already scaled by subCALP.
    ''' </summary>
    Public Sub subDRAWPF(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal d As Double, ByVal T As Double, ByVal SIGY As Double, ByVal dNY As Double,
                         ByVal dMY As Double, ByVal dMP As Double, ByVal lngNMax As Long,
                         ByVal lngNMin As Long, ByVal lngMMax As Long, ByVal sngYMax As Double, ByVal sngYMin As Double, ByVal sngXMax As Double, ByVal bShowImage As Boolean)

        Dim R As Double
        Dim R1 As Double
        Dim r2 As Double
        Dim r3 As Double
        Dim r4 As Double
        Dim r5 As Double
        Dim H As Double
        Dim SH As Double
        Dim H1 As Double
        Dim H2 As Double
        Dim H3 As Double
        Dim H4 As Double
        Dim CN As Double
        Dim DRX As Double
        Dim DRP As Double
        Dim DRY As Double
        Dim DRS As Double
        Dim sy As Double
        Dim x As Double
        Dim i100 As Integer
        Dim i50 As Integer
        Dim SIGN As Double
        Dim mmm As Double
        Dim mxmx As Double
        Dim mppn As Double
        Dim dcof As Double
        Dim uu As Double
        Dim ss1 As Double
        Dim intArrCutLocation(10) As Integer
        Dim sngCof As Double

        Dim pColor As PENSet
        pColor.penStyle = System.Drawing.Drawing2D.DashStyle.Solid
        pColor.penWidth = 1


        mmm = dMY / 100

        Dim m As Double = mmm
        Dim n As Double = mmm
        Dim arrSPoint(3) As Double
        arrSPoint(0) = 0
        arrSPoint(1) = 0
        arrSPoint(2) = 0
        arrSPoint(3) = 0

        Dim KeisuuMag(1) As Double
        KeisuuMag(0) = dNY
        KeisuuMag(1) = dNY


        If m > sngXMax Or dNY > sngYMax Then

            If m > sngXMax And dNY > sngYMax Then
                m = sngXMax
                arrSPoint(0) = dNY * ((mmm - sngXMax) / mmm)        '値3
                arrSPoint(2) = mmm * ((dNY - sngYMax) / dNY)        '値7
                KeisuuMag(0) = sngYMax

            ElseIf m > sngXMax Then
                m = sngXMax
                arrSPoint(0) = dNY * ((mmm - sngXMax) / mmm)        '値3

            Else
                arrSPoint(2) = mmm * ((dNY - sngYMax) / dNY)        '値7
                KeisuuMag(0) = sngYMax

            End If

        End If

        If mmm > sngXMax Or dNY > -sngYMin Then

            If mmm > sngXMax And dNY > -sngYMin Then
                n = sngXMax
                arrSPoint(1) = dNY * ((mmm - sngXMax) / mmm)        '値3
                arrSPoint(3) = mmm * ((dNY + sngYMin) / dNY)        '値7
                KeisuuMag(1) = -sngYMin

            ElseIf mmm > sngXMax Then
                n = sngXMax
                arrSPoint(1) = dNY * ((mmm - sngXMax) / mmm)        '値3

            Else
                arrSPoint(3) = mmm * ((dNY + sngYMin) / dNY)        '値7
                KeisuuMag(1) = -sngYMin

            End If

        End If


        If bShowImage = True Then
            setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlShortKColor.BackColor)) '短期線
            Call DrawGLine(objGin, objPic, m, arrSPoint(0), arrSPoint(2), KeisuuMag(0), pColor)
            Call DrawGLine(objGin, objPic, n, -arrSPoint(1), arrSPoint(3), -KeisuuMag(1), pColor)
        End If

        intArrCutLocation(0) = 3
        intArrCutLocation(1) = 4
        intArrCutLocation(2) = 10
        intArrCutLocation(3) = 11

        Call calcPlotPline(intArrCutLocation, 0, dNY, mmm, 0, 1)

        uu = Val(m_strUltimate)

        ss1 = uu * SIGY
        R = d / 2
        R1 = R - T
        r2 = R * R
        r3 = R1 * R1
        SIGN = 3.14159265 * (r2 - r3)

        H = uu * dNY

        mxmx = dMY / 100
        mppn = dMP * uu / 100

        ' This value is replaced inside the loop by R1/100 before it is used.
        dcof = R1 / 150
        sngCof = 1

        intArrCutLocation(0) = 5
        intArrCutLocation(1) = 6
        intArrCutLocation(2) = 12
        intArrCutLocation(3) = 13

        Do
            dcof = R1 / 100
            Dim xdirect As Double = 0
            Dim ydirect As Double = 0

            Dim sN As Double = mppn
            Dim syPrev As Double = ydirect
            Dim sxPrev As Double = sN

            Dim sCofDraw As Single
            If sngCof > 0 Then
                sCofDraw = CSng(sngYMax)
            Else
                sCofDraw = CSng(-sngYMin)
            End If

            ' Segment 1 moves xdirect from R1/100 to 0.99·R1 in 99 steps. DRX and DRY are the
            ' outer and inner circular segment areas beyond the cut, and DRP and DRS their first
            ' moments. The axial force is the ring area less twice the ring part beyond the cut;
            ' the moment is twice that part's first moment, divided by 100.
            For i100 = 1 To 99
                xdirect = xdirect + dcof

                r4 = Math.Sqrt(r2 - (xdirect * xdirect))
                SH = Math.Sqrt(r3 - (xdirect * xdirect))
                r5 = Math.Atan(xdirect / r4)
                H1 = Math.Atan(xdirect / SH)
                H2 = Math.Sin(r5)
                H3 = Math.Sin(H1)
                H4 = Math.Cos(r5)
                CN = Math.Cos(H1)
                DRX = (((r2 / 2) * ((3.14159265) - (2 * r5))) - (r2 * H2 * H4))
                DRP = 2 / 3 * (Math.Pow(R * H4, 3))
                DRY = ((r3 / 2) * ((3.14159265) - (2 * H1))) - (r3 * H3 * CN)
                DRS = 2 / 3 * (Math.Pow(R1 * CN, 3))

                sy = (SIGN - ((DRX - DRY) * 2)) * ss1 * sngCof
                x = (DRP - DRS) * 2 * ss1 / 100

                Call calcPlotPline(intArrCutLocation, x, sy, sxPrev, syPrev, sngCof)

                ' Unlike subDRAWRF, both x ends here are compared as absolute values.
                If Not (sCofDraw < Math.Abs(syPrev) And sCofDraw < Math.Abs(sy)) AndAlso Not (sngXMax < Math.Abs(sxPrev) And sngXMax < Math.Abs(x)) Then
                    If bShowImage = True Then
                        setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlUltimateKColor.BackColor)) '終局線
                        Call DrawGLine(objGin, objPic, sxPrev, syPrev, x, sy, pColor)
                    End If
                End If

                syPrev = sy
                sxPrev = x

            Next i100

            ' Segment 2 starts at R1 and moves outward through the wall in 50 steps of T/50,
            ' ending at R − T/50.
            dcof = T / 50
            xdirect = R1 - dcof

            For i50 = 0 To 49
                xdirect = xdirect + dcof

                r4 = Math.Sqrt(r2 - (xdirect * xdirect))

                r5 = Math.Atan(xdirect / r4)

                H2 = Math.Sin(r5)
                H4 = Math.Cos(r5)
                DRX = (((r2 / 2) * ((3.14159265) - (2 * r5))) - (r2 * H2 * H4))
                DRP = 2 / 3 * (Math.Pow(R * H4, 3))

                sy = ((SIGN - (DRX * 2)) * ss1 * sngCof)
                x = (DRP * 2 * ss1 / 100)

                Call calcPlotPline(intArrCutLocation, x, sy, sxPrev, syPrev, sngCof)

                If Not (sCofDraw < Math.Abs(syPrev) And sCofDraw < Math.Abs(sy)) AndAlso Not (sngXMax < Math.Abs(sxPrev) And sngXMax < Math.Abs(x)) Then
                    If bShowImage = True Then
                        setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlUltimateKColor.BackColor)) '終局線
                        Call DrawGLine(objGin, objPic, sxPrev, syPrev, x, sy, pColor)
                    End If
                End If


                syPrev = sy
                sxPrev = x
            Next i50


            ' The curve closes at zero moment and axial force H, signed for the current side.
            sy = H * sngCof
            x = 0

            Call calcPlotPline(intArrCutLocation, x, sy, sxPrev, syPrev, sngCof)

            If sCofDraw > Math.Abs(syPrev) And sCofDraw > Math.Abs(sy) And sngXMax > Math.Abs(sxPrev) And sngXMax > Math.Abs(x) Then

                If bShowImage = True Then
                    setGLineType(objGin, -1, -1, getIntFromColor(frmMain.pnlUltimateKColor.BackColor)) '終局線
                    Call DrawGLine(objGin, objPic, sxPrev, syPrev, x, sy, pColor)
                End If

            End If
            If sngCof = -1 Then Exit Do
            sngCof = -1

        Loop

    End Sub

    ''' <summary>
    ''' Every line drawn on the graph goes through here. The colour comes from the caller's own
    ''' setGLineType call made just before; this routine passes 0.3 as the second setting, then
    ''' NCaddLine adds the segment in graph coordinates.
    ''' </summary>
    Private Sub DrawGLine(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double, ByVal pPen As PENSet)
        '//※グラフ上にラインを作図するための共通プロシージャ
        '//処理概要：グラフコントロールで線を描画するための共通サブルーチン
        '//引数：objGin - グラフオブジェクト変数
        '//　　　objPic - 描画先の「PictureBox」オブジェクト変数
        '//　　　dX1 - 座標１グラフＸ座標
        '//　　　dY1 - 座標１グラフＹ座標
        '//　　　dX2 - 座標２グラフＸ座標
        '//　　　dY2 - 座標２グラフＹ座標
        '//　　　pPen - 線種設定構造体
        '//対応PG：_P

        Call setGLineType(objGin, -1, 0.3, -1)      '線種設定
        Call NCaddLine(objGin, objPic, dx1, dy1, dx2, dy2)

    End Sub


End Module
