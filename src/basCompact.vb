''' <summary>
''' The local database druginfo.sdf (SQL Server Compact) in the program folder. As in basDYNA, one
''' connection, command and result set are shared by every caller.
''' </summary>
Module basCompact

    '======================================================================
    '   Declare area
    '======================================================================
    Public intDBType As Integer
    Public strDBFileNameCE As String
    Public strSQLCEPassword As String
    Public strConnectionStringCE As String
    Public sqlCEConn As SqlServerCe.SqlCeConnection
    Public sqlCECmd As SqlServerCe.SqlCeCommand
    Public SqlCeResultSet As SqlServerCe.SqlCeResultSet

    Public Function Create_Connection_Compact() As String

        Create_Connection_Compact = "Data Source=" & strDBFileNameCE & ";Password=" & strSQLCEPassword _
                                    & ";Persist Security Info=False"

    End Function

    ''' <summary>
    ''' Opens sqlCEConn on strConnectionStringCE and readies sqlCECmd on it. Returns 0 on success
    ''' and -1 on failure.
    ''' </summary>
    Public Function DB_Open_Compact() As Integer

        DB_Open_Compact = -1
        Try
            sqlCEConn = New SqlServerCe.SqlCeConnection(strConnectionStringCE)
            sqlCEConn.Open()
            sqlCECmd = New SqlServerCe.SqlCeCommand
            sqlCECmd.Connection = sqlCEConn
            DB_Open_Compact = 0
        Catch exp As Exception
            System.Diagnostics.Debug.Print(exp.Message)
        End Try

    End Function

    Public Function DB_Close_Compact() As Integer

        If Not sqlCEConn Is Nothing Then
            sqlCEConn.Close()
        End If
        DB_Close_Compact = 0

    End Function

    ''' <summary>
    ''' Returns 0 on success and -1 on failure. intRetFlag 0 runs a non-query; 1 and 2 leave the
    ''' rows in SqlCeResultSet for the caller to read and close (2 is scrollable).
    ''' </summary>
    Public Function Execute_Query_Compact2(ByVal strwSQL As String, _
                                           ByVal intRetFlag As Integer) As Integer

        Execute_Query_Compact2 = -1
        Try
            With sqlCECmd
                .CommandType = CommandType.Text
                .CommandText = strwSQL
                .Connection = sqlCEConn
            End With
            If intRetFlag = 0 Then
                sqlCECmd.ExecuteNonQuery()
            Else
                SqlCeResultSet = Nothing
                If intRetFlag = 2 Then
                    SqlCeResultSet = sqlCECmd.ExecuteResultSet(SqlServerCe.ResultSetOptions.Scrollable)
                Else
                    SqlCeResultSet = sqlCECmd.ExecuteResultSet(SqlServerCe.ResultSetOptions.None)
                End If
            End If
            Execute_Query_Compact2 = 0
        Catch exp As Exception
            System.Diagnostics.Debug.Print(exp.Message)
        End Try

    End Function

End Module
