Namespace Global.CTFZSYS

    'マウスボタン
    Public Enum fz_button
        ''' <summary>
        ''' MouseDown and MouseMove only check for non, so the left, right and middle buttons all
        ''' pan the view in the same way.
        ''' </summary>
        non = 0
        lft = 1
        rgt = 2
        mdl = 3
    End Enum

    'SelectInCommandのコマンド
    Public Enum fz_inC
        ''' <summary>
        ''' These are the nCommand numbers that SelectInCommand switches on. It also accepts 8
        ''' (resize), which has no member here.
        ''' </summary>
        zmIn = 1
        zmUt = 2
        home = 7
    End Enum

    '色（線種の引数としても渡される。0は実線）
    Public Enum fz_color
        blk = 0
    End Enum

    ''' <summary>
    ''' Display list of lines, circles, arcs, texts and images in world coordinates (y up). It is
    ''' drawn into the PictureBox or Bitmap given to InitDocument with a zoom/pan view, and onto a
    ''' print page at 1 world unit = 1 mm. Colours are 0xRRGGBB integers (red high).
    ''' </summary>
    Public Class fzGraph

        ''' <summary>
        ''' These are the nKind values that getExtents and drawAll switch on. Text and images are
        ''' the two kinds that drawAll draws even when their line type is 99.
        ''' </summary>
        Private Const K_LINE As Integer = 0
        Private Const K_CIRCLE As Integer = 1
        Private Const K_ARC As Integer = 2
        Private Const K_TEXT As Integer = 3
        Private Const K_IMAGE As Integer = 4

        ''' <summary>
        ''' Each kind uses the fields in its own way. A line uses x1,y1 to x2,y2. A circle uses
        ''' centre x1,y1 and radius r. An arc adds sa, the start angle in degrees, and sw, a sweep
        ''' in (0, 360]. Text uses base point x1,y1, height dHeight and measured width dTextW. An
        ''' image uses its top-left corner x1,y1 with x2 as width and y2 as height.
        ''' </summary>
        Private Class fzEntity
            Public nKind As Integer
            Public x1, y1, x2, y2, r, sa, sw As Double
            Public nType, nColor, nID, nBase As Integer
            Public dWidth, dHeight, dAng, dTextW, dTextH As Double   'dTextH: フォントの行の高さ（文字高さの枠に中央合わせ）
            Public strFont, strText As String
            Public img As Image
        End Class

        Private m_fc As AlroLin.fzFunc
        Private m_lst As New List(Of fzEntity)
        ''' <summary>
        ''' The current pen (type, width, colour) is copied into each entity when it is added, so
        ''' changing it later leaves existing entities as they were.
        ''' </summary>
        Private m_nType As Integer
        Private m_dWidth As Double
        Private m_nColor As Integer
        ''' <summary>
        ''' When this is False, the screen draws every line one pixel wide whatever its width.
        ''' Printing ignores it.
        ''' </summary>
        Private m_bWidth As Boolean
        Private m_obj As Object              'PictureBox または Bitmap
        ''' <summary>
        ''' This bitmap is owned by the class and disposed when setBuffer replaces it, so the
        ''' PictureBox must not keep using an old one.
        ''' </summary>
        Private m_buf As Bitmap              'PictureBoxに表示中の描画バッファ
        ''' <summary>
        ''' A value of 0 means no view has been fitted yet. Redraw and zoomAt then call setHome
        ''' first.
        ''' </summary>
        Private m_dScale As Double           'pixel / world
        ''' <summary>
        ''' Screen x = m_dOx + wx * m_dScale and screen y = m_dOy - wy * m_dScale, with y flipped
        ''' because pixels grow downward.
        ''' </summary>
        Private m_dOx, m_dOy As Double       'world原点のpixel位置
        ''' <summary>
        ''' Drag state runs from MouseDown to MouseUp. The last position lets MouseMove pan by the
        ''' difference only.
        ''' </summary>
        Private m_bDrag As Boolean
        Private m_nLastX, m_nLastY As Integer

        ''' <summary>
        ''' The format is shared by measuring in addText and drawing in drawAll, so a measured width
        ''' matches the drawn one. Trailing spaces count toward width and lines never wrap.
        ''' </summary>
        Private Shared m_fmt As StringFormat = makeFormat()
        ''' <summary>
        ''' This Graphics on a 1x1 bitmap is used only for MeasureString in addText, before any
        ''' target surface exists.
        ''' </summary>
        Private Shared m_gMeasure As Graphics = Graphics.FromImage(New Bitmap(1, 1))

        Private Shared Function makeFormat() As StringFormat
            Dim f As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
            ' MeasureTrailingSpaces keeps blank-padded table text at its full width. Without it,
            ' the box used for extents and base alignment would shrink.
            f.FormatFlags = f.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap
            makeFormat = f
        End Function

        '「ＭＳ ゴシック」の無い環境(Mono)では、表の桁が合うよう半角が全角の半分の等幅フォントで代用する
        Private Shared Function makeFont(ByVal strFont As String, ByVal em As Single) As Font
            ' GraphicsUnit.World makes em mean units of the Graphics it is drawn on. drawAll
            ' therefore passes the height already scaled to pixels or 1/100 inch.
            makeFont = New Font(strFont, em, GraphicsUnit.World)
            ' GDI+ substitutes another family for a name it cannot find, so a Name that differs
            ' from the request is how a missing font is detected.
            If makeFont.Name <> strFont Then
                makeFont.Dispose()
                makeFont = New Font("Noto Sans Mono CJK JP", em, GraphicsUnit.World)
            End If
        End Function

        Public Sub setGFunc(ByVal fc As AlroLin.fzFunc)
            m_fc = fc
        End Sub

        ''' <summary>
        ''' Type 100 falls outside makePen's dash cases, so it draws solid. A scale of 0 makes the
        ''' next Redraw or zoom fit the drawing again.
        ''' </summary>
        Public Sub initGinApp()
            m_lst.Clear()
            m_nType = 100
            m_dWidth = 0.3
            m_nColor = 0
            m_bWidth = True
            m_dScale = 0
            m_bDrag = False
        End Sub

        Public Sub InitDocument(ByVal obj As Object)
            m_obj = obj
        End Sub

        Public Sub ginDeleteAll()
            m_lst.Clear()
        End Sub

        ''' <summary>
        ''' Only the picture is blanked and the entity list is kept, so a later Redraw brings
        ''' everything back.
        ''' </summary>
        Public Sub ginCls(ByVal pic As PictureBox)
            setBuffer(pic, newWhite(pic.ClientSize.Width, pic.ClientSize.Height))
        End Sub

#Region "ペン"
        Public Sub setCurrentLineType(ByVal nType As Integer)
            m_nType = nType
        End Sub

        Public Sub setCurrentLineWidth(ByVal dWidth As Double)
            m_dWidth = dWidth
        End Sub

        Public Sub setCurrentColor(ByVal nColor As Integer)
            m_nColor = nColor
        End Sub

        Public Function getCurrentColor() As Integer
            getCurrentColor = m_nColor
        End Function

        Public Sub setLineWidthEnable(ByVal bEnable As Boolean)
            m_bWidth = bEnable
        End Sub
#End Region

#Region "要素の追加"
        ''' <summary>
        ''' The entity is appended before the caller fills in its coordinates. List order is draw
        ''' order, so later entities paint over earlier ones.
        ''' </summary>
        Private Function newEntity(ByVal nKind As Integer) As fzEntity
            Dim en As New fzEntity
            en.nKind = nKind
            en.nType = m_nType
            en.dWidth = m_dWidth
            en.nColor = m_nColor
            m_lst.Add(en)
            newEntity = en
        End Function

        ''' <summary>
        ''' drawAll only looks at nID 106 (the page outline skipped on paper), so the default 102 is
        ''' drawn everywhere.
        ''' </summary>
        Public Sub addLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, Optional ByVal nID As Integer = 102)
            Dim en As fzEntity = newEntity(K_LINE)
            en.x1 = x1 : en.y1 = y1 : en.x2 = x2 : en.y2 = y2 : en.nID = nID
        End Sub

        Public Sub addCircle(ByVal cx As Double, ByVal cy As Double, ByVal r As Double)
            Dim en As fzEntity = newEntity(K_CIRCLE)
            en.x1 = cx : en.y1 = cy : en.r = r
        End Sub

        ''' <summary>Counter-clockwise (y up) from sa to ea in degrees, wrapping past 360.</summary>
        Public Sub addArc(ByVal cx As Double, ByVal cy As Double, ByVal r As Double, ByVal sa As Double, ByVal ea As Double)
            Dim en As fzEntity = newEntity(K_ARC)
            en.x1 = cx : en.y1 = cy : en.r = r : en.sa = sa
            en.sw = ea - sa
            ' For sa 350 and ea 10, the sweep is -340 + 360 = 20. Equal angles give 360, a full
            ' circle rather than nothing.
            If en.sw <= 0 Then en.sw += 360
        End Sub

        ''' <summary>
        ''' nBase puts the point at the text box's 1 top-left, 2 top-centre, 3 top-right, 4-6 middle,
        ''' 7 bottom-left, 8 bottom-centre, 9 bottom-right. The angle is in degrees counter-clockwise.
        ''' </summary>
        Public Sub addText(ByVal x As Double, ByVal y As Double, ByVal strFont As String, ByVal dHeight As Double, ByVal strAngle As String, ByVal nBase As Integer, ByVal strText As String)
            Dim en As fzEntity = newEntity(K_TEXT)
            en.x1 = x : en.y1 = y : en.strFont = strFont : en.dHeight = dHeight
            ' CDbl parses with the current culture and throws InvalidCastException on text that is
            ' not a number.
            en.dAng = CDbl(strAngle) : en.nBase = nBase : en.strText = strText
            'em 100 で測った大きさを高さに比例させる
            Using f As Font = makeFont(strFont, 100)
                Dim sz As SizeF = m_gMeasure.MeasureString(strText, f, PointF.Empty, m_fmt)
                ' For example, a measured width of 250 at em 100 with dHeight 3.5 gives dTextW
                ' 8.75 world units. dTextH is the font's line height, taller than dHeight, and is
                ' used only to centre the text vertically.
                en.dTextW = sz.Width / 100 * dHeight
                en.dTextH = sz.Height / 100 * dHeight
            End Using
        End Sub

        ''' <summary>(x, y) is the top-left corner; the image extends strWidth right and dHeight down.</summary>
        Public Sub addImage(ByVal pic As PictureBox, ByVal x As Double, ByVal y As Double, ByVal strWidth As String, ByVal dHeight As Double, ByVal img As Image)
            ' A missing image adds no entity at all, so it takes no part in extents either.
            If img Is Nothing Then Exit Sub
            Dim en As fzEntity = newEntity(K_IMAGE)
            ' Here x2 and y2 hold the width and height, not a second corner. CDbl throws on a
            ' width that is not a number.
            en.x1 = x : en.y1 = y : en.x2 = CDbl(strWidth) : en.y2 = dHeight : en.img = img
        End Sub
#End Region

#Region "表示"
        ''' <summary>
        ''' dRatio below 1 leaves a margin; 0.9 makes the drawing fill 90% of the tighter dimension.
        ''' </summary>
        Public Sub MoveHome(ByVal pic As PictureBox, Optional ByVal dRatio As Double = 1.0)
            setHome(pic.ClientSize.Width, pic.ClientSize.Height, dRatio)
            Redraw(pic)
        End Sub

        ''' <summary>
        ''' This also overwrites the shared scale and origin, so the next PictureBox Redraw uses the
        ''' bitmap's fit until it is re-homed.
        ''' </summary>
        Public Sub BMPMoveHome(ByVal bmp As Bitmap)
            setHome(bmp.Width, bmp.Height, 1.0)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                drawAll(g, m_dScale, m_dOx, m_dOy, False)
            End Using
        End Sub

        Public Sub Redraw(ByVal pic As PictureBox)
            If m_dScale <= 0 Then setHome(pic.ClientSize.Width, pic.ClientSize.Height, 1.0)
            Dim bmp As Bitmap = newWhite(pic.ClientSize.Width, pic.ClientSize.Height)
            ' A zero-size client area gives Nothing. setBuffer then clears the picture and still
            ' disposes the old buffer.
            If bmp IsNot Nothing Then
                Using g As Graphics = Graphics.FromImage(bmp)
                    drawAll(g, m_dScale, m_dOx, m_dOy, False)
                End Using
            End If
            setBuffer(pic, bmp)
        End Sub

        ''' <summary>1 zoom in, 2 zoom out, 7 home, 8 resize (re-home into the new size).</summary>
        Public Sub SelectInCommand(ByVal pic As PictureBox, ByVal nCommand As Integer)
            Select Case nCommand
                Case 1
                    zoomAt(pic, pic.ClientSize.Width / 2, pic.ClientSize.Height / 2, 1.5)
                Case 2
                    zoomAt(pic, pic.ClientSize.Width / 2, pic.ClientSize.Height / 2, 1 / 1.5)
                ' Resize re-homes, so any zoom or pan the user made is discarded.
                Case 7, 8
                    MoveHome(pic, 1.0)
            End Select
        End Sub

        Public Sub MouseDown(ByVal pic As PictureBox, ByVal nButton As Integer, ByVal x As Integer, ByVal y As Integer)
            If nButton = fz_button.non Then Exit Sub
            m_bDrag = True
            m_nLastX = x
            m_nLastY = y
        End Sub

        Public Sub MouseMove(ByVal pic As PictureBox, ByVal nButton As Integer, ByVal x As Integer, ByVal y As Integer)
            ' A MouseMove with no MouseDown before it, or with no button held, leaves the view
            ' alone.
            If Not m_bDrag OrElse nButton = fz_button.non Then Exit Sub
            ' Moving the origin by the mouse delta in pixels keeps the world point under the
            ' cursor attached to it.
            m_dOx += x - m_nLastX
            m_dOy += y - m_nLastY
            m_nLastX = x
            m_nLastY = y
            Redraw(pic)
        End Sub

        Public Sub MouseUp(ByVal pic As PictureBox, ByVal nButton As Integer, ByVal x As Integer, ByVal y As Integer)
            If Not m_bDrag Then Exit Sub
            ' The final position is applied before the drag ends. If the button is reported as
            ' non, the move is ignored but the drag still ends.
            MouseMove(pic, nButton, x, y)
            m_bDrag = False
        End Sub

        Public Sub MouseWheel(ByVal pic As PictureBox, ByVal x As Integer, ByVal y As Integer, ByVal nDelta As Integer)
            ' One notch (delta 120) zooms by 1.2, and -240 zooms by 1/1.44. The point under the
            ' cursor stays put.
            zoomAt(pic, x, y, 1.2 ^ (nDelta / 120))
        End Sub

        Private Sub zoomAt(ByVal pic As PictureBox, ByVal px As Double, ByVal py As Double, ByVal dFactor As Double)
            If m_dScale <= 0 Then setHome(pic.ClientSize.Width, pic.ClientSize.Height, 1.0)
            'pixel (px, py) の下の点を動かさずに拡大縮小する
            m_dOx = px - (px - m_dOx) * dFactor
            m_dOy = py - (py - m_dOy) * dFactor
            m_dScale *= dFactor
            Redraw(pic)
        End Sub

        Private Sub setHome(ByVal w As Integer, ByVal h As Integer, ByVal dRatio As Double)
            Dim x0, y0, x1, y1 As Double
            If Not getExtents(x0, y0, x1, y1) Then
                ' An empty list falls through to a scale of 1 with the origin at the centre.
                x0 = 0 : y0 = 0 : x1 = 0 : y1 = 0
            End If
            Dim dw As Double = x1 - x0, dh As Double = y1 - y0
            If dw > 0 AndAlso dh > 0 Then
                ' Both sides are fitted by taking the smaller ratio. An 800x600 view on extents
                ' 400x100 gives min(2, 6) = 2.
                m_dScale = Math.Min(w / dw, h / dh) * dRatio
            ElseIf dw > 0 OrElse dh > 0 Then
                ' When one extent is zero, as with a single horizontal line, the other is fitted
                ' to the larger side. For example, 800x600 with dw 200 gives 4.
                m_dScale = Math.Max(w, h) / Math.Max(dw, dh) * dRatio
            Else
                m_dScale = 1
            End If
            If m_dScale <= 0 Then m_dScale = 1
            ' The extents' centre goes to the view centre. The plus sign in y comes from the
            ' flipped axis.
            m_dOx = w / 2 - (x0 + x1) / 2 * m_dScale
            m_dOy = h / 2 + (y0 + y1) / 2 * m_dScale
        End Sub

        Private Sub setBuffer(ByVal pic As PictureBox, ByVal bmp As Bitmap)
            ' The new image is assigned before the old one is disposed, so the PictureBox never
            ' paints a disposed bitmap.
            pic.Image = bmp
            If m_buf IsNot Nothing Then m_buf.Dispose()
            m_buf = bmp
        End Sub

        Private Function newWhite(ByVal w As Integer, ByVal h As Integer) As Bitmap
            newWhite = Nothing
            If w <= 0 OrElse h <= 0 Then Exit Function
            newWhite = New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(newWhite)
                g.Clear(Color.White)
            End Using
        End Function
#End Region

#Region "範囲"
        Private Function getExtents(ByRef x0 As Double, ByRef y0 As Double, ByRef x1 As Double, ByRef y1 As Double) As Boolean
            ' The range starts inverted so the first point sets both ends. If no point is added,
            ' x0 stays above x1 and the result is False.
            x0 = Double.MaxValue : y0 = Double.MaxValue : x1 = Double.MinValue : y1 = Double.MinValue
            For Each en As fzEntity In m_lst
                Select Case en.nKind
                    Case K_LINE
                        addPoint(en.x1, en.y1, x0, y0, x1, y1)
                        addPoint(en.x2, en.y2, x0, y0, x1, y1)
                    Case K_CIRCLE
                        addPoint(en.x1 - en.r, en.y1 - en.r, x0, y0, x1, y1)
                        addPoint(en.x1 + en.r, en.y1 + en.r, x0, y0, x1, y1)
                    Case K_ARC
                        '両端と、掃引範囲に入る0,90,180,270度の点
                        For Each a As Double In New Double() {en.sa, en.sa + en.sw, 0, 90, 180, 270}
                            ' VB's Mod keeps the dividend's sign, so adding 360 and taking Mod
                            ' again gives the angle from sa in [0, 360). For sa 350 and sw 20,
                            ' angle 0 gives -350, then 10, which is at most 20, so it is included.
                            If (((a - en.sa) Mod 360) + 360) Mod 360 <= en.sw Then
                                addPoint(en.x1 + en.r * Math.Cos(a * Math.PI / 180), en.y1 + en.r * Math.Sin(a * Math.PI / 180), x0, y0, x1, y1)
                            End If
                        Next
                    Case K_TEXT
                        Dim ox As Double, oy As Double
                        getTextOffset(en, ox, oy)
                        ' The four corners of the text box are rotated about the base point by
                        ' dAng counter-clockwise, matching how drawAll rotates the text.
                        Dim c As Double = Math.Cos(en.dAng * Math.PI / 180), s As Double = Math.Sin(en.dAng * Math.PI / 180)
                        For Each p As Double() In New Double()() {New Double() {ox, oy}, New Double() {ox + en.dTextW, oy}, _
                                New Double() {ox, oy - en.dHeight}, New Double() {ox + en.dTextW, oy - en.dHeight}}
                            addPoint(en.x1 + p(0) * c - p(1) * s, en.y1 + p(0) * s + p(1) * c, x0, y0, x1, y1)
                        Next
                    Case K_IMAGE
                        addPoint(en.x1, en.y1, x0, y0, x1, y1)
                        ' The image extends downward, so its bottom edge is y1 - height.
                        addPoint(en.x1 + en.x2, en.y1 - en.y2, x0, y0, x1, y1)
                End Select
            Next
            getExtents = (x0 <= x1)
        End Function

        Private Sub addPoint(ByVal x As Double, ByVal y As Double, ByRef x0 As Double, ByRef y0 As Double, ByRef x1 As Double, ByRef y1 As Double)
            x0 = Math.Min(x0, x) : y0 = Math.Min(y0, y)
            x1 = Math.Max(x1, x) : y1 = Math.Max(y1, y)
        End Sub

        'テキスト枠（幅 × 文字高さ）の左上隅の、基点からの位置（world, 回転前）
        Private Sub getTextOffset(ByVal en As fzEntity, ByRef ox As Double, ByRef oy As Double)
            ' nBase 1 to 9 maps to column 0 to 2 and row 0 to 2. For nBase 8, ox = -W/2 and oy =
            ' dHeight, so the box top is one character height above the base.
            Dim nCol As Integer = (en.nBase - 1) Mod 3
            Dim nRow As Integer = (en.nBase - 1) \ 3
            ' Out-of-range values act as 8 (bottom-centre). For nBase 0, VB's Mod would otherwise
            ' give column -1.
            If en.nBase < 1 OrElse en.nBase > 9 Then nCol = 1 : nRow = 2
            ox = -en.dTextW * nCol / 2
            oy = en.dHeight * nRow / 2
        End Sub
#End Region

#Region "描画"
        ''' <summary>
        ''' Draws the list on the page at 1 world unit = 1 mm, the world origin at the paper's
        ''' bottom-left. Drawn in display units (1/100 inch) since Mono misplaces text in mm units.
        ''' The page outline (ID 106) is for the preview only.
        ''' </summary>
        Public Sub PrintDraw(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
            Dim g As Graphics = e.Graphics
            Dim st As Drawing2D.GraphicsState = g.Save()
            ' Display units on a printer are 1/100 inch, so 100 / 25.4 display units make 1 mm per
            ' world unit.
            g.PageUnit = GraphicsUnit.Display
            'Mono の印刷面(PostScript, 表示範囲が空)は文字の大きさと位置だけを 1/100 inch でなく point で描くため 0.72 倍する
            Dim dTextK As Double = 1
            If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso g.VisibleClipBounds.IsEmpty Then dTextK = 0.72
            ' PageBounds is in 1/100 inch, so passing its height as the y origin puts world y = 0
            ' on the paper's bottom edge.
            drawAll(g, 100 / 25.4, 0, e.PageBounds.Height, True, dTextK)
            g.Restore(st)
        End Sub

        Private Sub drawAll(ByVal g As Graphics, ByVal s As Double, ByVal ox As Double, ByVal oy As Double, ByVal bPaper As Boolean, Optional ByVal dTextK As Double = 1)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            For Each en As fzEntity In m_lst
                ' Type 99 hides lines, circles and arcs only. Text and images are drawn whatever
                ' type was current when they were added.
                If en.nKind <> K_TEXT AndAlso en.nKind <> K_IMAGE AndAlso en.nType = 99 Then Continue For 'LT_TRANS
                If bPaper AndAlso en.nID = 106 Then Continue For
                ' FromArgb(Integer) reads 0xAARRGGBB, so OR-ing in alpha FF makes a 0xRRGGBB
                ' colour opaque with red in the high byte.
                Dim cl As Color = Color.FromArgb(en.nColor Or &HFF000000)
                Dim px As Single = CSng(ox + en.x1 * s), py As Single = CSng(oy - en.y1 * s)
                Select Case en.nKind
                    Case K_LINE, K_CIRCLE, K_ARC
                        Using p As Pen = makePen(en, cl, s, bPaper)
                            If en.nKind = K_LINE Then
                                g.DrawLine(p, px, py, CSng(ox + en.x2 * s), CSng(oy - en.y2 * s))
                            ElseIf en.r > 0 Then
                                Dim rr As Single = CSng(en.r * s)
                                If en.nKind = K_CIRCLE Then
                                    g.DrawEllipse(p, px - rr, py - rr, 2 * rr, 2 * rr)
                                Else
                                    ' Device y points down, so GDI+ angles run clockwise. Negating
                                    ' both angles keeps arcs counter-clockwise in world terms; sa
                                    ' 30 with sw 60 becomes start -30 and sweep -60.
                                    g.DrawArc(p, px - rr, py - rr, 2 * rr, 2 * rr, CSng(-en.sa), CSng(-en.sw))
                                End If
                            End If
                        End Using
                    Case K_TEXT
                        Dim em As Double = en.dHeight * s
                        ' Text smaller than half a pixel (or half a display unit on paper), and
                        ' empty text, is skipped.
                        If em < 0.5 OrElse en.strText = "" Then Continue For
                        Dim tx As Double, ty As Double
                        getTextOffset(en, tx, ty)
                        Dim gs As Drawing2D.GraphicsState = g.Save()
                        g.TranslateTransform(px, py)
                        ' The transform moves the origin to the base point and rotates it, so the
                        ' offsets from getTextOffset apply before rotation, as in getExtents.
                        g.RotateTransform(CSng(-en.dAng))
                        If dTextK <> 1 Then g.ScaleTransform(CSng(dTextK), CSng(dTextK))
                        Using f As Font = makeFont(en.strFont, CSng(em)), b As New SolidBrush(cl)
                            g.DrawString(en.strText, f, b, CSng(tx * s), CSng((-ty - (en.dTextH - en.dHeight) / 2) * s), m_fmt)
                        End Using
                        g.Restore(gs)
                    Case K_IMAGE
                        ' The image fills the width x2 and height y2 downward from its top-left
                        ' point, stretched to fit.
                        g.DrawImage(en.img, New RectangleF(px, py, CSng(en.x2 * s), CSng(en.y2 * s)))
                End Select
            Next
        End Sub

        Private Function makePen(ByVal en As fzEntity, ByVal cl As Color, ByVal s As Double, ByVal bPaper As Boolean) As Pen
            Dim w As Double = 1
            ' On paper the width is always scaled: 0.3 mm is about 1.18 display units. On screen
            ' at 2 px per unit the same width gives 0.6, which the next step raises to 1 pixel.
            If bPaper OrElse m_bWidth Then w = en.dWidth * s
            If Not bPaper AndAlso w < 1 Then w = 1
            Dim p As New Pen(cl, CSng(w))
            ' Types 101 to 104 select dashes. Any other value, such as the default 100, stays
            ' solid.
            Select Case en.nType
                Case 101 : p.DashStyle = Drawing2D.DashStyle.Dash
                Case 102 : p.DashStyle = Drawing2D.DashStyle.Dot
                Case 103 : p.DashStyle = Drawing2D.DashStyle.DashDot
                Case 104 : p.DashStyle = Drawing2D.DashStyle.DashDotDot
            End Select
            makePen = p
        End Function
#End Region

    End Class

End Namespace
