Imports System.Drawing.Printing
Imports AlroLin
Imports CTFZSYS

Public Class GraphTests

    ' Bounds of the dark pixels of img inside area.
    Private Shared Function ink(ByVal img As Image, Optional ByVal area As Rectangle = Nothing) As Rectangle
        Dim b As Bitmap = img
        If area.IsEmpty Then area = New Rectangle(0, 0, b.Width, b.Height)
        Dim x0 = Integer.MaxValue, y0 = Integer.MaxValue, x1 = -1, y1 = -1
        For y = area.Top To area.Bottom - 1
            For x = area.Left To area.Right - 1
                If b.GetPixel(x, y).GetBrightness() < 0.6 Then
                    x0 = Math.Min(x0, x) : y0 = Math.Min(y0, y) : x1 = Math.Max(x1, x) : y1 = Math.Max(y1, y)
                End If
            Next
        Next
        Return If(x1 < 0, Rectangle.Empty, Rectangle.FromLTRB(x0, y0, x1 + 1, y1 + 1))
    End Function

    <Fact>
    Public Sub PillarPlanBitmapIsFittedAndCentred()
        ' frmPrint.drawBMPPillar: plan with its dimension text, fitted into a 200 x 200 bitmap
        Dim bmp As New Bitmap(200, 200)
        Dim gin As fzGraph = Nothing
        gCommon.initGraph(gin, bmp)
        gDefine.m_pNCModel.nBaseNumber = 4
        gCommon.drawPillarPlan(gin, 600, 500, 300, 300, 24, 22, 4, 66.49, 13, 19.5, 40)
        gin.BMPMoveHome(bmp)
        Dim r = ink(bmp)
        Assert.True(r.Width >= 190 OrElse r.Height >= 190, r.ToString())
        Assert.InRange(r.Left - (200 - r.Right), -4, 4)
        Assert.InRange(r.Top - (200 - r.Bottom), -4, 4)
    End Sub

    <Fact>
    Public Sub ScreenViewZoomsPansAndReturnsHome()
        Dim pic As New PictureBox With {.Size = New Size(300, 200)}
        Dim gin As fzGraph = Nothing
        gCommon.initGraph(gin, pic)
        gCommon.addBox(gin, 0, 0, 100, 100)
        gCommon.MoveHome(gin, pic)
        Dim home = ink(pic.Image)
        Assert.True(home.Height = 200 AndAlso Math.Abs(home.Width - 200) <= 1 AndAlso Math.Abs(home.Left + home.Right - 300) <= 1, home.ToString())

        gin.SelectInCommand(pic, fz_inC.zmUt)       ' about the centre (150, 100)
        Dim r = ink(pic.Image)
        Assert.True(r.Width < 190 AndAlso Math.Abs(r.Left + r.Right - 300) <= 2, r.ToString())
        gin.SelectInCommand(pic, fz_inC.zmIn)
        Assert.Equal(home, ink(pic.Image))

        gin.MouseDown(pic, fz_button.lft, 10, 10)
        gin.MouseMove(pic, fz_button.non, 90, 90)   ' hover: no pan
        gin.MouseMove(pic, fz_button.lft, 20, 15)
        gin.MouseUp(pic, fz_button.lft, 30, 20)
        Assert.Equal(Rectangle.FromLTRB(home.Left + 20, 10, home.Right + 20, 200), ink(pic.Image))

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
        Const U As Double = 100 / 25.4

        Dim r = ink(bmp, Rectangle.FromLTRB(300, 900, 827, 1169))   ' the line, y = 1169 - 50 mm
        Assert.InRange(r.Left, 393, 395) : Assert.InRange(r.Right, 589, 592)
        Assert.InRange(r.Top, 971, 973) : Assert.InRange(r.Bottom, 972, 974)
        Assert.Equal(Rectangle.Empty, ink(bmp, New Rectangle(300, 765, 500, 20)))

        r = ink(bmp, Rectangle.FromLTRB(0, 500, 300, 800))         ' base 7: text right of and above (20, 100)
        Assert.InRange(r.Left, 20 * U, 20 * U + 4)
        Assert.InRange(r.Bottom, 1169 - 100 * U - 5, 1169 - 100 * U + 1)
        Assert.InRange(r.Height, 2.5 * U, 5 * U)

        r = ink(bmp, Rectangle.FromLTRB(300, 0, 827, 800))          ' arc 270 -> 0: lower right of (100, 150)
        Assert.InRange(r.Left, 100 * U - 2, 100 * U + 2) : Assert.InRange(r.Right, 120 * U - 1, 120 * U + 3)
        Assert.InRange(r.Top, 1169 - 150 * U - 2, 1169 - 150 * U + 2) : Assert.InRange(r.Bottom, 1169 - 130 * U - 1, 1169 - 130 * U + 3)
    End Sub

End Class
