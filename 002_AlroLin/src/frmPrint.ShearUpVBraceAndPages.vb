' Draws the print-preview pages for the shear-upgrade method (kinds 9 and 10) and the V-brace
' intersection method (kind 11), and drives which page the preview shows. The global g_nDispKind
' selects the drawing routine in drawCurrentPage, and every radio button, navigation button and
' display checkbox changes that state, then redraws through it. Page position lives in
' txtPrintPage and g_nColumnListPage, which setCurrentPage updates before the redraw reads them.
' Mouse and zoom events go straight to the shared g_ginPrint graphics object that all drawing
' routines write into. Redraws from event handlers wait until g_bShown is set.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Text
Imports AlroLin.My
Imports AlroLin.My.Resources


Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    '共通変数

    '印刷用定数

    '印刷範囲指定用変数

    Private Sub draw_ShearUpMethod(ByVal nType As Integer)

        ' Builds one shear-upgrade page from the values already stored in m_pFloorSlabInfo; nType
        ' 1 uses the NC base header and wording, nType 2 the pillar ones. nTop is the running
        ' vertical position, advanced by dData for a tight line or 2*dData for a spaced one.
        Dim nTop As Integer = 0
        Dim dData As Double
        Dim sData As String = ""
        Dim sArrInfo(20, 30) As String

        dData = 4

        ' The page is wiped and the frame redrawn before any text, so nothing from the previous
        ' preview page remains; the black line style is set before the header routines draw.
        clearAllImages(g_ginPrint, picPrint)
        drawPaperFrame()
        setGLineType(g_ginPrint, fz_color.blk, 0.3!, getIntFromColor(Color.Black))

        Dim dShortShearStrength As Double       '短期せん断応力
        Dim dShortShearCapacity As Double       'せん断耐力（短期・終局・極稀小地震）
        Dim dShortStrengthShortage As Double    'せん断応力の不足分（短期・終局・極稀小地震）
        Dim dUltimateShearStrength As Double    '終局せん断応力
        Dim dUltimateShearCapacity As Double    'せん断耐力（短期・終局・極稀小地震）
        Dim dUltimateStrengthShortage As Double 'せん断応力の不足分（短期・終局・極稀小地震）
        Dim dShearUp As Double                  '下回っている場合の不足分
        Dim dShearQa As Double
        Dim dShearQu As Double
        Dim nNum As Double
        Dim nM As Double
        Dim sLoc As String = ""

        ' Any nType other than 1 or 2 draws no header and leaves sData empty for the title line
        ' below.
        Select Case nType
            Case 1
                draw_NCBaseInfoHeader(nTop, dData)
            Case 2
                draw_PillarInfoHeader(nTop, dData)
        End Select

        ' The direction label is appended to the title; a nSelLoc outside 0 to 3 leaves it empty.
        Select Case m_pFloorLoc.nSelLoc
            Case 0
                sLoc = "【X方向L】"
            Case 1
                sLoc = "【X方向R】"
            Case 2
                sLoc = "【Y方向L】"
            Case 3
                sLoc = "【Y方向R】"
        End Select

        nTop += dData * 2

        Select Case nType
            Case 1
                sData = "NCベースのせん断耐力(摩擦・アンカーボルトのせん断耐力)が不足している場合" & sLoc
            Case 2
                sData = "せん断耐力が不足している場合" & sLoc
        End Select

        PRaddText(0, nTop, sData, , 3)
        nTop += dData
        nTop += dData

        sData = "■NCベースのせん断耐力向上工法による場合"
        PRaddText(0, nTop, sData, , 3)

        ' Signs are dropped with Math.Abs before subtracting, and a negative shortage is clamped
        ' to zero, so a capacity of 150 against a stress of 120 prints a shortage of 0.00 rather
        ' than -30.00.
        dShortShearStrength = Math.Abs(m_pFloorSlabInfo.dShortShearStrength)
        dShortShearCapacity = Math.Abs(m_pFloorSlabInfo.dShortShearCapacity)
        dShortStrengthShortage = dShortShearStrength - dShortShearCapacity
        If dShortStrengthShortage < 0 Then dShortStrengthShortage = 0
        dUltimateShearStrength = Math.Abs(m_pFloorSlabInfo.dUltimateShearStrength)
        dUltimateShearCapacity = Math.Abs(m_pFloorSlabInfo.dUltimateShearCapacity)
        dUltimateStrengthShortage = dUltimateShearStrength - dUltimateShearCapacity
        If dUltimateStrengthShortage < 0 Then dUltimateStrengthShortage = 0

        nTop += dData * 2

        sData = "短期耐力不足分(応力-耐力) = "
        sData = sData & dShortShearStrength.ToString("0.00") & " - "
        sData = sData & dShortShearCapacity.ToString("0.00") & " = "
        sData = sData & dShortStrengthShortage.ToString("0.00") & " kN"
        PRaddText(0, nTop, sData, , 3)

        nTop += dData * 2

        sData = "終局耐力不足分(応力-耐力) = "
        sData = sData & dUltimateShearStrength.ToString("0.00") & " - "
        sData = sData & dUltimateShearCapacity.ToString("0.00") & " = "
        sData = sData & dUltimateStrengthShortage.ToString("0.00") & " kN"
        PRaddText(0, nTop, sData, , 3)

        nTop += dData * 2

        sData = "アンカーボルトの列数 = " & m_pFloorSlabInfo.nAnchorRow.ToString("0") & " 列"
        PRaddText(0, nTop, sData, , 3)

        ' dShearQa is fixed at 364 (3.64 * 100). The larger of the two shortages is split into
        ' bolts, and the count is rounded up to a whole multiple of the row count; for example 800
        ' / 364 = 2.20, with 2 rows Ceiling(1.10) * 2 = 4 bolts, giving 4 * 364 = 1456.
        dShearQa = 3.64 * 100
        dShearUp = IIf(dShortStrengthShortage > dUltimateStrengthShortage, dShortStrengthShortage, dUltimateStrengthShortage)
        nNum = dShearUp / dShearQa
        nM = Math.Ceiling(nNum / m_pFloorSlabInfo.nAnchorRow) * m_pFloorSlabInfo.nAnchorRow
        dShearQu = nM * dShearQa

        nTop += dData * 2

        sData = "せん断力用アンカーボルトの本数 = "
        sData = sData & dShearUp.ToString("0.00") & " / "
        sData = sData & dShearQa.ToString("0.00") & " = "
        sData = sData & nNum.ToString("0.00") & " → "
        sData = sData & nM.ToString("0") & "本"
        PRaddText(0, nTop, sData, , 3)

        nTop += dData * 2

        ' The OK is printed without a test; rounding nM up to a multiple of a positive row count
        ' makes dShearQu at least dShearUp.
        sData = "せん断力向上工法の耐力 = "
        sData = sData & dShearQa.ToString("0.00") & " x "
        sData = sData & nM.ToString("0") & " = "
        sData = sData & dShearQu.ToString("0.00")
        sData = sData & " > "
        sData = sData & dShearUp.ToString("0.00") & " OK"
        PRaddText(0, nTop, sData, , 3)

        nTop += dData * 2

        ' The material and size lines below are fixed text and do not depend on any input.
        sData = "アンカーボルトの材質 = ABM490(JIS1220)ボルトセット同等品"
        PRaddText(0, nTop, sData, , 3)

        nTop += dData * 2

        sData = "支圧版の材質 = 建築構造用550N/㎟TMPC鋼材(HBL385B・C)"
        PRaddText(0, nTop, sData, , 3)

        nTop += dData

        sData = "　　　　　　   建築構造用圧延鋼材SN490B・C"
        PRaddText(0, nTop, sData, , 3)

        nTop += dData

        sData = "　　　　　　   建築構造用TMCP 鋼材 HBL385B・C"
        PRaddText(0, nTop, sData, , 3)

        nTop += dData * 2

        sData = "支圧版の寸法 = NCベース本体と同一形状・寸法"
        PRaddText(0, nTop, sData, , 3)

        moveHome()

    End Sub

    ''' <summary>
    ''' Draws one page of the V-brace table from m_pVBraceInfo. The page is chosen by
    ''' g_nColumnListPage, which setPageColumnList sets, so paging for this table shares the
    ''' column-list page counter and PR_LISTMAX page size.
    ''' </summary>
    Private Sub draw_VBraceMethod()

        Dim nTop As Integer = 0
        Dim dData As Double = 5
        Dim nRow As Integer
        Dim sData As String

        '-----------------------------------------------------------------------------
        'データ数取得
        nRow = g_nColumnListPage - 1
        Dim nStartRow As Integer
        ' Page numbers are 1-based, so page 1 starts at entry 0 and page 2 at entry PR_LISTMAX.
        nStartRow = nRow * PR_LISTMAX
        Dim nShowRow As Integer
        nShowRow = g_nListRow - (PR_LISTMAX * nRow)
        ' The row count actually used is what remains of the array from nStartRow, capped at one
        ' page.
        nShowRow = m_pVBraceInfo.Length - nStartRow
        If (nShowRow > PR_LISTMAX) Then nShowRow = PR_LISTMAX

        clearAllImages(g_ginPrint, picPrint)
        drawPaperFrame()
        setGLineType(g_ginPrint, fz_color.blk, 0.3!, getIntFromColor(Color.Black))

        ' Page number and, on the next line, today's date are placed at the right edge m_dPrRight;
        ' the application name, load condition and file name go at the left.
        PRaddText(m_dPrRight, nTop, "Page " & getPrintPage(), 9, 3)
        nTop += dData

        '荷重条件

        sData = m_AppName & "  荷重条件：" & m_strShortLoad

        PRaddText(0, nTop, sData, , 3)

        sData = Microsoft.VisualBasic.Now.ToString("yyyy/MM/dd")     '更新時間表示
        PRaddText(m_dPrRight, nTop, sData, 9, 3)
        nTop += dData

        '****************************************************************************************
        'NCベースFileNameを表示する
        sData = "File Name[" & getNCBaseFileName() & "]"
        PRaddText(0, nTop, sData, , 3)

        '****************************************************************************************
        setGLineType(g_ginPrint, fz_color.blk, 0.3!, getIntFromColor(Color.LightGray))
        ' Light grey rules mark the bottom of the header block and the bottom margin m_dPrBottom;
        ' the pen is switched back to black so the table is drawn in black.
        PRaddLine(0, nTop, m_dPrRight, nTop)
        PRaddLine(0, m_dPrBottom, m_dPrRight, m_dPrBottom)
        setGLineType(g_ginPrint, fz_color.blk, 0.3!, getIntFromColor(Color.Black))

        nTop += dData

        PRaddText(0, nTop, "【Ｖブレース交点工法】", , 3)

        nTop += dData

        Dim dbaseX As Integer
        Dim nGyou As Integer
        ' The grid is nShowRow + 1 rows of dData each; the outer box is drawn with a 0.6 line and
        ' the inner rules with 0.3.
        nGyou = dData * (nShowRow + 1)
        setGLineType(g_ginPrint, -1, 0.6!, -1)
        PRaddRect(0, nTop, m_dPrRight, nTop + nGyou)
        setGLineType(g_ginPrint, -1, 0.3!, -1)
        PRaddLine(0, nTop, m_dPrRight, nTop)

        For ii = 1 To (nShowRow + 1)
            PRaddLine(0, nTop + (dData * ii), m_dPrRight, nTop + (dData * ii))
        Next
        ' dbaseX starts at zero, so these three short dividers sit at x = 6, 46 and 108 and split
        ' only the top header row into the number, tension and shear groups.
        dbaseX += 6
        PRaddLine(dbaseX, nTop, dbaseX, nTop + dData)
        dbaseX += 40
        PRaddLine(dbaseX, nTop, dbaseX, nTop + dData)
        dbaseX += 62
        PRaddLine(dbaseX, nTop, dbaseX, nTop + dData)

        nTop += dData


        '列数ヘッダー
        Dim dX As Double
        ' Group titles are placed at x = 12, 72 and 132, inside the groups divided at 6, 46 and
        ' 108.
        dX = 12
        PRaddText(dX, nTop, "端部の番号", , 3)
        dX += 60
        PRaddText(dX, nTop, "引張", , 3)
        dX += 60
        PRaddText(dX, nTop, "せん断", , 3)

        ' Column rules run from the second row to the bottom of the box at x = 6, 16, 26, 36, 46,
        ' 60, 70, 84, 94, 108, 122, 132, 146, 156 and 170; 46 and 108 match the group dividers
        ' above.
        dbaseX = 0
        dbaseX += 6
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 10
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 10
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 10
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 10
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 14
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 10
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 14
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 10
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 14
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 14
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 10
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 14
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 10
        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)
        dbaseX += 14

        PRaddLine(dbaseX, nTop, dbaseX, nTop + nGyou - dData)


        nTop += dData
        ' Each heading is placed at the left rule of its column, using the same steps of 6, 10 and
        ' 14 as the rules.
        dX = 0
        PRaddText(dX, nTop, " No", , 3)
        dX += 6
        PRaddText(dX, nTop, "  X", , 3)
        dX += 10
        PRaddText(dX, nTop, "  Y", , 3)
        dX += 10
        PRaddText(dX, nTop, "  X", , 3)
        dX += 10
        PRaddText(dX, nTop, "  Y", , 3)
        dX += 10
        PRaddText(dX, nTop, "引張力", , 3)
        dX += 14
        PRaddText(dX, nTop, " 列数", , 3)
        dX += 10
        PRaddText(dX, nTop, "許容耐力", , 3)
        dX += 14
        PRaddText(dX, nTop, " 本数", , 3)
        dX += 10
        PRaddText(dX, nTop, "  耐力", , 3)
        dX += 14
        PRaddText(dX, nTop, "水平力", , 3)
        dX += 14
        PRaddText(dX, nTop, " 列数", , 3)
        dX += 10
        PRaddText(dX, nTop, "許容耐力", , 3)
        dX += 14
        PRaddText(dX, nTop, " 本数", , 3)
        dX += 10
        PRaddText(dX, nTop, "  耐力", , 3)

        nTop += dData

        Dim dTensT As Double
        Dim dShearR As Double

        ' The loop stops at Length - 2, so the last element of m_pVBraceInfo is never drawn. It
        ' covers at most nShowRow entries from nStartRow. Each row is drawn at nTop + dData * i,
        ' with nTop shifted so that entry nStartRow lands on the first row.
        nTop -= dData * nStartRow
        For i = nStartRow To Math.Min(nStartRow + nShowRow, m_pVBraceInfo.Length - 1) - 1
            dX = 2
            ' Most fields are printed as stored strings; the force and resistance fields are
            ' padded to 8 characters so they line up to the right.
            sData = m_pVBraceInfo(i).num.PadLeft(2)
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 4
            sData = m_pVBraceInfo(i).x1
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 10
            sData = m_pVBraceInfo(i).y1
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 10
            sData = m_pVBraceInfo(i).x2
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 10
            sData = m_pVBraceInfo(i).y2
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 10
            sData = m_pVBraceInfo(i).TensForce.PadLeft(8)
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 19
            sData = m_pVBraceInfo(i).TensClm
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 6
            sData = m_pVBraceInfo(i).TensResist.PadLeft(8)
            ' Val skips the padding spaces and reads the leading number, returning 0 for text it
            ' cannot read; the printed tension capacity is resistance times count, so "12.5" and
            ' "4" print as 50.00.
            dTensT = Val(sData)
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 18
            sData = m_pVBraceInfo(i).TensNumber
            dTensT = dTensT * Val(sData)
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 5

            sData = dTensT.ToString("0.00").PadLeft(8)

            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 14
            sData = m_pVBraceInfo(i).ShearForce.PadLeft(8)
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 20
            sData = m_pVBraceInfo(i).ShearClm
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 5
            sData = m_pVBraceInfo(i).ShearResist.PadLeft(8)
            ' Shear capacity is built the same way: resistance times count, formatted to two
            ' decimals.
            dShearR = Val(sData)
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 18
            sData = m_pVBraceInfo(i).ShearNumber
            dShearR = dShearR * Val(sData)
            PRaddText(dX, nTop + dData * i, sData, , 3)
            dX += 5
            sData = dShearR.ToString("0.00").PadLeft(8)
            PRaddText(dX, nTop + dData * i, sData, , 3)

        Next

        moveHome()

    End Sub

    ''' <summary>
    ''' Sets which print options the user can reach; bListPrint enables the list-print choice,
    ''' bKeyPlan shows the key-plan group, bPrintRange shows both range groups.
    ''' </summary>
    Private Sub showPrintOption(ByVal bKeyPlan As Boolean, ByVal bPrintRange As Boolean, Optional ByVal bListPrint As Boolean = True)

        rdoNCBaseList.Enabled = bListPrint
        btnListSelect.Enabled = bListPrint

        grpNCBaseKeyPlan.Visible = bKeyPlan
        grpPrintLoc.Visible = bPrintRange
        grpPrintRange.Visible = bPrintRange

        ' With the range groups hidden, the current-page option is forced on so a hidden range
        ' setting is not left selected.
        If bPrintRange = False Then rdoNCBaseCurrent.Checked = True

    End Sub

    Private Sub showPrintRange()

        ' Kinds not listed here leave the option controls as they were.
        Select Case g_nDispKind

            Case 1

                grpNCBaseKeyPlan.Visible = False
                Dim bPrintRange As Boolean
                ' The column list needs a range choice only when its rows run past one page of
                ' PR_LISTMAX.
                If g_nListRow > PR_LISTMAX Then
                    bPrintRange = True
                Else
                    bPrintRange = False
                End If
                showPrintOption(False, bPrintRange, False)

            Case 2, 3

                showPrintOption(False, True, True)

            Case 5, 6

                showPrintOption(True, False, True)

        End Select

    End Sub

    ''' <summary>
    ''' Redraws the preview for the current g_nDispKind, refreshing the option controls and printer
    ''' settings first. bHome is passed on only to the key-plan drawings.
    ''' </summary>
    Private Sub drawCurrentPage(Optional ByVal bHome As Boolean = True)

        showPrintRange()
        clearAllImages(g_ginPrint, picPrint)
        getPrinterSettings()

        Select Case g_nDispKind

            Case 1
                draw_ColumnList()
            Case 2
                draw_NCBaseInfo()
            Case 3
                ' In kind 3 the calculation mode picks the drawing: modes 0 and 1 both draw the
                ' anchor page, mode 2 the pillar page; any other mode draws nothing.
                Select Case m_pillar.nCalcMode
                    Case 0
                        draw_NCBaseAnchor()
                    Case 1
                        draw_NCBaseAnchor()
                    Case 2
                        draw_PillarInfo()
                End Select
            Case 5
                draw_KeyPlan(1, bHome)
            Case 6
                draw_KeyPlan(2, bHome)
            Case 7
                draw_FloorSlab(1)
            Case 8
                draw_FloorSlab(2)
            Case 9
                draw_ShearUpMethod(1)
            Case 10
                draw_ShearUpMethod(2)
            Case 11
                draw_VBraceMethod()

        End Select

    End Sub

    ''' <summary>
    ''' Prepares the form before it is used. A negative nType shows the full object selector and
    ''' starts on the column list; a value of 1 to 5 hides the selector and shows one method button
    ''' for a single page kind. The graphics object is initialised before the first draw.
    ''' </summary>
    Public Sub subSetForm(Optional ByVal nType As Integer = -1)

        If nType < 0 Then
            grpSelectObject.Visible = True
            btnFloorSlab.Visible = False
            rdoCoulmnList.Visible = True
            rdoNCBaseGraph.Visible = True
            rdoNCBaseKeyPlan.Visible = True
            rdoPillarKeyPlan.Visible = True

            g_nListRow = getColumnListRow()
            ' The page-flag array is sized with spare entries beyond the row count and every entry
            ' up to g_nListRow is set to True.
            ReDim g_bArrPage(g_nListRow + 10)
            For ii As Integer = 0 To g_nListRow
                g_bArrPage(ii) = True
            Next
            g_nDispKind = 1
        Else
            ' The method button is moved to the screen position of the column-list radio button,
            ' so it takes that place once the selector group is hidden.
            btnFloorSlab.Location = New Point(rdoCoulmnList.Location.X + grpSelectObject.Location.X,
                                              rdoCoulmnList.Location.Y + grpSelectObject.Location.Y)
            grpSelectObject.Visible = False
            btnFloorSlab.Visible = True
            Select Case nType
                Case 1, 2
                    btnFloorSlab.Text = "床スラブ活用"
                    ' nType 1 to 4 map to kinds 7 to 10 by adding 6; nType 0 or above 5 leaves
                    ' g_nDispKind unchanged.
                    g_nDispKind = nType + 6
                Case 3, 4
                    btnFloorSlab.Text = "せん断力向上"
                    g_nDispKind = nType + 6
                Case 5
                    btnFloorSlab.Text = "Vブレース交点工法"
                    g_nDispKind = 11
            End Select
        End If

        ' Line width drawing is turned off on the shared graphics object before the first page is
        ' drawn.
        initGraph(g_ginPrint, picPrint)
        g_ginPrint.setLineWidthEnable(False)
        drawCurrentPage(True)

    End Sub

    Private Sub frmDispKeyPlan_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Once the form is on screen the view is reset to its home position.
        moveHome()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '#######################################################
    '印刷テスト
    Private Sub printCase1(ByVal e As PrintPageEventArgs)
        ' printCase1 to printCase4 draw fixed test output straight onto a PrintPageEventArgs
        ' graphics surface and do not use the preview state.
        Dim font As New Font("ＭＳ 明朝", 64, FontStyle.Bold)
        e.Graphics.DrawString("こんにちは", font, Brushes.Red, 10, 10)
    End Sub
    Private Sub printCase2(ByVal e As PrintPageEventArgs)
        Dim font As New Font("ＭＳ 明朝", 64, FontStyle.Bold)
        Dim pen As New Pen(Color.Blue, 20)
        Dim brush As New LinearGradientBrush(New PointF(0, 100), New PointF(210, 100), Color.Red, Color.Wheat)
        Dim brush2 As New HatchBrush(HatchStyle.Cross, Color.Green)
        pen.DashStyle = Drawing2D.DashStyle.DashDotDot
        e.Graphics.FillRectangle(brush, 10, 10, 200, 200)
        e.Graphics.FillEllipse(brush2, 10, 300, 200, 200)
        e.Graphics.DrawLine(pen, 10, 600, 410, 600)
    End Sub
    Private Sub printCase3(ByVal e As PrintPageEventArgs)
        Dim x, y, w, h As Integer
        ' Coordinates come from the page margins, so the box and both diagonals follow whatever
        ' margins the printer reports.
        x = e.MarginBounds.X
        y = e.MarginBounds.Y
        w = e.MarginBounds.Width
        h = e.MarginBounds.Height
        ' 余白を示す四角を描画する
        e.Graphics.DrawRectangle(Pens.Black, e.MarginBounds)
        ' 右上から左下の直線を描画する
        e.Graphics.DrawLine(Pens.Black, x, y, x + w, y + h)
        ' 左上から右下の直線を描画する
        e.Graphics.DrawLine(Pens.Black, x + w, y, x, y + h)
    End Sub
    Private Sub printCase4(ByVal e As PrintPageEventArgs)
        ' Each line of the text file, read as Shift-JIS, is drawn on the same page, moving down by
        ' the font's line height until Peek reports the end.
        Dim sr As New StreamReader("C:\Program Files\Common Files\System\Ole DB\MSDASQLreadme.txt", System.Text.Encoding.GetEncoding("Shift-JIS"))
        Dim font As New Font("ＭＳ明朝", 36, FontStyle.Bold)
        Dim lineHeight As Single = font.GetHeight(e.Graphics)
        Dim x As Integer = e.MarginBounds.X
        Dim y As Integer = e.MarginBounds.Y
        Dim s As String
        While sr.Peek >= 0
            s = sr.ReadLine
            e.Graphics.DrawString(s, font, Brushes.Black, x, y)
            y += lineHeight
        End While
        sr.Close()
    End Sub

    '------------------------------------------------------------------------------
    '対象選択

    Private Sub rdoCoulmnList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoCoulmnList.CheckedChanged
        ' The g_bShown test stops these handlers from redrawing while the form is still being set
        ' up; changing kind also resets the page to the first one.
        If rdoCoulmnList.Checked = True AndAlso g_bShown = True Then
            g_nDispKind = 1
            setCurrentPage(1)
            drawCurrentPage()
        End If
    End Sub

    Private Sub rdoNCBaseGraph_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNCBaseGraph.CheckedChanged
        If rdoNCBaseGraph.Checked = True AndAlso g_bShown = True Then
            g_nDispKind = 2
            setCurrentPage(1)
            drawCurrentPage()
        End If
    End Sub

    Private Sub rdoColumnGraph_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoColumnGraph.CheckedChanged
        If rdoColumnGraph.Checked = True AndAlso g_bShown = True Then
            g_nDispKind = 3
            setCurrentPage(1)
            drawCurrentPage()
        End If
    End Sub

    Private Sub rdoAnchorCalc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub rdoNCBaseKeyPlan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNCBaseKeyPlan.CheckedChanged
        ' The key-plan kinds redraw without resetting the page position.
        If rdoNCBaseKeyPlan.Checked = True AndAlso g_bShown = True Then
            g_nDispKind = 5
            drawCurrentPage()
        End If
    End Sub

    Private Sub rdoPillarKeyPlan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPillarKeyPlan.CheckedChanged
        If rdoPillarKeyPlan.Checked = True AndAlso g_bShown = True Then
            g_nDispKind = 6
            drawCurrentPage()
        End If
    End Sub

    '------------------------------------------------------------------------------
    '床スラブ活用
    Private Sub btnFloorSlab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFloorSlab.Click
        ' The method button always shows kind 7, whichever caption subSetForm gave it.
        g_nDispKind = 7
        drawCurrentPage()
    End Sub

#Region "マウスイベント"
    ''' <summary>
    ''' Maps the WinForms button to the fz_button codes used by g_ginPrint; any other button, or
    ''' none, gives fz_button.non.
    ''' </summary>
    Private Function getMouseButton(ByVal e As System.Windows.Forms.MouseEventArgs) As Integer

        getMouseButton = fz_button.non
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                getMouseButton = fz_button.lft
            Case Windows.Forms.MouseButtons.Right
                getMouseButton = fz_button.rgt
            Case Windows.Forms.MouseButtons.Middle
                getMouseButton = fz_button.mdl
        End Select

    End Function

    '------------------------------------------------------------------------------
    ' ズーム
    Private Sub picGin_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPrint.MouseWheel
        ' Zooming is done by g_ginPrint around the mouse position, using the wheel delta.
        Dim pict As PictureBox = sender
        g_ginPrint.MouseWheel(pict, e.X, e.Y, e.Delta)
    End Sub

    '------------------------------------------------------------------------------
    ' ドラッグ
    Private Sub picGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPrint.MouseDown

        ' The drag cursor is shown until MouseUp restores the default one.
        Me.Cursor = Windows.Forms.Cursors.SizeAll
        Dim nButton As Integer = getMouseButton(e)
        g_ginPrint.MouseDown(picPrint, nButton, e.X, e.Y)
        ' Focus is moved to the picture box so it receives the wheel events handled above.
        picPrint.Focus()

    End Sub

    Private Sub picGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPrint.MouseUp

        Me.Cursor = Windows.Forms.Cursors.Default
        Dim nButton As Integer = getMouseButton(e)
        g_ginPrint.MouseUp(picPrint, nButton, e.X, e.Y)

    End Sub

    Private Sub picGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPrint.MouseMove

        Dim nButton As Integer = getMouseButton(e)
        g_ginPrint.MouseMove(picPrint, nButton, e.X, e.Y)

    End Sub

    '------------------------------------------------------------------------------
    'フォームサイズ
    Private Sub frmPrint_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Before the form is shown, g_ginPrint may not yet be set up by subSetForm, so the home
        ' reset is skipped.
        If g_bShown = True Then g_ginPrint.moveHome(picPrint)

    End Sub

#End Region

#Region "画面下部コントロール"
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' These three buttons send the same home and zoom commands the mouse uses to g_ginPrint.
        g_ginPrint.selectInCommand(picPrint, fz_inC.home)
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        g_ginPrint.selectInCommand(picPrint, fz_inC.zmIn)
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        g_ginPrint.selectInCommand(picPrint, fz_inC.zmUt)
    End Sub
#End Region


    '------------------------------------------------------------------------------
    '表示オプションの変更
    '[IN] なし
    '[OUT] なし
    '------------------------------------------------------------------------------
    Private Sub chkDispValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispValue.CheckedChanged
        ' Changing the value display redraws and resets the key-plan view to home.
        If g_bShown = False Then Exit Sub
        drawCurrentPage()
    End Sub

    Private Sub chkDispCorT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispCorT.CheckedChanged
        If g_bShown = False Then Exit Sub
        ' These two options redraw while keeping the current key-plan view position.
        drawCurrentPage(False)
    End Sub

    Private Sub chkDispList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispList.CheckedChanged
        If g_bShown = False Then Exit Sub
        drawCurrentPage(False)
    End Sub

#Region "ページ移動コマンド"

    ''' <summary>
    ''' Row count comes from the main form's column grid, one less when m_nState is negative; the
    ''' result drives the page counts below.
    ''' </summary>
    Private Function getColumnListRow() As Integer

        getColumnListRow = AlroLin.frmMain.dgvColumnList.RowCount
        If m_nState < 0 Then
            getColumnListRow -= 1
        End If

    End Function

    ''' <summary>
    ''' For each of the four columns, copies short-term and ultimate shear demand and capacity from
    ''' the graph list into m_clmFloorSlabInfo, but only for columns with a non-zero dFC and a
    ''' non-zero result of the type asked for. Columns that fail the test keep their earlier values.
    ''' </summary>
    Private Sub getFloorSlabStrength(ByVal nType As Integer)

        Dim bFloorSlab As Boolean           '床スラブ選択
        Dim dStrength1 As Double
        Dim dStrength2 As Double
        Dim nSlabRow(3) As Integer      '各柱のスラブ指定列
        Dim nQaPos As Integer = 3

        '戻り値なし
        '処理内容 :  床スラブを使用する場合、各柱の必要・保有せん断力を取得する
        '           scellに印刷される数値も取得する

        bFloorSlab = False
        ' Each column's short-term values sit in a fixed row of the graph list; its ultimate
        ' values are two rows lower.
        nSlabRow(0) = 3
        nSlabRow(1) = 4
        nSlabRow(2) = 10
        nSlabRow(3) = 11

        For i As Integer = 0 To 3
            ' And binds tighter than Or, so this reads dFC <> 0 And ((nType = 1 And NCBase
            ' result) Or (nType = 2 And Pillar result)).
            If m_clmFloorSlabInfo(i).dFC <> 0 AndAlso (nType = 1 And m_clmFloorSlabInfo(i).nNCBaseResult <> 0 Or nType = 2 And m_clmFloorSlabInfo(i).nPillarResult <> 0) Then

                bFloorSlab = True
                Select Case nType
                    Case 1
                        '短期せん断
                        dStrength1 = m_sArrOneColumnNCBaseGraphList(nQaPos, nSlabRow(i))
                        dStrength2 = m_sArrOneColumnNCBaseGraphList(nQaPos + 1, nSlabRow(i))
                        m_clmFloorSlabInfo(i).dShortShearStrength = dStrength1
                        m_clmFloorSlabInfo(i).dShortShearCapacity = dStrength2
                        '終局せん断
                        dStrength1 = m_sArrOneColumnNCBaseGraphList(nQaPos, nSlabRow(i) + 2)
                        dStrength2 = m_sArrOneColumnNCBaseGraphList(nQaPos + 1, nSlabRow(i) + 2)
                        m_clmFloorSlabInfo(i).dUltimateShearStrength = dStrength1
                        m_clmFloorSlabInfo(i).dUltimateShearCapacity = dStrength2
                    Case 2
                        '短期せん断
                        dStrength1 = m_sArrOneColumnPillarGraphList(nQaPos, nSlabRow(i))
                        dStrength2 = m_sArrOneColumnPillarGraphList(nQaPos + 1, nSlabRow(i))
                        m_clmFloorSlabInfo(i).dShortShearStrength = dStrength1
                        m_clmFloorSlabInfo(i).dShortShearCapacity = dStrength2
                        '終局せん断
                        dStrength1 = m_sArrOneColumnPillarGraphList(nQaPos, nSlabRow(i) + 2)
                        dStrength2 = m_sArrOneColumnPillarGraphList(nQaPos + 1, nSlabRow(i) + 2)
                        m_clmFloorSlabInfo(i).dUltimateShearStrength = dStrength1
                        m_clmFloorSlabInfo(i).dUltimateShearCapacity = dStrength2
                End Select
            End If
        Next

        ' The floor-slab group is shown only when at least one column qualified.
        If bFloorSlab Then
            grpFloorSlab.Visible = True
            setFloorButton(False)
        Else
            grpFloorSlab.Visible = False
        End If
        ' The slab display flag is cleared whether or not any column qualified.
        g_bShowSlab = False

    End Sub

    ''' <summary>
    ''' Moves the per-column page: nSetPageLoc 0 takes the typed number clamped to 1..g_nListRow, 1
    ''' goes first, 2 back, 3 forward, 4 last. Each column is one page here, so with 5 rows and page
    ''' 5 shown, next leaves it at 5.
    ''' </summary>
    Private Sub setPageCalreLin(ByVal nSetPageLoc As Integer, ByVal nType As Integer)

        Dim nPage As Integer

        ' Val returns 0 for empty or non-numeric text, which case 0 raises to page 1.
        nPage = Val(txtPrintPage.Text)
        Select Case nSetPageLoc
            Case 0
                If nPage < 1 Then nPage = 1
                If nPage > g_nListRow Then nPage = g_nListRow
                txtPrintPage.Text = nPage.ToString
            Case 1
                nPage = 1
            Case 2
                If nPage > 1 Then nPage = nPage - 1
            Case 3
                If nPage <= g_nListRow - 1 Then nPage = nPage + 1
            Case 4
                nPage = g_nListRow
        End Select

        ' calcColumnPrintPage takes a zero-based index, so page 1 is index 0. The slab group is
        ' hidden first and shown again only if getFloorSlabStrength finds a qualifying column.
        calcColumnPrintPage(nPage - 1)
        txtPrintPage.Text = nPage.ToString
        grpFloorSlab.Visible = False

        If nType > 0 Then getFloorSlabStrength(nType)

    End Sub

    ''' <summary>
    ''' Moves the column-list page using the same nLoc codes as setPageCalreLin, but counting pages
    ''' of PR_LISTMAX rows; the result is stored in g_nColumnListPage for the list and V-brace
    ''' drawings.
    ''' </summary>
    Private Sub setPageColumnList(ByVal nLoc As Integer)

        Dim nMaxPage As Integer
        Dim nPage As Integer

        ' Rounds the row count up to whole pages: 45 rows at 20 per page give Int(44 / 20) + 1 =
        ' 3. With no rows the result is 0, so the typed page clamps to 0.
        nMaxPage = Int((g_nListRow - 1) / PR_LISTMAX) + 1
        nPage = Val(txtPrintPage.Text)
        Select Case nLoc
            Case 0
                If nPage < 1 Then nPage = 1
                If nPage > nMaxPage Then nPage = nMaxPage
                txtPrintPage.Text = nPage.ToString
            Case 1
                nPage = 1
            Case 2
                If nPage > 1 Then nPage = nPage - 1
            Case 3
                If nPage <= nMaxPage - 1 Then nPage = nPage + 1
            Case 4
                nPage = nMaxPage
        End Select
        txtPrintPage.Text = nPage.ToString
        g_nColumnListPage = nPage

    End Sub

    Private Function getnType(ByVal nDispKind As Integer) As Integer

        ' Display kind 2 maps to 1 and kinds 3 and 4 map to 2. Anything else gives -1, which skips
        ' the slab lookup in setPageCalreLin.
        getnType = -1
        Select Case nDispKind
            Case 2
                getnType = 1
            Case 3, 4
                getnType = 2
        End Select

    End Function

    ''' <summary>
    ''' Kind 1 pages through the column list by blocks of rows; every other kind pages one column at
    ''' a time.
    ''' </summary>
    Private Sub setCurrentPage(ByVal nSetPageLoc As Integer)

        Dim nType As Integer = -1

        If g_nDispKind = 1 Then
            setPageColumnList(nSetPageLoc)
        Else
            nType = getnType(g_nDispKind)
            setPageCalreLin(nSetPageLoc, nType)
        End If

    End Sub

    ''' <summary>
    ''' Each navigation button sets the page first, then redraws, so the drawing reads the new page
    ''' number.
    ''' </summary>
    Private Sub btnPrintPageTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPageTop.Click

        setCurrentPage(1)
        drawCurrentPage()

    End Sub

    Private Sub btnPrintPagePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPagePrev.Click

        setCurrentPage(2)
        drawCurrentPage()

    End Sub

    Private Sub btnPrintPageNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPageNext.Click

        setCurrentPage(3)
        drawCurrentPage()

    End Sub

    Private Sub btnPrintPageLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPageLast.Click

        setCurrentPage(4)
        drawCurrentPage()

    End Sub

#End Region

End Class
