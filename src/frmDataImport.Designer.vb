Partial Class frmDataImport
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataImport))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.contextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrDown = New System.Windows.Forms.Timer(Me.components)
        Me.JVLink1 = New AxJVDTLabLib.AxJVLink
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.toolStrip = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.toolStrip2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnStopDbInit = New System.Windows.Forms.Button
        Me.prgDbInit = New System.Windows.Forms.ProgressBar
        Me.btnInitTable = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.dbStatus = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnSuspend = New System.Windows.Forms.Button
        Me.btnClearMsg = New System.Windows.Forms.Button
        Me.picBox = New System.Windows.Forms.PictureBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtRecChild = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDataKind = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtRecParent = New System.Windows.Forms.TextBox
        Me.txtFileKind = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnStop = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnDbCon = New System.Windows.Forms.Button
        Me.btnJVlink = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtFileAll = New System.Windows.Forms.TextBox
        Me.txtFileNow = New System.Windows.Forms.TextBox
        Me.prgFile = New System.Windows.Forms.ProgressBar
        Me.display = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDownAll = New System.Windows.Forms.TextBox
        Me.txtDownNow = New System.Windows.Forms.TextBox
        Me.btnStart = New System.Windows.Forms.Button
        Me.txtDataAll = New System.Windows.Forms.TextBox
        Me.txtDataNow = New System.Windows.Forms.TextBox
        Me.prgDown = New System.Windows.Forms.ProgressBar
        Me.prgData = New System.Windows.Forms.ProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSetting = New System.Windows.Forms.Button
        Me.rdoAuto = New System.Windows.Forms.RadioButton
        Me.rdoManual = New System.Windows.Forms.RadioButton
        Me.Tab = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Label17 = New System.Windows.Forms.Label
        Me.treeViewSql = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCsvAll = New System.Windows.Forms.Button
        Me.btnCsvGo = New System.Windows.Forms.Button
        Me.btnSqlStop = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.numSqlMax = New System.Windows.Forms.NumericUpDown
        Me.Label16 = New System.Windows.Forms.Label
        Me.sqlConsole = New System.Windows.Forms.TextBox
        Me.SqlBox = New System.Windows.Forms.TextBox
        Me.btnResultClear = New System.Windows.Forms.Button
        Me.btnSqlGo = New System.Windows.Forms.Button
        Me.SqlGridView = New System.Windows.Forms.DataGridView
        Me.Label15 = New System.Windows.Forms.Label
        Me.stripBar = New System.Windows.Forms.ToolStrip
        Me.toolButtonHelp = New System.Windows.Forms.ToolStripButton
        Me.tmrCmd = New System.Windows.Forms.Timer(Me.components)
        Me.tmrStatus = New System.Windows.Forms.Timer(Me.components)
        Me.notifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.toolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.contextMenuStrip2.SuspendLayout()
        CType(Me.JVLink1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Tab.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.numSqlMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SqlGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stripBar.SuspendLayout()
        Me.contextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'contextMenuStrip2
        '
        Me.contextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.contextMenuStrip2.Name = "contextMenuStrip2"
        Me.contextMenuStrip2.Size = New System.Drawing.Size(221, 70)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem3.Text = "テーブルを開く"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem4.Text = "テーブルの項目属性を開く"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripMenuItem5.Text = "CSVファイルへ出力する"
        '
        'tmrDown
        '
        Me.tmrDown.Interval = 500
        '
        'JVLink1
        '
        Me.JVLink1.Enabled = True
        Me.JVLink1.Location = New System.Drawing.Point(466, 222)
        Me.JVLink1.Name = "JVLink1"
        Me.JVLink1.OcxState = CType(resources.GetObject("JVLink1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.JVLink1.Size = New System.Drawing.Size(192, 192)
        Me.JVLink1.TabIndex = 7
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStrip, Me.ToolStripStatusLabel1, Me.toolStrip2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 401)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(632, 22)
        Me.StatusStrip1.TabIndex = 9
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'toolStrip
        '
        Me.toolStrip.Name = "toolStrip"
        Me.toolStrip.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'toolStrip2
        '
        Me.toolStrip2.Name = "toolStrip2"
        Me.toolStrip2.Size = New System.Drawing.Size(0, 17)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(343, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "分　おきにチェックする"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(271, 49)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(66, 19)
        Me.TextBox2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(343, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "分　おきにチェックする"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(271, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(66, 19)
        Me.TextBox1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "平日の更新間隔（上記以外）"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "開催日の更新間隔（土日　朝8時～夕18時まで）"
        '
        'TextBox12
        '
        Me.TextBox12.AcceptsReturn = True
        Me.TextBox12.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox12.Location = New System.Drawing.Point(17, 22)
        Me.TextBox12.MaxLength = 0
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox12.Size = New System.Drawing.Size(48, 19)
        Me.TextBox12.TabIndex = 4
        Me.TextBox12.Text = "2006"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(194, 29)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 12)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "日 以降"
        '
        'TextBox13
        '
        Me.TextBox13.AcceptsReturn = True
        Me.TextBox13.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox13.Location = New System.Drawing.Point(91, 22)
        Me.TextBox13.MaxLength = 0
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox13.Size = New System.Drawing.Size(35, 19)
        Me.TextBox13.TabIndex = 9
        Me.TextBox13.Text = "08"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(132, 29)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(17, 12)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "月"
        '
        'TextBox14
        '
        Me.TextBox14.AcceptsReturn = True
        Me.TextBox14.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox14.Location = New System.Drawing.Point(150, 22)
        Me.TextBox14.MaxLength = 0
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox14.Size = New System.Drawing.Size(35, 19)
        Me.TextBox14.TabIndex = 10
        Me.TextBox14.Text = "08"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(68, 29)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(17, 12)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "年"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.btnStopDbInit)
        Me.TabPage2.Controls.Add(Me.prgDbInit)
        Me.TabPage2.Controls.Add(Me.btnInitTable)
        Me.TabPage2.Controls.Add(Me.btnRefresh)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.dbStatus)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(614, 364)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "　DB更新状況　"
        '
        'btnStopDbInit
        '
        Me.btnStopDbInit.Enabled = False
        Me.btnStopDbInit.Location = New System.Drawing.Point(510, 11)
        Me.btnStopDbInit.Name = "btnStopDbInit"
        Me.btnStopDbInit.Size = New System.Drawing.Size(78, 23)
        Me.btnStopDbInit.TabIndex = 27
        Me.btnStopDbInit.Text = "中止(&S)"
        Me.btnStopDbInit.UseVisualStyleBackColor = True
        '
        'prgDbInit
        '
        Me.prgDbInit.Location = New System.Drawing.Point(206, 40)
        Me.prgDbInit.Name = "prgDbInit"
        Me.prgDbInit.Size = New System.Drawing.Size(382, 20)
        Me.prgDbInit.TabIndex = 28
        '
        'btnInitTable
        '
        Me.btnInitTable.Location = New System.Drawing.Point(371, 11)
        Me.btnInitTable.Name = "btnInitTable"
        Me.btnInitTable.Size = New System.Drawing.Size(133, 23)
        Me.btnInitTable.TabIndex = 26
        Me.btnInitTable.Text = "全テーブル初期化(&I)"
        Me.btnInitTable.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(206, 11)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(159, 23)
        Me.btnRefresh.TabIndex = 25
        Me.btnRefresh.Text = "最新の情報に更新(&R)"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 31)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(158, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "各テーブルの状況を表示します。"
        '
        'dbStatus
        '
        Me.dbStatus.AllowUserToAddRows = False
        Me.dbStatus.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.MintCream
        Me.dbStatus.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dbStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dbStatus.ColumnHeadersHeight = 24
        Me.dbStatus.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.dbStatus.Location = New System.Drawing.Point(13, 68)
        Me.dbStatus.Margin = New System.Windows.Forms.Padding(5)
        Me.dbStatus.MinimumSize = New System.Drawing.Size(575, 250)
        Me.dbStatus.Name = "dbStatus"
        Me.dbStatus.ReadOnly = True
        Me.dbStatus.RowTemplate.Height = 21
        Me.dbStatus.Size = New System.Drawing.Size(587, 279)
        Me.dbStatus.TabIndex = 29
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column1.HeaderText = "項番"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 54
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column2.HeaderText = "テーブル名"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 80
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column3.HeaderText = "テーブル和名"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 92
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column4.HeaderText = "レコード数"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 78
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column5.HeaderText = "データ期間"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 82
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.btnSuspend)
        Me.TabPage1.Controls.Add(Me.btnClearMsg)
        Me.TabPage1.Controls.Add(Me.picBox)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtRecChild)
        Me.TabPage1.Controls.Add(Me.JVLink1)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtDataKind)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtRecParent)
        Me.TabPage1.Controls.Add(Me.txtFileKind)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.btnStop)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.txtFileAll)
        Me.TabPage1.Controls.Add(Me.txtFileNow)
        Me.TabPage1.Controls.Add(Me.prgFile)
        Me.TabPage1.Controls.Add(Me.display)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtDownAll)
        Me.TabPage1.Controls.Add(Me.txtDownNow)
        Me.TabPage1.Controls.Add(Me.btnStart)
        Me.TabPage1.Controls.Add(Me.txtDataAll)
        Me.TabPage1.Controls.Add(Me.txtDataNow)
        Me.TabPage1.Controls.Add(Me.prgDown)
        Me.TabPage1.Controls.Add(Me.prgData)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(614, 364)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "　DB更新状況＆設定　"
        '
        'btnSuspend
        '
        Me.btnSuspend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSuspend.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSuspend.Enabled = False
        Me.btnSuspend.Location = New System.Drawing.Point(402, 41)
        Me.btnSuspend.Name = "btnSuspend"
        Me.btnSuspend.Size = New System.Drawing.Size(100, 23)
        Me.btnSuspend.TabIndex = 8
        Me.btnSuspend.Text = "一時停止(&S)"
        Me.btnSuspend.UseVisualStyleBackColor = True
        '
        'btnClearMsg
        '
        Me.btnClearMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearMsg.AutoSize = True
        Me.btnClearMsg.Location = New System.Drawing.Point(491, 190)
        Me.btnClearMsg.Name = "btnClearMsg"
        Me.btnClearMsg.Size = New System.Drawing.Size(111, 23)
        Me.btnClearMsg.TabIndex = 23
        Me.btnClearMsg.Text = "メッセージ消去(&M)"
        Me.btnClearMsg.UseVisualStyleBackColor = True
        '
        'picBox
        '
        Me.picBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picBox.BackColor = System.Drawing.Color.Transparent
        Me.picBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBox.Image = Global.EveryDB.My.Resources.Resources.mini11
        Me.picBox.InitialImage = Nothing
        Me.picBox.Location = New System.Drawing.Point(519, 16)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(83, 73)
        Me.picBox.TabIndex = 35
        Me.picBox.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(204, 195)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 12)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "更新件数（子Rec）"
        '
        'txtRecChild
        '
        Me.txtRecChild.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRecChild.Location = New System.Drawing.Point(307, 192)
        Me.txtRecChild.Name = "txtRecChild"
        Me.txtRecChild.ReadOnly = True
        Me.txtRecChild.Size = New System.Drawing.Size(75, 19)
        Me.txtRecChild.TabIndex = 22
        Me.txtRecChild.TabStop = False
        Me.txtRecChild.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(8, 168)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 12)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "更新データ種別"
        '
        'txtDataKind
        '
        Me.txtDataKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDataKind.Location = New System.Drawing.Point(107, 165)
        Me.txtDataKind.Name = "txtDataKind"
        Me.txtDataKind.ReadOnly = True
        Me.txtDataKind.Size = New System.Drawing.Size(226, 19)
        Me.txtDataKind.TabIndex = 19
        Me.txtDataKind.TabStop = False
        Me.txtDataKind.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(8, 195)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(97, 12)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "更新件数（親Rec）"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(348, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 12)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "更新ファイル種別"
        '
        'txtRecParent
        '
        Me.txtRecParent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRecParent.Location = New System.Drawing.Point(107, 192)
        Me.txtRecParent.Name = "txtRecParent"
        Me.txtRecParent.ReadOnly = True
        Me.txtRecParent.Size = New System.Drawing.Size(75, 19)
        Me.txtRecParent.TabIndex = 21
        Me.txtRecParent.TabStop = False
        Me.txtRecParent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFileKind
        '
        Me.txtFileKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileKind.Location = New System.Drawing.Point(441, 165)
        Me.txtFileKind.Name = "txtFileKind"
        Me.txtFileKind.ReadOnly = True
        Me.txtFileKind.Size = New System.Drawing.Size(161, 19)
        Me.txtFileKind.TabIndex = 20
        Me.txtFileKind.TabStop = False
        Me.txtFileKind.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(8, 143)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 12)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "更新ファイル数"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(8, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 12)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "ダウンロード状況"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(8, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 12)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "対象データ種別数"
        '
        'btnStop
        '
        Me.btnStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStop.BackColor = System.Drawing.SystemColors.Control
        Me.btnStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStop.Enabled = False
        Me.btnStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStop.Location = New System.Drawing.Point(402, 66)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStop.Size = New System.Drawing.Size(100, 23)
        Me.btnStop.TabIndex = 9
        Me.btnStop.Text = "停止(&X)"
        Me.btnStop.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.btnDbCon)
        Me.GroupBox2.Controls.Add(Me.btnJVlink)
        Me.GroupBox2.Location = New System.Drawing.Point(206, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(143, 80)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "接続設定"
        '
        'btnDbCon
        '
        Me.btnDbCon.BackColor = System.Drawing.SystemColors.Control
        Me.btnDbCon.Location = New System.Drawing.Point(17, 18)
        Me.btnDbCon.Name = "btnDbCon"
        Me.btnDbCon.Size = New System.Drawing.Size(110, 23)
        Me.btnDbCon.TabIndex = 5
        Me.btnDbCon.Text = "DB接続設定(&D)"
        Me.btnDbCon.UseVisualStyleBackColor = False
        '
        'btnJVlink
        '
        Me.btnJVlink.BackColor = System.Drawing.SystemColors.Control
        Me.btnJVlink.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnJVlink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnJVlink.Location = New System.Drawing.Point(17, 47)
        Me.btnJVlink.Name = "btnJVlink"
        Me.btnJVlink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnJVlink.Size = New System.Drawing.Size(110, 23)
        Me.btnJVlink.TabIndex = 6
        Me.btnJVlink.Text = "JVLink設定(&J)"
        Me.btnJVlink.UseVisualStyleBackColor = False
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(539, 143)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(11, 12)
        Me.Label34.TabIndex = 22
        Me.Label34.Text = "/"
        '
        'txtFileAll
        '
        Me.txtFileAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileAll.Location = New System.Drawing.Point(552, 140)
        Me.txtFileAll.Name = "txtFileAll"
        Me.txtFileAll.ReadOnly = True
        Me.txtFileAll.Size = New System.Drawing.Size(50, 19)
        Me.txtFileAll.TabIndex = 18
        Me.txtFileAll.TabStop = False
        Me.txtFileAll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFileNow
        '
        Me.txtFileNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileNow.Location = New System.Drawing.Point(491, 140)
        Me.txtFileNow.Name = "txtFileNow"
        Me.txtFileNow.ReadOnly = True
        Me.txtFileNow.Size = New System.Drawing.Size(46, 19)
        Me.txtFileNow.TabIndex = 17
        Me.txtFileNow.TabStop = False
        Me.txtFileNow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'prgFile
        '
        Me.prgFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgFile.Location = New System.Drawing.Point(107, 141)
        Me.prgFile.Name = "prgFile"
        Me.prgFile.Size = New System.Drawing.Size(378, 18)
        Me.prgFile.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prgFile.TabIndex = 16
        '
        'display
        '
        Me.display.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.display.BackColor = System.Drawing.SystemColors.Control
        Me.display.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.display.Location = New System.Drawing.Point(10, 222)
        Me.display.Multiline = True
        Me.display.Name = "display"
        Me.display.ReadOnly = True
        Me.display.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.display.Size = New System.Drawing.Size(592, 133)
        Me.display.TabIndex = 24
        Me.display.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(539, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 12)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "/"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(539, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "/"
        '
        'txtDownAll
        '
        Me.txtDownAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDownAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDownAll.Location = New System.Drawing.Point(552, 120)
        Me.txtDownAll.Name = "txtDownAll"
        Me.txtDownAll.ReadOnly = True
        Me.txtDownAll.Size = New System.Drawing.Size(50, 19)
        Me.txtDownAll.TabIndex = 15
        Me.txtDownAll.TabStop = False
        Me.txtDownAll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDownNow
        '
        Me.txtDownNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDownNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDownNow.Location = New System.Drawing.Point(491, 120)
        Me.txtDownNow.Name = "txtDownNow"
        Me.txtDownNow.ReadOnly = True
        Me.txtDownNow.Size = New System.Drawing.Size(46, 19)
        Me.txtDownNow.TabIndex = 14
        Me.txtDownNow.TabStop = False
        Me.txtDownNow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.BackColor = System.Drawing.Color.Transparent
        Me.btnStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStart.FlatAppearance.BorderSize = 0
        Me.btnStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStart.Location = New System.Drawing.Point(402, 16)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnStart.Size = New System.Drawing.Size(100, 23)
        Me.btnStart.TabIndex = 7
        Me.btnStart.Text = "取得開始(&O)"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'txtDataAll
        '
        Me.txtDataAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataAll.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDataAll.Location = New System.Drawing.Point(552, 100)
        Me.txtDataAll.Name = "txtDataAll"
        Me.txtDataAll.ReadOnly = True
        Me.txtDataAll.Size = New System.Drawing.Size(50, 19)
        Me.txtDataAll.TabIndex = 12
        Me.txtDataAll.TabStop = False
        Me.txtDataAll.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDataNow
        '
        Me.txtDataNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataNow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDataNow.Location = New System.Drawing.Point(491, 100)
        Me.txtDataNow.Name = "txtDataNow"
        Me.txtDataNow.ReadOnly = True
        Me.txtDataNow.Size = New System.Drawing.Size(46, 19)
        Me.txtDataNow.TabIndex = 11
        Me.txtDataNow.TabStop = False
        Me.txtDataNow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'prgDown
        '
        Me.prgDown.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgDown.Location = New System.Drawing.Point(107, 121)
        Me.prgDown.Name = "prgDown"
        Me.prgDown.Size = New System.Drawing.Size(378, 18)
        Me.prgDown.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prgDown.TabIndex = 13
        '
        'prgData
        '
        Me.prgData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgData.Location = New System.Drawing.Point(107, 100)
        Me.prgData.Name = "prgData"
        Me.prgData.Size = New System.Drawing.Size(378, 19)
        Me.prgData.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prgData.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnSetting)
        Me.GroupBox1.Controls.Add(Me.rdoAuto)
        Me.GroupBox1.Controls.Add(Me.rdoManual)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(190, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "更新設定"
        '
        'btnSetting
        '
        Me.btnSetting.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetting.Location = New System.Drawing.Point(92, 31)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(84, 23)
        Me.btnSetting.TabIndex = 3
        Me.btnSetting.Text = "更新設定(&K)"
        Me.btnSetting.UseVisualStyleBackColor = False
        '
        'rdoAuto
        '
        Me.rdoAuto.AutoSize = True
        Me.rdoAuto.Location = New System.Drawing.Point(12, 50)
        Me.rdoAuto.Name = "rdoAuto"
        Me.rdoAuto.Size = New System.Drawing.Size(71, 16)
        Me.rdoAuto.TabIndex = 2
        Me.rdoAuto.Text = "自動更新"
        Me.rdoAuto.UseVisualStyleBackColor = True
        '
        'rdoManual
        '
        Me.rdoManual.AutoSize = True
        Me.rdoManual.Checked = True
        Me.rdoManual.Location = New System.Drawing.Point(12, 19)
        Me.rdoManual.Name = "rdoManual"
        Me.rdoManual.Size = New System.Drawing.Size(71, 16)
        Me.rdoManual.TabIndex = 1
        Me.rdoManual.TabStop = True
        Me.rdoManual.Text = "手動更新"
        Me.rdoManual.UseVisualStyleBackColor = True
        '
        'Tab
        '
        Me.Tab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab.Controls.Add(Me.TabPage1)
        Me.Tab.Controls.Add(Me.TabPage2)
        Me.Tab.Controls.Add(Me.TabPage3)
        Me.Tab.Location = New System.Drawing.Point(6, 8)
        Me.Tab.Name = "Tab"
        Me.Tab.SelectedIndex = 0
        Me.Tab.Size = New System.Drawing.Size(622, 390)
        Me.Tab.TabIndex = 10
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.SplitContainer1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(614, 364)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "　SQL発行　"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label17)
        Me.SplitContainer1.Panel1.Controls.Add(Me.treeViewSql)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCsvAll)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCsvGo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnSqlStop)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label18)
        Me.SplitContainer1.Panel2.Controls.Add(Me.numSqlMax)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label16)
        Me.SplitContainer1.Panel2.Controls.Add(Me.sqlConsole)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SqlBox)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnResultClear)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnSqlGo)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SqlGridView)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label15)
        Me.SplitContainer1.Size = New System.Drawing.Size(611, 361)
        Me.SplitContainer1.SplitterDistance = 150
        Me.SplitContainer1.TabIndex = 9
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 12)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "テーブル一覧"
        '
        'treeViewSql
        '
        Me.treeViewSql.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeViewSql.ImageIndex = 0
        Me.treeViewSql.ImageList = Me.ImageList1
        Me.treeViewSql.Location = New System.Drawing.Point(6, 30)
        Me.treeViewSql.Name = "treeViewSql"
        Me.treeViewSql.SelectedImageIndex = 0
        Me.treeViewSql.Size = New System.Drawing.Size(141, 324)
        Me.treeViewSql.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "db_connect_g.ico")
        Me.ImageList1.Images.SetKeyName(1, "win_grille_bl_g.ico")
        '
        'btnCsvAll
        '
        Me.btnCsvAll.Location = New System.Drawing.Point(152, 60)
        Me.btnCsvAll.Name = "btnCsvAll"
        Me.btnCsvAll.Size = New System.Drawing.Size(100, 23)
        Me.btnCsvAll.TabIndex = 29
        Me.btnCsvAll.Text = "全TBL出力(&A)"
        Me.btnCsvAll.UseVisualStyleBackColor = True
        '
        'btnCsvGo
        '
        Me.btnCsvGo.Location = New System.Drawing.Point(56, 60)
        Me.btnCsvGo.Name = "btnCsvGo"
        Me.btnCsvGo.Size = New System.Drawing.Size(90, 23)
        Me.btnCsvGo.TabIndex = 28
        Me.btnCsvGo.Text = "CSV出力(&V)"
        Me.btnCsvGo.UseVisualStyleBackColor = True
        '
        'btnSqlStop
        '
        Me.btnSqlStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSqlStop.Enabled = False
        Me.btnSqlStop.Location = New System.Drawing.Point(381, 60)
        Me.btnSqlStop.Name = "btnSqlStop"
        Me.btnSqlStop.Size = New System.Drawing.Size(71, 23)
        Me.btnSqlStop.TabIndex = 24
        Me.btnSqlStop.Text = "停止(&S)"
        Me.btnSqlStop.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 310)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 12)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "最大取得件数"
        '
        'numSqlMax
        '
        Me.numSqlMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numSqlMax.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numSqlMax.Location = New System.Drawing.Point(83, 308)
        Me.numSqlMax.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numSqlMax.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numSqlMax.Name = "numSqlMax"
        Me.numSqlMax.Size = New System.Drawing.Size(63, 19)
        Me.numSqlMax.TabIndex = 22
        Me.numSqlMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSqlMax.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 337)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 12)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "処理メッセージ"
        '
        'sqlConsole
        '
        Me.sqlConsole.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sqlConsole.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sqlConsole.Location = New System.Drawing.Point(83, 335)
        Me.sqlConsole.Multiline = True
        Me.sqlConsole.Name = "sqlConsole"
        Me.sqlConsole.ReadOnly = True
        Me.sqlConsole.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.sqlConsole.Size = New System.Drawing.Size(371, 19)
        Me.sqlConsole.TabIndex = 20
        Me.sqlConsole.TabStop = False
        '
        'SqlBox
        '
        Me.SqlBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SqlBox.Location = New System.Drawing.Point(56, 11)
        Me.SqlBox.Multiline = True
        Me.SqlBox.Name = "SqlBox"
        Me.SqlBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SqlBox.Size = New System.Drawing.Size(395, 43)
        Me.SqlBox.TabIndex = 12
        '
        'btnResultClear
        '
        Me.btnResultClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResultClear.Location = New System.Drawing.Point(363, 305)
        Me.btnResultClear.Name = "btnResultClear"
        Me.btnResultClear.Size = New System.Drawing.Size(88, 23)
        Me.btnResultClear.TabIndex = 9
        Me.btnResultClear.Text = "結果クリア(&C)"
        Me.btnResultClear.UseVisualStyleBackColor = True
        '
        'btnSqlGo
        '
        Me.btnSqlGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSqlGo.Location = New System.Drawing.Point(285, 60)
        Me.btnSqlGo.Name = "btnSqlGo"
        Me.btnSqlGo.Size = New System.Drawing.Size(90, 23)
        Me.btnSqlGo.TabIndex = 8
        Me.btnSqlGo.Text = "SQL実行(&G)"
        Me.btnSqlGo.UseVisualStyleBackColor = True
        '
        'SqlGridView
        '
        Me.SqlGridView.AllowUserToAddRows = False
        Me.SqlGridView.AllowUserToDeleteRows = False
        Me.SqlGridView.AllowUserToOrderColumns = True
        Me.SqlGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SqlGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.SqlGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SqlGridView.Location = New System.Drawing.Point(5, 89)
        Me.SqlGridView.Name = "SqlGridView"
        Me.SqlGridView.ReadOnly = True
        Me.SqlGridView.RowTemplate.Height = 21
        Me.SqlGridView.Size = New System.Drawing.Size(446, 211)
        Me.SqlGridView.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 15)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "SQL"
        '
        'stripBar
        '
        Me.stripBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.stripBar.Dock = System.Windows.Forms.DockStyle.None
        Me.stripBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolButtonHelp})
        Me.stripBar.Location = New System.Drawing.Point(540, 1)
        Me.stripBar.Name = "stripBar"
        Me.stripBar.Size = New System.Drawing.Size(88, 25)
        Me.stripBar.TabIndex = 11
        Me.stripBar.Text = "ToolStrip1"
        '
        'toolButtonHelp
        '
        Me.toolButtonHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolButtonHelp.Image = Global.EveryDB.My.Resources.Resources.help
        Me.toolButtonHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolButtonHelp.Name = "toolButtonHelp"
        Me.toolButtonHelp.Size = New System.Drawing.Size(76, 22)
        Me.toolButtonHelp.Text = "ヘルプ　"
        '
        'tmrCmd
        '
        Me.tmrCmd.Interval = 5000
        '
        'tmrStatus
        '
        Me.tmrStatus.Interval = 500
        '
        'notifyIcon
        '
        Me.notifyIcon.ContextMenuStrip = Me.contextMenuStrip1
        Me.notifyIcon.Icon = CType(resources.GetObject("notifyIcon.Icon"), System.Drawing.Icon)
        Me.notifyIcon.Text = "EveryDB Ver1.8"
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMenuItem2, Me.ToolStripSeparator1, Me.toolStripMenuItem1})
        Me.contextMenuStrip1.Name = "ContextMenuStrip"
        Me.contextMenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.contextMenuStrip1.Size = New System.Drawing.Size(161, 54)
        '
        'toolStripMenuItem2
        '
        Me.toolStripMenuItem2.Name = "toolStripMenuItem2"
        Me.toolStripMenuItem2.Size = New System.Drawing.Size(160, 22)
        Me.toolStripMenuItem2.Text = "更新画面を開く"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(157, 6)
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.toolStripMenuItem1.Size = New System.Drawing.Size(160, 22)
        Me.toolStripMenuItem1.Text = "終了"
        '
        'frmDataImport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(632, 423)
        Me.Controls.Add(Me.stripBar)
        Me.Controls.Add(Me.Tab)
        Me.Controls.Add(Me.StatusStrip1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(648, 460)
        Me.Name = "frmDataImport"
        Me.Text = " EveryDB"
        Me.contextMenuStrip2.ResumeLayout(False)
        CType(Me.JVLink1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.dbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Tab.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.numSqlMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SqlGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stripBar.ResumeLayout(False)
        Me.stripBar.PerformLayout()
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
