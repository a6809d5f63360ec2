Imports Microsoft.Office.Interop
Imports AlroLin

Public Class ExcelTests
    ' Known columns on a 2 x 2 grid: X, Y, mode (赤1, 赤2, 青), CorT, group, jut-out length.
    Private Shared ReadOnly m_cols As String()() = {
        New String() {"1", "1", "0", "圧縮", "赤1.C1", "10"},
        New String() {"2", "1", "1", "引張", "赤2.C2", "0"},
        New String() {"1", "2", "2", "圧縮", "青.C3", "10"}}

    ''' <summary>Opens a project file of the known columns the way 開く does, with its full calculation.</summary>
    Private Shared Sub OpenDocument(frm As frmMain)
        ' A version 3.6 header for three columns, with the keys below indexed per column.
        Dim sb As New Text.StringBuilder("[FileInfo]" & vbCrLf & "FileDate=2024/04/01" & vbCrLf & "[File Version]" & vbCrLf &
                                         "FileVersion=3.6" & vbCrLf & "[Baseplate Info]" & vbCrLf & "EntryCounter=3" & vbCrLf)
        For i As Integer = 1 To 3
            Dim c() As String = m_cols(i - 1)
            For Each s As String In {"PillarName=C" & i, "XMark=" & c(0), "YMark=" & c(1), "PillarModel=□-300x300x9", "PillarMaterial=BCR295",
                                     "NCBaseModel=PS-300-4-24", "CalcMode=" & c(2), "CorT=" & c(3), "ColumnGroup=" & c(4), "JutOutLength=" & c(5),
                                     "RCPillarSize=600", "RCPillarMinimumSize=550", "ReinforcementRadius=22", "ReinforcementNumberX=4",
                                     "ReinforcementNumberY=4", "ReinforcementMaterial=SD345", "HoopRadius=13", "HoopNumberX=2", "HoopNumberY=2",
                                     "HoopMaterial=SD295", "HoopPitch=100", "FootingbeamRadius=25", "FootingbeamMaterial=SD345", "FootingbeamNum=4",
                                     "BaseStirDiameter=13", "BaseStirMaterial=SD295", "BaseStirNum=2", "BaseStirPitch=200", "caseHandbook=1", "caseHandbookBase=1",
                                     "NLx=300", "MLx=10", "QLx=5", "NSx=300", "MSx=" & (40 * i), "QSx=30"}
                ' Each string holds a single '=', so "MSx=80" for column 2 becomes "MSx[2]=80".
                sb.AppendLine(s.Replace("=", "[" & i & "]="))
            Next
        Next
        ' MarkLabel[0] names mark 1, so the sheet shows X1, X2, Y1 and Y2.
        sb.AppendLine("[Label_X]" & vbCrLf & "MarkLabel[0]=X1" & vbCrLf & "MarkLabel[1]=X2")
        sb.AppendLine("[Label_Y]" & vbCrLf & "MarkLabel[0]=Y1" & vbCrLf & "MarkLabel[1]=Y2")
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "keyplan.ncp")
        File.WriteAllText(strFile, sb.ToString(), Text.Encoding.GetEncoding("shift_jis"))
        ' Set so the sheet title carries the file name, which is checked as 【keyplan.ncp】.
        gDefine.m_strFullPathName = strFile
        Assert.True(TestApp.Invoke(frm, "NCBaseFileOpen", strFile))
        TestApp.Invoke(frm, "showDGVColumnListFromDBPillarList", -1)
        ' ID 1 is made current, then every column is calculated, which fills the key plan arrays
        ' read below.
        gDefine.m_nManagementID = 1
        frm.CalculateAllColumnListStress(True)
    End Sub

    ''' <summary>A cell as the key plan compares it: numbers with two decimals, text trimmed.</summary>
    Private Shared Function Shown(v As Object) As String
        ' Doubles are shown with two decimals, so 12.5 becomes "12.50"; other values become text
        ' and are trimmed.
        Return If(TypeOf v Is Double, CDbl(v).ToString("0.00"), CStr(v)).Trim()
    End Function

    <Fact>
    Public Sub ExportKeyPlanWritesEachColumnInItsFrame()
        OpenDocument(TestApp.Main())
        For nItem As Integer = 1 To 2
            ' Item 1 is the 柱脚 plan drawn from the NC array, and item 2 the 柱型 plan drawn from the
            ' RC array.
            mdlExcelKeyPlan.createExcelKeyPlan(nItem, True, True)
            ' The Excel instance opened by this export is taken as the last one in Made.
            Dim app As Excel.Application = Excel.Application.Made.Last()
            Try
                Assert.True(app.Visible)
                Dim sh As Excel.Worksheet = app.Workbooks(1).Sheets(1)
                Assert.Equal("NC　ﾍﾞｰｽ　P3　柱脚検定　荷重条件　：　" & gDefine.m_strShortLoad, sh.Cells(2, 4).Value)
                Assert.Equal("File　Name　【keyplan.ncp】", sh.Cells(3, 4).Value)
                Assert.Equal({"【柱脚キープラン】", "【柱型キープラン】"}(nItem - 1), sh.Cells(4, 4).Value)
                ' Grid bottom row 19: Y1 on row 15, Y2 on row 10; X1 in column 6, X2 in column 11.
                Assert.Equal({"Y1", "Y2", "X1", "X2"}, {Shown(sh.Cells(15, 3).Value), Shown(sh.Cells(10, 3).Value), Shown(sh.Cells(20, 6).Value), Shown(sh.Cells(20, 11).Value)})
                Dim arr(,) As String = If(nItem = 1, gDefine.m_strAllStrengthKeyplanNC, gDefine.m_strAllStrengthKeyPlanRC)
                Dim nOle() As Integer = {&HFF, &HC0FF, &HF0B000} ' red, orange, blue by mode
                For i As Integer = 1 To 3
                    Dim c() As String = m_cols(i - 1)
                    ' For example, C3 at (X1,Y2) gives row 20 − 10 = 10 and column 6, and C2 at
                    ' (X2,Y1) gives row 15 and column 11.
                    Dim row As Integer = 20 - 5 * c(1), clm As Integer = 5 * c(0) + 1
                    ' 赤 modes: the anchorage ratio (column 9) on the 柱型 plan, never 突; 青: 突 when jutting out.
                    Dim strM As String = If(c(2) < 2, arr(i, If(nItem = 2, 9, 3)), arr(i, 3) & If(c(5) = "0", "", "突")).Trim()
                    Assert.NotEqual("", strM)
                    ' Each frame holds the group above its row, arr(i,2) on the row, the M value
                    ' below it and arr(i,6) one row lower.
                    Assert.Equal({c(4), arr(i, 2), strM, arr(i, 6).Trim()},
                                 {Shown(sh.Cells(row - 1, clm).Value), Shown(sh.Cells(row, clm).Value), Shown(sh.Cells(row + 1, clm).Value), Shown(sh.Cells(row + 2, clm).Value)})
                    Assert.Equal("??0.00", sh.Cells(row + 1, clm).NumberFormat)
                    With sh.Range(sh.Cells(row, clm), sh.Cells(row + 1, clm + 1))
                        ' The top border colour is picked by mode index 0 to 2 from nOle.
                        Assert.Equal(nOle(c(2)), CInt(.Borders(Excel.XlBordersIndex.xlEdgeTop).Color))
                        Assert.Equal(CInt(Excel.XlBorderWeight.xlThick), CInt(.Borders(Excel.XlBordersIndex.xlEdgeLeft).Weight))
                    End With
                Next
            Finally
                ' Runs even when an assertion fails, so the instance does not stay visible.
                app.Visible = False
            End Try
        Next
    End Sub
End Class
