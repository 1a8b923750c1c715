''' <summary>
''' Lets the user edit the 服用方法 table in a grid whose columns 0 to 3 hold 診療コード, 用法, 英文 and ユーザーコード.
''' Loading copies every table row into dgvData. Save rewrites the whole table from the grid through
''' Put_Data_Compact and closes the form, and Cancel closes without writing. Each database step
''' opens and closes its own connection through DB_Open_Compact and DB_Close_Compact.
''' </summary>
Public Class frmYoho

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saving runs only when the grid has more than one row, so a one-row grid leaves the table
    ''' untouched. The form closes whether or not the save succeeded, since Put_Data_Compact shows
    ''' its own messages.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim strWRet As String = ""
        Dim strWPass As String = ""
        Dim lngRet As Integer
        Dim intCntr1 As Integer = 0
        Dim intCntr2 As Integer = 0
        Dim strwYoho As String = ""
        Dim strwEigo As String = ""
        Dim strwShiryo As String = ""
        Dim strwCode As String = ""
        Dim strwCode2 As String = ""

        If dgvData.Rows.Count > 1 Then
            lngRet = Put_Data_Compact()
        End If

        Me.Close()
    End Sub
    Private Sub frmYoho_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lngRet As Integer

        ' Takes the main form's icon so the dialog matches it.
        Me.Icon = frmMain.Icon

        lngRet = Set_Data()
    End Sub
    ''' <summary>
    ''' Fills dgvData from the table and shows any error in a message box. The database is closed on
    ''' both paths because DB_Close_Compact sits after the Try.
    ''' </summary>
    Private Function Set_Data() As Integer
        Dim lngRet As Integer
        Dim strSQL As String
        Dim lngRow As Integer = -1
        Dim lngReadCtr As Integer = 0

        Try
            Cursor.Current = Cursors.WaitCursor


            lngRet = DB_Open_Compact()

            strSQL = "SELECT * FROM 服用方法"
            lngRet = Execute_Query_Compact2(strSQL, 1)

            If SqlCeResultSet Is Nothing OrElse Not SqlCeResultSet.HasRows() Then
            Else
                lngRow = -1
                lngReadCtr = 0
                With dgvData
                    ' Hidden while rows are added so it is not repainted for each row, then shown
                    ' again after the last one.
                    .Visible = False
                    Do While SqlCeResultSet.Read() = True

                        ' lngRow starts at -1 so it equals the index of the row that Rows.Add just
                        ' appended, assuming the grid starts empty: the first read gives 0, the
                        ' second 1.
                        lngRow = lngRow + 1
                        .Rows.Add()

                        ' Every cell is set, never left Nothing, so Put_Data_Compact keeps each
                        ' loaded row even when its 用法 is blank.
                        If SqlCeResultSet("診療コード").ToString.Trim.Length > 0 Then
                            .Rows(lngRow).Cells(0).Value = SqlCeResultSet("診療コード").ToString.Trim
                        Else
                            .Rows(lngRow).Cells(0).Value = ""
                        End If
                        If SqlCeResultSet("用法").ToString.Trim.Length > 0 Then
                            .Rows(lngRow).Cells(1).Value = SqlCeResultSet("用法").ToString.Trim
                        Else
                            .Rows(lngRow).Cells(1).Value = ""
                        End If
                        If SqlCeResultSet("英文").ToString.Trim.Length > 0 Then
                            .Rows(lngRow).Cells(2).Value = SqlCeResultSet("英文").ToString.Trim
                        Else
                            .Rows(lngRow).Cells(2).Value = ""
                        End If
                        If SqlCeResultSet("ユーザーコード").ToString.Trim.Length > 0 Then
                            .Rows(lngRow).Cells(3).Value = SqlCeResultSet("ユーザーコード").ToString.Trim
                        Else
                            .Rows(lngRow).Cells(3).Value = ""
                        End If
                        lngReadCtr = lngReadCtr + 1
                        ' Lets the window process messages during a long read so it does not
                        ' appear frozen.
                        Application.DoEvents()
                    Loop
                    .Visible = True
                End With
                SqlCeResultSet.Close()
            End If

        Catch exp As System.Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(exp.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        lngRet = DB_Close_Compact()

        Cursor.Current = Cursors.Default

    End Function
    ''' <summary>
    ''' Deletes every row first, then inserts one row per grid line, in one transaction. Because of
    ''' this, the grid must hold the complete new content of the table.
    ''' </summary>
    Private Function Put_Data_Compact() As Integer

        Dim lngRet As Integer
        Dim sqlst As String = ""
        Dim strWRet As String = ""
        Dim intCntr1 As Integer = 0
        Dim intCntr2 As Integer = 0
        Dim strwYoho As String = ""
        Dim strwEigo As String = ""
        Dim strwShiryo As String = ""
        Dim strwCode As String = ""
        Dim strwCode2 As String = ""


        If dgvData.Rows.Count > 1 Then

            Try
                lngRet = DB_Open_Compact()
                ' Attached to sqlCECmd so that Execute_Query_Compact2 runs the delete and each
                ' insert inside it.
                sqlCECmd.Transaction = sqlCEConn.BeginTransaction()

                sqlst = "DELETE FROM 服用方法"
                lngRet = Execute_Query_Compact2(sqlst, 0)

                ' Only a result of 0 from the delete leads on to the inserts; anything else shows
                ' a warning and leaves without committing.
                If lngRet = 0 Then

                    With dgvData
                        intCntr2 = .Rows.Count - 1

                        ' The column order differs from the grid: values come from cells 1, 2, 0
                        ' and 3 in turn.
                        sqlst = "INSERT INTO 服用方法(用法,英文,診療コード,ユーザーコード)"
                        For intCntr1 = 0 To intCntr2
                            ' A row whose 用法 cell is Nothing, such as an untouched new-row line,
                            ' is skipped. A row where that cell holds blank text is still
                            ' inserted.
                            If .Rows(intCntr1).Cells(1).Value Is Nothing Then

                            Else
                                ' Blank or whitespace-only cells become SQL NULL. Other text is
                                ' trimmed, quoted and has each single quote doubled, so it's is
                                ' written as 'it''s'.
                                If .Rows(intCntr1).Cells(1).Value Is Nothing OrElse .Rows(intCntr1).Cells(1).Value.ToString.Trim.Length = 0 Then
                                    strwYoho = "NULL"
                                Else
                                    strwYoho = .Rows(intCntr1).Cells(1).Value.ToString.Trim
                                    strwYoho = "'" & strwYoho.Replace("'", "''") & "'"
                                End If
                                If .Rows(intCntr1).Cells(2).Value Is Nothing OrElse .Rows(intCntr1).Cells(2).Value.ToString.Trim.Length = 0 Then
                                    strwEigo = "NULL"
                                Else
                                    strwEigo = .Rows(intCntr1).Cells(2).Value.ToString.Trim
                                    strwEigo = "'" & strwEigo.Replace("'", "''") & "'"
                                End If
                                If .Rows(intCntr1).Cells(0).Value Is Nothing OrElse .Rows(intCntr1).Cells(0).Value.ToString.Trim.Length = 0 Then
                                    strwCode = "NULL"
                                Else
                                    strwCode = .Rows(intCntr1).Cells(0).Value.ToString.Trim
                                    strwCode = "'" & strwCode.Replace("'", "''") & "'"
                                End If
                                If .Rows(intCntr1).Cells(3).Value Is Nothing OrElse .Rows(intCntr1).Cells(3).Value.ToString.Trim.Length = 0 Then
                                    strwCode2 = "NULL"
                                Else
                                    strwCode2 = .Rows(intCntr1).Cells(3).Value.ToString.Trim
                                    strwCode2 = "'" & strwCode2.Replace("'", "''") & "'"
                                End If

                                ' Appended to the fixed column list, giving for example INSERT
                                ' INTO 服用方法(用法,英文,診療コード,ユーザーコード) Values ('a',NULL,'b',NULL).
                                strWRet = " Values (" & strwYoho & "," & strwEigo & "," & strwCode & "," & strwCode2 & ")"

                                lngRet = Execute_Query_Compact2(sqlst & strWRet, 0)
                                ' Only -1 counts as a failure; the delete and the rows inserted
                                ' before it are rolled back when the connection closes.
                                If lngRet = -1 Then
                                    MessageBox.Show("データが保存できません。", _
                                                    "エラー発生", _
                                                    MessageBoxButtons.OK, _
                                                    MessageBoxIcon.Warning)
                                    Exit Function
                                End If
                            End If
                        Next intCntr1

                    End With
                    ' Reached only after every kept row was inserted without a -1 result.
                    sqlCECmd.Transaction.Commit()

                Else
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("現在の服用方法マスタが削除できません。", _
                                    "エラー発生", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                    Exit Function
                End If
            Catch exp As System.Exception
                ' Any exception, including one from DB_Open_Compact or BeginTransaction, ends here
                ' without a commit.
                Cursor.Current = Cursors.Default
                MessageBox.Show(exp.Message, _
                                "エラー発生", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
                Exit Function
            Finally
                ' Closing rolls back whatever was not committed.
                lngRet = DB_Close_Compact()
            End Try

        End If

    End Function
End Class
