Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' データグリッド状態
    ''' </summary>
    Public Class DataGridViewState

        ''' <summary>表示されている最初の行のインデックス</summary>
        Public FirstDisplayedRowIndex As Integer = -1

        ''' <summary>表示されている最初の列のインデックス</summary>
        Public FirstDisplayedColumnIndex As Integer = -1

        ''' <summary>カーソルのある行のインデックス</summary>
        Public CurrentRowIndex As Integer = -1

        ''' <summary>カーソルのある列のインデックス</summary>
        Public CurrentColumnIndex As Integer = -1

        ''' <summary>並べ替えされている列名</summary>
        Public SortColumnName As String = ""

        ''' <summary>並べ替えの方向</summary>
        Public SortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.None

        ''' <summary>選択されている行のインデックスのリスト(ただし、新規追加行のインデックスは含まない)</summary>
        Public SelectedRowIndexes As New List(Of Integer)

    End Class

End Class
