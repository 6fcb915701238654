Imports Npgsql

''' <summary>
''' ORCA(PostgreSQL)への接続と、SQL実行の共通モジュール。
''' 接続(NpgsqlConn)とコマンド(NpgsqlCmd)は frmMain_Load で作られ、全画面で共用します。
''' </summary>
Module basNpgsql

    Public strNpgsqlConnection As String = ""
    Public NpgsqlConn As NpgsqlConnection
    Public NpgsqlCmd As NpgsqlCommand
    Public NpgsqlDataRdr As NpgsqlDataReader
    Public NpgsqlConnOpen As Boolean = False

    '接続文字列の作成
    Public Function Create_Connection_Npgsql2() As String

        ' The server, ID, password and timeout come from basORCA, while the port is fixed at 5432
        ' and the database at orca.
        Return "Server=" & basORCA.strORCAIPAddress & ";Port=5432;Database=orca;User Id=" & basORCA.strORCA_DBID & _
               ";Password=" & basORCA.strORCA_DBPass & ";Command Timeout=" & basORCA.intORCA_DBTimeOut.ToString

    End Function

    'SQL実行 (intMode 1:NpgsqlDataRdrに結果を開いたまま返す 0:更新件数を返す)
    Public Function Execute_QueryNpgSQL(ByVal strSQL As String, ByVal intMode As Integer) As Integer
        Dim intRtn As Integer = 0

        ' 前回の読込で開いたままのリーダーは、共用の接続を使う前に閉じます
        If NpgsqlDataRdr IsNot Nothing AndAlso Not NpgsqlDataRdr.IsClosed Then NpgsqlDataRdr.Close()

        ' One shared command serves every call, so each call replaces the previous SQL and rebinds
        ' the shared connection.
        NpgsqlCmd.Connection = NpgsqlConn
        NpgsqlCmd.CommandText = strSQL

        ' Mode 1 returns 0 and leaves the reader open in NpgsqlDataRdr for the caller until the
        ' next call closes it; any other mode returns the affected-row count, and database
        ' exceptions reach the caller.
        If intMode = 1 Then
            NpgsqlDataRdr = NpgsqlCmd.ExecuteReader()
        Else
            intRtn = NpgsqlCmd.ExecuteNonQuery()
        End If

        Return intRtn

    End Function

End Module
