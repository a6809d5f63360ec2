Imports System.Drawing.Printing
Imports AlroLin
Imports CTFZSYS

''' <summary>
''' Checks drawing results through the pixels they leave in bitmaps: fit and centring in picture
''' boxes, zoom and pan of a screen view, and millimetre placement on a printed page.
''' </summary>
Public Class GraphTests

    ' Bounds of the dark pixels of img inside area.
    Friend Shared Function ink(ByVal img As Image, Optional ByVal area As Rectangle = Nothing) As Rectangle
        ' The implicit conversion needs img to be a Bitmap, because GetPixel is only on Bitmap.
        Dim b As Bitmap = img
        ' A Nothing rectangle is empty, so leaving area out scans the whole image.
        If area.IsEmpty Then area = New Rectangle(0, 0, b.Width, b.Height)
        Dim x0 = Integer.MaxValue, y0 = Integer.MaxValue, x1 = -1, y1 = -1
        For y = area.Top To area.Bottom - 1
            For x = area.Left To area.Right - 1
                ' A white background has brightness 1.0. Anything below 0.6 counts as drawn.
                If b.GetPixel(x, y).GetBrightness() < 0.6 Then
                    x0 = Math.Min(x0, x) : y0 = Math.Min(y0, y) : x1 = Math.Max(x1, x) : y1 = Math.Max(y1, y)
                End If
            Next
        Next
        ' If no pixel was dark, x1 stays -1 and the result is Empty. The +1 makes right and bottom
        ' exclusive, so one dark pixel at (3, 4) gives Rectangle(3, 4, 1, 1).
        Return If(x1 < 0, Rectangle.Empty, Rectangle.FromLTRB(x0, y0, x1 + 1, y1 + 1))
    End Function

    ' The drawing fills the picture in one direction and is centred in both (within blank glyph space), text included.
    Private Shared Sub assertFitted(ByVal img As Image)
        Dim r = ink(img)
        ' The drawing must reach at least 95% of the width or of the height, whichever the aspect
        ' ratio limits.
        Assert.True(r.Width >= img.Width * 0.95 OrElse r.Height >= img.Height * 0.95, r.ToString())
        ' The left margin minus the right margin must lie within 10 px. For example, left 12 and
        ' right margin 5 differ by 7 and pass.
        Assert.InRange(r.Left - (img.Width - r.Right), -10, 10)
        Assert.InRange(r.Top - (img.Height - r.Bottom), -10, 10)
    End Sub

    ' An NC base with 4 bolts on a 600 pedestal.
    Private Shared Function column() As frmMain
        Dim frm = TestApp.Main()
        gDefine.m_Env.dFcValue = 24
        With gDefine.m_pNCModel
            .nBaseNumber = 4 : .strDValue = "600" : .strd1Value = "400" : .strd2Value = "0" : .strNCBoltSize = "24"
            .strTyValue = "180" : .strTuValue = "216" : .dCoverConcrete = 40
        End With
        With gDefine.m_pillar
            .dPillarSize = 600 : .strReinforcementRadius = "22" : .strHoopRadius = "13" : .nReinforcementNumberX = 4
            .strPillarModel = "□-400x400x12" : .strPillarMaterial = "BCR295" : .strNCBaseModel = "PS-400-4-27"
        End With
        ' Pedestal, bolt and pillar values are set directly on the shared globals, so the drawing
        ' routines have a complete column without any file.
        gDefine.m_nCalcEntryLevel = 2
        Return frm
    End Function

    <Fact>
    Public Sub PedestalPlanAndStressGraphAreFittedIntoTheirPictures()
        Dim frm = column()
        TestApp.Invoke(frm, "drawPillar")
        assertFitted(frm.picPillarPlan.Image)
        TestApp.Invoke(frm, "calcOneColumn_NCBaseStress", True)
        Dim b As Bitmap = frm.picNCBaseGraph.Image
        assertFitted(b)
        ' the frame's left edge (first line longer than half the height) leaves room for the tick labels
        Dim x0 = Enumerable.Range(0, b.Width).First(Function(x) Enumerable.Range(0, b.Height).Count(Function(y) b.GetPixel(x, y).GetBrightness() < 0.6) > b.Height / 2)
        Assert.InRange(x0, 20, b.Width / 4)
    End Sub

    <Fact>
    Public Sub ScreenViewZoomsPansAndReturnsHome()
        Dim pic As New PictureBox With {.Size = New Size(300, 200)}
        Dim gin As fzGraph = Nothing
        ' initGraph fills in gin, which starts as Nothing, and ties it to the picture box.
        gCommon.initGraph(gin, pic)
        gCommon.addBox(gin, 0, 0, 100, 100)
        gCommon.MoveHome(gin, pic)
        Dim home = ink(pic.Image)
        ' A 100×100 box fitted into 300×200 fills the height. Its width is 200 and it is centred,
        ' with left + right = 50 + 250 = 300.
        Assert.True(home.Height = 200 AndAlso Math.Abs(home.Width - 200) <= 1 AndAlso Math.Abs(home.Left + home.Right - 300) <= 1, home.ToString())

        ' Zooming out shrinks the box below 190 px and keeps it centred. Zooming in afterwards
        ' must return exactly to the home pixels.
        gin.SelectInCommand(pic, fz_inC.zmUt)       ' about the centre (150, 100)
        Dim r = ink(pic.Image)
        Assert.True(r.Width < 190 AndAlso Math.Abs(r.Left + r.Right - 300) <= 2, r.ToString())
        gin.SelectInCommand(pic, fz_inC.zmIn)
        Assert.Equal(home, ink(pic.Image))

        ' Down at (10, 10) and up at (30, 20) move the view by (+20, +10). The hover in between
        ' has no button and must add nothing. The bottom edge stays clipped at 200.
        gin.MouseDown(pic, fz_button.lft, 10, 10)
        gin.MouseMove(pic, fz_button.non, 90, 90)   ' hover: no pan
        gin.MouseMove(pic, fz_button.lft, 20, 15)
        gin.MouseUp(pic, fz_button.lft, 30, 20)
        Assert.Equal(Rectangle.FromLTRB(home.Left + 20, 10, home.Right + 20, 200), ink(pic.Image))

        ' A negative wheel step zooms out about the cursor. The box corner under it stays put, and
        ' the width shrinks from about 200 to roughly 200/1.2 ≈ 167.
        gin.MouseWheel(pic, home.Left + 20, 10, -120)            ' the corner under the cursor stays
        r = ink(pic.Image)
        Assert.Equal(New Point(home.Left + 20, 10), r.Location)
        Assert.InRange(r.Width, 164, 170)

        gin.SelectInCommand(pic, fz_inC.home)
        Assert.Equal(home, ink(pic.Image))
    End Sub

    <Fact>
    Public Sub PrintDrawPlacesEntitiesAtPaperMillimetres()
        Dim gin As fzGraph = Nothing
        gCommon.initGraph(gin, New PictureBox)
        ' With line widths off, each stroke stays thin, so the ink bounds measure the geometry
        ' itself.
        gin.setLineWidthEnable(False)
        gCommon.setGLineType(gin, fz_color.blk, 0.3!, 0)
        gCommon.addLine(gin, 100, 50, 150, 50)
        gCommon.addLine(gin, 0, 100, 200, 100, 106)          ' preview page outline: not printed
        gCommon.addText(gin, "WWW", "ＭＳ ゴシック", 20, 100, 0, 5, 7)
        gCommon.AddArc(gin, 100, 150, 20, 270, 0)
        ' A4 portrait in 1/100 inch, drawn into a bitmap of the same units
        Dim bmp As New Bitmap(827, 1169)
        Using g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            gin.PrintDraw(New PrintPageEventArgs(g, New Rectangle(0, 0, 827, 1169), New Rectangle(0, 0, 827, 1169), Nothing))
        End Using
        ' U ≈ 3.937 units per millimetre. Page y runs upwards from the bottom edge, so a point at
        ' y mm lands at 1169 − y·U.
        Const U As Double = 100 / 25.4

        Dim r = ink(bmp, Rectangle.FromLTRB(300, 900, 827, 1169))   ' the line, y = 1169 - 50 mm
        ' The line from 100 to 150 mm maps to x ≈ 393.7 to 590.6. Its y is 1169 − 50·U ≈ 972.
        Assert.InRange(r.Left, 393, 395) : Assert.InRange(r.Right, 589, 592)
        Assert.InRange(r.Top, 971, 973) : Assert.InRange(r.Bottom, 972, 974)
        ' The band around 1169 − 100·U ≈ 775 is where the outline line would be. It must stay
        ' blank.
        Assert.Equal(Rectangle.Empty, ink(bmp, New Rectangle(300, 765, 500, 20)))

        r = ink(bmp, Rectangle.FromLTRB(0, 500, 300, 800))         ' base 7: text right of and above (20, 100)
        ' The text starts at 20·U ≈ 79 and its bottom sits at 1169 − 100·U ≈ 775. Its glyph height
        ' must lie between 2.5 and 5 mm, about 10 to 20 units.
        Assert.InRange(r.Left, 20 * U, 20 * U + 4)
        Assert.InRange(r.Bottom, 1169 - 100 * U - 5, 1169 - 100 * U + 1)
        Assert.InRange(r.Height, 2.5 * U, 5 * U)

        r = ink(bmp, Rectangle.FromLTRB(300, 0, 827, 800))          ' arc 270 -> 0: lower right of (100, 150)
        ' A radius-20 arc from 270° to 0° spans x 100 to 120 mm and y 150 down to 130 mm, the
        ' quarter to the lower right of its centre.
        Assert.InRange(r.Left, 100 * U - 2, 100 * U + 2) : Assert.InRange(r.Right, 120 * U - 1, 120 * U + 3)
        Assert.InRange(r.Top, 1169 - 150 * U - 2, 1169 - 150 * U + 2) : Assert.InRange(r.Bottom, 1169 - 130 * U - 1, 1169 - 130 * U + 3)
    End Sub

End Class
