''' <summary>
''' What the tests share: the program folder's files, the data files they make, and a timer that
''' answers the modal windows the program opens, as a user would.
''' </summary>
Friend Module Harness

    Friend ReadOnly AppDir As String = Application.StartupPath

    Friend Function AppFile(ByVal strName As String) As String
        Return IO.Path.Combine(AppDir, strName)
    End Function

    Friend Sub RunSql(ByVal strFile As String, ByVal strSql As String)
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strFile)
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = strSql
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Friend Function QueryOne(ByVal strFile As String, ByVal strSql As String) As String
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strFile)
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = strSql
                Return "" & cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' A fresh program folder: no ini files, an empty druginfo.sdf from druginfo.sql plus strSql,
    ''' and the local database settings that frmMain_Load makes.
    ''' </summary>
    Friend Sub ResetAppDir(Optional ByVal strSql As String = "")
        For Each strIni In IO.Directory.GetFiles(AppDir, "*.ini")
            IO.File.Delete(strIni)
        Next
        IO.File.Delete(AppFile("druginfo.sdf"))
        RunSql(AppFile("druginfo.sdf"), IO.File.ReadAllText(AppFile("druginfo.sql")) & strSql)
        strDBFileNameCE = AppFile("druginfo.sdf")
        strConnectionStringCE = Create_Connection_Compact()
    End Sub

    Friend ReadOnly Property Today As String
        Get
            Return Date.Today.ToString("yyyy/MM/dd")
        End Get
    End Property

    ''' <summary>
    ''' A Dynamics data file from the schema: patient 123 (昭和45年1月2日生) with visits 30 and 10 days
    ''' ago and today, the 10-day visit with two drugs and a usage row; patient 124 with a usage row alone.
    ''' </summary>
    Friend Function MakeDyna(Optional ByVal strName As String = "dyna.mdb", Optional ByVal strPatient As String = "山田 太郎") As String
        Dim strFile = AppFile(strName)
        Dim strDay30 = Date.Today.AddDays(-30).ToString("yyyy/MM/dd")
        Dim strDay10 = Date.Today.AddDays(-10).ToString("yyyy/MM/dd")
        IO.File.Delete(strFile)
        RunSql(strFile, IO.File.ReadAllText(AppFile("Dynamics.sql")) & "
INSERT INTO 患者マスター VALUES (123, '" & strPatient & "', 'ヤマダ タロウ', 1, '昭和', 45, 1, 2),
    (124, '中村 花子', 'ナカムラ ハナコ', 2, '令和', 2, 3, 4);
INSERT INTO 受診 VALUES (123, 1, '" & strDay30 & "'), (123, 2, '" & strDay10 & "'), (123, 3, '" & Today & "'),
    (124, 4, '" & strDay10 & "');
INSERT INTO 受診投薬 VALUES (123, 1, 1, 'D2', 1, 'T', 0), (123, 1, 2, 'Y1', 7, '', 0), (124, 4, 1, 'Y1', 7, '', 0),
    (123, 2, 1, 'D1', 3, '錠', 0), (123, 2, 2, 'D3', 2, '枚', 1), (123, 2, 3, 'Y1', 14, '', 0),
    (123, 3, 1, 'D1', 9, '錠', 0);
INSERT INTO 薬マザー VALUES ('D1', 620000001, 'ロキソニン錠６０ｍｇ', '錠', '114901700001'),
    ('D2', 620000002, 'デパス錠０．５ｍｇ', '錠', '117906200001'), ('D3', 620000003, 'モーラステープ', '枚', ''),
    ('Y1', 0, '１日３回毎食後', '', '');")
        Return strFile
    End Function

    ''' <summary>The local masters that a search joins, and one doctor.</summary>
    Friend Const MasterSql As String = "
INSERT INTO 薬品一般名 VALUES ('114901700', 'ロキソプロフェンナトリウム', NULL, 'Loxoprofen Sodium', '60mg', 1, '錠'),
    ('117906200', 'エチゾラム', NULL, 'Etizolam', '0.5mg', 1, '錠');
INSERT INTO 服用方法 VALUES ('Y1', '１日３回毎食後', '3 times a day after meals', NULL);
INSERT INTO 向精神薬 VALUES ('117906200001', 'デパス錠０．５ｍｇ', 'Depas 0.5mg', 'ﾃﾞﾊﾟｽ');
INSERT INTO 医師名 VALUES ('佐藤 一郎', 'Ichiro Sato', 'sato@example.jp');"

    ''' <summary>The main window started on the masters and a Dynamics data file already set.</summary>
    Friend Function StartWithData(Optional ByVal strIni As String = "") As frmMain
        ResetAppDir(MasterSql)
        WritePrivateProfileString("Dynamics", "DataFile", MakeDyna(), AppFile(Get_AppExeName2() & ".ini"))
        IO.File.WriteAllText(AppFile("Drug_Infomation.ini"), strIni, System.Text.Encoding.GetEncoding("Shift_JIS"))
        StartMain()
        Return MainForm
    End Function

    Friend Function GridRows(ByVal dgv As DataGridView) As String()
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) "" & c.Value))).ToArray
    End Function

    Friend Function Find(Of T As Control)(ByVal parent As Control, ByVal strText As String) As T
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is T AndAlso ctl.Text = strText Then Return CType(ctl, T)
            Dim found = Find(Of T)(ctl, strText)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>An answer that clicks the window's button with this text.</summary>
    Friend Function Click(ByVal strButton As String) As Action(Of Form)
        Return Sub(f) Find(Of Button)(f, strButton).PerformClick()
    End Function

    ''' <summary>
    ''' Runs act while a timer answers each modal window that opens with the next of answers (or,
    ''' past them, closes it), and returns "caption|message" of each window in order.
    ''' </summary>
    Friend Function Answering(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim last As Form = Nothing
        Dim tmr As New Timer With {.Interval = 150}
        AddHandler tmr.Tick, Sub()
                                 Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                 If top Is Nothing OrElse top Is last Then Exit Sub
                                 last = top
                                 ' Mono's message box keeps its text in this field.
                                 Dim msg = top.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                 seen.Add(top.Text & "|" & If(msg Is Nothing, "", msg.GetValue(top)))
                                 Dim answer = If(seen.Count <= answers.Length, answers(seen.Count - 1), Sub(f As Form) f.Close())
                                 ' Answered after this tick, so that the timer still ticks in a window the answer opens.
                                 top.BeginInvoke(New Action(Sub() answer(top)))
                             End Sub
        tmr.Start()
        Try
            act()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Starts the main window as the program does (its default instance), going on as a trial and,
    ''' where no data file is set, giving strDynaFile at the first-start prompt.
    ''' </summary>
    Friend Function StartMain(Optional ByVal strDynaFile As String = Nothing) As List(Of String)
        Dim answers As New List(Of Action(Of Form)) From {Click("試用(&T)")}
        If strDynaFile IsNot Nothing Then
            answers.Add(Click("OK"))
            answers.Add(Sub(f)
                            Find(Of TextBox)(f, "").Text = strDynaFile
                            Find(Of Button)(f, "決定(&S)").PerformClick()
                        End Sub)
        End If
        Return Answering(Sub() MainForm.Show(), answers.ToArray)
    End Function

    Friend ReadOnly Property MainForm As frmMain
        Get
            Return Global.Drug_Infomation_Dyna.My.MyProject.Forms.frmMain
        End Get
    End Property

    Friend Sub CloseMain()
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        Global.Drug_Infomation_Dyna.My.MyProject.Forms.frmMain = Nothing
        Global.Drug_Infomation_Dyna.My.MyProject.Forms.frmDynaSetting = Nothing
        DynaConn = Nothing
        DynaDataRdr = Nothing
    End Sub

End Module
