' Computes axial force and moment interaction curves for column bases and plots them. One model is
' an NC base with 4, 8 or 12 bolts, whose capacity comes from a staged bearing-block and bolt-row
' model. The other is a pillar, whose moment comes from calcPillarStressMomentQValue. initNCCalc
' must run before calcNCMoment, calcNCQvalue or subDrawNCGraph, because it fills the per-case
' vertex, depth and bolt-tension arrays they read. drawNCBaseStressGraph and drawPillarStressGraph
' sample case 2 to set the data extents, then subDrawFrame turns them into axis limits and the
' shared scale fields used by every NCadd… helper. Only after that are the curves and the
' load-case markers drawn, so moment runs along x and axial force along y.
Option Strict Off
Option Explicit On
Imports System.Math
Module StressGraph

    ''' <summary>
    ''' Set by subDrawFrame: dScaleWidth is the moment-axis length g_GraphXMax and dScaleHeight is
    ''' the full axial span g_GraphYMax - g_GraphYMin; every NCadd… mapping divides by them.
    ''' </summary>
    Dim dScaleWidth As Double
    Dim dScaleHeight As Double
    ''' <summary>
    ''' Drawing units per unit of axial force, 70 / dScaleHeight, so the whole y span covers 70
    ''' units.
    ''' </summary>
    Dim g_prRatio As Double
    ''' <summary>
    ''' Raw data extents written by the two draw entry points before subDrawFrame rounds them to
    ''' axis limits.
    ''' </summary>
    Dim g_prNMax As Double
    Dim g_prNMin As Double
    Dim g_prMMax As Double
    ''' <summary>
    ''' Rounded axis limits from subDrawFrame; drawFrameOutline and the grid loops draw between
    ''' them.
    ''' </summary>
    Dim g_GraphXMax As Double
    Dim g_GraphYMax As Double
    Dim g_GraphYMin As Double

    ''' <summary>
    ''' Maps a data point (x1 a moment, y1 an axial force) into drawing coordinates with the same
    ''' transform as the other NCadd… helpers and passes the text to addText with its angle, height
    ''' and nBase.
    ''' </summary>
    Public Sub NCaddText(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal moji As String _
            , ByVal strFont As String _
            , ByVal x1 As Double, ByVal y1 As Double _
            , ByVal dAng As Double, ByVal dHeight As Double, Optional ByVal nBase As Integer = 8)

        Dim ax As Double
        Dim ay As Double

        ' The factor dScaleHeight / dScaleWidth * g_prRatio reduces to 70 / dScaleWidth, so the
        ' moment range also spans 70 units; e.g. width 500, span 2000 gives ratio 0.035 and x =
        ' 250 maps to 35, half the width, before g_prOffX shifts the origin.
        ax = x1 * dScaleHeight / dScaleWidth * g_prRatio + g_prOffX
        ay = y1 * g_prRatio + g_prOffY

        addText(objGin, moji, strFont, ax, ay, dAng, dHeight, nBase)

    End Sub
    ''' <summary>
    ''' Draws a segment between two (moment, axial force) points; both ends use the shared mapping,
    ''' and the offsets are added only after scaling.
    ''' </summary>
    Public Sub NCaddLine(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nx1 As Double, ByVal ny1 As Double, ByVal nx2 As Double, ByVal ny2 As Double)
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double

        x1 = nx1 * dScaleHeight / dScaleWidth * g_prRatio
        y1 = ny1 * g_prRatio
        x2 = nx2 * dScaleHeight / dScaleWidth * g_prRatio
        y2 = ny2 * g_prRatio

        addLine(objGin, x1 + g_prOffX, y1 + g_prOffY, x2 + g_prOffX, y2 + g_prOffY, 102)

    End Sub
    ''' <summary>
    ''' Only the centre is mapped; dSize is passed through as is, so a marker keeps the same drawn
    ''' size whatever the axis ranges are.
    ''' </summary>
    Public Sub NCaddCircle(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal cx As Double, ByVal cy As Double, ByVal dSize As Double)

        Dim x As Double
        Dim y As Double
        Dim dValue As Double
        x = cx * dScaleHeight / dScaleWidth * g_prRatio
        y = cy * g_prRatio
        dValue = dSize

        addCircle(objGin, x + g_prOffX, y + g_prOffY, dValue)

    End Sub
    ''' <summary>
    ''' The centre is mapped like the other helpers, while the radius and the angles sa and ea go to
    ''' AddArc unchanged.
    ''' </summary>
    Public Sub NCaddArc(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal cx As Double, ByVal cy As Double, ByVal dR As Double, ByVal sa As Double, ByVal ea As Double)

        Dim x As Double
        Dim y As Double
        Dim r As Double

        x = cx * dScaleHeight / dScaleWidth * g_prRatio
        y = cy * g_prRatio
        r = dR

        AddArc(objGin, x + g_prOffX, y + g_prOffY, r, sa, ea)

    End Sub
    ''' <summary>
    ''' Draws a square of half-side dSize in drawing units around the mapped point, so its size does
    ''' not follow the data scale.
    ''' </summary>
    Private Sub NCaddSquare(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal cx As Double, ByVal cy As Double, ByVal dSize As Double)

        Dim x As Double
        Dim y As Double

        x = cx * dScaleHeight / dScaleWidth * g_prRatio + g_prOffX
        y = cy * g_prRatio + g_prOffY

        ' The four edges run around the corners (x±dSize, y±dSize) in turn, each ending where the
        ' next begins.
        addLine(objGin, x - dSize, y - dSize, x + dSize, y - dSize, 102)
        addLine(objGin, x + dSize, y - dSize, x + dSize, y + dSize, 102)
        addLine(objGin, x + dSize, y + dSize, x - dSize, y + dSize, 102)
        addLine(objGin, x - dSize, y + dSize, x - dSize, y - dSize, 102)

    End Sub
    ''' <summary>
    ''' cx and cy are Double, so the long-term point keeps the fractional value, as circles and
    ''' squares do.
    ''' </summary>
    Private Sub NCaddTriangle(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal cx As Double, ByVal cy As Double, ByVal dSize As Double)

        Dim x As Double
        Dim y As Double

        Dim ncRate As Double
        Dim dW1 As Double
        Dim dW2 As Double

        ' ncRate enlarges the triangle against a circle or square of the same dSize; for dSize 1,
        ' dW1 ≈ 1.299, dW2 = 1.5 and dvW2 = 0.75, giving an equilateral triangle of side ≈ 2.598
        ' whose centroid sits on the point, with its base below and its apex toward +y.
        ncRate = 1.5

        dW1 = dSize * Sqrt(3) / 2 * ncRate
        dW2 = dSize * ncRate
        Dim dvW2 As Double
        dvW2 = dW2 / 2

        x = cx * dScaleHeight / dScaleWidth * g_prRatio + g_prOffX
        y = cy * g_prRatio + g_prOffY

        addLine(objGin, x - dW1, y - dvW2, x + dW1, y - dvW2, 102)
        addLine(objGin, x + dW1, y - dvW2, x, y + dW2, 102)
        addLine(objGin, x - dW1, y - dvW2, x, y + dW2, 102)

    End Sub

    ''' <summary>
    ''' Plots one load case of the NC curve by stepping N from m_ncN0(nACase) down to dLastNValue
    ''' and joining successive (calcNCMoment, N) points, with moment on x and axial force on y.
    ''' </summary>
    Private Sub drawNCGraphOne(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nACase As Double, ByVal dLastNValue As Double)

        Dim nStart As Double
        Dim nEnd As Double
        Dim nStep As Double
        Dim dResult As Double

        Dim nPrevN As Double
        Dim dPrevM As Double
        Dim nCurN As Double
        Dim dCurM As Double
        Dim dLineColor As Color

        ' nACase picks the curve colour from the form's colour swatches: 0 long-term, 1
        ' short-term, 2 ultimate; any other value leaves dLineColor at its default.
        Select Case nACase
            Case 0 'long
                dLineColor = frmMain.shpLongGraphColor.BackColor
            Case 1 'short
                dLineColor = frmMain.shpShortGraphColor.BackColor
            Case 2 'U
                dLineColor = frmMain.shpUltimateGraphColor.BackColor
        End Select
        setGLineType(objGin, -1, 0.6, getIntFromColor(dLineColor))

        nStart = m_ncN0(nACase)
        nEnd = dLastNValue
        ' The range is split into 100 equal steps; e.g. N0 = 1000 and a last value of -200 give a
        ' step of 12.
        nStep = (nStart - nEnd) / 100

        nPrevN = nStart
        dPrevM = calcNCMoment(nACase, nStart)

        nCurN = nStart
        ' The first pass draws a zero-length segment, because the current and previous points are
        ' both N0. If nStart lies below nEnd, the loop does not run at all.
        While nCurN >= nEnd
            dCurM = calcNCMoment(nACase, nCurN)

            NCaddLine(objGin, objPic, dPrevM, nPrevN, dCurM, nCurN)

            dPrevM = dCurM
            nPrevN = nCurN
            nCurN = nCurN - nStep
        End While

        ' Accumulated floating steps can stop just above nEnd, so a final segment closes the curve
        ' exactly at dLastNValue.
        dResult = calcNCMoment(nACase, dLastNValue)

        NCaddLine(objGin, objPic, dPrevM, nPrevN, dResult, nEnd)


    End Sub

    ''' <summary>
    ''' Fills, for each case i = 0, 1, 2, the bearing stress m_dFn, the bolt tension m_ncT, the row
    ''' depths m_ncL… and the vertex forces m_ncN… with their …Q counterparts. For a bolt count
    ''' other than 4, 8 or 12, only m_dFn and m_ncT are set.
    ''' </summary>
    Public Function initNCCalc() As Boolean

        Dim i As Long

        Dim dFc30 As Double
        Dim d1 As Double
        Dim d2 As Double
        Dim d3 As Double

        '「せん断度による最大軸力N5」と「圧縮せん断による最大軸N2(N3)」の差が出ないように設定変更_2018.10.2
        m_dFn(0) = Min(1 / 3 * m_Env.dConCoe * m_Env.dFcValue, m_dF30(0))
        ' The three cases use 1/3, 2/3 and 0.85 of m_Env.dConCoe × dFcValue, each capped by that
        ' case's m_dF30.
        m_dFn(1) = Min(2 / 3 * m_Env.dConCoe * m_Env.dFcValue, m_dF30(1))
        m_dFn(2) = Min(0.85 * m_Env.dConCoe * m_Env.dFcValue, m_dF30(2))


        ' The long-term bolt tension is the yield value divided by 1.5; the short-term case uses
        ' the yield value and the ultimate case uses strTuValue.
        m_ncT(0) = Valdbl(m_pNCModel.strTyValue) / 1.5
        m_ncT(1) = Valdbl(m_pNCModel.strTyValue)
        m_ncT(2) = Valdbl(m_pNCModel.strTuValue)

        dFc30 = Valdbl(m_pNCModel.strDValue)
        ' d1 is the base depth D. Because each row depth is D/2 ± d2 or D/2 ± d3, rows sit
        ' symmetrically about the centre at offsets d2 and d3.
        d1 = Valdbl(m_pNCModel.strDValue)
        d2 = Valdbl(m_pNCModel.strd1Value) / 2
        d3 = Valdbl(m_pNCModel.strd2Value) / 2


        ' Four bolts: two rows of two at depths L1 (tension side) and L2. N3 is the zero vertex,
        ' and N6 = -4T is pure tension with every bolt yielded.
        Select Case m_pNCModel.nBaseNumber
            Case 4
                ' e.g. D = 500 and a strd1Value of 300 give d2 = 150, so L1 = 400 and L2 = 100.
                m_ncL1 = (d1 + 2 * d2) / 2
                m_ncL2 = (d1 - 2 * d2) / 2
                For i = 0 To 2
                    m_ncN0(i) = m_dFn(i) * dFc30 * d1 / 1000
                    m_ncN1(i) = Min(Pow(m_ncL1 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL1 / 1000)
                    m_ncN2(i) = Min(Pow(m_ncL1 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL1 / 1000) - 2 * m_ncT(i)
                    'Nminの計算
                    m_ncN3(i) = 0
                    ' Min(0, …) keeps every vertex after the zero vertex at or below zero, so the
                    ' sequence still descends through N = 0.
                    m_ncN4(i) = Min(0, m_ncL2 / d1 * m_ncN0(i) - 2 * m_ncT(i))
                    m_ncN5(i) = Min(0, m_ncL2 / d1 * m_ncN0(i) - 4 * m_ncT(i))
                    m_ncN6(i) = -4 * m_ncT(i)

                    m_ncN0Q(i) = m_ncN0(i)
                    m_ncN1Q(i) = m_ncN1(i)
                    m_ncN2Q(i) = m_ncN2(i)
                    m_ncN3Q(i) = m_ncN3(i)
                    m_ncN4Q(i) = Min(Pow(m_ncL2 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL2 / 1000) - 2 * m_ncT(i)
                    ' The 2/3-power value stands unless bolt tension drives it negative; only then
                    ' does the linear x/D value replace it.
                    If m_ncN4Q(i) < 0 Then m_ncN4Q(i) = m_ncL2 / d1 * m_ncN0(i) - 2 * m_ncT(i)
                    m_ncN5Q(i) = Min(Pow(m_ncL2 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL2 / 1000) - 4 * m_ncT(i)
                    If m_ncN5Q(i) < 0 Then m_ncN5Q(i) = m_ncL2 / d1 * m_ncN0(i) - 4 * m_ncT(i)
                    m_ncN6Q(i) = m_ncN6(i)

                Next
            ' Eight bolts: four rows of two at D/2+d2, D/2+d3, D/2-d3 and D/2-d2. N5 is the zero
            ' vertex and N10 = -8T.
            Case 8
                m_ncL1 = (d1 + 2 * d2) / 2
                m_ncL2 = (d1 + 2 * d3) / 2
                m_ncL3 = (d1 - 2 * d3) / 2
                m_ncL4 = (d1 - 2 * d2) / 2
                For i = 0 To 2
                    m_ncN0(i) = m_dFn(i) * dFc30 * d1 / 1000
                    m_ncN1(i) = Min(Pow(m_ncL1 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL1 / 1000)
                    m_ncN2(i) = Min(Pow(m_ncL1 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL1 / 1000) - 2 * m_ncT(i)
                    m_ncN3(i) = Min(Pow(m_ncL2 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL2 / 1000) - 2 * m_ncT(i)
                    m_ncN4(i) = Min(Pow(m_ncL2 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL2 / 1000) - 4 * m_ncT(i)
                    m_ncN5(i) = 0
                    m_ncN6(i) = Min(0, m_ncL3 / d1 * m_ncN0(i) - 4 * m_ncT(i))
                    m_ncN7(i) = Min(0, m_ncL3 / d1 * m_ncN0(i) - 6 * m_ncT(i))
                    m_ncN8(i) = Min(0, m_ncL4 / d1 * m_ncN0(i) - 6 * m_ncT(i))
                    m_ncN9(i) = Min(0, m_ncL4 / d1 * m_ncN0(i) - 8 * m_ncT(i))
                    m_ncN10(i) = -8 * m_ncT(i)

                    m_ncN0Q(i) = m_ncN0(i)
                    m_ncN1Q(i) = m_ncN1(i)
                    m_ncN2Q(i) = m_ncN2(i)
                    m_ncN3Q(i) = m_ncN3(i)
                    m_ncN4Q(i) = m_ncN4(i)
                    m_ncN5Q(i) = m_ncN5(i)
                    m_ncN6Q(i) = Min(Pow(m_ncL3 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL3 / 1000) - 4 * m_ncT(i)
                    If m_ncN6Q(i) < 0 Then m_ncN6Q(i) = m_ncL3 / d1 * m_ncN0(i) - 4 * m_ncT(i)
                    m_ncN7Q(i) = Min(Pow(m_ncL3 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL3 / 1000) - 6 * m_ncT(i)
                    If m_ncN7Q(i) < 0 Then m_ncN7Q(i) = m_ncL3 / d1 * m_ncN0(i) - 6 * m_ncT(i)
                    m_ncN8Q(i) = Min(Pow(m_ncL4 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL4 / 1000) - 6 * m_ncT(i)
                    If m_ncN8Q(i) < 0 Then m_ncN8Q(i) = m_ncL4 / d1 * m_ncN0(i) - 6 * m_ncT(i)
                    m_ncN9Q(i) = Min(Pow(m_ncL4 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL4 / 1000) - 8 * m_ncT(i)
                    If m_ncN9Q(i) < 0 Then m_ncN9Q(i) = m_ncL4 / d1 * m_ncN0(i) - 8 * m_ncT(i)
                    m_ncN10Q(i) = m_ncN10(i)

                Next
            ' Twelve bolts: five rows, with the middle row at D/2 and three bolts in each outer
            ' row. N7 is the zero vertex and N12 = -12T.
            Case 12
                m_ncL1 = (d1 + 2 * d2) / 2
                m_ncL2 = (d1 + 2 * d3) / 2
                m_ncL3 = (d1) / 2
                m_ncL4 = (d1 - 2 * d3) / 2
                m_ncL5 = (d1 - 2 * d2) / 2
                For i = 0 To 2
                    m_ncN0(i) = m_dFn(i) * dFc30 * d1 / 1000
                    m_ncN1(i) = Min(Pow(m_ncL1 / dFc30, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL1 / 1000)
                    m_ncN2(i) = Min(Pow(m_ncL1 / dFc30, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL1 / 1000) - 3 * m_ncT(i)
                    m_ncN3(i) = Min(Pow(m_ncL2 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL2 / 1000) - 3 * m_ncT(i)
                    m_ncN4(i) = Min(Pow(m_ncL2 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL2 / 1000) - 5 * m_ncT(i)
                    m_ncN5(i) = Min(Pow(m_ncL3 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL3 / 1000) - 5 * m_ncT(i)
                    m_ncN6(i) = Min(Pow(m_ncL3 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL3 / 1000) - 7 * m_ncT(i)
                    m_ncN7(i) = 0
                    m_ncN8(i) = Min(0, m_ncL4 / d1 * m_ncN0(i) - 7 * m_ncT(i))
                    m_ncN9(i) = Min(0, m_ncL4 / d1 * m_ncN0(i) - 9 * m_ncT(i))
                    m_ncN10(i) = Min(0, m_ncL5 / d1 * m_ncN0(i) - 9 * m_ncT(i))
                    m_ncN11(i) = Min(0, m_ncL5 / d1 * m_ncN0(i) - 12 * m_ncT(i))
                    m_ncN12(i) = -12 * m_ncT(i)

                    m_ncN0Q(i) = m_ncN0(i)
                    m_ncN1Q(i) = m_ncN1(i)
                    m_ncN2Q(i) = m_ncN2(i)
                    m_ncN3Q(i) = m_ncN3(i)
                    m_ncN4Q(i) = m_ncN4(i)
                    m_ncN5Q(i) = m_ncN5(i)
                    m_ncN6Q(i) = m_ncN6(i)
                    m_ncN7Q(i) = m_ncN7(i)
                    m_ncN8Q(i) = Min(Pow(m_ncL4 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL4 / 1000) - 7 * m_ncT(i)
                    If m_ncN8Q(i) < 0 Then m_ncN8Q(i) = m_ncL4 / d1 * m_ncN0(i) - 7 * m_ncT(i)
                    m_ncN9Q(i) = Min(Pow(m_ncL4 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL4 / 1000) - 9 * m_ncT(i)
                    If m_ncN9Q(i) < 0 Then m_ncN9Q(i) = m_ncL4 / d1 * m_ncN0(i) - 9 * m_ncT(i)
                    m_ncN10Q(i) = Min(Pow(m_ncL5 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL5 / 1000) - 9 * m_ncT(i)
                    If m_ncN10Q(i) < 0 Then m_ncN10Q(i) = m_ncL5 / d1 * m_ncN0(i) - 9 * m_ncT(i)
                    m_ncN11Q(i) = Min(Pow(m_ncL5 / d1, 2 / 3) * m_ncN0(i), m_dF30(i) * dFc30 * m_ncL5 / 1000) - 12 * m_ncT(i)
                    If m_ncN11Q(i) < 0 Then m_ncN11Q(i) = m_ncL5 / d1 * m_ncN0(i) - 12 * m_ncT(i)
                    m_ncN12Q(i) = m_ncN12(i)

                Next
        End Select

        ' Returns True on every path, including an unhandled bolt count.
        initNCCalc = True
    End Function

    ''' <summary>
    ''' Vertices N0 to the last of nACase (the …Q copies when bQ), the bolt-row depths from the compression
    ''' edge (tension side first) and the bolts in each row, as initNCCalc sets them. False for a bolt count it
    ''' does not handle.
    ''' </summary>
    Private Function getNCVertex(ByVal nBaseNumber As Integer, ByVal i As Integer, ByVal bQ As Boolean, ByRef dblN() As Double, ByRef dblL() As Double, ByRef nBolt() As Integer) As Boolean
        ' Builds new arrays from the module fields on each call: 7, 11 or 13 vertices and 2, 4 or
        ' 5 rows for 4, 8 or 12 bolts. The bolts per row sum to the bolt count. IIf evaluates both
        ' array literals before choosing one.
        Select Case nBaseNumber
            Case 4
                dblN = IIf(bQ, New Double() {m_ncN0Q(i), m_ncN1Q(i), m_ncN2Q(i), m_ncN3Q(i), m_ncN4Q(i), m_ncN5Q(i), m_ncN6Q(i)},
                                New Double() {m_ncN0(i), m_ncN1(i), m_ncN2(i), m_ncN3(i), m_ncN4(i), m_ncN5(i), m_ncN6(i)})
                dblL = {m_ncL1, m_ncL2}
                nBolt = {2, 2}
            Case 8
                dblN = IIf(bQ, New Double() {m_ncN0Q(i), m_ncN1Q(i), m_ncN2Q(i), m_ncN3Q(i), m_ncN4Q(i), m_ncN5Q(i), m_ncN6Q(i), m_ncN7Q(i), m_ncN8Q(i), m_ncN9Q(i), m_ncN10Q(i)},
                                New Double() {m_ncN0(i), m_ncN1(i), m_ncN2(i), m_ncN3(i), m_ncN4(i), m_ncN5(i), m_ncN6(i), m_ncN7(i), m_ncN8(i), m_ncN9(i), m_ncN10(i)})
                dblL = {m_ncL1, m_ncL2, m_ncL3, m_ncL4}
                nBolt = {2, 2, 2, 2}
            Case 12
                dblN = IIf(bQ, New Double() {m_ncN0Q(i), m_ncN1Q(i), m_ncN2Q(i), m_ncN3Q(i), m_ncN4Q(i), m_ncN5Q(i), m_ncN6Q(i), m_ncN7Q(i), m_ncN8Q(i), m_ncN9Q(i), m_ncN10Q(i), m_ncN11Q(i), m_ncN12Q(i)},
                                New Double() {m_ncN0(i), m_ncN1(i), m_ncN2(i), m_ncN3(i), m_ncN4(i), m_ncN5(i), m_ncN6(i), m_ncN7(i), m_ncN8(i), m_ncN9(i), m_ncN10(i), m_ncN11(i), m_ncN12(i)})
                dblL = {m_ncL1, m_ncL2, m_ncL3, m_ncL4, m_ncL5}
                nBolt = {3, 2, 2, 2, 3}
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Stage of dblNvalue: the first k with N > N(k), scanned downwards as in calcPillarStressMomentQValue;
    ''' 0 above N0 or at and below the last vertex.
    ''' </summary>
    Private Function getNCStage(ByVal dblN() As Double, ByVal dblNvalue As Double) As Integer
        ' e.g. vertices {1000, 861.8, 661.8, 0, 0, -200, -400}: N = 700 gives 2, N = 1000 gives 1,
        ' N = 0 gives 5 (the equal zero vertices make stage 4 empty) and N = -400 gives 0. N0 is
        ' inclusive and the last vertex is exclusive.
        Dim k As Integer

        If dblNvalue > dblN(0) Then Return 0
        For k = 1 To UBound(dblN)
            If dblNvalue > dblN(k) Then Return k
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Allowable moment [kN·m] of the NC base at axial force dblNvalue [kN] for nACase (0 long, 1 short,
    ''' 2 ultimate); 0 outside m_ncN0 to the last vertex.
    ''' Inferred from initNCCalc: its vertices bound a rigid-plastic stage sequence, the bearing block (depth x
    ''' from the compression edge) shrinking to the next bolt row (odd steps), then that row's bolts yielding
    ''' with the block held there (even steps). Bearing is the 2/3-power law up to the zero vertex (N3, N5, N7
    ''' for 4, 8, 12 bolts) and the linear x/D law from it on, the stage containing N = 0 being split there.
    ''' Assumed: moments about the base centre, block resultant at x/2, row levers L - D/2.
    ''' </summary>
    Public Function calcNCMoment(ByVal nACase As Integer, ByVal dblNvalue As Double) As Double
        Dim dblN() As Double = Nothing
        Dim dblL() As Double = Nothing
        Dim nBolt() As Integer = Nothing
        Dim k As Integer
        Dim nStep As Integer
        Dim j As Integer
        Dim bLinear As Boolean
        Dim dD As Double
        Dim dblX As Double
        Dim dblC As Double
        Dim dblT As Double
        Dim dblS As Double
        Dim dblMe As Double

        ' An unsupported bolt count yields moment 0 rather than an error.
        If Not getNCVertex(m_pNCModel.nBaseNumber, nACase, False, dblN, dblL, nBolt) Then Return 0
        k = getNCStage(dblN, dblNvalue)
        ' Stage 0 means N is above N0 or at or below the last vertex, so the curve is drawn at
        ' zero moment there.
        If k = 0 Then Return 0

        dD = Valdbl(m_pNCModel.strDValue)
        ' The first nBaseNumber/2 + 1 stages use the 2/3-power law. For 4 bolts, stages 1–3 map to
        ' steps 1–3 and stages 4–6 to steps 3–5, so step 3, which contains N = 0, is used once per
        ' law.
        bLinear = k > m_pNCModel.nBaseNumber / 2 + 1
        nStep = IIf(bLinear, k - 1, k)

        ' Rows already yielded: tension dblS and its moment dblMe.
        For j = 0 To (nStep - 1) \ 2 - 1
            ' (nStep - 1) \ 2 rows are fully yielded: none for steps 1 and 2, one for steps 3 and
            ' 4, and so on. Each such row adds n·T to the tension and n·T × its lever to the
            ' moment.
            dblS = dblS + nBolt(j) * m_ncT(nACase)
            dblMe = dblMe + nBolt(j) * m_ncT(nACase) * (dblL(j) - dD / 2)
        Next
        ' j is the row the current step works on: the row the block is shrinking toward on odd
        ' steps, or the row yielding on even steps.
        j = (nStep - 1) \ 2

        If nStep Mod 2 = 0 Then
            ' Row j yields: block held at its row, C fixed, the row takes the rest of N.
            dblX = dblL(j)
            dblC = IIf(bLinear, dblX / dD * m_ncN0(nACase), Min(Pow(dblX / dD, 2 / 3) * m_ncN0(nACase), m_dF30(nACase) * dD * dblX / 1000))
            ' The row takes whatever bearing force is not balanced by N and the rows already
            ' yielded, clamped between 0 and its full n·T.
            dblT = Min(Max(dblC - dblS - dblNvalue, 0), nBolt(j) * m_ncT(nACase))
            ' e.g. D = 500, L1 = 400, T = 100, N0 = 1000 with a large cap, N = 700: C = 0.8^(2/3)
            ' × 1000 ≈ 861.8, row tension = min(161.8, 200) = 161.8, and the row moment is 161.8 ×
            ' 150 = 24270.
            dblMe = dblMe + dblT * (dblL(j) - dD / 2)
        Else
            ' Block shrinks: C = N + yielded tension, x from the inverse of the bearing law.
            dblC = dblNvalue + dblS
            ' C is the smaller of two bearing laws, so the depth that yields C is the larger of
            ' their inverses; e.g. N = 900 gives x = 500 × 0.9^1.5 ≈ 426.9.
            dblX = IIf(bLinear, dD * dblC / m_ncN0(nACase), Max(dD * Pow(dblC / m_ncN0(nACase), 1.5), 1000 * dblC / (m_dF30(nACase) * dD)))
        End If

        ' The block resultant at x/2 has lever D/2 - x/2 about the centre, and dividing by 1000
        ' converts to kN·m. The N = 700 example gives (861.8 × 100 / 2 + 24270) / 1000 ≈ 67.4; N =
        ' 900 gives 900 × 73.1 / 2 / 1000 ≈ 32.9.
        calcNCMoment = (dblC * (dD - dblX) / 2 + dblMe) / 1000
    End Function

    ''' <summary>
    ''' Stage intCalcFlg of dblNvalue (0 outside the range) and the shear capacities [kN] the caller compares
    ''' Q with: dblQAvalue1 friction ("OK-F"), dblQAvalue2 anchor-bolt shear ("OK-A").
    ''' The stage is scanned on the …Q vertices, which nothing else reads (they keep the 2/3-power bearing
    ''' while it is positive, so a compression-side row counts as pulled, 引 at frmMain's 4/6/8, as soon as
    ''' that block has passed it). Bolt tensions: yielded rows n·T, the yielding row the step from the previous
    ''' vertex, scaled by |M/Ma| towards the share of pure tension max(0, -N)/bolts at M = 0.
    ''' Assumed (no data in the code): friction 0.4 × bearing force N + ΣT; bolt shear T/√3 per bolt reduced
    ''' by √(1 - (t/T)²) for its tension.
    ''' </summary>
    Public Sub calcNCQvalue(ByVal nBaseNumber As Integer, ByVal nACase As Integer, ByRef intCalcFlg As Integer, ByVal dblNvalue As Double, ByVal dblMvalue As Double, ByVal dblMAvalue As Double, ByRef dblQAvalue1 As Double, ByRef dblQAvalue2 As Double)
        Dim dblN() As Double = Nothing
        Dim dblL() As Double = Nothing
        Dim nBolt() As Integer = Nothing
        Dim nStep As Integer
        Dim j As Integer
        Dim dblR As Double
        Dim dblT As Double
        Dim dblTy As Double
        Dim dblC As Double

        ' The outputs are cleared first, so an unsupported bolt count or an out-of-range N returns
        ' stage 0 with both capacities 0.
        intCalcFlg = 0
        dblQAvalue1 = 0
        dblQAvalue2 = 0
        If Not getNCVertex(nBaseNumber, nACase, True, dblN, dblL, nBolt) Then Exit Sub
        intCalcFlg = getNCStage(dblN, dblNvalue)
        If intCalcFlg = 0 Then Exit Sub

        ' Stage-to-step mapping is the same as in calcNCMoment, so the two routines agree on which
        ' rows have yielded.
        nStep = IIf(intCalcFlg > nBaseNumber / 2 + 1, intCalcFlg - 1, intCalcFlg)
        ' dblR is the share of bending tension, |M/Ma| capped at 1. Ma = 0 gives full weight, and
        ' M = 30 with Ma = 60 gives 0.5.
        dblR = IIf(dblMAvalue = 0, 1, Min(1, Abs(dblMvalue / dblMAvalue)))
        dblC = dblNvalue
        For j = 0 To UBound(nBolt)
            dblTy = nBolt(j) * m_ncT(nACase)
            ' Rows before the current one carry full n·T; the row in an even step carries the drop
            ' from the previous vertex, up to n·T; the rest carry 0.
            If j < (nStep - 1) \ 2 Then
                dblT = dblTy
            ElseIf j = (nStep - 1) \ 2 And nStep Mod 2 = 0 Then
                dblT = Min(dblN(intCalcFlg - 1) - dblNvalue, dblTy)
            Else
                dblT = 0
            End If
            ' e.g. dblR = 0.5, a yielded row of 2 bolts with T = 100, N = -80 and 8 bolts: 0.5 ×
            ' 200 + 0.5 × 2 × 80 / 8 = 110.
            dblT = dblR * dblT + (1 - dblR) * nBolt(j) * Max(0, -dblNvalue) / nBaseNumber
            dblC = dblC + dblT
            ' Max(0, …) keeps the root real when the blended tension exceeds the row's n·T; e.g.
            ' n·T = 200 and t = 100 give 200/√3 × √0.75 = 100.
            dblQAvalue2 = dblQAvalue2 + dblTy / Sqrt(3) * Sqrt(Max(0, 1 - Pow(dblT / dblTy, 2)))
        Next
        ' dblC starts at N and adds each row's tension, and a net negative value gives zero
        ' friction rather than a negative capacity.
        dblQAvalue1 = 0.4 * Max(dblC, 0)
    End Sub


    ''' <summary>
    ''' Draws one NC curve per case, then the stored load-case markers; nXY selects which half of
    ''' the result columns supplies the markers.
    ''' </summary>
    Public Sub subDrawNCGraph(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nXY As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim dValueX As Double
        Dim dValueY As Double

        'draw main line
        setGLineType(objGin, 100, 0.3, -1)

        Dim nMaxItem As Integer
        nMaxItem = 2

        ' A nonzero m_nShortType limits the curves to cases 0 and 1 and, further down, skips the
        ' case-2 markers.
        If m_nShortType > 0 Then
            nMaxItem = 1
        End If
        For i = 0 To nMaxItem
            ' Each curve ends at the last vertex for the bolt count: N6, N10 or N12. Any other
            ' count draws no curve.
            Select Case m_pNCModel.nBaseNumber
                Case 4
                    drawNCGraphOne(objGin, objPic, i, m_ncN6(i))
                Case 8
                    drawNCGraphOne(objGin, objPic, i, m_ncN10(i))
                Case 12
                    drawNCGraphOne(objGin, objPic, i, m_ncN12(i))
            End Select
        Next

        'draw base point
        setGLineType(objGin, 102, 0.3, getIntFromColor(Color.Black))
        Dim dScale As Double
        dScale = 1
        'Y軸の値は正に転じているため正の値のみを取得し、表示用の軸力を変換後(正の値×-1)の値にする
        Dim N_start As Long
        ' nXY = 0 reads columns 0–6 of the result list, and any other value reads columns 7–13.
        N_start = IIf(nXY = 0, 0, 7)
        '長期
        i = 0
        j = 0 + N_start
        ' Row 0 gives the axial force on y; Val returns 0 for text with no leading number.
        dValueY = Val(m_sArrOneColumnNCBaseGraphList(i, j))
        i = 1
        j = 0 + N_start
        ' Row 1 gives the moment, and Abs puts it on the positive x axis the curves occupy.
        dValueX = Math.Abs(Val(m_sArrOneColumnNCBaseGraphList(i, j)))
        setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
        setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpLongGraphColor.BackColor))
        NCaddTriangle(objGin, objPic, dValueX, dValueY, dScale)

        '短期
        i = 0
        j = 3 + N_start
        dValueY = Val(m_sArrOneColumnNCBaseGraphList(i, j))
        i = 1
        j = 3 + N_start
        dValueX = Math.Abs(Val(m_sArrOneColumnNCBaseGraphList(i, j)))
        setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
        setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpShortGraphColor.BackColor))
        ' Column 3 is marked by a single circle of size 1.
        NCaddCircle(objGin, objPic, dValueX, dValueY, dScale)

        i = 0
        j = 4 + N_start
        dValueY = Val(m_sArrOneColumnNCBaseGraphList(i, j))
        i = 1
        j = 4 + N_start
        dValueX = Math.Abs(Val(m_sArrOneColumnNCBaseGraphList(i, j)))
        setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
        setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpShortGraphColor.BackColor))
        NCaddCircle(objGin, objPic, dValueX, dValueY, dScale)
        ' Column 4 gets circles at 1, 2/3 and 1/3 of the size, which tells it apart from column 3.
        NCaddCircle(objGin, objPic, dValueX, dValueY, dScale / 3 * 2)
        NCaddCircle(objGin, objPic, dValueX, dValueY, dScale / 3)


        '終局の場合は短期の値がないため表示しない
        If m_nShortType = 0 Then
            ' Columns 5 and 6 get squares, with column 6 drawn as three nested squares to tell it
            ' apart.
            i = 0
            j = 5 + N_start
            dValueY = Val(m_sArrOneColumnNCBaseGraphList(i, j))
            i = 1
            j = 5 + N_start
            dValueX = Math.Abs(Val(m_sArrOneColumnNCBaseGraphList(i, j)))
            setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
            setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor))
            NCaddSquare(objGin, objPic, dValueX, dValueY, dScale)

            i = 0
            j = 6 + N_start
            dValueY = Val(m_sArrOneColumnNCBaseGraphList(i, j))
            i = 1
            j = 6 + N_start
            dValueX = Math.Abs(Val(m_sArrOneColumnNCBaseGraphList(i, j)))
            setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
            setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor))
            NCaddSquare(objGin, objPic, dValueX, dValueY, dScale)
            NCaddSquare(objGin, objPic, dValueX, dValueY, dScale / 3 * 2)
            NCaddSquare(objGin, objPic, dValueX, dValueY, dScale / 3)
        End If

    End Sub

    ''' <summary>
    ''' Returns only the moment from calcPillarStressMomentQValue, forced to 0 when that call fails,
    ''' when its magnitude exceeds 100000, or when it is negative, so the pillar curve stays at or
    ''' right of the N axis.
    ''' </summary>
    Public Function calcPillarMoment(ByVal nACase As Integer, ByVal dblNvalue As Double) As Double
        Dim dValue As Double
        Dim nDan As Integer
        Dim nTable As Integer

        Dim dblNpVal As Double
        Dim dblNpQVal As Double
        Dim dblQValue As Double

        Dim dblTytrue As Double
        Dim dblJudg As Double


        If Not calcPillarStressMomentQValue(dblNvalue, dblNpVal, dblNpQVal, nACase, nTable, nDan, dValue, dblQValue, dblTytrue, dblJudg) Then
            dValue = 0
        End If

        If (Math.Abs(dValue) > 100000) Then
            dValue = 0
        End If
        If dValue < 0 Then
            dValue = 0
        End If
        If Not IsNumeric(dValue) Then
            MsgBox("error")
        End If

        calcPillarMoment = dValue

    End Function

    ''' <summary>
    ''' Works like drawNCGraphOne but starts at m_pilN0(nACase) and uses 30 steps; e.g. 900 down to
    ''' -300 gives a step of 40. The last segment closes the curve at dLastNValue.
    ''' </summary>
    Private Sub drawPillarGraphOne(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nACase As Double, ByVal dLastNValue As Double)

        Dim nStart As Double
        Dim nEnd As Double
        Dim nStep As Double
        Dim dResult As Double

        Dim nPrevN As Double
        Dim dPrevM As Double
        Dim nCurN As Double
        Dim dCurM As Double

        Dim dLineColor As Color

        Select Case nACase
            Case 0 'long
                dLineColor = frmMain.shpLongGraphColor.BackColor
            Case 1 'short
                dLineColor = frmMain.shpShortGraphColor.BackColor
            Case 2 'U
                dLineColor = frmMain.shpUltimateGraphColor.BackColor
        End Select
        setGLineType(objGin, -1, 0.6, getIntFromColor(dLineColor))

        nStart = m_pilN0(nACase)
        nEnd = dLastNValue
        nStep = (nStart - nEnd) / 30

        nPrevN = nStart
        dPrevM = calcPillarMoment(nACase, nStart)

        nCurN = nStart
        While nCurN >= nEnd
            dCurM = calcPillarMoment(nACase, nCurN)

            NCaddLine(objGin, objPic, dPrevM, nPrevN, dCurM, nCurN)

            dPrevM = dCurM
            nPrevN = nCurN
            nCurN = nCurN - nStep
        End While

        dResult = calcPillarMoment(nACase, dLastNValue)

        NCaddLine(objGin, objPic, dPrevM, nPrevN, dResult, nEnd)

    End Sub

    ''' <summary>
    ''' Mirrors subDrawNCGraph for the pillar. Each curve ends at m_pilN4, and the markers take
    ''' moment from row 6 of m_sArrOneColumnPillarGraphList rather than row 1.
    ''' </summary>
    Public Sub subDrawPillarGraph(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nXY As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim dValueX As Double
        Dim dValueY As Double

        'draw main line
        setGLineType(objGin, 100, 0.3, -1)

        Dim nMaxItem As Integer
        nMaxItem = 2

        If m_nShortType > 0 Then
            nMaxItem = 1
        End If
        For i = 0 To nMaxItem
            drawPillarGraphOne(objGin, objPic, i, m_pilN4(i))
        Next

        'draw base point
        setGLineType(objGin, 102, 0.3, getIntFromColor(Color.Black))
        Dim dScale As Double
        dScale = 1
        'Y軸の値は正に転じているため正の値のみを取得し、表示用の軸力を変換後(正の値×-1)の値にする
        Dim N_start As Long
        N_start = IIf(nXY = 0, 0, 7)
        '長期
        i = 0
        j = 0 + N_start
        dValueY = Val(m_sArrOneColumnPillarGraphList(i, j))
        i = 6
        j = 0 + N_start
        dValueX = Math.Abs(Val(m_sArrOneColumnPillarGraphList(i, j)))
        setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
        setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpLongGraphColor.BackColor))
        NCaddTriangle(objGin, objPic, dValueX, dValueY, dScale)

        '短期
        i = 0
        j = 3 + N_start
        dValueY = Val(m_sArrOneColumnPillarGraphList(i, j))
        i = 6
        j = 3 + N_start
        dValueX = Math.Abs(Val(m_sArrOneColumnPillarGraphList(i, j)))
        setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
        setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpShortGraphColor.BackColor))
        NCaddCircle(objGin, objPic, dValueX, dValueY, dScale)

        i = 0
        j = 4 + N_start
        dValueY = Val(m_sArrOneColumnPillarGraphList(i, j))
        i = 6
        j = 4 + N_start
        dValueX = Math.Abs(Val(m_sArrOneColumnPillarGraphList(i, j)))
        setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
        setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpShortGraphColor.BackColor))
        NCaddCircle(objGin, objPic, dValueX, dValueY, dScale)
        NCaddCircle(objGin, objPic, dValueX, dValueY, dScale / 3 * 2)
        NCaddCircle(objGin, objPic, dValueX, dValueY, dScale / 3)


        '終局の場合は短期の値がないため表示しない
        If m_nShortType = 0 Then
            i = 0
            j = 5 + N_start
            dValueY = Val(m_sArrOneColumnPillarGraphList(i, j))
            i = 6
            j = 5 + N_start
            dValueX = Math.Abs(Val(m_sArrOneColumnPillarGraphList(i, j)))
            setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
            setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor))
            NCaddSquare(objGin, objPic, dValueX, dValueY, dScale)

            i = 0
            j = 6 + N_start
            dValueY = Val(m_sArrOneColumnPillarGraphList(i, j))
            i = 6
            j = 6 + N_start
            dValueX = Math.Abs(Val(m_sArrOneColumnPillarGraphList(i, j)))
            setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
            setGLineType(objGin, 100, -1, getIntFromColor(frmMain.shpUltimateGraphColor.BackColor))
            NCaddSquare(objGin, objPic, dValueX, dValueY, dScale)
            NCaddSquare(objGin, objPic, dValueX, dValueY, dScale / 3 * 2)
            NCaddSquare(objGin, objPic, dValueX, dValueY, dScale / 3)
        End If
    End Sub
    ''' <summary>
    ''' Rounds dValue up to a tidy axis maximum and chooses the major and minor tick steps. dValue
    ''' must be positive for Log10; e.g. 1234 gives dBase 1000, d = 1.234 raised to 1.5, range 1500,
    ''' long step 500 and small step 100.
    ''' </summary>
    Private Sub getRangeValue(ByVal dValue As Double, ByRef dRangeValue As Double, ByRef dLongStep As Double, ByRef dSmallStep As Double)

        Dim nBase As Double
        Dim dBase As Double
        Dim d As Double

        nBase = Int(Log10(dValue))
        dBase = 10 ^ nBase

        d = dValue / dBase

        If d < 1.5 Then
            d = 1.5
        ElseIf 2 < d And d < 2.5 Then
            d = 2.5
        ElseIf 3 < d And d < 3.5 Then
            d = 3.5
        Else
            d = roundUp(d)
        End If

        If d = 9 Then d = 10

        dRangeValue = d * dBase
        Select Case d
            Case 1
                dLongStep = 0.2 * dBase
            Case 1.5, 2, 2.5, 3.5
                dLongStep = 0.5 * dBase
            Case 3, 4, 5, 6, 7
                dLongStep = 1 * dBase
            Case 8
                dLongStep = 2 * dBase
            Case 9
                dLongStep = 3 * dBase
            Case 10
                dLongStep = 2 * dBase
            Case Else
                dLongStep = 1 * dBase
        End Select
        ' The small step is a fifth of the long step. For example, a
        ' range of 15 has a long step of 5 and a small step of 1.
        dSmallStep = dLongStep / 5

    End Sub

    ''' <summary>
    ''' Sets line type, light grey colour and width 0.3 directly on objGin for the minor grid.
    ''' </summary>
    Private Sub ginThinLine(ByRef objGin As fzGraph)

        objGin.setCurrentLineType(100)
        objGin.setCurrentColor(getIntFromRGB(200, 200, 200))
        objGin.setCurrentLineWidth(0.3)

    End Sub
    ''' <summary>
    ''' Same as ginThinLine but in black, for the major grid lines.
    ''' </summary>
    Private Sub ginGeneralLine(ByRef objGin As fzGraph)

        objGin.setCurrentLineType(100)
        objGin.setCurrentColor(getIntFromRGB(0, 0, 0))
        objGin.setCurrentLineWidth(0.3)

    End Sub
    ''' <summary>
    ''' Resets objGin and disposes the PictureBox's current image before clearing it, so the
    ''' previous bitmap's resources are released before a new one is assigned.
    ''' </summary>
    Public Sub subInitGraph(ByRef objGin As fzGraph, ByVal objPic As PictureBox)
        objGin.initGinApp()

        If objPic.Image IsNot Nothing Then
            objPic.Image.Dispose()
            objPic.Image = Nothing
        End If
    End Sub
    Private Sub drawFrameOutline(ByRef objGin As fzGraph, ByVal objPic As PictureBox)

        setGLineType(objGin, 100, 0.6, getIntFromColor(Color.Black))

        ' Draws the N = 0 line, the top and bottom edges, and both vertical edges, on top of the
        ' grid.
        NCaddLine(objGin, objPic, 0, 0, 0 + g_GraphXMax, 0)
        NCaddLine(objGin, objPic, 0, g_GraphYMax, 0 + g_GraphXMax, g_GraphYMax)
        NCaddLine(objGin, objPic, 0, g_GraphYMin, 0 + g_GraphXMax, g_GraphYMin)
        NCaddLine(objGin, objPic, 0, g_GraphYMax, 0, g_GraphYMin)
        NCaddLine(objGin, objPic, 0 + g_GraphXMax, g_GraphYMax, 0 + g_GraphXMax, g_GraphYMin)

    End Sub
    Public Sub subDrawFrame(ByRef objGin As fzGraph, ByVal objPic As PictureBox)

        Dim i As Long
        Dim dPos As Single

        Dim szMoji As String

        Dim dLongX As Single
        Dim dSmallX As Single
        Dim dLongY As Single
        Dim dSmallY As Single

        Dim dScaleH As Double

        Dim moji As String
        Dim strFont As String
        Dim nX As Integer
        Dim nY As Integer
        Dim nSize As Integer

        ' The x limit comes from the largest moment and the top from the largest axial force; each
        ' call also returns that axis's tick steps.
        getRangeValue(g_prMMax, g_GraphXMax, dLongX, dSmallX)
        getRangeValue(g_prNMax, g_GraphYMax, dLongY, dSmallY)
        ' The bottom keeps the sign of g_prNMin, and its magnitude goes through roundUp in whole
        ' long y steps, so it lands on a major grid line.
        g_GraphYMin = IIf(g_prNMin < 0, -1, 1) * roundUp(Math.Abs(g_prNMin) / dLongY) * dLongY


        '9.26.2003
        dScaleWidth = g_GraphXMax
        dScaleHeight = g_GraphYMax - g_GraphYMin
        dScaleH = dScaleHeight / dScaleWidth

        ' The scale must be set before any NCaddLine call in the loops below, because every
        ' mapping reads g_prRatio, dScaleWidth and dScaleHeight.
        g_prRatio = 70 / (dScaleHeight) 'cm

        '-------------------------------------- let set short graph
        For dPos = g_GraphYMin To g_GraphYMax Step dSmallY
            ' dPos is a Single, so accumulated steps may stop short of the far limit;
            ' drawFrameOutline redraws the outer edges afterwards.
            setGLineType(objGin, 100, 0.1, getIntFromColor(Color.Gray))
            ginThinLine(objGin)
            NCaddLine(objGin, objPic, 0, dPos, 0 + g_GraphXMax, dPos)
        Next dPos

        For dPos = 0 To g_GraphXMax Step dSmallX
            setGLineType(objGin, 100, 0.1, getIntFromColor(Color.Gray))
            ginThinLine(objGin)
            NCaddLine(objGin, objPic, 0 + dPos, g_GraphYMax, 0 + dPos, g_GraphYMin)
        Next dPos
        ''-------------------------------------- let set long graph

        'long y line
        For dPos = g_GraphYMin To g_GraphYMax Step dLongY
            setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
            ginGeneralLine(objGin)
            NCaddLine(objGin, objPic, 0, dPos, 0 + g_GraphXMax, dPos)
        Next dPos

        'long x line
        For dPos = 0 To g_GraphXMax Step dLongX
            setGLineType(objGin, 100, 0.3, getIntFromColor(Color.Black))
            ginGeneralLine(objGin)
            NCaddLine(objGin, objPic, 0 + dPos, g_GraphYMax, 0 + dPos, g_GraphYMin)
        Next dPos
        '
        'cap y
        strFont = "ＭＳ ゴシック"
        nSize = 3
        nX = 0
        ' nX and nY are Integer, so these label positions are rounded to whole data units.
        nY = g_GraphYMax * 1.02
        moji = "軸力[kN]"
        NCaddText(objGin, objPic, moji, strFont, nX * dScaleH, nY, 0, nSize, 7)

        ' Shifts the moment caption left from the right end by its character count times the data
        ' width of one pixel (g_GraphXMax / objPic.Width).
        nX = 0 + g_GraphXMax - ("ﾓｰﾒﾝﾄ" & "[kN･m]").Length * g_GraphXMax / objPic.Width
        nY = g_GraphYMin - (g_GraphYMax - g_GraphYMin) * 0.05
        moji = "ﾓｰﾒﾝﾄ[kN･m]"
        NCaddText(objGin, objPic, moji, strFont, nX, nY, 0, nSize, 3)


        ' One label per major y step from the top down, (span / dLongY) + 1 in all, with each
        ' value multiplied by dblZoomRatio for display.
        For i = 1 To CLng((g_GraphYMax - g_GraphYMin) / dLongY) + 1
            nX = 0
            nY = g_GraphYMax - dLongY * (i - 1)
            szMoji = CStr((g_GraphYMax - dLongY * (i - 1)) * dblZoomRatio)
            szMoji = "      " & szMoji & " "
            ' Padding then keeping the last 7 characters right-aligns the text; e.g. "500" becomes
            ' "   500 ".
            szMoji = szMoji.Substring(szMoji.Length - 7)
            NCaddText(objGin, objPic, szMoji, strFont, nX * dScaleH, nY, 0, nSize, 6)
        Next i

        'cap x
        For i = 1 To CLng(g_GraphXMax / dLongX) + 1
            ' Moment labels sit along the bottom edge, one at each major x step starting at 0.
            nY = g_GraphYMin
            nX = 0 + dLongX * (i - 1)
            szMoji = CStr(dLongX * (i - 1) * dblZoomRatio)
            NCaddText(objGin, objPic, szMoji, strFont, nX, nY, 0, nSize, 2)
        Next i

    End Sub
    Public Sub drawNCBaseStressGraph(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nXY As Integer, ByVal bShowImage As Boolean)
        Dim dStep As Double
        Dim nP As Double
        Dim dM As Double

        ' The axial top comes from dFcValue and the square of the D value, scaled by 0.001.
        g_prNMax = 0.935 * m_Env.dFcValue * Valdbl(m_pNCModel.strDValue) * Valdbl(m_pNCModel.strDValue) * 0.001
        ' The bottom is the bolt count times strTuValue, made negative.
        g_prNMin = -1 * m_pNCModel.nBaseNumber * Valdbl(m_pNCModel.strTuValue)

        ' Starting at -10000 lets the first sampled moment replace it.
        g_prMMax = -10000

        ' Half the range as the step means at most three samples (bottom, middle, top), all for
        ' case 2.
        dStep = (g_prNMax - g_prNMin) / 2

        For nP = g_prNMin To g_prNMax Step dStep
            dM = calcNCMoment(2, nP)
            g_prMMax = Math.Max(g_prMMax, dM)
        Next nP

        ' Without bShowImage, nothing is drawn and the scale fields keep their earlier values.
        ' fncCalcPillarLine still receives the rounded extents and whatever axis limits the last
        ' subDrawFrame left.
        If bShowImage Then
            subDrawFrame(objGin, objPic)
            subDrawNCGraph(objGin, objPic, nXY)
            drawFrameOutline(objGin, objPic)
        End If
        fncCalcPillarLine(objGin, objPic, CLng(g_prNMax), CLng(g_prNMin), CLng(g_prMMax), g_GraphYMax, g_GraphYMin, g_GraphXMax, bShowImage)

    End Sub
    Public Sub drawPillarStressGraph(ByRef objGin As fzGraph, ByVal objPic As PictureBox, ByVal nXY As Integer)
        Dim dStep As Double
        Dim nP As Double
        Dim dM As Double

        ' The pillar range runs from m_pilN0(2) down to m_pilN3(2).
        g_prNMax = m_pilN0(2)
        g_prNMin = m_pilN3(2)

        g_prMMax = -10000

        ' A fifth of the range as the step samples up to six points for the largest moment.
        dStep = (g_prNMax - g_prNMin) / 5

        For nP = g_prNMin To g_prNMax Step dStep
            dM = calcPillarMoment(2, nP)
            g_prMMax = Math.Max(g_prMMax, dM)
        Next nP


        subDrawFrame(objGin, objPic)
        subDrawPillarGraph(objGin, objPic, nXY)
        drawFrameOutline(objGin, objPic)

    End Sub


End Module
