Imports AlroLin

Public Class CalcTests

    ' An NC base selected for the column (Fc 24, the program's other settings), vertices set as
    ' calcOneColumn_NCBaseStress sets them.
    Private Shared Sub ncBase(ByVal nBolt As Integer, ByVal strD As String, ByVal strd1 As String, ByVal strd2 As String, ByVal strTy As String)
        TestApp.Main()
        gDefine.m_Env.dFcValue = 24
        With gDefine.m_pNCModel
            .nBaseNumber = nBolt : .strDValue = strD : .strd1Value = strd1 : .strd2Value = strd2
            .strTyValue = strTy : .strTuValue = CStr(Val(strTy) * 1.2)
        End With
        StressGraph.initNCCalc()
    End Sub

    Private Shared Function nc(ByVal strName As String, ByVal k As Integer) As Double
        Return GetType(gDefine).GetField(strName & k).GetValue(Nothing)(1)
    End Function

    <Fact>
    Public Sub MomentFollowsTheStagesAndIsZeroOutsideTheRange()
        ncBase(4, "600", "400", "0", "180")     ' short term: N0 6336, N1 5610.8, N2 5250.8, N6 -720
        Dim M = Function(n As Double) StressGraph.calcNCMoment(1, n)
        Assert.Equal(0, M(6336), 3)
        Assert.Equal(0, M(6337))
        Assert.Equal(nc("m_ncN", 1) * 100 / 2 / 1000, M(nc("m_ncN", 1)), 3)          ' block at the far row
        Assert.Equal(M(nc("m_ncN", 1)) + 2 * 180 * 200 / 1000, M(nc("m_ncN", 2)), 3)  ' that row yielded
        Assert.Equal(552.5, M(4435), 1)
        Assert.Equal(174.6, M(0.0001), 1)       ' 2/3-power bearing above N = 0,
        Assert.Equal(191.5, M(-0.0001), 1)      ' linear below
        Assert.Equal(167.8, M(-100), 1)
        Assert.Equal(0, M(-720))
        Assert.Equal(0, M(-721))
    End Sub

    <Fact>
    Public Sub StagesMeetAtEveryVertexAndFlagCompressionUpToTheFirstInnerRow()
        ' bolts|D|d1|d2|last vertex; every vertex but N = 0 inside the range (2/3-power bearing above 0, linear below)
        For Each s In {"4|400|300|0|6", "8|400|300|150|10", "12|500|400|200|12"}
            Dim a = s.Split("|"c), nLast As Integer = a(4)
            ncBase(a(0), a(1), a(2), a(3), "300")
            For k = 1 To nLast
                Dim n = nc("m_ncN", k), nF1 As Integer, nF2 As Integer, q As Double
                If k <> a(0) / 2 + 1 Then Assert.Equal(StressGraph.calcNCMoment(1, n + 0.001), StressGraph.calcNCMoment(1, n - 0.001), 1)
                StressGraph.calcNCQvalue(a(0), 1, nF1, n + 0.001, 0, 1, q, q)
                StressGraph.calcNCQvalue(a(0), 1, nF2, n - 0.001, 0, 1, q, q)
                ' stage k above vertex k; frmMain's 圧 (flag <= 4/6/8) thus ends where the block reaches the first inner row
                Assert.Equal({k, If(k = nLast, 0, k + 1)}, {nF1, nF2})
            Next
            Assert.Equal(0, StressGraph.calcNCMoment(1, nc("m_ncN", nLast)))
        Next
    End Sub

    <Fact>
    Public Sub ShearCapacitiesAreFrictionAndBoltShearUnderTheBoltTension()
        ncBase(4, "600", "400", "0", "180")
        Dim nF As Integer, dF As Double, dA As Double
        Dim Ma = StressGraph.calcNCMoment(1, 1901)
        StressGraph.calcNCQvalue(4, 1, nF, 1901, Ma, Ma, dF, dA)    ' far row at Ty
        Assert.Equal({3, 904.4, 207.8}, {nF, Math.Round(dF, 1), Math.Round(dA, 1)})
        StressGraph.calcNCQvalue(4, 1, nF, 1901, 0, Ma, dF, dA)     ' no moment: no bolt tension
        Assert.Equal({3, 760.4, 415.7}, {nF, Math.Round(dF, 1), Math.Round(dA, 1)})
        StressGraph.calcNCQvalue(4, 1, nF, -100, 0, 1, dF, dA)      ' pull shared by 4 bolts
        Assert.Equal({6, 0, 411.7}, {nF, Math.Round(dF, 1), Math.Round(dA, 1)})
        StressGraph.calcNCQvalue(4, 1, nF, -720, 0, 1, dF, dA)
        Assert.Equal({0.0, 0, 0}, {nF, dF, dA})
    End Sub

    <Fact>
    Public Sub NCBaseJudgesAColumnOKAndNG()
        Dim frm = TestApp.Main()
        ncBase(4, "600", "400", "0", "180")
        ' N, M, Q, case, flag, Ma, Qa, result M, result Q (1 OK-F, 2 OK-A, -1 NG), Qa max
        Dim ok() As Object = {1901.0, 300.0, 500.0, 1L, 0, 0.0, 0.0, 0, 0, 0.0}
        Dim okA() As Object = {-100.0, 50.0, 300.0, 1L, 0, 0.0, 0.0, 0, 0, 0.0}
        Dim ng() As Object = {1901.0, 600.0, 1000.0, 1L, 0, 0.0, 0.0, 0, 0, 0.0}
        For Each a In {ok, okA, ng}
            TestApp.Invoke(frm, "calcNCBaseMomentQValue", a)
        Next
        Assert.Equal(New Double() {3, 537.3, 1, 1}, New Double() {ok(4), Math.Round(ok(5), 1), ok(7), ok(8)})
        Assert.Equal(New Double() {6, 167.8, 1, 2}, New Double() {okA(4), Math.Round(okA(5), 1), okA(7), okA(8)})
        Assert.Equal(New Double() {-1, -1, 904.4}, New Double() {ng(7), ng(8), Math.Round(ng(9), 1)})
    End Sub
End Class
