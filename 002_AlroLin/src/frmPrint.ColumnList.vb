' Renders a paginated column and column-base list onto the shared print image, plus helpers for
' marks, text, a calibration grid and a paper frame, and a pillar plan drawn into a bitmap. All
' drawing goes through g_ginPrint: setGLineType sets the current pen, and the PRadd helpers then
' add shapes in page units. Text y values grow downward, because PRaddText subtracts them from
' m_dPrOffY. draw_ColumnList clears the image first, then draws the frame, header and table in
' that order, reading cell values straight from frmMain.dgvColumnList.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Environment
Imports System.Drawing.Printing


Partial Public Class frmPrint
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Draws a square of side dSide centred on (nx1, ny1), then adds full-height vertical lines
	''' whose count depends on nLine; any nLine outside 3 to 6 leaves only the square.
	''' </summary>
	Private Sub PRaddStirMark(ByVal nx1 As Double, ByVal ny1 As Double, ByVal nLine As Integer, _
							Optional ByVal dSide As Double = 5, Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, _
							Optional ByVal nLineType As Integer = 100)
		' /* 描画 */
		Dim d2 As Double = dSide / 2

		PRaddCube(nx1, ny1, dSide, nLineColor, sLineWidth, nLineType)

		' Cases 3 to 6 draw 1 to 4 lines, placed symmetrically about nx1; with the default dSide
		' 5, case 4 puts lines at about ±0.83 and case 6 puts them at ±0.5 and ±1.5.
		Select Case nLine
			Case 3
				PRaddLine(nx1, ny1 + d2, nx1, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
			Case 4
				PRaddLine(nx1 - dSide / 6, ny1 + d2, nx1 - dSide / 6, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
				PRaddLine(nx1 + dSide / 6, ny1 + d2, nx1 + dSide / 6, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
			Case 5
				PRaddLine(nx1, ny1 + d2, nx1, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
				PRaddLine(nx1 - dSide / 4, ny1 + d2, nx1 - dSide / 4, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
				PRaddLine(nx1 + dSide / 4, ny1 + d2, nx1 + dSide / 4, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
			Case 6
				PRaddLine(nx1 - dSide / 10, ny1 + d2, nx1 - dSide / 10, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
				PRaddLine(nx1 + dSide / 10, ny1 + d2, nx1 + dSide / 10, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
				PRaddLine(nx1 - dSide / 10 * 3, ny1 + d2, nx1 - dSide / 10 * 3, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
				PRaddLine(nx1 + dSide / 10 * 3, ny1 + d2, nx1 + dSide / 10 * 3, ny1 - d2, nLineColor, sLineWidth, nLineType, 102)
		End Select
	End Sub

	''' <summary>
	''' Places one string in the fixed gothic font with no rotation; nBase and dHt go to addText
	''' unchanged.
	''' </summary>
	Private Sub PRaddText(ByVal nx1 As Double, ByVal ny1 As Double, ByVal moji As String, _
				Optional ByVal nBase As Integer = 7, Optional ByVal dHt As Integer = 3)
		Dim fontName As String = "ＭＳ ゴシック"
		Dim rotate As Double = 0	'回転角度
		' Adds the print offsets; y is subtracted, so for example ny1 = 20 with m_dPrOffY = 280
		' lands at 260, and callers can count rows downward from the top.
		addText(g_ginPrint, moji, fontName, m_dPrOffX + nx1, m_dPrOffY - ny1, rotate, dHt, nBase)
	End Sub

	''' <summary>
	''' Draws a red calibration grid and sample text, so the text placement can be checked against
	''' known coordinates.
	''' </summary>
	Private Sub drawTestPattern()
		Dim qx1, qy1, qx2, qy2 As Double
		Dim d As Double = 10

		setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Red))

		' Thirty horizontal rules at y = 0, 10, ... 290, each spanning x 0 to 210.
		For i As Integer = 0 To 29
			qx1 = 0
			qy1 = i * d
			qx2 = 210
			qy2 = i * d
			PRaddLine(qx1, qy1, qx2, qy2, 0, 0.3F, 100, 102)
		Next

		' Five vertical rules at x = 0, 50, 100, 150 and 200, each spanning y 0 to 297.
		For i As Integer = 0 To 4
			qx1 = i * d * 5
			qy1 = 0
			qx2 = i * d * 5
			qy2 = 297
			PRaddLine(qx1, qy1, qx2, qy2, 0, 0.3F, 100, 102)
		Next


		' The same 5-unit height is printed with each base value from 1 to 9 on the grid, so the
		' anchor of every base can be compared.
		PRaddText(50, 40, "x=50,y=40 Base=1,5mm", 1, 5)
		PRaddText(50, 60, "x=50,y=60 Base=2,5mm", 2, 5)
		PRaddText(50, 80, "x=50,y=80 Base=3,5mm", 3, 5)
		PRaddText(50, 100, "x=50,y=100 Base=4,5mm", 4, 5)
		PRaddText(50, 120, "x=50,y=120 Base=5,5mm", 5, 5)
		PRaddText(50, 140, "x=50,y=140 Base=6,5mm", 6, 5)
		PRaddText(50, 160, "x=50,y=160 Base=7,5mm", 7, 5)
		PRaddText(50, 180, "x=50,y=180 Base=8,5mm", 8, 5)
		PRaddText(50, 200, "x=50,y=200 Base=9,5mm", 9, 5)

	End Sub

	''' <summary>
	''' Outlines the paper in light gray; the corners come from the negated x offset and from the
	''' paper width and height, each reduced by 19.
	''' </summary>
	Private Sub drawPaperFrame()
		Dim qx1, qy1, qx2, qy2 As Double

		setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.LightGray))
		qx1 = -m_dPrOffX
		qy1 = -19
		qx2 = m_dPaper_W - 19
		qy2 = m_dPaper_H - 19
		PRaddRect(qx1, qy1, qx2, qy2, 1, 0.3F, 100, 106)
	End Sub

	Private Function getNCBaseFileName() As String
		Dim sFileName As String = Path.GetFileName(m_strFullPathName)
		' A missing name also gets the placeholder, because VB string equality treats Nothing as
		' equal to "".
		If sFileName = "" Then sFileName = "無題"
		Return sFileName
	End Function

	''' <summary>
	''' Returns the page label typed by the user, trimmed, for the header line.
	''' </summary>
	Private Function getPrintPage() As String
		Dim sPrintPage As String
		sPrintPage = Trim(txtPrintPage.Text)
		Return sPrintPage
	End Function

	''' <summary>
	''' Draws one page of the column list, with up to PR_LISTMAX rows taken from
	''' frmMain.dgvColumnList, starting at the row that g_nColumnListPage selects.
	''' </summary>
	Private Sub draw_ColumnList()
		Dim qy1 As Integer = 0
		Const ON_POINT As Double = 5
		Dim ss As String
		Dim p1, p2 As Integer	'ページ数
		Dim nItem As Integer	'描画項目
		Dim YPointColumn As Integer
		Const LASTPOS As Integer = -2
		Const ROW1 As Integer = 6
		Const ROW2 As Integer = 6
		Const ROW3 As Integer = 10
		Const ROW4 As Integer = 6
		Const ROW5 As Integer = 10
		Const ROW6 As Integer = 13
		Const ROW7 As Integer = 24
		Const ROW8 As Integer = 22
		Const ROW9 As Integer = 6
		Const ROW10 As Integer = 10
		Const ROW11 As Integer = 8
		Const ROW12 As Integer = 6
		Const ROW13 As Integer = 6
		Const ROW14 As Integer = 6
		Const ROW15 As Integer = 6
		Const ROW16 As Integer = 20
		Const ROW17 As Integer = 26

		' Converts the page number to a zero-based index and finds the first row and the row
		' count; with 25 rows and PR_LISTMAX 10, page 3 gives p1 = 2, p2 = 20 and nItem = 5.
		p1 = g_nColumnListPage - 1
		p2 = p1 * PR_LISTMAX
		nItem = g_nListRow - PR_LISTMAX * p1
		If nItem > PR_LISTMAX Then nItem = PR_LISTMAX

		'/* Imageクリア */
		clearAllImages(g_ginPrint, picPrint)
		drawPaperFrame()

		'/* Row1 */
		setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))
		' Text anchored at m_dPrRight uses base 9, while text at the left edge uses base 7.
		PRaddText(m_dPrRight, qy1, "Page " & getPrintPage(), 9, 3)

		'/* ROw2 */
		qy1 += ON_POINT
		ss = m_AppName & "  荷重条件：" & m_strShortLoad
		PRaddText(0, qy1, ss, 7)
		ss = Now().ToString("yyyy/MM/dd")
		PRaddText(m_dPrRight, qy1, ss, 9)

		'/* ROw3 */
		qy1 += ON_POINT
		ss = "File Name[" & getNCBaseFileName() & "]"
		PRaddText(0, qy1, ss, 7)

		'/* ROw4 */
		setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.LightGray))
		' A gray rule under the file-name row and one at m_dPrBottom; the pen is set back to black
		' afterward so the later text is not gray.
		PRaddLine(0, qy1, m_dPrRight, qy1, 0, 0.3F, 100, 102)
		PRaddLine(0, m_dPrBottom, m_dPrRight, m_dPrBottom, 0, 0.3F, 100, 102)
		setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

		qy1 += ON_POINT
		PRaddText(0, qy1, "【柱・柱脚リスト】", 7)

		qy1 += ON_POINT
		' The table height is one header band plus one 5-unit band per row, so 5 rows give 30.
		YPointColumn = ON_POINT * (nItem + 1)
		setGLineType(g_ginPrint, -1, 0.6, -1)
		' The outer frame starts LASTPOS (2 units) above qy1, making the header band 7 units tall
		' so it can hold two text lines; it is drawn with the 0.6 width, and the inner rules then
		' go back to 0.3.
		PRaddRect(0, qy1 + LASTPOS, m_dPrRight, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		setGLineType(g_ginPrint, -1, 0.3, -1)
		' The last rule falls at qy1 + YPointColumn and so lies on the frame's bottom edge.
		For i As Integer = 1 To nItem + 1
			PRaddLine(0, qy1 + ON_POINT * i, m_dPrRight, qy1 + ON_POINT * i, 0, 0.3F, 100, 102)
		Next

		' The column dividers sit at the running sums of ROW1 to ROW16: 6, 12, 22, ... 145, 165;
		' ROW17 is not used for any divider.
		Dim qx As Integer = 0
		qx += ROW1
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW2
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW3
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW4
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW5
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW6
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW7
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW8
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW9
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW10
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW11
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW12
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW13
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW14
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW15
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)
		qx += ROW16
		PRaddLine(qx, qy1 + LASTPOS, qx, qy1 + YPointColumn, 0, 0.3F, 100, 102)


		'/* 項目名（1行目） */
		qy1 += ON_POINT
		' The first header line sits 3 units above the band's lower rule, and the second line sits
		' on it.
		Dim qy0 As Double = qy1 - 3
		Dim qx2 As Double = 0
		PRaddText(qx2, qy0, " ", 7)

		qx2 += ROW1
		PRaddText(qx2, qy0, "X", 7)

		qx2 += ROW2
		PRaddText(qx2, qy0, "X", 7)

		qx2 += ROW3
		PRaddText(qx2, qy0, "Y", 7)

		qx2 += ROW4
		PRaddText(qx2, qy0, "Y", 7)

		qx2 += ROW5
		PRaddText(qx2, qy0, "柱", 7)

		qx2 += ROW6
		PRaddText(qx2, qy0, "鋼管", 7)

		qx2 += ROW7
		PRaddText(qx2, qy0, "NCベース", 7)

		qx2 += ROW8
		PRaddText(qx2, qy0, "ﾓｰ", 7)

		qx2 += ROW9
		PRaddText(qx2, qy0, "柱", 7)

		qx2 += ROW10
		PRaddText(qx2, qy0, "状", 7)

		qx2 += ROW11
		PRaddText(qx2, qy0, "NC", 7)

		qx2 += ROW12
		PRaddText(qx2, qy0, "NC", 7)

		qx2 += ROW13
		PRaddText(qx2, qy0, "RC", 7)

		qx2 += ROW14
		PRaddText(qx2, qy0, "RC", 7)

		qx2 += ROW15
		PRaddText(qx2, qy0, "", 7)

		qx2 += ROW16
		PRaddText(qx2, qy0, "突出", 7)

		'/* メモ（2行目） */
		qy0 = qy1
		qx2 = 0
		PRaddText(qx2, qy0, " No", 7)

		qx2 += ROW1
		PRaddText(qx2, qy0, "No", 7)

		qx2 += ROW2
		PRaddText(qx2, qy0, "ﾗﾍﾞﾙ", 7)

		qx2 += ROW3
		PRaddText(qx2, qy0, "No", 7)

		qx2 += ROW4
		PRaddText(qx2, qy0, "ﾗﾍﾞﾙ", 7)

		qx2 += ROW5
		PRaddText(qx2, qy0, "符号", 7)

		qx2 += ROW6
		PRaddText(qx2, qy0, "記号", 7)

		qx2 += ROW7
		PRaddText(qx2, qy0, "型式", 7)

		qx2 += ROW8
		PRaddText(qx2, qy0, "ﾄﾞ", 7)

		qx2 += ROW9
		PRaddText(qx2, qy0, "位置", 7)

		qx2 += ROW10
		PRaddText(qx2, qy0, "態", 7)

		qx2 += ROW11
		PRaddText(qx2, qy0, "曲", 7)


		qx2 += ROW12
		PRaddText(qx2, qy0, "剪", 7)

		qx2 += ROW13
		PRaddText(qx2, qy0, "曲", 7)

		qx2 += ROW14
		PRaddText(qx2, qy0, "剪", 7)

		qx2 += ROW15
		PRaddText(qx2, qy0, "ｸﾞﾙｰﾌﾟ", 7)

		qx2 += ROW16
		PRaddText(qx2, qy0, "cm", 7)

		qy1 += ON_POINT

		' Row i is drawn at qy1 + 5i, the lower rule of its band; column indexes 0 to 16 of the
		' grid are read at row i + p2.
		For i As Integer = 0 To nItem - 1
			qx2 = 0
			ss = chkNull(frmMain.dgvColumnList(0, i + p2).Value) '番号
			' The number shown is the running row number i + 1 + p2, which takes the place of the
			' cell value just read, so numbering carries on across pages.
			ss = (i + 1 + p2).ToString
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW1
			ss = chkNull(frmMain.dgvColumnList(1, i + p2).Value)
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW2
			ss = chkNull(frmMain.dgvColumnList(2, i + p2).Value) 'Label名
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW3
			ss = chkNull(frmMain.dgvColumnList(3, i + p2).Value) '柱番号
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW4
			ss = chkNull(frmMain.dgvColumnList(4, i + p2).Value) 'Label名
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW5
			ss = chkNull(frmMain.dgvColumnList(5, i + p2).Value)
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW6
			ss = chkNull(frmMain.dgvColumnList(6, i + p2).Value)
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW7
			ss = chkNull(frmMain.dgvColumnList(7, i + p2).Value) 'Base型式
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW8
			ss = chkNull(frmMain.dgvColumnList(8, i + p2).Value)
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW9
			ss = chkNull(frmMain.dgvColumnList(9, i + p2).Value) '柱位置
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW10
			ss = chkNull(frmMain.dgvColumnList(10, i + p2).Value) '態様
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW11
			ss = chkNull(frmMain.dgvColumnList(11, i + p2).Value) 'NC筋値_曲
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW12
			ss = chkNull(frmMain.dgvColumnList(12, i + p2).Value) 'NC筋値_剪
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW13
			ss = chkNull(frmMain.dgvColumnList(13, i + p2).Value) 'RC筋値_曲
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW14
			ss = chkNull(frmMain.dgvColumnList(14, i + p2).Value) 'RC筋値_剪
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			qx2 += ROW15
			ss = chkNull(frmMain.dgvColumnList(15, i + p2).Value) '帯筋グループ
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 7)

			' ROW17 is added to the column-15 start (145) rather than after ROW16, so this value
			' is placed at 171 with base 9, while its header sits at 165.
			qx2 += ROW17
			ss = chkNull(frmMain.dgvColumnList(16, i + p2).Value)
			PRaddText(qx2, qy1 + ON_POINT * i, ss, 9)
		Next

		moveHome()
	End Sub

	''' <summary>
	''' Draws the pillar plan into bmp, computing from the model and pillar strings the bend size
	''' and the inset passed to drawPillarPlan.
	''' </summary>
	Private Sub drawBMPPillar(ByVal bmp As Bitmap)
		Dim c0 As fzGraph = Nothing
		Dim d1, d2, d3, bh, sb, dh, dc As Double
		Dim pNumberX As Integer
		Dim cover As Double
		Dim d_div As Double
		Dim e As Double

		initGraph(c0, bmp)

		d1 = Valdbl(m_pNCModel.strDValue)	'd1
		d2 = Valdbl(m_pNCModel.strd1Value)	'd2
		d3 = Valdbl(m_pNCModel.strd2Value)
		bh = Valdbl(m_pNCModel.strNCBoltSize)	'ﾎﾞﾙﾄ絵の大きさ
		dh = Valdbl(m_pillar.strReinforcementRadius)	'主筋径
		dc = Valdbl(m_pillar.strHoopRadius)	'帯筋径
		pNumberX = m_pillar.nReinforcementNumberX	'主筋数x
		cover = m_pNCModel.dCoverConcrete	'Cover
		' sb is half of 3 times the hoop diameter dc, or half of 4 times when dc exceeds 16; for
		' example, dc = 13 gives 19.5.
		sb = (IIf(dc <= 16, 3, 4) * dc) / 2
		' With sb = 19.5 and dh = 22, d_div = 19.5 − 8.5/√2 ≈ 13.49, and cover 40 then gives e ≈
		' 40 + 13 + 13.49 = 66.49.
		d_div = sb - (sb - dh / 2) / Math.Sqrt(2)
		e = cover + dc + d_div

		drawPillarPlan(c0, m_pillar.dPillarSize, d1, d2, d3, bh, dh, pNumberX, e, dc, sb, cover)

		c0.BMPMoveHome(bmp)

		' The drawing flag is cleared only after the plan has been drawn and homed.
		m_bPillarDrawing = False
	End Sub
End Class
