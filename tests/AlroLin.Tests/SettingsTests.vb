Imports AlroLin

''' <summary>The settings and per-column dialogs, opened from the main window as a user does.</summary>
Public Class SettingsTests

    ''' <summary>Closes every message box until disposed, adding "caption:text" of each to lst.</summary>
    Private Shared Function Boxes(ByVal lst As List(Of String)) As Timer
        ' Every 50 ms, closes each visible message box, found by its form type name, until the
        ' caller disposes the timer.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                ' ToArray takes a snapshot first, because closing a form changes
                                ' Application.OpenForms while it is being enumerated.
                                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToArray()
                                    ' The box's text is read from its non-public field through
                                    ' TestApp.Field.
                                    lst.Add(f.Text & ":" & TestApp.Field(f, "msgbox_text"))
                                    f.Close()
                                Next
                            End Sub
        tm.Start()
        ' The caller owns the timer; disposing it, as Drive does with Using, stops the collecting.
        Return tm
    End Function

    ''' <summary>
    ''' Calls a handler of frm while act drives the dialog of type T that it opens (closed after act
    ''' if still open); returns the message boxes shown meanwhile, each closed.
    ''' </summary>
    Private Shared Function Drive(Of T As Form)(ByVal frm As Form, ByVal strHandler As String, ByVal act As Action(Of T)) As List(Of String)
        Dim lst As New List(Of String)
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    ' Takes the first visible form of type T. Until the handler
                                    ' has shown the dialog, the tick does nothing.
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                    If f Is Nothing Then Exit Sub
                                    ' Stopped before act runs, so act's own modal loops (such as a
                                    ' nested Drive) do not re-enter this tick.
                                    tm.Stop()
                                    act(f)
                                    ' Closes the dialog only if act left it open, so the handler's
                                    ' modal call returns.
                                    If f.Visible Then f.Close()
                                End Sub
            tm.Start()
            ' The box collector is active only while the handler runs. The handler returns after
            ' its modal dialog closes, so the list covers everything shown up to then.
            Using Boxes(lst)
                TestApp.Invoke(frm, strHandler, frm, EventArgs.Empty)
            End Using
        End Using
        Return lst
    End Function

    ''' <summary>
    ''' Opens a project of three columns with stresses and pedestal data and selects the first:
    ''' list rows C1 赤1 (X1,Y1), C3 青 (X1,Y2), C2 赤2 (X2,Y1).
    ''' </summary>
    Private Shared Function OpenDocument() As frmMain
        Dim frm = TestApp.Main()
        Dim sb As New Text.StringBuilder("[FileInfo]" & vbCrLf & "FileDate=2024/04/01" & vbCrLf & "[File Version]" & vbCrLf & "FileVersion=3.6" & vbCrLf &
                                         "[Baseplate Info]" & vbCrLf & "EntryCounter=3" & vbCrLf)
        For i As Integer = 1 To 3
            ' The marks give C1 at X1,Y1, C2 at X2,Y1 and C3 at X1,Y2. In "CalcMode=" & i - 1, the
            ' subtraction binds tighter than &, so the values are 0, 1 and 2. MSx is 40·i.
            For Each s As String In {"PillarName=C" & i, "XMark=" & {1, 2, 1}(i - 1), "YMark=" & {1, 1, 2}(i - 1), "CalcMode=" & i - 1, "PillarModel=□-300x300x9",
                                     "PillarMaterial=BCR295", "NCBaseModel=PS-300-4-24", "CorT=圧縮", "ColumnGroup=", "JutOutLength=0", "RCPillarSize=600",
                                     "RCPillarMinimumSize=550", "ReinforcementRadius=22", "ReinforcementNumberX=4", "ReinforcementNumberY=4",
                                     "ReinforcementMaterial=SD345", "HoopRadius=13", "HoopNumberX=2", "HoopNumberY=2", "HoopMaterial=SD295", "HoopPitch=100",
                                     "FootingbeamRadius=25", "FootingbeamMaterial=SD345", "FootingbeamNum=4", "BaseStirDiameter=13", "BaseStirMaterial=SD295",
                                     "BaseStirNum=2", "BaseStirPitch=200", "caseHandbook=1", "caseHandbookBase=1", "NLx=300", "MLx=10", "QLx=5", "NSx=300",
                                     "MSx=" & 40 * i, "QSx=30"}
                ' Every entry has one "=", so for i = 3, "MSx=120" becomes "MSx[3]=120".
                sb.AppendLine(s.Replace("=", "[" & i & "]="))
            Next
        Next
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "settings.ncp")
        ' Written as Shift_JIS so the Japanese values come back unchanged when NCBaseFileOpen
        ' reads the file.
        File.WriteAllText(strFile, sb.ToString(), Text.Encoding.GetEncoding("shift_jis"))
        Assert.True(TestApp.Invoke(frm, "NCBaseFileOpen", strFile))
        TestApp.Invoke(frm, "showDGVColumnListFromDBPillarList", -1)
        ' Selects list row 0, which is C1. Rows are listed as C1, C3, C2, so row index and
        ' management ID differ for the last two.
        TestApp.Invoke(frm, "changeDGVColumnListRow", 0, False)
        Return frm
    End Function

    Private Shared Function Column(ByVal strField As String, ByVal nID As Integer) As String
        ' Reads one field of the stored column by ManagementID, which follows file order: 1 is C1
        ' and 3 is C3.
        Return mdlDB.execSQLScalar("SELECT " & strField & " FROM Tm_PillarList WHERE ManagementID = " & nID)
    End Function

    <Fact>
    Public Sub CommonGammaAndFcAreTakenShownAndRecalculated()
        Dim frm = OpenDocument()
        ' The short-term total before the change; after OK it must differ, which shows a
        ' recalculation.
        Dim strSum As String = frm.txtStressSum_Short.Text
        Dim shown() As String = Nothing
        ' Assert.Empty checks that no message box appeared while the dialog was driven.
        Assert.Empty(Drive(Of frmEnvironment)(frm, "btnEnvironment_Click", Sub(f)
                                                                                shown = {f.txtGammaX.Text, f.txtGammaY.Text, f.cmbFcValue.Text}
                                                                                f.txtGammaX.Text = "1.5"
                                                                                f.cmbFcValue.Text = "27"
                                                                                f.btnOK.PerformClick()
                                                                            End Sub))
        ' The dialog shows the current values (2.00, 2.00 and 21) before they are edited.
        Assert.Equal({"2.00", "2.00", "21"}, shown)
        ' The new values are stored as numbers, 1.5 and 27.
        Assert.Equal({1.5, 27}, {gDefine.m_Env.dGammaCoefficientX, gDefine.m_Env.dFcValue})
        Assert.Equal({"1.50", "2.00", "27"}, {frm.txtGammaValueX.Text, frm.txtGammaValueY.Text, frm.txtFcValue.Text})
        Assert.NotEqual(strSum, frm.txtStressSum_Short.Text)
    End Sub

    <Fact>
    Public Sub CommonGammaBelowOneIsRefused()
        Dim frm = TestApp.Main()
        Dim strShown As String = frm.txtGammaValueX.Text
        Dim bOpen As Boolean
        ' A value below 1 must give exactly this one message box.
        Assert.Equal({"注意:γ値は1以上を設定して下さい。"}, Drive(Of frmEnvironment)(frm, "btnEnvironment_Click", Sub(f)
                                                                                                            f.txtGammaX.Text = "0.5"
                                                                                                            f.btnOK.PerformClick()
                                                                                                            ' The dialog must still be visible after OK, which
                                                                                                            ' means the value was refused.
                                                                                                            bOpen = f.Visible
                                                                                                            ' Cancel closes it, so Drive finds nothing left to
                                                                                                            ' close.
                                                                                                            f.btnCancel.PerformClick()
                                                                                                        End Sub))
        Assert.True(bOpen)
        ' The stored value stays at 2, and the main window still shows its old text.
        Assert.Equal(2, gDefine.m_Env.dGammaCoefficientX)
        Assert.Equal(strShown, frm.txtGammaValueX.Text)
    End Sub

    <Fact>
    Public Sub NCBaseChangeUpdatesRowAndRecalculates()
        Dim frm = OpenDocument()
        ' Cell (5, 3) of the NC base graph list, captured before the change so the test can show
        ' it was recalculated.
        Dim strMa As String = frm.dgvNCBaseGraphList(5, 3).Value
        Assert.Empty(Drive(Of frmSelectNCBase)(frm, "btnNCBase_Click", Sub(f)
                                                                          f.cmbPillarSize.SelectedIndex = 1      ' 400
                                                                          f.cmbNumAnchor.SelectedIndex = 1       ' 8本タイプ
                                                                          f.btnOK.PerformClick()
                                                                      End Sub))
        ' ManagementID 1 is C1, the selected row.
        Assert.Equal({"□-400x400x12", "PK-400-8-30"}, {Column("PillarModel", 1), Column("NCBaseModel", 1)})
        ' list: steel column, NC base, NC bending result (cleared until the pedestal is chosen again)
        Assert.Equal({"□-400x400x12", "PK-400-8-30", ""}, {frm.dgvColumnList(6, 0).Value, frm.dgvColumnList(7, 0).Value, frm.dgvColumnList(11, 0).Value})
        Assert.Equal({"720.00", "580.00", "300.00"}, {frm.txtDValue.Text, frm.txtd1Value.Text, frm.txtd2Value.Text})
        Assert.Equal(1, gDefine.m_nCalcEntryLevel)
        Assert.NotEqual(strMa, frm.dgvNCBaseGraphList(5, 3).Value)
    End Sub

    <Fact>
    Public Sub FirstColumnOfNewDocumentIsAddedWithoutErrorBox()
        Dim frm = TestApp.Main()
        ' With a new document, OK with the dialog's defaults adds the first column, numbered "1",
        ' with no message box.
        Assert.Empty(Drive(Of frmSelectNCBase)(frm, "btnNCBase_Click", Sub(f) f.btnOK.PerformClick()))
        Assert.Equal("1", frm.dgvColumnList(0, 0).Value)
        ' The grid row must match what was stored in the database.
        Assert.Equal({frm.dgvColumnList(6, 0).Value, frm.dgvColumnList(7, 0).Value}, {Column("PillarModel", 1), Column("NCBaseModel", 1)})
    End Sub

    <Fact>
    Public Sub PedestalButtonShowsItsCaption()
        Dim b = OpenDocument().btnPillar
        Assert.Equal("柱型部情報(赤1)", b.Text)
        Using bmp As New Bitmap(b.Width, b.Height)
            b.DrawToBitmap(bmp, New Rectangle(Point.Empty, b.Size))
            ' Looks at the area 3 pixels inside each edge, so the button's border alone cannot
            ' make the result non-empty.
            Assert.False(GraphTests.ink(bmp, New Rectangle(3, 3, b.Width - 6, b.Height - 6)).IsEmpty)     ' dark pixels inside the border
        End Using
    End Sub

    <Fact>
    Public Sub PedestalWithJutOutIsStoredAndRecalculated()
        Dim frm = OpenDocument()
        ' Row 1 is C3 in list order.
        TestApp.Invoke(frm, "changeDGVColumnListRow", 1, False)       ' C3 青
        Dim strMu As String = frm.dgvPillarGraphList(7, 3).Value
        Assert.Empty(Drive(Of frmSelectPillar)(frm, "btnPillar_Click", Sub(f)
                                                                          ' The nested Drive runs inside the outer act. The
                                                                          ' outer timer has already stopped, so only the inner
                                                                          ' one takes the jut-out dialog.
                                                                          Drive(Of frmJutOut)(f, "btnJutOut_Click", Sub(j)
                                                                                                                       j.txtValue.Text = "25"
                                                                                                                       j.btnOK.PerformClick()
                                                                                                                   End Sub)
                                                                          f.txtPillarSize.Text = "650"
                                                                          ' D16 with hooks on all bars, as the anchorage of 青 needs on this base
                                                                          f.cmbReinforcementRadius.SelectedIndex = f.cmbReinforcementRadius.FindStringExact("16")
                                                                          f.cmbHookLoc.SelectedIndex = 1
                                                                          f.btnOK.PerformClick()
                                                                      End Sub))
        ' Stored on ManagementID 3 (C3). HookNum becomes 4 after the hook choice at index 1.
        Assert.Equal({"25", "650", "16", "4"}, {Column("JutOutLength", 3), Column("RCPillarSize", 3), Column("ReinforcementRadius", 3), Column("HookNum", 3)})
        Assert.Equal("650", frm.txtPillarSize.Text)
        Assert.Equal(3, gDefine.m_nCalcEntryLevel)
        Assert.NotEqual(strMu, frm.dgvPillarGraphList(7, 3).Value)
    End Sub

    <Fact>
    Public Sub FoundationBeamIsStoredAndRecalculated()
        Dim frm = OpenDocument()
        ' Row 2 is C2 in list order.
        TestApp.Invoke(frm, "changeDGVColumnListRow", 2, False)       ' C2 赤2
        Dim strPower As String = frm.txtStirPower_Short.Text
        Assert.Empty(Drive(Of frmSelectBaseBeam)(frm, "btnBaseInfo_Click", Sub(f)
                                                                              ' Replaces the file's pitch of 200.
                                                                              f.cmbStirPitch.Text = "150"
                                                                              f.btnOK.PerformClick()
                                                                          End Sub))
        Assert.Equal("150", Column("BaseStirPitch", 2))
        Assert.Equal("150", frm.txtBaseStirPitch.Text)
        Assert.NotEqual(strPower, frm.txtStirPower_Short.Text)
    End Sub

    <Fact>
    Public Sub HandbookHoopPitchKeepsTheGridLineLabels()
        Dim frm = TestApp.Main()
        frm.mnuSetting.PerformClick()
        frm.mnuHandBookHoopHandbook.PerformClick()
        ' The label table must keep 400 rows, and the Y mark 5 must keep the label "5".
        Assert.Equal({"400", "5"}, {mdlDB.execSQLScalar("SELECT COUNT(*) FROM Tm_KeyplanLabel") & "",
                                    mdlDB.execSQLScalar("SELECT MarkLabel FROM Tm_KeyplanLabel WHERE Mark = 'Y' AND MarkNo = 5") & ""})
    End Sub

    <Fact>
    Public Sub HoopPitchMenuOnlyBeforeDataIsLoaded()
        Dim frm = TestApp.Main()
        ' Finally restores the handbook pitch, because the main window and database are shared
        ' across tests.
        Try
            frm.mnuSetting.PerformClick()
            Assert.True(frm.mnuHandbookHoop100.Enabled)
            frm.mnuHandbookHoop100.PerformClick()
            Assert.Equal("フープ筋間隔100mm", frm.txtHoopPitch.Text)
            ' After the 100 mm menu, the largest compression hoop pitch in the table is 100.
            Assert.Equal("100", mdlDB.execSQLScalar("SELECT MAX(HoopPitchComp) FROM T_StandardCombinationP_R2"))
            frm.mnuHandBookHoopHandbook.PerformClick()
            Assert.Equal("設計ハンドブック", frm.txtHoopPitch.Text)
            ' Set directly, as the loading commands would. The menus must then be disabled.
            gDefine.m_bDataLoaded = True        ' as Open, Import and 柱脚部情報 OK set it
            frm.mnuSetting.PerformClick()
            Assert.False(frm.mnuHandbookHoop100.Enabled)
            Assert.False(frm.mnuHandBookHoopHandbook.Enabled)
        Finally
            TestApp.Invoke(frm, "setHoopPitchHandBook")
        End Try
    End Sub

    <Fact>
    Public Sub AnchorageFiguresAreEnlarged()
        Dim frm = TestApp.Main()
        Dim seen As New List(Of Object)
        ' The handlers for both figures are named with the "_Click_1" suffix.
        For Each strPic In {"picAnchor01", "picAnchor02"}
            Drive(Of frmImage)(frm, strPic & "_Click_1", Sub(f)
                                                             ' For each figure, seen gets three entries: the
                                                             ' title, the image, and the visibility after the
                                                             ' click on the figure. The second figure's entries
                                                             ' are therefore at indices 3 to 5.
                                                             seen.AddRange({f.Text, f.picAnchor.Image})
                                                             TestApp.Invoke(f, "picAnchor_Click", f.picAnchor, EventArgs.Empty)
                                                             seen.Add(f.Visible)
                                                         End Sub)
        Next
        Assert.Equal({"立上り筋毎の付着長さ", "スタラップ形状の補強筋による効果"}, {seen(0), seen(3)})
        ' The enlarged image is the same instance that the main window's first figure shows.
        Assert.Same(frm.picAnchor01.Image, seen(1))
        Assert.NotNull(seen(4))
        Assert.Equal({False, False}, {seen(2), seen(5)})        ' a click on the figure closes it
    End Sub

    <Fact>
    Public Sub ExplanationPdfsGoToTheViewer()
        Dim frm = TestApp.Main()
        ' The recording viewer goes first on PATH, so each opened PDF becomes a line in strLog.
        Dim strLog As String = LauncherTests.FakeViewer()
        For Each strHandler In {"btnShowCalcFlow_Click", "btnShowMageExpRc_Click", "btnShowSendanExpRc_Click"}
            TestApp.Invoke(frm, strHandler, frm, EventArgs.Empty)
        Next
        ' Sorted ordinally, because the three opens may be logged in any order.
        Dim names() As String = LauncherTests.WaitLines(strLog, 3).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
        Assert.Equal({"せん断耐力説明.pdf", "定着計算フロー.pdf", "曲げ耐力説明.pdf"}, names)
        For Each s In names
            ' Each logged name must also exist in the program's current directory.
            Assert.True(File.Exists(Path.Combine(gSolutionCommon.m_strCurrentDir, s)), s)
        Next
    End Sub

    <Fact>
    Public Sub DBVersionWrittenAtStartIsReadBack()
        TestApp.Main()
        ' The DB version written to the INI during start-up must read back as "210421".
        Assert.Equal("210421", gCommon.GetIniString("Application", "DBVersion", "", gSolutionCommon.m_strIniPath))
    End Sub
End Class
