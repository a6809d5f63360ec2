' Stand-in for the Jet OLE DB classes of System.Data.OleDb that AlroLin calls (Mono does not implement OleDb).
' The work is done on a SQLite file through Mono.Data.Sqlite; the Jet-only SQL forms the code uses are
' rewritten by JetSql before they run. The classes sit in the global namespace (and OleDb.OleDbDataAdapter in a
' global namespace OleDb) so that they bind ahead of "Imports System.Data.OleDb".
Imports System.Data
Imports System.Data.Common
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class OleDbConnection
    Friend cn As SqliteConnection

    ''' <summary>A Jet connection string; only its Data Source is used (a "\" path works on Linux as well).</summary>
    Public Property ConnectionString As String

    Public Sub Open()
        Dim csb As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
        Dim strPath As String = CStr(csb("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
        cn = New SqliteConnection("Data Source=" & strPath & ";FailIfMissing=True")
        cn.Open()
    End Sub

    Public Sub Close()
        If cn IsNot Nothing Then cn.Close()
    End Sub

    Friend ReadOnly Property IsOpen As Boolean
        Get
            Return cn IsNot Nothing AndAlso cn.State = ConnectionState.Open
        End Get
    End Property

    Public Function CreateCommand() As OleDbCommand
        Return New OleDbCommand With {.Connection = Me}
    End Function

    Public Function BeginTransaction() As OleDbTransaction
        Return New OleDbTransaction With {.tr = cn.BeginTransaction()}
    End Function
End Class

Public Class OleDbTransaction
    Friend tr As SqliteTransaction

    Public Sub Commit()
        tr.Commit()
    End Sub

    Public Sub Rollback()
        tr.Rollback()
    End Sub
End Class

Public Class OleDbCommand
    Public Property Connection As OleDbConnection
    Public Property CommandText As String
    Public Property Transaction As OleDbTransaction
    Public ReadOnly Property Parameters As New OleDbParameterCollection

    Public Function ExecuteNonQuery() As Integer
        Using sc = Prepare()
            Return sc.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>NULL gives DBNull and no row gives Nothing, as with Jet.</summary>
    Public Function ExecuteScalar() As Object
        Using sc = Prepare()
            Return sc.ExecuteScalar()
        End Using
    End Function

    Public Function ExecuteReader() As IDataReader
        Return Prepare().ExecuteReader()
    End Function

    Friend Function Prepare() As SqliteCommand
        Dim sc As New SqliteCommand(JetSql.ToSqlite(CommandText), Connection.cn)
        If Transaction IsNot Nothing Then sc.Transaction = Transaction.tr
        For Each p In Parameters.m_List
            sc.Parameters.AddWithValue(p.Key, p.Value)
        Next
        Return sc
    End Function
End Class

''' <summary>"?" placeholders take the values in the order they were added, whatever their names.</summary>
Public Class OleDbParameterCollection
    Friend ReadOnly m_List As New List(Of KeyValuePair(Of String, Object))

    Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
        m_List.Add(New KeyValuePair(Of String, Object)(parameterName, value))
    End Sub
End Class

Public Class OleDbDataAdapter
    Public Property SelectCommand As OleDbCommand

    Public Sub New()
    End Sub

    ''' <summary>The adapter gets its own connection, opened only while it fills.</summary>
    Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
        SelectCommand = New OleDbCommand With {.CommandText = selectCommandText,
            .Connection = New OleDbConnection With {.ConnectionString = selectConnectionString}}
    End Sub

    Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
        Return Run(Function(da) da.Fill(dataSet, srcTable))
    End Function

    Public Function Fill(ByVal dataTable As DataTable) As Integer
        Return Run(Function(da) da.Fill(dataTable))
    End Function

    Private Function Run(ByVal fnFill As Func(Of SqliteDataAdapter, Integer)) As Integer
        Dim cn As OleDbConnection = SelectCommand.Connection
        Dim bOpen As Boolean = Not cn.IsOpen
        If bOpen Then cn.Open()
        Try
            Using da As New SqliteDataAdapter(SelectCommand.Prepare())
                Return fnFill(da)
            End Using
        Finally
            If bOpen Then cn.Close()
        End Try
    End Function
End Class

Namespace OleDb
    Public Class OleDbDataAdapter
        Inherits Global.OleDbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            MyBase.New(selectCommandText, selectConnectionString)
        End Sub
    End Class
End Namespace

''' <summary>Rewrites the Jet-only SQL forms AlroLin uses into SQLite with Jet's results.</summary>
Friend Module JetSql
    ''' <summary>Saved queries and the table whose qualified columns Jet resolves through them.</summary>
    Private ReadOnly m_Queries(,) As String = {{"q_PillarList", "Tm_PillarList"}}

    Friend Function ToSqlite(ByVal strSQL As String) As String
        ' String literals go out of the way first ("..." is a literal in Jet), so the rules only see SQL.
        Dim lits As New List(Of String)
        Dim sb As New Text.StringBuilder
        Dim i As Integer = 0
        Do While i < strSQL.Length
            Dim c As Char = strSQL(i)
            If c = "'"c OrElse c = """"c Then
                Dim j As Integer = i + 1
                Do While j < strSQL.Length
                    If strSQL(j) = c Then
                        If j + 1 < strSQL.Length AndAlso strSQL(j + 1) = c Then j += 1 Else Exit Do
                    End If
                    j += 1
                Loop
                Dim strText As String = strSQL.Substring(i + 1, Math.Min(j, strSQL.Length) - i - 1).Replace(c & c, c)
                lits.Add("'" & strText.Replace("'", "''") & "'")
                sb.Append(ChrW(1) & (lits.Count - 1).ToString & ChrW(2))
                i = j + 1
            ElseIf c = "["c Then
                Dim j As Integer = strSQL.IndexOf("]"c, i)
                If j < 0 Then j = strSQL.Length - 1
                sb.Append(strSQL, i, j - i + 1)
                i = j + 1
            Else
                sb.Append(c)
                i += 1
            End If
        Loop
        Dim s As String = sb.ToString

        s = Regex.Replace(s, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
        ' Jet stores True as -1.
        s = Regex.Replace(s, "(?<![<>!])=\s*TRUE\b", "<> 0", RegexOptions.IgnoreCase)
        s = Regex.Replace(s, "(?<![<>!])=\s*FALSE\b", "= 0", RegexOptions.IgnoreCase)
        For q As Integer = 0 To m_Queries.GetUpperBound(0)
            If Regex.IsMatch(s, "\b" & m_Queries(q, 0) & "\b", RegexOptions.IgnoreCase) Then
                s = Regex.Replace(s, "(\[" & m_Queries(q, 1) & "\]|\b" & m_Queries(q, 1) & "\b)\s*\.", "[" & m_Queries(q, 0) & "].", RegexOptions.IgnoreCase)
            End If
        Next
        s = TextIif(s)

        Return Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(2), Function(m) lits(CInt(m.Groups(1).Value)))
    End Function

    ''' <summary>Jet gives IIF a text column when a branch is text; SQLite types it row by row, so it is cast.</summary>
    Private Function TextIif(ByVal s As String) As String
        Dim m As Match = Regex.Match(s, "\bIIF\s*\(", RegexOptions.IgnoreCase Or RegexOptions.RightToLeft)
        Do While m.Success
            Dim args As New List(Of String)
            Dim nDepth As Integer = 0
            Dim nStart As Integer = m.Index + m.Length
            Dim j As Integer = nStart
            Do While j < s.Length
                Dim c As Char = s(j)
                If c = "("c Then
                    nDepth += 1
                ElseIf c = ")"c AndAlso nDepth > 0 Then
                    nDepth -= 1
                ElseIf nDepth = 0 AndAlso (c = ","c OrElse c = ")"c) Then
                    args.Add(s.Substring(nStart, j - nStart).Trim)
                    nStart = j + 1
                    If c = ")"c Then Exit Do
                End If
                j += 1
            Loop
            Dim rxLit As New Regex("^" & ChrW(1) & "\d+" & ChrW(2) & "$")
            If args.Count = 3 AndAlso (rxLit.IsMatch(args(1)) OrElse rxLit.IsMatch(args(2))) Then
                s = s.Substring(0, m.Index) & "CAST(iif(" & String.Join(", ", args) & ") AS TEXT)" & s.Substring(j + 1)
            End If
            m = m.NextMatch
        Loop
        Return s
    End Function
End Module
