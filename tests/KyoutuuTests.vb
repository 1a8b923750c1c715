''' <summary>The common module's rules: era dates, English dates, romaji and the ini file.</summary>
Public Class KyoutuuTests

    <Fact>
    Public Sub Era_ChangesOnItsFirstDay()
        ' Each pair straddles an era change: the last day of one era and the first of the next.
        ' Format 3 gives the era initial with a two-digit month and day, and format 1 gives the
        ' era name with 年月日.
        Assert.Equal("T15/12/24", Convert_Date_Wareki(#12/24/1926#, 3))
        Assert.Equal("S1/12/25", Convert_Date_Wareki(#12/25/1926#, 3))
        Assert.Equal("S64/01/07", Convert_Date_Wareki(#1/7/1989#, 3))
        Assert.Equal("H1/01/08", Convert_Date_Wareki(#1/8/1989#, 3))
        Assert.Equal("平成31年04月30日", Convert_Date_Wareki(#4/30/2019#, 1))
        Assert.Equal("令和1年05月01日", Convert_Date_Wareki(#5/1/2019#, 1))
        Assert.Equal("明治45年07月29日", Convert_Date_Wareki(#7/29/1912#, 1))
    End Sub

    <Fact>
    Public Sub EraText_BecomesWesternAndEnglishDates()
        ' Era text with one-digit month or day is accepted, and the result is always padded to
        ' yyyy/MM/dd.
        Assert.Equal("1970/01/02", Convert_Date_Wareki2YYYYMMDD2("S45/1/2", 1))
        Assert.Equal("2019/05/01", Convert_Date_Wareki2YYYYMMDD2("R1/05/01", 1))
        Assert.Equal("1912/07/30", Convert_Date_Wareki2YYYYMMDD2("T1/7/30", 1))
        ' A missing era year or a 13th month gives an empty string instead of an exception.
        Assert.Equal("", Convert_Date_Wareki2YYYYMMDD2("/1/2", 1))
        Assert.Equal("", Convert_Date_Wareki2YYYYMMDD2("S45/13/2", 1))
        ' The English form accepts both era text and a western date, and an empty input gives an
        ' empty result.
        Assert.Equal("January 2, 1970", Convert_Date2English_string("S45/01/02", 0))
        Assert.Equal("December 15, 2026", Convert_Date2English_string("2026/12/15", 0))
        Assert.Equal("", Convert_Date2English_string("", 0))
    End Sub

    ''' <summary>
    ''' Cases for half-width kana. A small ｬｭｮ or ｧｨｪ joins the kana before it (ｷｮ→KYO, ﾌｧ→FA,
    ''' ｳﾞｧ→VA). ｯ doubles the next consonant, with ｯﾁ giving TCHI. The long mark ｰ is dropped
    ''' (ﾐｭｰ→MYU), ｦ gives O, and ﾁﾞ and ﾂﾞ give JU and ZU.
    ''' </summary>
    <Theory>
    <InlineData("ﾔﾏﾀﾞ ﾀﾛｳ", "YAMADA TAROU")>
    <InlineData("ｼﾞｭﾝﾍﾟｲ", "JUNPEI")>
    <InlineData("ｷｮｳｺ ﾁｬﾁｬ ﾐｭｰ", "KYOUKO CHACHA MYU")>
    <InlineData("ﾊｯﾄﾘ ﾏｯﾁ", "HATTORI MATCHI")>
    <InlineData("ﾌｧﾝ ﾃｨﾅ ｳｨﾙ ｼｪﾘｰ ｳﾞｧ", "FAN TINA WIRU SHERI VA")>
    <InlineData("ｦﾉ ﾁﾞｭﾂﾞｷ", "ONO JUZUKI")>
    Public Sub Romaji_FollowsHepburn(ByVal strKana As String, ByVal strRomaji As String)
        Assert.Equal(strRomaji, Convert_Romaji(strKana))
    End Sub

    <Fact>
    Public Sub Ini_ReadsDefaultsCutsAndWritesShiftJis()
        Dim strFile = AppFile("kyoutuu.ini")
        Dim sb As New System.Text.StringBuilder(256)
        IO.File.Delete(strFile)

        ' With no file at all, the default is copied out and the return value is its length in
        ' characters, 2 for 無し.
        Assert.Equal(2, GetPrivateProfileString("Option", "UserName", "無し", sb, 256, strFile))
        Assert.Equal("無し", sb.ToString)

        Assert.NotEqual(0, WritePrivateProfileString("Option", "UserName", "山田医院", strFile))
        Assert.NotEqual(0, WritePrivateProfileString("Dynamics", "DataFile", "a.mdb", strFile))
        ' Section and key names match without regard to case: "option" and "OPTION" both write
        ' into [Option], and "username" overwrites the value while the file keeps the key spelled
        ' UserName. The file is Shift_JIS with CRLF lines and a final line break, hence the empty
        ' last piece after the split.
        Assert.NotEqual(0, WritePrivateProfileString("option", "USERTEL", "03-1234", strFile))
        Assert.NotEqual(0, WritePrivateProfileString("OPTION", "username", "鈴木医院", strFile))
        Assert.Equal("[Option]|UserName=鈴木医院|USERTEL=03-1234|[Dynamics]|DataFile=a.mdb|",
                     String.Join("|", IO.File.ReadAllText(strFile, System.Text.Encoding.GetEncoding("Shift_JIS")).Split({vbCrLf}, StringSplitOptions.None)))

        ' A size of 3 leaves room for two characters and the terminator, so 鈴木医院 is cut to 鈴木.
        GetPrivateProfileString("Option", "UserName", "", sb, 3, strFile)
        Assert.Equal("鈴木", sb.ToString)
        ' A key that exists only under another section, or a section that does not exist, gives
        ' the default.
        GetPrivateProfileString("Dynamics", "UserTel", "無", sb, 256, strFile)
        Assert.Equal("無", sb.ToString)
        GetPrivateProfileString("Nothing", "DataFile", "", sb, 256, strFile)
        Assert.Equal("", sb.ToString)
    End Sub

End Class
