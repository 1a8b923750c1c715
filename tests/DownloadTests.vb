''' <summary>
''' The master downloads from the master server stand-in (a static file server over a folder laid out
''' like the address): the generic names through unZip_File and Master_Update_Generic2, and the
''' replacement of druginfo.sdf.
''' </summary>
Public Class DownloadTests

    ''' <summary>
    ''' The server is started in the parent of this path, and the MasterUrl handed to the program
    ''' ends with it, so each file the program asks for resolves to a file that MakeServerFolder
    ''' writes here.
    ''' </summary>
    Private Const MasterPath As String = "products/for_doctor/kaigai/master/"

    ''' <summary>The server's folder: druginfo.sdf with one 服用方法 row, and wakogedata.zip.</summary>
    Private Function MakeServerFolder() As String
        Dim strRoot = AppFile("master")
        Dim strDir = IO.Path.Combine(strRoot, MasterPath)
        ' Deleting the whole folder first means the server offers only the two files made below,
        ' whatever an earlier run left behind.
        If IO.Directory.Exists(strRoot) Then IO.Directory.Delete(strRoot, True)
        IO.Directory.CreateDirectory(strDir)
        ' The server's druginfo.sdf is the program's schema plus one 服用方法 row; that row's 英文 'at
        ' bedtime' is what later shows the local file was replaced by this one.
        RunSql(IO.Path.Combine(strDir, "druginfo.sdf"), IO.File.ReadAllText(AppFile("druginfo.sql")) _
               & "INSERT INTO 服用方法 VALUES ('S1', '就寝前', 'at bedtime', NULL);")
        Using zip As New Ionic.Zip.ZipFile
            zip.Password = "ZIP_PASSWORD"
            ' Three comma-separated Shift_JIS lines; the third quotes a 一般名 that holds a comma,
            ' and the expected table keeps it as one field. Only the first and third lines appear
            ' in the expected table, not 2171014, whose sixth field (the English name) is empty.
            zip.AddEntry("druginfo_gene.sdf", System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(
                "1149017,x,ロキソプロフェンナトリウム,x,x,Loxoprofen Sodium,60mg,T1,錠,1" & vbCrLf &
                "2171014,x,ニフェジピン,x,x,,10mg,T1,錠,1" & vbCrLf &
                "1179041,x,""エチゾラム, 細粒"",x,x,Etizolam,,,,0.01" & vbCrLf))
            zip.Save(IO.Path.Combine(strDir, "wakogedata.zip"))
        End Using
        Return strRoot
    End Function

    ''' <summary>
    ''' Binding to port 0 makes the system pick a free loopback port; the listener is stopped at
    ''' once so the HTTP server can bind that port.
    ''' </summary>
    Private Function FreePort() As Integer
        Dim lsn As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lsn.Start()
        FreePort = CType(lsn.LocalEndpoint, Net.IPEndPoint).Port
        lsn.Stop()
    End Function

    ''' <summary>
    ''' One test runs both menus against a live server and then again after it is killed, so the ini
    ''' and the local files carry over from step to step.
    ''' </summary>
    <Fact>
    Public Sub Masters_AreDownloadedAndLoaded_OrTheErrorIsShown()
        Dim intPort = FreePort()
        ' Python's built-in HTTP server serves the working folder; standard output and error are
        ' redirected.
        Dim psServer = Process.Start(New ProcessStartInfo("python3", "-m http.server " & intPort & " --bind 127.0.0.1") With {
                                         .WorkingDirectory = MakeServerFolder(), .UseShellExecute = False,
                                         .RedirectStandardError = True, .RedirectStandardOutput = True})
        Try
            ' Tries a TCP connect up to 100 times, 100 ms apart (about 10 s), because the server
            ' process needs time to start listening; if it never answers, the loop just ends and
            ' the menu steps below fail.
            For i = 1 To 100
                Try
                    Using tcp As New Net.Sockets.TcpClient("127.0.0.1", intPort)
                    End Using
                    Exit For
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            Dim frm = StartWithData("[Option]" & vbCrLf & "MasterUrl=http://127.0.0.1:" & intPort & "/" & MasterPath & vbCrLf)

            ' Yes answers the confirmation and OK the completion notice; seen gets
            ' "caption|message" of each window in order.
            Dim seen = Answering(Sub() frm.mnuMasterGeneric.PerformClick(), Click("Yes"), Click("OK"))
            Assert.Equal({"一般名マスタ更新|一般名マスタを更新します？ ", "一般名マスタ更新|更新作業を完了しました。"}, seen)
            ' GROUP_CONCAT folds every row of 薬品一般名 into one string, with IFNULL writing NULL
            ' columns as 'NULL', so the whole table is compared. The two rows MasterSql loaded are
            ' gone, so the update replaces the table's rows. Empty fields in the third line become
            ' NULL, and 換算値 1 reads back as 1.0.
            Assert.Equal("1149017|ロキソプロフェンナトリウム|T1|Loxoprofen Sodium|60mg|1.0|錠;1179041|エチゾラム, 細粒|NULL|Etizolam|NULL|0.01|NULL",
                         QueryOne(AppFile("druginfo.sdf"), "SELECT GROUP_CONCAT(基準コード||'|'||一般名||'|'||IFNULL(単位コード,'NULL')||'|'||一般名英||'|'||" &
                                  "IFNULL(規格英,'NULL')||'|'||換算値||'|'||IFNULL(単位,'NULL'), ';') FROM 薬品一般名"))
            ' The file unpacked from the zip must not remain in the program folder after the
            ' update.
            Assert.False(IO.File.Exists(AppFile("druginfo_gene.sdf")))

            seen = Answering(Sub() frm.mnuMasterChange.PerformClick(), Click("Yes"), Click("OK"))
            Assert.Equal({"マスタ入替え確認|現在のマスタを入れ替えますか？" & vbCrLf & "院内で行った作業は全て無視されます。", "マスタ入替え|終了しました。"}, seen)
            ' Only the server's copy has this 英文 value, so reading it from the local druginfo.sdf
            ' proves the file was swapped.
            Assert.Equal("at bedtime", QueryOne(AppFile("druginfo.sdf"), "SELECT 英文 FROM 服用方法"))

            ' With the server gone, both menus fail to download. Each menu shows the confirmation
            ' first and the error second, so the errors sit at indexes 1 and 3, and a count of 4
            ' shows each menu opens exactly two windows.
            psServer.Kill()
            psServer.WaitForExit()
            seen = Answering(Sub() frm.mnuMasterGeneric.PerformClick(), Click("Yes"), Click("OK"))
            seen.AddRange(Answering(Sub() frm.mnuMasterChange.PerformClick(), Click("Yes"), Click("OK")))
            Assert.Equal(4, seen.Count)
            Assert.StartsWith("ダウンロードエラー|エラー発生：", seen(1))
            Assert.StartsWith("ダウンロードエラー|エラー発生：", seen(3))
        Finally
            ' The success path already killed the server, so it is killed here only if still
            ' running. CloseMain clears the main window's default instance for the next test.
            If Not psServer.HasExited Then psServer.Kill()
            CloseMain()
        End Try
    End Sub

End Class
