'=========================================================
'スタンドイン: Jet OLE DB プロバイダ（System.Data.OleDb）の代わり。
'Dynamics のデータファイル（Jet, Windows 専用）を読むため、同じ名前のクラスで
'SQLite（Mono.Data.Sqlite）へ処理を渡す。Mono の System.Data.OleDb は未実装で
'例外を出し、ファイナライザでもプロセスを落とすため、このファイルを本体に
'組み込んで System.Data のクラスより先に結び付ける。
'呼び出し側が使うメンバーだけを持つ。
'=========================================================
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend sqlConn As Mono.Data.Sqlite.SqliteConnection

        '接続文字列の Data Source（引用符付き）を SQLite のファイルとして開く。
        'ファイルが無ければ作らずに Open で失敗させる（FailIfMissing）。
        Public Sub New(ByVal strConnectionString As String)
            Dim csb As New Global.System.Data.Common.DbConnectionStringBuilder
            csb.ConnectionString = strConnectionString
            Dim sqlCsb As New Mono.Data.Sqlite.SqliteConnectionStringBuilder
            'ネイティブの SQLite には MONO_IOMAP が効かないので区切り文字をここで直す
            sqlCsb.DataSource = csb("Data Source").ToString.Replace("\"c, Global.System.IO.Path.DirectorySeparatorChar)
            sqlCsb.FailIfMissing = True
            ' Only Data Source is read from the connection string. Provider and every other
            ' keyword are ignored, whereas System.Data.OleDb needs Provider to choose the engine.
            sqlConn = New Mono.Data.Sqlite.SqliteConnection(sqlCsb.ConnectionString)
        End Sub

        Public Sub Open()
            sqlConn.Open()
        End Sub

        Public Sub Close()
            sqlConn.Close()
        End Sub
    End Class

    '? のパラメータは位置で結び付くので、値だけを順に持つ
    Public Class OleDbParameterCollection
        Friend lstValue As New List(Of Object)

        Public Sub Clear()
            lstValue.Clear()
        End Sub

        Public Sub AddWithValue(ByVal strName As String, ByVal objValue As Object)
            ' The name is dropped and nothing is returned, while System.Data.OleDb's AddWithValue
            ' returns the new OleDbParameter.
            lstValue.Add(objValue)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandType As CommandType
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        '実行のたびに新しい SqliteCommand を作る（Dispose の後も読み続けるため）
        Private Function Create_Command() As Mono.Data.Sqlite.SqliteCommand
            'Access の日付リテラル #2026/12/01# は SQLite では文字列 '2026/12/01'
            Dim strSQL As String = Global.System.Text.RegularExpressions.Regex.Replace(CommandText, "#([^#]*)#", "'$1'")
            Dim sqlCmd As New Mono.Data.Sqlite.SqliteCommand(strSQL, Connection.sqlConn)
            For Each objValue As Object In Parameters.lstValue
                sqlCmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = objValue})
            Next
            Return sqlCmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using sqlCmd As Mono.Data.Sqlite.SqliteCommand = Create_Command()
                Return sqlCmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim sqlCmd As Mono.Data.Sqlite.SqliteCommand = Create_Command()
            Return New OleDbDataReader(sqlCmd, sqlCmd.ExecuteReader())
        End Function

        '開いているリーダーは閉じず、コマンドも使い続けられるよう何もしない
        Public Sub Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private sqlCmd As Mono.Data.Sqlite.SqliteCommand
        Private sqlRdr As Mono.Data.Sqlite.SqliteDataReader

        Friend Sub New(ByVal sqlCmdW As Mono.Data.Sqlite.SqliteCommand, ByVal sqlRdrW As Mono.Data.Sqlite.SqliteDataReader)
            sqlCmd = sqlCmdW
            sqlRdr = sqlRdrW
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return sqlRdr.HasRows
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return sqlRdr.IsClosed
            End Get
        End Property

        Public Function Read() As Boolean
            Return sqlRdr.Read()
        End Function

        'NULL は DBNull.Value で返す
        Default Public ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Return sqlRdr(strName)
            End Get
        End Property

        'リーダーを閉じ、この実行のために作ったコマンドも片付ける
        Public Sub Close()
            sqlRdr.Close()
            sqlCmd.Dispose()
        End Sub
    End Class

End Namespace
