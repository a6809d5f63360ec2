''' <summary>
''' Result form whose only action is closing itself when its close button is clicked; its Load
''' handler runs no code.
''' </summary>
Public Class frmImportResult

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmImportResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
