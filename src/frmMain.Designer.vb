<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileEnd = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTool = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuToolHOST = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuToolOption = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuToolDoctor = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMaster = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMasterYoho = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuMasterSeishinD = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuMasterGeneric = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuMasterChange = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpManual = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.chkPreview = New System.Windows.Forms.CheckBox()
		Me.cmdPrint = New System.Windows.Forms.Button()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.XlsReportCtrl1 = New VBReport.XlsReportCtrl.XlsReportCtrl()
		Me.cmdSearch = New System.Windows.Forms.Button()
		Me.txtSCode = New WakoTextBoxEx.WakoTextBoxEx()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.cmdEnd = New System.Windows.Forms.Button()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.dgvData = New System.Windows.Forms.DataGridView()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.txtCreateDay = New WakoDateTimePicker.WakoDateTimePicker()
		Me.cmbDoctor = New WakoCombBoxEx.WakoComboBoxEx()
		Me.Label41 = New System.Windows.Forms.Label()
		Me.Label40 = New System.Windows.Forms.Label()
		Me.cmdSyohouDay = New System.Windows.Forms.Button()
		Me.cmdSearch2 = New System.Windows.Forms.Button()
		Me.lbDay = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.txtRomaji = New WakoTextBoxEx.WakoTextBoxEx()
		Me.lbSex = New System.Windows.Forms.Label()
		Me.lbBirthDay = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.lbKana = New System.Windows.Forms.Label()
		Me.lbName = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.lbCode = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.MenuStrip1.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.SuspendLayout()
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTool, Me.mnuMaster, Me.mnuHelp})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
		Me.MenuStrip1.Size = New System.Drawing.Size(859, 26)
		Me.MenuStrip1.TabIndex = 0
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileEnd})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(85, 22)
		Me.mnuFile.Text = "ファイル(&F)"
		'
		'mnuFileEnd
		'
		Me.mnuFileEnd.Name = "mnuFileEnd"
		Me.mnuFileEnd.Size = New System.Drawing.Size(118, 22)
		Me.mnuFileEnd.Text = "終了(&X)"
		'
		'mnuTool
		'
		Me.mnuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolHOST, Me.ToolStripMenuItem2, Me.mnuToolOption, Me.ToolStripMenuItem3, Me.mnuToolDoctor})
		Me.mnuTool.Name = "mnuTool"
		Me.mnuTool.Size = New System.Drawing.Size(74, 22)
		Me.mnuTool.Text = "ツール(&T)"
		'
		'mnuToolHOST
		'
		Me.mnuToolHOST.Name = "mnuToolHOST"
		Me.mnuToolHOST.Size = New System.Drawing.Size(155, 22)
		Me.mnuToolHOST.Text = "ホスト設定(&H)"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(152, 6)
		'
		'mnuToolOption
		'
		Me.mnuToolOption.Name = "mnuToolOption"
		Me.mnuToolOption.Size = New System.Drawing.Size(155, 22)
		Me.mnuToolOption.Text = "オプション(&O)"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(152, 6)
		'
		'mnuToolDoctor
		'
		Me.mnuToolDoctor.Name = "mnuToolDoctor"
		Me.mnuToolDoctor.Size = New System.Drawing.Size(155, 22)
		Me.mnuToolDoctor.Text = "医師マスタ(&D)"
		'
		'mnuMaster
		'
		Me.mnuMaster.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMasterYoho, Me.ToolStripMenuItem4, Me.mnuMasterSeishinD, Me.ToolStripMenuItem5, Me.mnuMasterGeneric, Me.ToolStripMenuItem6, Me.mnuMasterChange})
		Me.mnuMaster.Name = "mnuMaster"
		Me.mnuMaster.Size = New System.Drawing.Size(100, 22)
		Me.mnuMaster.Text = "マスタ関連(&M)"
		'
		'mnuMasterYoho
		'
		Me.mnuMasterYoho.Name = "mnuMasterYoho"
		Me.mnuMasterYoho.Size = New System.Drawing.Size(191, 22)
		Me.mnuMasterYoho.Text = "服用方法マスタ(&Y)"
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		Me.ToolStripMenuItem4.Size = New System.Drawing.Size(188, 6)
		'
		'mnuMasterSeishinD
		'
		Me.mnuMasterSeishinD.Name = "mnuMasterSeishinD"
		Me.mnuMasterSeishinD.Size = New System.Drawing.Size(191, 22)
		Me.mnuMasterSeishinD.Text = "向精神薬マスタ(&D)"
		'
		'ToolStripMenuItem5
		'
		Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
		Me.ToolStripMenuItem5.Size = New System.Drawing.Size(188, 6)
		'
		'mnuMasterGeneric
		'
		Me.mnuMasterGeneric.Name = "mnuMasterGeneric"
		Me.mnuMasterGeneric.Size = New System.Drawing.Size(191, 22)
		Me.mnuMasterGeneric.Text = "一般名マスタ更新(&G)"
		'
		'ToolStripMenuItem6
		'
		Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
		Me.ToolStripMenuItem6.Size = New System.Drawing.Size(188, 6)
		'
		'mnuMasterChange
		'
		Me.mnuMasterChange.Name = "mnuMasterChange"
		Me.mnuMasterChange.Size = New System.Drawing.Size(191, 22)
		Me.mnuMasterChange.Text = "マスタ入れ替え(&C)"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpManual, Me.ToolStripMenuItem1, Me.mnuHelpAbout})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(75, 22)
		Me.mnuHelp.Text = "ヘルプ(&H)"
		'
		'mnuHelpManual
		'
		Me.mnuHelpManual.Name = "mnuHelpManual"
		Me.mnuHelpManual.Size = New System.Drawing.Size(216, 22)
		Me.mnuHelpManual.Text = "オンラインマニュアル(&M)"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(213, 6)
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Name = "mnuHelpAbout"
		Me.mnuHelpAbout.Size = New System.Drawing.Size(216, 22)
		Me.mnuHelpAbout.Text = "バージョン情報(&A)"
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 114.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 26)
		Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 2
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(859, 538)
		Me.TableLayoutPanel1.TabIndex = 1
		'
		'Panel3
		'
		Me.Panel3.Controls.Add(Me.chkPreview)
		Me.Panel3.Controls.Add(Me.cmdPrint)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel3.Location = New System.Drawing.Point(749, 71)
		Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(106, 463)
		Me.Panel3.TabIndex = 4
		'
		'chkPreview
		'
		Me.chkPreview.AutoSize = True
		Me.chkPreview.Location = New System.Drawing.Point(8, 53)
		Me.chkPreview.Name = "chkPreview"
		Me.chkPreview.Size = New System.Drawing.Size(81, 19)
		Me.chkPreview.TabIndex = 15
		Me.chkPreview.Text = "プレビュー"
		Me.chkPreview.UseVisualStyleBackColor = True
		'
		'cmdPrint
		'
		Me.cmdPrint.Location = New System.Drawing.Point(4, 79)
		Me.cmdPrint.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Size = New System.Drawing.Size(98, 38)
		Me.cmdPrint.TabIndex = 0
		Me.cmdPrint.Text = "発行(&P)"
		Me.cmdPrint.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.XlsReportCtrl1)
		Me.GroupBox1.Controls.Add(Me.cmdSearch)
		Me.GroupBox1.Controls.Add(Me.txtSCode)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
		Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
		Me.GroupBox1.Size = New System.Drawing.Size(700, 59)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "検索条件"
		'
		'XlsReportCtrl1
		'
		Me.XlsReportCtrl1.BackColor = System.Drawing.SystemColors.Window
		Me.XlsReportCtrl1.CtrlMode = VBReport.XlsReportCtrl.xlCtrlMode.DesignMode
		Me.XlsReportCtrl1.Location = New System.Drawing.Point(458, 23)
		Me.XlsReportCtrl1.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
		Me.XlsReportCtrl1.Name = "XlsReportCtrl1"
		Me.XlsReportCtrl1.Size = New System.Drawing.Size(113, 32)
		Me.XlsReportCtrl1.TabIndex = 24
		Me.XlsReportCtrl1.TempPath = ""
		'
		'cmdSearch
		'
		Me.cmdSearch.Location = New System.Drawing.Point(246, 12)
		Me.cmdSearch.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.Size = New System.Drawing.Size(90, 38)
		Me.cmdSearch.TabIndex = 2
		Me.cmdSearch.Text = "検索(&S)"
		Me.cmdSearch.UseVisualStyleBackColor = True
		'
		'txtSCode
		'
		Me.txtSCode.BackColor = System.Drawing.Color.White
		Me.txtSCode.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.txtSCode.Location = New System.Drawing.Point(102, 23)
		Me.txtSCode.Name = "txtSCode"
		Me.txtSCode.OnBackColor = System.Drawing.Color.LemonChiffon
		Me.txtSCode.OutBackColor = System.Drawing.Color.White
		Me.txtSCode.Size = New System.Drawing.Size(131, 22)
		Me.txtSCode.TabIndex = 1
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 27)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(88, 18)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "患者番号"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.cmdEnd)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(749, 4)
		Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(106, 59)
		Me.Panel1.TabIndex = 1
		'
		'cmdEnd
		'
		Me.cmdEnd.Location = New System.Drawing.Point(8, 15)
		Me.cmdEnd.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdEnd.Name = "cmdEnd"
		Me.cmdEnd.Size = New System.Drawing.Size(94, 38)
		Me.cmdEnd.TabIndex = 0
		Me.cmdEnd.Text = "終了(&X)"
		Me.cmdEnd.UseVisualStyleBackColor = True
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.ColumnCount = 1
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 2)
		Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 1)
		Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 0, 0)
		Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 70)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 3
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(739, 465)
		Me.TableLayoutPanel2.TabIndex = 3
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.dgvData)
		Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GroupBox2.Location = New System.Drawing.Point(3, 133)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(733, 329)
		Me.GroupBox2.TabIndex = 2
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "処方内容"
		'
		'dgvData
		'
		Me.dgvData.AllowUserToAddRows = False
		Me.dgvData.AllowUserToDeleteRows = False
		Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
		Me.dgvData.Location = New System.Drawing.Point(3, 18)
		Me.dgvData.Name = "dgvData"
		Me.dgvData.ReadOnly = True
		Me.dgvData.RowTemplate.Height = 21
		Me.dgvData.Size = New System.Drawing.Size(727, 308)
		Me.dgvData.TabIndex = 0
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.txtCreateDay)
		Me.Panel2.Controls.Add(Me.cmbDoctor)
		Me.Panel2.Controls.Add(Me.Label41)
		Me.Panel2.Controls.Add(Me.Label40)
		Me.Panel2.Controls.Add(Me.cmdSyohouDay)
		Me.Panel2.Controls.Add(Me.cmdSearch2)
		Me.Panel2.Controls.Add(Me.lbDay)
		Me.Panel2.Controls.Add(Me.Label2)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel2.Location = New System.Drawing.Point(3, 77)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(733, 50)
		Me.Panel2.TabIndex = 3
		'
		'txtCreateDay
		'
		Me.txtCreateDay.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.txtCreateDay.Location = New System.Drawing.Point(420, 16)
		Me.txtCreateDay.Name = "txtCreateDay"
		Me.txtCreateDay.Size = New System.Drawing.Size(110, 22)
		Me.txtCreateDay.TabIndex = 16
		Me.txtCreateDay.Value = New Date(2012, 11, 22, 13, 26, 31, 0)
		'
		'cmbDoctor
		'
		Me.cmbDoctor.BackColor = System.Drawing.Color.White
		Me.cmbDoctor.FormattingEnabled = True
		Me.cmbDoctor.Location = New System.Drawing.Point(579, 19)
		Me.cmbDoctor.Name = "cmbDoctor"
		Me.cmbDoctor.OnBackColor = System.Drawing.Color.LemonChiffon
		Me.cmbDoctor.OutBackColor = System.Drawing.Color.White
		Me.cmbDoctor.Size = New System.Drawing.Size(151, 23)
		Me.cmbDoctor.TabIndex = 15
		'
		'Label41
		'
		Me.Label41.AutoSize = True
		Me.Label41.ForeColor = System.Drawing.Color.Red
		Me.Label41.Location = New System.Drawing.Point(536, 22)
		Me.Label41.Name = "Label41"
		Me.Label41.Size = New System.Drawing.Size(37, 15)
		Me.Label41.TabIndex = 14
		Me.Label41.Text = "医師"
		'
		'Label40
		'
		Me.Label40.AutoSize = True
		Me.Label40.ForeColor = System.Drawing.Color.Red
		Me.Label40.Location = New System.Drawing.Point(365, 22)
		Me.Label40.Name = "Label40"
		Me.Label40.Size = New System.Drawing.Size(52, 15)
		Me.Label40.TabIndex = 13
		Me.Label40.Text = "作成日"
		'
		'cmdSyohouDay
		'
		Me.cmdSyohouDay.Location = New System.Drawing.Point(278, 7)
		Me.cmdSyohouDay.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdSyohouDay.Name = "cmdSyohouDay"
		Me.cmdSyohouDay.Size = New System.Drawing.Size(80, 38)
		Me.cmdSyohouDay.TabIndex = 3
		Me.cmdSyohouDay.Text = "日付指定"
		Me.cmdSyohouDay.UseVisualStyleBackColor = True
		'
		'cmdSearch2
		'
		Me.cmdSearch2.Location = New System.Drawing.Point(194, 7)
		Me.cmdSearch2.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdSearch2.Name = "cmdSearch2"
		Me.cmdSearch2.Size = New System.Drawing.Size(80, 38)
		Me.cmdSearch2.TabIndex = 2
		Me.cmdSearch2.Text = "前へ検索"
		Me.cmdSearch2.UseVisualStyleBackColor = True
		'
		'lbDay
		'
		Me.lbDay.Location = New System.Drawing.Point(67, 19)
		Me.lbDay.Name = "lbDay"
		Me.lbDay.Size = New System.Drawing.Size(120, 19)
		Me.lbDay.TabIndex = 1
		Me.lbDay.Text = "*"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(5, 19)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(68, 19)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "処方日："
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.txtRomaji)
		Me.GroupBox3.Controls.Add(Me.lbSex)
		Me.GroupBox3.Controls.Add(Me.lbBirthDay)
		Me.GroupBox3.Controls.Add(Me.Label6)
		Me.GroupBox3.Controls.Add(Me.lbKana)
		Me.GroupBox3.Controls.Add(Me.lbName)
		Me.GroupBox3.Controls.Add(Me.Label5)
		Me.GroupBox3.Controls.Add(Me.lbCode)
		Me.GroupBox3.Controls.Add(Me.Label3)
		Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(692, 68)
		Me.GroupBox3.TabIndex = 4
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "患者情報"
		'
		'txtRomaji
		'
		Me.txtRomaji.BackColor = System.Drawing.Color.White
		Me.txtRomaji.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.txtRomaji.Location = New System.Drawing.Point(267, 36)
		Me.txtRomaji.Name = "txtRomaji"
		Me.txtRomaji.OnBackColor = System.Drawing.Color.LemonChiffon
		Me.txtRomaji.OutBackColor = System.Drawing.Color.White
		Me.txtRomaji.Size = New System.Drawing.Size(131, 22)
		Me.txtRomaji.TabIndex = 9
		'
		'lbSex
		'
		Me.lbSex.Location = New System.Drawing.Point(590, 18)
		Me.lbSex.Name = "lbSex"
		Me.lbSex.Size = New System.Drawing.Size(37, 18)
		Me.lbSex.TabIndex = 8
		Me.lbSex.Text = "*"
		'
		'lbBirthDay
		'
		Me.lbBirthDay.Location = New System.Drawing.Point(528, 36)
		Me.lbBirthDay.Name = "lbBirthDay"
		Me.lbBirthDay.Size = New System.Drawing.Size(138, 18)
		Me.lbBirthDay.TabIndex = 7
		Me.lbBirthDay.Text = "*"
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(450, 36)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(81, 18)
		Me.Label6.TabIndex = 6
		Me.Label6.Text = "生年月日："
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lbKana
		'
		Me.lbKana.Location = New System.Drawing.Point(431, 18)
		Me.lbKana.Name = "lbKana"
		Me.lbKana.Size = New System.Drawing.Size(138, 18)
		Me.lbKana.TabIndex = 5
		Me.lbKana.Text = "*"
		'
		'lbName
		'
		Me.lbName.Location = New System.Drawing.Point(264, 18)
		Me.lbName.Name = "lbName"
		Me.lbName.Size = New System.Drawing.Size(138, 18)
		Me.lbName.TabIndex = 4
		Me.lbName.Text = "*"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(203, 18)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(64, 18)
		Me.Label5.TabIndex = 3
		Me.Label5.Text = "氏名："
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lbCode
		'
		Me.lbCode.Location = New System.Drawing.Point(97, 18)
		Me.lbCode.Name = "lbCode"
		Me.lbCode.Size = New System.Drawing.Size(114, 18)
		Me.lbCode.TabIndex = 2
		Me.lbCode.Text = "*"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(12, 18)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(82, 18)
		Me.Label3.TabIndex = 1
		Me.Label3.Text = "患者番号："
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(859, 564)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.Controls.Add(Me.MenuStrip1)
		Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MainMenuStrip = Me.MenuStrip1
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.Name = "frmMain"
		Me.Text = "英文　処方箋発行支援 Dyna"
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.Panel3.ResumeLayout(False)
		Me.Panel3.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.TableLayoutPanel2.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
	Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuFileEnd As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuTool As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuToolHOST As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuHelpManual As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents cmdEnd As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtSCode As WakoTextBoxEx.WakoTextBoxEx
	Friend WithEvents cmdSearch As System.Windows.Forms.Button
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents dgvData As System.Windows.Forms.DataGridView
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents lbDay As System.Windows.Forms.Label
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents cmdPrint As System.Windows.Forms.Button
	Friend WithEvents cmdSyohouDay As System.Windows.Forms.Button
	Friend WithEvents cmdSearch2 As System.Windows.Forms.Button
	Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuToolOption As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents lbCode As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lbSex As System.Windows.Forms.Label
	Friend WithEvents lbBirthDay As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents lbKana As System.Windows.Forms.Label
	Friend WithEvents lbName As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtRomaji As WakoTextBoxEx.WakoTextBoxEx
	Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
	Friend WithEvents XlsReportCtrl1 As VBReport.XlsReportCtrl.XlsReportCtrl
	Friend WithEvents cmbDoctor As WakoCombBoxEx.WakoComboBoxEx
	Friend WithEvents Label41 As System.Windows.Forms.Label
	Friend WithEvents Label40 As System.Windows.Forms.Label
	Friend WithEvents txtCreateDay As WakoDateTimePicker.WakoDateTimePicker
	Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuToolDoctor As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuMaster As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuMasterYoho As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuMasterSeishinD As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuMasterGeneric As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuMasterChange As System.Windows.Forms.ToolStripMenuItem
End Class
