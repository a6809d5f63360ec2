''' <summary>
''' キープラン表示: the key plan of the current results with its legend, shown modeless. It draws
''' into its own fzGraph, so an open print dialog keeps its view.
''' </summary>
Public Class frmDispKeyPlan
    ''' <summary>
    ''' Created by initGraph in subSetForm. Every draw, mouse and zoom handler uses it, so
    ''' subSetForm has to run before the form is shown, because Shown already calls MoveHome on it.
    ''' </summary>
    Private g_ginKeyPlan As fzGraph
    ' Option changes redraw only once the form is shown, as in frmPrint.
    Private g_bShown As Boolean = False

    '
    '   機能：表示対象（1:柱脚部 2:柱型部）
    '
    Private Function getCalcItem() As Integer
        ' The column-type plan gives 2, and any other selection gives 1. That number also picks
        ' the legend and the Excel output.
        If rdoPillarKeyPlan.Checked Then
            getCalcItem = 2
        Else
            getCalcItem = 1
        End If
    End Function

    '
    '   機能：キープランと凡例を描画する
    '   引数：bHome　：全図表示に戻す（False は現在の拡大・位置のまま）
    '
    Private Sub drawCurrentKeyPlan(Optional ByVal bHome As Boolean = True)
        Dim nItem As Integer = getCalcItem()

        ' Previous images are cleared first, so switching the item or an option does not draw over
        ' the old plan.
        clearAllImages(g_ginKeyPlan, picKeyPlan)
        ' The plan is laid out as on the printed page (bScale), where the legend's fixed
        ' positions belong.
        drawKeyPlan(nItem, g_ginKeyPlan, picKeyPlan, chkDispValue.Checked, chkDispCorT.Checked, chkDispList.Checked, True, bHome)
        '凡例
        Select Case nItem
            ' Item 1 gets legend A and item 2 gets legend B. Any other item would get no legend,
            ' but getCalcItem returns only 1 or 2.
            Case 1 : drawHanreiA()
            Case 2 : drawHanreiB()
        End Select

        ' True refits the whole plan at factor 0.9. False keeps the user's zoom and pan and only
        ' repaints.
        If bHome Then
            g_ginKeyPlan.MoveHome(picKeyPlan, 0.9)
        Else
            g_ginKeyPlan.Redraw(picKeyPlan)
        End If
    End Sub

    '
    '   機能：初期設定
    '
    Public Sub subSetForm()
        ' The graph must exist before drawCurrentKeyPlan draws into it.
        initGraph(g_ginKeyPlan, picKeyPlan)
        drawCurrentKeyPlan(True)
    End Sub

    Private Sub frmDispKeyPlan_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' From here on, option changes and resizes redraw. The plan is refitted to the picture box
        ' as it is now displayed.
        g_bShown = True
        g_ginKeyPlan.MoveHome(picKeyPlan, 0.9)
    End Sub

    Private Sub frmDispKeyPlan_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Resizes before Shown, such as those raised during layout, are ignored.
        If g_bShown = True Then g_ginKeyPlan.MoveHome(picKeyPlan, 0.9)
    End Sub

    '------------------------------------------------------------------------------
    '表示対象・表示オプションの変更
    Private Sub rdoNCBaseKeyPlan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNCBaseKeyPlan.CheckedChanged
        ' Switching the radio selection also unchecks this radio and raises this event, so a
        ' change of item redraws with a refit.
        If g_bShown = False Then Exit Sub
        drawCurrentKeyPlan()
    End Sub

    Private Sub chkDispValue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispValue.CheckedChanged
        ' Showing or hiding values also refits the plan.
        If g_bShown = False Then Exit Sub
        drawCurrentKeyPlan()
    End Sub

    Private Sub chkDispCorT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDispCorT.CheckedChanged, chkDispList.CheckedChanged
        If g_bShown = False Then Exit Sub
        ' The CorT and list options keep the current zoom and position.
        drawCurrentKeyPlan(False)
    End Sub

    '------------------------------------------------------------------------------
    'Excel出力
    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        ' Excel output takes the item and the value and CorT flags, but not the list option.
        createExcelKeyPlan(getCalcItem(), chkDispValue.Checked, chkDispCorT.Checked)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "マウスイベント"
    Private Function getMouseButton(ByVal e As System.Windows.Forms.MouseEventArgs) As Integer
        ' Any other button, such as an extra mouse button, maps to fz_button.non.
        getMouseButton = fz_button.non
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                getMouseButton = fz_button.lft
            Case Windows.Forms.MouseButtons.Right
                getMouseButton = fz_button.rgt
            Case Windows.Forms.MouseButtons.Middle
                getMouseButton = fz_button.mdl
        End Select
    End Function

    Private Sub picKeyPlan_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKeyPlan.MouseWheel
        g_ginKeyPlan.MouseWheel(picKeyPlan, e.X, e.Y, e.Delta)
    End Sub

    Private Sub picKeyPlan_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKeyPlan.MouseDown
        ' The move cursor shows while a button is held, and MouseUp restores the default.
        Me.Cursor = Windows.Forms.Cursors.SizeAll
        g_ginKeyPlan.MouseDown(picKeyPlan, getMouseButton(e), e.X, e.Y)
        ' The picture box takes focus so that it receives the following MouseWheel events.
        picKeyPlan.Focus()
    End Sub

    Private Sub picKeyPlan_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKeyPlan.MouseUp
        Me.Cursor = Windows.Forms.Cursors.Default
        g_ginKeyPlan.MouseUp(picKeyPlan, getMouseButton(e), e.X, e.Y)
    End Sub

    Private Sub picKeyPlan_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picKeyPlan.MouseMove
        ' A move with no button pressed passes fz_button.non.
        g_ginKeyPlan.MouseMove(picKeyPlan, getMouseButton(e), e.X, e.Y)
    End Sub
#End Region

#Region "画面下部コントロール"
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Home goes through the graph's command, which passes no 0.9 factor, unlike MoveHome.
        g_ginKeyPlan.SelectInCommand(picKeyPlan, fz_inC.home)
    End Sub

    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        g_ginKeyPlan.SelectInCommand(picKeyPlan, fz_inC.zmIn)
    End Sub

    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        g_ginKeyPlan.SelectInCommand(picKeyPlan, fz_inC.zmUt)
    End Sub
#End Region
End Class
