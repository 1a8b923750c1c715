''' <summary>
''' 共通関数（プログラムのフォルダ、INIファイル、和暦、ローマ字、ダウンロード、ZIP解凍など）。
''' INIファイルの読み書きは Windows API と同じ名前・引数の関数で行い、Shift_JIS で読み書きする。
''' </summary>
Module basNetKyoutuu

    ''' <summary>
    ''' プログラムのフォルダ。末尾に区切り文字は付かない（呼び出し側で "\ファイル名" を付ける）。
    ''' </summary>
    Public Function Get_AppPath() As String

        ' TrimEnd removes every trailing back or forward slash, so callers can append "\name" and
        ' get a single separator; a root such as "C:\" becomes "C:", and appending "\x.ini" still
        ' gives "C:\x.ini".
        Return Application.StartupPath.TrimEnd("\"c, "/"c)

    End Function

    Public Function Get_AppPath2() As String

        ' Gives the same folder as Get_AppPath; Get_PassIniName joins it with Get_AppExeName2 to
        ' name the ini.
        Return Get_AppPath()

    End Function

    ''' <summary>
    ''' 拡張子を除いたプログラムのファイル名（INIファイル名に使う）。
    ''' </summary>
    Public Function Get_AppExeName2() As String

        ' This is the assembly's name rather than the file name on disk, so the ini name does not
        ' follow a renamed exe.
        Return My.Application.Info.AssemblyName

    End Function

    ''' <summary>
    ''' INIファイルから値を読む。ファイル・セクション・キーが無ければ lpDefault を返す。
    ''' 結果は nSize - 1 文字までに切り詰めて lpReturnedString に入れ、その文字数を返す。
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

        ' The default stays the result when the file, the section or the key is absent, and also
        ' when reading fails.
        Dim strWValue As String = lpDefault
        ' Each header line resets this flag, so a key is looked for only in the lines under a
        ' header that matches lpAppName.
        Dim blnSection As Boolean = False
        Dim strW As String
        Dim intPos As Integer

        Try
            If System.IO.File.Exists(lpFileName) Then
                ' Each line is trimmed before it is tested, so indented headers and keys still
                ' match.
                For Each strW In System.IO.File.ReadAllLines(lpFileName, System.Text.Encoding.GetEncoding("Shift_JIS"))
                    strW = strW.Trim
                    ' Only the first '=' splits a line, so "Key=a=b" gives the value "a=b". A line
                    ' with no '=' (-1) or one that starts with '=' (0) is never taken as a key,
                    ' because the match needs intPos > 0.
                    intPos = strW.IndexOf("="c)
                    If strW.StartsWith("[") AndAlso strW.EndsWith("]") Then
                        ' The section name is trimmed and compared without case, so "[ pass ]"
                        ' matches "Pass".
                        blnSection = String.Equals(strW.Substring(1, strW.Length - 2).Trim, lpAppName, StringComparison.OrdinalIgnoreCase)
                    ElseIf blnSection AndAlso intPos > 0 AndAlso String.Equals(strW.Substring(0, intPos).Trim, lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                        strWValue = strW.Substring(intPos + 1).Trim
                        ' The first match in file order wins, and any later duplicate of the key
                        ' is ignored.
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ' 読めない時は既定値
        End Try

        ' Leaves room for a terminating null as the API does. With nSize 256, the capacity the
        ' callers pass, at most 255 characters are kept.
        If strWValue.Length > nSize - 1 Then
            strWValue = strWValue.Substring(0, nSize - 1)
        End If
        ' The builder is emptied first, so a reused StringBuilder holds only this value. Callers
        ' treat Length = 0 as "not set", and an empty default and an empty stored value look
        ' alike.
        lpReturnedString.Length = 0
        lpReturnedString.Append(strWValue)

        ' This is the length after truncation, not the length of the stored value.
        Return strWValue.Length

    End Function

    ''' <summary>
    ''' INIファイルに値を書く。ファイル・セクション（末尾に追加）・キー（セクションの末尾に追加）が
    ''' 無ければ作り、あれば値を置き換える。成功で 1、失敗で 0 を返す。
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

        ' This is the same encoding GetPrivateProfileString reads with, so Japanese values read
        ' back unchanged.
        Dim encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Dim lstWLines As New List(Of String)
        Dim intSection As Integer = -1  'セクション行
        Dim intLast As Integer = -1     'セクション内の最後の空行でない行
        Dim intKey As Integer = -1      'キーの行
        Dim strW As String
        Dim i, intPos As Integer

        Try
            ' With no file the list stays empty, so the section header and the key are appended
            ' and a new file is written.
            If System.IO.File.Exists(lpFileName) Then
                lstWLines.AddRange(System.IO.File.ReadAllLines(lpFileName, encSjis))
            End If

            For i = 0 To lstWLines.Count - 1
                strW = lstWLines(i).Trim
                intPos = strW.IndexOf("="c)
                If strW.StartsWith("[") AndAlso strW.EndsWith("]") Then
                    ' The loop stops at the header after the matching section. Only that section
                    ' is searched, and a later section with the same name is never changed.
                    If intSection >= 0 Then Exit For
                    If String.Equals(strW.Substring(1, strW.Length - 2).Trim, lpAppName, StringComparison.OrdinalIgnoreCase) Then
                        intSection = i
                        ' intLast starts at the header, so a key added to an empty section goes
                        ' right under it.
                        intLast = i
                    End If
                ElseIf intSection >= 0 AndAlso strW.Length > 0 Then
                    ' Blank lines do not move intLast. In "[Pass]", "A=1", "", "[X]" a new key
                    ' goes in at index 2, before the blank line that parts the sections.
                    intLast = i
                    ' Only the first matching key is changed; duplicates below it stay as they
                    ' are.
                    If intKey < 0 AndAlso intPos > 0 AndAlso String.Equals(strW.Substring(0, intPos).Trim, lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                        intKey = i
                    End If
                End If
            Next

            strW = lpKeyName & "=" & lpString
            If intSection < 0 Then
                lstWLines.Add("[" & lpAppName & "]")
                lstWLines.Add(strW)
            ElseIf intKey >= 0 Then
                ' Only the text after the first '=' is replaced, on the untrimmed line.
                ' Indentation and the key as written are kept, so "  Key = old" becomes "  Key
                ' =new".
                lstWLines(intKey) = lstWLines(intKey).Substring(0, lstWLines(intKey).IndexOf("="c) + 1) & lpString
            Else
                lstWLines.Insert(intLast + 1, strW)
            End If

            ' The whole file is rewritten, with CRLF after every line including the last.
            System.IO.File.WriteAllText(lpFileName, String.Join(vbCrLf, lstWLines.ToArray) & vbCrLf, encSjis)
            Return 1
        Catch ex As Exception
            ' Any read or write error returns 0.
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' 和暦に変換する。1: 昭和45年01月02日　3: S45/01/02
    ''' </summary>
    Public Function Convert_Date_Wareki(ByVal dtDate As Date, ByVal intStyle As Integer) As String

        Dim strGengo() As String = {"明治", "大正", "昭和", "平成", "令和"}
        Dim strGengoA() As String = {"M", "T", "S", "H", "R"}
        '各元号の初日 1868/09/08, 1912/07/30, 1926/12/25, 1989/01/08, 2019/05/01
        Dim dtStart() As Date = {#9/8/1868#, #7/30/1912#, #12/25/1926#, #1/8/1989#, #5/1/2019#}
        ' The search starts at the latest era and steps back until dtDate is on or after that
        ' era's first day. It stops at index 0, so a date before the first entry is still counted
        ' in 明治.
        Dim i As Integer = dtStart.Length - 1
        Dim strYear As String

        Do While i > 0 AndAlso dtDate < dtStart(i)
            i -= 1
        Loop
        ' The first year of an era is 1. For 1970/01/02, i stops at 2 (1926), and 1970 - 1926 + 1
        ' = 45 gives 昭和45年01月02日.
        strYear = (dtDate.Year - dtStart(i).Year + 1).ToString

        ' Any style other than 1 gives the short form.
        If intStyle = 1 Then
            Return strGengo(i) & strYear & "年" & dtDate.Month.ToString("00") & "月" & dtDate.Day.ToString("00") & "日"
        Else
            Return strGengoA(i) & strYear & "/" & dtDate.Month.ToString("00") & "/" & dtDate.Day.ToString("00")
        End If

    End Function

    ''' <summary>
    ''' "S45/1/2" や "S45/01/02"（M,T,S,H,R＋年/月/日）を西暦 "yyyy/MM/dd" にする。日付でなければ ""。
    ''' </summary>
    Public Function Convert_Date_Wareki2YYYYMMDD2(ByVal strWDay As String, ByVal intStyle As Integer) As String

        ' These are the era start years, in the same order as the letters "MTSHR".
        Dim intStartYear() As Integer = {1868, 1912, 1926, 1989, 2019}
        Dim strW() As String
        Dim dtW As Date

        Try
            ' The era letter is dropped and the rest must split into exactly year, month and day.
            strW = strWDay.Trim.Substring(1).Split("/"c)
            If strW.Length <> 3 Then Return ""
            ' An era letter that is not in "MTSHR" (case counts) gives index -1, which throws and
            ' returns "". So does an impossible day. "S45/1/2" gives 1926 + 45 - 1 = 1970, then
            ' 1970/01/02.
            dtW = New Date(intStartYear("MTSHR".IndexOf(strWDay.Trim.Chars(0))) + Integer.Parse(strW(0)) - 1, _
                           Integer.Parse(strW(1)), Integer.Parse(strW(2)))
            ' The invariant culture keeps '/' as the separator whatever the machine's date
            ' settings are.
            Return dtW.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' "yyyy/MM/dd" または和暦 "S45/01/02" を英語の日付 "January 2, 1970" にする。読めなければ ""。
    ''' </summary>
    Public Function Convert_Date2English_string(ByVal strWDay As String, ByVal intStyle As Integer) As String

        Dim strW As String = strWDay.Trim
        Dim dtW As Date

        Try
            ' A leading era letter is converted first. If that conversion fails, the resulting ""
            ' fails ParseExact below, and the result is "".
            If strW.Length > 0 AndAlso "MTSHR".IndexOf(strW.Chars(0)) >= 0 Then
                strW = Convert_Date_Wareki2YYYYMMDD2(strW, 1)
            End If
            ' "M" and "d" accept one or two digits, so "1970/1/2" and "1970/01/02" both parse.
            dtW = Date.ParseExact(strW, "yyyy/M/d", System.Globalization.CultureInfo.InvariantCulture)
            ' With the invariant culture, MMMM gives the English month name.
            Return dtW.ToString("MMMM d, yyyy", System.Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' 半角カナ（濁点・半濁点は別の文字）をヘボン式ローマ字（大文字）にする。
    ''' </summary>
    Public Function Convert_Romaji(ByVal strKana As String) As String

        ' strKey and strVal are parallel. The n-th kana maps to the n-th romaji, so a new kana
        ' needs its value at the same position in both lists.
        Dim strKey() As String = ("ｱ ｲ ｳ ｴ ｵ ｶ ｷ ｸ ｹ ｺ ｻ ｼ ｽ ｾ ｿ ﾀ ﾁ ﾂ ﾃ ﾄ ﾅ ﾆ ﾇ ﾈ ﾉ ﾊ ﾋ ﾌ ﾍ ﾎ ﾏ ﾐ ﾑ ﾒ ﾓ ﾔ ﾕ ﾖ ﾗ ﾘ ﾙ ﾚ ﾛ ﾜ ｦ ﾝ " _
            & "ｶﾞ ｷﾞ ｸﾞ ｹﾞ ｺﾞ ｻﾞ ｼﾞ ｽﾞ ｾﾞ ｿﾞ ﾀﾞ ﾁﾞ ﾂﾞ ﾃﾞ ﾄﾞ ﾊﾞ ﾋﾞ ﾌﾞ ﾍﾞ ﾎﾞ ﾊﾟ ﾋﾟ ﾌﾟ ﾍﾟ ﾎﾟ ｳﾞ").Split(" "c)
        Dim strVal() As String = ("A I U E O KA KI KU KE KO SA SHI SU SE SO TA CHI TSU TE TO NA NI NU NE NO HA HI FU HE HO MA MI MU ME MO YA YU YO RA RI RU RE RO WA O N " _
            & "GA GI GU GE GO ZA JI ZU ZE ZO DA JI ZU DE DO BA BI BU BE BO PA PI PU PE PO VU").Split(" "c)
        Dim strRtn As String = ""
        Dim strSyl As String = ""       '直前の音節のローマ字
        Dim blnTsu As Boolean = False   '直前が促音(ｯ)
        Dim strW, strV As String
        Dim i As Integer = 0
        Dim intIdx As Integer

        Do While i < strKana.Length
            '濁点・半濁点付きを先に探す
            strW = strKana.Substring(i, Math.Min(2, strKana.Length - i))
            ' The two-character form is tried first, so "ｶﾞ" becomes GA rather than ｶ followed by
            ' an unknown ﾞ. Math.Min keeps Substring in range at the last character.
            intIdx = Array.IndexOf(strKey, strW)
            If intIdx < 0 Then
                strW = strKana.Substring(i, 1)
                intIdx = Array.IndexOf(strKey, strW)
            End If
            ' The position advances by the length that matched: 2 for a voiced kana, 1 for
            ' anything else.
            i += strW.Length

            If intIdx >= 0 Then
                strSyl = strVal(intIdx)
                '促音は次の子音を重ねる（CH の前は T）
                If blnTsu AndAlso "AIUEO".IndexOf(strSyl.Chars(0)) < 0 Then
                    ' "ｶｯﾀ" gives KA + TTA = KATTA, and "ｯﾁ" gives TCHI. A vowel after ｯ doubles
                    ' nothing.
                    strSyl = If(strSyl.StartsWith("CH"), "T", strSyl.Substring(0, 1)) & strSyl
                End If
                strRtn &= strSyl
            ElseIf "ｧｨｩｪｫｬｭｮ".IndexOf(strW.Chars(0)) >= 0 Then
                '小さい文字は直前の音節を作り直す
                intIdx = "ｧｨｩｪｫｬｭｮ".IndexOf(strW.Chars(0))
                ' The previous syllable is removed from the output, to be rebuilt with the small
                ' kana. If nothing came before, strSyl is "" and nothing is removed.
                strRtn = strRtn.Substring(0, strRtn.Length - strSyl.Length)
                ' Indices 5 to 7 are ｬｭｮ. ｷｮ gives "KI" → K + Y + O = KYO, ｼｬ gives "SHI" → SHA,
                ' and ｼﾞｮ gives "JI" → JO.
                If intIdx >= 5 Then
                    strV = "AUO".Substring(intIdx - 5, 1)
                    If strSyl.EndsWith("SHI") OrElse strSyl.EndsWith("CHI") OrElse strSyl.EndsWith("JI") Then
                        strSyl = strSyl.Remove(strSyl.Length - 1) & strV
                    ElseIf strSyl.Length > 1 AndAlso strSyl.EndsWith("I") Then
                        strSyl = strSyl.Remove(strSyl.Length - 1) & "Y" & strV
                    Else
                        strSyl = strSyl & "Y" & strV
                    End If
                Else
                    strV = "AIUEO".Substring(intIdx, 1)
                    ' Small ｧ to ｫ replace the vowel: ｳｨ gives WI, ﾌｧ gives FA, and ｳﾞｧ gives VA.
                    If strSyl = "U" Then
                        strSyl = "W" & strV
                    ElseIf strSyl.Length > 0 AndAlso "AIUEO".IndexOf(strSyl.Chars(strSyl.Length - 1)) >= 0 Then
                        strSyl = strSyl.Remove(strSyl.Length - 1) & strV
                    Else
                        strSyl = strSyl & strV
                    End If
                End If
                ' The rebuilt syllable stays in strSyl, so a further small kana works on it.
                strRtn &= strSyl
            Else
                'ｯ と ｰ は何も出さない。空白などはそのまま
                strSyl = ""
                ' Long vowels are dropped, so ｺｰﾋｰ gives KOHI. Other characters pass through
                ' unchanged, and because strSyl is cleared, a small kana after them removes
                ' nothing.
                If strW <> "ｯ" AndAlso strW <> "ｰ" Then
                    strRtn &= strW
                End If
            End If
            ' The flag lasts for one character only: the one right after ｯ.
            blnTsu = (strW = "ｯ")
        Loop

        Return strRtn

    End Function

    ''' <summary>
    ''' ファイルをダウンロードして置き換える。成功で ""、失敗でエラーメッセージを返す。
    ''' </summary>
    Public Function DownLoadFile_VBOnly(ByVal strURL As String, ByVal strLocalName As String) As String

        Try
            ' No user name or password, no progress UI, a 100000 ms connection timeout, and any
            ' existing local file is overwritten.
            My.Computer.Network.DownloadFile(strURL, strLocalName, "", "", False, 100000, True)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function

    ''' <summary>
    ''' ZIPファイルをパスワード付きでフォルダに解凍する（上書き）。成功で 0、失敗で -1。
    ''' </summary>
    Public Function unZip_File(ByVal strZipName As String, ByVal strFolder As String, ByVal strPassword As String) As Integer

        Try
            ' Using releases the zip file even when extraction throws. Any failure, such as a
            ' wrong password, returns -1.
            Using zipW As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(strZipName)
                zipW.Password = strPassword
                zipW.ExtractAll(strFolder, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
            End Using
            Return 0
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' フォルダを親フォルダごと作る。成功で 0、失敗で -1。
    ''' </summary>
    Public Function Create_Forder(ByVal strForder As String) As Integer

        Try
            ' CreateDirectory also succeeds when the folder already exists, so 0 is returned then
            ' too.
            System.IO.Directory.CreateDirectory(strForder)
            Return 0
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' コマンドラインの引数。
    ''' </summary>
    Public Function Get_CommandLine() As String

        ' Command() gives the arguments as one string, without the program's own path.
        Return Command()

    End Function

End Module
