''' <summary>
''' Loads the current patient's name, kana, sex and era-style birth date from the patient master
''' into module-level strings, then copies that patient's prescription rows for one visit day into
''' the 処方作業用 working table. Dyna_Get_Patient_info must run before Put_Drug2WorkFile_Dyna, because
''' every inserted row takes its patient columns from those strings. Both functions read results
''' through the shared DynaDataRdr reader that Execute_Query_Dyna leaves behind. Drug rows are
''' inserted, and each usage row then updates the drug rows that came before it.
''' </summary>
Module basDrug_Infomation_Dyna
    ''' <summary>
    ''' Returns 0 when a patient row is read, 1 when the query gives no rows, and -1 on any
    ''' exception.
    ''' </summary>
    Public Function Dyna_Get_Patient_info() As Integer
        Dim strWSQL, wGengo As String
        Dim lngRecCount As Integer
        Dyna_Get_Patient_info = 0

        Try
            '--V1.10
            strNowPatientName = ""
            strNowPatientkana = ""
            strNowPatientSex = ""
            strNowPatientBirth = ""

            strWSQL = "SELECT 患者マスター.* " &
                    "FROM 患者マスター " &
                    "WHERE カルテ番号=" & strNowPatientCode
            lngRecCount = Execute_Query_Dyna(strWSQL, 1)

            If Not DynaDataRdr Is Nothing AndAlso DynaDataRdr.HasRows Then
                ' If several rows match, the values from the last row read are the ones kept.
                While DynaDataRdr.Read
                    If Not IsDBNull(DynaDataRdr.Item("氏名")) Then
                        strNowPatientName = DynaDataRdr.Item("氏名").ToString.Trim
                    End If
                    If Not IsDBNull(DynaDataRdr.Item("フリガナ")) Then
                        strNowPatientkana = StrConv(DynaDataRdr.Item("フリガナ").ToString.Trim, VbStrConv.Narrow + VbStrConv.Katakana)
                    End If
                    ' Any code other than "1", including an empty value, gives 女.
                    If DynaDataRdr.Item("性別コード").ToString() = "1" Then
                        strNowPatientSex = "男"
                    Else
                        strNowPatientSex = "女"
                    End If
                    ' An era name not listed here leaves the prefix empty. For example, 昭和 with 生年
                    ' 50, 月 3 and 日 1 gives "S50/3/1".
                    wGengo = ""
                    If DynaDataRdr.Item("年号").ToString = "明治" Then
                        wGengo = "M"
                    ElseIf DynaDataRdr.Item("年号").ToString = "大正" Then
                        wGengo = "T"
                    ElseIf DynaDataRdr.Item("年号").ToString = "昭和" Then
                        wGengo = "S"
                    ElseIf DynaDataRdr.Item("年号").ToString = "平成" Then
                        wGengo = "H"
                    ElseIf DynaDataRdr.Item("年号").ToString = "令和" Then
                        wGengo = "R"
                    End If
                    strNowPatientBirth = wGengo & DynaDataRdr.Item("生年").ToString + "/" _
                                         + DynaDataRdr.Item("月").ToString + "/" + DynaDataRdr.Item("日").ToString
                End While
                ' The reader is closed only on this path, where rows were found.
                DynaDataRdr.Close()
                Dyna_Get_Patient_info = 0
            Else
                Dyna_Get_Patient_info = 1
            End If

        Catch e As Exception
            Dyna_Get_Patient_info = -1
        End Try

    End Function

    ''' <summary>
    ''' The function returns the 0 set at its start, and it has no Try block of its own.
    ''' </summary>
    Public Function Put_Drug2WorkFile_Dyna(ByVal strWCode As String, ByVal strWDay As String) As Integer
        Dim strWstrSqlIP As String
        Dim strWstrSqlOPの1 As String, strWstrSqlOPの2 As String
        Dim lngRecCount As Integer
        Dim strWrecinsert, strWrecinsert2, strWrecinsert3 As String
        Dim strWCalc, strWKuBun As String, strWYakumei As String
        Dim strWCalc2, strWUCode9, strWUCode As String
        Dim strWBirth As String
        Dim strWSuryo As String
        Dim intSgn_gaiyou As Integer
        Dim strWZai As String
        Dim wstrOrderSQL As String, wstrWHERE As String, WstrSelect As String

        Put_Drug2WorkFile_Dyna = 0
        Dim i As Integer = 0
        intSgn_gaiyou = 0
        strWKuBun = ""
        strWUCode = ""
        strWUCode9 = ""
        strWYakumei = ""
        strWSuryo = ""
        strWCalc = ""
        strWCalc2 = ""
        strWZai = ""
        ' Converts the era-style birth string built by Dyna_Get_Patient_info into the date text
        ' written to 生年月日.
        strWBirth = basNetKyoutuu.Convert_Date_Wareki2YYYYMMDD2(strNowPatientBirth, 1)

        WstrSelect = "SELECT " &
            "受診投薬.カルテ番号, 受診投薬.順番, 薬マザー.厚生省コード, 薬マザー.薬名, 受診投薬.数量," &
            " 薬マザー.単位,受診投薬.区分, 受診投薬.外用, 受診投薬.薬コード,薬マザー.厚生省コードB"
        wstrWHERE = " FROM (受診投薬 LEFT JOIN 薬マザー ON 受診投薬.薬コード = 薬マザー.薬コード)" &
            " INNER JOIN 受診 ON (受診.カルテ番号 = 受診投薬.カルテ番号)" &
            " AND (受診投薬.受診コード = 受診.受診コード)"
        ' A 厚生省コード of 0 marks a usage row, and codes of 600000000 or more mark drug rows; every
        ' other code is left out.
        strWstrSqlOPの1 = " WHERE 受診投薬.カルテ番号=" & strWCode & " AND " _
            & "受診日=#" & strWDay & "# AND (薬マザー.厚生省コード=0 Or 薬マザー.厚生省コード>=600000000)"
        ' The rows are ordered so that each usage row follows the drug rows it applies to.
        wstrOrderSQL = " ORDER BY 受診投薬.受診コード, 受診投薬.順番"

        strWrecinsert = "INSERT INTO 処方作業用" & _
             " (患者番号,フリガナ,氏名,生年月日,性別,Rp," & _
             "区分,医薬品コード,医薬品コード9,医薬品名," & _
             "調剤日,数量,日数,単位コード,単位)"

        ' These patient columns are the same for every inserted row. Single quotes are doubled so
        ' that names stay valid SQL.
        strWrecinsert2 = " VALUES (" & _
            "'" & strNowPatientCode & "'," & _
            "'" & Replace(strNowPatientkana, "'", "''") & "'," & _
            "'" & Replace(strNowPatientName, "'", "''") & "'," & _
            "'" & strWBirth & "'," & _
            "'" & strNowPatientSex & "'"

        ' When intDBType is 1, no compact database is opened and the table is not emptied.
        ' Otherwise the working table is cleared, so it holds only this day's rows.
        If intDBType = 1 Then
        Else
            lngRecCount = DB_Open_Compact()
            lngRecCount = Execute_Query_Compact2("DELETE FROM 処方作業用", 0)
        End If
        '---処方
        lngRecCount = Execute_Query_Dyna(WstrSelect & wstrWHERE & strWstrSqlOPの1 & wstrOrderSQL, 1)
        If Not DynaDataRdr Is Nothing AndAlso DynaDataRdr.HasRows Then

            ' i is the Rp group number. Drug rows are inserted with the current i. A usage row
            ' updates all rows with that Rp and then moves i on. For example, drugs A and B
            ' followed by usage U give A and B Rp 1, U sets their 服用コード, and the next drug gets Rp
            ' 2.
            i = 1
            While DynaDataRdr.Read
                intSgn_gaiyou = 0
                strWKuBun = "21"
                strWCalc2 = "NULL"
                strWYakumei = ""

                Debug.Print(DynaDataRdr.Item("外用").ToString())
                ' The external-use flag is compared as the text "True", which switches 区分 from 21
                ' to 23.
                If DynaDataRdr.Item("外用").ToString() = "True" Then
                    intSgn_gaiyou = 1
                    strWKuBun = "23"
                End If

                If DynaDataRdr.Item("薬名").ToString().Length > 0 Then
                    strWYakumei = DynaDataRdr.Item("薬名").ToString()
                End If

                ' A 厚生省コードB of 12 characters or more supplies the code, and its first nine
                ' characters fill 医薬品コード9. A shorter value falls back to 薬コード with a NULL
                ' nine-digit code.
                If DynaDataRdr.Item("厚生省コードB").ToString().Length >= 12 Then
                    strWUCode = DynaDataRdr.Item("厚生省コードB").ToString()
                    strWUCode9 = "'" & strWUCode.Substring(0, 9) & "'"
                Else
                    strWUCode = DynaDataRdr.Item("薬コード").ToString()
                    strWUCode9 = "NULL"
                End If

                If DynaDataRdr.Item("区分").ToString().Length > 0 Then
                    strWZai = "'" & DynaDataRdr.Item("区分").ToString() & "'"
                Else
                    strWZai = "NULL"
                End If
                '---数量
                strWSuryo = DynaDataRdr.Item("数量").ToString()
                ' The quantity is written unquoted, so an empty value has to become the SQL
                ' keyword NULL.
                If strWSuryo.Length = 0 Then strWSuryo = "NULL"

                ' For a usage row, 数量 fills 日数 and the drug name becomes 服用方法.
                If DynaDataRdr.Item("厚生省コード").ToString() = "0" Then
                    strWUCode = DynaDataRdr.Item("薬コード").ToString()
                    strWstrSqlIP = "UPDATE 処方作業用 SET 服用コード='" & strWUCode & "'" & _
                ",日数=" & strWSuryo
                    If strWYakumei.Length > 0 Then
                        strWstrSqlIP = strWstrSqlIP & ",服用方法='" & Replace(strWYakumei, "'", "''") & "'"
                    End If
                    strWstrSqlOPの2 = " WHERE Rp=" & i.ToString().Trim()

                    lngRecCount = Put_Drug2WorkFile_Compact(strWstrSqlIP & strWstrSqlOPの2)

                    i += 1

                Else
                    ' 日数 starts at 0 and 単位コード at NULL, and the 区分 value (strWZai) fills the 単位
                    ' column.
                    strWCalc = "0"
                    strWrecinsert3 = "," & _
                        "'" & i.ToString().Trim() & "'," & _
                        strWKuBun & "," & _
                        "'" & strWUCode & "'," & _
                        strWUCode9 & "," & _
                        "'" & Replace(strWYakumei, "'", "''") & "'," & _
                        "'" & strNowSyohoDay & "'," & _
                        strWSuryo & "," & _
                        strWCalc & "," & _
                        strWCalc2 & "," & strWZai & ")"

                    lngRecCount = Put_Drug2WorkFile_Compact(strWrecinsert & strWrecinsert2 & strWrecinsert3)
                End If
            End While
        End If

        If intDBType = 1 Then
        Else
            ' The compact database is closed only in the branch that opened it.
            lngRecCount = DB_Close_Compact()
        End If

    End Function

End Module
