'=========================================================
'スタンドイン: SQL Server Compact（System.Data.SqlServerCe）の代わり。
'SQL Server Compact は Windows のネイティブエンジンなので、同じ名前のクラスで
'SQLite（Mono.Data.Sqlite）へ処理を渡す。呼び出し側が使うメンバーだけを持つ。
'=========================================================
Namespace System.Data.SqlServerCe

    Public Enum ResultSetOptions
        None = 0
        Scrollable = 2
    End Enum

    Public Class SqlCeConnection
        Friend sqlConn As Mono.Data.Sqlite.SqliteConnection

        '接続文字列の Data Source を SQLite のファイルとして開く。
        'Password は使わない（SQLite のファイルは暗号化していない）。
        'ファイルが無ければ作らずに Open で失敗させる（FailIfMissing）。
        Public Sub New(ByVal strConnectionString As String)
            Dim csb As New System.Data.Common.DbConnectionStringBuilder
            csb.ConnectionString = strConnectionString
            Dim sqlCsb As New Mono.Data.Sqlite.SqliteConnectionStringBuilder
            'ネイティブの SQLite には MONO_IOMAP が効かないので区切り文字をここで直す
            sqlCsb.DataSource = csb("Data Source").ToString.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
            sqlCsb.FailIfMissing = True
            sqlConn = New Mono.Data.Sqlite.SqliteConnection(sqlCsb.ConnectionString)
        End Sub

        Public Sub Open()
            sqlConn.Open()
        End Sub

        Public Function BeginTransaction() As SqlCeTransaction
            Return New SqlCeTransaction(sqlConn.BeginTransaction())
        End Function

        '確定していないトランザクションは閉じると取り消される
        Public Sub Close()
            sqlConn.Close()
        End Sub
    End Class

    Public Class SqlCeTransaction
        Friend sqlTran As Mono.Data.Sqlite.SqliteTransaction

        Friend Sub New(ByVal sqlTranW As Mono.Data.Sqlite.SqliteTransaction)
            sqlTran = sqlTranW
        End Sub

        Public Sub Commit()
            sqlTran.Commit()
        End Sub
    End Class

    Public Class SqlCeCommand
        Private sqlCmd As New Mono.Data.Sqlite.SqliteCommand
        Private sqlCeConn As SqlCeConnection
        Private sqlCeTran As SqlCeTransaction

        Public Property CommandType As CommandType
            Get
                Return sqlCmd.CommandType
            End Get
            Set(ByVal value As CommandType)
                sqlCmd.CommandType = value
            End Set
        End Property

        Public Property CommandText As String
            Get
                Return sqlCmd.CommandText
            End Get
            Set(ByVal value As String)
                sqlCmd.CommandText = value
            End Set
        End Property

        Public Property Connection As SqlCeConnection
            Get
                Return sqlCeConn
            End Get
            Set(ByVal value As SqlCeConnection)
                sqlCeConn = value
                ' Setting Nothing throws here, while System.Data.SqlServerCe accepts a Nothing
                ' connection.
                sqlCmd.Connection = value.sqlConn
            End Set
        End Property

        Public Property Transaction As SqlCeTransaction
            Get
                Return sqlCeTran
            End Get
            Set(ByVal value As SqlCeTransaction)
                sqlCeTran = value
                sqlCmd.Transaction = value.sqlTran
            End Set
        End Property

        '@p0 などの名前付きパラメータは SQLite でもそのまま使える
        Public ReadOnly Property Parameters As Mono.Data.Sqlite.SqliteParameterCollection
            Get
                Return sqlCmd.Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return sqlCmd.ExecuteNonQuery()
        End Function

        Public Function ExecuteResultSet(ByVal options As ResultSetOptions) As SqlCeResultSet
            ' options is ignored and every result set is a forward-only reader. Scrollable gives
            ' no way back, as ReadFirst and ReadPrevious do in System.Data.SqlServerCe; only Read
            ' moves forward.
            Return New SqlCeResultSet(sqlCmd.ExecuteReader())
        End Function
    End Class

    Public Class SqlCeResultSet
        Private sqlRdr As Mono.Data.Sqlite.SqliteDataReader

        Friend Sub New(ByVal sqlRdrW As Mono.Data.Sqlite.SqliteDataReader)
            sqlRdr = sqlRdrW
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return sqlRdr.HasRows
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

        Public Sub Close()
            sqlRdr.Close()
        End Sub
    End Class

End Namespace
