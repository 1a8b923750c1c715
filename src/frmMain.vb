Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports VBReport.XlsReportCtrl
Imports Microsoft.VisualBasic


Public Class frmMain

	Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Printing proceeds only if four checks pass in this order: a patient has been loaded, the
	''' grid has rows, a romaji name is present and a doctor is chosen. The first failed check shows
	''' a warning and stops.
	''' </summary>
	Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
		Dim intRtn As Integer

		' lbCode is set only after a search finds a prescription date, so an empty label means no
		' patient was loaded. Editing txtSCode alone does not satisfy this check.
		If Me.lbCode.Text.Length = 0 Then
			MessageBox.Show("患者検索後、実行して下さい。", "開始チェック", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If
		If Me.dgvData.Rows.Count = 0 Then
			MessageBox.Show("発行データがありません。", "開始チェック", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If

		If Me.txtRomaji.Text.Length = 0 Then
			MessageBox.Show("患者名のローマ字を指定して下さい。", "開始チェック", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If

		If Me.cmbDoctor.Text.Length = 0 Then
			MessageBox.Show("医師を指定して下さい。", "開始チェック", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If

		intRtn = Print_Sheet()

	End Sub

	''' <summary>
	''' Looks up the patient number typed in txtSCode and asks Get_ZenkaiSyohoDay for a prescription
	''' date relative to today. If one is found, it loads the patient details and fills the grid
	''' with that date's prescription. If none is found, it warns and stops with the labels left
	''' empty.
	''' </summary>
	Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
		Dim intRtn As Integer = 0
		Dim strDay As String
		Dim strCode As String
		Dim dtNow As Date

		If Me.txtSCode.Text.Length = 0 Then
			MessageBox.Show("患者番号を指定して下さい。", "患者未指定", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The labels are cleared before the lookup, so a failed search leaves lbCode empty and
		' cmdPrint_Click refuses to print.
		Me.lbCode.Text = ""
		Me.lbKana.Text = ""
		Me.lbName.Text = ""
		Me.lbSex.Text = ""
		Me.lbBirthDay.Text = ""
		Me.txtRomaji.Text = ""

		strCode = Me.txtSCode.Text

		' strNowPatientCode is shared with cmdSearch2_Click and cmdSyohouDay_Click. It is stored
		' here even when no prescription date is found afterward.
		strNowPatientCode = strCode
		dtNow = Date.Today
		strDay = Get_ZenkaiSyohoDay(strCode, dtNow.ToString("yyyy/MM/dd"))
		If strDay.Length > 0 Then
			' Removes a midnight time part from the returned text, so a value shaped like
			' "yyyy/MM/dd 0:00:00" becomes the date followed by a trailing space.
			strDay = strDay.Replace("0:00:00", "")
			Me.lbDay.Text = strDay
			strNowSyohoDay = strDay
			' The lines below read the shared strNowPatientkana, strNowPatientName,
			' strNowPatientSex and strNowPatientBirth, so this call must come first.
			intRtn = Dyna_Get_Patient_info() '患者情報の読込み設定

			Me.lbCode.Text = Me.txtSCode.Text

			Me.lbKana.Text = strNowPatientkana
			Me.lbName.Text = strNowPatientName
			Me.lbSex.Text = strNowPatientSex
			' Date.Parse throws if strNowPatientBirth is empty or not a date, and nothing in this
			' handler catches it.
			Me.lbBirthDay.Text = Convert_Date_Wareki(Date.Parse(strNowPatientBirth), 3)

			' The romaji is prefilled from the kana but stays editable. cmdPrint_Click only checks
			' that it is not empty.
			Me.txtRomaji.Text = Convert_Romaji(strNowPatientkana)

			'処方内容の読込み
			intRtn = Put_Drug2WorkFile_Dyna(strNowPatientCode, strNowSyohoDay)
			' Set_Data reads the 処方作業用 table, so it runs after the call that is given the current
			' patient code and date.
			intRtn = Set_Data()

		Else
			' The cursor is reset here because Exit Sub skips the reset at the end of the handler.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			MessageBox.Show("処方データがありません。", "データなし", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub

		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Steps back to the prescription date before the one shown in lbDay, using the patient code
	''' stored by the last search rather than the text box. It does nothing until a search has
	''' filled lbDay.
	''' </summary>
	Private Sub cmdSearch2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch2.Click
		Dim intRtn As Integer
		Dim strDay As String
		Dim strCode As String

		If lbDay.Text.Length > 0 Then
			strDay = ""
			strCode = strNowPatientCode
			strDay = Get_ZenkaiSyohoDay(strCode, Me.lbDay.Text)
			If strDay.Length > 0 Then
				strDay = strDay.Replace("0:00:00", "")
				Me.lbDay.Text = strDay
				strNowSyohoDay = strDay

				'患者情報
				intRtn = Dyna_Get_Patient_info() '患者情報の読込み設定

				'処方データ
				intRtn = Put_Drug2WorkFile_Dyna(strNowPatientCode, strNowSyohoDay)
				intRtn = Set_Data()
			Else
				MessageBox.Show("前のデータはありません。", "前の処方日を検索", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If

		End If
	End Sub

	''' <summary>
	''' After the date dialog closes, the shared strNowSyohoDay is read. If it is not empty, the
	''' same reload sequence as a search runs for the stored patient.
	''' </summary>
	Private Sub cmdSyohouDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyohouDay.Click

		Dim frmSyouhouDay As New frmSyohoDay
		Dim intRtn As Integer

		frmSyouhouDay.ShowInTaskbar = False
		frmSyouhouDay.ShowDialog(Me)
		frmSyouhouDay.Dispose()
		frmSyouhouDay = Nothing

		If strNowSyohoDay.Length > 0 Then
			Me.lbDay.Text = strNowSyohoDay


			'患者情報
			intRtn = Dyna_Get_Patient_info() '患者情報の読込み設定

			'処方データ
			intRtn = Put_Drug2WorkFile_Dyna(strNowPatientCode, strNowSyohoDay)
			intRtn = Set_Data()

		End If

	End Sub

	''' <summary>
	''' Startup runs in this order: the licence dialog, the command-line check, an exit when
	''' intUserComplet is -1, reading settings, the database connection strings, the Dynamics
	''' settings prompt, opening the OLE DB connection, and building the grid and doctor list. An
	''' exception at any step skips every later step.
	''' </summary>
	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim intRtn As Integer
		Dim strCom As String
		Dim frmPass_Kani As frmKaniPass
		Dim intLoop As Integer

		Try
			'簡易プロテクト
			intFreeDay = 30
			strProductID1 = "QQ88"
			strProductID2 = "9D"
			intPassHoushiki = 1

			strMemberHP = "http://www.product-site.example/pass/member_drug_infomation_dyna.htm"

			'簡易プロテクト認証情報取得
			frmPass_Kani = New frmKaniPass
			frmPass_Kani.ShowInTaskbar = False
			frmPass_Kani.ShowDialog(Me)
			frmPass_Kani.Dispose()
			frmPass_Kani = Nothing

			'既製品
			strCom = Get_CommandLine() 'CommandLineの取得

			' A trimmed command line equal to "Debug55" sets intUserComplet to 1. This runs before
			' the -1 test below, so it overrides the value left by the licence dialog.
			If strCom.Length > 0 AndAlso strCom.Trim = "Debug55" Then
				intUserComplet = 1
			End If

			'セットアップ未完了ならプロセス終了
			If intUserComplet = -1 Then
				End
			End If

			' strDynaDBName, tested below, is examined only after these settings reads have run.
			intRtn = Get_Sys()
			intRtn = Get_Sys_Dyna()

			'制限付きの時は、タイトルバー表示
			If intUserComplet = 0 Then
				' An intUserComplet of 0 marks a trial run in the title bar.
				Me.Text = Me.Text & " - 試用中"
			End If

			intDBType = 2 'Compact Database

			' The database path and password are set before Create_Connection_Compact builds
			' strConnectionStringCE from them.
			strDBFileNameCE = Get_AppPath2() & "\druginfo.sdf"
			strSQLCEPassword = "YOUR_SQLCE_PASSWORD"

			'接続文字列の設定
			strConnectionStringCE = Create_Connection_Compact()

			'オンラインマニュアルの表示
			Me.mnuHelpManual.Enabled = File.Exists(Get_AppPath() & "\manual.pdf")

			'Dynamics設定が無ければ実行
			If strDynaDBName.Length = 0 Then
				MessageBox.Show("Dynamicsの接続設定を行って下さい。", "初回起動", MessageBoxButtons.OK, MessageBoxIcon.Information)
				' The settings dialog closes before the connection string is built on the next
				' lines, so values entered there are used on this first start.
				frmDynaSetting.ShowDialog(Me)
			End If

			strDynaConnection = Create_ConnectionStringDyna("")
			' DynaConn and DynaCmd are opened once here and stay open for the form's lifetime.
			' DynaConnOpen records success. If Open throws, the catch below clears the flag when
			' the message reports a failed connection.
			DynaConn = New OleDbConnection(strDynaConnection)
			DynaCmd = New OleDbCommand

			DynaConn.Open()
			DynaConnOpen = True


			' Set_Grid must run before any Set_Data call, because Set_Data writes cells by column
			' index 0 to 10.
			intRtn = Set_Grid()
			lbDay.Text = ""
			Me.lbCode.Text = ""
			Me.lbKana.Text = ""
			Me.lbName.Text = ""
			Me.lbSex.Text = ""
			Me.lbBirthDay.Text = ""
			Me.txtRomaji.Text = ""

			intRtn = Set_DoctorData()

			'オンラインマニュアルの表示
			Me.mnuHelpManual.Enabled = File.Exists(Get_AppPath() & "\manual.pdf")

			'医師コンボボックスの設定
			Me.cmbDoctor.Items.Clear()
			' Doctor slots 1 to 20 are listed with a two-digit prefix, so slot 3 shows as "03"
			' followed by the name. Empty slots are skipped, which can leave gaps in the
			' numbering. Index 0 of strDoctorName is not read.
			For intLoop = 1 To 20
				If strDoctorName(intLoop).Length > 0 Then
					Me.cmbDoctor.Items.Add(intLoop.ToString("00") & strDoctorName(intLoop))
				End If
			Next

		Catch ex As Exception
			' Connection failures are recognised by a Japanese substring in the exception message.
			' Any other error shows its raw message.
			If ex.Message.IndexOf("接続の確立に失敗") >= 0 Then
				MessageBox.Show("Dynamicsに接続できません。" _
							, "ORCA接続エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				DynaConnOpen = False
			Else
				System.Windows.Forms.MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If
		End Try

	End Sub

	Private Sub mnuFileEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileEnd.Click
		Me.Close()
	End Sub

	Private Sub mnuToolDoctor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolDoctor.Click
		Dim frmDoctorSetting As New frmDoctor

		frmDoctorSetting.ShowInTaskbar = False
		frmDoctorSetting.ShowDialog(Me)
		frmDoctorSetting.Dispose()
		frmDoctorSetting = Nothing

	End Sub

	Private Sub mnuToolOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolOption.Click
		Dim frmOptionSetting As New frmOption

		frmOptionSetting.ShowInTaskbar = False
		frmOptionSetting.ShowDialog(Me)
		frmOptionSetting.Dispose()
		frmOptionSetting = Nothing

	End Sub

	''' <summary>
	''' Only the DynaConnOpen flag changes on a connection failure here. The connection object
	''' opened at load is left as it is.
	''' </summary>
	Private Sub mnuToolHOST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolHOST.Click
		Dim frmHostSetting As New frmDynaSetting

		Try
			frmHostSetting.ShowInTaskbar = False
			frmHostSetting.ShowDialog(Me)
			frmHostSetting.Dispose()
			frmHostSetting = Nothing

		Catch ex As Exception
			If ex.Message.IndexOf("接続の確立に失敗") >= 0 Then
				DynaConnOpen = False
			Else
				System.Windows.Forms.MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

			End If
		End Try
	End Sub

	Private Sub mnuHelpManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpManual.Click
		Process.Start(Get_AppPath2() & "\manual.pdf")
	End Sub

	Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
		Dim frmAbout2 As New frmAbout2

		frmAbout2.ShowInTaskbar = False
		frmAbout2.ShowDialog(Me)
		frmAbout2.Dispose()
		frmAbout2 = Nothing

	End Sub

	Private Sub mnuMasterYoho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMasterYoho.Click
		Dim frmYoho As New frmYoho

		frmYoho.ShowInTaskbar = False
		frmYoho.ShowDialog(Me)
		frmYoho.Dispose()
		frmYoho = Nothing

	End Sub

	Private Sub mnuMasterSeishinD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMasterSeishinD.Click
		Dim frmSeishinD As New frmSeishinD

		frmSeishinD.ShowInTaskbar = False
		frmSeishinD.ShowDialog(Me)
		frmSeishinD.Dispose()
		frmSeishinD = Nothing

	End Sub

	Private Sub mnuMasterChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMasterChange.Click
		Dim intRtn As Integer
		intRtn = Val(Master_ALL_Change())
	End Sub

	Private Sub mnuMasterGeneric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMasterGeneric.Click
		Dim intRtn As Integer
		intRtn = Master_Update_Generic()
	End Sub

	''' <summary>
	''' Opens the compact database, empties dgvData and fills one grid row per record of the joined
	''' query. The value returned is whatever DB_Close_Compact returns. The close runs after the Try
	''' block, so it also happens after an error.
	''' </summary>
	Private Function Set_Data() As Integer
		Dim intRtn As Integer = -1
		Dim intKen As Integer
		Dim intLoop As Integer
		Dim intRec As Integer = 0
		Dim intAll As Integer = 0
		Dim dgvWork As DataGridView
		Dim intSyohouNo As Integer = 0
		Dim strSQL As String = ""
		Dim strWork As String = ""
		Dim intNameLoop As Integer = 0
		Dim strRpNo As String = ""

		Try
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			intRtn = DB_Open_Compact()

			'DataGridView1の初期化
			With Me.dgvData
				.Visible = False
				If .Rows.Count > 0 Then
					' The loop bound is read once at the start and row 0 is removed each time, so
					' every existing row goes.
					For intLoop = 1 To .Rows.Count
						.Rows.RemoveAt(0)
					Next
				End If
				.Visible = True
			End With

			'rs_Drugより内容を取得する
			strSQL = "select 処方作業用.*,薬品一般名.一般名,薬品一般名.一般名英,薬品一般名.規格英,服用方法.英文,向精神薬.薬品名英 " _
					& "FROM ((処方作業用 LEFT JOIN 薬品一般名 ON 処方作業用.医薬品コード9 = 薬品一般名.基準コード) " _
					& "LEFT JOIN 服用方法 ON 処方作業用.服用コード = 服用方法.診療コード) " _
					& "LEFT JOIN 向精神薬 ON 処方作業用.医薬品コード = 向精神薬.マスタコード"


			' Results arrive through the shared SqlCeResultSet, which the code below reads and
			' then closes.
			intRtn = Execute_Query_Compact2(strSQL, 2)

			'既存のレコード数を調査し表示
			intKen = 0
			If SqlCeResultSet IsNot Nothing AndAlso SqlCeResultSet.HasRows Then
				' The counter starts at -1 so the first Rows.Add gets index 0. After that it
				' always points at the row just added, which relies on the grid having been
				' emptied above.
				intSyohouNo = -1
				intAll = 0
				dgvWork = Me.dgvData
				dgvWork.Visible = False
				Do While SqlCeResultSet.Read
					intSyohouNo = intSyohouNo + 1
					dgvWork.Rows.Add()

					' Only 区分 codes 21, 22 and 23 get a label. Any other code leaves column 0
					' empty.
					If SqlCeResultSet.Item("区分").ToString.Trim = "21" Then
						dgvWork.Rows(intSyohouNo).Cells(0).Value = "内"
					ElseIf SqlCeResultSet.Item("区分").ToString.Trim = "22" Then
						dgvWork.Rows(intSyohouNo).Cells(0).Value = "屯"
					ElseIf SqlCeResultSet.Item("区分").ToString.Trim = "23" Then
						dgvWork.Rows(intSyohouNo).Cells(0).Value = "外"
					End If

					' Consecutive records with the same Rp share one number, and each change of Rp
					' starts the next number. For example, Rp values A, A, B, A are numbered 1, 1,
					' 2, 3.
					If strRpNo = SqlCeResultSet.Item("Rp").ToString.Trim Then
						'元々タイトルは無し
					Else
						intNameLoop = intNameLoop + 1
						strRpNo = SqlCeResultSet.Item("Rp").ToString.Trim
					End If
					dgvWork.Rows(intSyohouNo).Cells(1).Value = intNameLoop.ToString
					dgvWork.Rows(intSyohouNo).Cells(2).Value = SqlCeResultSet.Item("医薬品コード").ToString.Trim
					dgvWork.Rows(intSyohouNo).Cells(3).Value = SqlCeResultSet.Item("医薬品名").ToString.Trim
					dgvWork.Rows(intSyohouNo).Cells(4).Value = SqlCeResultSet.Item("数量").ToString.Trim
					If SqlCeResultSet.Item("単位").ToString.Trim.Length > 0 Then
						dgvWork.Rows(intSyohouNo).Cells(5).Value = SqlCeResultSet.Item("単位").ToString.Trim
					End If
					If SqlCeResultSet.Item("一般名").ToString.Trim.Length > 0 Then
						dgvWork.Rows(intSyohouNo).Cells(6).Value = SqlCeResultSet.Item("一般名").ToString.Trim
					End If
					If SqlCeResultSet.Item("一般名英").ToString.Trim.Length > 0 Then
						' The English generic name and English strength are joined by a space. An
						' empty strength leaves a trailing space.
						dgvWork.Rows(intSyohouNo).Cells(7).Value = SqlCeResultSet.Item("一般名英").ToString.Trim & " " & SqlCeResultSet.Item("規格英").ToString.Trim

					End If
					If SqlCeResultSet.Item("服用方法").ToString.Trim.Length > 0 Then
						dgvWork.Rows(intSyohouNo).Cells(8).Value = SqlCeResultSet.Item("服用方法").ToString.Trim
					End If
					If SqlCeResultSet.Item("英文").ToString.Trim.Length > 0 Then
						dgvWork.Rows(intSyohouNo).Cells(9).Value = SqlCeResultSet.Item("英文").ToString.Trim
					End If
					If SqlCeResultSet.Item("薬品名英").ToString.Trim.Length > 0 Then
						dgvWork.Rows(intSyohouNo).Cells(10).Value = SqlCeResultSet.Item("薬品名英").ToString.Trim
					End If

					intAll = intAll + 1 '総レコード数
					' Pending window messages are processed on each record, so the form stays
					' responsive while the grid fills.
					Application.DoEvents()
				Loop
				dgvWork.Visible = True
				dgvWork = Nothing

				' The result set is closed inside this branch, which runs only when rows were
				' returned.
				SqlCeResultSet.Close()

			End If

		Catch ex As Exception
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			intRtn = -1
		End Try

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		intRtn = DB_Close_Compact()
		Return intRtn
	End Function


	''' <summary>
	''' Adds the 11 grid columns once at form load. Their index order must match the cell indices
	''' used in Set_Data. A second call would append another 11 columns.
	''' </summary>
	Private Function Set_Grid() As Integer
		Dim intRtn As Integer = 0
		Dim dgvColumn As DataGridViewColumn

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		Try
			'DataGridView1の初期化
			With Me.dgvData
				.Visible = False
				.RowTemplate.Height = 30

				'列の追加
				.Columns.Add("column1", "区分")
				' The header set by Columns.Add is replaced with a shorter one so it fits the
				' 40-pixel column.
				.Columns(0).HeaderText = "区"
				.Columns(0).Width = 40
				.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

				.Columns.Add("column2", "Rp")
				.Columns(1).HeaderText = "Rp"
				.Columns(1).Width = 40
				.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

				.Columns.Add("column3", "コード")
				.Columns(2).HeaderText = "コード"
				.Columns(2).Width = 85
				.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

				.Columns.Add("column4", "薬品名")
				.Columns(3).HeaderText = "薬品名"
				.Columns(3).Width = 250
				.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("column5", "数量")
				.Columns(4).HeaderText = "数量"
				.Columns(4).Width = 50
				.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

				.Columns.Add("column6", "単位")
				.Columns(5).HeaderText = "単位"
				.Columns(5).Width = 50
				.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


				.Columns.Add("column7", "一般名")
				.Columns(6).HeaderText = "一般名"
				.Columns(6).Width = 250
				.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


				.Columns.Add("column8", "一般名英")
				.Columns(7).HeaderText = "一般名英"
				.Columns(7).Width = 250
				.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("column9", "服用方法")
				.Columns(8).HeaderText = "服用方法"
				.Columns(8).Width = 200
				.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("column10", "服用方法英")
				.Columns(9).HeaderText = "服用方法英"
				.Columns(9).Width = 200
				.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

				.Columns.Add("column11", "薬品名英")
				.Columns(10).HeaderText = "薬品名英"
				.Columns(10).Width = 200
				.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

			End With

			' Sorting is disabled so the row order and Rp grouping built by Set_Data stay as
			' loaded.
			For Each dgvColumn In Me.dgvData.Columns
				dgvColumn.SortMode = DataGridViewColumnSortMode.NotSortable
			Next

			dgvData.SelectionMode = DataGridViewSelectionMode.FullRowSelect

			dgvData.Visible = True

			intRtn = 0
		Catch ex As Exception
			MessageBox.Show(ex.Message, "エラー発生", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			intRtn = -1
		End Try

		Return intRtn

	End Function


End Class
