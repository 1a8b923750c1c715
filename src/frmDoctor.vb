''' <summary>
''' Edits the whole 医師名 table in one grid, as frmYoho does: saving replaces the table with the
''' grid's rows, at most 20 doctors (strDoctorName holds 20). The main window reads the table at
''' its next start.
''' </summary>
Public Class frmDoctor

    ''' <summary>
    ''' Cancel writes nothing, so the table keeps its rows.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim lngRet As Integer

        ' With one grid row or none, nothing is saved, so the table is never emptied from this
        ' dialog.
        If dgvData.Rows.Count > 1 Then
            lngRet = Put_Data_Compact()
        End If
        Me.Close()
    End Sub

    Private Sub frmDoctor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lngRet As Integer

        Me.Icon = frmMain.Icon
        lngRet = Set_Data()
    End Sub

    Private Function Set_Data() As Integer
        Dim lngRet As Integer
        Dim lngRow As Integer = -1

        Try
            Cursor.Current = Cursors.WaitCursor
            lngRet = DB_Open_Compact()
            lngRet = Execute_Query_Compact2("SELECT * FROM 医師名", 1)

            ' Execute_Query_Compact2 sets the shared SqlCeResultSet to Nothing before it runs, so
            ' a failed query leaves the grid empty.
            If Not SqlCeResultSet Is Nothing AndAlso SqlCeResultSet.HasRows() Then
                Do While SqlCeResultSet.Read() = True
                    lngRow = lngRow + 1
                    dgvData.Rows.Add()
                    ' ToString on a NULL column gives "", so NULLs show as empty cells.
                    dgvData.Rows(lngRow).Cells(0).Value = SqlCeResultSet("医師名").ToString.Trim
                    dgvData.Rows(lngRow).Cells(1).Value = SqlCeResultSet("医師名英").ToString.Trim
                    dgvData.Rows(lngRow).Cells(2).Value = SqlCeResultSet("EMAIL").ToString.Trim
                Loop
                ' The result set is closed before DB_Close_Compact closes the shared connection.
                SqlCeResultSet.Close()
            End If

        Catch exp As System.Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(exp.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The connection is closed on both paths, and the value returned is the close's 0.
        lngRet = DB_Close_Compact()
        Cursor.Current = Cursors.Default
        Return lngRet
    End Function

    ''' <summary>
    ''' Deletes every row, then inserts each grid row that has a 医師名, up to 20.
    ''' </summary>
    Private Function Put_Data_Compact() As Integer
        Dim lngRet As Integer
        Dim intRow As Integer
        Dim intCount As Integer = 0

        Try
            lngRet = DB_Open_Compact()
            ' Rows are deleted without a transaction. If an insert below fails, the table keeps
            ' only the rows inserted so far.
            lngRet = Execute_Query_Compact2("DELETE FROM 医師名", 0)
            If lngRet <> 0 Then
                MessageBox.Show("現在の医師マスタが削除できません。", "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return -1
            End If

            For intRow = 0 To dgvData.Rows.Count - 1
                ' Rows with an empty 医師名 are skipped and do not count. Grid rows after the 20th
                ' saved doctor are dropped without a message.
                If Not dgvData.Rows(intRow).Cells(0).Value Is Nothing _
                    AndAlso dgvData.Rows(intRow).Cells(0).Value.ToString.Trim.Length > 0 AndAlso intCount < 20 Then
                    ' sqlCECmd is shared and reused by Execute_Query_Compact2, so each row's
                    ' parameters replace the previous row's.
                    sqlCECmd.Parameters.Clear()
                    sqlCECmd.Parameters.AddWithValue("@p0", dgvData.Rows(intRow).Cells(0).Value.ToString.Trim)
                    ' "" & Value turns an empty cell's Nothing into "", so Trim can run on it.
                    sqlCECmd.Parameters.AddWithValue("@p1", ("" & dgvData.Rows(intRow).Cells(1).Value).Trim)
                    sqlCECmd.Parameters.AddWithValue("@p2", ("" & dgvData.Rows(intRow).Cells(2).Value).Trim)
                    lngRet = Execute_Query_Compact2("INSERT INTO 医師名(医師名,医師名英,EMAIL) VALUES (@p0,@p1,@p2)", 0)
                    If lngRet = -1 Then
                        MessageBox.Show("データが保存できません。", "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit For
                    End If
                    intCount = intCount + 1
                End If
            Next
            ' The parameters are cleared so later users of the shared command do not send them.
            sqlCECmd.Parameters.Clear()

        Catch exp As System.Exception
            MessageBox.Show(exp.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            lngRet = -1
        End Try

        DB_Close_Compact()
        ' This returns 0, or -1 when an insert failed or an exception was caught.
        Return lngRet
    End Function
End Class
