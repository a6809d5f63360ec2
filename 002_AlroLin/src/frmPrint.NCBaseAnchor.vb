' Lays out one printed page for an NC base column anchor check by placing text, lines and an image
' at computed positions. Labels and values sit in fixed x columns, while nPrX moves down the page
' by nLine per row, so each block's position depends on how many rows came before it. Pillar data,
' environment values and the precomputed graph list fill sections 1 and 2. Section 4 runs
' calcEachCase_PillarAnchor for case 2 and then case 3, copying results out of m_pAnchorCalc after
' each call before the next one runs. Drawing starts by clearing earlier images and ends with
' moveHome.
Option Strict Off
Option Explicit On
Imports AlroLin.gDefine
Imports AlroLin.gCommon
Imports AlroLin.mdlDrawKeyPlan
Imports AlroLin.mdlAnchor

Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    Private Sub draw_NCBaseAnchor()
        ' Despite its name, nPrX is the vertical position of the current row; it starts at 0 at
        ' the top of the page.
        Dim nPrX As Integer = 0 '' y座標値
        Dim nPrY As Integer
        ' Each row advance adds this amount, so two advances move the cursor 8 units down the
        ' page.
        Dim nLine As Double = 4.0  '' の改行数
        Dim strLine As String '' 行テキスト
        Dim nCnt As Integer '' Count
        ' In this grid the first index is the table column (1 to 6) and the second is the table
        ' row (1 to 12), as read by the print loop below.
        Dim str(20, 30) As String
        '' イメージ、線の消去
        clearAllImages(g_ginPrint, picPrint)
        '' 用紙枠の描画
        drawPaperFrame()

        '' 細線に変更
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))
        '' ページ数追加 (右寄せ)
        PRaddText(m_dPrRight, nPrX, "Page " & CStr(getPrintPage()), 9, 3)
        '' 改行する
        nPrX = nPrX + nLine

        '' タイトル、印刷日時
        strLine = m_AppName & "  荷重条件：" & m_strShortLoad
        ' The title and the date share this row. The date is right-aligned at m_dPrRight, so the
        ' two do not overlap as long as the title is short.
        PRaddText(0, nPrX, strLine, 7, 3)
        '' 印刷日時追加 (右寄せ)
        strLine = Now.ToString("yyyy/MM/dd")
        PRaddText(m_dPrRight, nPrX, strLine, 9, 3)

        '' fileName
        '' 改行する
        nPrX = nPrX + nLine

        ' Printed on its own row so the separator line below can be drawn at this same y.
        strLine = "File Name[" & getNCBaseFileName() & "]"
        PRaddText(0, nPrX, strLine, 7, 3)

        '' 線を印刷
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.LightGray))
        ' Drawn in light gray because the line type was just switched. The bottom margin line is
        ' drawn in the same color, and the type is set back to black before any further text.
        PRaddLine(0, nPrX, m_dPrRight, nPrX, 0, 0.3, 100, 102)
        '' 印刷可能ラインを印刷
        PRaddLine(0, m_dPrBottom, m_dPrRight, m_dPrBottom, 0, 0.3, 100, 102)
        '' 細線に変更
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

        '' 2.0行改行
        nPrX = nPrX + nLine
        nPrX = nPrX + nLine
        PRaddText(0, nPrX, "【RC柱型部 せん断力及びｱﾝｶｰﾎﾞﾙﾄ定着計算】", 7, 3)

        Dim yLabel As String
        Dim xLabel As String
        Dim Sum As Integer

        Dim Start, Count As Integer
        Dim strData As String
        Dim sX As Integer
        Dim sY As Integer
        Dim Bitmap As Bitmap
        Dim ResultLog As Double
        Dim ResultLog2 As Double

        '' 1行改行
        nPrX = nPrX + nLine
        '' タイトル追加
        PRaddText(0, nPrX, "１.ＲＣ柱型部情報", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "グループ", 7, 3)
        PRaddText(50, nPrX, m_pillar.strColumnGroup, 7, 3)
        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "通りﾗﾍﾞﾙ", 7, 3)

        ' The "X" lookup is stored in yLabel and printed after the X mark, and the "Y" lookup is
        ' stored in xLabel and printed after the Y mark.
        yLabel = getKeyPlanLabel("X", m_pillar.strXMark)
        xLabel = getKeyPlanLabel("Y", m_pillar.strYMark)

        PRaddText(50, nPrX, "X" + m_pillar.strXMark + "(" + yLabel + ")" + _
        "," + "Y" + m_pillar.strYMark + "(" + xLabel + ")", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "柱符号", 7, 3)
        PRaddText(50, nPrX, m_pillar.strPillarName, 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "鋼管記号", 7, 3)
        PRaddText(50, nPrX, m_pillar.strPillarModel, 7, 3)
        PRaddText(80, nPrX, "材質", 7, 3)
        PRaddText(95, nPrX, m_pillar.strPillarMaterial, 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "NCﾍﾞｰｽ型式", 7, 3)
        PRaddText(50, nPrX, m_pillar.strNCBaseModel, 7, 3)
        PRaddText(80, nPrX, "領域", 7, 3)
        ' The numeric region code selects its display text from m_strColumnCorT.
        PRaddText(95, nPrX, m_strColumnCorT(m_pillar.nColumnCorT), 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "RC柱型径", 7, 3)
        PRaddText(25, nPrX, "DC", 7, 3)
        PRaddText(65, nPrX, m_pillar.dPillarSize.ToString, 9, 3)
        PRaddText(65, nPrX, "mm", 7, 3)

        PRaddText(80, nPrX, "ｺﾝｸﾘｰﾄFc", 7, 3)
        PRaddText(110, nPrX, m_Env.dFcValue.ToString, 9, 3)
        PRaddText(110, nPrX, "N/㎟", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "立上り筋", 7, 3)
        PRaddText(25, nPrX, "合計本数-径", 7, 3)
        ' Both per-side counts are added, doubled, and 4 is subtracted. For example, X=4 and Y=3
        ' give (4+3)*2-4 = 10, printed as "10-D" followed by the radius text.
        PRaddText(50, nPrX, CStr((m_pillar.nReinforcementNumberX + m_pillar.nReinforcementNumberY) * 2 - 4) _
        & "-" & "D" & m_pillar.strReinforcementRadius, 7, 3)

        PRaddText(80, nPrX, "材質", 7, 3)
        PRaddText(95, nPrX, m_pillar.strReinforcementMaterial, 7, 3)

        nPrX = nPrX + nLine
        PRaddText(25, nPrX, "一辺当り本数", 7, 3)
        PRaddText(65, nPrX, m_pillar.nReinforcementNumberX.ToString, 9, 3)
        PRaddText(65, nPrX, "本", 7, 3)

        Dim strFuk As String = "" '' フック本数
        Dim strFukFrom As String = "" '' フック設置場所

        Dim FukNum2 As Integer
        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "ﾌｯｸ本数", 7, 3)
        ' Only 0 and 2 have specific labels. Any other hook count, including negative values, is
        ' shown as all bars hooked.
        Select Case m_pillar.nHookNum
            Case 0
                strFukFrom = "(なし)"
            Case 2
                strFukFrom = "(四隅)"
            Case Else
                strFukFrom = "(全数フック付)"
        End Select
        PRaddText(25, nPrX, strFukFrom, 7, 3)

        ' Gives 0 for no hooks and (n-1)*4 otherwise: a value of 2 gives 4 hooks (one per corner)
        ' and a value of 3 gives 8.
        FukNum2 = CInt(IIf(m_pillar.nHookNum = 0, 0, m_pillar.nHookNum - 1) * 4)
        strFuk = CStr(FukNum2)
        PRaddText(65, nPrX, strFuk, 9, 3)
        PRaddText(65, nPrX, "本", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "ﾌｰﾌﾟ筋", 7, 3)
        PRaddText(25, nPrX, "呼径", 7, 3)
        PRaddText(50, nPrX, "D" & m_pillar.strHoopRadius, 7, 3)
        PRaddText(80, nPrX, "材質", 7, 3)
        PRaddText(95, nPrX, m_pillar.strHoopMaterial, 7, 3)

        nPrX = nPrX + nLine
        PRaddText(25, nPrX, "本数", 7, 3)
        PRaddText(65, nPrX, CStr(m_pillar.nHoopNumberX), 9, 3)
        PRaddText(65, nPrX, "本", 7, 3)

        PRaddText(80, nPrX, "間隔", 7, 3)
        PRaddText(110, nPrX, m_pillar.strHoopPitch, 9, 3)
        PRaddText(110, nPrX, "mm", 7, 3)


        ' col2 is reused twice: first as a 0 or 5 row offset for the X and Y label blocks, then as
        ' the source column index into the graph list.
        Dim col2 As Integer = 0

        ' Sets both the table height in rows and the number of grid rows printed. Rows filled
        ' beyond this are not drawn.
        Dim Line_Num As Integer = 12
        Dim row As Integer

        Dim col As Integer

        ' Saves the row above the shear table so the pillar image can later be placed beside the
        ' table rather than below it.
        nPrY = nPrX
        nPrX = nPrX + nLine
        nPrX = nPrX + nLine
        'せん断計算
        PRaddText(0, nPrX, "２.RC柱型せん断力の検定", 7, 3)

        '' 罫線の描画

        nCnt = Line_Num

        ' Horizontal rules: rows 0, 2, 7 and 12 span the full width from x=0, row 1 starts at x=25
        ' under the header, and the other rows start at x=5 so the X/Y label column stays open.
        PRaddLine(0, nPrX + (nLine * 0), 105, nPrX + (nLine * 0), 0, 0.3, 100, 102)
        PRaddLine(25, nPrX + (nLine * 1), 105, nPrX + (nLine * 1), 0, 0.3, 100, 102)
        PRaddLine(0, nPrX + (nLine * 2), 105, nPrX + (nLine * 2), 0, 0.3, 100, 102)

        Dim i As Integer
        i = 3
        Do While i <= 6
            PRaddLine(5, nPrX + (nLine * i), 105, nPrX + (nLine * i), 0, 0.3, 100, 102)
            i = i + 1
        Loop


        PRaddLine(0, nPrX + (nLine * 7), 105, nPrX + (nLine * 7), 0, 0.3, 100, 102)


        i = 8
        '' 横線を描画
        Do While i <= (nCnt - 1)
            PRaddLine(5, nPrX + (nLine * i), 105, nPrX + (nLine * i), 0, 0.3, 100, 102)
            i = i + 1
        Loop

        PRaddLine(0, nPrX + (nLine * nCnt), 105, nPrX + (nLine * nCnt), 0, 0.3, 100, 102)
        ' Vertical rules at x = 0, 5, 25, 45, 65, 85 and 105 match the text offsets of 0, 5, 25,
        ' 45, 65 and 85 that the print loop builds from Sum.
        PRaddLine(0, nPrX, 0, nPrX + (nLine * nCnt), 0, 0.3, 100, 102)
        PRaddLine(5, nPrX + (nLine * 2), 5, nPrX + (nLine * nCnt), 0, 0.3, 100, 102)
        PRaddLine(25, nPrX + (nLine * 0), 25, nPrX + (nLine * nCnt), 0, 0.3, 100, 102)
        PRaddLine(45, nPrX + (nLine * 1), 45, nPrX + (nLine * nCnt), 0, 0.3, 100, 102)
        PRaddLine(65, nPrX + (nLine * 0), 65, nPrX + (nLine * nCnt), 0, 0.3, 100, 102)
        PRaddLine(85, nPrX + (nLine * 0), 85, nPrX + (nLine * nCnt), 0, 0.3, 100, 102)
        PRaddLine(105, nPrX + (nLine * 0), 105, nPrX + (nLine * nCnt), 0, 0.3, 100, 102)



        '' 1行改行
        nPrX = nPrX + nLine

        ' The direction labels sit in the middle of each five-row block: rows 3 to 7 for X and
        ' rows 8 to 12 for Y.
        str(1, 5) = " X"
        str(1, 10) = " Y"


        ' The loop runs twice and writes the same five case labels into column 2, first at rows 3
        ' to 7 and then at rows 8 to 12.
        For row = 0 To 1 Step 1

            If row = 0 Then
                col2 = 0
            Else
                col2 = 5
            End If

            str(2, 3 + col2) = " 長期L"
            str(2, 4 + col2) = m_strShortL
            str(2, 5 + col2) = m_strShortR
            str(2, 6 + col2) = " 終局 L"
            str(2, 7 + col2) = " 終局 R"


        Next

        str(3, 1) = "       せん断力(kN)"
        str(5, 1) = "  応力/耐力"
        str(6, 1) = "    判定"
        str(3, 2) = "    応力"
        str(4, 2) = "    耐力"
        str(5, 2) = "      Q"
        str(6, 2) = "      Q"


        ' Maps table column col to a source column in the graph list: 0 stays 0, 1 to 5 become 3
        ' to 7, and 6 and above gain 4, so col 6 reads column 10 and source columns 1, 2, 8 and 9
        ' are skipped. Source rows 3, 4, 8 and 10 supply stress, capacity, ratio and judgement.
        For col = 0 To 16
            col2 = col
            If (col > 0) Then col2 = col + 2
            If (col > 5) Then col2 = col + 4

            str(3, col + 3) = m_sArrOneColumnPillarGraphList(3, col2)
            str(4, col + 3) = m_sArrOneColumnPillarGraphList(4, col2)
            str(5, col + 3) = m_sArrOneColumnPillarGraphList(8, col2)
            str(6, col + 3) = "     " + m_sArrOneColumnPillarGraphList(10, col2)

        Next
        Dim Point_X_Prev As String
        ' Starts one row below the table top, because nPrX was advanced once after the rules were
        ' drawn, so grid row 1 prints in the first band.
        Point_X_Prev = nPrX
        For Start = 1 To Line_Num Step 1
            Sum = 0

            For Count = 1 To 6 Step 1

                strData = str(Count, Start)
                sX = 7
                sY = 0
                ' Only body rows (3 and up) in columns 3 to 5 are treated as numbers. They get
                ' font size 9, an 18-unit shift within the cell, two decimals and padding to 8
                ' characters. Val turns empty or non-numeric text into 0, so such cells print as
                ' "0.00".
                If Start >= 3 And Count > 2 And Count < 6 Then
                    sX = 9
                    sY = 3 * 6

                    '' 予め発生したエラーは全て消す
                    strData = Val(strData).ToString("0.00").PadLeft(8)

                End If


                PRaddText(Sum + sY, Point_X_Prev, strData, sX, 3)
                ' Column 1 is only 5 units wide and every other column is 20, giving x offsets of
                ' 0, 5, 25, 45, 65 and 85.
                If (Count = 1) Then
                    Sum = Sum + 5
                Else
                    Sum = Sum + 20

                End If

            Next

            Point_X_Prev = Point_X_Prev + nLine
        Next

        ' Returns to the saved row so the image lines up with the top of the shear section.
        nPrX = nPrY

        nPrX = nPrX + nLine
        nPrX = nPrX + nLine

        ' The pillar is drawn into a 200x200 bitmap and then scaled into a 40x40 area to the right
        ' of the table, which ends at x=105.
        Bitmap = New Bitmap(200, 200)

        drawBMPPillar(Bitmap)
        PRaddImage(115, nPrX, 40, 40, Bitmap)

        ' nPrY plus 2 rows plus 14 rows puts section 3 at nPrY+16 rows. The table occupies rows
        ' nPrY+2 to nPrY+14, so this leaves a two-row gap (8 units) below it.
        nPrX = nPrX + (nLine * 14)
        PRaddText(0, nPrX, "３.基礎梁配筋情報", 7, 3)

        nPrX = nPrX + nLine

        ' Both branches advance nPrX by two rows, so the section that follows starts at the same
        ' height whichever mode is set.
        If m_pillar.nCalcMode = 0 Then

            PRaddText(10, nPrX, "-------", 7, 3)
            nPrX = nPrX + nLine

            nPrX = nPrX + nLine
        Else

            PRaddText(10, nPrX, "算入する基礎梁本数", 7, 3)
            PRaddText(65, nPrX, m_pAnchorCalc.dValidBaseBeamNum.ToString, 9, 3)
            PRaddText(65, nPrX, "本", 7, 3)
            nPrX = nPrX + nLine

            PRaddText(10, nPrX, "ｽﾀﾗｯﾌﾟ形状", 7, 3)
            PRaddText(30, nPrX, "呼径", 7, 3)
            PRaddText(50, nPrX, "D" & CStr(m_pillar.nBaseStirDiameter), 7, 3)

            PRaddText(80, nPrX, "材質", 7, 3)
            PRaddText(95, nPrX, m_pillar.strBaseStirMaterial, 7, 3)


            nPrX = nPrX + nLine
            PRaddText(10, nPrX, "の補強筋", 7, 3)
            PRaddText(30, nPrX, "本数", 7, 3)
            PRaddText(65, nPrX, CStr(m_pillar.nBaseStirNum), 9, 3)
            PRaddText(65, nPrX, "本", 7, 3)

            PRaddText(80, nPrX, "間隔", 7, 3)
            PRaddText(110, nPrX, CStr(m_pillar.nBaseStirPitch), 9, 3)
            PRaddText(110, nPrX, "mm", 7, 3)

        End If

        nPrX = nPrX + nLine
        nPrX = nPrX + nLine
        PRaddText(0, nPrX, "４.定着計算（定着計算ﾌﾛｰ及び準拠基準等は別途資料による）", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "ｺｰﾝ破壊面内に入る立上り筋の付着耐力及び基礎梁ｽﾀﾗｯﾌﾟ形状の補強筋の引張耐力の合計がｱﾝｶｰﾎﾞﾙﾄ", 7, 3)
        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "の引張耐力の合計より大きいことを確認する。", 7, 3)
        nPrX = nPrX + nLine
        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "計算結果及び判定", 7, 3)

        ' 横線を描画
        PRaddLine(10, nPrX + (nLine * 0), 150, nPrX + (nLine * 0), 0, 0.5, 100, 102)
        ' Rules are drawn at rows 0, 3, 4 and 5. The three header rows share a single band, and
        ' each result row (short-term and ultimate) has its own band. The outer lines are 0.5
        ' thick and the inner ones 0.2.
        PRaddLine(10, nPrX + (nLine * 3), 150, nPrX + (nLine * 3), 0, 0.2, 100, 102)
        PRaddLine(10, nPrX + (nLine * 4), 150, nPrX + (nLine * 4), 0, 0.2, 100, 102)
        PRaddLine(10, nPrX + (nLine * 5), 150, nPrX + (nLine * 5), 0, 0.5, 100, 102)

        ' 縦線を描画

        nCnt = 5

        ' Vertical rules every 20 units from 10 to 150 frame the label column and the six result
        ' columns headed ① to ⑥.
        PRaddLine(10, nPrX + (nLine * 0), 10, nPrX + (nLine * nCnt), 0, 0.5, 100, 102)
        PRaddLine(30, nPrX + (nLine * 0), 30, nPrX + (nLine * nCnt), 0, 0.2, 100, 102)
        PRaddLine(50, nPrX + (nLine * 0), 50, nPrX + (nLine * nCnt), 0, 0.2, 100, 102)
        PRaddLine(70, nPrX + (nLine * 0), 70, nPrX + (nLine * nCnt), 0, 0.2, 100, 102)
        PRaddLine(90, nPrX + (nLine * 0), 90, nPrX + (nLine * nCnt), 0, 0.2, 100, 102)
        PRaddLine(110, nPrX + (nLine * 0), 110, nPrX + (nLine * nCnt), 0, 0.2, 100, 102)
        PRaddLine(130, nPrX + (nLine * 0), 130, nPrX + (nLine * nCnt), 0, 0.2, 100, 102)
        PRaddLine(150, nPrX + (nLine * 0), 150, nPrX + (nLine * nCnt), 0, 0.5, 100, 102)

        nPrX = nPrX + nLine

        PRaddText(40, nPrX, "①ｱﾝｶｰﾎﾞﾙﾄ", 8, 3)
        PRaddText(60, nPrX, "②立上筋", 8, 3)
        PRaddText(80, nPrX, "③ｽﾀﾗｯﾌﾟ形状", 8, 3)
        PRaddText(100, nPrX, "④合計耐力", 8, 3)
        PRaddText(120, nPrX, "⑤" & "　　　　　", 8, 3)


        nPrX = nPrX + nLine
        PRaddText(40, nPrX, "引張耐力", 8, 3)
        PRaddText(60, nPrX, "付着耐力", 8, 3)
        PRaddText(80, nPrX, "の補強筋の", 8, 3)
        PRaddText(100, nPrX, "(②+③)", 8, 3)
        PRaddText(120, nPrX, "①AB引張耐力", 8, 3)
        PRaddText(140, nPrX, "⑥判定", 8, 3)


        nPrX = nPrX + nLine
        PRaddText(40, nPrX, "     (kN)", 8, 3)

        PRaddText(60, nPrX, "     (kN)", 8, 3)

        PRaddText(80, nPrX, "引張耐力(kN)", 8, 3)
        PRaddText(100, nPrX, "     (kN)", 8, 3)
        PRaddText(120, nPrX, "/④合計耐力", 8, 3)

        Dim inSysChkType As Integer
        Dim sysChkType As Integer

        ' inSysChkType has not been assigned yet, so it still holds the Integer default 0, and
        ' sysChkType becomes 0. That value is passed in the final call below.
        sysChkType = inSysChkType

        inSysChkType = 2
        ' Case 2 fills m_pAnchorCalc for the short-term row. The three values are copied into
        ' locals next because the case 3 call runs before section 4's detail lines are printed.
        calcEachCase_PillarAnchor(inSysChkType, True)

        Dim Syuku As Double
        Dim TensileStress As Double
        Dim ShortAnchorStress As Double
        Dim ShortDsrtTensileStr As Double
        Dim TenDK As Double

        ShortAnchorStress = m_pAnchorCalc.dAnchorStress
        ShortDsrtTensileStr = m_pAnchorCalc.dStressSum
        TenDK = m_pAnchorCalc.dStirStrength

        nPrX = nPrX + nLine
        '' ④合計耐力

        PRaddText(20, nPrX, "短期", 8, 3)
        PRaddText(45, nPrX, m_pAnchorCalc.dAnchorStress.ToString("0.00"), 9, 3)
        PRaddText(65, nPrX, m_pAnchorCalc.dStressSum.ToString("0.00"), 9, 3)
        PRaddText(85, nPrX, m_pAnchorCalc.dStirStrength.ToString("0.00"), 9, 3)

        ' Column ④ is the sum of ② (bond) and ③ (stirrup reinforcement).
        PRaddText(105, nPrX, ((m_pAnchorCalc.dStressSum + m_pAnchorCalc.dStirStrength).ToString("0.00")), 9, 3)


        ' Ratio of ① to ④. For example, 100 / (150 + 50) prints 0.50. If ④ is 0, the Double
        ' division gives Infinity (or NaN when ① is also 0) instead of raising an error.
        Syuku = (m_pAnchorCalc.dAnchorStress) / (m_pAnchorCalc.dStressSum + m_pAnchorCalc.dStirStrength)
        PRaddText(125, nPrX, Syuku.ToString("0.00"), 9, 3)

        ' m_strJudge is read straight after the case 2 call, before the next calculation runs.
        PRaddText(140, nPrX, m_strJudge, 8, 3)


        inSysChkType = 3
        ' Case 3 gives the ultimate row. Its anchor, bond and stirrup values are saved in
        ' TensileStress, ResultLog and ResultLog2 for the detail lines printed later.
        calcEachCase_PillarAnchor(inSysChkType, True)
        TensileStress = m_pAnchorCalc.dAnchorStress
        ResultLog = m_pAnchorCalc.dStressSum
        ResultLog2 = m_pAnchorCalc.dStirStrength

        nPrX = nPrX + nLine
        '' ④合計耐力

        PRaddText(20, nPrX, "終局", 8, 3)
        PRaddText(45, nPrX, m_pAnchorCalc.dAnchorStress.ToString("0.00"), 9, 3)
        PRaddText(65, nPrX, m_pAnchorCalc.dStressSum.ToString("0.00"), 9, 3)
        PRaddText(85, nPrX, m_pAnchorCalc.dStirStrength.ToString("0.00"), 9, 3)

        PRaddText(105, nPrX, (m_pAnchorCalc.dStressSum + m_pAnchorCalc.dStirStrength).ToString("0.00"), 9, 3)

        Syuku = (m_pAnchorCalc.dAnchorStress) / (m_pAnchorCalc.dStressSum + m_pAnchorCalc.dStirStrength)
        PRaddText(125, nPrX, Syuku.ToString("0.00"), 9, 3)

        PRaddText(140, nPrX, m_strJudge, 8, 3)

        inSysChkType = sysChkType
        ' The calculation is run once more with the saved type (0) and False, after both printed
        ' cases have been taken.
        calcEachCase_PillarAnchor(inSysChkType, False)

        nPrX = nPrX + nLine
        nPrX = nPrX + nLine


        PRaddText(10, nPrX, "①ｱﾝｶｰﾎﾞﾙﾄ引張耐力", 7, 3)
        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "ｱﾝｶｰﾎﾞﾙﾄ本数", 7, 3)
        PRaddText(65, nPrX, m_pNCModel.nBaseNumber.ToString, 9, 3)
        PRaddText(65, nPrX, "本", 7, 3)

        PRaddText(80, nPrX, "径", 7, 3)
        PRaddText(115, nPrX, m_pNCModel.strNCBoltSize, 9, 3)
        PRaddText(115, nPrX, "mm", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(25, nPrX, "Ty(1本当り)", 7, 3)
        PRaddText(65, nPrX, m_pNCModel.strTyValue, 9, 3)
        PRaddText(65, nPrX, "kN", 7, 3)

        PRaddText(80, nPrX, "Tu(1本当り)", 7, 3)
        PRaddText(115, nPrX, m_pNCModel.strTuValue, 9, 3)
        PRaddText(115, nPrX, "kN", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(25, nPrX, "短期引張耐力", 7, 3)
        ' Uses the short-term value saved after case 2, because m_pAnchorCalc has since been
        ' recalculated.
        PRaddText(65, nPrX, ShortAnchorStress.ToString("0.00"), 9, 3)
        PRaddText(65, nPrX, "kN", 7, 3)

        PRaddText(80, nPrX, "終局引張耐力", 7, 3)
        PRaddText(115, nPrX, TensileStress.ToString("0.00"), 9, 3)
        PRaddText(115, nPrX, "kN", 7, 3)


        nPrX = nPrX + nLine
        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "②立上筋付着耐力（ﾌｯｸ付の時はその分も含む。τi*li*ψi≧fi*Ai の時はτi*li*ψi=fi*Ai とする）", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "短期許容付着応力度   τy =", 7, 3)
        ' The stored stress is multiplied by 10 for display with three decimals, so a stored 0.18
        ' prints as 1.800.
        PRaddText(65, nPrX, (m_pAnchorCalc.dPermitAdhesibleStressShort * 10).ToString("0.000"), 9, 3)
        PRaddText(65, nPrX, "N/㎟", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "付着信頼強度　　　  τbu =", 7, 3)
        PRaddText(65, nPrX, (m_pAnchorCalc.dPermitAdhesibleStressFinal * 10).ToString("0.000"), 9, 3)
        PRaddText(65, nPrX, "N/㎟", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "短期　Στyi  * li * ψi =", 7, 3)
        ' Shows the short-term bond total captured after case 2. The ultimate total on the next
        ' line comes from the case 3 copy.
        PRaddText(65, nPrX, ShortDsrtTensileStr.ToString("0.00"), 9, 3)
        PRaddText(65, nPrX, "kN", 7, 3)

        PRaddText(80, nPrX, "li：立上筋有効付着長さ（ｺｰﾝ破壊面内）(mm)", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "終局　Στbui * li * ψi =", 7, 3)
        PRaddText(65, nPrX, ResultLog.ToString("0.00"), 9, 3)
        PRaddText(65, nPrX, "kN", 7, 3)


        PRaddText(80, nPrX, "ψi：立上り筋周長(mm)", 7, 3)


        nPrX = nPrX + nLine
        PRaddText(80, nPrX, "Ai：立上り筋断面積(㎟)", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(80, nPrX, "fi：立上り筋許容引張応力度(N/㎟)", 7, 3)

        nPrX = nPrX + nLine
        PRaddText(10, nPrX, "③ｽﾀﾗｯﾌﾟ形状の補強筋の引張耐力", 7, 3)

        nPrX = nPrX + nLine
        ' Mode 0 shows only a placeholder line. The other mode takes three rows of stirrup detail,
        ' so the page length differs between the modes here.
        If m_pillar.nCalcMode = 0 Then
            PRaddText(15, nPrX, "-------", 7, 3)
        Else
            PRaddText(15, nPrX, "基礎梁本数", 7, 3)
            PRaddText(65, nPrX, m_pAnchorCalc.dValidBaseBeamNum.ToString, 9, 3)
            PRaddText(65, nPrX, "本", 7, 3)

            PRaddText(75, nPrX, "ｽﾀﾗｯﾌﾟ形状の補強筋本数", 7, 3)
            PRaddText(120, nPrX, m_pillar.nBaseStirNum.ToString, 9, 3)
            PRaddText(120, nPrX, "本", 7, 3)

            nPrX = nPrX + nLine
            PRaddText(15, nPrX, "ｺｰﾝ破壊面内組数", 7, 3)
            ' Comes from the last calculation run, whereas the strengths printed below come from
            ' the copies saved after cases 2 and 3.
            PRaddText(65, nPrX, m_pAnchorCalc.nStirEffectNum.ToString, 9, 3)
            PRaddText(65, nPrX, "組", 7, 3)

            PRaddText(75, nPrX, "有効本数", 7, 3)
            PRaddText(120, nPrX, m_pAnchorCalc.nStirValidAllNum.ToString, 9, 3)
            PRaddText(120, nPrX, "本", 7, 3)

            nPrX = nPrX + nLine
            PRaddText(15, nPrX, "短期引張耐力", 7, 3)
            PRaddText(65, nPrX, TenDK.ToString("0.00"), 9, 3)
            PRaddText(65, nPrX, "kN", 7, 3)
            PRaddText(75, nPrX, "(=有効本数×ｽﾀﾗｯﾌﾟ形状の補強筋断面積×短期許容引張応力度)", 7, 3)

            nPrX = nPrX + nLine
            PRaddText(15, nPrX, "終局引張耐力", 7, 3)
            ' ResultLog2 holds the stirrup strength from case 3.
            PRaddText(65, nPrX, ResultLog2.ToString("0.00"), 9, 3)
            PRaddText(65, nPrX, "kN", 7, 3)

            PRaddText(75, nPrX, "(=有効本数×ｽﾀﾗｯﾌﾟ形状の補強筋断面積×1.1×短期許容引張応力度)", 7, 3)
        End If

        '' 初期位置に移動
        moveHome()

    End Sub
End Class
