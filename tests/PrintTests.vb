''' <summary>Issuing the English prescription through Print_Sheet and the report stand-in.</summary>
Public Class PrintTests

    ''' <summary>
    ''' The options text gives the clinic name, address, phone and fax, and the expected listing
    ''' repeats them in cells P40, P41 and P42; PrinterName=Office is the printer named in the
    ''' DoPrint line that Print_PrintsAndKeepsAPdfInThePatientsFolder expects.
    ''' </summary>
    Private Const OptionIni As String = "[Option]" & vbCrLf & "UserName2=Yamada Clinic" & vbCrLf _
        & "UserAddress=1-2-3 Chiyoda, Tokyo" & vbCrLf & "UserTel=03-1111-2222" & vbCrLf & "UserFax=03-1111-3333" & vbCrLf _
        & "PrinterName=Office" & vbCrLf

    ''' <summary>
    ''' Each entry is a sheet cell address, a tab and the text expected there: row 7 holds the first
    ''' drug and row 8 its Japanese generic and brand name. The second drug has no C9 or Z9 entry,
    ''' and its C10 text starts with a space because its generic names are empty in the search data.
    ''' January 2, 1970 is the birth date the form shows as S45/01/02.
    ''' </summary>
    Private ReadOnly strListing() As String = {
        "AS2" & vbTab & "December 15, 2026",
        "E4" & vbTab & "YAMADA TAROU   山田 太郎", "AA4" & vbTab & "January 2, 1970", "AS4" & vbTab & "Male  男",
        "A7" & vbTab & "1", "C7" & vbTab & "Loxoprofen Sodium 60mg", "Z7" & vbTab & "3 Tablet",
        "AF7" & vbTab & "3 times a day after meals(１日３回毎食後)",
        "C8" & vbTab & "ロキソプロフェンナトリウム (ロキソニン錠６０ｍｇ)",
        "A9" & vbTab & "1", "AF9" & vbTab & "3 times a day after meals(１日３回毎食後)",
        "C10" & vbTab & " (モーラステープ)",
        "P40" & vbTab & "Yamada Clinic", "AO40" & vbTab & "Ichiro Sato 佐藤 一郎",
        "P41" & vbTab & "1-2-3 Chiyoda, Tokyo",
        "P42" & vbTab & "PHONE: 03-1111-2222 FAX: 03-1111-3333", "AO42" & vbTab & "sato@example.jp"}

    ''' <summary>
    ''' The issue date is fixed so that the AS2 date and the PDF file name are predictable, and the
    ''' first doctor is chosen because issuing without one is refused.
    ''' </summary>
    Private Function Searched(ByVal strIni As String, ByVal blnPreview As Boolean) As frmMain
        Dim frm = StartWithData(strIni)
        frm.txtSCode.Text = "123"
        frm.cmdSearch.PerformClick()
        frm.cmbDoctor.SelectedIndex = 0
        frm.txtCreateDay.Value = #12/15/2026#
        frm.chkPreview.Checked = blnPreview
        Return frm
    End Function

    <Fact>
    Public Sub Preview_ListsThePrescription()
        Try
            Dim frm = Searched(OptionIni, True)
            Assert.Empty(Answering(Sub() frm.cmdPrint.PerformClick()))

            ' Single fails the test if no preview form, or more than one, has this caption.
            Dim frmView = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "処方証明書")
            ' StringSplitOptions.None keeps empty entries, so a trailing line break in the listing
            ' would add an empty element and fail the comparison.
            Assert.Equal(strListing, frmView.Controls("txtListing").Text.Split({vbCrLf}, StringSplitOptions.None))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub Print_PrintsAndKeepsAPdfInThePatientsFolder()
        Dim strPdfDir = AppFile("pdf")
        ' Deleting the folder first means the PDF checked below can only come from this run.
        If IO.Directory.Exists(strPdfDir) Then IO.Directory.Delete(strPdfDir, True)
        Dim swOut As New IO.StringWriter
        Dim twOld = Console.Out
        Try
            Dim frm = Searched(OptionIni & "SaveForderName=" & strPdfDir & vbCrLf, False)
            ' Console output is captured only around the print click, so the search messages stay
            ' out of the comparison.
            Console.SetOut(swOut)
            Assert.Empty(Answering(Sub() frm.cmdPrint.PerformClick()))
            Console.SetOut(twOld)

            ' The expected output is one DoPrint line with the title and the printer from
            ' PrinterName, then the same cell listing as the preview; TrimEnd drops the final
            ' newline before splitting.
            Assert.Equal({"DoPrint" & vbTab & "処方証明書" & vbTab & "Office"}.Concat(strListing),
                         swOut.ToString.TrimEnd.Split({Environment.NewLine}, StringSplitOptions.None))
            ' Patient code 123 is padded to nine digits, and its two parent folders match 123
            ' rounded down to hundreds and to thousands; 20261215 comes from the issue date set in
            ' Searched.
            Dim strPdf = IO.Path.Combine(strPdfDir, "000000000", "000000100", "000000123", "処方箋-20261215.pdf")
            Assert.Equal(String.Join(vbCrLf, strListing) & vbCrLf, IO.File.ReadAllText(strPdf))
        Finally
            Console.SetOut(twOld)
            CloseMain()
        End Try
    End Sub

    ''' <summary>
    ''' The four print clicks should produce one message each, in the order asserted below.
    ''' </summary>
    <Fact>
    Public Sub Issue_ChecksPatientRowsRomajiAndDoctor()
        Try
            Dim frm = StartWithData()
            Dim seen = Answering(Sub() frm.cmdPrint.PerformClick())
            frm.txtSCode.Text = "124"
            frm.cmdSearch.PerformClick()
            ' Checking the kana and the Reiwa birth date (R2 is 2020) shows that patient 124 was
            ' found, so the following message comes from the missing rows and not from the search.
            Assert.Equal("ﾅｶﾑﾗ ﾊﾅｺ", frm.lbKana.Text)
            Assert.Equal("R2/03/04", frm.lbBirthDay.Text)
            seen.AddRange(Answering(Sub() frm.cmdPrint.PerformClick()))
            frm.txtSCode.Text = "123"
            frm.cmdSearch.PerformClick()
            frm.txtRomaji.Text = ""
            seen.AddRange(Answering(Sub() frm.cmdPrint.PerformClick()))
            ' A romaji name is supplied, but cmbDoctor was never set on this fresh form, so only
            ' the doctor check is left to fail.
            frm.txtRomaji.Text = "YAMADA TARO"
            seen.AddRange(Answering(Sub() frm.cmdPrint.PerformClick()))

            Assert.Equal({"開始チェック|患者検索後、実行して下さい。", "開始チェック|発行データがありません。",
                          "開始チェック|患者名のローマ字を指定して下さい。", "開始チェック|医師を指定して下さい。"}, seen)
        Finally
            CloseMain()
        End Try
    End Sub

End Class
