' A form that closes itself when its picture is clicked.
Option Strict Off
Option Explicit On
Public Class frmImage
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clicking the picture dismisses the form, the same as cancel does.
    ''' </summary>
    Private Sub picAnchor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAnchor.Click
        Me.Close()
    End Sub
End Class
