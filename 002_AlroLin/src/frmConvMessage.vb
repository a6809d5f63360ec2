''' <summary>
''' 旧NCベース名（K2/M2）変換確認ダイアログ
''' mdlImport.getBPNAME shows the default instance and reads bResult: True converts the names,
''' False keeps them and the import is refused afterwards.
''' </summary>
Partial Public Class frmConvMessage
    Inherits System.Windows.Forms.Form

    Public bResult As Boolean = False

    Private Sub frmConvMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bResult = False
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        bResult = True
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        bResult = False
        Me.Close()
    End Sub
End Class
