' Builds a key-plan sheet in a new, visible Excel workbook that places each pillar from
' Tm_PillarList on a grid of layout axes. createExcelKeyPlan reads the largest X and Y marks to
' size the grid and writes the header through DrawHeader. It then draws Y axis lines labelled from
' Tm_KeyPlanLabel, then X axis lines, then one framed block per pillar through DrawSpecificCell,
' and ends with a legend from DrawFooter. Axes and pillar blocks line up only because they use the
' same origin, CELL_SIZE and offset formulas.
Imports Microsoft.Office.Interop
Module mdlExcelKeyPlan

    ''' <summary>
    ''' Writes the load condition, the bare file name and the key-plan title into column 4 of rows 2
    ''' to 4, and underlines row 3 across columns 5 to 20.
    ''' </summary>
    Private Sub DrawHeader(ByVal sh As Excel.Worksheet, ByVal nCalcItem As Integer)
        Dim strTitle As String = ""
        Dim strLoad As String = gDefine.m_strShortLoad
        Dim strFileName As String = System.IO.Path.GetFileName(gDefine.m_strFullPathName)
        sh.Cells(2, 4).Value = ("NC　ﾍﾞｰｽ　P3　柱脚検定　荷重条件　：　" & strLoad)
        sh.Cells(3, 4).Value = ("File　Name　【" & strFileName & "】")
        With sh
            .Range(.Cells(3, 5), .Cells(3, 20)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
            .Range(.Cells(3, 5), .Cells(3, 20)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)
        End With
        ' Only nCalcItem 1 or 2 gives a title; any other value leaves cell (4,4) empty.
        Select Case nCalcItem
            Case 1
                strTitle = ("【柱脚キープラン】")
            Case 2
                strTitle = ("【柱型キープラン】")
        End Select
        sh.Cells(4, 4).Value = strTitle
    End Sub
    ''' <summary>
    ''' Writes three caption lines at column 7, on rows row+4, row+6 and row+8 below the grid
    ''' bottom, each beside a sample block drawn in column 4.
    ''' </summary>
    Private Sub DrawFooter(ByVal sh As Excel.Worksheet, ByVal row As Integer)
        Dim strValue(4) As String
        sh.Cells(row + 4, 7).Value = ("定着計算の検定比(ｱﾝｶｰﾎﾞﾙﾄの引張耐力/付着等耐力,短期,終局の大きい値）")
        sh.Cells(row + 6, 7).Value = ("Q検定応力比（Q /Ｑｙ又はＱ/Ｑｕ,ＸＹ方向：短期,終局のＭＡＸの値）")
        sh.Cells(row + 8, 7).Value = ("N軸力時のｍ検定応力比（Ｍ/ＭｙまたはＭ/Ｍｕ,ＸＹ方向：短期,終局のＭＡＸの値）")
        ' Legend
        ReDim strValue(4 - 1)
        strValue(0) = ""
        strValue(1) = ""
        strValue(2) = "0.89"
        strValue(3) = "0.4"
        ' Mode 0 legend block with two sample values. It fills rows row+3 to row+6, so it reaches
        ' the caption at row+6 without overlapping it.
        Call DrawSpecificCell(sh, row + 4, 4, 0, strValue)
        ReDim strValue(4 - 1)
        strValue(0) = ""
        strValue(1) = ""
        strValue(2) = "0.9"
        strValue(3) = ""
        ' Mode 2 legend block with only the third slot filled, so only one value row gets the
        ' merged number format.
        Call DrawSpecificCell(sh, row + 8, 4, 2, strValue)
    End Sub
    ''' <summary>
    ''' Draws one pillar block at (row, clm). arrValue must hold at least four entries: slot 0 goes
    ''' on row-1, slot 1 on row, slots 2 and 3 on row+1 and row+2. The thick frame covers only row
    ''' and row+1 over two columns.
    ''' </summary>
    Private Sub DrawSpecificCell(ByVal sh As Excel.Worksheet, ByVal row As Integer, ByVal clm As Integer, ByVal nCalcMode As Integer, ByVal arrValue() As String)
        Dim clrCell As Color
        ' The frame colour depends on the calculation mode. Modes other than 0 to 2 get black.
        Select Case nCalcMode
            Case 0
                clrCell = Color.FromArgb(255, 0, 0)
            Case 1
                clrCell = Color.FromArgb(255, 192, 0)
            Case 2
                clrCell = Color.FromArgb(0, 176, 240)
            Case Else
                clrCell = Color.FromArgb(0, 0, 0)
        End Select
        With sh
            ' A non-empty value row is merged with the next column, left-aligned and
            ' number-formatted. Empty slots are left unmerged.
            If arrValue(2) <> "" Then
                .Cells(row + 1, clm).NumberFormat = ("??0.00")
                .Range(.Cells(row + 1, clm), .Cells(row + 1, clm + 1)).Merge()
                .Range(.Cells(row + 1, clm), .Cells(row + 1, clm + 1)).Borders.LineStyle = Excel.XlLineStyle.xlLineStyleNone
                .Range(.Cells(row + 1, clm), .Cells(row + 1, clm + 1)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            End If
            If arrValue(3) <> "" Then
                .Cells(row + 2, clm).NumberFormat = ("??0.00")
                .Range(.Cells(row + 2, clm), .Cells(row + 2, clm + 1)).Merge()
                .Range(.Cells(row + 2, clm), .Cells(row + 2, clm + 1)).Borders.LineStyle = Excel.XlLineStyle.xlLineStyleNone
                .Range(.Cells(row + 2, clm), .Cells(row + 2, clm + 1)).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            End If
            .Cells(row - 1, clm).Value = arrValue(0)
            .Cells(row + 0, clm).Value = arrValue(1)
            .Cells(row + 1, clm).Value = arrValue(2)
            .Cells(row + 2, clm).Value = arrValue(3)
            ' BorderAround sets the thick frame first, and each edge is then recoloured to the
            ' mode colour.
            With .Range(.Cells(row, clm), .Cells(row + 1, clm + 1))
                .BorderAround(LineStyle:=Excel.XlLineStyle.xlContinuous, Weight:=Excel.XlBorderWeight.xlThick, ColorIndex:=Excel.XlColorIndex.xlColorIndexAutomatic)
                .Borders(Excel.XlBordersIndex.xlEdgeTop).Color = clrCell
                .Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = clrCell
                .Borders(Excel.XlBordersIndex.xlEdgeLeft).Color = clrCell
                .Borders(Excel.XlBordersIndex.xlEdgeRight).Color = clrCell
            End With
        End With
    End Sub
    ''' <summary>
    ''' nCalcItem picks the strength table and the title. bShowCorT and bShowValue decide whether
    ''' block slots 1 to 3 are filled or left empty.
    ''' </summary>
    Public Sub createExcelKeyPlan(ByVal nCalcItem As Integer, ByVal bShowValue As Boolean, ByVal bShowCorT As Boolean)
        Dim xlApp As New Excel.Application
        Dim book As Excel.Workbook = xlApp.Workbooks.Add()
        Dim sh As Excel.Worksheet = book.Sheets(1)
        xlApp.Visible = True
        Dim arrValue(4) As String
        Dim strSQL As String
        Dim XMax As Integer, YMax As Integer
        Dim row As Integer = 0, clm As Integer = 0
        Dim nLeftSideXRow As Integer = 7
        Dim nLeftSideYClm As Integer = 4
        Dim nBottomSideXRow As Integer = 0
        Dim nBottomSideYClm As Integer = 0
        Dim CELL_SIZE As Integer = 5
        Dim PILLAR_OFFSET_X As Integer = 3
        Dim PILLAR_OFFSET_Y As Integer = 4
        Dim strLabel As String = ""
        Dim strColumnGroup As String
        Dim nCalcMode As Integer = 0
        Dim strCorT As String, strValueH As String, strValueR As String
        Dim arrStrength(,) As String = Nothing
        Dim dtManagementID As DataTable, dtPillarList As DataTable
        Dim nManagementID As Integer
        Dim nXMark As Integer, nYMark As Integer
        Dim nJutOutLength As Integer
        ' If nCalcItem is neither 1 nor 2, arrStrength stays Nothing, and any pillar with
        ' bShowCorT or bShowValue set would index a null array.
        Select Case nCalcItem
            Case 1
                arrStrength = gDefine.m_strAllStrengthKeyplanNC
            Case 2
                arrStrength = gDefine.m_strAllStrengthKeyPlanRC
        End Select
        sh.Columns.ColumnWidth = 3
        'Calcuration Columns of Pillar Position
        strSQL = ("SELECT MAX([XMark]) FROM [Tm_PillarList]")
        XMax = Val(mdlDB.execSQLScalar(strSQL))
        strSQL = ("SELECT MAX([YMark]) FROM [Tm_PillarList]")
        YMax = Val(mdlDB.execSQLScalar(strSQL))
        ' Grid extents in rows and columns. For example, YMax=3 gives 7+2*5+4*2-1 = 24, and XMax=4
        ' gives 4+3*5+3*2-1 = 24.
        nBottomSideXRow = nLeftSideXRow + (YMax - 1) * CELL_SIZE + PILLAR_OFFSET_Y * 2 - 1
        nBottomSideYClm = nLeftSideYClm + (XMax - 1) * CELL_SIZE + PILLAR_OFFSET_X * 2 - 1
        'draw hedder data
        Call DrawHeader(sh, nCalcItem)
        ' Left side Y axis / 左側Ｙレイアウト軸
        For tmp_YMark As Integer = 1 To YMax
            strSQL = "SELECT MarkLabel FROM Tm_KeyPlanLabel WHERE Mark = 'Y' AND MarkNo = " & tmp_YMark.ToString
            strLabel = mdlDB.execSQLScalar(strSQL)

            ' Y mark 1 sits nearest the bottom. With nBottomSideXRow=24, mark 1 lands on row 20
            ' and mark 3 on row 10, stepping up by CELL_SIZE.
            row = nBottomSideXRow - (tmp_YMark - 1) * CELL_SIZE - PILLAR_OFFSET_Y
            clm = nLeftSideYClm - 1

            ' A mark with no label text still gets its axis line.
            If strLabel <> "" Then
                sh.Cells(row, clm).Value = strLabel
            End If
            With sh
                .Range(.Cells(row, nLeftSideYClm), .Cells(row, nBottomSideYClm)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = System.Drawing.Color.Black
            End With

        Next
        ' Bottom side X axis / 下側Ｘレイアウト軸
        For tmp_XMark As Integer = 1 To XMax
            strSQL = "SELECT MarkLabel FROM Tm_KeyPlanLabel WHERE Mark = 'X' AND MarkNo = " & tmp_XMark.ToString
            strLabel = mdlDB.execSQLScalar(strSQL)

            row = nBottomSideXRow + 1
            ' For example, X mark 1 lands on column 4+0+3-1 = 6 and mark 2 on column 11. The axis
            ' is drawn as the right edge of that column.
            clm = nLeftSideYClm + (tmp_XMark - 1) * CELL_SIZE + PILLAR_OFFSET_X - 1

            If strLabel <> "" Then
                sh.Cells(row, clm).Value = strLabel
            End If
            With sh
                .Range(.Cells(nLeftSideXRow, clm), .Cells(nBottomSideXRow, clm)).Borders(Excel.XlBordersIndex.xlEdgeRight).Color = System.Drawing.Color.Black
            End With

        Next
        ' Set All Pillar Information
        dtManagementID = Nothing
        strSQL = "SELECT [ManagementID] FROM [Tm_PillarList] "
        Call mdlDB.getDataTable(dtManagementID, gDefine.m_da, "t_Management", strSQL)
        dtPillarList = Nothing
        ' Each pillar is read again by its ManagementID, and its row in the strength array is
        ' found by that same ID.
        For nPillar As Integer = 0 To dtManagementID.Rows.Count - 1
            nManagementID = Val(dtManagementID.Rows(nPillar).Item("ManagementID"))
            strSQL = "SELECT * FROM [Tm_PillarList] WHERE ManagementID = " & nManagementID.ToString
            Call mdlDB.getDataTable(dtPillarList, gDefine.m_da, "t_PillarList", strSQL)
            nXMark = gCommon.getDtInteger(dtPillarList, "XMark", 0)
            nYMark = gCommon.getDtInteger(dtPillarList, "YMark", 0)
            ' Negative marks skip the pillar entirely, so it gets no block on the sheet.
            If (nXMark < 0 Or nYMark < 0) Then Continue For
            strColumnGroup = gCommon.getDtString(dtPillarList, "ColumnGroup", 0)
            nCalcMode = gCommon.getnCalcMode(gCommon.getDtString(dtPillarList, "CalcMode", 0))
            nJutOutLength = gCommon.getDtInteger(dtPillarList, "JutOutLength", 0)
            strCorT = ""
            strValueH = ""
            strValueR = ""
            ' Column 2 of the strength row feeds slot 1, the line drawn inside the frame.
            If bShowCorT Then
                strCorT = arrStrength(nManagementID, 2)
            End If
            If bShowValue Then
                strValueH = arrStrength(nManagementID, 3)
                ' For modes 0 and 1, the RC key plan uses column 9 instead of column 3. For other
                ' modes, a positive jut-out length appends a marker to the column 3 value.
                If nCalcMode = 0 Or nCalcMode = 1 Then
                    If nCalcItem = 2 Then
                        strValueH = arrStrength(nManagementID, 9)
                    End If
                ElseIf nJutOutLength > 0 Then
                    strValueH += "突"
                End If
                strValueR = arrStrength(nManagementID, 6)
            End If
            ' The block array is rebuilt each pass so that values from the previous pillar never
            ' carry over.
            ReDim arrValue(4 - 1)
            arrValue(0) = strColumnGroup
            arrValue(1) = strCorT
            arrValue(2) = strValueH
            arrValue(3) = strValueR
            ' Same position formulas as the axis loops, so each block's row and column fall on its
            ' Y and X axis lines.
            row = nBottomSideXRow - (nYMark - 1) * CELL_SIZE - PILLAR_OFFSET_Y
            clm = nLeftSideYClm + (nXMark - 1) * CELL_SIZE + PILLAR_OFFSET_X - 1
            Call DrawSpecificCell(sh, row, clm, nCalcMode, arrValue)
        Next
        ' The legend is placed relative to the grid bottom, so it moves down as YMax grows.
        Call DrawFooter(sh, nBottomSideXRow)
        ' COM references are passed on in the order sheet, workbook, application.
        gCommon.MRComObject(sh, True)
        gCommon.MRComObject(book, True)
        gCommon.MRComObject(xlApp, True)
    End Sub
End Module
