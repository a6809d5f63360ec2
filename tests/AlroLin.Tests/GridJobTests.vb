Imports AlroLin

''' <summary>Stresses typed into the NC base and pedestal grids, the input assists and the graph controls beside them.</summary>
Public Class GridJobTests

    ''' <summary>One column of the given mode as Open lists it, with no stress row yet, selected in the shown window.</summary>
    Private Shared Function Doc(ByVal nMode As Integer) As frmMain
        Dim frm = TestApp.Show()
        Dim p(0) As gDefine.pTypePillar
        p(0).initialize()
        p(0).strPillarName = "C1" : p(0).strXMark = "1" : p(0).strYMark = "1" : p(0).nCalcMode = nMode : p(0).nColumnLoc = 0
        p(0).strPillarModel = "□-300x300x12" : p(0).strPillarMaterial = "BCR295" : p(0).strNCBaseModel = "PS-300-4-24"
        p(0).strReinforcementRadius = "16" : p(0).strReinforcementMaterial = "SD345" : p(0).nReinforcementNumberX = 4 : p(0).nReinforcementNumberY = 4
        p(0).strHoopRadius = "13" : p(0).strHoopMaterial = "SD295" : p(0).strHoopPitch = "100" : p(0).nHoopNumberX = 2 : p(0).nHoopNumberY = 2
        p(0).dPillarSize = 600 : p(0).nHookNum = 4
        TestApp.Invoke(frm, "makePillarListbyOpen", p, False)
        frm.showDGVColumnListFromDBPillarList()
        TestApp.Invoke(frm, "changeDGVColumnListRow", 0, False)
        frm.TabControl1.SelectedTab = If(nMode = 2, frm.tpgPillarGraph, frm.tpgColumnGraph)
        Return frm
    End Function

    ''' <summary>Types a value into a cell and presses Enter, as a user does.</summary>
    Friend Shared Sub Entry(ByVal g As DataGridView, ByVal c As Integer, ByVal r As Integer, ByVal s As String)
        g.CurrentCell = g(c, r)
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = s
        TestApp.Invoke(g, "ProcessDialogKey", Keys.Enter)
    End Sub

    Private Shared Function Stored(ByVal strField As String, Optional ByVal strTable As String = "Tm_StrengthCaluculationSI") As String
        Return mdlDB.execSQLScalar("SELECT " & strField & " FROM " & strTable & " WHERE ManagementID = 1")
    End Function

    <Fact>
    Public Sub NCBaseGridStoresRecalculatesAndJudgesTypedStress()
        Dim frm = Doc(0)
        Dim g = frm.dgvNCBaseGraphList
        Entry(g, 6, 3, "30")                    ' first entry: the stress row is inserted (shear from column 6)
        Assert.Equal("30", Stored("X_ShearStressLong"))
        Entry(g, 3, 3, "300")                   ' then updated
        Entry(g, 3, 10, "200")
        Assert.Equal({"300", "30", "200"}, {Stored("X_AxialStressLong"), Stored("X_ShearStressLong"), Stored("Y_AxialStressLong")})
        Assert.True(gDefine.m_dirty)
        Assert.Equal({"0.25", "OK圧"}, {g(11, 3).Value, g(12, 3).Value})   ' Q ratio and M judgement of the typed row
        g.CurrentCell = g(5, 3)
        Assert.False(g.BeginEdit(True))         ' capacities are not typed
        frm.CalculateOneColumn(1, True)
        Assert.Equal({"300.00", "30.00"}, {g(3, 3).Value, g(6, 3).Value})
        gDefine.m_dirty = False
        Entry(g, 3, 3, "300.001")               ' the same value at two decimals changes nothing
        Assert.False(gDefine.m_dirty)
        ' the key plan's bending maximum shows NG, its shear maximum its ratio
        Entry(g, 4, 3, "200")
        Assert.Equal({"NG", "OK-F"}, {g(12, 3).Value, g(13, 3).Value})
        Assert.Equal({"NG", " 0.14"}, {gDefine.m_strAllStrengthKeyplanNC(1, 3), gDefine.m_strAllStrengthKeyplanNC(1, 6)})
    End Sub

    <Fact>
    Public Sub TypedStressShowsTheNumberUsed()
        Dim frm = Doc(2)
        Entry(frm.dgvNCBaseGraphList, 3, 3, "800")
        Entry(frm.dgvPillarGraphList, 3, 4, "150")
        Entry(frm.dgvPillarGraphList, 3, 4, "abc")
        Assert.Equal({"800.00", "0.00"}, {frm.dgvNCBaseGraphList(3, 3).Value, frm.dgvPillarGraphList(3, 4).Value})
        Assert.Equal(0.0, Val(Stored("X_AxialStressEarthquake", "Tm_StrengthCaluculationSI2")))     ' 150 before
    End Sub

    <Fact>
    Public Sub PedestalGridStoresStressInSI2()
        Dim frm = Doc(2)
        Entry(frm.dgvPillarGraphList, 3, 4, "150")
        Assert.Equal("150", Stored("X_AxialStressEarthquake", "Tm_StrengthCaluculationSI2"))
        Assert.Equal("", Stored("X_AxialStressEarthquake"))
        ' 青: a stress typed in the NC base grid is also the pedestal's
        Entry(frm.dgvNCBaseGraphList, 3, 3, "400")
        Assert.Equal({"400", "400"}, {Stored("X_AxialStressLong"), Stored("X_AxialStressLong", "Tm_StrengthCaluculationSI2")})
        Assert.Equal({"400.00", "OK"}, {frm.dgvPillarGraphList(3, 3).Value, frm.dgvPillarGraphList(12, 3).Value})
        ' a bending NG leaves the shear 不可 in the key plan, though its row judges it NG
        Entry(frm.dgvNCBaseGraphList, 4, 3, "200")
        Assert.Equal({"NG", "NG"}, {frm.dgvPillarGraphList(12, 3).Value, frm.dgvPillarGraphList(13, 3).Value})
        Assert.Equal("不可", gDefine.m_strAllStrengthKeyPlanRC(1, 6))
    End Sub

    <Fact>
    Public Sub InputAssistsDeriveAndLockRows()
        Dim frm = Doc(0)
        Dim g = frm.dgvNCBaseGraphList
        Dim col = Function(c As Integer, r0 As Integer) Enumerable.Range(r0, 5).Select(Function(r) CStr(g(c, r).Value)).ToArray()
        gDefine.m_Env.dGammaCoefficientY = 3
        Entry(g, 4, 3, "10") : Entry(g, 4, 4, "5") : Entry(g, 4, 10, "10") : Entry(g, 4, 11, "4")
        gDefine.m_EnabelEltimateCalc = True     ' as after opening a file without ultimate stresses
        frm.chkSymmetriy.Checked = True
        frm.chkCalcShortSupport.Checked = True
        frm.chkCalcFinalSupport.Checked = True
        ' R = -L; short = L + E; ultimate = L + γ·E with γx 2, γy 3
        Assert.Equal({"-5.00", "15.00", "5.00", "20.00", "0.00"}, col(4, 5))
        Assert.Equal({"-4.00", "14.00", "6.00", "22.00", "-2.00"}, col(4, 12))
        Assert.Equal("20", Stored("X_MomentStressUltimate"))
        Assert.True(Enumerable.Range(5, 5).All(Function(r) g(3, r).ReadOnly AndAlso g(6, r).ReadOnly AndAlso g(4, r + 7).ReadOnly))
        frm.chkSymmetriy.Checked = False
        frm.chkCalcShortSupport.Checked = False
        frm.chkCalcFinalSupport.Checked = False
        Assert.False(g(4, 5).ReadOnly OrElse g(4, 7).ReadOnly OrElse g(4, 9).ReadOnly)
        Entry(g, 4, 9, "7")
        gDefine.m_EnabelEltimateCalc = False    ' imported ultimate stresses stay as given
        frm.chkCalcFinalSupport.Checked = True
        Assert.Equal("7.00", g(4, 9).Value)
        Assert.True(g(4, 9).ReadOnly)
        frm.chkCalcFinalSupport.Checked = False
    End Sub

    ' What the NC base graph draws: the kind and points of each entity.
    Private Shared Function Drawing(ByVal frm As frmMain) As String
        Dim lst As IEnumerable = TestApp.Field(TestApp.Field(frm, "ginNCBase"), "m_lst")
        Return String.Join(";", lst.Cast(Of Object).Select(Function(o) o.nKind & ":" & o.x1 & "," & o.y1 & "," & o.x2 & "," & o.y2))
    End Function

    <Fact>
    Public Sub DirectionSwitchDrawsTheOtherDirection()
        Dim frm = Doc(0)
        Entry(frm.dgvNCBaseGraphList, 3, 3, "300")
        Entry(frm.dgvNCBaseGraphList, 4, 10, "80")
        Dim strX = Drawing(frm)
        Try
            frm.rdoDirectY.Checked = True
            Assert.NotEqual(strX, Drawing(frm))
        Finally
            frm.rdoDirectX.Checked = True
        End Try
        Assert.Equal(strX, Drawing(frm))
    End Sub

    <Fact>
    Public Sub SteelTubeLineIsAddedToTheGraph()
        Dim frm = Doc(0)
        Dim lst As IList = TestApp.Field(TestApp.Field(frm, "ginNCBase"), "m_lst")
        Dim n = lst.Count
        Try
            frm.chkPillarLine.Checked = True
            Assert.True(gDefine.m_bPillarLine)
            Assert.True(TestApp.Field(TestApp.Field(frm, "ginNCBase"), "m_lst").Count > n + 100)
        Finally
            frm.chkPillarLine.Checked = False
        End Try
        Assert.Equal(n, TestApp.Field(TestApp.Field(frm, "ginNCBase"), "m_lst").Count)
    End Sub

    <Fact>
    Public Sub GraphButtonsWheelAndDragZoomAndPan()
        Dim frm = Doc(2)
        For Each s In {"ginNCBase|picNCBaseGraph|btnNCBase|picGin_MouseWheel", "ginPillar|picPillarGraph|btnPillar|picPillar_MouseWheel"}
            Dim a() = s.Split("|"c)
            Dim gin = TestApp.Field(frm, a(0)), pic = TestApp.Field(frm, a(1))
            Dim view = Function() New Double() {TestApp.Field(gin, "m_dScale"), TestApp.Field(gin, "m_dOx"), TestApp.Field(gin, "m_dOy")}
            TestApp.Invoke(frm, a(2) & "Home_Click", frm, EventArgs.Empty)
            Dim home = view()
            TestApp.Invoke(frm, a(2) & "ZoomIn_Click", frm, EventArgs.Empty)
            Assert.Equal(home(0) * 1.5, view()(0), 6)
            TestApp.Invoke(frm, a(2) & "ZoomOut_Click", frm, EventArgs.Empty)
            Assert.Equal(home(0), view()(0), 6)
            TestApp.Invoke(frm, a(2) & "Home_Click", frm, EventArgs.Empty)
            For Each b In {MouseButtons.None, MouseButtons.Left, MouseButtons.Right}   ' a move without a button does not pan
                TestApp.Invoke(frm, a(1) & "_MouseDown", pic, New MouseEventArgs(b, 1, 10, 10, 0))
                TestApp.Invoke(frm, a(1) & "_MouseMove", pic, New MouseEventArgs(b, 0, 30, 20, 0))
                TestApp.Invoke(frm, a(1) & "_MouseUp", pic, New MouseEventArgs(b, 1, 40, 30, 0))
            Next
            Assert.Equal({home(0), home(1) + 60, home(2) + 40}, view())
            TestApp.Invoke(frm, a(3), pic, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
            Assert.Equal(home(0) * 1.2, view()(0), 6)
            TestApp.Invoke(frm, a(2) & "Home_Click", frm, EventArgs.Empty)
            Assert.Equal(home, view())
        Next
    End Sub
End Class
