Imports AlroLin

Public Class DialogTests

    <Fact>
    Public Sub ImportOptionsAreReadBackAfterOK()
        Dim opt As New gDefine.pTypeImportOption
        Dim items() As Object = Nothing
        ' The options form is handled from inside createImportOption; its choices are recorded,
        ' then the second short load, blue mode and tension are picked.
        OnShown(Of frmImportOption)(Sub(f)
                                        items = f.cmbShortSelect.Items.Cast(Of Object).ToArray()
                                        f.cmbShortSelect.SelectedIndex = 1
                                        f.rdoBlue.Checked = True
                                        f.rdoTension.Checked = True
                                        f.btnOK.PerformClick()
                                    End Sub)
        Try
            ' The cancel test gives only an APP line and is offered only 地震時; here the LW and LS
            ' lines add 暴風時 and 積雪時.
            Assert.True(mdlImport.createImportOption("a.csv", {"APP,BUS-5", "LW,1,0", "LS,2,0.6,0.3", ""}, opt))
            Assert.Equal({"地震時", "暴風時", "積雪時"}, items)
            Assert.Equal("暴風時", opt.strShortSelect)
            Assert.Equal(gDefine.C_CALC_BLUE, opt.nCalcMode)
            Assert.False(opt.bSepCorT)
            ' read again later by the stress import (mdlImport.getBPLS)
            Dim frm = AlroLin.My.MyProject.Forms.frmImportOption
            ' m_nSnow and both factors are taken from the line "LS,2,0.6,0.3".
            Assert.Equal(2, frm.m_nSnow)
            Assert.Equal("0.6", frm.txtArufa1.Text)
            Assert.Equal("0.3", frm.txtArufa2.Text)
        Finally
            ' The default instance is reset, so other tests do not see this form's values.
            AlroLin.My.MyProject.Forms.frmImportOption = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub ImportStopsWhenOptionsAreCancelled()
        Dim opt As New gDefine.pTypeImportOption
        Dim items() As Object = Nothing
        OnShown(Of frmImportOption)(Sub(f)
                                        items = f.cmbShortSelect.Items.Cast(Of Object).ToArray()
                                        f.btnCancel.PerformClick()
                                    End Sub)
        Assert.False(mdlImport.createImportOption("a.csv", {"APP,BUS-5", ""}, opt))
        Assert.Equal({"地震時"}, items)
    End Sub

    <Fact>
    Public Sub OldBaseNamesAreConvertedOnlyWhenConfirmed()
        TestApp.Main()
        ' The model is cleared before each call.
        gDefine.m_pillar.strPillarModel = ""
        Dim nState As Integer = 0
        OnShown(Of frmConvMessage)(Sub(f) f.btnYes.PerformClick())
        ' The old name K2-300-4-24 becomes PS-300-4-24 with nState 1 on Yes, while No leaves the
        ' base empty with nState 2.
        mdlImport.getBPNAME("BPNAME,", "BPNAME,K2-300-4-24", 300, 300, nState)
        Assert.Equal(1, nState)
        Assert.Equal("PS-300-4-24", gDefine.m_pillar.strNCBaseModel)

        nState = 0
        OnShown(Of frmConvMessage)(Sub(f) f.btnNo.PerformClick())
        mdlImport.getBPNAME("BPNAME,", "BPNAME,K2-300-4-24", 300, 300, nState)
        Assert.Equal(2, nState)
        Assert.Equal("", gDefine.m_pillar.strNCBaseModel)
    End Sub

    <Fact>
    Public Sub OldFileGetsTheCalcModeAskedFor()
        Dim frm = TestApp.Main()
        Dim strFile = Path.GetTempFileName()
        ' The file has an old version 2.1 header and a single column with few keys.
        File.WriteAllLines(strFile, {"[FileInfo]", "FileDate=2009/01/01", "[File Version]", "FileVersion=2.1", "[Baseplate Info]",
                                     "EntryCounter=1", "XMark[1]=1", "YMark[1]=1", "ReinforcementRadius[1]=13", "HoopRadius[1]=10", "HoopPitch[1]=100", "ColumnGroup[1]="})
        ' Cancelling the mode question makes the whole open fail.
        OnShown(Of frmAskCalcMode)(Sub(f) f.btnCancel.PerformClick())
        Assert.False(TestApp.Invoke(frm, "NCBaseFileOpen", strFile))

        TestApp.Main()
        OnShown(Of frmAskCalcMode)(Sub(f)
                                       f.rdoBlue.Checked = True
                                       f.btnOK.PerformClick()
                                   End Sub)
        Assert.True(TestApp.Invoke(frm, "NCBaseFileOpen", strFile))
        ' The mode chosen in the question is stored for the column.
        Assert.Equal("青", mdlDB.execSQLScalar("SELECT CalcMode FROM Tm_PillarList"))
        File.Delete(strFile)
    End Sub

    <Fact>
    Public Sub JutOutLengthIsTakenOnlyOnOK()
        Using frm As New frmSelectPillar
            frm.txtJutOut.Text = "30"
            Dim strShown As String = Nothing
            OnShown(Of frmJutOut)(Sub(f)
                                      strShown = f.txtValue.Text
                                      f.txtValue.Text = "45"
                                      f.btnOK.PerformClick()
                                  End Sub)
            ' The dialog shows the current 30, and OK copies the typed 45 back.
            TestApp.Invoke(frm, "btnJutOut_Click", frm.btnJutOut, EventArgs.Empty)
            Assert.Equal("30", strShown)
            Assert.Equal("45", frm.txtJutOut.Text)

            OnShown(Of frmJutOut)(Sub(f)
                                      f.txtValue.Text = "60"
                                      f.btnCancel.PerformClick()
                                  End Sub)
            ' Cancel leaves the earlier 45 untouched.
            TestApp.Invoke(frm, "btnJutOut_Click", frm.btnJutOut, EventArgs.Empty)
            Assert.Equal("45", frm.txtJutOut.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnchorBoltShearResultIsWarned()
        Dim frm = TestApp.Main()
        ' A bare 14-column grid with 4 rows, so that cell (3, 13) exists.
        Dim dgv As New DataGridView With {.ColumnCount = 14, .AllowUserToAddRows = False}
        dgv.Rows.Add(4)
        dgv.Rows(3).Cells(13).Value = "OK-A"       ' C_CLMRESRC_B; row 3 has no floor-slab side
        Dim bShown As Boolean = False
        OnShown(Of frmJutOutWarnning)(Sub(f)
                                          bShown = True
                                          f.btnClose.PerformClick()
                                      End Sub)
        ' The string table passed in is 21 by 21 and empty.
        TestApp.Invoke(frm, "dgvDoubleClick", 1, dgv, New String(20, 20) {}, 3, 13)
        Assert.True(bShown)
    End Sub
End Class
