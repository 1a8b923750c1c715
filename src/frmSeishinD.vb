''' <summary>
''' Loads every record of the table 向精神薬 into a four-column grid when the form opens, and on save
''' replaces the whole table with the grid's contents. On open, Set_Data queries the table with mode
''' 1 of Execute_Query_Compact2 and reads the rows through the shared SqlCeResultSet. On save,
''' Put_Data_Compact works on the shared sqlCEConn and sqlCECmd, deleting and re-inserting all rows
''' inside one transaction. Each path opens the database with DB_Open_Compact and closes it with
''' DB_Close_Compact. Cancel closes the form without writing anything.
''' </summary>
Public Class frmSeishinD

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Grid edits are discarded because nothing is written to the database.
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim mySQL As String = ""
        Dim myInsert_Into As String = ""
        Dim iRet As Integer
        Dim irow_cnt As Integer = 0
        Dim iCol_cnt As Integer = 0
        Dim dum3 As String = ""
        Dim Str_master_code As String = ""
        Dim Str_Yakuhin_Mei As String = ""
        Dim Str_Yakuhin_Mei_Ei As String = ""
        Dim Str_Kana_Mei As String = ""

        ' With one grid row or fewer nothing is written and the stored table stays as it was. The
        ' form closes either way, even after a failed save, since the result of Put_Data_Compact
        ' is not checked.
        If Me.dgvData.Rows.Count > 1 Then
            iRet = Put_Data_Compact()
        End If

        Me.Close()

    End Sub

    Private Sub frmSeishinD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iRet As Integer
        Me.Icon = frmMain.Icon
        ' The grid is filled once, when the form opens. Set_Data only appends rows, so calling it
        ' again would duplicate them.
        iRet = Set_Data()
    End Sub


    Private Function Set_Data() As Integer

        Dim iRet As Integer = -1
        Dim iRow As Integer = -1
        Dim iCnt As Integer = 0
        Dim mySQL As String

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            iRet = DB_Open_Compact()

            mySQL = "SELECT * FROM 向精神薬"
            ' Mode 1 is the call whose results are then read through the shared SqlCeResultSet.
            ' The save path passes 0 for statements whose results are not read.
            iRet = Execute_Query_Compact2(mySQL, 1)

            If SqlCeResultSet IsNot Nothing AndAlso SqlCeResultSet.HasRows = True Then
                '1件以上見つかった場合

                iRow = -1
                iCnt = 0
                With Me.dgvData
                    ' The grid is hidden while rows are added, and DoEvents is called per record,
                    ' so the window stays responsive without redrawing the grid for every row.
                    .Visible = False
                    Do While SqlCeResultSet.Read()
                        ' iRow starts at -1 and is raised before Rows.Add, so it equals the
                        ' index of the row just added (0 for the first record).
                        iRow = iRow + 1
                        .Rows.Add()
                        ' Blank or whitespace-only fields are stored as "" rather than left as
                        ' Nothing. This matters on save: a code cell holding "" is still written
                        ' as '', while a code cell of Nothing causes the row to be skipped.
                        If SqlCeResultSet("マスタコード").ToString.Trim.Length > 0 Then
                            .Rows(iRow).Cells(0).Value = SqlCeResultSet("マスタコード").ToString.Trim
                        Else
                            .Rows(iRow).Cells(0).Value = ""
                        End If

                        If SqlCeResultSet("薬品名").ToString.Trim.Length > 0 Then
                            .Rows(iRow).Cells(1).Value = SqlCeResultSet("薬品名").ToString.Trim
                        Else
                            .Rows(iRow).Cells(1).Value = ""
                        End If

                        If SqlCeResultSet("薬品名英").ToString.Trim.Length > 0 Then
                            .Rows(iRow).Cells(2).Value = SqlCeResultSet("薬品名英").ToString.Trim
                        Else
                            .Rows(iRow).Cells(2).Value = ""
                        End If

                        If SqlCeResultSet("カナ名称").ToString.Trim.Length > 0 Then
                            .Rows(iRow).Cells(3).Value = SqlCeResultSet("カナ名称").ToString.Trim
                        Else
                            .Rows(iRow).Cells(3).Value = ""
                        End If
                        iCnt = iCnt + 1
                        Application.DoEvents()
                    Loop
                    .Visible = True
                End With
                SqlCeResultSet.Close()
            End If

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This runs after the Try whether or not reading failed, so the connection is closed on
        ' both the normal and the error path.
        iRet = DB_Close_Compact()
        Cursor.Current = Cursors.Default
    End Function


    Private Function Put_Data_Compact() As Integer

        Dim myInsert_Into As String = ""
        Dim myValues As String = ""
        Dim iRet As Integer
        Dim irow_cnt As Integer = 0
        Dim iCol_cnt As Integer = 0
        Dim dum3 As String = ""
        Dim Str_master_code As String = ""
        Dim Str_Yakuhin_Mei As String = ""
        Dim Str_Yakuhin_Mei_Ei As String = ""
        Dim Str_Kana_Mei As String = ""
        Dim ist As Integer

        If Me.dgvData.Rows.Count > 1 Then

            Try
                iRet = DB_Open_Compact()
                ' The transaction is started on the shared connection and attached to the shared
                ' command before any statement runs. Only the Commit below makes the delete and
                ' the inserts final.
                sqlCECmd.Transaction = sqlCEConn.BeginTransaction()

                ' The whole table is cleared first and then rebuilt from the grid, in one
                ' transaction, so the grid must hold every drug to keep, not just edited ones.
                myInsert_Into = "DELETE FROM 向精神薬"
                iRet = Execute_Query_Compact2(myInsert_Into, 0)

                ' A return of 0 from the DELETE is treated as success. Any other value stops the
                ' save before any row is inserted.
                If iRet = 0 Then
                    With Me.dgvData
                        ' The loop runs up to Rows.Count - 1, so the last grid row is visited too.
                        ' It is skipped only if its code cell is Nothing.
                        irow_cnt = .Rows.Count - 1
                        myInsert_Into = "INSERT INTO 向精神薬(マスタコード,薬品名,薬品名英,カナ名称)"

                        For ist = 0 To irow_cnt
                            ' Rows whose code cell holds no value are skipped entirely. The other
                            ' three cells have no such guard and become NULL when empty.
                            If .Rows(ist).Cells(0).Value Is Nothing Then
                            Else
                                Str_master_code = .Rows(ist).Cells(0).Value.ToString.Trim
                                ' Values are built directly into the SQL text, so each single
                                ' quote is doubled. For example, O'Neil becomes 'O''Neil'.
                                Str_master_code = "'" & Str_master_code.Replace("'", "''") & "'"

                                ' An empty or whitespace-only name is sent as the unquoted keyword
                                ' NULL, not as an empty string ''.
                                If .Rows(ist).Cells(1).Value Is Nothing OrElse .Rows(ist).Cells(1).Value.ToString.Trim.Length = 0 Then
                                    Str_Yakuhin_Mei = "NULL"
                                Else
                                    Str_Yakuhin_Mei = .Rows(ist).Cells(1).Value.ToString.Trim
                                    Str_Yakuhin_Mei = "'" & Str_Yakuhin_Mei.Replace("'", "''") & "'"
                                End If

                                If .Rows(ist).Cells(2).Value Is Nothing OrElse .Rows(ist).Cells(2).Value.ToString.Trim.Length = 0 Then
                                    Str_Yakuhin_Mei_Ei = "NULL"
                                Else
                                    Str_Yakuhin_Mei_Ei = .Rows(ist).Cells(2).Value.ToString.Trim
                                    Str_Yakuhin_Mei_Ei = "'" & Str_Yakuhin_Mei_Ei.Replace("'", "''") & "'"
                                End If

                                If .Rows(ist).Cells(3).Value Is Nothing OrElse .Rows(ist).Cells(3).Value.ToString.Trim.Length = 0 Then
                                    Str_Kana_Mei = "NULL"
                                Else
                                    Str_Kana_Mei = .Rows(ist).Cells(3).Value.ToString.Trim
                                    Str_Kana_Mei = "'" & Str_Kana_Mei.Replace("'", "''") & "'"
                                End If

                                ' For a row with code 123, name A and the other two cells blank,
                                ' this gives " Values ('123','A',NULL,NULL)".
                                myValues = " Values (" & _
                                                   Str_master_code & "," & _
                                                   Str_Yakuhin_Mei & "," & _
                                                   Str_Yakuhin_Mei_Ei & "," & _
                                                   Str_Kana_Mei & ")"

                                iRet = Execute_Query_Compact2(myInsert_Into & myValues, 0)

                                ' The deleted list and the rows inserted before the failing one
                                ' are rolled back when the connection closes.
                                If iRet = -1 Then
                                    MessageBox.Show("データが保存できません。", "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Function
                                End If
                            End If
                        Next
                    End With
                    ' The commit is reached only when every insert returned something other than
                    ' -1.
                    sqlCECmd.Transaction.Commit()
                Else
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("現在の向精神薬マスタが削除できません。", "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Function
                End If

            Catch ex As Exception
                Cursor.Current = Cursors.Default
                MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Exit Function inside the Try still runs the Finally block, so the connection is
                ' closed on every exit path.
                Exit Function
            Finally
                ' Closing rolls back whatever was not committed.
                iRet = DB_Close_Compact()
            End Try
        End If

    End Function

End Class
