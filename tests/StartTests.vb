''' <summary>The start, the first-start prompt for the data file, the doctors, and the exit.</summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStart_RunsAsTrial_AsksForTheDataFile_AndLoadsDoctors()
        ' The doctor row with a NULL Japanese name is expected to be left out of cmbDoctor.
        ResetAppDir("INSERT INTO 医師名 VALUES ('佐藤 一郎', 'Ichiro Sato', ''), (NULL, 'Nobody', ''), ('鈴木 花子', 'Hanako Suzuki', '');")
        Dim strDyna = MakeDyna()
        Try
            Dim seen = StartMain(strDyna)
            Dim frm = MainForm

            ' On a first start the license check, then the data-file prompt, then the host dialog
            ' are expected, in that order.
            Assert.Equal({"ライセンス認証|", "初回起動|Dynamicsの接続設定を行って下さい。", "ホスト設定|"}, seen)
            Assert.Equal("英文　処方箋発行支援 Dyna - 試用中", frm.Text)
            ' The numbers 01 and 02 run on after the NULL row is dropped, so 鈴木 花子 gets 02.
            Assert.Equal({"01佐藤 一郎", "02鈴木 花子"}, frm.cmbDoctor.Items.Cast(Of String))
            Assert.Equal({"区", "Rp", "コード", "薬品名", "数量", "単位", "一般名", "一般名英", "服用方法", "服用方法英", "薬品名英"},
                         frm.dgvData.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
            ' No manual.pdf exists in the program folder here, so the manual menu item stays
            ' disabled.
            Assert.False(frm.mnuHelpManual.Enabled)
            strDynaDBName = ""
            Get_Sys_Dyna()
            Assert.Equal(strDyna, strDynaDBName)

            frm.cmdEnd.PerformClick()
            Assert.True(frm.IsDisposed)
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub Manual_IsOfferedWhenItIsInTheProgramFolder_AndAboutOpens()
        ' A file holding only a PDF header is enough to make the manual menu item available.
        IO.File.WriteAllText(AppFile("manual.pdf"), "%PDF-1.4")
        Try
            Dim frm = StartWithData()
            Assert.True(frm.mnuHelpManual.Enabled)
            Dim strVersion As String = ""
            Dim seen = Answering(Sub() frm.mnuHelpAbout.PerformClick(),
                                 Sub(f)
                                     strVersion = CType(f, frmAbout2).lbVersion.Text
                                     Click("OK")(f)
                                 End Sub)
            Assert.Equal({"バージョン情報|"}, seen)
            Assert.StartsWith("Version ", strVersion)
        Finally
            IO.File.Delete(AppFile("manual.pdf"))
            CloseMain()
        End Try
    End Sub

End Class
