''' <summary>
''' Draws a column key plan into a shared fzGraph and PictureBox: grid lines with their labels, one
''' square per pillar coloured by its calc mode, group, mode and ratio texts, an optional small
''' table per pillar, and two fixed legends. drawKeyPlan is the entry point and stores the graph and
''' picture box in the module fields that every private helper draws through, so the legend routines
''' depend on a prior drawKeyPlan call having set g_objGin. Pillar positions come from Tm_PillarList
''' and grid labels from Tm_KeyPlanLabel. Ratio and mode texts come from a string array chosen by
''' nCalcItem, with rows indexed by ManagementID. Drawing finishes with either a move to home or a
''' redraw.
''' </summary>
Module mdlDrawKeyPlan
    Dim g_objGin As fzGraph
    Dim g_objPic As PictureBox
    ''' <summary>
    ''' Rows are indexed directly by ManagementID; columns 0 to 9 are read, with 2 as mode text, 3
    ''' and 9 as M values, and 6 as the Q value.
    ''' </summary>
    Dim g_strStrength(,) As String

    Private Sub moveHome(Optional ByVal dRation As Double = 1)
        g_objGin.MoveHome(g_objPic, dRation)
    End Sub

    Private Sub Redraw()
        g_objGin.Redraw(g_objPic)
    End Sub

    Public Sub KPaddLine(ByVal nx1 As Double, ByVal ny1 As Double, ByVal nx2 As Double, ByVal ny2 As Double)

        ' Every line in the key plan goes through this helper with the fixed code 102; the width
        ' and colour come from the last setGLineType call.
        addLine(g_objGin, nx1, ny1, nx2, ny2, 102)
    End Sub

    Private Sub KPaddText(ByVal x1 As Double, ByVal y1 As Double, ByVal moji As String, Optional ByVal nBase As Integer = 8, Optional ByVal dHt As Integer = 3)
        Dim strFont As String = "ＭＳ ゴシック"
        Dim dAng As Double = 0
        ' CInt rounds the coordinates to whole units, with ties going to even, so a text placed at
        ' y 2.5 lands at 2.
        addText(g_objGin, moji, strFont, CInt(x1), CInt(y1), dAng, dHt, nBase)
    End Sub

    Public Sub KPaddCube(ByVal nx1 As Double, ByVal ny1 As Double, ByVal dSide As Double)
        ' The square is centred on (nx1, ny1); with dSide 6 its corners sit at ±3 and are drawn
        ' clockwise starting from the upper left.
        Dim dEdge As Double = dSide / 2
        addLine(g_objGin, nx1 - dEdge, ny1 + dEdge, nx1 + dEdge, ny1 + dEdge, 102)
        addLine(g_objGin, nx1 + dEdge, ny1 + dEdge, nx1 + dEdge, ny1 - dEdge, 102)
        addLine(g_objGin, nx1 + dEdge, ny1 - dEdge, nx1 - dEdge, ny1 - dEdge, 102)
        addLine(g_objGin, nx1 - dEdge, ny1 - dEdge, nx1 - dEdge, ny1 + dEdge, 102)
    End Sub

    Private Sub KPaddKeyPlan(ByVal dx1 As Double, ByVal dy1 As Double _
         , ByVal dSide As Double, ByVal strMValue As String, ByVal strQValue As String, ByVal strCorT As String _
         , ByVal nCalcMode As Integer, Optional ByVal strGroup As String = "")

        Dim dEdge As Double = dSide / 2
        Dim nColor As Color
        Dim nType As Integer
        ' Only modes 0, 1 and 2 map to a colour and line type; any other value passes the default
        ' Color and a type of 0 to setGLineType.
        Select Case nCalcMode
            Case 0        '0:"圧縮"
                nColor = Color.Red
                nType = 100
            Case 1        '1:"引張"
                nColor = Color.Black
                nType = 101
            Case 2        '2:"圧縮　引張"
                nColor = Color.Blue
                nType = 103
        End Select

        ' The outline uses width 0.6; the group label below switches back to a black 0.3 type.
        setGLineType(g_objGin, nType, 0.6, getIntFromColor(nColor))
        KPaddCube(dx1, dy1, dSide)                   '矩形描画 

        '柱符号描画
        setGLineType(g_objGin, 100, 0.3, getIntFromColor(Color.Black))
        ' The colour is saved so that the red, black or blue group colouring applies only to this
        ' label.
        Dim nFontCol As Integer = CInt(g_objGin.getCurrentColor) '現在のフォント色を退避
        Dim nPos As Integer
        ' nPos counts the characters up to and including the first dot. For "青.C1", IndexOf gives
        ' 1 and nPos 2, so the prefix is "青." and the label turns blue; for "赤1.C2" the prefix is
        ' "赤1." and it turns red. A group with no dot gives 0 and keeps the saved colour.
        nPos = strGroup.IndexOf(".") + 1
        If nPos > 1 Then
            If strGroup.Substring(0, nPos) = "赤1." Then g_objGin.setCurrentColor(getIntFromColor(Color.Red))
            If strGroup.Substring(0, nPos) = "赤2." Then g_objGin.setCurrentColor(getIntFromColor(Color.Black))
            If strGroup.Substring(0, nPos) = "青." Then g_objGin.setCurrentColor(getIntFromColor(Color.Blue))
        End If
        ' The group label sits in the upper-left corner of the square at 0.9 of the half side.
        KPaddText(dx1 - dEdge, dy1 + dEdge * 0.9, strGroup, 7, 2)
        g_objGin.setCurrentColor(nFontCol)         ' フォント色を元に戻す

        ' When any value is given, the mode text (if any) and the M value share the square's
        ' centre with bases 8 and 2; otherwise M uses base 5. Q is always drawn on the bottom
        ' edge.
        If strMValue <> "" Or strQValue <> "" Then
            '柱符号,応力検定比
            '柱符号,数値表示の場合
            If strCorT <> "" Then          'モード・符号同時表示
                KPaddText(dx1, dy1, strCorT, 8, 2)
                KPaddText(dx1, dy1, strMValue, 2, 2)
            Else
                KPaddText(dx1, dy1, strMValue, 5, 2)
            End If
            KPaddText(dx1, dy1 - dEdge, strQValue, 2, 2)

        Else
            '柱符号,モード内容表示の場合 strQValue = ""の時 
            '↓短期圧縮 or 短期圧縮　短期引張 or 短期引張　終局圧縮　終局引張が入っている
            If strCorT <> "" Then
                KPaddText(dx1, dy1, strCorT, 5, 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a 40-unit-wide, five-row table whose rows are 3 units high, starting 2.5 right of and
    ''' 5 above the pillar point; its texts are read from the given array's row nManagementID.
    ''' </summary>
    Private Sub KPaddKeyList(ByVal dx1 As Double, ByVal dy1 As Double, ByVal nManagementID As Integer, ByVal strArrStrength(,) As String)
        Dim dSHt As Double = 2.5           '文字高さ
        Dim dPX As Double = 5             '印字開始位置 
        Dim dPY As Double = 3             '印字開始位置
        Dim nLx As Double = 40            'List幅
        Dim nLy As Double = 1
        Dim nLH As Double = 5
        Dim i As Double

        Dim strItem0 As String = strArrStrength(nManagementID, 0)        '符号
        Dim strItem1 As String = strArrStrength(nManagementID, 1)        '断面
        Dim strItem3 As String = strArrStrength(nManagementID, 3)
        Dim strItem4 As String = strArrStrength(nManagementID, 4)
        Dim strItem5 As String = strArrStrength(nManagementID, 5)
        Dim strItem6 As String = strArrStrength(nManagementID, 6)
        Dim strItem7 As String = strArrStrength(nManagementID, 7)
        Dim strItem8 As String = strArrStrength(nManagementID, 8)

        setGLineType(g_objGin, 100, 0.3, getIntFromColor(Color.Black))
        ' Six horizontal rules run from i = 0 to 5, at y offsets 5, 8, 11, 14, 17 and 20.
        For i = 0 To nLH   '横罫線
            KPaddLine(dx1 + dSHt, dy1 + dPX + i * dPY, dx1 + dSHt + nLx, dy1 + dPX + i * dPY)
        Next
        KPaddLine(dx1 + dSHt, dy1 + dPX, dx1 + dSHt, dy1 + dPX + nLH * dPY)
        KPaddLine(dx1 + dSHt + nLx, dy1 + dPX, dx1 + dSHt + nLx, dy1 + dPX + nLH * dPY)
        ' The inner dividers at +8 and +32 cover only the two lowest rows, which match the
        ' three-column text rows 0 and 1 below.
        KPaddLine(dx1 + dSHt + 8, dy1 + dPX, dx1 + dSHt + 8, dy1 + dPX + 2 * dPY)
        KPaddLine(dx1 + dSHt + 32, dy1 + dPX, dx1 + dSHt + 32, dy1 + dPX + 2 * dPY)

        'タイトル印字
        Dim ny As Double = 4
        ' Row 4 holds column 0, row 3 holds column 1, and row 2 stays blank.
        KPaddText(dx1 + dSHt + nLy, dy1 + dPX + ny * dPY, strItem0, 7, 2)
        ny = 3
        KPaddText(dx1 + dSHt + nLy, dy1 + dPX + ny * dPY, strItem1, 7, 2)
        ny = 1
        KPaddText(dx1 + dSHt + nLy, dy1 + dPX + ny * dPY, strItem3, 7, 2)
        KPaddText(dx1 + dSHt + nLy + 9, dy1 + dPX + ny * dPY, strItem4, 7, 2)
        KPaddText(dx1 + dSHt + nLy + 32, dy1 + dPX + ny * dPY, strItem5, 7, 2)

        ny = 0
        KPaddText(dx1 + dSHt + nLy, dy1 + dPX + ny * dPY, strItem6, 7, 2)
        KPaddText(dx1 + dSHt + nLy + 9, dy1 + dPX + ny * dPY, strItem7, 7, 2)
        KPaddText(dx1 + dSHt + nLy + 32, dy1 + dPX + ny * dPY, strItem8, 7, 2)

    End Sub


    Public Sub clearAllImages(ByRef objGin As fzGraph, ByVal objPic As PictureBox)
        ' The image is cleared and all entities are deleted before ginCls clears the picture box.
        objPic.Image = Nothing
        objGin.ginDeleteAll()
        objGin.ginCls(objPic)
    End Sub


    ''' <summary>
    ''' Draws the pedestal legend: a title and four sample squares, each with a description,
    ''' stepping down 7 units per entry. Every sample uses mode 0, so all the squares are red.
    ''' </summary>
    Public Sub drawHanreiA()  '柱脚部用  PedestalKeyPlan
        Dim dHt As Double = 7     '文字高さ
        Dim strMoji As String
        Dim dy As Double
        Dim dUnitXPos As Double = 10 '記号表示位置
        Dim dMojiXPos As Double = 15 '文字列表示位置
        Dim dSide As Double = 6           '一辺辺長さ
        Dim strMValue As String = "0.97"
        Dim strQValue As String = "0.44"

        ' The title is placed six rows of 7 above m_dPrOffY - m_dPrBottom, so the entries fall at
        ' 35, 28, 21 and 14 above that base.
        dy = m_dPrOffY - m_dPrBottom + dHt * 6    '上部余白を空けるため６行目に表示 0行目が凡例タイトル
        strMoji = "[柱脚部キープラン凡例]"
        KPaddText(m_dPrOffX + 5, dy, strMoji, 4)

        dy -= dHt
        KPaddKeyPlan(m_dPrOffX + dUnitXPos, dy, dSide, "", "", "圧縮", 0)
        strMoji = "圧縮：柱脚応力が全て圧縮領域にある"
        KPaddText(m_dPrOffX + dMojiXPos, dy, strMoji, 4)

        dy -= dHt
        KPaddKeyPlan(m_dPrOffX + dUnitXPos, dy, dSide, "", "", "引張", 0)
        strMoji = "引張：柱脚応力が引張領域にある" & _
                  "(X,Y方向：短期,終局の応力の内１つでも引張領域にある場合)"
        KPaddText(m_dPrOffX + dMojiXPos, dy, strMoji, 4)

        dy -= dHt
        KPaddKeyPlan(m_dPrOffX + dUnitXPos, dy, dSide, strMValue, "", "", 0)
        strMoji = "N軸力時のM検定応力比(X,Y方向：短期,終局のMAXの値)"
        KPaddText(m_dPrOffX + dMojiXPos, dy, strMoji, 4)

        dy -= dHt
        KPaddKeyPlan(m_dPrOffX + dUnitXPos, dy, dSide, "", strQValue, "", 0)
        strMoji = "Q検定応力比(X,Y方向：短期,終局のMAXの値)"
        KPaddText(m_dPrOffX + dMojiXPos, dy, strMoji, 4)

    End Sub

    ''' <summary>
    ''' Draws the pillar legend, with a mode 1 sample (M and Q) and a mode 2 sample (M only).
    ''' </summary>
    Public Sub drawHanreiB()  'PillarKeyPlan
        Dim dHt As Double = 7     '文字高さ
        Dim strMoji As String
        Dim dy As Double
        Dim dUnitXPos As Double = 10  '記号表示位置
        Dim dMojiXPos As Double = 15  '文字列表示位置
        Dim dSide As Double = 6  '一辺辺長さ
        Dim strMValue As String = "0.97"
        Dim strQValue As String = "0.44"

        ' The title sits at base + 28 and the first entry at +21. Its second description line is
        ' half a row lower, at +17.5, and the mode 2 sample follows at +10.5.
        dy = m_dPrOffY - m_dPrBottom + dHt * 4     '上部余白を空けるため4行目に表示 0行目が凡例タイトル
        strMoji = "[柱型部キープラン凡例]"
        KPaddText(m_dPrOffX + 5, dy, strMoji, 4)

        dy -= dHt
        KPaddKeyPlan(m_dPrOffX + dUnitXPos, dy, dSide, strMValue, strQValue, "", 1)
        strMoji = "定着計算の検定比(ｱﾝｶｰﾎﾞﾙﾄの引張耐力/付着等耐力,短期,終局の大きい値)"
        KPaddText(m_dPrOffX + dMojiXPos, dy, strMoji, 4)

        strMoji = "Q検定応力比(Q/Qy又はQ/Qu,XY方向：短期,終局のMAXの値)"
        dy -= dHt / 2
        KPaddText(m_dPrOffX + dMojiXPos, dy, strMoji, 4)

        dy -= dHt
        KPaddKeyPlan(m_dPrOffX + dUnitXPos, dy, dSide, strMValue, "", "", 2)
        strMoji = "N軸力時のM検定応力比(M/My又はM/Mu,XY方向：短期,終局のMAXの値)"
        KPaddText(m_dPrOffX + dMojiXPos, dy, strMoji, 4)

    End Sub

    Public Sub drawKeyPlan(ByVal nCalcItem As Integer,
                ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal bShowValue As Boolean,
                ByVal bShowCorT As Boolean, ByVal bShowList As Boolean,
                Optional ByVal bScale As Boolean = False, Optional ByVal bHome As Boolean = True)
        ' These module fields have to be set first, because every KP helper draws through them.
        g_objGin = objGin
        g_objPic = objPic

        Dim nXMark As Integer    'XYマーク数
        Dim nYMark As Integer

        ' Any other nCalcItem keeps whatever array an earlier call left in g_strStrength.
        Select Case nCalcItem
            Case 1 : g_strStrength = gDefine.m_strAllStrengthKeyplanNC      '応力検定比文字配列作成
            Case 2 : g_strStrength = gDefine.m_strAllStrengthKeyPlanRC      '応力検定比文字配列作成
        End Select

        Dim i, nManagementID As Integer
        Dim x1, y1 As Double
        Dim dTextOffY As Double
        Dim dTextExY As Double
        Dim strSQL As String
        Dim dr1 As DataTable
        Dim dr2 As DataTable
        Dim strGroup As String
        Dim nCalcMode As Integer
        Dim dLineOff As Double

        Dim dSide As Double    '一辺辺長さ
        Dim strMValue As String
        Dim strQValue As String
        Dim strCorT As String
        Dim nDiv As Integer

        ' グリッドMAX検索

        strSQL = "SELECT MAX([XMark]) FROM [Tm_PillarList]"
        nXMark = Val(execSQLScalar(strSQL))

        strSQL = "SELECT MAX([YMark]) FROM [Tm_PillarList]"
        nYMark = Val(execSQLScalar(strSQL))

        ' When either count is zero, the method returns before drawing anything, and the picture
        ' is neither redrawn nor moved.
        If (nXMark = 0 Or nYMark = 0) Then Exit Sub


        g_prOffX = 0
        g_prOffY = 0
        dSide = 6                   '一辺長さ
        dLineOff = -7

        ' dTextExY is the pitch between X grid lines and dTextOffY the pitch between Y grid lines;
        ' showing the list widens the X pitch to 50 to leave room for the tables.
        If bShowList Then
            dTextExY = 50           '文字スペース　y方向
            dTextOffY = 25          '文字スペース　ｙ方向寄せ
        Else
            dTextExY = 10      '文字スペース　y方向
            dTextOffY = 10      '文字スペース　ｙ方向寄せ
        End If

        ' More than 20 marks on either axis overrides both pitches to 7.5 and shrinks the squares
        ' to 4, even when the list is shown.
        If nXMark > 20 Or nYMark > 20 Then
            dSide = 4
            dTextExY = 7.5      '文字スペース　y方向
            dTextOffY = 7.5     '文字スペース　ｙ方向寄せ
        End If

        If bScale Then
            ' This centres the grid horizontally. For example, 10 X marks at pitch 10 give
            ' m_dPrRight / 2 - 50 + 20.
            g_prOffX = m_dPrRight / 2 - nXMark * dTextExY / 2 + 20
            g_prOffY = m_dPrBottom - nYMark * dTextOffY - 5
        End If

        '---  符号線 ---
        setGLineType(objGin, 103, 0.3, getIntFromColor(Color.Black))
        ' The Y grid lines are horizontal, starting 7 left of the origin and ending one pitch past
        ' the last column. With 5 X marks at pitch 10 they end at offset 50, while the last column
        ' is at 40.
        For i = 1 To nYMark
            x1 = g_prOffX + 0 + dLineOff
            y1 = g_prOffY + (i - 1) * dTextOffY
            KPaddLine(x1, y1, g_prOffX + dTextExY * (nXMark - 1) + dTextExY, y1)

            strSQL = "SELECT MarkLabel FROM Tm_KeyPlanLabel WHERE Mark = 'Y' AND MarkNo = " & i.ToString
            strGroup = execSQLScalar(strSQL)
            ' A mark with no stored label gets a line but no text.
            If strGroup <> "" Then                               '  印字品番があるとき
                KPaddText(x1, y1, strGroup, 6)
            End If

        Next

        For i = 1 To nXMark
            x1 = g_prOffX + (i - 1) * dTextExY
            y1 = g_prOffY + 0 + dLineOff
            ' The X grid lines are vertical, running from 7 below the origin to one pitch past the
            ' last row.
            KPaddLine(x1, y1, g_prOffX + (i - 1) * dTextExY, g_prOffY + dTextOffY * (nYMark - 1) + dTextOffY)

            strSQL = "SELECT MarkLabel FROM Tm_KeyPlanLabel WHERE Mark = 'X' AND MarkNo = " & i.ToString
            strGroup = execSQLScalar(strSQL)
            If strGroup <> "" Then              '  印字品番があるとき
                KPaddText(x1, y1, strGroup, 2)
            End If

        Next


        'シムビ→柱 台帳検索 
        dr1 = Nothing
        strSQL = "SELECT [ManagementID] FROM [Tm_PillarList] "
        ' dr1 holds every ManagementID and drives both the square pass and the list pass.
        getDataTable(dr1, m_da, "t_Management", strSQL)

        dr2 = Nothing
        For i = 0 To dr1.Rows.Count - 1

            nManagementID = Val(dr1.Rows(i).Item("ManagementID"))   '台帳ID 
            'XY印字符
            strSQL = "SELECT * FROM [Tm_PillarList] WHERE ManagementID = " & nManagementID.ToString
            getDataTable(dr2, m_da, "t_PillarList", strSQL)
            ' The stored marks are 1-based and become 0-based grid indexes here; a missing or zero
            ' mark turns negative, and that pillar is skipped.
            nXMark = getDtInteger(dr2, "XMark", 0) - 1
            nYMark = getDtInteger(dr2, "YMark", 0) - 1

            If nXMark >= 0 And nYMark >= 0 Then
                strGroup = getDtString(dr2, "ColumnGroup", 0)        '符号取得
                nCalcMode = getnCalcMode(getDtString(dr2, "CalcMode", 0))
                nDiv = CInt(getDtInteger(dr2, "JutOutLength", 0))   '突柱number


                ' Each square is centred on the intersection of its X and Y grid lines.
                x1 = g_prOffX + nXMark * dTextExY
                y1 = g_prOffY + nYMark * dTextOffY

                strCorT = ""
                strMValue = ""
                strQValue = ""
                If bShowCorT Then
                    strCorT = g_strStrength(nManagementID, 2)
                End If

                If bShowValue Then
                    strMValue = g_strStrength(nManagementID, 3)
                    ' For calc item 2 in mode 0 or 1, column 9 replaces column 3. Any other mode
                    ' with a positive JutOutLength gets "突" appended.
                    If nCalcMode = 0 Or nCalcMode = 1 Then       '圧縮 伸張の場合
                        If nCalcItem = 2 Then strMValue = g_strStrength(nManagementID, 9)  '応力
                    Else                                     '圧縮引張の場合
                        If nDiv > 0 Then strMValue = strMValue & "突"
                    End If
                    strQValue = g_strStrength(nManagementID, 6)
                End If

                '柱節点、データ
                KPaddKeyPlan(x1, y1, dSide, strMValue, strQValue, strCorT, nCalcMode, strGroup)

            End If
        Next

        If bShowList Then
            ' Tables are drawn in a second pass after all the squares, and the marks are re-read
            ' with scalar queries.
            For i = 0 To dr1.Rows.Count - 1
                nManagementID = Val(dr1.Rows(i).Item("ManagementID"))   '台帳ID

                'XY印字符
                strSQL = "SELECT XMark FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID.ToString
                nXMark = Val(execSQLScalar(strSQL)) - 1
                strSQL = "SELECT YMark FROM [Tm_PillarList] WHERE [ManagementID] = " & nManagementID.ToString
                nYMark = Val(execSQLScalar(strSQL)) - 1

                x1 = g_prOffX + nXMark * dTextExY
                y1 = g_prOffY + nYMark * dTextOffY

                If nXMark >= 0 And nYMark >= 0 Then KPaddKeyList(x1, y1, nManagementID, g_strStrength)


            Next
        End If

        ' The view either moves home at ratio 0.9 or is simply redrawn at its current position.
        If bHome Then moveHome(0.9) Else Redraw()

    End Sub

End Module
