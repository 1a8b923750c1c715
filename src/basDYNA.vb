' Holds the shared OleDb state for a Jet database file, plus helpers around it. The file path is
' read from and written to an ini file beside the executable, then turned into a connection
' string. Queries go through one shared command and one shared reader: callers add positional
' parameters to DynaCmd, call Execute_Query_Dyna, read DynaDataRdr and close it. DynaConn and
' DynaCmd must already exist and be open before any query runs. The date helpers check 8-character
' day strings and reformat them.
Option Strict On
Option Explicit On

Imports Ionic.Zip

Module basDYNA

    '======================================================================
    '   Declare area
    '======================================================================
    Public strDynaDBName As String
    Public strDynaConnection As String
    Public DynaConn As OleDb.OleDbConnection
    Public DynaCmd As OleDb.OleDbCommand
    ''' <summary>
    ''' Only one reader is tracked, so a caller must finish with it before the next query replaces
    ''' it.
    ''' </summary>
    Public DynaDataRdr As OleDb.OleDbDataReader
    Public DynaConnOpen As Boolean

    ''' <summary>
    ''' Splits the string 4-2-2 with slashes and keeps the result only if IsDate accepts it. Blank
    ''' input and the exact value 99999999 give an empty string. For example, 12345678 becomes
    ''' 1234/56/78, which IsDate rejects, so the result is empty. Non-blank input needs at least 8
    ''' characters for the Substring calls.
    ''' </summary>
    Public Function Convert_DynaDate(ByVal strwDay As String) As String

        Dim strwNewDay As String = ""
        If strwDay.Trim.Length = 0 Then
        ElseIf strwDay = "99999999" Then
        Else
            strwNewDay = strwDay.Substring(0, 4) & "/" & strwDay.Substring(4, 2) & "/" & strwDay.Substring(6, 2)
            If IsDate(strwNewDay) = False Then
                strwNewDay = ""
            End If

        End If
        Convert_DynaDate = strwNewDay

    End Function

    ''' <summary>
    ''' Makes the same checks as Convert_DynaDate, then passes a valid result as a DateTime to
    ''' Convert_Date_Wareki with format code 1.
    ''' </summary>
    Public Function Convert_DynaDate_Wareki(ByVal strwDay As String) As String

        Dim strwNewDay As String = ""
        If strwDay.Trim.Length = 0 Then
        ElseIf strwDay = "99999999" Then
        Else
            strwNewDay = strwDay.Substring(0, 4) & "/" & strwDay.Substring(4, 2) & "/" & strwDay.Substring(6, 2)
            If IsDate(strwNewDay) = False Then
                strwNewDay = ""
            Else
                strwNewDay = Convert_Date_Wareki(Convert.ToDateTime(strwNewDay), 1)
            End If

        End If
        Convert_DynaDate_Wareki = strwNewDay

    End Function
    ''' <summary>
    ''' Identical to Convert_DynaDate_Wareki except that it passes format code 3.
    ''' </summary>
    Public Function Convert_DynaDate_Wareki2(ByVal strwDay As String) As String

        Dim strwNewDay As String = ""
        If strwDay.Trim.Length = 0 Then
        ElseIf strwDay = "99999999" Then
        Else
            strwNewDay = strwDay.Substring(0, 4) & "/" & strwDay.Substring(4, 2) & "/" & strwDay.Substring(6, 2)
            If IsDate(strwNewDay) = False Then
                strwNewDay = ""
            Else
                strwNewDay = Convert_Date_Wareki(Convert.ToDateTime(strwNewDay), 3)
            End If

        End If
        Convert_DynaDate_Wareki2 = strwNewDay

    End Function
    Public Function Convert_DynaBirth(ByVal strwGengo As String, ByVal strWYear As String, ByVal strWMonth As String, ByVal strWDay As String) As String

        Dim strwNewDay As String = ""

        Convert_DynaBirth = strwNewDay

    End Function

    ''' <summary>
    ''' Builds the Jet 4.0 OLE DB string from the module-level strDynaDBName rather than a
    ''' parameter, so the path must be loaded first. The path is wrapped in double quotes so it may
    ''' contain spaces. The password clause is added only when strWDBPass is non-empty.
    ''' </summary>
    Public Function Create_ConnectionStringDyna(ByVal strWDBPass As String) As String

        Dim strWQ As String = """"

        If strWDBPass.Length = 0 Then
            Create_ConnectionStringDyna = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strWQ & strDynaDBName & strWQ
        Else
            Create_ConnectionStringDyna = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strWQ _
                                            & strDynaDBName & strWQ _
                                            & ";Jet OLEDB:Database Password=" & strWDBPass
        End If


    End Function
    ''' <summary>
    ''' Runs strwSQL on the shared DynaCmd and DynaConn, using whatever parameters the caller
    ''' already added. intRetFlag 0 runs it as a non-query. Any other value opens DynaDataRdr for
    ''' the caller to read and close. Returns 0 on success, overwriting the affected-row count, and
    ''' -1 when anything throws.
    ''' </summary>
    Public Function Execute_Query_Dyna(ByVal strwSQL As String, _
                                           ByVal intRetFlag As Integer) As Integer

        Execute_Query_Dyna = -1

        Try

            ' The previous reader is closed before its variable is replaced by the new query's
            ' reader.
            If Not DynaDataRdr Is Nothing Then
                If DynaDataRdr.IsClosed = False Then
                    DynaDataRdr.Close()
                End If
            End If
            With DynaCmd
                .CommandType = CommandType.Text
                .CommandText = strwSQL
                .Connection = DynaConn
            End With
            If intRetFlag = 0 Then
                Execute_Query_Dyna = DynaCmd.ExecuteNonQuery()
            Else
                DynaDataRdr = DynaCmd.ExecuteReader()
            End If
            DynaCmd.Dispose()
            Execute_Query_Dyna = 0
        Catch exp As Exception
            Execute_Query_Dyna = -1
            ' No reader is left from an earlier query, so callers see no rows.
            DynaDataRdr = Nothing
            System.Diagnostics.Debug.Print(exp.Message)
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Reads key DataFile in section Dynamics of &lt;startup folder&gt;\&lt;exe name&gt;.ini into
    ''' strDynaDBName, through a 256-character buffer. A missing key gives an empty path. Always
    ''' returns 0.
    ''' </summary>
    Public Function Get_Sys_Dyna() As Integer

        Dim strAppPath As String
        Dim sb As System.Text.StringBuilder = _
            New System.Text.StringBuilder
        Const BufferSize As Integer = 256
        Dim lngRet As Integer

        sb.Capacity = BufferSize

        strAppPath = Application.StartupPath
        If strAppPath.EndsWith("\") = False Then
            strAppPath = strAppPath & "\"
        End If
        strAppPath = strAppPath & Get_AppExeName2() & ".ini"

        lngRet = GetPrivateProfileString("Dynamics", "DataFile", "", sb, sb.Capacity, strAppPath)
        strDynaDBName = sb.ToString

        Get_Sys_Dyna = 0

    End Function

    ''' <summary>
    ''' Returns the latest 受診日 before strWDay for chart number strWCode, counting only visits that
    ''' have a matching 受診投薬 row. Returns an empty string when nothing is found or the query fails.
    ''' </summary>
    Public Function Get_ZenkaiSyohoDay(ByVal strWCode As String, ByVal strWDay As String) As String

        Dim lngRet As Integer
        Dim strWRet As String = ""
        Dim strSQL As String
        Dim strWSQL1 As String
        Dim strWSQL2 As String


        strSQL = "SELECT 受診.受診日 FROM 受診 INNER JOIN 受診投薬 ON (受診.カルテ番号 = 受診投薬.カルテ番号) AND (受診.受診コード = 受診投薬.受診コード)"
        strWSQL1 = " WHERE 受診.カルテ番号=?" _
                         & " AND 受診.受診日<?"
        ' Grouping collapses several drug rows on one day, and descending order puts the latest
        ' day first, so the loop reads one row and stops.
        strWSQL2 = " group by 受診.受診日 ORDER BY 受診.受診日 DESC"
        ' OleDb binds ? markers by position, so the code must be added before the day to match the
        ' WHERE clause order.
        DynaCmd.Parameters.Clear()
        DynaCmd.Parameters.AddWithValue("?", strWCode)
        DynaCmd.Parameters.AddWithValue("?", strWDay)
        Try
            lngRet = Execute_Query_Dyna(strSQL & strWSQL1 & strWSQL2, 1)
        Finally
            ' Cleared even on failure, so the next query on the shared command does not inherit
            ' these values.
            DynaCmd.Parameters.Clear()
        End Try

        If DynaDataRdr Is Nothing OrElse Not DynaDataRdr.HasRows() Then
        Else

            Do While DynaDataRdr.Read() = True

                strWRet = DynaDataRdr("受診日").ToString
                Exit Do

            Loop

            DynaDataRdr.Close()
        End If


        Get_ZenkaiSyohoDay = strWRet

    End Function

    ''' <summary>
    ''' Writes strDynaDBName back to the same ini key that Get_Sys_Dyna reads, so a path changed at
    ''' run time is kept for the next start.
    ''' </summary>
    Public Function Put_Sys_Dyna() As Integer

        Dim strAppPath As String
        Dim lngRet As Integer

        strAppPath = Application.StartupPath
        If strAppPath.EndsWith("\") = False Then
            strAppPath = strAppPath & "\"
        End If
        strAppPath = strAppPath & Get_AppExeName2() & ".ini"

        lngRet = WritePrivateProfileString("Dynamics", "DataFile", strDynaDBName, strAppPath)

        Put_Sys_Dyna = 0

    End Function
End Module
