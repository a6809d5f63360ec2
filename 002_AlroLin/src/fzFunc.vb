' A set of plane-geometry helpers with no fields, so its methods can be called in any order. It
' covers degree trigonometry, rounding, perpendicular feet, line and angle intersections, side and
' on-line tests, parallel offsets, and circle and arc intersections. The arc routines are built in
' layers. GetInterCircleLine, GetInterCircleSegment and GetInterCircleCircle produce raw points.
' SubKakudoD turns each point into its angle around the arc centre, and OnArcCheck keeps only the
' points inside the arc's sweep. Results come back through ByRef parameters with a count or status
' as the return value, and a count of 1 always leaves its point in rx1, ry1.
Option Strict Off
Option Explicit On

Imports System.Math

''' <summary>
''' Angles passed in and returned are in degrees everywhere except makeAngle, which returns radians;
''' the degree helpers convert with inAng / 180 * PI.
''' </summary>
Public Class fzFunc
    Public Sub dSwap(ByRef a As Double, ByRef b As Double)
        Dim d As Double

        d = a
        a = b
        b = d
    End Sub

    '角度からTanを求める
    Public Function tanD(ByVal inAng As Double) As Double
        ' Converts degrees to radians before calling Math.Tan, so tanD(45) is 1 within floating
        ' error; near 90 or 270 the result is very large rather than an error.
        tanD = Math.Tan(inAng / 180 * Math.PI)
    End Function

    '角度からSinを求める
    Public Function sinD(ByVal inAng As Double) As Double
        ' Uses the same degree-to-radian conversion as tanD, so sinD(30) gives 0.5 up to floating
        ' error.
        sinD = Math.Sin(inAng / 180 * Math.PI)
    End Function

    '角度からCosを求める
    Public Function cosD(ByVal inAng As Double) As Double
        cosD = Math.Cos(inAng / 180 * Math.PI)
    End Function

    '小数点以下5桁で丸める関数
    Private Function cGosa(ByVal dVal As Double) As Double

        ' Rounds to five decimal places, with halves going away from zero. 0.123456 gives
        ' Int(12345.6 + 0.5) / 100000 = 0.12346, and -0.123456 gives Fix(-12346.1) / 100000 =
        ' -0.12346. Zero takes the Else branch and stays 0. It removes tiny floating residue from
        ' computed coordinates.
        If 0 < dVal Then
            cGosa = Int(dVal * 100000 + 0.5) / 100000
        Else
            cGosa = Fix(dVal * 100000 - 0.5) / 100000
        End If

    End Function
    '四捨五入
    Public Function roundEx(ByVal dVal As Double) As Integer
        ' Rounds half away from zero to an Integer: 2.5 gives Int(3.0) = 3, -2.5 gives Fix(-3.0) =
        ' -3, and -2.4 gives Fix(-2.9) = -2. A value outside the Integer range makes the
        ' conversion throw OverflowException.
        If 0 < dVal Then
            roundEx = Int(dVal + 0.5)
        Else
            roundEx = Fix(dVal - 0.5)
        End If
    End Function
    '切り上げ
    Public Function roundUp(ByVal dVal As Double) As Integer
        ' Takes the ceiling as an Integer. A value with a fraction becomes Int (the next lower
        ' whole number) plus one, so 2.1 gives 3 and -2.1 gives Int(-2.1) + 1 = -2; whole values
        ' such as 4.0 come back unchanged.
        If dVal <> Int(dVal) Then
            roundUp = Int(dVal) + 1
        Else
            roundUp = Int(dVal)
        End If
    End Function
    '指定点からラインに下した垂線の交点
    Public Function GetPerpend _
    (ByVal x0 As Double, ByVal y0 As Double,
    ByVal x1 As Double, ByVal y1 As Double,
    ByVal x2 As Double, ByVal y2 As Double,
    ByRef x As Double, ByRef y As Double) As Boolean

        Dim dVecX As Double, dVecY As Double
        Dim d As Double, d1 As Double
        Dim k As Double, dx As Double, dy As Double

        ' The outputs are reset first, so a degenerate line leaves (0, 0) in x and y.
        x = 0
        y = 0

        dVecX = x2 - x1
        dVecY = y2 - y1

        ' When both line points are equal there is no direction, and the function returns False (0
        ' converts to False).
        If dVecX = 0 And dVecY = 0 Then
            GetPerpend = 0
            Exit Function
        End If

        ' Vertical and horizontal lines are handled directly, so the foot keeps exact input
        ' coordinates and skips the rounding below.
        If x1 = x2 Then
            x = x1
            y = y0

            GetPerpend = 1
            Exit Function
        End If

        If y1 = y2 Then
            x = x0
            y = y1

            GetPerpend = 1
            Exit Function
        End If

        dx = x0 - x1
        dy = y0 - y1

        ' Projects (x0, y0) onto the infinite line: k = dot(v, p0 - p1) / |v|² is the fraction of
        ' the way from point 1 to point 2. k is not clamped, so the foot may lie beyond either
        ' end. Example: line (0,0)-(2,2) and point (2,0) give d = 4, d1 = 8, k = 0.5, foot (1,1).
        d = dVecX * dx + dVecY * dy

        d1 = dVecX * dVecX + dVecY * dVecY
        k = d / d1

        x = (1 - k) * x1 + k * x2
        y = (1 - k) * y1 + k * y2

        x = cGosa(x)
        y = cGosa(y)

        GetPerpend = 1
    End Function

    '2つの線が交わるか調べる関数 
    Public Function GetIntersection _
    (ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double,
    ByVal x3 As Double, ByVal y3 As Double, ByVal x4 As Double, ByVal y4 As Double,
    ByRef x As Double, ByRef y As Double) As Integer

        Dim v1x As Double, v1y As Double, v2x As Double, v2y As Double
        Dim v3x As Double, v3y As Double
        Dim t1 As Double, d As Double
        Dim s As Double, t As Double

        v1x = x2 - x1
        v1y = y2 - y1
        v2x = x4 - x3
        v2y = y4 - y3

        ' d is the cross product of the two directions with its sign flipped. Zero means the lines
        ' are parallel or a segment has zero length; the function then returns 0 and leaves x and
        ' y untouched.
        d = v1y * v2x - v1x * v2y

        If d = 0 Then
            GetIntersection = 0
            Exit Function
        End If

        v3x = x3 - x1
        v3y = y3 - y1

        ' Solving p1 + s*v1 = p3 + t*v2 with cross products gives s along the first segment and t
        ' along the second. Example: (0,0)-(2,2) against (0,2)-(2,0) gives d = 8, s = 4/8 = 0.5, t
        ' = 0.5, crossing (1,1), result 1.
        s = (v3y * v2x - v3x * v2y) / d
        t = (v3y * v1x - v3x * v1y) / d

        ' -1 means the infinite lines cross outside at least one segment. It becomes 1 only when
        ' both s and t lie in 0..1, endpoints included.
        t1 = -1

        If 0 <= s Then
            If s <= 1 Then
                If 0 <= t Then
                    If t <= 1 Then
                        t1 = 1
                    End If
                End If
            End If
        End If

        ' The crossing is written in both the 1 and the -1 case, and calcLineCutCoord relies on
        ' this.
        x = x1 + s * v1x
        y = y1 + s * v1y

        GetIntersection = t1
    End Function
    '角度を正規化(0～360の範囲)
    Public Function NormalizeDegree(ByVal angl As Double) As Double
        Dim neweangl As Double

        ' Adds or subtracts 360 one turn at a time until the value lies in 0..360. 360 itself
        ' stays 360 because the loop only continues above 360: 725 becomes 5, 720 becomes 360, and
        ' -360 becomes 0.
        neweangl = angl
        Do While (neweangl < 0 Or 360 < neweangl)
            If (neweangl < 0) Then
                neweangl = neweangl + 360
            End If
            If (360 <= neweangl) Then
                neweangl = neweangl - 360
            End If
        Loop
        NormalizeDegree = neweangl
    End Function

    '角度が範囲指定の方向性を伴った角度に存在するか

    Public Function isInsideAngle(ByVal s As Double, ByVal e As Double, ByVal d As Double) As Boolean

        Dim ret As Boolean
        ret = False
        s = NormalizeDegree(s)
        e = NormalizeDegree(e)
        d = NormalizeDegree(d)
        ' After normalizing, d is tested against the counter-clockwise sweep from s to e, ends
        ' included. When s < e this is a plain interval. Otherwise it wraps through 0, so s = 300,
        ' e = 60 accepts d = 10 and rejects d = 180. When s equals e the Else branch accepts every
        ' d.
        If s < e Then
            If s <= d And d <= e Then
                ret = True
            End If
        Else
            If d <= e Or s <= d Then
                ret = True
            End If
        End If

        isInsideAngle = ret

    End Function
    '2点と座標原点との角度を得る
    'fzFunc::SubKakudo
    Public Function SubKakudoD(ByVal dx As Double, ByVal dy As Double) As Double
        Dim rad As Double, deg As Double

        ' A zero vector has no direction and is reported as 0 degrees.
        If dx = 0 And dy = 0 Then
            SubKakudoD = 0
            Exit Function
        End If

        ' After conversion Atan2 gives -180..180, and normalizing maps negatives upward, so (0,
        ' -1) gives -90 and then 270.
        rad = Math.Atan2(dy, dx) '角度(ラジアン)を求める
        deg = rad * 180.0 / Math.PI '角度(度)に変換
        SubKakudoD = NormalizeDegree(deg) '正規化
    End Function

    '座標(x0,y0)が(x1,y1)-(x2,y2)の左右どちら側にあるかを調べる
    Public Function CheckLineSide _
    (ByVal x0 As Double, ByVal y0 As Double,
    ByVal x1 As Double, ByVal y1 As Double,
    ByVal x2 As Double, ByVal y2 As Double) As Boolean
        Dim a As Double
        Dim ang1 As Double, ang2 As Double, ang3 As Double

        ' a is twice the signed area of the triangle of the three points. Zero means (x0, y0) lies
        ' on the infinite line, and the answer is False.
        a = x1 * (y2 - y0) + x2 * (y0 - y1) + x0 * (y1 - y2)
        If a = 0 Then
            CheckLineSide = False
            Exit Function
        End If

        ' The result is True when the point's direction from (x1, y1) lies in the half-turn
        ' counter-clockwise from the line direction, which is the left side when y grows upward.
        ' Example: line (0,0)-(1,0) gives ang1 = 0, ang2 = 180. Point (0,1) has ang3 = 90 and
        ' returns True; point (0,-1) has 270 and returns False.
        ang1 = SubKakudoD(x2 - x1, y2 - y1)
        ang2 = ang1 + 180
        ang2 = NormalizeDegree(ang2)
        ang3 = SubKakudoD(x0 - x1, y0 - y1)
        If isInsideAngle(ang1, ang2, ang3) Then
            CheckLineSide = True
            Exit Function
        End If

        CheckLineSide = False
    End Function

    '座標(x,y)が座標原点からどれだけ離れているかを得る
    Public Function GetLength _
    (ByVal x As Double,
    ByVal y As Double) As Double

        ' Gives the Euclidean length of the vector (x, y); calcLineCutCoord passes coordinate
        ' differences to get distances between points.
        GetLength = Math.Sqrt(x * x + y * y)
    End Function

    '線分(dx,dy)の角度を求める
    'msys
    Public Function makeAngle _
    (ByVal dx As Double,
    ByVal dy As Double) As Double

        Dim dAng As Double

        ' Returns radians in 0..2π. Atan of the absolute ratio gives a reference angle in 0..π/2,
        ' and the quadrant of (dx, dy) then maps it: dx = -1, dy = 1 gives π/4, then π - π/4 =
        ' 3π/4. dx = 0 is taken as π/2, which becomes 3π/2 when dy < 0; (0, 0) yields π/2.
        If dx = 0 Then
            dAng = System.Math.PI / 2
        Else
            dAng = Math.Atan(Math.Abs(dy) / Math.Abs(dx))
        End If

        If dx >= 0 And dy >= 0 Then
            dAng = dAng
        End If
        If dx < 0 And dy >= 0 Then
            dAng = Math.PI - dAng
        End If
        If dx < 0 And dy < 0 Then
            dAng = dAng + Math.PI
        End If
        If dx >= 0 And dy < 0 Then
            dAng = 2.0 * Math.PI - dAng
        End If
        makeAngle = dAng
    End Function
    ''' <summary>
    ''' Trims the segment (x1, y1)-(x2, y2) at its crossing with the base line (bx1, by1)-(bx2, by2)
    ''' by moving one endpoint onto the crossing in place. For parallel input it returns 0 and
    ''' leaves the segment unchanged. Otherwise it returns GetIntersection's 1 or -1, and an
    ''' endpoint is moved even for -1.
    ''' </summary>
    Public Function calcLineCutCoord _
    (ByVal bDir As Boolean,
    ByVal bx1 As Double, ByVal by1 As Double,
    ByVal bx2 As Double, ByVal by2 As Double,
    ByRef x1 As Double, ByRef y1 As Double,
    ByRef x2 As Double, ByRef y2 As Double) As Integer

        Dim nRet As Integer
        Dim dBase1 As Boolean, dBase2 As Boolean
        Dim xx1 As Double = Nothing, yy1 As Double = Nothing, dist1 As Double
        Dim dOkTemp As Integer

        ' The base line is passed as the first pair, so xx1, yy1 are computed along the base line;
        ' either way the point is the same crossing.
        nRet = GetIntersection(bx1, by1, bx2, by2, x1, y1, x2, y2, xx1, yy1)
        If nRet = 0 Then
            '交点無し
            calcLineCutCoord = 0
            Exit Function
        End If

        '交点有り
        dBase1 = CheckLineSide(x1, y1, bx1, by1, bx2, by2)
        dBase2 = CheckLineSide(x2, y2, bx1, by1, bx2, by2)

        ' When both endpoints are on the same side, distances decide. If the crossing is nearer
        ' endpoint 1 and bDir matches that side, endpoint 2 is moved, otherwise endpoint 1. The
        ' choice reverses when the crossing is nearer endpoint 2 or equally far.
        If dBase1 = dBase2 Then
            dist1 = GetLength(xx1 - x1, yy1 - y1)
            Dim dist2 As Double = GetLength(xx1 - x2, yy1 - y2)
            If dist1 < dist2 Then
                If bDir = dBase1 Then
                    dOkTemp = 2
                Else
                    dOkTemp = 1
                End If
            Else
                If bDir = dBase1 Then
                    dOkTemp = 1
                Else
                    dOkTemp = 2
                End If
            End If
        Else
            ' When the endpoints are on opposite sides, the one whose side equals bDir moves to
            ' the crossing, and the part on the other side is kept.
            If bDir = dBase1 Then
                dOkTemp = 1
            Else
                dOkTemp = 2
            End If
        End If
        If dOkTemp = 1 Then
            x1 = xx1
            y1 = yy1
        Else
            x2 = xx1
            y2 = yy1
        End If

        calcLineCutCoord = nRet

    End Function
    'ベクトルXYZの1, 2の入れ替え
    'fzFunc::SwapXYZ
    Public Sub swapline _
    (ByRef sx1 As Double, ByRef sy1 As Double,
    ByRef sx2 As Double, ByRef sy2 As Double)

        ' Exchanges the two points as whole (x, y) pairs, so the segment keeps its geometry but
        ' reverses direction.
        Dim d1 As Double, d2 As Double
        d1 = sx1
        d2 = sy1
        sx1 = sx2
        sy1 = sy2
        sx2 = d1
        sy2 = d2
    End Sub

    '2点が同一座標かを調べる関数
    Public Function isSamePoint _
    (ByVal dx1 As Double, ByVal dy1 As Double, ByVal dx2 As Double, ByVal dy2 As Double) As Boolean

        ' Compares both coordinates with exact floating equality; a match also sounds the system
        ' beep before True is returned.
        Dim fok As Boolean

        fok = False
        If dx1 = dx2 And dy1 = dy2 Then
            Beep()
            fok = True
        End If

        isSamePoint = fok
    End Function

    Public Function outerProduct _
    (ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double,
    ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double) As Double

        ' Computes only the z component of the cross product and ignores z1 and z2. The result is
        ' positive when the second vector turns counter-clockwise from the first: (1,0) and (0,1)
        ' give 1.
        outerProduct = x1 * y2 - y1 * x2
    End Function

    ''' <summary>
    ''' Intersects two infinite lines, each given by a point and a direction in degrees, and writes
    ''' the crossing to cx, cy rounded to five decimals. Only exactly 90 or 270 count as vertical,
    ''' and two vertical lines return False.
    ''' </summary>
    Public Function GetIntersectionAngle _
    (ByVal x1 As Double, ByVal y1 As Double,
    ByVal a1 As Double,
    ByVal x2 As Double, ByVal y2 As Double,
    ByVal a2 As Double,
    ByRef cx As Double, ByRef cy As Double) As Boolean

        Dim ret As Boolean = False
        Dim k1 As Double = Nothing, k2 As Double = Nothing

        If (a1 = 90 Or a1 = 270) And (a2 = 90 Or a2 = 270) Then
            GetIntersectionAngle = False
            Exit Function
        End If

        ' A vertical line fixes cx at its x, and the other line's slope gives cy. ret records that
        ' the crossing is already known, which skips the slope-equality check and the general
        ' solve.
        If a1 = 90 Or a1 = 270 Then
            k2 = Math.Tan(a2 / 180 * Math.PI)
            cx = x1
            cy = k2 * (cx - x2) + y2
            ret = True
        Else
            k1 = Math.Tan(a1 / 180 * Math.PI)
        End If

        If a2 = 90 Or a2 = 270 Then
            k1 = Math.Tan(a1 / 180 * Math.PI)
            cx = x2
            cy = k1 * (cx - x1) + y1
            ret = True
        Else
            k2 = Math.Tan(a2 / 180 * Math.PI)
        End If

        ' Equal slopes mean the lines are parallel or coincident, and the function reports False.
        If k1 = k2 And ret = False Then
            GetIntersectionAngle = False
            Exit Function
        End If

        If ret = False Then

            ' Solves k1(x - x1) + y1 = k2(x - x2) + y2 for x. Example: a line through (0,1) at 0
            ' degrees and a line through (0,0) at 45 degrees give k1 = 0, k2 ≈ 1, cx ≈ 1, cy = 1,
            ' and cGosa removes the residue from tan(45).
            cx = (k2 * x2 - k1 * x1 + y1 - y2) / (k2 - k1)
            cy = k1 * (cx - x1) + y1
        End If
        cx = cGosa(cx)
        cy = cGosa(cy)

        GetIntersectionAngle = True
    End Function

    Public Function getLineLength _
    (ByVal x1 As Double,
    ByVal y1 As Double,
    ByVal x2 As Double,
    ByVal y2 As Double) As Double

        ' Gives the Euclidean distance between the two points, equal to GetLength of their
        ' difference.
        getLineLength = Math.Sqrt(
                (x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1))
    End Function

    ''' <summary>
    ''' Puts the two values in ascending order in place; values that are equal or already ordered
    ''' are left untouched.
    ''' </summary>
    Public Sub setOrderminmax _
    (ByRef dmin As Double, ByRef dmax As Double)

        Dim dAns As Double

        If dmin > dmax Then 'dmin,dmaxの切り替え
            dAns = dmin
            dmin = dmax
            dmax = dAns
        End If
    End Sub

    Public Function isPointOnLine _
    (ByVal x0 As Double, ByVal y0 As Double,
    ByVal x1 As Double, ByVal y1 As Double,
    ByVal x2 As Double, ByVal y2 As Double) As Boolean

        Dim ret As Boolean

        ' x1..y2 are ByVal, so reordering them here does not change the caller's values. Only a
        ' bounding-box test follows, which is why isPointOnLineEX pairs this with the collinearity
        ' test in isPointOnLineExtension.
        setOrderminmax(x1, x2)
        setOrderminmax(y1, y2)

        ret = False
        If x1 <= x0 And x0 <= x2 Then
            If y1 <= y0 And y0 <= y2 Then
                ret = True
            End If
        End If

        isPointOnLine = ret
    End Function
    Public Function isPointOnLineExtension _
    (ByVal x0 As Double, ByVal y0 As Double,
    ByVal x1 As Double, ByVal y1 As Double,
    ByVal x2 As Double, ByVal y2 As Double) As Boolean

        Dim a As Double

        ' Uses the same twice-area expression as CheckLineSide: exact zero means the three points
        ' are collinear. When the two line points coincide, a is always 0 and the result is True.
        a = x1 * (y2 - y0) + x2 * (y0 - y1) + x0 * (y1 - y2)
        If a = 0 Then
            isPointOnLineExtension = True
        Else
            isPointOnLineExtension = False
        End If
    End Function
    Public Function isPointOnLineEX _
    (ByVal x0 As Double, ByVal y0 As Double,
    ByVal x1 As Double, ByVal y1 As Double,
    ByVal x2 As Double, ByVal y2 As Double) As Integer

        Dim nIndex As Integer

        ' Returns 0 when the point equals an endpoint, 1 when it lies strictly between them on the
        ' segment, and -1 otherwise. Example on (0,0)-(2,2): (1,1) gives 1, (2,2) gives 0, (3,3)
        ' gives -1.
        nIndex = -1
        If isPointOnLineExtension(x0, y0, x1, y1, x2, y2) Then '延長線上か
            If isPointOnLine(x0, y0, x1, y1, x2, y2) Then
                If x0 = x1 And y0 = y1 Then
                    nIndex = 0
                ElseIf x0 = x2 And y0 = y2 Then
                    nIndex = 0
                Else
                    nIndex = 1
                End If
            Else
                nIndex = -1
            End If
        Else
            nIndex = -1
        End If

        isPointOnLineEX = nIndex
    End Function

    '2つの線が平行かどうかを求める関数
    Public Function isParallel _
    (ByVal x1 As Double, ByVal y1 As Double,
    ByVal x2 As Double, ByVal y2 As Double,
    ByVal x3 As Double, ByVal y3 As Double,
    ByVal x4 As Double, ByVal y4 As Double) As Boolean

        ' Compares the cross product of the two direction vectors exactly with 0, so a zero-length
        ' segment also counts as parallel.
        If 0 = (y2 - y1) * (x4 - x3) - (y4 - y3) * (x2 - x1) Then
            isParallel = True
        Else
            isParallel = False
        End If
    End Function

    '指定点から任意角度を持つ直線の間の長さapDist平行線の座標を求める
    Public Sub makeParallel _
    (ByVal x1 As Double, ByVal y1 As Double,
    ByVal x2 As Double, ByVal y2 As Double,
    ByVal dDist As Double,
    ByRef dx3 As Double, ByRef dy3 As Double,
    ByRef dx4 As Double, ByRef dy4 As Double)
        Dim nDir As Double
        Dim n As Double

        ' Offsets the segment by dDist toward its left, 90 degrees counter-clockwise from its
        ' direction; a negative dDist shifts it right. Example: (0,0)-(10,0) with dDist 2 gives
        ' (0,2)-(10,2), and cGosa removes the tiny residue left by cos of 90 degrees.
        nDir = SubKakudoD(x2 - x1, y2 - y1)
        nDir = NormalizeDegree(nDir + 90)
        n = nDir / 180 * Math.PI

        dx3 = x1 + dDist * Math.Cos(n)
        dy3 = y1 + dDist * Math.Sin(n)
        dx4 = x2 + dDist * Math.Cos(n)
        dy4 = y2 + dDist * Math.Sin(n)

        dx3 = cGosa(dx3)
        dy3 = cGosa(dy3)
        dx4 = cGosa(dx4)
        dy4 = cGosa(dy4)

    End Sub

    '円を囲む最小長方形の座標を求める関数
    Public Sub GetMinmaxCircle _
    (ByVal x0 As Double, ByVal y0 As Double, ByVal r As Double, ByVal takasa As Double, ByVal atumi As Double, ByRef xmin As Double, ByRef ymin As Double, ByRef zmin As Double, ByRef xmax As Double, ByRef ymax As Double, ByRef zmax As Double)

        ' The xy box is the centre plus or minus r. z spans takasa to takasa + atumi in either
        ' order, so a negative atumi still gives zmin <= zmax.
        xmax = x0 + r
        xmin = x0 - r
        ymax = y0 + r
        ymin = y0 - r
        zmin = Math.Min(takasa, takasa + atumi)
        zmax = Math.Max(takasa, takasa + atumi)
    End Sub

    '線分を囲む最小長方形の座標を求める関数
    Public Sub GetMinmaxLine _
    (ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal takasa As Double, ByVal atumi As Double, ByRef xmin As Double, ByRef ymin As Double, ByRef zmin As Double, ByRef xmax As Double, ByRef ymax As Double, ByRef zmax As Double)

        ' The xy box comes from the endpoints' minima and maxima, and z follows the same rule as
        ' GetMinmaxCircle.
        xmin = Math.Min(x1, x2)
        ymin = Math.Min(y1, y2)
        zmin = Math.Min(takasa, takasa + atumi)
        xmax = Math.Max(x1, x2)
        ymax = Math.Max(y1, y2)
        zmax = Math.Max(takasa, takasa + atumi)
    End Sub

    '円と線分の交点を求める
    Public Function GetInterCircleLine _
    (ByVal x0 As Double, ByVal y0 As Double, ByVal r0 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer
        Dim nRet As Integer = 0
        Dim dx21 As Double = 0.0
        Dim dy21 As Double = 0.0
        Dim dx01 As Double = 0.0
        Dim dy01 As Double = 0.0
        Dim e As Double = 0
        Dim D As Double = 0
        Dim k As Double = 0
        Dim q As Double
        Dim a As Double = 0
        Dim b As Double = 0
        Dim t As Double = 0
        Dim t1 As Double = 0
        Dim t2 As Double = 0
        Dim dTmp As Double
        Dim r20 As Double
        Dim dx21Q As Double, dy21Q As Double

        nRet = 0

        dx21 = x2 - x1
        dy21 = y2 - y1

        dx21Q = dx21 * dx21
        dy21Q = dy21 * dy21
        ' D is the squared length of the direction. Zero means the two points coincide and define
        ' no line, so 0 is returned.
        D = dx21Q + dy21Q

        '近接点同志

        If D = 0 Then
            GetInterCircleLine = 0
            Exit Function
        End If
        dx01 = x0 - x1
        dy01 = y0 - y1
        ' a is the cross product of the direction with (centre - point 1), which equals
        ' |direction| times the centre's distance from the line. Then e = r²D - a² is D times (r²
        ' - distance²): negative means the line misses, and zero means it touches.
        a = dx21 * dy01 - dy21 * dx01 '指定点からの距離
        r20 = r0 * r0

        e = r20 * D - a * a '円に接する
        If (e < 0) Then '//円の中か外か
            GetInterCircleLine = 0
            Exit Function
        End If
        ' b is dot(direction, centre - point 1), so b / D is the parameter of the centre's
        ' projection on the line.
        b = dx21 * dx01 + dy21 * dy01

        ' At a tangent the single point is that projection, and only rx1, ry1 are written; rx2,
        ' ry2 keep whatever they held.
        If e = 0 Then
            k = b / D
            rx1 = x1 + dx21 * k
            ry1 = y1 + dy21 * k

            GetInterCircleLine = 1
            Exit Function
        End If

        ' The points lie at parameters (b ∓ √e) / D along the infinite line, not limited to 0..1.
        ' Example: centre (0,0), r 5, line (-10,3)-(10,3) give D = 400, a = -60, e = 6400, b =
        ' 200, t1 = 0.3, t2 = 0.7, points (-4,3) and (4,3).
        e = Math.Sqrt(e)
        t1 = (b - e) / D
        t2 = (b + e) / D
        rx1 = x1 + dx21 * t1
        ry1 = y1 + dy21 * t1
        rx2 = x1 + dx21 * t2
        ry2 = y1 + dy21 * t2

        GetInterCircleLine = 2
    End Function
    '円と線分の交点を求める
    Public Function GetInterCircleSegment _
    (ByVal x0 As Double, ByVal y0 As Double, ByVal r0 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer
        Dim nRet As Integer = 0
        Dim dx21 As Double = 0.0
        Dim dy21 As Double = 0.0
        Dim dx01 As Double = 0.0
        Dim dy01 As Double = 0.0
        Dim t As Double = 0
        Dim nCnt As Integer = 0
        Dim xmin As Double = 0
        Dim ymin As Double = 0
        Dim zmin As Double = 0
        Dim xmax As Double = 0
        Dim ymax As Double = 0
        Dim zmax As Double = 0
        Dim a As Double = 0
        Dim ymin1 As Double = 0
        Dim ymax1 As Double = 0
        Dim zmin1 As Double = 0
        Dim xmin1 As Double = 0
        Dim xmax1 As Double = 0
        Dim zmax1 As Double = 0

        nRet = 0

        dx21 = x2 - x1
        dy21 = y2 - y1

        If dx21 = 0 And dy21 = 0 Then
            GetInterCircleSegment = 0
            Exit Function
        End If

        ' As a quick reject, the boxes of circle and segment (z passed as 0) must overlap. The
        ' circle's box is copied into the *1 variables because the next call overwrites
        ' xmin..zmax.
        GetMinmaxCircle(x0, y0, r0, 0, 0, xmin, ymin, zmin, xmax, ymax, zmax)
        ymin1 = ymin
        ymax1 = ymax
        zmin1 = zmin
        xmin1 = xmin
        xmax1 = xmax
        zmax1 = zmax

        GetMinmaxLine(x1, y1, x2, y2, 0, 0, xmin, ymin, zmin, xmax, ymax, zmax)

        nRet = 0
        If xmax1 < xmin Or xmax < xmin1 Or ymax1 < ymin Or ymax < ymin1 Then
            GetInterCircleSegment = 0
            Exit Function
        End If

        ' Intersects with the infinite line; each point is then kept only if its parameter along
        ' the segment lies in 0..1.
        nCnt = GetInterCircleLine(x0, y0, r0, x1, y1, x2, y2, rx1, ry1, rx2, ry2)
        If nCnt <= 0 Then
            GetInterCircleSegment = 0
            Exit Function
        End If

        If 1 <= nCnt Then
            ' The parameter is measured on the axis where the segment moves more, so the divisor
            ' is the larger component and cannot be zero after the earlier zero-length exit.
            If Math.Abs(dy21) < Math.Abs(dx21) Then
                t = (rx1 - x1) / dx21
                If 0 <= t And t <= 1 Then '範囲内に有る
                    nRet = nRet + 1
                Else
                    ' A first point outside the segment is overwritten by the second, so a final
                    ' count of 1 is in rx1, ry1 and the next test checks that same point. If the
                    ' first is kept and the second rejected, rx2, ry2 still hold the rejected
                    ' point.
                    rx1 = rx2
                    ry1 = ry2
                End If
            Else
                t = (ry1 - y1) / dy21
                If 0 <= t And t <= 1 Then '範囲内に有る
                    nRet = nRet + 1
                Else
                    rx1 = rx2
                    ry1 = ry2
                End If
            End If
        End If

        If 2 <= nCnt Then
            If Math.Abs(dy21) < Math.Abs(dx21) Then
                t = (rx2 - x1) / dx21
                If 0 <= t And t <= 1 Then '範囲内に有る
                    nRet = nRet + 1
                End If
            Else
                t = (ry2 - y1) / dy21
                If 0 <= t And t <= 1 Then '範囲内に有る
                    nRet = nRet + 1
                End If
            End If
        End If
        GetInterCircleSegment = nRet
    End Function

    '円弧の角度が範囲内に存在するかを調べる関数
    Public Function OnArcCheck _
    (ByVal s As Double, ByVal e As Double, ByVal d As Double) As Boolean
        Dim nRet As Boolean

        ' Applies the same test as isInsideAngle: the arc runs counter-clockwise from s to e in
        ' degrees, ends included, and wraps through 0 when s >= e.
        nRet = False
        s = NormalizeDegree(s)
        e = NormalizeDegree(e)
        d = NormalizeDegree(d)
        If s < e Then
            If s <= d And d <= e Then
                nRet = True
            End If
        Else
            If d <= e Or s <= d Then
                nRet = True
            End If
        End If

        OnArcCheck = nRet
    End Function

    '円弧と直線の交点を求める関数
    Public Function GetInterArcLine _
    (ByVal x0 As Double, ByVal y0 As Double,
    ByVal r As Double,
    ByVal s As Double, ByVal e As Double,
    ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double,
    ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer

        Dim t As Double, n1 As Double
        Dim t1 As Double = 0
        ' t holds the integer count from the circle test. Each candidate is converted to its angle
        ' around the arc centre and kept only if OnArcCheck accepts it.
        t = GetInterCircleLine(x0, y0, r, x1, y1, x2, y2, rx1, ry1, rx2, ry2)

        If t = 0 Then
            GetInterArcLine = 0
            Exit Function
        End If
        If t = 1 Then
            t1 = SubKakudoD(rx1 - x0, ry1 - y0)
            If OnArcCheck(s, e, t1) Then
                GetInterArcLine = 1
            Else
                GetInterArcLine = 0
            End If
            Exit Function
        End If
        If t = 2 Then
            t1 = SubKakudoD(rx1 - x0, ry1 - y0)
            ' n1 and n2 hold Booleans as Doubles, so True becomes -1 and False becomes 0. Int
            ' keeps those values, and -1 And -1 is -1 (true) while any 0 gives 0.
            n1 = OnArcCheck(s, e, t1)
            t1 = SubKakudoD(rx2 - x0, ry2 - y0)
            Dim n2 As Double = OnArcCheck(s, e, t1)

            If Int(n1) And Int(n2) Then
                GetInterArcLine = 2
                Exit Function
            End If

            If n1 <> 0 Then
                GetInterArcLine = 1
                Exit Function
            End If
            ' When only the second point is on the arc, it moves into rx1, ry1. If neither is on
            ' the arc, no branch assigns a result and the function returns its default 0.
            If n2 <> 0 Then
                rx1 = rx2
                ry1 = ry2
                GetInterArcLine = 1
                Exit Function
            End If
        End If
    End Function
    '円弧と線分の交点を求める関数
    Public Function GetInterArcSegment _
    (ByVal x0 As Double, ByVal y0 As Double,
    ByVal r As Double,
    ByVal s As Double, ByVal e As Double,
    ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double,
    ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer

        Dim t As Double, n1 As Double
        Dim t1 As Double = 0
        ' Filters the same way as GetInterArcLine, but on the segment-limited points from
        ' GetInterCircleSegment, whose count-1 point is already in rx1, ry1.
        t = GetInterCircleSegment(x0, y0, r, x1, y1, x2, y2, rx1, ry1, rx2, ry2)

        If t = 0 Then
            GetInterArcSegment = 0
            Exit Function
        End If
        If t = 1 Then
            t1 = SubKakudoD(rx1 - x0, ry1 - y0)
            If OnArcCheck(s, e, t1) Then
                GetInterArcSegment = 1
            Else
                GetInterArcSegment = 0
            End If
            Exit Function
        End If
        If t = 2 Then
            t1 = SubKakudoD(rx1 - x0, ry1 - y0)
            n1 = OnArcCheck(s, e, t1)
            t1 = SubKakudoD(rx2 - x0, ry2 - y0)
            Dim n2 As Double = OnArcCheck(s, e, t1)

            If Int(n1) And Int(n2) Then
                GetInterArcSegment = 2
                Exit Function
            End If

            If n1 <> 0 Then
                GetInterArcSegment = 1
                Exit Function
            End If
            If n2 <> 0 Then
                rx1 = rx2
                ry1 = ry2
                GetInterArcSegment = 1
                Exit Function
            End If
        End If
        GetInterArcSegment = 0
    End Function
    '円弧と円弧の交点を求める関数
    Public Function GetInterArcArc _
    (ByVal x1 As Double, ByVal y1 As Double,
    ByVal r1 As Double,
    ByVal s1 As Double, ByVal e1 As Double,
    ByVal x2 As Double, ByVal y2 As Double,
    ByVal r2 As Double,
    ByVal s2 As Double, ByVal e2 As Double,
    ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer

        Dim t As Double, n1 As Double
        Dim t1 As Double = 0
        ' Each raw circle-circle point has its angle measured from each centre and is checked
        ' against that arc's own start and end.
        t = GetInterCircleCircle(x1, y1, r1, x2, y2, r2, rx1, ry1, rx2, ry2)

        If t = 0 Then
            GetInterArcArc = 0
            Exit Function
        End If
        If t = 1 Then
            t1 = SubKakudoD(rx1 - x1, ry1 - y1)
            n1 = OnArcCheck(s1, e1, t1)
            t1 = SubKakudoD(rx1 - x2, ry1 - y2)
            Dim n2 As Double = OnArcCheck(s2, e2, t1)
            ' The single tangent point counts only if both arcs contain it.
            If Int(n1) And Int(n2) Then
                GetInterArcArc = 1
            Else
                GetInterArcArc = 0
            End If
            Exit Function
        End If
        If t = 2 Then
            Dim n As Integer = 0
            t1 = SubKakudoD(rx1 - x1, ry1 - y1)
            n1 = OnArcCheck(s1, e1, t1)
            t1 = SubKakudoD(rx1 - x2, ry1 - y2)
            Dim n2 As Double = OnArcCheck(s2, e2, t1)
            If Int(n1) And Int(n2) Then
                n = n + 1
            End If
            t1 = SubKakudoD(rx2 - x1, ry2 - y1)
            Dim n3 As Double = OnArcCheck(s1, e1, t1)
            t1 = SubKakudoD(rx2 - x2, ry2 - y2)
            n2 = OnArcCheck(s2, e2, t1)
            ' A second point lying on both arcs moves into rx1, ry1 when the first was rejected,
            ' so a result of 1 is in the first slot.
            If Int(n3) And Int(n2) Then
                If n = 0 Then
                    rx1 = rx2
                    ry1 = ry2
                End If
                n = n + 1
            End If
            GetInterArcArc = n
            Exit Function
        End If

        GetInterArcArc = 0
    End Function


    Public Function GetInterCircleArc _
    (ByVal x1 As Double, ByVal y1 As Double,
    ByVal r1 As Double,
    ByVal x2 As Double, ByVal y2 As Double,
    ByVal r2 As Double, ByVal s2 As Double, ByVal e2 As Double,
    ByRef rx1 As Double, ByRef ry1 As Double,
    ByRef rx2 As Double, ByRef ry2 As Double) As Integer

        Dim t As Double
        Dim t1 As Double = 0
        ' Only the second shape is an arc, so angles are measured from (x2, y2) and checked
        ' against s2..e2; the first circle accepts every point.
        t = GetInterCircleCircle(x1, y1, r1, x2, y2, r2, rx1, ry1, rx2, ry2)

        If t = 0 Then
            GetInterCircleArc = 0
            Exit Function
        End If
        If t = 1 Then
            t1 = SubKakudoD(rx1 - x2, ry1 - y2)
            If OnArcCheck(s2, e2, t1) Then
                GetInterCircleArc = 1
            Else
                GetInterCircleArc = 0
            End If
            Exit Function
        End If
        If t = 2 Then
            Dim n As Integer = 0
            t1 = SubKakudoD(rx1 - x2, ry1 - y2)
            If OnArcCheck(s2, e2, t1) Then
                n = n + 1
            End If
            t1 = SubKakudoD(rx2 - x2, ry2 - y2)
            If OnArcCheck(s2, e2, t1) Then
                If n = 0 Then
                    rx1 = rx2
                    ry1 = ry2
                End If
                n = n + 1
            End If
            GetInterCircleArc = n
            Exit Function
        End If
        GetInterCircleArc = 0
    End Function
    '2つの円の交点を求める
    Public Function GetInterCircleCircle _
    (ByVal x1 As Double, ByVal y1 As Double,
    ByVal r1 As Double,
    ByVal x2 As Double,
    ByVal y2 As Double,
    ByVal r2 As Double,
    ByRef rx1 As Double, ByRef ry1 As Double, ByRef rx2 As Double, ByRef ry2 As Double) As Integer
        Dim e As Double = 0
        Dim fzk As Double = 0
        Dim t1 As Double = 0
        Dim t2 As Double = 0
        Dim ex As Double = 0
        Dim ey As Double = 0
        Dim q1 As Double = 0
        Dim q2 As Double = 0
        Dim fzg1 As Double = 0
        Dim k1 As Double = 0
        Dim k2 As Double = 0
        Dim f1 As Double = 0
        Dim f2 As Double = 0
        Dim f3 As Double = 0
        Dim t3 As Double = 0

        '//2つの円がそれぞれ同心円

        If x1 = x2 And y1 = y2 Then
            GetInterCircleCircle = 0
            Exit Function
        End If

        q1 = r1 * r1
        q2 = r2 * r2

        e = x2 - x1
        fzk = y2 - y1
        fzg1 = e * e + fzk * fzk

        k1 = q2 - q1
        k2 = q1 + q2

        ' f1 = 2(r1²+r2²)d² - d⁴ - (r2²-r1²)² factors as ((r1+r2)² - d²)(d² - (r1-r2)²), where d
        ' is the centre distance. It is negative when the circles are apart or one lies inside the
        ' other, and zero when they touch.
        f1 = 2 * k2 * fzg1 - fzg1 * fzg1 - k1 * k1

        If f1 < 0 Then '//円が離れている
            GetInterCircleCircle = 0
            Exit Function
        End If
        f2 = 0.5 / fzg1
        ' f3 = (d² + r1² - r2²) / (2d²) is the fraction of the way from centre 1 to centre 2 where
        ' the common chord crosses the centre line; (ex, ey) is that crossing.
        f3 = 0.5 - k1 * f2

        ex = e * f3 + x1
        ey = fzk * f3 + y1
        If f1 = 0 Then '//円が接する
            rx1 = ex
            ry1 = ey
            GetInterCircleCircle = 1
            Exit Function
        End If

        ' √f1 / (2d²) scales the centre vector of length d to the half-chord length, and swapping
        ' its components with one sign change turns it 90 degrees. Example: centres (0,0) and
        ' (8,0), both r 5, give f1 = 2304, (ex, ey) = (4,0), scale 48/128 = 0.375, points (4,3)
        ' and (4,-3).
        f1 = f2 * Math.Sqrt(f1)
        e = e * f1
        fzk = fzk * f1
        t1 = e
        t2 = fzk
        rx1 = ex - t2
        ry1 = ey + t1
        rx2 = ex + t2
        ry2 = ey - t1
        GetInterCircleCircle = 2
    End Function

    '点(x,y)をdAngだけ原点を中心に回転させる。
    Public Sub rotate _
    (ByVal dAng As Double,
    ByVal xin As Double,
    ByVal yin As Double,
    ByRef xout As Double,
    ByRef yout As Double)

        ' Rotates counter-clockwise about the origin by dAng degrees with the standard rotation
        ' matrix. Results are not rounded, so 90 degrees takes (1,0) to about (6e-17, 1).
        xout = xin * cosD(dAng) - yin * sinD(dAng)
        yout = xin * sinD(dAng) + yin * cosD(dAng)
    End Sub
End Class
