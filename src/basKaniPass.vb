''' <summary>
''' 簡易プロテクト: the trial period and the registered password, kept in the program's ini.
''' </summary>
Module basKaniPass

    Public intFreeDay As Integer        '試用日数
    Public strProductID1 As String      '製品ID
    Public strProductID2 As String
    Public intPassHoushiki As Integer   'パスワード方式
    Public strMemberHP As String        'パスワードを取得する会員ページ
    Public intUserComplet As Integer    '-1:終了 0:試用 1:登録済み

    Public Function Get_PassIniName() As String
        Get_PassIniName = Get_AppPath2() & "\" & Get_AppExeName2() & ".ini"
    End Function

    ''' <summary>
    ''' The days of the trial left on dtToday: intFreeDay less the days since the first start, which
    ''' is kept in the ini on the first call. A first-start date that cannot be read, or that lies
    ''' after dtToday, leaves no days.
    ''' </summary>
    Public Function Get_FreeDayLeft(ByVal dtToday As Date) As Integer
        Dim sb As New System.Text.StringBuilder(256)
        Dim dtFirst As Date
        Dim lngRet As Integer

        lngRet = GetPrivateProfileString("Pass", "FirstDay", "", sb, sb.Capacity, Get_PassIniName())
        If sb.Length = 0 Then
            dtFirst = dtToday.Date
            lngRet = WritePrivateProfileString("Pass", "FirstDay", dtFirst.ToString("yyyyMMdd"), Get_PassIniName())
        ElseIf Date.TryParseExact(sb.ToString, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dtFirst) = False _
            OrElse dtFirst > dtToday.Date Then
            Return 0
        End If

        Return Math.Max(0, intFreeDay - CInt((dtToday.Date - dtFirst).TotalDays))
    End Function

    Public Function Check_Password(ByVal strPass As String) As Boolean
        Check_Password = KaniPass.KaniPassCheck.Check(strPass, strProductID1, strProductID2, intPassHoushiki)
    End Function

End Module
