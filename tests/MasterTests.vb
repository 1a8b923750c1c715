''' <summary>
''' The masters edited in their forms from the main window's menus: each saves through the form's
''' own code and shows the saved rows when it is opened again.
''' </summary>
Public Class MasterTests

    ''' <summary>Opens the form from the menu, runs edit on it and saves; then opens it again and returns its rows.</summary>
    Private Function SaveAndReopen(ByVal mnu As ToolStripMenuItem, ByVal edit As Action(Of DataGridView)) As String()
        ' Stays Nothing unless the second opening reaches its answer.
        Dim strRows() As String = Nothing
        ' The menu opens the form modally, so edit and save run in the answer; the first
        ' DataGridView with empty Text, found depth-first, is taken as the form's grid.
        Answering(Sub() mnu.PerformClick(),
                  Sub(f)
                      edit(Find(Of DataGridView)(f, ""))
                      Click("保存(&S)")(f)
                  End Sub)
        ' The second opening only reads the rows and cancels, so nothing is saved twice.
        Answering(Sub() mnu.PerformClick(),
                  Sub(f)
                      strRows = GridRows(Find(Of DataGridView)(f, ""))
                      Click("キャンセル")(f)
                  End Sub)
        Return strRows
    End Function

    <Fact>
    Public Sub Usage_IsSavedAndLoadedAgain()
        Try
            Dim frm = StartWithData()
            Dim strRows = SaveAndReopen(frm.mnuMasterYoho,
                                        Sub(dgv)
                                            ' Changes an existing row, adds one whose last cell
                                            ' holds a quote, and adds an all-empty row.
                                            dgv.Rows(0).Cells(2).Value = "three times a day after meals"
                                            dgv.Rows.Add("Y2", "就寝前", "at bedtime", "B'1")
                                            dgv.Rows.Add("", "", "", "")
                                        End Sub)
            ' The fourth row is the grid's empty new-row line. The all-empty row comes back as the
            ' third, and the quote in B'1 survives the save. Y1's fourth column, NULL in
            ' MasterSql, reads back as empty.
            Assert.Equal({"Y1|１日３回毎食後|three times a day after meals|", "Y2|就寝前|at bedtime|B'1", "|||", "|||"}, strRows)
            ' The blank row is stored with NULL 用法 and 診療コード, not with empty strings.
            Assert.Equal("1", QueryOne(AppFile("druginfo.sdf"), "SELECT COUNT(*) FROM 服用方法 WHERE 用法 IS NULL AND 診療コード IS NULL"))

            ' With a key on 診療コード, a second Y1 fails its insert, and the table is kept as it was.
            RunSql(AppFile("druginfo.sdf"), "CREATE UNIQUE INDEX 診療コード順 ON 服用方法 (診療コード)")
            ' The second save fails its insert on the new unique index, yet reopening shows the
            ' first save's rows, so the failed save leaves the table's old rows in place.
            Assert.Equal(strRows, SaveAndReopen(frm.mnuMasterYoho, Sub(dgv) dgv.Rows(1).Cells(0).Value = "Y1"))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub Psychotropics_AreSavedAndLoadedAgain()
        Try
            Dim frm = StartWithData()
            Dim strRows = SaveAndReopen(frm.mnuMasterSeishinD,
                                        Sub(dgv)
                                            dgv.Rows(0).Cells(2).Value = "Depas Tab. 0.5mg"
                                            dgv.Rows.Add("1124017F2", "ハルシオン", "", "ﾊﾙｼｵﾝ")
                                        End Sub)
            ' The empty English name in the new row reads back as empty, and the last entry is the
            ' grid's new-row line.
            Assert.Equal({"117906200001|デパス錠０．５ｍｇ|Depas Tab. 0.5mg|ﾃﾞﾊﾟｽ", "1124017F2|ハルシオン||ﾊﾙｼｵﾝ", "|||"}, strRows)

            ' With a key on マスタコード, a duplicate code fails its insert, and the table is kept as it was.
            RunSql(AppFile("druginfo.sdf"), "CREATE UNIQUE INDEX マスタコード順 ON 向精神薬 (マスタコード)")
            Assert.Equal(strRows, SaveAndReopen(frm.mnuMasterSeishinD, Sub(dgv) dgv.Rows(1).Cells(0).Value = "117906200001"))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub Doctors_AreSavedUpToTwenty_AndListedFromTheNextStart()
        Try
            Dim frm = StartWithData()
            Dim strRows = SaveAndReopen(frm.mnuToolDoctor,
                                        Sub(dgv)
                                            ' The first added row has no Japanese name, and then
                                            ' 医師2 to 医師21 follow.
                                            dgv.Rows.Add("", "Nobody", "")
                                            For i = 2 To 21
                                                dgv.Rows.Add("医師" & i, "Doctor " & i, "d" & i & "@example.jp")
                                            Next
                                        End Sub)
            ' The 21 rows are 佐藤 一郎, 医師2 to 医師20, and the new-row line. The nameless row and 医師21
            ' are not kept, which caps the list at twenty doctors.
            Assert.Equal(21, strRows.Length)
            Assert.Equal("医師20|Doctor 20|d20@example.jp", strRows(19))
            ' The open main window still lists only the old doctor, so the combo box is filled
            ' only when the main window starts.
            Assert.Equal("01佐藤 一郎", frm.cmbDoctor.Items(0))
            Assert.Equal(1, frm.cmbDoctor.Items.Count)

            CloseMain()
            StartMain()
            Assert.Equal(20, MainForm.cmbDoctor.Items.Count)
            ' Combo items carry a two-digit number before the name. The English name and email
            ' arrays are indexed from 1, so doctor 20 sits at index 20.
            Assert.Equal("02医師2", MainForm.cmbDoctor.Items(1))
            Assert.Equal("Doctor 20", strDoctorName_English(20))
            Assert.Equal("d20@example.jp", strDoctor_Email(20))
        Finally
            CloseMain()
        End Try
    End Sub

    <Fact>
    Public Sub Options_AreSavedAndShownAfterARestart()
        ' Controls(name) looks only among the option form's direct children, so these controls
        ' must sit on the form itself.
        Dim strBoxes() As String = {"txtUserName", "txtUserName2", "txtUserAddress", "txtUserTel", "txtUserFAX", "cmbPrinter", "txtSaveForder"}
        Dim strValues() As String = {"山田医院", "Yamada Clinic", "1-2-3 Chiyoda", "03-1111-2222", "03-1111-3333", "Office", "/tmp/pdf"}
        Dim strShown() As String = Nothing
        Try
            Dim frm = StartWithData()
            Answering(Sub() frm.mnuToolOption.PerformClick(),
                      Sub(f)
                          For i = 0 To strBoxes.Length - 1
                              f.Controls(strBoxes(i)).Text = strValues(i)
                          Next
                          Click("保存(&S)")(f)
                      End Sub)
            CloseMain()
            ' Clearing strUserName before the restart means the shown name must come from the
            ' saved file, not from the value the first run left in the global.
            strUserName = ""
            StartMain()
            Answering(Sub() MainForm.mnuToolOption.PerformClick(),
                      Sub(f)
                          strShown = strBoxes.Select(Function(s) f.Controls(s).Text).ToArray
                          ' Cancel closes the form without saving, so the values read here are the
                          ' ones loaded from the saved options.
                          Click("キャンセル")(f)
                      End Sub)
            Assert.Equal(strValues, strShown)
        Finally
            CloseMain()
        End Try
    End Sub

End Class
