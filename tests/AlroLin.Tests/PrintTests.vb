Imports AlroLin
Imports System.Drawing.Printing

''' <summary>
''' The print dialog's sheets printed on the default printer (the cups-pdf queue of .ci/printer) into
''' a file, then read back page by page as text (ps2pdf, pdftotext).
''' </summary>
Public Class PrintTests

    ''' <summary>Opens three known columns, 赤1, 赤2 and 青 on X1..X3/Y1, the way 開く does, and calculates them.</summary>
    Private Shared Function OpenDocument() As frmMain
        Dim frm As frmMain = TestApp.Main()
        ' Builds a document in the same INI-like layout that NCBaseFileOpen reads. It has three
        ' entries, and every key is indexed by column number.
        Dim sb As New Text.StringBuilder("[FileInfo]" & vbCrLf & "FileDate=2024/04/01" & vbCrLf & "[File Version]" & vbCrLf & "FileVersion=3.6" & vbCrLf & "[Baseplate Info]" & vbCrLf & "EntryCounter=3" & vbCrLf)
        For i As Integer = 1 To 3
            ' For column i, XMark is i, CalcMode is i−1 (0, 1, 2), the group is Gi and the
            ' short-term moment MSx is 40·i (40, 80, 120). The sheets below check these values.
            For Each s As String In {"PillarName=C" & i, "XMark=" & i, "YMark=1", "PillarModel=□-300x300x9", "PillarMaterial=BCR295",
                                     "NCBaseModel=PS-300-4-24", "CalcMode=" & (i - 1), "CorT=圧縮", "ColumnGroup=G" & i,
                                     "ReinforcementRadius=16", "HookNum=2", "ReinforcementNumberX=4", "ReinforcementNumberY=4", "ReinforcementMaterial=SD345",
                                     "HoopRadius=13", "HoopNumberX=2", "HoopNumberY=2", "HoopPitch=100", "HoopMaterial=SD295A", "RCPillarSize=600",
                                     "BaseStirDiameter=13", "BaseStirNum=2", "BaseStirPitch=100", "BaseStirMaterial=SD295A",
                                     "NLx=300", "MLx=10", "QLx=5", "NSx=300", "MSx=" & (40 * i), "QSx=30"}
                ' Every entry has exactly one "=", so for i = 2, "XMark=2" becomes "XMark[2]=2".
                sb.AppendLine(s.Replace("=", "[" & i & "]="))
            Next
        Next
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "PrintTests.ncp")
        ' Written as Shift_JIS so the Japanese values in the file come back unchanged when read.
        File.WriteAllText(strFile, sb.ToString(), Text.Encoding.GetEncoding("shift_jis"))
        ' The path and state are set before the open call, which reads them as the menu's open
        ' command leaves them.
        gDefine.m_strFullPathName = strFile
        gDefine.m_nState = 0 ' as 開く sets it
        Assert.True(TestApp.Invoke(frm, "NCBaseFileOpen", strFile))
        ' Refills the column list grid from the database that the load has just filled.
        TestApp.Invoke(frm, "showDGVColumnListFromDBPillarList", -1)
        ' Selects management ID 1, then calculates every column, so the sheets have results to
        ' print.
        gDefine.m_nManagementID = 1
        frm.CalculateAllColumnListStress(True)
        Return frm
    End Function

    ''' <summary>
    ''' Reads standard output to the end before WaitForExit. Waiting first could block for good once
    ''' the redirected pipe fills up.
    ''' </summary>
    Private Shared Function Run(ByVal strExe As String, ByVal strArgs As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(strExe, strArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim s As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return s
        End Using
    End Function

    ''' <summary>Clicks 印刷 of a shown dialog with the printer set to print into a file and returns the pages' text.</summary>
    Private Shared Function PrintPages(ByVal f As frmPrint) As String()
        ' GetTempFileName creates an empty file, and the printer then writes PostScript into it.
        Dim strPs As String = Path.GetTempFileName()
        With CType(TestApp.Field(f, "g_PrintDocument"), PrintDocument).PrinterSettings
            ' The default printer must be the queue named "PDF". Any other printer would print on
            ' paper instead of into the file.
            Assert.Equal("PDF", .PrinterName)
            .PrintToFile = True
            .PrintFileName = strPs
        End With
        ' The click prints into strPs, and the PostScript is then converted to PDF and its text
        ' extracted to standard output ("-").
        f.btnPrint.PerformClick()
        Run("ps2pdf", strPs & " " & strPs & ".pdf")
        Dim strText As String = Run("pdftotext", strPs & ".pdf -")
        File.Delete(strPs)
        File.Delete(strPs & ".pdf")
        ' pdftotext ends each page with a form feed (char 12). Trimming the trailing ones first
        ' keeps Split from returning an empty last page. For example, "A\fB\f" becomes "A\fB" and
        ' then {"A", "B"}.
        Return strText.TrimEnd(ChrW(12)).Split(ChrW(12))
    End Function

    ''' <summary>Asserts each text is on the page; spaces are ignored, pdftotext puts them where glyphs stand apart.</summary>
    Private Shared Sub AssertOnPage(ByVal strPage As String, ParamArray strTexts() As String)
        For Each s As String In strTexts
            ' Spaces are removed on both sides, so "Page 1" also matches "Page1".
            Assert.Contains(s.Replace(" ", ""), strPage.Replace(" ", ""))
        Next
    End Sub

    ''' <summary>A dialog opened the way the main window, the floor-slab and the V-brace forms open it.</summary>
    Private Shared Function ShowSheet(ByVal nType As Integer) As frmPrint
        Dim f As New frmPrint
        ' subSetForm must run before Show, because nType chooses which sheets the dialog offers.
        f.subSetForm(nType)
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub MenuPrintsTheColumnList()
        Dim frm As frmMain = OpenDocument()
        Dim pages() As String = Nothing
        ' Registered before the click: the menu handler shows the dialog modally and does not
        ' return until it closes, and the timer fires inside that modal loop.
        OnShown(Of frmPrint)(Sub(f)
                                 pages = PrintPages(f)
                                 f.Close()
                             End Sub)
        frm.mnuFilePrint.PerformClick()
        ' All three columns fit on one list page.
        Assert.Single(pages)
        AssertOnPage(pages(0), "Page 1", "【柱・柱脚リスト】", "File Name[PrintTests.ncp]", "C1", "C2", "C3", "G3", "PS-300-4-24")
    End Sub

    <Fact>
    Public Sub AllNCBaseSheetsPrintOnePagePerColumn()
        OpenDocument()
        Dim f As frmPrint = ShowSheet(-1)
        f.rdoNCBaseGraph.Checked = True
        f.rdoNCBaseAll.Checked = True
        ' 印刷プレビュー first: the print afterwards still reaches the printer
        OnShown(Of PrintPreviewDialog)(Sub(d) d.Close())
        ' The preview is closed as soon as it is shown, so the click returns.
        f.btnPreview.PerformClick()
        ' After the preview, the document must use the standard print controller again. Otherwise
        ' the following print would not go into the file.
        Assert.IsType(Of StandardPrintController)(CType(TestApp.Field(f, "g_PrintDocument"), PrintDocument).PrintController)
        Dim pages() As String = PrintPages(f)
        f.Close()
        ' One page per column, because all columns are selected.
        Assert.Equal(3, pages.Length)
        For i As Integer = 1 To 3
            ' header, table (the column's short-term moment) and graphs
            AssertOnPage(pages(i - 1), "Page " & i, "【柱脚部情報】", "C" & i, "G" & i, "X" & i & "(" & i & "),Y1(1)",
                         "【柱脚部-耐力情報】", (40 * i).ToString("0.00"), "【柱脚-応力グラフ】")
        Next
    End Sub

    <Fact>
    Public Sub PedestalSheetFollowsTheCalcMode()
        OpenDocument()
        Dim f As frmPrint = ShowSheet(-1)
        f.rdoColumnGraph.Checked = True
        ' The last-page button selects only the third column, so a single page numbered 3 is
        ' printed.
        f.btnPrintPageLast.PerformClick()
        Dim pages() As String = PrintPages(f)
        Assert.Single(pages)
        ' "120.00" is column 3's MSx, 40·3.
        AssertOnPage(pages(0), "Page 3", "【柱型部情報】", "C3", "12-D16", "【柱型部-耐力情報】", "120.00", "【柱型-応力グラフ】")
        ' columns 1 and 3 picked from the list: the 赤1 anchorage sheet, then the 青 sheet
        OnShown(Of frmPrintSelectColumnList)(Sub(d)
                                                 ' Unchecks the second row (C2), leaving columns 1
                                                 ' and 3 selected.
                                                 d.DataGridView1.Item(0, 1).Value = False
                                                 d.btnClose.PerformClick()
                                             End Sub)
        f.btnListSelect.PerformClick()
        pages = PrintPages(f)
        f.Close()
        Assert.Equal(2, pages.Length)
        ' Page numbers follow the column's position, so C3 keeps page 3 even though only two pages
        ' are printed.
        AssertOnPage(pages(0), "Page 1", "【RC柱型部 せん断力及びｱﾝｶｰﾎﾞﾙﾄ定着計算】", "C1")
        AssertOnPage(pages(1), "Page 3", "【柱型部-耐力情報】", "C3")
    End Sub

    <Fact>
    Public Sub ListSelectionShowsEachColumnsRemarks()
        Dim frm As frmMain = OpenDocument()
        For i As Integer = 1 To 3
            ' Gives each column its own remark; the grid is then refilled so the dialogs read the
            ' new values.
            mdlDB.execSQL("UPDATE Tm_PillarList SET Remarks = 'R" & i & "' WHERE ManagementID = " & i)
        Next
        TestApp.Invoke(frm, "showDGVColumnListFromDBPillarList", -1)
        Dim f As frmPrint = ShowSheet(-1)
        f.rdoNCBaseGraph.Checked = True
        Dim strRemarks() As String = Nothing
        OnShown(Of frmPrintSelectColumnList)(Sub(d)
                                                 ' Column 8 of the selection grid holds the remarks,
                                                 ' read in row order 0 to 2.
                                                 strRemarks = Enumerable.Range(0, 3).Select(Function(r) CStr(d.DataGridView1(8, r).Value)).ToArray()
                                                 d.btnClose.PerformClick()
                                             End Sub)
        f.btnListSelect.PerformClick()
        f.Close()
        Assert.Equal({"R1", "R2", "R3"}, strRemarks)
    End Sub

    <Fact>
    Public Sub KeyPlansPrintWithTheirOptions()
        OpenDocument()
        Dim f As frmPrint = ShowSheet(-1)
        f.rdoNCBaseKeyPlan.Checked = True
        Dim pages() As String = PrintPages(f)
        AssertOnPage(pages(0), "【柱脚部キープラン】", "柱脚部キープラン凡例", "G3")
        ' Without the list option, the key plan must not show the base model.
        Assert.DoesNotContain("PS-300-4-24", pages(0))
        ' 検定情報表示 adds each column's list: its name and base model
        f.chkDispList.Checked = True
        pages = PrintPages(f)
        AssertOnPage(pages(0), "C3", "PS-300-4-24")
        f.rdoPillarKeyPlan.Checked = True
        pages = PrintPages(f)
        f.Close()
        ' A single key-plan page even with all three columns.
        Assert.Single(pages)
        AssertOnPage(pages(0), "【柱型部キープラン】", "柱型部キープラン凡例")
    End Sub

    <Fact>
    Public Sub FloorSlabAndShearUpSheetsCarryTheColumnHeader()
        Dim frm As frmMain = OpenDocument()
        frm.CalculateOneColumn(3, False)
        ' Short-term shortage is 120 − 90 = 30 kN and ultimate shortage is 150 − 100 = 50 kN. The
        ' sheets print these values.
        gDefine.m_pFloorSlabInfo = New gDefine.FLOORSLABINFO With {.dFC = 24, .dSb = 200, .bValidSlab = True, .nAnchorRow = 2,
                                                                   .dShortShearStrength = 120, .dShortShearCapacity = 90,
                                                                   .dUltimateShearStrength = 150, .dUltimateShearCapacity = 100}
        gDefine.m_pFloorLoc.nSelLoc = 1
        Dim f As frmPrint = ShowSheet(1)
        Dim pages() As String = PrintPages(f)
        f.Close()
        AssertOnPage(pages(0), "【柱脚部情報】", "C3", "NCベースのせん断耐力(摩擦・アンカーボルトのせん断耐力)が不足している場合【X方向R】",
                     "床スラブの支圧耐力を活用する場合", "Fc = 24.00", "120.00 - 90.00 = 30.00 kN")
        f = ShowSheet(4)
        pages = PrintPages(f)
        f.Close()
        ' the larger shortage, 50 kN, needs 2 bolts of 364 in 2 rows
        AssertOnPage(pages(0), "【柱型部情報】", "C3", "12-D16", "せん断耐力が不足している場合【X方向R】", "アンカーボルトの列数 = 2 列",
                     "50.00 / 364.00 = 0.14", "364.00 x 2 = 728.00 > 50.00 OK")
    End Sub

    <Fact>
    Public Sub VBraceSheetListsEachBrace()
        OpenDocument()
        ' as frmVBrace stores its rows: one element more than braces, the last left empty
        ReDim gDefine.m_pVBraceInfo(2)
        For i As Integer = 0 To 1
            ' TensNumber is i+2, so 2 and 3. The sheet then shows 45.20 × 2 = 90.40 and 45.20 × 3
            ' = 135.60, and the shear is 30.00 × 4 = 120.00.
            gDefine.m_pVBraceInfo(i) = New gDefine.VBRACEINFO With {.num = CStr(i + 1), .x1 = "1", .y1 = "1", .x2 = "2", .y2 = "1",
                .TensForce = "100.00", .TensClm = "2", .TensResist = "45.20", .TensNumber = CStr(i + 2),
                .ShearForce = "80.00", .ShearClm = "2", .ShearResist = "30.00", .ShearNumber = "4"}
        Next
        Dim f As frmPrint = ShowSheet(5)
        Dim pages() As String = PrintPages(f)
        f.Close()
        ' Both braces are listed on one page.
        Assert.Single(pages)
        ' tension capacity 45.20 x 2 and x 3, shear 30.00 x 4
        AssertOnPage(pages(0), "NCベースP3", "File Name[PrintTests.ncp]", "【Ｖブレース交点工法】", "90.40", "135.60", "120.00")
    End Sub
End Class
