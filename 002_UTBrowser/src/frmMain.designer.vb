Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "", ""}, -1, System.Drawing.Color.Empty, System.Drawing.Color.Transparent, Nothing)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.srclist = New System.Windows.Forms.ListView()
        Me.rowcnt = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.srclst = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnReload = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSrc = New System.Windows.Forms.TextBox()
        Me.txtRow = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabCnt = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgTestlist = New System.Windows.Forms.DataGridView()
        Me.colItem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCdt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJdg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEline = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCline = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colJline = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nstnum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lngExcNst = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExamComGet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JgcComGet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JgiComGet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AreaFlg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.lblTotalCnt = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnTestList = New System.Windows.Forms.Button()
        Me.btnErrSelectup1 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnErrSelect1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnAreaSeek = New System.Windows.Forms.Button()
        Me.btnCmt = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lstArea = New System.Windows.Forms.ListView()
        Me.chkArea = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.fromArea = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.endArea = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.dsArea = New System.Data.DataSet()
        Me.DataTable2 = New System.Data.DataTable()
        Me.DataColumn4 = New System.Data.DataColumn()
        Me.DataColumn5 = New System.Data.DataColumn()
        Me.MenuMain = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.表示VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ツールバーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイルパスToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ファイル読込F4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.試験項目出力F5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.オプションOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.その他OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsFilePass = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.UsrPath = New System.Windows.Forms.ToolStripTextBox()
        Me.btnFileOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmbObj = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.tsMenu = New System.Windows.Forms.ToolStrip()
        Me.btnShow = New System.Windows.Forms.ToolStripButton()
        Me.btnRead = New System.Windows.Forms.ToolStripButton()
        Me.btnExcel1 = New System.Windows.Forms.ToolStripButton()
        Me.btnRangeDirect = New System.Windows.Forms.ToolStripButton()
        Me.btnOpt2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.txtProNm = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.txtComNm = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ServiceController1 = New System.ServiceProcess.ServiceController()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCnt.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgTestlist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dsArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuMain.SuspendLayout()
        Me.tsFilePass.SuspendLayout()
        Me.tsMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 140)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.srclist)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.SplitContainer1.Panel1MinSize = 40
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabCnt)
        Me.SplitContainer1.Panel2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.SplitContainer1.Panel2MinSize = 40
        Me.SplitContainer1.Size = New System.Drawing.Size(1287, 528)
        Me.SplitContainer1.SplitterDistance = 397
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 30
        Me.SplitContainer1.TabStop = False
        '
        'srclist
        '
        Me.srclist.Alignment = System.Windows.Forms.ListViewAlignment.[Default]
        Me.srclist.AllowDrop = True
        Me.srclist.BackColor = System.Drawing.Color.White
        Me.srclist.BackgroundImageTiled = True
        Me.srclist.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.srclist.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.rowcnt, Me.srclst, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.srclist.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.srclist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.srclist.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.srclist.ForeColor = System.Drawing.Color.Black
        Me.srclist.FullRowSelect = True
        Me.srclist.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.srclist.Location = New System.Drawing.Point(0, 96)
        Me.srclist.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.srclist.MultiSelect = False
        Me.srclist.Name = "srclist"
        Me.srclist.Size = New System.Drawing.Size(395, 430)
        Me.srclist.TabIndex = 9
        Me.srclist.TabStop = False
        Me.srclist.UseCompatibleStateImageBehavior = False
        Me.srclist.View = System.Windows.Forms.View.Details
        '
        'rowcnt
        '
        Me.rowcnt.Text = ""
        Me.rowcnt.Width = 20
        '
        'srclst
        '
        Me.srclst.Text = DEF_ColHead1
        Me.srclst.Width = 595
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ソース"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "コメント"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "出力対象フラグ"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btnReload)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtSrc)
        Me.Panel1.Controls.Add(Me.txtRow)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(395, 96)
        Me.Panel1.TabIndex = 21
        '
        'btnReload
        '
        Me.btnReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReload.BackColor = System.Drawing.Color.Transparent
        Me.btnReload.BackgroundImage = CType(resources.GetObject("btnReload.BackgroundImage"), System.Drawing.Image)
        Me.btnReload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnReload.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReload.Location = New System.Drawing.Point(271, 10)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(51, 47)
        Me.btnReload.TabIndex = 28
        Me.btnReload.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(6, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(193, 30)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = DEF_ColHead1
        '
        'txtSrc
        '
        Me.txtSrc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSrc.BackColor = System.Drawing.Color.Beige
        Me.txtSrc.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSrc.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtSrc.Location = New System.Drawing.Point(71, 64)
        Me.txtSrc.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtSrc.Name = "txtSrc"
        Me.txtSrc.ReadOnly = True
        Me.txtSrc.Size = New System.Drawing.Size(252, 23)
        Me.txtSrc.TabIndex = 11
        '
        'txtRow
        '
        Me.txtRow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRow.BackColor = System.Drawing.Color.Beige
        Me.txtRow.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRow.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtRow.Location = New System.Drawing.Point(8, 64)
        Me.txtRow.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtRow.Name = "txtRow"
        Me.txtRow.ReadOnly = True
        Me.txtRow.Size = New System.Drawing.Size(62, 23)
        Me.txtRow.TabIndex = 10
        Me.txtRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label7.Location = New System.Drawing.Point(7, 37)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 30)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "選択行"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.PictureBox6)
        Me.Panel2.Controls.Add(Me.PictureBox4)
        Me.Panel2.Controls.Add(Me.PictureBox3)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(883, 526)
        Me.Panel2.TabIndex = 20
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImage = CType(resources.GetObject("PictureBox6.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox6.Location = New System.Drawing.Point(54, 614)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox6.TabIndex = 13
        Me.PictureBox6.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4.Location = New System.Drawing.Point(54, 342)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox4.TabIndex = 12
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(54, 181)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label14.Location = New System.Drawing.Point(95, 617)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(263, 33)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Accessファイルについて"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label13.Location = New System.Drawing.Point(95, 346)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(247, 33)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Excelファイルについて"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label2.Location = New System.Drawing.Point(95, 185)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(404, 33)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "VB.net・VBのソースファイルについて"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(65, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(867, 711)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = resources.GetString("Label5.Text")
        Me.Label5.UseCompatibleTextRendering = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label3.Location = New System.Drawing.Point(205, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(357, 48)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "UT.Browserへようこそ"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(71, 37)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(95, 92)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabCnt
        '
        Me.TabCnt.Controls.Add(Me.TabPage1)
        Me.TabCnt.Controls.Add(Me.TabPage2)
        Me.TabCnt.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TabCnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCnt.Font = New System.Drawing.Font("メイリオ", 10.0!)
        Me.TabCnt.HotTrack = True
        Me.TabCnt.ItemSize = New System.Drawing.Size(120, 25)
        Me.TabCnt.Location = New System.Drawing.Point(0, 0)
        Me.TabCnt.Margin = New System.Windows.Forms.Padding(0)
        Me.TabCnt.Multiline = True
        Me.TabCnt.Name = "TabCnt"
        Me.TabCnt.Padding = New System.Drawing.Point(5, 5)
        Me.TabCnt.SelectedIndex = 0
        Me.TabCnt.Size = New System.Drawing.Size(883, 526)
        Me.TabCnt.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabCnt.TabIndex = 13
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.GhostWhite
        Me.TabPage1.Controls.Add(Me.dgTestlist)
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabPage1.Size = New System.Drawing.Size(875, 493)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "単体試験項目表"
        '
        'dgTestlist
        '
        Me.dgTestlist.AllowUserToAddRows = False
        Me.dgTestlist.AllowUserToDeleteRows = False
        Me.dgTestlist.AllowUserToResizeRows = False
        Me.dgTestlist.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgTestlist.BackgroundColor = System.Drawing.Color.AliceBlue
        Me.dgTestlist.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.LightSeaGreen
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTestlist.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgTestlist.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgTestlist.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItem, Me.colExam, Me.colCdt, Me.colJdg, Me.colEline, Me.colCline, Me.colJline, Me.nstnum, Me.lngExcNst, Me.ExamComGet, Me.JgcComGet, Me.JgiComGet, Me.AreaFlg})
        Me.dgTestlist.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.dgTestlist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTestlist.Location = New System.Drawing.Point(5, 67)
        Me.dgTestlist.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.dgTestlist.MultiSelect = False
        Me.dgTestlist.Name = "dgTestlist"
        Me.dgTestlist.ReadOnly = True
        Me.dgTestlist.RowHeadersVisible = False
        Me.dgTestlist.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.dgTestlist.RowTemplate.Height = 21
        Me.dgTestlist.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgTestlist.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgTestlist.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgTestlist.ShowRowErrors = False
        Me.dgTestlist.Size = New System.Drawing.Size(865, 422)
        Me.dgTestlist.TabIndex = 15
        '
        'colItem
        '
        Me.colItem.HeaderText = "項番"
        Me.colItem.Name = "colItem"
        Me.colItem.ReadOnly = True
        Me.colItem.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colItem.Width = 70
        '
        'colExam
        '
        Me.colExam.HeaderText = "試験項目"
        Me.colExam.Name = "colExam"
        Me.colExam.ReadOnly = True
        Me.colExam.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colCdt
        '
        Me.colCdt.HeaderText = "確認条件"
        Me.colCdt.Name = "colCdt"
        Me.colCdt.ReadOnly = True
        Me.colCdt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colJdg
        '
        Me.colJdg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colJdg.HeaderText = "確認項目"
        Me.colJdg.Name = "colJdg"
        Me.colJdg.ReadOnly = True
        Me.colJdg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colEline
        '
        Me.colEline.HeaderText = "項目行"
        Me.colEline.Name = "colEline"
        Me.colEline.ReadOnly = True
        Me.colEline.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colEline.Visible = False
        Me.colEline.Width = 45
        '
        'colCline
        '
        Me.colCline.HeaderText = "条件行"
        Me.colCline.Name = "colCline"
        Me.colCline.ReadOnly = True
        Me.colCline.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCline.Visible = False
        Me.colCline.Width = 45
        '
        'colJline
        '
        Me.colJline.HeaderText = "項目行"
        Me.colJline.Name = "colJline"
        Me.colJline.ReadOnly = True
        Me.colJline.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colJline.Visible = False
        Me.colJline.Width = 45
        '
        'nstnum
        '
        Me.nstnum.HeaderText = "ネスト"
        Me.nstnum.Name = "nstnum"
        Me.nstnum.ReadOnly = True
        Me.nstnum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.nstnum.Visible = False
        Me.nstnum.Width = 45
        '
        'lngExcNst
        '
        Me.lngExcNst.HeaderText = "例外処理ネスト"
        Me.lngExcNst.Name = "lngExcNst"
        Me.lngExcNst.ReadOnly = True
        Me.lngExcNst.Visible = False
        Me.lngExcNst.Width = 45
        '
        'ExamComGet
        '
        Me.ExamComGet.HeaderText = "試験コメント有無"
        Me.ExamComGet.Name = "ExamComGet"
        Me.ExamComGet.ReadOnly = True
        Me.ExamComGet.Visible = False
        Me.ExamComGet.Width = 45
        '
        'JgcComGet
        '
        Me.JgcComGet.HeaderText = "条件コメント有無"
        Me.JgcComGet.Name = "JgcComGet"
        Me.JgcComGet.ReadOnly = True
        Me.JgcComGet.Visible = False
        Me.JgcComGet.Width = 45
        '
        'JgiComGet
        '
        Me.JgiComGet.HeaderText = "確認コメント有無"
        Me.JgiComGet.Name = "JgiComGet"
        Me.JgiComGet.ReadOnly = True
        Me.JgiComGet.Visible = False
        Me.JgiComGet.Width = 45
        '
        'AreaFlg
        '
        Me.AreaFlg.HeaderText = "抽出対象"
        Me.AreaFlg.Name = "AreaFlg"
        Me.AreaFlg.ReadOnly = True
        Me.AreaFlg.Visible = False
        Me.AreaFlg.Width = 45
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.lblArea)
        Me.Panel3.Controls.Add(Me.lblTotalCnt)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.btnTestList)
        Me.Panel3.Controls.Add(Me.btnErrSelectup1)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.btnErrSelect1)
        Me.Panel3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(5, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(865, 63)
        Me.Panel3.TabIndex = 19
        '
        'lblArea
        '
        Me.lblArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblArea.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblArea.Location = New System.Drawing.Point(150, 7)
        Me.lblArea.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(519, 24)
        Me.lblArea.TabIndex = 21
        Me.lblArea.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalCnt
        '
        Me.lblTotalCnt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTotalCnt.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotalCnt.Location = New System.Drawing.Point(138, 31)
        Me.lblTotalCnt.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTotalCnt.Name = "lblTotalCnt"
        Me.lblTotalCnt.Size = New System.Drawing.Size(116, 24)
        Me.lblTotalCnt.TabIndex = 27
        Me.lblTotalCnt.Text = "件"
        Me.lblTotalCnt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label1.Location = New System.Drawing.Point(86, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 24)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "範囲："
        '
        'btnTestList
        '
        Me.btnTestList.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnTestList.BackColor = System.Drawing.Color.Transparent
        Me.btnTestList.BackgroundImage = CType(resources.GetObject("btnTestList.BackgroundImage"), System.Drawing.Image)
        Me.btnTestList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTestList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTestList.Location = New System.Drawing.Point(10, 7)
        Me.btnTestList.Name = "btnTestList"
        Me.btnTestList.Size = New System.Drawing.Size(51, 47)
        Me.btnTestList.TabIndex = 12
        Me.btnTestList.UseVisualStyleBackColor = False
        '
        'btnErrSelectup1
        '
        Me.btnErrSelectup1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnErrSelectup1.BackgroundImage = CType(resources.GetObject("btnErrSelectup1.BackgroundImage"), System.Drawing.Image)
        Me.btnErrSelectup1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnErrSelectup1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnErrSelectup1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnErrSelectup1.ForeColor = System.Drawing.Color.BlueViolet
        Me.btnErrSelectup1.Location = New System.Drawing.Point(803, 8)
        Me.btnErrSelectup1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnErrSelectup1.Name = "btnErrSelectup1"
        Me.btnErrSelectup1.Size = New System.Drawing.Size(45, 45)
        Me.btnErrSelectup1.TabIndex = 14
        Me.btnErrSelectup1.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label11.Location = New System.Drawing.Point(341, 31)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 24)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "99行以上"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label8.Location = New System.Drawing.Point(86, 31)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 24)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "件数"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label9.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label9.Location = New System.Drawing.Point(261, 31)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 24)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "未取得行"
        '
        'btnErrSelect1
        '
        Me.btnErrSelect1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnErrSelect1.BackgroundImage = CType(resources.GetObject("btnErrSelect1.BackgroundImage"), System.Drawing.Image)
        Me.btnErrSelect1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnErrSelect1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnErrSelect1.ForeColor = System.Drawing.Color.BlueViolet
        Me.btnErrSelect1.Location = New System.Drawing.Point(754, 8)
        Me.btnErrSelect1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnErrSelect1.Name = "btnErrSelect1"
        Me.btnErrSelect1.Size = New System.Drawing.Size(45, 45)
        Me.btnErrSelect1.TabIndex = 13
        Me.btnErrSelect1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.btnAreaSeek)
        Me.TabPage2.Controls.Add(Me.btnCmt)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.lstArea)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.TabPage2.Size = New System.Drawing.Size(875, 493)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "抽出範囲指定"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(14, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(375, 36)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "単体試験項目抽出ソース範囲指定"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Olive
        Me.Label10.Location = New System.Drawing.Point(100, 160)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(520, 48)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "[対象]でチェック済の範囲についてソースファイル情報で確認します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "指定した範囲は背景色が黄色で表示されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Olive
        Me.Label6.Location = New System.Drawing.Point(102, 76)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(746, 48)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "選択行の開始文字列と終了文字列でソースの範囲指定を行い、試験項目を作成します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "開始・終了文字列の編集は、リストをダブルクリック、または選択後編集ボタンを押下して" & _
    "ください。"
        '
        'btnAreaSeek
        '
        Me.btnAreaSeek.BackgroundImage = CType(resources.GetObject("btnAreaSeek.BackgroundImage"), System.Drawing.Image)
        Me.btnAreaSeek.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAreaSeek.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAreaSeek.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAreaSeek.Location = New System.Drawing.Point(20, 154)
        Me.btnAreaSeek.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnAreaSeek.Name = "btnAreaSeek"
        Me.btnAreaSeek.Size = New System.Drawing.Size(60, 60)
        Me.btnAreaSeek.TabIndex = 17
        Me.btnAreaSeek.UseVisualStyleBackColor = True
        '
        'btnCmt
        '
        Me.btnCmt.BackgroundImage = CType(resources.GetObject("btnCmt.BackgroundImage"), System.Drawing.Image)
        Me.btnCmt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCmt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCmt.Location = New System.Drawing.Point(20, 70)
        Me.btnCmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnCmt.Name = "btnCmt"
        Me.btnCmt.Size = New System.Drawing.Size(60, 60)
        Me.btnCmt.TabIndex = 16
        Me.btnCmt.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(1188, 4)
        Me.Button2.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 28)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'lstArea
        '
        Me.lstArea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstArea.BackColor = System.Drawing.Color.White
        Me.lstArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstArea.CheckBoxes = True
        Me.lstArea.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chkArea, Me.fromArea, Me.endArea})
        Me.lstArea.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstArea.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstArea.FullRowSelect = True
        Me.lstArea.GridLines = True
        Me.lstArea.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstArea.HideSelection = False
        ListViewItem2.Checked = True
        ListViewItem2.StateImageIndex = 1
        Me.lstArea.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem2})
        Me.lstArea.Location = New System.Drawing.Point(10, 240)
        Me.lstArea.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.lstArea.MultiSelect = False
        Me.lstArea.Name = "lstArea"
        Me.lstArea.Size = New System.Drawing.Size(913, 249)
        Me.lstArea.TabIndex = 18
        Me.lstArea.UseCompatibleStateImageBehavior = False
        Me.lstArea.View = System.Windows.Forms.View.Details
        '
        'chkArea
        '
        Me.chkArea.Text = "対象"
        Me.chkArea.Width = 70
        '
        'fromArea
        '
        Me.fromArea.Text = "開始文字列"
        Me.fromArea.Width = 229
        '
        'endArea
        '
        Me.endArea.Text = "終了文字列"
        Me.endArea.Width = 395
        '
        'dsArea
        '
        Me.dsArea.DataSetName = "NewDataSet"
        Me.dsArea.Tables.AddRange(New System.Data.DataTable() {Me.DataTable2})
        '
        'DataTable2
        '
        Me.DataTable2.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn4, Me.DataColumn5})
        Me.DataTable2.TableName = "dstArea"
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "fromAreaSet"
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "endAreaSet"
        '
        'MenuMain
        '
        Me.MenuMain.BackColor = System.Drawing.Color.LightSkyBlue
        Me.MenuMain.BackgroundImage = CType(resources.GetObject("MenuMain.BackgroundImage"), System.Drawing.Image)
        Me.MenuMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.表示VToolStripMenuItem, Me.tsSelect, Me.オプションOToolStripMenuItem, Me.その他OToolStripMenuItem})
        Me.MenuMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Padding = New System.Windows.Forms.Padding(10, 3, 0, 3)
        Me.MenuMain.Size = New System.Drawing.Size(1287, 35)
        Me.MenuMain.TabIndex = 24
        Me.MenuMain.Text = "MenuMain"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.開くToolStripMenuItem, Me.ToolStripSeparator1, Me.btnClose})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(94, 29)
        Me.ファイルToolStripMenuItem.Text = "ファイル(&F)"
        '
        '開くToolStripMenuItem
        '
        Me.開くToolStripMenuItem.Name = "開くToolStripMenuItem"
        Me.開くToolStripMenuItem.ShortcutKeyDisplayString = "(&O)"
        Me.開くToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.開くToolStripMenuItem.Size = New System.Drawing.Size(281, 30)
        Me.開くToolStripMenuItem.Text = "開く..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(278, 6)
        '
        'btnClose
        '
        Me.btnClose.Name = "btnClose"
        Me.btnClose.ShortcutKeyDisplayString = ""
        Me.btnClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.btnClose.Size = New System.Drawing.Size(281, 30)
        Me.btnClose.Text = "アプリケーションの終了"
        '
        '表示VToolStripMenuItem
        '
        Me.表示VToolStripMenuItem.Checked = True
        Me.表示VToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.表示VToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ツールバーToolStripMenuItem, Me.ファイルパスToolStripMenuItem})
        Me.表示VToolStripMenuItem.Name = "表示VToolStripMenuItem"
        Me.表示VToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.表示VToolStripMenuItem.Size = New System.Drawing.Size(81, 29)
        Me.表示VToolStripMenuItem.Text = "表示(&V)"
        '
        'ツールバーToolStripMenuItem
        '
        Me.ツールバーToolStripMenuItem.Checked = True
        Me.ツールバーToolStripMenuItem.CheckOnClick = True
        Me.ツールバーToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ツールバーToolStripMenuItem.Name = "ツールバーToolStripMenuItem"
        Me.ツールバーToolStripMenuItem.ShowShortcutKeys = False
        Me.ツールバーToolStripMenuItem.Size = New System.Drawing.Size(164, 30)
        Me.ツールバーToolStripMenuItem.Text = "ツールバー"
        '
        'ファイルパスToolStripMenuItem
        '
        Me.ファイルパスToolStripMenuItem.Checked = True
        Me.ファイルパスToolStripMenuItem.CheckOnClick = True
        Me.ファイルパスToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ファイルパスToolStripMenuItem.Name = "ファイルパスToolStripMenuItem"
        Me.ファイルパスToolStripMenuItem.Size = New System.Drawing.Size(164, 30)
        Me.ファイルパスToolStripMenuItem.Text = "ファイルパス"
        '
        'tsSelect
        '
        Me.tsSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイル読込F4ToolStripMenuItem, Me.試験項目出力F5ToolStripMenuItem, Me.txExcel})
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.tsSelect.Size = New System.Drawing.Size(79, 29)
        Me.tsSelect.Text = "操作(&E)"
        '
        'ファイル読込F4ToolStripMenuItem
        '
        Me.ファイル読込F4ToolStripMenuItem.Name = "ファイル読込F4ToolStripMenuItem"
        Me.ファイル読込F4ToolStripMenuItem.ShortcutKeyDisplayString = "F4"
        Me.ファイル読込F4ToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ファイル読込F4ToolStripMenuItem.Size = New System.Drawing.Size(223, 30)
        Me.ファイル読込F4ToolStripMenuItem.Text = "ファイル読込"
        Me.ファイル読込F4ToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '試験項目出力F5ToolStripMenuItem
        '
        Me.試験項目出力F5ToolStripMenuItem.Name = "試験項目出力F5ToolStripMenuItem"
        Me.試験項目出力F5ToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.試験項目出力F5ToolStripMenuItem.Size = New System.Drawing.Size(223, 30)
        Me.試験項目出力F5ToolStripMenuItem.Text = "試験項目出力"
        '
        'txExcel
        '
        Me.txExcel.ForeColor = System.Drawing.Color.Black
        Me.txExcel.Name = "txExcel"
        Me.txExcel.ShortcutKeyDisplayString = "F9"
        Me.txExcel.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.txExcel.Size = New System.Drawing.Size(223, 30)
        Me.txExcel.Text = "Excel出力"
        '
        'オプションOToolStripMenuItem
        '
        Me.オプションOToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOpt})
        Me.オプションOToolStripMenuItem.Name = "オプションOToolStripMenuItem"
        Me.オプションOToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.オプションOToolStripMenuItem.Size = New System.Drawing.Size(83, 29)
        Me.オプションOToolStripMenuItem.Text = "ツール(&T)"
        '
        'btnOpt
        '
        Me.btnOpt.Name = "btnOpt"
        Me.btnOpt.ShortcutKeyDisplayString = ""
        Me.btnOpt.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.btnOpt.Size = New System.Drawing.Size(191, 30)
        Me.btnOpt.Text = "オプション"
        '
        'その他OToolStripMenuItem
        '
        Me.その他OToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHelp})
        Me.その他OToolStripMenuItem.Name = "その他OToolStripMenuItem"
        Me.その他OToolStripMenuItem.Size = New System.Drawing.Size(94, 29)
        Me.その他OToolStripMenuItem.Text = "その他(&O)"
        '
        'btnHelp
        '
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.btnHelp.Size = New System.Drawing.Size(282, 30)
        Me.btnHelp.Text = "UT Browserについて..."
        '
        'tsFilePass
        '
        Me.tsFilePass.AllowDrop = True
        Me.tsFilePass.AutoSize = False
        Me.tsFilePass.BackColor = System.Drawing.Color.Transparent
        Me.tsFilePass.BackgroundImage = CType(resources.GetObject("tsFilePass.BackgroundImage"), System.Drawing.Image)
        Me.tsFilePass.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsFilePass.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.UsrPath, Me.btnFileOpen, Me.ToolStripSeparator2, Me.cmbObj, Me.ToolStripLabel5})
        Me.tsFilePass.Location = New System.Drawing.Point(0, 90)
        Me.tsFilePass.Name = "tsFilePass"
        Me.tsFilePass.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.tsFilePass.Size = New System.Drawing.Size(1287, 50)
        Me.tsFilePass.TabIndex = 26
        Me.tsFilePass.TabStop = True
        Me.tsFilePass.Text = "ToolStrip2"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("メイリオ", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripLabel2.Size = New System.Drawing.Size(81, 47)
        Me.ToolStripLabel2.Text = "ファイル:"
        '
        'UsrPath
        '
        Me.UsrPath.AutoSize = False
        Me.UsrPath.AutoToolTip = True
        Me.UsrPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UsrPath.Margin = New System.Windows.Forms.Padding(0)
        Me.UsrPath.Name = "UsrPath"
        Me.UsrPath.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.UsrPath.Size = New System.Drawing.Size(800, 31)
        '
        'btnFileOpen
        '
        Me.btnFileOpen.AutoSize = False
        Me.btnFileOpen.BackColor = System.Drawing.Color.Transparent
        Me.btnFileOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFileOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFileOpen.Image = CType(resources.GetObject("btnFileOpen.Image"), System.Drawing.Image)
        Me.btnFileOpen.ImageTransparentColor = System.Drawing.Color.MediumSlateBlue
        Me.btnFileOpen.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnFileOpen.Name = "btnFileOpen"
        Me.btnFileOpen.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnFileOpen.Size = New System.Drawing.Size(36, 36)
        Me.btnFileOpen.Text = "T"
        Me.btnFileOpen.ToolTipText = "ファイル検索"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 50)
        '
        'cmbObj
        '
        Me.cmbObj.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmbObj.AutoSize = False
        Me.cmbObj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbObj.Margin = New System.Windows.Forms.Padding(1, 0, 10, 0)
        Me.cmbObj.Name = "cmbObj"
        Me.cmbObj.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.cmbObj.Size = New System.Drawing.Size(247, 33)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripLabel5.Size = New System.Drawing.Size(83, 47)
        Me.ToolStripLabel5.Text = "モジュール:"
        '
        'tsMenu
        '
        Me.tsMenu.AutoSize = False
        Me.tsMenu.BackColor = System.Drawing.Color.Transparent
        Me.tsMenu.BackgroundImage = CType(resources.GetObject("tsMenu.BackgroundImage"), System.Drawing.Image)
        Me.tsMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnShow, Me.btnRead, Me.btnExcel1, Me.btnRangeDirect, Me.btnOpt2, Me.ToolStripSeparator5, Me.ToolStripLabel3, Me.txtProNm, Me.ToolStripLabel4, Me.txtComNm})
        Me.tsMenu.Location = New System.Drawing.Point(0, 35)
        Me.tsMenu.Name = "tsMenu"
        Me.tsMenu.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.tsMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsMenu.Size = New System.Drawing.Size(1287, 55)
        Me.tsMenu.TabIndex = 27
        Me.tsMenu.Text = "ToolStrip1"
        '
        'btnShow
        '
        Me.btnShow.AutoSize = False
        Me.btnShow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShow.Image = CType(resources.GetObject("btnShow.Image"), System.Drawing.Image)
        Me.btnShow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnShow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShow.Margin = New System.Windows.Forms.Padding(10, 1, 5, 2)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnShow.RightToLeftAutoMirrorImage = True
        Me.btnShow.Size = New System.Drawing.Size(42, 42)
        Me.btnShow.Text = "ファイル読込 (F4)"
        '
        'btnRead
        '
        Me.btnRead.AutoSize = False
        Me.btnRead.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRead.Margin = New System.Windows.Forms.Padding(5)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnRead.Size = New System.Drawing.Size(42, 42)
        Me.btnRead.Text = "試験項目出力(F5)"
        '
        'btnExcel1
        '
        Me.btnExcel1.AutoSize = False
        Me.btnExcel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExcel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExcel1.Image = CType(resources.GetObject("btnExcel1.Image"), System.Drawing.Image)
        Me.btnExcel1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnExcel1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExcel1.Margin = New System.Windows.Forms.Padding(5)
        Me.btnExcel1.Name = "btnExcel1"
        Me.btnExcel1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnExcel1.Size = New System.Drawing.Size(42, 42)
        Me.btnExcel1.Text = "Excel出力(F9)"
        '
        'btnRangeDirect
        '
        Me.btnRangeDirect.AutoSize = False
        Me.btnRangeDirect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRangeDirect.Image = CType(resources.GetObject("btnRangeDirect.Image"), System.Drawing.Image)
        Me.btnRangeDirect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnRangeDirect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRangeDirect.Margin = New System.Windows.Forms.Padding(5)
        Me.btnRangeDirect.Name = "btnRangeDirect"
        Me.btnRangeDirect.Size = New System.Drawing.Size(42, 42)
        Me.btnRangeDirect.Text = "抽出範囲指定"
        '
        'btnOpt2
        '
        Me.btnOpt2.AutoSize = False
        Me.btnOpt2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnOpt2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOpt2.Image = CType(resources.GetObject("btnOpt2.Image"), System.Drawing.Image)
        Me.btnOpt2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnOpt2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpt2.Margin = New System.Windows.Forms.Padding(5)
        Me.btnOpt2.Name = "btnOpt2"
        Me.btnOpt2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.btnOpt2.Size = New System.Drawing.Size(42, 42)
        Me.btnOpt2.Text = "オプション(F10)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 55)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripLabel3.Size = New System.Drawing.Size(148, 52)
        Me.ToolStripLabel3.Text = "プロジェクト名："
        '
        'txtProNm
        '
        Me.txtProNm.AutoSize = False
        Me.txtProNm.AutoToolTip = True
        Me.txtProNm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProNm.Margin = New System.Windows.Forms.Padding(1, 2, 1, 0)
        Me.txtProNm.MaxLength = 30
        Me.txtProNm.Name = "txtProNm"
        Me.txtProNm.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.txtProNm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProNm.Size = New System.Drawing.Size(305, 31)
        Me.txtProNm.ToolTipText = "入力したプロジェクト名はエクセル出力の当該項目に設定されます"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripLabel4.Size = New System.Drawing.Size(80, 52)
        Me.ToolStripLabel4.Text = "会社名："
        '
        'txtComNm
        '
        Me.txtComNm.AutoSize = False
        Me.txtComNm.AutoToolTip = True
        Me.txtComNm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComNm.Margin = New System.Windows.Forms.Padding(1, 2, 1, 0)
        Me.txtComNm.MaxLength = 30
        Me.txtComNm.Name = "txtComNm"
        Me.txtComNm.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.txtComNm.Size = New System.Drawing.Size(305, 31)
        Me.txtComNm.ToolTipText = "入力した会社名はエクセル出力の当該項目に設定されます"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1287, 668)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tsFilePass)
        Me.Controls.Add(Me.tsMenu)
        Me.Controls.Add(Me.MenuMain)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuMain
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.MinimumSize = New System.Drawing.Size(760, 480)
        Me.Name = "frmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "UT.Browser  - VB VBA 単体試験項目表 作成支援ツール -"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCnt.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgTestlist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.dsArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuMain.ResumeLayout(False)
        Me.MenuMain.PerformLayout()
        Me.tsFilePass.ResumeLayout(False)
        Me.tsFilePass.PerformLayout()
        Me.tsMenu.ResumeLayout(False)
        Me.tsMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
