''' <summary>
''' 計算モード選択ダイアログ（計算モードを持たないバージョン2.2より前のファイル用）
''' NCBaseFileOpen reads m_nCalc: C_CALC_RED1/RED2/BLUE after OK, -1 after cancel.
''' </summary>
Partial Public Class frmAskCalcMode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the two button handlers change this value, so closing the dialog any other way leaves
    ''' the -1 it starts with.
    ''' </summary>
    Public m_nCalc As Integer = -1

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If rdoBlue.Checked Then
            m_nCalc = C_CALC_BLUE
        ElseIf rdoRed2.Checked Then
            m_nCalc = C_CALC_RED2
        Else
            ' Red 1 is the fallback, taken whenever neither blue nor red 2 is checked.
            m_nCalc = C_CALC_RED1
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_nCalc = -1
        Me.Close()
    End Sub
End Class
