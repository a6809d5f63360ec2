''' <summary>
''' インポート時上書き確認ダイアログ
''' </summary>
Partial Public Class frmOverLoad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by the caller after the dialog closes; it stays False unless OK is clicked, so closing
    ''' another way reads as a cancel.
    ''' </summary>
    Public m_bret As Boolean = False

    Private Sub frmOverLoad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '   初期処理
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Set before Close so the flag already holds the answer when the caller reads it.
        m_bret = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bret = False
        Me.Close()
    End Sub
End Class
