''' <summary>
''' 柱型の地中梁からの突出長（cm）入力ダイアログ
''' The caller fills txtValue before ShowDialog and reads bResult and dValue afterwards.
''' </summary>
Partial Public Class frmJutOut
    Inherits System.Windows.Forms.Form

    Public bResult As Boolean = False
    Public dValue As Double = 0

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The length is kept as a whole number of cm (m_pillar.nJutOutLength is an Integer).
        If Not IsNumeric(txtValue.Text) OrElse CDbl(txtValue.Text) < 0 OrElse CDbl(txtValue.Text) <> Int(CDbl(txtValue.Text)) Then
            MsgBox("突出長は0以上の整数(cm)で入力して下さい。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        dValue = CDbl(txtValue.Text)
        bResult = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bResult = False
        Me.Close()
    End Sub
End Class
