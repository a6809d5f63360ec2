' Lays out the print pages of the form on g_ginPrint and picPrint: the column-base capacity sheet,
' the pillar capacity sheet, the two key plans and the floor-slab shear check. Each page draws the
' paper frame and carries a running y (nTop) and a row pitch down the page. The capacity and slab
' pages get their header from draw_InfoHeader by way of draw_NCBaseInfoHeader or
' draw_PillarInfoHeader, which take nTop and the pitch by reference, so the header decides where
' the body begins. Tables are filled into a strResult grid indexed (column, row) from the m_sArr
' list fields, then printed cell by cell at x positions that must match the ruled lines. Graphs
' are placed by setting g_prOffX and g_prOffY before each graph call, and each page ends with
' moveHome or Redraw.
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the column-base capacity page: the header, a 16-row table of the base list for seven
    ''' load cases in X and in Y, a text legend, the two stress graphs and a marker legend. The
    ''' header ends at y 36 with a pitch of 4, so the table title and top rule fall at 44 and the
    ''' bottom rule at 44 + 16*4 = 108.
    ''' </summary>
    Private Sub draw_NCBaseInfo()

        Dim i As Integer, n As Integer, nTop As Integer

        Dim dOffYItem As Double = 4.0

        Dim nOffsetX As Integer
        Dim nOffsetY As Integer
        Dim nWidthY As Integer

        ' strResult is indexed (column, row); the printed cells are columns 1 to 7, 10 to 13 and
        ' 18, over rows 1 to 16.
        Dim strResult(20, 30) As String

        clearAllImages(g_ginPrint, picPrint)
        drawPaperFrame()

        'ライン属性セット
        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.Black))

        ' The pitch goes through an Integer because the header takes it ByRef As Integer; 4.0
        ' comes back unchanged.
        n = dOffYItem
        draw_NCBaseInfoHeader(nTop, n)
        dOffYItem = n




        ' Two pitches below the last header row leave one blank line before the table title.
        nTop = nTop + dOffYItem
        nTop = nTop + dOffYItem
        '------------------------------------------------------------
        'フレーム
        PRaddText(0, nTop, "【柱脚部-耐力情報】", 7, 3)

        ' 鋼管表示追加 Start 2019/07/25
        Dim nMaxRow As Integer = 16
        ' 鋼管表示追加 End 2019/07/25

        PRaddLine(0, nTop + dOffYItem * 0, 168, nTop + dOffYItem * 0, _
                0, 0.3F, 100, 102)


        ' Row 1 rule runs only from 20 to 150, under the grouped headings, so columns 1 and 2 (x 0
        ' to 20) and the last column (150 to 168) stay single cells from row 0 to row 2.
        PRaddLine(20, nTop + dOffYItem * 1, 150, nTop + dOffYItem * 1, _
                0, 0.3F, 100, 102)

        PRaddLine(0, nTop + dOffYItem * 2, 168, nTop + dOffYItem * 2, _
                0, 0.3F, 100, 102)

        ' Rows 3 to 8 start at x 5 so the narrow first column stays one open cell for the X label;
        ' row 9 is full width and parts the X block from the Y block.
        For i = 3 To 8
            PRaddLine(5, nTop + dOffYItem * i, 168, nTop + dOffYItem * i, _
                    0, 0.3F, 100, 102)
        Next

        PRaddLine(0, nTop + dOffYItem * 9, 168, nTop + dOffYItem * 9, _
                0, 0.3F, 100, 102)

        For i = 10 To nMaxRow - 1
            PRaddLine(5, nTop + dOffYItem * i, 168, nTop + dOffYItem * i, _
                    0, 0.3F, 100, 102)
        Next

        ' The bottom rule at row 16 makes the table 64 high with a pitch of 4.
        PRaddLine(0, nTop + dOffYItem * nMaxRow, 168, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)


        '縦ライン2項

        '縦ラインデータ１
        nOffsetX = 0
        ' Verticals fall at 0, 5, 20, 38, 56, 74, 92, 110, 120, 130, 140, 150 and 168, the same
        ' running sums the print loop below uses. Those that start at row 1 (56, 92, 120, 140)
        ' split a heading group into its two columns, and the one at 5 starts at row 2.
        PRaddLine(nOffsetX, nTop, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ２
        nOffsetX = nOffsetX + 5
        PRaddLine(nOffsetX, nTop + dOffYItem * 2, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ３
        nOffsetX = nOffsetX + 15
        PRaddLine(nOffsetX, nTop, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ４
        nOffsetX = nOffsetX + 18
        PRaddLine(nOffsetX, nTop, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ４
        nOffsetX = nOffsetX + 18
        PRaddLine(nOffsetX, nTop + dOffYItem, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ５
        nOffsetX = nOffsetX + 18
        PRaddLine(nOffsetX, nTop, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ６
        nOffsetX = nOffsetX + 18
        PRaddLine(nOffsetX, nTop + dOffYItem, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ７
        nOffsetX = nOffsetX + 18
        PRaddLine(nOffsetX, nTop, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ８
        nOffsetX = nOffsetX + 10
        PRaddLine(nOffsetX, nTop + dOffYItem, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ９
        nOffsetX = nOffsetX + 10
        PRaddLine(nOffsetX, nTop, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ１０
        nOffsetX = nOffsetX + 10
        PRaddLine(nOffsetX, nTop + dOffYItem, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ１１
        nOffsetX = nOffsetX + 10
        PRaddLine(nOffsetX, nTop, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)

        '縦ラインデータ６
        nOffsetX = nOffsetX + 18
        PRaddLine(nOffsetX, nTop, nOffsetX, nTop + dOffYItem * nMaxRow, _
                0, 0.3F, 100, 102)


        ' Moves to the first text row; row r is then printed at the y of horizontal rule r, the
        ' lower edge of its cell.
        nTop = nTop + dOffYItem


        strResult(1, 6) = " X"
        strResult(1, 13) = " Y"

        ' Column 2 holds the case labels: rows 3 to 9 for X and, with the offset 7, rows 10 to 16
        ' for Y, in the same seven-case order.
        For n = 0 To 1
            nOffsetY = IIf(n = 0, 0, 7)

            strResult(2, nOffsetY + 3) = " 長期L"
            strResult(2, nOffsetY + 4) = " " & m_strLoadL
            strResult(2, nOffsetY + 5) = " " & m_strLoadR
            strResult(2, nOffsetY + 6) = " " & m_strShortL
            strResult(2, nOffsetY + 7) = " " & m_strShortR
            strResult(2, nOffsetY + 8) = " 終局 L"
            strResult(2, nOffsetY + 9) = " 終局 R"
        Next

        ' Row 1 holds the group headings and row 2 the sub-headings; a group heading is written
        ' only in the first column of its group.
        strResult(3, 1) = "  軸力(kN)"
        strResult(4, 1) = "   曲げモーメント(kNm)"
        strResult(6, 1) = "       せん断力(kN)"

        strResult(10, 1) = "  応力/耐力"
        strResult(12, 1) = "    判定"
        ' 鋼管表示追加 Start 2019/07/25
        strResult(18, 1) = "    鋼管"
        ' 鋼管表示追加 End 2019/07/25

        strResult(3, 2) = "    応力"

        strResult(4, 2) = "    応力"
        strResult(5, 2) = "    耐力"

        strResult(6, 2) = "    応力"
        strResult(7, 2) = "    耐力"

        strResult(10, 2) = "  M"
        strResult(11, 2) = "  Q"
        strResult(12, 2) = "  M"
        strResult(13, 2) = "  Q"
        ' 鋼管表示追加 Start 2019/07/25
        strResult(18, 2) = "    耐力"
        ' 鋼管表示追加 End 2019/07/25

        ' 鋼管表示追加 Start 2019/07/25
        For col = 0 To 20
            ' List entry (i, col) lands in column i + 3 and row col + 3, so entry 15 fills column
            ' 18, the 鋼管 column. The loops reach column 20 and row 23, inside the array bounds,
            ' though only rows up to 16 are printed.
            For i = 0 To 17
                strResult(i + 3, col + 3) = m_sArrOneColumnNCBaseGraphList(i, col)
            Next
        Next
        ' 鋼管表示追加 End 2019/07/25

        '中項目分類
        Dim nTopPT As String
        ' Text rows advance on this copy, so nTop keeps the table position for the legend that
        ' follows.
        nTopPT = nTop

        ' The outer loop runs over rows and the inner one over columns. Columns 8 and 9 are
        ' skipped before x advances, so column 10 prints at x 110, right after column 7.
        For nOffsetY = 1 To 16
            nWidthY = 0
            For i = 1 To 14
                If i = 8 Or i = 9 Then Continue For

                ' Column 14 reads column 18, so the steel-pipe values print in the last cell, x
                ' 150 to 168.
                If i = 14 Then
                    nOffsetX = 4
                Else
                    nOffsetX = 0
                End If

                Dim strWork As String
                strWork = strResult(i + nOffsetX, nOffsetY)

                Dim nSize As Integer = 7
                Dim nExCenter As Integer = 0
                ' Rows 1 and 2 are headings and print as stored at size 7.
                If nOffsetY >= 3 Then

                    ' And binds tighter than Or, so this means columns 3 to 11, or 14. Force,
                    ' capacity, ratio and steel-pipe cells become numbers, while the judgement
                    ' columns 12 and 13 keep their stored text.
                    If i > 2 And i < 12 Or i = 14 Then
                        nSize = 9
                        ' Forces and steel-pipe values pad to 8 characters and ratios to 5. Val
                        ' turns blank or non-numeric text into 0: "12.3" prints as "   12.30" and
                        ' "" as "    0.00".
                        If i < 10 Or i = 14 Then
                            nExCenter = 17
                            ' 2018/06/26 6.00形式を5.45形式に修正　旧11_d.t.s.v. Start
                            strWork = Val(strWork).ToString("0.00").PadLeft(8)
                            ' 2018/06/26 6.00形式を5.45形式に修正　旧11_d.t.s.v. End
                        Else
                            nExCenter = 9
                            strWork = Val(strWork).ToString("0.00").PadLeft(5)
                        End If
                    End If

                    ' Rows 4, 5, 11 and 12 carry the m_strLoadL and m_strLoadR cases. Their
                    ' capacity and ratio cells (columns 5, 7, 10 and 11) are blanked after
                    ' formatting, so no formatted zero appears there.
                    If nOffsetY = 4 Or nOffsetY = 5 Or nOffsetY = 11 Or nOffsetY = 12 Then
                        If i = 5 Or i = 7 Or i = 10 Or i = 11 Then
                            strWork = ""
                        End If
                    End If

                    ' The steel-pipe cell keeps a value only in rows 6 to 9 and 13 to 16; rows 3
                    ' to 5 and 10 to 12 are blanked.
                    If i = 14 Then
                        If nOffsetY = 3 Or nOffsetY = 4 Or nOffsetY = 5 Or nOffsetY = 10 Or nOffsetY = 11 Or nOffsetY = 12 Then
                            strWork = ""
                        End If
                    End If

                    ' This check runs last, so when m_nShortType is above zero the 終局 rows 8, 9,
                    ' 15 and 16 show "-" in every data column, overriding the formatting and
                    ' blanking above.
                    If m_nShortType > 0 AndAlso _
                                            (nOffsetY = 8 Or nOffsetY = 9 Or _
                                            nOffsetY = 15 Or nOffsetY = 16) Then
                        If i > 2 Then
                            strWork = "-"
                        End If
                    End If

                End If

                ' x is the left edge of the column plus nExCenter: an axial force in column 3
                ' prints at 20 + 17 = 37, and a ratio in column 10 at 110 + 9 = 119.
                PRaddText(nWidthY + nExCenter, nTopPT, strWork, nSize, 3)


                ' These widths must stay equal to the vertical offsets drawn above, or text and
                ' rules drift apart.
                Select Case i
                    Case 1 : nWidthY = nWidthY + 5
                    Case 2 : nWidthY = nWidthY + 15
                        ' 鋼管表示追加 Start 2019/07/25
                    Case 10, 11, 12, 13
                        nWidthY = nWidthY + 10
                    Case Else : nWidthY = nWidthY + 18
                End Select
            Next

            nTopPT = nTopPT + dOffYItem
        Next

        ' Places the legend two pitches below the bottom rule: 48 + 17*4 = 116, against a bottom
        ' rule at 108.
        nTop = nTop + dOffYItem * 17
        PRaddText(0, nTop, "凡例   判定：M [圧]：圧縮領域、[引]：引張領域（設計ハンドブック参照）", 7, 3)
        nTop = nTop + dOffYItem
        PRaddText(0, nTop, "             　Ｈ圧,Ｈ引：柱脚部にﾋﾝｼﾞが発生している状態", 7, 3)
        nTop = nTop + dOffYItem
        PRaddText(0, nTop, "             Q [F]：摩擦耐力により決定、[A]：アンカーボルト耐力により決定", 7, 3)

        '----------------------------------------
        ' kn追加
        '----------------------------------------
        nTop = nTop + dOffYItem
        PRaddText(0, nTop, "【柱脚-応力グラフ】", 7, 3)
        nTop = nTop + dOffYItem
        PRaddText(0, nTop, "X方向", 7, 3)
        PRaddText(90, nTop, "Y方向", 7, 3)
        '----------------------------------------
        ' kn追加
        '----------------------------------------
        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.Black))
        ' The graph origins are fixed page positions, not derived from nTop; the X graph goes at
        ' 25 and the Y graph at 115, under the labels at 0 and 90.
        g_prOffX = 25
        g_prOffY = 80
        drawNCBaseStressGraph(g_ginPrint, picPrint, 0, True)

        g_prOffX = 115
        g_prOffY = 80
        drawNCBaseStressGraph(g_ginPrint, picPrint, 1, True)

        ' The colour that is current before the legend is saved, so it can be restored once the
        ' coloured samples are drawn.
        Dim cc As Integer = g_ginPrint.getCurrentColor()

        ' 25 pitches (100 units) leave room for the graphs before the marker legend.
        nTop = nTop + dOffYItem * 25
        PRaddText(0, nTop, "凡例   耐力線  長期", 7, 3)
        PRaddLine(35, nTop - 2, 45, nTop - 2, _
                    getIntFromColor(frmMain.shpLongGraphColor.BackColor), 0.5F, 100, 102)
        PRaddText(60, nTop, "   応力マーク  長期", 7, 3)
        ' Legend markers: a triangle for 長期, a circle for 短期 L and three nested circles for 短期 R,
        ' a square for 終局 L and three nested squares for 終局 R. Each takes the colour of the
        ' matching frmMain swatch.
        PRaddTriangle(95, nTop - 2, 2.0, _
                        getIntFromColor(frmMain.shpLongGraphColor.BackColor), 0.3F, 100)

        nTop = nTop + dOffYItem
        PRaddText(0, nTop, "               短期", 7, 3)
        PRaddLine(35, nTop - 2, 45, nTop - 2, _
                    getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.5F, 100, 102)
        PRaddText(60, nTop, "               短期", 7, 3)
        PRaddCirlce(95, nTop - 2, 1.0, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3F, 100)

        PRaddText(98, nTop, "L", 7, 3)

        PRaddCirlce(105, nTop - 2, 1.0, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3F, 100)
        PRaddCirlce(105, nTop - 2, 0.6, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3F, 100)
        PRaddCirlce(105, nTop - 2, 0.3, getIntFromColor(frmMain.shpShortGraphColor.BackColor), 0.3F, 100)

        PRaddText(108, nTop, "R", 7, 3)

        nTop = nTop + dOffYItem
        PRaddText(0, nTop, "               終局", 7, 3)
        PRaddLine(35, nTop - 2, 45, nTop - 2, _
                    getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.5F, 100, 102)
        PRaddText(60, nTop, "               終局", 7, 3)
        PRaddCube(95, nTop - 2, 2.0, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3F, 100)
        PRaddText(98, nTop, "L", 7, 3)

        PRaddCube(105, nTop - 2, 2.0, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3F, 100)
        PRaddCube(105, nTop - 2, 1.4, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3F, 100)
        PRaddCube(105, nTop - 2, 0.7, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor), 0.3F, 100)

        PRaddText(108, nTop, "R", 7, 3)

        ' Restores the colour saved before the legend.
        g_ginPrint.setCurrentColor(cc)

        moveHome()

    End Sub

    ''' <summary>
    ''' Page header shared by the column-base and pillar sheets: page number, title and date, file
    ''' name, then the identification rows of the column. nTop comes back as the y of the last row
    ''' drawn; nOffYItem is the row pitch.
    ''' </summary>
    Private Sub draw_InfoHeader(ByRef nTop As Integer, ByVal nOffYItem As Integer, ByVal strTitle As String)

        ' The page number and the date go at x m_dPrRight, which the rules below also use as their
        ' right end.
        PRaddText(m_dPrRight, nTop, "Page " & getPrintPage(), 9, 3)

        nTop = nTop + nOffYItem
        PRaddText(0, nTop, m_AppName & "  荷重条件：" & m_strShortLoad, 7, 3)
        PRaddText(m_dPrRight, nTop, Now.ToString("yyyy/MM/dd"), 9, 3)

        nTop = nTop + nOffYItem
        PRaddText(0, nTop, "File Name[" & getNCBaseFileName() & "]", 7, 3)

        ' The file-name rule and the rule at m_dPrBottom are light grey. Black is set again
        ' afterwards because callers go on to draw table lines without resetting the line type.
        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.LightGray))
        PRaddLine(0, nTop, m_dPrRight, nTop, 0, 0.3F, 100, 102)
        PRaddLine(0, m_dPrBottom, m_dPrRight, m_dPrBottom, 0, 0.3F, 100, 102)
        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.Black))

        nTop = nTop + nOffYItem
        PRaddText(0, nTop, strTitle, 7, 3)

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "グループ", 7, 3)
        PRaddText(50, nTop, m_pillar.strColumnGroup, 7, 3)
        PRaddText(80, nTop, "柱符号", 7, 3)
        PRaddText(95, nTop, m_pillar.strPillarName, 7, 3)

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "通りﾗﾍﾞﾙ", 7, 3)
        ' The grid position prints as X<mark>(<label>),Y<mark>(<label>), with each label looked up
        ' by getKeyPlanLabel for its axis.
        PRaddText(50, nTop, "X" & m_pillar.strXMark & "(" & getKeyPlanLabel("X", m_pillar.strXMark) & ")," & _
                  "Y" & m_pillar.strYMark & "(" & getKeyPlanLabel("Y", m_pillar.strYMark) & ")", 7, 3)

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "鋼管記号", 7, 3)
        PRaddText(50, nTop, m_pillar.strPillarModel, 7, 3)
        PRaddText(80, nTop, "材質", 7, 3)
        PRaddText(95, nTop, m_pillar.strPillarMaterial, 7, 3)

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "NCﾍﾞｰｽ型式", 7, 3)
        PRaddText(50, nTop, m_pillar.strNCBaseModel, 7, 3)
        PRaddText(80, nTop, "領域", 7, 3)
        ' m_pillar.nColumnCorT indexes m_strColumnCorT, so it must lie within that array's bounds.
        PRaddText(95, nTop, m_strColumnCorT(m_pillar.nColumnCorT), 7, 3)

    End Sub

    ''' <summary>
    ''' Header of the column-base sheets (capacity page, floor slab and shear-up pages): the common
    ''' header and the base data D, d1, d2, Ty, Tu and Fc. nTop comes back as 36 with a pitch of 4.
    ''' </summary>
    Private Sub draw_NCBaseInfoHeader(ByRef nTop As Integer, ByRef nOffYItem As Integer)

        ' The pitch is ByRef here but is only read; callers get it back unchanged.
        draw_InfoHeader(nTop, nOffYItem, "【柱脚部情報】")

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "ﾍﾞｰｽ寸法", 7, 3)
        PRaddText(25, nTop, "D", 7, 3)
        PRaddText(65, nTop, m_pNCModel.strDValue, 9, 3)
        PRaddText(65, nTop, "mm", 7, 3)
        PRaddText(80, nTop, "d1", 7, 3)
        PRaddText(110, nTop, m_pNCModel.strd1Value, 9, 3)
        PRaddText(110, nTop, "mm", 7, 3)
        PRaddText(120, nTop, "d2", 7, 3)
        PRaddText(150, nTop, m_pNCModel.strd2Value, 9, 3)
        PRaddText(150, nTop, "mm", 7, 3)

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "ｱﾝｶｰﾎﾞﾙﾄ", 7, 3)
        PRaddText(25, nTop, "Ty", 7, 3)
        PRaddText(65, nTop, m_pNCModel.strTyValue, 9, 3)
        PRaddText(65, nTop, "kN", 7, 3)
        PRaddText(80, nTop, "Tu", 7, 3)
        PRaddText(110, nTop, m_pNCModel.strTuValue, 9, 3)
        PRaddText(110, nTop, "kN", 7, 3)
        PRaddText(120, nTop, "Fc", 7, 3)
        ' Fc comes from m_Env and not from the NC model, the same value the pillar header prints.
        PRaddText(150, nTop, m_Env.dFcValue.ToString, 9, 3)
        PRaddText(150, nTop, "N/㎟", 7, 3)

    End Sub

    ''' <summary>
    ''' Header of the pillar sheets: the common header and the RC pedestal data as in section 1 of
    ''' the anchorage sheet. nTop comes back as 44 with a pitch of 4.
    ''' </summary>
    Private Sub draw_PillarInfoHeader(ByRef nTop As Integer, ByRef nOffYItem As Integer)

        draw_InfoHeader(nTop, nOffYItem, "【柱型部情報】")

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "RC柱型径", 7, 3)
        PRaddText(25, nTop, "DC", 7, 3)
        PRaddText(65, nTop, m_pillar.dPillarSize.ToString, 9, 3)
        PRaddText(65, nTop, "mm", 7, 3)
        PRaddText(80, nTop, "ｺﾝｸﾘｰﾄFc", 7, 3)
        PRaddText(110, nTop, m_Env.dFcValue.ToString, 9, 3)
        PRaddText(110, nTop, "N/㎟", 7, 3)

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "立上り筋", 7, 3)
        PRaddText(25, nTop, "合計本数-径", 7, 3)
        ' The total adds the per-side counts over the four sides and counts the four corner bars
        ' once: X = 5 and Y = 4 give (5 + 4) * 2 - 4 = 14.
        PRaddText(50, nTop, CStr((m_pillar.nReinforcementNumberX + m_pillar.nReinforcementNumberY) * 2 - 4) _
                  & "-" & "D" & m_pillar.strReinforcementRadius, 7, 3)
        PRaddText(80, nTop, "材質", 7, 3)
        PRaddText(95, nTop, m_pillar.strReinforcementMaterial, 7, 3)

        nTop = nTop + nOffYItem
        PRaddText(25, nTop, "一辺当り本数", 7, 3)
        PRaddText(65, nTop, m_pillar.nReinforcementNumberX.ToString, 9, 3)
        PRaddText(65, nTop, "本", 7, 3)
        PRaddText(80, nTop, "ﾌｯｸ本数", 7, 3)
        ' The printed hook count is (nHookNum - 1) * 4, or 0 when nHookNum is 0: nHookNum = 3
        ' prints 8, and nHookNum = 1 prints 0.
        PRaddText(110, nTop, CStr(IIf(m_pillar.nHookNum = 0, 0, m_pillar.nHookNum - 1) * 4), 9, 3)
        PRaddText(110, nTop, "本", 7, 3)

        nTop = nTop + nOffYItem
        PRaddText(10, nTop, "ﾌｰﾌﾟ筋", 7, 3)
        ' Only the X-direction hoop count appears in this line.
        PRaddText(25, nTop, "D" & m_pillar.strHoopRadius & "-" & CStr(m_pillar.nHoopNumberX) & "本 @" & m_pillar.strHoopPitch, 7, 3)
        PRaddText(80, nTop, "材質", 7, 3)
        PRaddText(95, nTop, m_pillar.strHoopMaterial, 7, 3)

    End Sub

    ''' <summary>
    ''' Draws the pillar capacity page of mode 2 (青): a 16-row table of the pillar list for seven
    ''' load cases in X and Y, and the two pillar stress graphs.
    ''' </summary>
    Private Sub draw_PillarInfo()

        Dim i As Integer, n As Integer, nTop As Integer
        Dim dOffYItem As Double = 4.0
        Dim nOffsetX As Integer
        Dim nOffsetY As Integer
        Dim strResult(20, 30) As String
        ' Column widths 1 to 13; the verticals fall at their running sums, 0 to 168.
        Dim nWidth() As Integer = {0, 5, 15, 16, 16, 16, 16, 16, 16, 16, 9, 9, 9, 9}

        clearAllImages(g_ginPrint, picPrint)
        drawPaperFrame()
        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.Black))

        ' The header returns at 44, so the table title and top rule fall at 52 and the bottom rule
        ' at 52 + 16*4 = 116.
        n = dOffYItem
        draw_PillarInfoHeader(nTop, n)
        dOffYItem = n

        nTop = nTop + dOffYItem
        nTop = nTop + dOffYItem
        PRaddText(0, nTop, "【柱型部-耐力情報】", 7, 3)

        ' Rows 0, 2, 9 and 16 span the table, row 1 only the grouped headings, the others leave the
        ' X or Y cell open.
        For i = 0 To 16
            Select Case i
                Case 0, 2, 9, 16 : nOffsetX = 0
                Case 1 : nOffsetX = 20
                Case Else : nOffsetX = 5
            End Select
            PRaddLine(nOffsetX, nTop + dOffYItem * i, 168, nTop + dOffYItem * i, 0, 0.3F, 100, 102)
        Next

        ' The second column of each heading group starts at row 1, column 2 at row 2.
        nOffsetX = 0
        ' Vertical i is the left edge of column i, and vertical 14 is the right edge at 168; the
        ' running sums give 0, 5, 20, 36, 52, 68, 84, 100, 116, 132, 141, 150, 159 and 168.
        For i = 1 To 14
            Select Case i
                Case 2 : nOffsetY = 2
                Case 5, 7, 9, 11, 13 : nOffsetY = 1
                Case Else : nOffsetY = 0
            End Select
            PRaddLine(nOffsetX, nTop + dOffYItem * nOffsetY, nOffsetX, nTop + dOffYItem * 16, 0, 0.3F, 100, 102)
            ' nWidth has entries up to index 13 only, so the last pass must not add a width.
            If i < 14 Then nOffsetX = nOffsetX + nWidth(i)
        Next

        ' Text row r is then printed at nTop + pitch*(r - 1), which is the y of rule r.
        nTop = nTop + dOffYItem

        strResult(1, 6) = " X"
        strResult(1, 13) = " Y"
        For n = 0 To 1
            nOffsetY = IIf(n = 0, 0, 7)
            strResult(2, nOffsetY + 3) = " 長期L"
            strResult(2, nOffsetY + 4) = " " & m_strLoadL
            strResult(2, nOffsetY + 5) = " " & m_strLoadR
            strResult(2, nOffsetY + 6) = " " & m_strShortL
            strResult(2, nOffsetY + 7) = " " & m_strShortR
            strResult(2, nOffsetY + 8) = " 終局 L"
            strResult(2, nOffsetY + 9) = " 終局 R"
        Next

        strResult(3, 1) = " 軸力(kN)"
        strResult(4, 1) = " 曲げﾓｰﾒﾝﾄ(kNm)"
        strResult(6, 1) = " せん断力(kN)"
        strResult(8, 1) = " 突出ﾓｰﾒﾝﾄ(kNm)"
        strResult(10, 1) = " 応力/耐力"
        strResult(12, 1) = "   判定"
        strResult(3, 2) = "   応力"
        strResult(4, 2) = "   応力"
        strResult(5, 2) = "   耐力"
        strResult(6, 2) = "   応力"
        strResult(7, 2) = "   耐力"
        strResult(8, 2) = " 追加応力"
        strResult(9, 2) = " 合計応力"
        strResult(10, 2) = "  M"
        strResult(11, 2) = "  Q"
        strResult(12, 2) = "  M"
        strResult(13, 2) = "  Q"

        ' List entry (item, case) lands in column item + 3, row case + 3, as on the main screen.
        For n = 0 To 13
            For i = 0 To 10
                strResult(i + 3, n + 3) = m_sArrOneColumnPillarGraphList(i, n)
            Next
        Next

        For nOffsetY = 1 To 16
            nOffsetX = 0
            For i = 1 To 13
                Dim strWork As String = strResult(i, nOffsetY)
                Dim nSize As Integer = 7
                Dim nExCenter As Integer = 0
                ' Rows 1 and 2 and columns 1 and 2 are labels and print as stored at size 7.
                If nOffsetY >= 3 And i > 2 Then
                    ' Forces and ratios right-aligned in their cell, judgements as stored.
                    If i < 12 Then
                        nSize = 9
                        ' With nExCenter at width minus 1, column 3 (x 20, width 16) prints at 35.
                        nExCenter = nWidth(i) - 1
                        ' For example, 1.234 prints as "    1.23" in columns 3 to 9, and a ratio
                        ' of 0.5 prints as " 0.50" in columns 10 and 11.
                        strWork = Val(strWork).ToString("0.00").PadLeft(IIf(i < 10, 8, 5))
                    End If
                    ' Unlike the column-base page, the "-" also replaces the judgement columns 12
                    ' and 13, because any column above 2 reaches this check.
                    If m_nShortType > 0 AndAlso _
                        (nOffsetY = 8 Or nOffsetY = 9 Or nOffsetY = 15 Or nOffsetY = 16) Then
                        strWork = "-"
                    End If
                End If
                ' x advances by the column width even for empty cells, which keeps each later
                ' column on its rules.
                PRaddText(nOffsetX + nExCenter, nTop + dOffYItem * (nOffsetY - 1), strWork, nSize, 3)
                nOffsetX = nOffsetX + nWidth(i)
            Next
        Next

        ' Puts the graph title two pitches below the bottom rule: 56 + 17*4 = 124, against a
        ' bottom rule at 116.
        nTop = nTop + dOffYItem * 17
        PRaddText(0, nTop, "【柱型-応力グラフ】", 7, 3)
        nTop = nTop + dOffYItem
        PRaddText(0, nTop, "X方向", 7, 3)
        PRaddText(90, nTop, "Y方向", 7, 3)

        ' As on the main screen, the graphs are drawn only when every case was calculated; a
        ' failed case is marked 不可.
        Dim bCalced As Boolean = True
        ' Item 9 of each of the 14 cases is the entry printed in column 12, the M judgement.
        For n = 0 To 13
            If m_sArrOneColumnPillarGraphList(9, n) = "不可" Then bCalced = False
        Next
        If bCalced Then
            setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.Black))
            g_prOffX = 25
            g_prOffY = 80
            drawPillarStressGraph(g_ginPrint, picPrint, 0)

            g_prOffX = 115
            g_prOffY = 80
            drawPillarStressGraph(g_ginPrint, picPrint, 1)
        End If

        moveHome()

    End Sub

    ''' <summary>
    ''' Draws a key-plan page. nItem 1 gives the column-base plan and legend, and 2 the pillar plan
    ''' and legend; any other value draws the frame and header with an empty title and no legend.
    ''' The header is built here with a pitch of 5 and no page number.
    ''' </summary>
    Private Sub draw_KeyPlan(ByVal nItem As Integer, Optional ByVal bHome As Boolean = True)

        Dim nTop As Integer = 0
        Dim dOffYItem As Double = 5.0
        Dim strString As String
        Dim strHeader As String = ""

        Dim bDispValue As Boolean
        Dim bDispCT As Boolean = False
        Dim bDispList As Boolean

        Select Case nItem
            Case 1 : strHeader = "【柱脚部キープラン】"
            Case 2 : strHeader = "【柱型部キープラン】"

        End Select

        '罫線描画
        drawPaperFrame()

        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.Black))

        '--------------------------------------
        'ヘッダー
        '--------------------------------------
        nTop = nTop + dOffYItem
        strString = m_AppName & "  荷重条件：" & m_strShortLoad
        PRaddText(0, nTop, strString, 7, 3)

        strString = Now.ToString("yyyy/MM/dd")
        PRaddText(m_dPrRight, nTop, strString, 9, 3)

        nTop = nTop + dOffYItem
        strString = "File Name[" & getNCBaseFileName() & "]"
        PRaddText(0, nTop, strString, 7, 3)

        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.LightGray))
        PRaddLine(0, nTop, m_dPrRight, nTop, 0, 0.3F, 100, 102)
        PRaddLine(0, m_dPrBottom, m_dPrRight, m_dPrBottom, 0, 0.3F, 100, 102)



        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.Black))

        nTop = nTop + dOffYItem
        PRaddText(0, nTop, strHeader, 7, 3)

        '--------------------------------------
        '枠描画
        '--------------------------------------
        nTop = nTop + dOffYItem

        setGLineType(g_ginPrint, -1, 0.3F, -1)
        ' The plan box runs from y 20 (four pitches of 5) down to one pitch above m_dPrBottom.
        PRaddRect(0, nTop, m_dPrRight, m_dPrBottom - dOffYItem, _
                    0, 0.3F, 100, 102)

        '描画モードセット
        bDispValue = chkDispValue.Checked
        bDispCT = chkDispCorT.Checked
        bDispList = chkDispList.Checked

        ' The display options are read from the form's check boxes at print time, so the page
        ' follows their current state; bHome is passed on as well.
        drawKeyPlan(nItem, g_ginPrint, picPrint, bDispValue, bDispCT, bDispList, True, bHome)
        '凡例

        Select Case nItem
            Case 1 : drawHanreiA()
            Case 2 : drawHanreiB()
        End Select

        ' When bHome is True the view goes back through moveHome; otherwise it is only redrawn.
        If bHome Then moveHome() Else Redraw()

    End Sub

    ''' <summary>
    ''' Draws the floor-slab page for the location in m_pFloorLoc. It compares the short-term and
    ''' ultimate shear shortfalls with the bearing resistance of the slab concrete. When
    ''' m_pFloorSlabInfo.bValidSlab is False, it also compares them with the slab's own shear
    ''' capacity.
    ''' </summary>
    Private Sub draw_FloorSlab(ByVal nType As Integer)

        Dim nTop As Integer = 0
        Dim dOffYItem As Double = 4.0
        Dim n As Integer
        Dim strString As String = ""
        Dim strResult(20, 30) As String
        Dim strHeader2 As String = ""

        clearAllImages(g_ginPrint, picPrint)

        '罫線描画
        drawPaperFrame()

        setGLineType(g_ginPrint, 100, 0.3F, getIntFromColor(Color.Black))

        '--------------------------------------
        'ヘッダー
        '--------------------------------------
        Select Case nType
            ' Any other nType draws no header, which leaves nTop at 0 and the pitch at 4.
            Case 1
                n = dOffYItem
                draw_NCBaseInfoHeader(nTop, n)
                dOffYItem = n
            Case 2
                n = dOffYItem
                draw_PillarInfoHeader(nTop, n)
                dOffYItem = n
        End Select
        '--------------------------------------
        'ヘッダー２
        '--------------------------------------
        Select Case m_pFloorLoc.nSelLoc
            ' nSelLoc 0 to 3 picks X L, X R, Y L or Y R, and any other value leaves the suffix
            ' empty; the same index later picks the effective-width image.
            Case 0 : strHeader2 = "【X方向L】"
            Case 1 : strHeader2 = "【X方向R】"
            Case 2 : strHeader2 = "【Y方向L】"
            Case 3 : strHeader2 = "【Y方向R】"
        End Select
        '--------------------------------------

        nTop = nTop + dOffYItem * 2

        '2021/08/25_修正_BT3-135-a_Start
        Select Case nType
            Case 1
                strString = "NCベースのせん断耐力(摩擦・アンカーボルトのせん断耐力)が不足している場合" & strHeader2
            Case 2
                strString = "せん断耐力が不足している場合" & strHeader2
        End Select
        '2021/08/25_修正_BT3-135-a_End

        PRaddText(0, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        nTop = nTop + dOffYItem

        strString = "■床スラブの支圧耐力を活用する場合"
        PRaddText(0, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        nTop = nTop + dOffYItem

        '鉄筋コンクリートスラブのタイプ(構造体強度補正係数：β)
        If (m_pFloorSlabInfo.bValidSlab = True) Then
            strString = "柱前面に負担できる十分なスラブコンクリートがある場合"
            PRaddText(0, nTop, strString, 7, 3)
        Else
            strString = "柱前面に負担できる十分なスラブコンクリートがない場合"
            PRaddText(0, nTop, strString, 7, 3)
        End If

        nTop = nTop + dOffYItem

        strString = "柱脚のせん断耐力の設計"
        PRaddText(0, nTop, strString, 7, 3)

        '図形
        nTop = nTop + dOffYItem
        PRaddImage(30, nTop, 80, 40, My.Resources.slbEX01)

        'つなぐ図形
        nTop = nTop + dOffYItem * 1
        ' The base plan image is chosen from the base number, the NC type and the base model name.
        PRaddImage(0, nTop, 25, 25, getNCBasePlanImage(m_pNCModel.nBaseNumber, m_pNCModel.nNCType, m_pillar.strNCBaseModel))
        '------------------------------------------------------------------------------------
        nTop = nTop + dOffYItem * 10
        '・スラブのコンクリート強度を Fc (N/mm2)とする
        strString = "床スラブのコンクリート強度(N/㎟)"
        PRaddText(0, nTop, strString, 7, 3)
        strString = "Fc = " & m_pFloorSlabInfo.dFC.ToString("0.00")
        PRaddText(80, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        '・ベースの下面からスラブ上面までの寸法を
        strString = "ベース下面からスラブ上面までの寸法(㎜)"
        PRaddText(0, nTop, strString, 7, 3)
        strString = "Sb = " & m_pFloorSlabInfo.dSb.ToString("0.00")
        PRaddText(80, nTop, strString, 7, 3)

        ' The shortfall is |stress| - |capacity|, floored at 0: a stress of 120 with a capacity of
        ' 100 gives 20 kN, and a stress of 80 gives 0, so a sufficient base never shows a negative
        ' shortfall.
        Dim dShortShortage As Double = Math.Abs(m_pFloorSlabInfo.dShortShearStrength)
        Dim dShortCapacity As Double = Math.Abs(m_pFloorSlabInfo.dShortShearCapacity)
        Dim dShortOffset As Double = dShortShortage - dShortCapacity
        If dShortOffset < 0.0 Then
            dShortOffset = 0.0
        End If

        Dim dUltimateShortage As Double = Math.Abs(m_pFloorSlabInfo.dUltimateShearStrength)
        Dim dUltimateCapacity As Double = Math.Abs(m_pFloorSlabInfo.dUltimateShearCapacity)
        Dim dUltimateOffset As Double = dUltimateShortage - dUltimateCapacity
        If dUltimateOffset < 0.0 Then
            dUltimateOffset = 0.0
        End If


        nTop = nTop + dOffYItem * 2
        strString = "短期耐力不足分(応力-耐力) = "
        strString = strString & dShortShortage.ToString("0.00") & " - "
        strString = strString & dShortCapacity.ToString("0.00") & " = "
        strString = strString & dShortOffset.ToString("0.00") & " kN"
        PRaddText(0, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "終局耐力不足分(応力-耐力) = "
        strString = strString & dUltimateShortage.ToString("0.00") & " - "
        strString = strString & dUltimateCapacity.ToString("0.00") & " = "
        strString = strString & dUltimateOffset.ToString("0.00") & " kN"
        PRaddText(0, nTop, strString, 7, 3)

        Dim strRank As String = ""
        Dim nWidth As Double
        Dim zp As Double = 0.0
        Dim dFc2 As Double
        Dim dQa2 As Double
        Dim dQu2 As Double
        Dim bRank As Boolean
        bRank = isP1Rank(m_pFloorSlabInfo.nSteelType)
        ' B1 is field 1 of the NC base model name split at "-"; Val gives 0 if that field is not a
        ' number.
        nWidth = Val(getSplitValue(m_pillar.strNCBaseModel, "-", 1))


        ' Sc = B1·(Sb − t) + D·t. With B1 = 200, Sb = 150, t = 30 and D = 400 this gives 200·120 +
        ' 400·30 = 36000 mm².
        zp = nWidth * (m_pFloorSlabInfo.dSb - m_pNCModel.dThick) + (Valdbl(m_pNCModel.strDValue) * m_pNCModel.dThick)

        ' Fc! = 1.1·Fc, so Fc = 24 gives 26.4.
        dFc2 = m_pFloorSlabInfo.dFC * 1.1

        ' Dividing by 1000 turns N into kN: 2/3 · 26.4 · 36000 / 1000 = 633.6 kN.
        dQa2 = (2.0 / 3.0) * dFc2 * zp / 1000.0
        ' isP1Rank sets the ultimate factor. With 0.85, Qu2 = 0.85 · 26.4 · 36000 / 1000 = 807.84
        ' kN; otherwise Qu2 equals Qa2 and the rank note is printed below.
        If bRank = True Then
            dQu2 = (0.85) * dFc2 * zp / 1000.0
            strRank = "Qu2 = 0.85･Fc!・Sc = "
        Else
            dQu2 = (2.0 / 3.0) * dFc2 * zp / 1000.0
            strRank = "Qu2 = 2/3･Fc!・Sc = "
        End If

        Dim strChar1 As String
        Dim strChar2 As String
        nTop = nTop + dOffYItem
        ' nSteelType 1 prints 冷間成形, and every other value prints the other label.
        strString = "板要素：" + IIf(m_pFloorSlabInfo.nSteelType = 1, "冷間成形", "熱間整形")
        PRaddText(0, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem * 2
        strString = "1)短期時"
        PRaddText(0, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "Qa2：柱側面のコンクリート支圧抵抗力"
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        ' A tie counts as OK and prints " > ".
        If dQa2 >= dShortOffset Then
            strChar1 = " > "
            strChar2 = "【OK】"
        Else
            strChar1 = " < "
            strChar2 = "【NG】"
        End If
        strString = "Qa2 = 2/3･Fc!・Sc = " & dQa2.ToString("0.00") & " kN" & strChar1 & dShortOffset.ToString("0.00") & " kN " & strChar2
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "2)終局時"
        PRaddText(0, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "Qu2：柱側面のコンクリート支圧抵抗力"
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        ' The ultimate check compares the ultimate shortfall with Qu2, using the factor chosen
        ' above.
        If dQu2 >= dUltimateOffset Then
            strChar1 = " > "
            strChar2 = "【OK】"
        Else
            strChar1 = " < "
            strChar2 = "【NG】"
        End If
        strString = strRank & dQu2.ToString("0.00") & " kN" & strChar1 & dUltimateOffset.ToString("0.00") & " kN " & strChar2
        PRaddText(5, nTop, strString, 7, 3)

        If bRank = False Then
            nTop = nTop + dOffYItem
            strString = "(「鋼構造限界状態設計指針・同解説」の板要素の幅厚比区分がP-Ⅱランク以下のため短期時耐力とする)"
            PRaddText(5, nTop, strString, 7, 3)
        End If

        nTop = nTop + dOffYItem
        strString = "Fc!：1.1・Fc = " & dFc2.ToString("0.00") & " N/㎟"
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "Sc：スラブコンクリートに埋め込まれている柱断面積とベース側面積の和"
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "Sc = B1・d1 + D・t = " & zp.ToString("0.00") & " ㎟"
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "B1 = 柱外形 = " & nWidth.ToString & " ㎜"
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "d1：ベース上面からスラブ上面までの寸法 = " & (m_pFloorSlabInfo.dSb - m_pNCModel.dThick).ToString & " ㎜"
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "D：ベース外径 = " & Valdbl(m_pNCModel.strDValue).ToString & " ㎜"
        PRaddText(5, nTop, strString, 7, 3)

        nTop = nTop + dOffYItem
        strString = "t：ペース厚 = " & (m_pNCModel.dThick).ToString & " ㎜"
        PRaddText(5, nTop, strString, 7, 3)

        '2021/08/25_修正_BT3-135-a_Start
        If m_pFloorSlabInfo.bValidSlab = False Then
            ' The slab's own shear capacity is checked only when there is not enough slab concrete
            ' in front of the column.
            Dim dF, dF1, dF2 As Double
            Dim strF As String = ""
            ' fs is the smaller of Fc/30 and 0.49 + Fc/100, times 1.5: Fc = 24 gives 0.8 and 0.73,
            ' so fs = 1.095 N/mm².
            dF1 = m_pFloorSlabInfo.dFC / 30
            dF2 = 0.49 + m_pFloorSlabInfo.dFC / 100
            If dF1 < dF2 Then
                strF = "(1/30 x Fc) x 1.5"
                dF = dF1 * 1.5
            Else
                strF = "(0.49 + 1/100 x Fc) x 1.5"
                dF = dF2 * 1.5
            End If
            Dim dL, dA, dAA As Double
            Dim strL As String = ""
            Dim strL2 As String = ""
            ' When L1 + L2 is above 0, the shear length is √2·(L1 + L2 − D); for example, 500, 500
            ' and D = 400 give 848.53 mm. Otherwise the stored dLL is used as it stands.
            If (m_pFloorSlabInfo.dL1 + m_pFloorSlabInfo.dL2) > 0.0 Then
                strL = "√2・(L1 + L2 - D) = "
                dL = Math.Sqrt(2) * (m_pFloorSlabInfo.dL1 + m_pFloorSlabInfo.dL2 - m_pNCModel.strDValue)
                strL2 = strL2 & "L1 = " & m_pFloorSlabInfo.dL1.ToString & " ㎜"
                strL2 = strL2 & ", L2 = " & m_pFloorSlabInfo.dL2.ToString & " ㎜"
                strL2 = strL2 & ", D:ベース外径 = " & Valdbl(m_pNCModel.strDValue).ToString & " ㎜"
            Else
                dL = Valdbl(m_pFloorSlabInfo.dLL)
            End If
            ' A = Sb·L, and A·fs/1000 gives kN: 150 · 848.53 · 1.095 / 1000 ≈ 139.37 kN.
            dA = m_pFloorSlabInfo.dSb * dL
            dAA = dA * dF / 1000.0

            nTop = nTop + dOffYItem
            nTop = nTop + dOffYItem
            strString = "■床スラブのせん断耐力の検討"
            PRaddText(0, nTop, strString, 7, 3)

            nTop = nTop + dOffYItem
            nTop = nTop + dOffYItem
            strString = "せん断耐力の算定"
            PRaddText(0, nTop, strString, 7, 3)
            strString = "有効幅の取り方"
            PRaddText(125, nTop, strString, 7, 3)
            ' The effective-width image follows the direction in nSelLoc, and nColumnLoc 2 picks
            ' the first resource of each pair.
            Select Case m_pFloorLoc.nSelLoc
                Case 0
                    PRaddImage(120, nTop, 30, 30, IIf(m_pFloorLoc.nColumnLoc = 2, My.Resources.slbEE, My.Resources.slbCE))
                Case 1
                    PRaddImage(120, nTop, 30, 30, IIf(m_pFloorLoc.nColumnLoc = 2, My.Resources.slbEW, My.Resources.slbCW))
                Case 2
                    PRaddImage(120, nTop, 30, 30, IIf(m_pFloorLoc.nColumnLoc = 2, My.Resources.slbEN, My.Resources.slbCN))
                Case 3
                    PRaddImage(120, nTop, 30, 30, IIf(m_pFloorLoc.nColumnLoc = 2, My.Resources.slbES, My.Resources.slbCS))
            End Select
            nTop = nTop + dOffYItem

            If dAA >= dShortOffset Then
                strChar1 = " > "
                strChar2 = "【OK】"
            Else
                strChar1 = " < "
                strChar2 = "【NG】"
            End If
            ' When the bearing resistance Qa2 is below A·fs, the OK/NG tag is replaced by a note
            ' that bearing is the lower value, while the comparison sign still reflects A·fs
            ' against the shortfall.
            If dQa2 < dAA Then
                strChar2 = "(支圧耐力 < せん断耐力)"
            End If
            strString = "短期せん断耐力(kN) A・fs = " & dAA.ToString("0.00") & " kN" & strChar1 & dShortOffset.ToString("0.00") & " kN " & strChar2
            PRaddText(0, nTop, strString, 7, 3)

            nTop = nTop + dOffYItem
            If dAA >= dUltimateOffset Then
                strChar1 = " > "
                strChar2 = "【OK】"
            Else
                strChar1 = " < "
                strChar2 = "【NG】"
            End If
            ' The ultimate line follows the same rule, using Qu2.
            If dQu2 < dAA Then
                strChar2 = "(支圧耐力 < せん断耐力)"
            End If
            strString = "終局せん断耐力(kN) A・fs = " & dAA.ToString("0.00") & " kN" & strChar1 & dUltimateOffset.ToString("0.00") & " kN " & strChar2
            PRaddText(0, nTop, strString, 7, 3)

            nTop = nTop + dOffYItem
            strString = "短期耐力を終局も使う"
            PRaddText(0, nTop, strString, 7, 3)
            nTop = nTop + dOffYItem
            nTop = nTop + dOffYItem
            strString = "A:せん断面積 = Sb・せん断面の長さ = " & dA.ToString("0.00") & " ㎜"
            PRaddText(5, nTop, strString, 7, 3)
            nTop = nTop + dOffYItem
            strString = "Sb:床スラブ厚さ = " & m_pFloorSlabInfo.dSb.ToString("0.00") & " ㎜"
            PRaddText(5, nTop, strString, 7, 3)
            nTop = nTop + dOffYItem
            strString = "せん断長さ(有効長) = " & strL & dL.ToString("0.00") & " ㎜"
            PRaddText(5, nTop, strString, 7, 3)
            ' The L1, L2 and D breakdown appears only when the √2 formula was used.
            If strL2 <> "" Then
                nTop = nTop + dOffYItem
                PRaddText(5, nTop, strL2, 7, 3)
            End If
            nTop = nTop + dOffYItem
            strString = "fs:床スラブコンクリートの短期許容せん断応力度"
            PRaddText(5, nTop, strString, 7, 3)
            strString = "矢印はせん断力の方向"
            PRaddText(130, nTop, strString, 7, 3)
            nTop = nTop + dOffYItem
            strString = "fs = " & strF & " = " & dF.ToString("0.00") & " N/㎟"
            PRaddText(8, nTop, strString, 7, 3)
        End If
        '2021/08/25_修正_BT3-135-a_End

        moveHome()

    End Sub

End Class
