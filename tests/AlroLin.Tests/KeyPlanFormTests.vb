Imports AlroLin

Public Class KeyPlanFormTests

    ''' <summary>Runs act on the open form of type T once the caller's dialog loop is idle.</summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        ' The handler is declared before it is assigned, so the lambda can remove itself.
        Dim h As EventHandler = Nothing
        ' Application.Idle also fires inside a modal dialog's message loop. That lets act reach a
        ' dialog the caller shows with ShowDialog.
        h = Sub(s, e)
                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                ' Idle may fire before the dialog exists or is shown, so the handler waits for a
                ' visible form.
                If f Is Nothing OrElse Not f.Visible Then Exit Sub
                ' Removing the handler before act runs makes it fire once, even if act triggers
                ' further idle events.
                RemoveHandler Application.Idle, h
                act(f)
            End Sub
        AddHandler Application.Idle, h
    End Sub

    ''' <summary>Opens a project of one 青 column (X1, Y1) through 開く and calculates it.</summary>
    Private Shared Function OpenOneColumn(ByVal strQS As String) As frmMain
        Dim frm As frmMain = TestApp.Main()
        ' Builds the same kind of entry-1 project file as the file tests, but as text. CalcMode=2
        ' and ColumnGroup 青.C1 are set here, and the short-term shear QSx comes from the caller.
        Dim sb As New Text.StringBuilder("[FileInfo]" & vbCrLf & "FileDate=2024/04/01" & vbCrLf & "[File Version]" & vbCrLf & "FileVersion=3.6" & vbCrLf & "[Baseplate Info]" & vbCrLf & "EntryCounter=1" & vbCrLf)
        For Each s As String In {"PillarName=C1", "XMark=1", "YMark=1", "PillarModel=□-300x300x9", "PillarMaterial=BCR295", "NCBaseModel=PS-300-4-24",
                                 "CalcMode=2", "CorT=圧縮", "ColumnGroup=青.C1", "JutOutLength=0", "ReinforcementRadius=0", "HoopRadius=0", "HoopPitch=100", "BaseStirPitch=100", "NLx=300", "MLx=10", "QLx=5", "NSx=300", "MSx=40", "QSx=" & strQS}
            sb.AppendLine(s.Replace("=", "[1]="))
        Next
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "keyplanform.ncp")
        File.WriteAllText(strFile, sb.ToString(), Text.Encoding.GetEncoding("shift_jis"))
        ' The open routine is called directly, so no file dialog appears. It must report success.
        Assert.True(TestApp.Invoke(frm, "NCBaseFileOpen", strFile))
        TestApp.Invoke(frm, "showDGVColumnListFromDBPillarList", -1)
        ' The calculation works on ManagementID 1, the only entry in the file.
        gDefine.m_nManagementID = 1
        frm.CalculateAllColumnListStress(True)
        Return frm
    End Function

    <Fact>
    Public Sub LabelListWritesTheEditedLabelAndTheListShowsIt()
        Dim frm As frmMain = OpenOneColumn("30")
        OnDialog(Of frmKeyLabelList)(Sub(f)
                                         ' The first X label is edited in the list dialog before
                                         ' OK commits it.
                                         f.dgvLabelX.Item(1, 0).Value = "X'1"
                                         f.btnOK.PerformClick()
                                     End Sub)
        TestApp.Invoke(frm, "DoKigouList")
        Assert.Equal("X'1", gCommon.getKeyPlanLabel("X", "1"))
        ' The column list must show the new label in column 2, with the plain mark still in column
        ' 4.
        Assert.Equal({"X'1", "1"}, {frm.dgvColumnList.Item(2, 0).Value, frm.dgvColumnList.Item(4, 0).Value})
    End Sub

    <Fact>
    Public Sub KeyPlanWindowDrawsTheColumnInItsModeColour()
        Dim frm As frmMain = OpenOneColumn("30")
        TestApp.Invoke(frm, "DoDispKeyPlan")
        ' The key plan window is owned by the main window. Exactly one must be open.
        Dim f As frmDispKeyPlan = frm.OwnedForms.OfType(Of frmDispKeyPlan)().Single()
        Try
            ' Pumping messages lets the window paint its picture before the pixels are read.
            Application.DoEvents()
            Dim bmp As Bitmap = f.picKeyPlan.Image
            Dim nBlue As Integer = 0
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    Dim c As Color = bmp.GetPixel(x, y)
                    ' Counts strongly blue pixels: blue over 200, red and green under 80.
                    If c.B > 200 AndAlso c.R < 80 AndAlso c.G < 80 Then nBlue += 1
                Next
            Next
            ' Twenty pixels is the threshold for a drawn square, not stray anti-aliasing.
            Assert.True(nBlue > 20)      ' the 青 column's square (the legend has red ones only)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FloorSlabOfAnNGShearIsStoredAndJudged()
        ' A short-term shear of 3000 makes row 10, column 3 of the one-column list judge NG, which
        ' the slab dialog then addresses.
        Dim frm As frmMain = OpenOneColumn("3000")
        Assert.Equal("NG", gDefine.m_sArrOneColumnNCBaseGraphList(10, 3))
        OnDialog(Of frmFloorSlab)(Sub(f)
                                      Assert.StartsWith("柱脚部  【X方向L】", f.lblLocation.Text)
                                      f.rdoFloorSlab.Checked = True
                                      f.txtFC.Text = "21"
                                      f.txtSb.Text = "150"
                                      f.chkValidSlab.Checked = True
                                      f.btnOK.PerformClick()
                                  End Sub)
        ' The Q judgement of the short-term row 3 (grid row 6, column 13).
        TestApp.Invoke(frm, "dgvDoubleClick", 1, frm.dgvNCBaseGraphList, gDefine.m_sArrOneColumnNCBaseGraphList, 6, 13)
        Assert.Equal(21.0, gDefine.m_typeFloorSlabInfo(1, 0).dFC)
        Assert.True(AlroLin.My.MyProject.Forms.frmFloorSlab.bResult)
        ' After the slab is stored, the judgement text carries the S- prefix.
        Assert.StartsWith("S-", gDefine.m_sArrOneColumnNCBaseGraphList(10, 3))
    End Sub
End Class
