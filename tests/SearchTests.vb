''' <summary>
''' Searching Dynamics through the OleDb stand-in, filling the work table with
''' Put_Drug2WorkFile_Dyna and the grid with Set_Data.
''' </summary>
Public Class SearchTests

    ''' <summary>
    ''' The expected prescription dates lie ten and thirty days before today, formatted as lbDay
    ''' shows them.
    ''' </summary>
    Private ReadOnly strDay10 As String = Date.Today.AddDays(-10).ToString("yyyy/MM/dd")
    Private ReadOnly strDay30 As String = Date.Today.AddDays(-30).ToString("yyyy/MM/dd")
    ''' <summary>
    ''' Each row joins the grid cells with "|" in column order: 区, Rp, コード, 薬品名, 数量, 単位, 一般名, 一般名英,
    ''' 服用方法, 服用方法英, 薬品名英. The second row has empty generic names and both rows have an empty 薬品名英.
    ''' </summary>
    Private ReadOnly strRows10() As String = {
        "内|1|114901700001|ロキソニン錠６０ｍｇ|3|錠|ロキソプロフェンナトリウム|Loxoprofen Sodium 60mg|１日３回毎食後|3 times a day after meals|",
        "外|1|D3|モーラステープ|2|枚|||１日３回毎食後|3 times a day after meals|"}

    <Fact>
    Public Sub Search_ShowsThePatientAndTheLatestPrescriptionBeforeToday()
        Try
            Dim frm = StartWithData()
            frm.txtSCode.Text = "123"
            Assert.Empty(Answering(Sub() frm.cmdSearch.PerformClick()))

            ' Patient 123 also has a prescription dated today, loaded in
            ' ChosenDay_LoadsThatDaysPrescription, so the search must skip it and land on the day
            ' ten days back.
            Assert.Equal(strDay10, frm.lbDay.Text)
            Assert.Equal("123", frm.lbCode.Text)
            Assert.Equal("山田 太郎", frm.lbName.Text)
            Assert.Equal("ﾔﾏﾀﾞ ﾀﾛｳ", frm.lbKana.Text)
            Assert.Equal("男", frm.lbSex.Text)
            Assert.Equal("S45/01/02", frm.lbBirthDay.Text)
            Assert.Equal("YAMADA TAROU", frm.txtRomaji.Text)
            Assert.Equal(strRows10, GridRows(frm.dgvData))
            ' The work table holds the birth date as a Gregorian date even though the label shows
            ' the Showa-era form.
            Assert.Equal("1970/01/02", QueryOne(AppFile("druginfo.sdf"), "SELECT DISTINCT 生年月日 FROM 処方作業用"))

            frm.txtSCode.Text = ""
            ' Clearing the code and searching again must give only this message.
            Assert.Equal({"患者未指定|患者番号を指定して下さい。"}, Answering(Sub() frm.cmdSearch.PerformClick()))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub Previous_StepsBackOneDay_AndSaysWhenThereIsNone()
        Try
            Dim frm = StartWithData()
            frm.txtSCode.Text = "123"
            frm.cmdSearch.PerformClick()

            ' One step back from the ten-day prescription reaches the thirty-day one; this row is
            ' the only one that fills 薬品名英.
            Assert.Empty(Answering(Sub() frm.cmdSearch2.PerformClick()))
            Assert.Equal(strDay30, frm.lbDay.Text)
            Assert.Equal({"内|1|117906200001|デパス錠０．５ｍｇ|1|T|エチゾラム|Etizolam 0.5mg|１日３回毎食後|3 times a day after meals|Depas 0.5mg"},
                         GridRows(frm.dgvData))

            Assert.Equal({"前の処方日を検索|前のデータはありません。"}, Answering(Sub() frm.cmdSearch2.PerformClick()))
            ' When no earlier day is found, the date already shown is kept.
            Assert.Equal(strDay30, frm.lbDay.Text)

            ' A query that fails, here on a lost connection, finds no earlier day either.
            DynaConn.Close()
            Assert.Equal({"前の処方日を検索|前のデータはありません。"}, Answering(Sub() frm.cmdSearch2.PerformClick()))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub ChosenDay_LoadsThatDaysPrescription()
        Try
            Dim frm = StartWithData()
            frm.txtSCode.Text = "123"
            frm.cmdSearch.PerformClick()

            Dim seen = Answering(Sub() frm.cmdSyohouDay.PerformClick(),
                                 Sub(f)
                                     CType(f, frmSyohoDay).txtDay.Value = Date.Today
                                     Click("決定(&S)")(f)
                                 End Sub)
            Assert.Equal({"処方日変更|"}, seen)
            Assert.Equal(Today, frm.lbDay.Text)
            ' Today's prescription has quantity 9 and empty dosage columns, which shows it is a
            ' different record from the ten-day one.
            Assert.Equal({"内|1|114901700001|ロキソニン錠６０ｍｇ|9|錠|ロキソプロフェンナトリウム|Loxoprofen Sodium 60mg|||"}, GridRows(frm.dgvData))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub HostSetting_SwitchesTheDataFile_AndKeepsIt()
        Try
            Dim frm = StartWithData()
            Dim strDyna2 = MakeDyna("dyna2.mdb", "田中 花子")
            Answering(Sub() frm.mnuToolHOST.PerformClick(),
                      Sub(f)
                          ' The host dialog's text box is found by the path it shows for the
                          ' current data file, and the second file is entered in its place.
                          Find(Of TextBox)(f, AppFile("dyna.mdb")).Text = strDyna2
                          Click("決定(&S)")(f)
                      End Sub)
            frm.txtSCode.Text = "123"
            frm.cmdSearch.PerformClick()
            Assert.Equal("田中 花子", frm.lbName.Text)

            ' Clearing the global and reading the setting again shows that the new path was stored
            ' and not only held in memory.
            strDynaDBName = ""
            Get_Sys_Dyna()
            Assert.Equal(strDyna2, strDynaDBName)
        Finally
            CloseMain()
        End Try
    End Sub

End Class
