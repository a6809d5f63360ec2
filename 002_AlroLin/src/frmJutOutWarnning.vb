''' <summary>
''' せん断力の判定が「OK-A」の時の警告（frmMain.dgvDoubleClickから表示）
''' </summary>
Partial Public Class frmJutOutWarnning
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing is the only action. This warning hands no result back.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
