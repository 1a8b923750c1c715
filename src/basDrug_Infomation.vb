''' <summary>
''' Holds clinic, printer and doctor settings in module-wide fields and moves them between an INI
''' file in the application folder, the local database and a prescription report. Get_Sys and
''' Put_Sys read and write the Option section of that file. Set_DoctorData refills the three
''' parallel doctor arrays from the 医師名 table, so that Get_DoctorNumber and Print_Sheet can index
''' them by doctor number. Print_Sheet combines these fields with values on frmMain to fill an Excel
''' template, then previews or prints it and may save a PDF. The master routines download files into
''' the application folder; the generic-name path unzips an archive and reloads the 薬品一般名 table
''' through Master_Update_Generic2 in one transaction.
''' </summary>
Module basDrug_Infomation
    ''' <summary>
    ''' The three doctor arrays are parallel: index n of each describes the same doctor. Slots run
    ''' from 0 to 20, and Set_DoctorData fills them from 1 upward, so slot 0 stays empty.
    ''' </summary>
    Public strDoctorName(20) As String
    Public strDoctorName_English(20) As String
    Public strDoctor_Email(20) As String

    Public strNowSyohoDay As String     '処方箋作成日
    Public strNowPatientCode As String  '患者番号
    Public strNowPatientName As String  '患者氏名
    Public strNowPatientkana As String  '患者カナ
    Public strNowPatientSex As String   '患者性別
    Public strNowPatientBirth As String '患者生年月日

    '医院情報
    Public strUserName As String        '医院名
    Public strUserName2 As String       '"２行目"
    Public strUserAddress As String     'ご住所
    Public strUserTel As String         '電話番号
    Public strUserFAX As String         'FAX番号

    Public strPrinterName As String     'プリンタ名
    Public strSaveForderName As String  'デバッグ用の印刷結果保存用パス

    '=========================================================
    'マスタ保存場所　
    '=========================================================
    Public strMasterUrl As String = "https://master.example/products/for_doctor/kaigai/master/"

    '=========================================================
    '医師名検索関数
    '=========================================================
    Public Function Get_DoctorNumber(ByVal strWName As String) As Integer
        ' Zero doubles as the not-found result, which works because Set_DoctorData never fills
        ' slot 0. The search stops at the first match, so a duplicated name always resolves to the
        ' lower slot, and an empty name matches the first slot holding no doctor.
        Dim intRtn As Integer = 0

        Dim i As Integer
        For i = 1 To 20
            If strDoctorName(i) = strWName Then
                intRtn = i
                Exit For
            End If
        Next

        Return intRtn
    End Function

    '=========================================================
    '初期設定を取得する
    '=========================================================
    Public Function Get_Sys() As Integer
        Const Section As String = "Option"
        Dim ret As Integer
        ' One buffer serves every key and each call overwrites its contents, so every value is
        ' copied out with ToString before the next read.
        Dim sb As New System.Text.StringBuilder
        Dim rtn As Integer = 0

        Cursor.Current = Cursors.WaitCursor

        ' GetPrivateProfileString counts the terminating null in this size, so a value longer than
        ' 255 characters is cut off.
        sb.Capacity = 256

        '医院情報を取得する。
        Dim strFileName As String = Get_AppPath2() & "\Drug_Infomation.ini"
        'ユーザー名
        ret = GetPrivateProfileString(Section, "UserName", "", sb, sb.Capacity, strFileName)
        strUserName = sb.ToString
        ret = GetPrivateProfileString(Section, "UserName2", "", sb, sb.Capacity, strFileName)
        strUserName2 = sb.ToString
        ret = GetPrivateProfileString(Section, "UserAddress", "", sb, sb.Capacity, strFileName)
        strUserAddress = sb.ToString
        ret = GetPrivateProfileString(Section, "UserTel", "", sb, sb.Capacity, strFileName)
        strUserTel = sb.ToString
        ret = GetPrivateProfileString(Section, "UserFax", "", sb, sb.Capacity, strFileName)
        strUserFAX = sb.ToString

        'プリンタ名を取得
        ret = GetPrivateProfileString(Section, "PrinterName", "", sb, sb.Capacity, strFileName)
        strPrinterName = sb.ToString

        '印刷結果の保存先を取得
        ret = GetPrivateProfileString(Section, "SaveForderName", "", sb, sb.Capacity, strFileName)
        strSaveForderName = sb.ToString
        ' Unlike the other keys, this one uses the current address as its default, so a missing
        ' key leaves strMasterUrl unchanged rather than blank. Put_Sys never writes this key.
        ret = GetPrivateProfileString(Section, "MasterUrl", strMasterUrl, sb, sb.Capacity, strFileName)
        strMasterUrl = sb.ToString

        Cursor.Current = Cursors.Default

        ' A missing file or key yields the empty default rather than an error, so the result is
        ' always 0.
        Return rtn
    End Function

    '=========================================================
    'マスタデータダウンロード処理
    '=========================================================
    Public Function Master_ALL_Change() As String
        Dim rtn As Integer = 0
        Dim strLocalName As String
        Dim strERRCode As String = ""
        Dim intCheck As Integer
        intCheck = 0
        Try

            If MessageBox.Show("現在のマスタを入れ替えますか？" & vbCrLf & "院内で行った作業は全て無視されます。", _
                        "マスタ入替え確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                Cursor.Current = Cursors.WaitCursor

                ' The download target is the database file in the application folder itself, so a
                ' successful download replaces it outright, which is why the prompt warns that
                ' local work is discarded.
                strLocalName = Get_AppPath2() & "\" & "druginfo.sdf"

                '医薬品マスタ
                strERRCode = DownLoadFile_VBOnly(strMasterUrl & "druginfo.sdf", strLocalName)
                ' DownLoadFile_VBOnly reports success with an empty string; any other text is the
                ' error shown to the user.
                If strERRCode.Length = 0 Then
                    MessageBox.Show("終了しました。", "マスタ入替え", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("エラー発生：" & strERRCode, "ダウンロードエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    intCheck = -1
                End If

                intCheck = 0

            End If

        Catch ex As Exception

            intCheck = -1

        End Try

        ' The same empty string comes back on every path: cancel, download error, success or
        ' exception.
        Return ""
    End Function

    '=========================================================
    '一般名マスタだけを更新する。
    '=========================================================
    Public Function Master_Update_Generic() As Integer
        Dim rtn As Integer = 0
        Dim strLocalName As String
        Dim strERRCode As String = ""
        Dim intCheck As Integer
        intCheck = 0
        Try

            If MessageBox.Show("一般名マスタを更新します？ ", "一般名マスタ更新", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Cursor.Current = Cursors.WaitCursor
                ' The archive is saved next to the application and unpacked into that same folder.
                strLocalName = Get_AppPath2() & "\" & "wakogedata.zip"

                strERRCode = DownLoadFile_VBOnly(strMasterUrl & "wakogedata.zip", strLocalName)

                If strERRCode.Length = 0 Then
                    'Zipファイル解凍
                    rtn = unZip_File(strLocalName, Get_AppPath2(), "ZIP_PASSWORD")
                    ' Only a clean unpack (0) leads to the reload, which then reads
                    ' druginfo_gene.sdf from the folder the archive went into.
                    If rtn = 0 Then
                        'マスタ更新処理関数
                        rtn = Master_Update_Generic2()
                    Else
                        MessageBox.Show("解凍できません。", "一般名マスタ更新", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Cursor.Current = Cursors.Default
                    ' rtn holds either the unzip result or the reload result, so the completion
                    ' message appears only when both steps returned 0; a failed reload has already
                    ' shown its own message.
                    If rtn = 0 Then
                        MessageBox.Show("更新作業を完了しました。", "一般名マスタ更新", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else

                    End If
                Else
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("エラー発生：" & strERRCode, "ダウンロードエラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    intCheck = -1
                    ' Leaving here skips the cursor reset at the end, which is why the cursor is
                    ' restored just before the message.
                    Exit Function
                End If

                Cursor.Current = Cursors.Default
            End If

        Catch ex As Exception

            intCheck = -1
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
        Cursor.Current = Cursors.Default
    End Function

    '=========================================================
    '一般名マスタを実際に更新
    '=========================================================
    Public Function Master_Update_Generic2() As Integer
        Dim intCheck, i, ff As Integer
        Dim strCol(), strCSVData, strLocalname, strWork As String
        Dim sqlComp As String

        strCSVData = ""
        intCheck = 0
        i = 0
        ' This file is read as comma-separated Shift_JIS text, one 薬品一般名 row per line, and it is
        ' deleted afterwards whether the load succeeds or fails.
        strLocalname = Get_AppPath2() & "\druginfo_gene.sdf"
        Dim reader As New Microsoft.VisualBasic.FileIO.TextFieldParser(strLocalname, System.Text.Encoding.GetEncoding("Shift_JIS"))

        Cursor.Current = Cursors.WaitCursor
        Try
            ff = DB_Open_Compact()
            reader.TextFieldType = FileIO.FieldType.Delimited
            reader.SetDelimiters(",")

            'データの挿入
            sqlComp = "INSERT INTO 薬品一般名 (基準コード,一般名,単位コード,一般名英,規格英,換算値,単位) "
            With sqlCECmd
                .CommandType = CommandType.Text
                .Connection = sqlCEConn
            End With

            'テーブルのクリア（読込みと合わせて一つのトランザクション）
            sqlCECmd.Transaction = sqlCEConn.BeginTransaction()
            sqlCECmd.CommandText = "DELETE FROM 薬品一般名"
            ff = sqlCECmd.ExecuteNonQuery

            While reader.EndOfData = False
                strCol = reader.ReadFields
                ' Lines whose field 5 (the value for 一般名英) is blank are skipped entirely and add
                ' nothing to the table.
                If strCol(5).Trim.Length <> 0 Then
                    ' The collection is cleared per line because @p2, @p4 and @p6 are added only
                    ' when their fields have text; otherwise NULL is written into the statement.
                    ' Example: with field 7 empty, the text ends with VALUES (
                    ' @p0,@p1,NULL,@p3,@p4,@p5,@p6).
                    sqlCECmd.Parameters.Clear()
                    strCSVData = " VALUES ( @p0,@p1"
                    ' CSV fields map to columns out of order: 0 to 基準コード, 2 to 一般名, 7 to 単位コード, 5
                    ' to 一般名英, 6 to 規格英, 9 to 換算値 and 8 to 単位. A line with fewer than ten fields
                    ' raises an exception, and the whole load is then discarded.
                    sqlCECmd.Parameters.AddWithValue("@p0", strCol(0).Trim)
                    sqlCECmd.Parameters.AddWithValue("@p1", strCol(2).Trim)
                    If strCol(7).Trim.Length > 0 Then
                        strWork = "@p2"
                        sqlCECmd.Parameters.AddWithValue("@p2", strCol(7).Trim)
                    Else
                        strWork = "NULL"
                    End If
                    strCSVData = strCSVData & "," & strWork & ",@p3"
                    sqlCECmd.Parameters.AddWithValue("@p3", strCol(5).Trim)
                    If strCol(6).Trim.Length > 0 Then
                        strWork = "@p4"
                        sqlCECmd.Parameters.AddWithValue("@p4", strCol(6).Trim)
                    Else
                        strWork = "NULL"
                    End If
                    strCSVData = strCSVData & "," & strWork & ",@p5"
                    sqlCECmd.Parameters.AddWithValue("@p5", strCol(9).Trim)
                    If strCol(8).Trim.Length > 0 Then
                        strWork = "@p6"
                        sqlCECmd.Parameters.AddWithValue("@p6", strCol(8).Trim)
                    Else
                        strWork = "NULL"
                    End If
                    strCSVData = strCSVData & "," & strWork & ")"
                    sqlCECmd.CommandText = sqlComp & strCSVData
                    ff = sqlCECmd.ExecuteNonQuery
                End If
                ' Yielding to the message loop on each line keeps the window repainting during a
                ' long load.
                Application.DoEvents()
            End While
            sqlCECmd.Parameters.Clear()
            sqlCECmd.Transaction.Commit()

            ' Closing comes only after the commit, so the inserted rows are kept.
            ff = DB_Close_Compact()
            Cursor.Current = Cursors.Default
            intCheck = 0
            reader.Dispose()
            System.IO.File.Delete(strLocalname)
        Catch ex As Exception
            sqlCECmd.Parameters.Clear()
            '確定していない変更は閉じると取り消される
            ff = DB_Close_Compact()
            reader.Dispose()
            System.IO.File.Delete(strLocalname)
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intCheck = -1
            Return intCheck
        End Try

        Return intCheck
    End Function

    '=========================================================
    '処方箋の発行を行う
    '=========================================================
    Public Function Print_Sheet() As Integer
        Dim intCheck As Integer
        Dim intPatCode, i, intC, intDoctorID, intFolder As Integer
        Dim strA_Wcol, strC_Wcol, strZ_Wcol, strAF_Wcol, strSheetName As String
        Dim strWork, strDoctor, strTemplateName, strForderName, strZ, strD_Release As String
        Dim strPDFName As String = ""
        Dim xrp As VBReport.XlsReportCtrl.XlsReportCtrl

        strD_Release = ""
        strWork = ""

        strA_Wcol = "A"
        strC_Wcol = "C"
        strZ_Wcol = "Z"
        strAF_Wcol = "AF"
        strSheetName = "処方証明書"

        Dim fs As IO.FileStream

        Try
            ' The patient code on the main form must be numeric; otherwise Parse throws, and the
            ' catch below shows the message with nothing printed.
            intPatCode = Integer.Parse(frmMain.lbCode.Text)

            '最初に出力先のフォルダー作成
            If strSaveForderName.Length > 0 Then
                ' Patients are filed in three nested nine-digit folders: by thousands, by
                ' hundreds, then the code itself. Example: code 123456 gives
                ' 000123000\000123400\000123456.
                strForderName = strSaveForderName & "\" & Format(Fix(intPatCode / 1000) * 1000, "000000000") & "\" & Format(Fix(intPatCode / 100) * 100, "000000000") & "\" & Format(intPatCode, "000000000")
                intFolder = 1
            Else
                intFolder = 0
                strForderName = ""
            End If

            If strForderName.Length > 0 Then
                ' Slashes are removed from the form's creation date so that it can sit inside a
                ' file name.
                strPDFName = strForderName & "\処方箋-" & frmMain.txtCreateDay.Text.Replace("/", "") & ".pdf"
            Else
                strPDFName = ""
            End If

            'xls項目設定
            strTemplateName = Get_AppPath2() & "\処方箋.xls"

            xrp = frmMain.XlsReportCtrl1

            'テンプレートをオープン。この後にセル設定や罫線の設置を行う
            xrp.FileName = strTemplateName
            ' The template has to be opened before any Page or Cell call, because every later
            ' write goes onto this opened copy.
            xrp.Start.File()

            'タイトルの設置
            xrp.Page.Begin("処方箋", "1")

            '日付の設定
            xrp.Cell("AS2").Str = Convert_Date2English_string(frmMain.txtCreateDay.Text, 0)

            '住所等設定
            xrp.Cell("P40").Str = strUserName2
            xrp.Cell("P41").Str = strUserAddress
            xrp.Cell("P42").Str = "PHONE: " & strUserTel & " FAX: " & strUserFAX


            '患者情報の設定
            xrp.Cell("E4").Str = frmMain.txtRomaji.Text & "   " & frmMain.lbName.Text
            ' Any value other than 男, blank included, prints as female.
            If frmMain.lbSex.Text = "男" Then
                xrp.Cell("AS4").Str = "Male  男"
            Else
                xrp.Cell("AS4").Str = "Female  女"
            End If
            strWork = Convert_Date2English_string(frmMain.lbBirthDay.Text, 0)
            xrp.Cell("AA4").Str = strWork

            '医師名設定
            strDoctor = frmMain.cmbDoctor.Text.Substring(0, 2)
            ' The doctor combo's first two characters must parse as a number from 0 to 20, because
            ' that number indexes the three parallel arrays directly. Example: text starting with
            ' 03 selects slot 3.
            intDoctorID = Integer.Parse(strDoctor)
            strDoctor = strDoctorName_English(intDoctorID) & " " & strDoctorName(intDoctorID)
            xrp.Cell("AO40").Str = strDoctor
            xrp.Cell("AO42").Str = strDoctor_Email(intDoctorID)

            'データを設定
            If frmMain.dgvData.Rows.Count <= 16 Then
                For i = 0 To frmMain.dgvData.Rows.Count - 1
                    ' Each drug takes two sheet rows, starting at row 7: grid row 0 uses rows 7
                    ' and 8, and grid row 15 uses rows 37 and 38.
                    intC = i * 2 + 7
                    strA_Wcol = "A" & intC.ToString
                    xrp.Cell(strA_Wcol).Str = frmMain.dgvData.Rows(i).Cells(1).Value.ToString.Trim

                    ''薬用量の設定
                    strC_Wcol = "C" & intC.ToString

                    strZ = ""
                    ' Optional cells are checked for Nothing first. The part in parentheses is
                    ' added only when its cell has a value, so a missing first cell can leave just
                    ' the parenthesised text.
                    If Not frmMain.dgvData.Rows(i).Cells(7).Value Is Nothing Then
                        strZ = frmMain.dgvData.Rows(i).Cells(7).Value.ToString.Trim
                    End If
                    If Not frmMain.dgvData.Rows(i).Cells(10).Value Is Nothing Then
                        strZ = strZ & " (" & frmMain.dgvData.Rows(i).Cells(10).Value.ToString.Trim & ")"
                    End If
                    xrp.Cell(strC_Wcol).Str = strZ

                    strC_Wcol = "C" & (intC + 1).ToString
                    strZ = ""
                    If Not frmMain.dgvData.Rows(i).Cells(6).Value Is Nothing Then
                        strZ = frmMain.dgvData.Rows(i).Cells(6).Value.ToString.Trim
                    End If
                    If Not frmMain.dgvData.Rows(i).Cells(3).Value Is Nothing Then
                        strZ = strZ & " (" & frmMain.dgvData.Rows(i).Cells(3).Value.ToString.Trim & ")"
                    End If
                    xrp.Cell(strC_Wcol).Str = strZ
                    ''内容量の設定
                    If frmMain.dgvData.Rows(i).Cells(0).Value.ToString.Trim = "内" Then
                        ' The quantity-and-form column Z is filled only for rows whose first cell
                        ' is 内; other rows leave it blank.
                        strZ_Wcol = "Z" & intC.ToString

                        strD_Release = ""
                        ' Tablet and capsule forms, given in Japanese or as a single letter, are
                        ' translated to English; any other form text is printed as entered.
                        Select Case frmMain.dgvData.Rows(i).Cells(5).Value.ToString.Trim
                            Case "錠", "T"
                                strD_Release = "Tablet"

                            Case "カプセル", "C"
                                strD_Release = "Capsule"

                            Case Else
                                strD_Release = frmMain.dgvData.Rows(i).Cells(5).Value.ToString.Trim
                        End Select

                        xrp.Cell(strZ_Wcol).Str = frmMain.dgvData.Rows(i).Cells(4).Value.ToString.Trim & " " & strD_Release
                    End If

                    ''使用方法の設定
                    strAF_Wcol = "AF" & intC.ToString

                    strZ = ""
                    If Not frmMain.dgvData.Rows(i).Cells(9).Value Is Nothing Then
                        strZ = frmMain.dgvData.Rows(i).Cells(9).Value.ToString.Trim
                    End If
                    If Not frmMain.dgvData.Rows(i).Cells(8).Value Is Nothing Then
                        strZ = strZ & "(" & frmMain.dgvData.Rows(i).Cells(8).Value.ToString.Trim & ")"
                    End If
                    xrp.Cell(strAF_Wcol).Str = strZ

                Next

            End If

            '印刷範囲の設定
            xrp.Page.Attr.Center = VBReport.XlsReportCtrl.xlPageCenter.xlPageCenterH
            ' Ending the page fixes the cell values before the preview, printing or PDF output
            ' that follows.
            xrp.Page.End()

            xrp.Option.ViewCaption = strSheetName
            xrp.Option.ViewWindowState = FormWindowState.Maximized
            xrp.Option.ViewZoom = VBReport.XlsReportCtrl.xlViewZoom.xlViewZoomAuto

            ' Preview and printing are exclusive, and the PDF copy is made only on the print path,
            ' after DoPrint.
            If frmMain.chkPreview.Checked Then
                '表示
                xrp.Out.PreView()
            Else
                'プリンタ選択
                Dim bSelect As Boolean = xrp.Option.SetPrinter(False, strPrinterName)

                '印刷
                xrp.Out.DoPrint("処方証明書")

                '出力ファイルネームが指定されている場合はPDFに保存
                If strSaveForderName.Length > 0 Then
                    ' The patient folder path built above is passed to Create_Forder before the
                    ' stream opens. FileMode.Create overwrites an earlier PDF for the same patient
                    ' and date.
                    intCheck = Create_Forder(strForderName)
                    fs = New IO.FileStream(strPDFName, IO.FileMode.Create)
                    xrp.Out.PDF(fs)
                    fs.Close()
                End If

            End If
            xrp = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Function

    '=========================================================
    'SQLワークテーブルへデータを挿入する
    '=========================================================
    Public Function Put_Drug2WorkFile_Compact(ByVal strWData As String) As Integer
        Dim rtn As Integer = 0
        Dim ff As Integer

        Try
            Cursor.Current = Cursors.WaitCursor

            ' strWData is run as given, with mode 0. The result is 1 only when
            ' Execute_Query_Compact2 returns exactly 1, and 0 for any other value or an exception.
            ff = Execute_Query_Compact2(strWData, 0)
            If ff = 1 Then
                rtn = 1
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            rtn = 0
        End Try

        Cursor.Current = Cursors.Default

        Return rtn
    End Function

    '=========================================================
    '初期設定を保存する
    '=========================================================
    Public Function Put_Sys() As Integer
        ' Writes the same keys that Get_Sys reads, except MasterUrl, so an address set in the INI
        ' file survives a save.
        Const Section As String = "Option"
        Dim ret As Integer
        Dim rtn As Integer = 0

        Cursor.Current = Cursors.WaitCursor

        '医院情報の保存
        Dim strFileName As String = Get_AppPath2() & "\Drug_Infomation.ini"
        'ユーザー名
        ret = WritePrivateProfileString(Section, "UserName", strUserName, strFileName)
        ret = WritePrivateProfileString(Section, "UserName2", strUserName2, strFileName)
        ret = WritePrivateProfileString(Section, "UserAddress", strUserAddress, strFileName)
        ret = WritePrivateProfileString(Section, "UserTel", strUserTel, strFileName)
        ret = WritePrivateProfileString(Section, "UserFax", strUserFAX, strFileName)

        'プリンタ名
        ret = WritePrivateProfileString(Section, "PrinterName", strPrinterName, strFileName)

        '印刷結果の保存先を取得
        ret = WritePrivateProfileString(Section, "SaveForderName", strSaveForderName, strFileName)

        Cursor.Current = Cursors.Default

        Return rtn
    End Function
    '=========================================================
    '医師データ設定
    '=========================================================
    Public Function Set_DoctorData() As Integer
        Dim ff, intCheck, i As Integer
        Dim strSQL As String = "SELECT * FROM 医師名 WHERE NOT 医師名 IS NULL"
        intCheck = 0
        i = 0
        Try
            Cursor.Current = Cursors.WaitCursor

            ' All 21 slots are blanked first, so doctors removed from the table do not survive a
            ' reload.
            For i = 0 To 20
                strDoctorName(i) = ""
                strDoctorName_English(i) = ""
                strDoctor_Email(i) = ""
            Next i

            ff = DB_Open_Compact()
            ' Doctor data is read only when the database opened (0); otherwise the arrays stay
            ' blank and 0 is still returned.
            If ff = 0 Then
                ff = Execute_Query_Compact2(strSQL, 1)
                If Not SqlCeResultSet Is Nothing AndAlso SqlCeResultSet.HasRows Then

                    i = 0
                    'レコードが取得できなくなったら処理を終了する
                    While SqlCeResultSet.Read
                        ' Slots follow the order in which rows are read, starting at 1, which
                        ' matches the 1 to 20 range that Get_DoctorNumber searches.
                        i = i + 1
                        ' A blank column leaves the slot's empty string in place.
                        If SqlCeResultSet("医師名").ToString.Trim.Length > 0 Then
                            strDoctorName(i) = SqlCeResultSet("医師名").ToString.Trim
                        End If
                        If SqlCeResultSet("医師名英").ToString.Trim.Length > 0 Then
                            strDoctorName_English(i) = SqlCeResultSet("医師名英").ToString.Trim
                        End If
                        If SqlCeResultSet("EMAIL").ToString.Trim.Length > 0 Then
                            strDoctor_Email(i) = SqlCeResultSet("EMAIL").ToString.Trim
                        End If
                        Application.DoEvents()
                    End While
                    SqlCeResultSet.Close()
                End If
                ff = DB_Close_Compact()
            End If

        Catch ex As Exception
            ' Any exception yields -1, and slots filled before the failure keep their values.
            intCheck = -1
        End Try
        Return intCheck

    End Function

End Module
