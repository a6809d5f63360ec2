' Prints and previews this form's column pages. A PrintDocument created on load raises PrintPage
' once per sheet. The handler picks what to draw from the radio buttons and the shared g_
' counters, renders it into g_ginPrint and sets HasMorePages to ask for another sheet. Column
' pages, their follow-on slab sheets and 45-row list pages are tracked by counters that the Print
' and Preview buttons reset before each run. getPrinterSettings turns the chosen paper into
' millimetre margins in gDefine, and the PR helpers draw shapes relative to those margins.
Imports System.Drawing.Printing

Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

#Region "Instance Variables"

    'Printing Display Kind
    'g_nDispKind = 0 : Display Current Page
    'g_nDispKind = 1 : Display List
    '　Else : Display继数

#End Region

#Region "Template Drawing Functions"

#End Region

#Region "Private Methods"

    '次の印刷対象ページを返す
    Private Function getNextPrintPage(ByVal nCurrentPage As Integer) As Integer

        ' -1 means no further page, and it stays the result when neither the All nor the List
        ' button is checked.
        getNextPrintPage = -1
        If rdoNCBaseAll.Checked = True Then

            ' Example in All mode with g_nListRow = 3: starting from -1, successive calls give 0,
            ' 1 and 2; the next gives 3, which is out of range and becomes -1.
            getNextPrintPage = nCurrentPage + 1

            If getNextPrintPage >= g_nListRow Then
                getNextPrintPage = -1
            End If

        End If

        If rdoNCBaseList.Checked = True Then

            ' List mode skips rows whose g_bArrPage flag is False and returns the first flagged
            ' row after nCurrentPage, or -1 if none is left.
            For i = nCurrentPage + 1 To g_nListRow - 1
                If g_bArrPage(i) = True Then
                    getNextPrintPage = i
                    Exit For
                End If
            Next

        End If

    End Function

    '印刷するページの柱配筋情報を計算する
    Private Sub calcColumnPrintPage(ByVal nNCBasePage As Integer)

        '管理ID取得と計算
        g_nManagementID = frmMain.dgvColumnList.Item(0, nNCBasePage).Value()
        ' The grid row index equals the page index, so page n is computed from row n of the main
        ' column list, and this must run before that page is drawn.
        frmMain.CalculateOneColumn(g_nManagementID, False)

    End Sub

    ''' <summary>
    ''' Runs once per sheet and draws at most one sheet into g_ginPrint; g_nSlabPage,
    ''' g_nColumnListPage and g_nCurrentColumnPage carry the position between calls, and
    ''' HasMorePages decides whether the framework calls again.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim nDataType As Integer = -1

        'Printing Part
        If rdoNCBaseCurrent.Checked = True Then
            ' Current-page mode prints whatever g_ginPrint already holds, as a single sheet.
            g_ginPrint.PrintDraw(e)
            e.HasMorePages = False
            Exit Sub
        End If

        ' Pending slab sheets take priority over column pages; g_nSlabCurrentPage counts through
        ' them, and g_nSlabPage is cleared after the last one so the next call falls back to the
        ' column branches.
        If g_nSlabPage > 0 Then

            drawSlabPage(g_nSlabCurrentPage)
            g_ginPrint.PrintDraw(e)

            g_nSlabCurrentPage += 1

            If g_nSlabCurrentPage < g_nSlabPage Then
                e.HasMorePages = True
            Else
                g_nSlabPage = 0
                ' After the last slab sheet, another sheet is requested only if a column page
                ' remains after g_nCurrentColumnPage; the column branch then advances to it.
                If getNextPrintPage(g_nCurrentColumnPage) < 0 Then
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If
            End If

        ElseIf g_nDispKind = 1 Then
            'Display List

            '印刷リストの最終ページ
            Dim nMaxNCBaseListPage As Integer = Int((g_nListRow - 1) / 45) + 1

            ' Example: g_nListRow = 90 gives Int(89 / 45) + 1 = 2 list pages, and 46 rows also
            ' gives 2; with 0 rows the maximum is 0, so nothing is drawn and HasMorePages stays
            ' False.
            If g_nColumnListPage <= nMaxNCBaseListPage Then
                'Print the List
                txtPrintPage.Text = g_nColumnListPage.ToString()
                ' The list page number is placed in txtPrintPage just before drawCurrentPage
                ' builds the sheet.
                drawCurrentPage(True)

                g_ginPrint.PrintDraw(e)

                g_nColumnListPage += 1
                If g_nColumnListPage <= nMaxNCBaseListPage Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                    ' The counter goes back to 1, so a later run of the same document starts
                    ' again from the first list page.
                    g_nColumnListPage = 1
                End If
            End If

        Else

            '次の印刷対象ページを返す
            g_nCurrentColumnPage = getNextPrintPage(g_nCurrentColumnPage)

            ' A negative index means no page is left, so nothing is drawn and HasMorePages keeps
            ' its default of False.
            If g_nCurrentColumnPage >= 0 Then
                '柱配筋の計算
                Call calcColumnPrintPage(g_nCurrentColumnPage)

                '継数を取得
                nDataType = getnType(g_nDispKind)
                '床スラブ斜め筋の公式で計算した引き抜き補強筋鉄筋量
                getFloorSlabStrength(nDataType)

                'Print the Current Page
                txtPrintPage.Text = (g_nCurrentColumnPage + 1).ToString()
                ' The number shown in txtPrintPage is one-based, while g_nCurrentColumnPage is
                ' zero-based.
                drawCurrentPage(True)
                g_ginPrint.PrintDraw(e)

                '床スラブ印刷準備が出来たとき
                If setPrintFloorSlab() = True Then
                    ' Another sheet is requested here; the next call goes to the slab branch only
                    ' if g_nSlabPage is above zero by then.
                    e.HasMorePages = True

                Else
                    ' Any later page index is at least g_nCurrentColumnPage + 1, which is at least
                    ' 1 here, so testing > 0 accepts every real next page.
                    If getNextPrintPage(g_nCurrentColumnPage) > 0 Then
                        e.HasMorePages = True
                    Else
                        e.HasMorePages = False
                        ' Resetting to -1 lets the next run start again from the first page.
                        g_nCurrentColumnPage = -1
                    End If
                End If

            End If
        End If

    End Sub

    Private Sub getPrinterSettings()

        '印刷の設定
        g_PrintDocument.DocumentName = getNCBaseFileName()
        Dim sPaper As System.Drawing.Printing.PaperSize = g_PrintDocument.DefaultPageSettings.PaperSize
        ' PaperSize is in hundredths of an inch, so multiplying by 25.4 / 100 gives millimetres;
        ' A4 at 827 × 1169 becomes about 210.1 × 296.9 mm.
        Dim dPaper_H As Double = sPaper.Height * 25.4 / 100
        Dim dPaper_W As Double = sPaper.Width * 25.4 / 100

        ' In landscape, width and height are swapped so gDefine holds the sheet's dimensions as it
        ' is drawn.
        If g_PrintDocument.DefaultPageSettings.Landscape = True Then
            gDefine.m_dPaper_H = dPaper_W
            gDefine.m_dPaper_W = dPaper_H
        Else
            gDefine.m_dPaper_H = dPaper_H
            gDefine.m_dPaper_W = dPaper_W
        End If

        ' Margins are in millimetres; for portrait A4 this gives m_dPrOffY = 281.9, m_dPrRight =
        ' 172.1 and m_dPrBottom = 262.9. The PR helpers add x to m_dPrOffX and subtract y from
        ' m_dPrOffY, so a larger page y gives a smaller drawing y.
        gDefine.m_dPrOffX = 20
        gDefine.m_dPrOffY = gDefine.m_dPaper_H - 15
        gDefine.m_dPrRight = gDefine.m_dPaper_W - 38
        gDefine.m_dPrBottom = gDefine.m_dPrOffY - 19

    End Sub

    'Printing Preview Dialog
    Private Sub frmPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        g_bShown = True

        'Set a PrintDocument to PrintPreviewDialog
        g_PrintDocument = New System.Drawing.Printing.PrintDocument()
        ' Because PrintPage is hooked here, printing and preview both run through
        ' PrintDocument_PrintPage.
        AddHandler g_PrintDocument.PrintPage, AddressOf PrintDocument_PrintPage
        PrintPreviewDialog1.StartPosition = FormStartPosition.Manual

        '画面中央
        Dim nLeftPos As Integer = Me.Left + Me.Width / 2 - 450
        ' The 900-wide preview is centred horizontally on this form and aligned with its top edge.
        PrintPreviewDialog1.SetBounds(nLeftPos, Me.Top, 900, 600)
        PrintPreviewDialog1.PrintPreviewControl.Zoom = 1.0
        PrintPreviewDialog1.Document = g_PrintDocument

        'Printer Name
        txtPrinterName.Text = g_PrintDocument.PrinterSettings.PrinterName

    End Sub

    'Printing Property Dialog
    Private Sub btnPrintProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintProperty.Click
        Dim PrintDialog As New PrintDialog()
        PrintDialog.Document = g_PrintDocument
        ' Only on OK are the printer name refreshed and the page redrawn with the new settings.
        If PrintDialog.ShowDialog() = DialogResult.OK Then
            txtPrinterName.Text = g_PrintDocument.PrinterSettings.PrinterName
            drawCurrentPage(True)
        End If
    End Sub

    'Printing
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' With -1, the first getNextPrintPage call returns row 0 (or the first flagged row), and
        ' list printing restarts at page 1.
        g_nCurrentColumnPage = -1 '現在の印刷対象ページを初期化する
        g_nColumnListPage = 1
        g_PrintDocument.Print()
    End Sub

    'Preview before Print
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' Uses the same reset as printing, since the preview runs the whole PrintPage sequence.
        g_nCurrentColumnPage = -1 '現在の印刷対象ページを初期化する
        g_nColumnListPage = 1
        ' Mono's preview leaves its preview controller on the document, so 印刷 afterwards would
        ' print nothing; the controller in use before is put back.
        Dim ctlPrint As PrintController = g_PrintDocument.PrintController
        PrintPreviewDialog1.ShowDialog()
        g_PrintDocument.PrintController = ctlPrint

        'Redraw the drawing after Print Preview Dialog closed
        moveHome()

    End Sub

    Private Sub moveHome()
        g_ginPrint.MoveHome(picPrint, 1.0)
    End Sub

    Private Sub Redraw()
        g_ginPrint.Redraw(picPrint)
    End Sub

    '印刷用線分の描画
    Private Sub PRaddLine(ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double, Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100, Optional ByVal nID As Integer = 102)

        ' The requested style applies only to this line; afterwards the style returns to type 100,
        ' width 0.3 and black, so later drawing is unaffected.
        setGLineType(g_ginPrint, nLineType, sLineWidth, nLineColor)
        addLine(g_ginPrint, gDefine.m_dPrOffX + dx1, gDefine.m_dPrOffY - dy1, gDefine.m_dPrOffX + dx2, gDefine.m_dPrOffY - dy2, nID)
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

    End Sub

    '印刷用円の描画
    Private Sub PRaddCirlce(ByVal dx As Double, ByVal dy As Double, ByVal dR As Double, Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100)

        setGLineType(g_ginPrint, nLineType, sLineWidth, nLineColor)
        ' Only the centre is shifted into the margin frame; the radius dR is passed through
        ' unchanged.
        addCircle(g_ginPrint, gDefine.m_dPrOffX + dx, gDefine.m_dPrOffY - dy, dR)
        setGLineType(g_ginPrint, 100, 0.3, getIntFromColor(Color.Black))

    End Sub

    '印刷用二等辺三角形の描画
    Private Sub PRaddTriangle(ByVal dx1 As Double, ByVal dy1 As Double, ByVal dSize As Double, Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100)

        Dim dTriAdjust As Double = 0.8
        ' Example with dSize = 5: dApexDist = 4, dBaseDist = 2 and dHalfWidth ≈ 3.46, giving a
        ' triangle with equal sides whose corners all lie 4 from (dx1, dy1), so that point is its
        ' centre; the apex sits at dy1 - 4 and the base at dy1 + 2.
        Dim dHalfWidth As Double = dSize * Math.Sqrt(3) / 2 * dTriAdjust
        Dim dApexDist As Double = dSize * dTriAdjust
        Dim dBaseDist As Double = dApexDist / 2

        PRaddLine(dx1 - dHalfWidth, dy1 + dBaseDist, dx1 + dHalfWidth, dy1 + dBaseDist, nLineColor, sLineWidth, nLineType)
        PRaddLine(dx1 + dHalfWidth, dy1 + dBaseDist, dx1, dy1 - dApexDist, nLineColor, sLineWidth, nLineType)
        PRaddLine(dx1 - dHalfWidth, dy1 + dBaseDist, dx1, dy1 - dApexDist, nLineColor, sLineWidth, nLineType)

    End Sub

    '印刷用長方形の描画
    Private Sub PRaddRect(ByVal nx1 As Double, ByVal ny1 As Double, ByVal nx2 As Double, ByVal ny2 As Double, Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100, Optional ByVal nID As Integer = 102)

        ' The four edges run in order and close back at (nx1, ny1), with nID passed to every edge.
        PRaddLine(nx1, ny1, nx2, ny1, nLineColor, sLineWidth, nLineType, nID)
        PRaddLine(nx2, ny1, nx2, ny2, nLineColor, sLineWidth, nLineType, nID)
        PRaddLine(nx2, ny2, nx1, ny2, nLineColor, sLineWidth, nLineType, nID)
        PRaddLine(nx1, ny2, nx1, ny1, nLineColor, sLineWidth, nLineType, nID)

    End Sub

    '印刷用正六面体の描画
    Private Sub PRaddCube(ByVal nx1 As Double, ByVal ny1 As Double, Optional ByVal dSide As Double = 5, Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100)

        Dim dTemp As Double = dSide / 2

        ' Draws a square of side dSide centred on (nx1, ny1); for example, dSide = 5 puts the
        ' corners 2.5 away on each axis.
        PRaddLine(nx1 - dTemp, ny1 + dTemp, nx1 + dTemp, ny1 + dTemp, nLineColor, sLineWidth, nLineType)
        PRaddLine(nx1 + dTemp, ny1 + dTemp, nx1 + dTemp, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
        PRaddLine(nx1 + dTemp, ny1 - dTemp, nx1 - dTemp, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
        PRaddLine(nx1 - dTemp, ny1 - dTemp, nx1 - dTemp, ny1 + dTemp, nLineColor, sLineWidth, nLineType)

    End Sub

    '印刷用イメージの描画
    Private Sub PRaddImage(ByVal dx1 As Double, ByVal dy1 As Double, ByVal dWidth As Double, ByVal dHeight As Double, ByVal img As Image)
        AddImage(g_ginPrint, picPrint, gDefine.m_dPrOffX + dx1, gDefine.m_dPrOffY - dy1, dWidth, dHeight, img)
    End Sub

    'フープの点付け
    Private Sub PRaddHoopMark(ByVal nx1 As Double, ByVal ny1 As Double, ByVal nLine As Integer, Optional ByVal dSide As Double = 5, Optional ByVal nLineColor As Integer = 0, Optional ByVal sLineWidth As Single = 0.3, Optional ByVal nLineType As Integer = 100)

        Dim dTemp As Double = dSide / 2

        ' nLine selects a grid of nLine - 1 evenly spaced lines each way inside the square: 3
        ' gives a cross, 4 gives lines at ±dSide/6, 5 at 0 and ±dSide/4, and 6 at ±dSide/10 and
        ' ±3·dSide/10. Any other value draws only the outline.
        Select Case nLine

            Case 3 'size3鉄筋用のフープの書き方
                PRaddLine(nx1 - dTemp, ny1, nx1 + dTemp, ny1, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1, ny1 + dTemp, nx1, ny1 - dTemp, nLineColor, sLineWidth, nLineType)

            Case 4 'size4鉄筋用のフープの書き方
                PRaddLine(nx1 - dTemp, ny1 + dSide / 6, nx1 + dTemp, ny1 + dSide / 6, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dTemp, ny1 - dSide / 6, nx1 + dTemp, ny1 - dSide / 6, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 6, ny1 + dTemp, nx1 + dSide / 6, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dSide / 6, ny1 + dTemp, nx1 - dSide / 6, ny1 - dTemp, nLineColor, sLineWidth, nLineType)

            Case 5 'size5鉄筋用のフープの書き方
                ' The square is enlarged so the denser grid keeps room; for example, dSide = 5
                ' becomes 6, giving lines at 0 and ±1.5 and the outline at ±3, all 1.5 apart.
                dSide = dSide * 1.2
                dTemp = dSide / 2
                PRaddLine(nx1, ny1 + dTemp, nx1, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dSide / 4, ny1 + dTemp, nx1 - dSide / 4, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 4, ny1 + dTemp, nx1 + dSide / 4, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dTemp, ny1, nx1 + dTemp, ny1, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dTemp, ny1 - dSide / 4, nx1 + dTemp, ny1 - dSide / 4, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dTemp, ny1 + dSide / 4, nx1 + dTemp, ny1 + dSide / 4, nLineColor, sLineWidth, nLineType)

            Case 6 'size6鉄筋用のフープの書き方
                ' With dSide = 5 this becomes 7, giving lines at ±0.7 and ±2.1 and the outline at
                ' ±3.5, all 1.4 apart.
                dSide = dSide * 1.4
                dTemp = dSide / 2
                PRaddLine(nx1 - dSide / 10, ny1 + dTemp, nx1 - dSide / 10, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 10, ny1 + dTemp, nx1 + dSide / 10, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 - dSide / 10 * 3, ny1 + dTemp, nx1 - dSide / 10 * 3, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dSide / 10 * 3, ny1 + dTemp, nx1 + dSide / 10 * 3, ny1 - dTemp, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dTemp, ny1 - dSide / 10, nx1 - dTemp, ny1 - dSide / 10, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dTemp, ny1 + dSide / 10, nx1 - dTemp, ny1 + dSide / 10, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dTemp, ny1 - dSide / 10 * 3, nx1 - dTemp, ny1 - dSide / 10 * 3, nLineColor, sLineWidth, nLineType)
                PRaddLine(nx1 + dTemp, ny1 + dSide / 10 * 3, nx1 - dTemp, ny1 + dSide / 10 * 3, nLineColor, sLineWidth, nLineType)

        End Select

        ' The outline uses dSide after any enlargement in cases 5 and 6, so it matches the grid.
        PRaddCube(nx1, ny1, dSide, nLineColor, sLineWidth, nLineType)

    End Sub

#End Region

End Class
