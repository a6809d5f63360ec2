Imports System.Data.OleDb

Module mdlDB
    ''' <summary>
    ''' One connection is shared by every function here. initConnectionString must open it before
    ''' any query runs.
    ''' </summary>
    Private g_cn As New OleDbConnection                 'データベース接続オブジェクト

    '概要/   初期DB接続を試みる
    '
    '引数/   strConnection  接続に使用する文字列
    '
    '戻り値/ 正常なら真 異常なら偽
    '
    Public Function initConnectionString(ByVal strConnection As String) As Boolean
        Dim Ret As Boolean = True
        Dim cmd = g_cn.CreateCommand

        ' If opening fails, the full exception is shown and False is returned. The connection
        ' stays closed.
        Try
            'ｵｰﾌﾟﾝ処理

            g_cn.ConnectionString = strConnection
            g_cn.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Ret = False
        End Try

        Return Ret
    End Function

    '概要/   データベース接続クローズ処理
    '
    '戻り値/ 正常なら真 異常なら偽
    '
    Public Function closeDBConnection() As Boolean
        Dim Ret As Boolean = True
        Try
            g_cn.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Ret = False
        End Try
        Return Ret
    End Function

    '概要/   スカラーデータを取得する
    '
    '引数/   strSQL      スカラー取得 Select文
    '
    '戻り値/ 1行1列データ
    '
    Public Function execSQLScalar(ByVal strSQL As String) As String
        Dim Ret = ""
        Dim cmd = g_cn.CreateCommand

        '---------------------------------------
        '   SQL実行
        Try
            cmd.CommandText = strSQL
            ' A null result comes back as "". Because errors also return "", callers cannot tell
            ' an empty result from a failure.
            Ret = objToStr(cmd.ExecuteScalar())
        Catch ex As Exception
            MessageBox.Show("execSQLScalar SQL文【 " & strSQL & " 】処理でエラーが発生しました。" & vbCrLf & ex.Message, "確認")
        End Try

        Return Ret
    End Function

    '概要/   insert、update、delete文を実行する
    '
    '引数/   strSQL      更新系 SQL文
    '
    '戻り値/ 正常なら真 異常なら偽
    '
    Public Function execSQL(ByVal strSQL As String) As Boolean
        Dim Ret = True
        Dim cmd = g_cn.CreateCommand

        ' This sits outside the Try, so a failure to begin the transaction goes to the caller
        ' instead of showing a message.
        cmd.Transaction = g_cn.BeginTransaction()

        '---------------------------------------
        '   SQL実行
        Try
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            cmd.Transaction.Commit()

        Catch ex As Exception
            ' The rollback undoes any partial change before False is returned.
            cmd.Transaction.Rollback()
            MessageBox.Show("execSQL SQL文【 " & strSQL & " 】処理でエラーが発生しました。" & vbCrLf & ex.Message, "確認")
            Ret = False
        End Try

        Return Ret
    End Function

    '概要/   データリーダーのオブジェクトを生成する
    '
    '引数/   strSQL      SQL文
    '
    '戻り値/ データリーダー
    '
    Public Function execSQLReader(ByVal strSQL As String) As Object
        Dim Ret As Object
        Dim cmd = g_cn.CreateCommand

        '---------------------------------------
        '   SQL実行
        Try
            cmd.CommandText = strSQL
            ' The returned reader keeps using the shared connection, so the caller owns it and
            ' must close it. On error Nothing is returned.
            Ret = cmd.ExecuteReader()
        Catch ex As Exception
            MessageBox.Show("execSQLReader SQL文【 " & strSQL & " 】処理でエラーが発生しました。" & vbCrLf & ex.Message, "確認")
            Ret = Nothing
        End Try

        Return Ret
    End Function

    '概要/   SQLを実行し、データ数を返す
    '
    '引数/   strSQL      SQL文
    '
    '戻り値/ データ件数
    '
    Public Function getSQLCount(ByVal strSQL As String) As Integer
        Dim ds As New DataSet
        Dim ad As New OleDbDataAdapter
        Dim cmd As OleDbCommand
        Dim strTblName As String
        Dim count = 0

        cmd = g_cn.CreateCommand
        strTblName = "t_TblName"

        '---------------------------------------
        'SQL実行
        Try
            cmd.CommandText = strSQL
            ad.SelectCommand = cmd
            ds.Clear()
            ' Every row is loaded just to be counted. The result is 0 both for no rows and on
            ' error.
            ad.Fill(ds, strTblName)
            count = ds.Tables(strTblName).Rows.Count
        Catch ex As Exception
            MessageBox.Show("SQL文【 " & strSQL & " 】処理でエラーが発生しました。" & vbCrLf & ex.Message, "確認")
        End Try

        Return count
    End Function

    '概要/   データテーブルを取得する
    '
    '引数/   dt          データテーブル（IN,OUT）
    '        da          データアダプタ（IN）
    '        tableName   データテーブル名（IN）
    '        strSQL      処理文（IN）
    '
    Public Sub getDataTable(ByRef dt As DataTable, ByVal da As OleDbDataAdapter, ByVal tableName As String, ByVal strSQL As String)
        Dim cmd As OleDbCommand
        Dim ds As New DataSet

        cmd = g_cn.CreateCommand
        Try
            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            da.Fill(ds, tableName)
            ' dt is assigned only on success, so on error it keeps whatever the caller passed in.
            dt = ds.Tables(tableName)
        Catch ex As Exception
            MessageBox.Show("SQL文【 " & strSQL & " 】処理でエラーが発生しました。" & vbCrLf & ex.Message, "確認")
        End Try
    End Sub

    '概要/   指定フィールドの最大値を取得する
    '
    '引数/   strTable   テーブル名
    '        strField   フィールド名
    '
    '戻り値/ 最大値
    '
    Public Function GetMaxID(ByVal strTable As String, ByVal strField As String) As Integer
        ' MAX on an empty table gives null, which becomes "" and then Val gives 0. For example,
        ' "42" becomes 42.
        GetMaxID = CInt(Val(execSQLScalar("SELECT MAX(" & strField & ") FROM " & strTable)))
    End Function

    '概要/   object文字変換処理
    '
    '引数/   objVal オブジェクト
    '
    '戻り値/ 文字列
    '
    Public Function objToStr(ByVal objVal As Object) As String
        If IsDBNull(objVal) OrElse objVal = Nothing Then
            objToStr = ""
        Else
            Try
                objToStr = objVal.ToString()
            Catch ex As Exception
                objToStr = ""
            End Try
        End If
    End Function

    '概要/   シングルクォーテション置換処理
    '
    '引数/   strValue DB項目値        文字列
    '
    '戻り値/ シングルクォーテション置換済み文字列
    '
    Public Function replaceStrQuot(ByVal strValue As String) As String
        replaceStrQuot = ""

        ' Single quotes are doubled for SQL literals, so O'Neil becomes O''Neil.
        If InStr(strValue, "'") > 0 Then
            replaceStrQuot = Replace(strValue, "'", "''")
        Else
            replaceStrQuot = strValue
        End If
    End Function
End Module
