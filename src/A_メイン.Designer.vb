Partial Class A_メイン
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle8 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle9 = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(A_メイン))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.FBU_グリッド上 = New System.Windows.Forms.Button()
        Me.FCH_リンク表示 = New System.Windows.Forms.CheckBox()
        Me.FBU_グリッド修正 = New System.Windows.Forms.Button()
        Me.FBU_グリッド追加 = New System.Windows.Forms.Button()
        Me.FBU_グリッド下 = New System.Windows.Forms.Button()
        Me.FBU_グリッド削除 = New System.Windows.Forms.Button()
        Me.FBU_設定 = New System.Windows.Forms.Button()
        Me.FCB_リンク一覧 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FBU_リンク一覧制御 = New System.Windows.Forms.Button()
        Me.FDGV_Link = New System.Windows.Forms.DataGridView()
        Me.NO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TITLE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LINK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Explanation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SJ_RB選択 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SJ_日付 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SJ_コンボ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SJ_済 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FT_リンク説明 = New System.Windows.Forms.TextBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョンToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.FTP_MEMO = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FBU_検索 = New System.Windows.Forms.Button()
        Me.FT_MEMO = New UText()
        Me.FBU_設定1 = New System.Windows.Forms.Button()
        Me.FBU_Mリンク一覧制御 = New System.Windows.Forms.Button()
        Me.FCB_Mリンク一覧 = New System.Windows.Forms.ComboBox()
        Me.FCH_折返し = New System.Windows.Forms.CheckBox()
        Me.FTP_LINK = New System.Windows.Forms.TabPage()
        Me.FBU_リンクGRID制御 = New System.Windows.Forms.Button()
        Me.TSSL_名称 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSL_ホットキー説明M = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSSL_ホットキー説明L = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSL_IME = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSL_Err = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.FDGV_Link, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.FTP_MEMO.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FTP_LINK.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(511, 221)
        Me.Panel1.TabIndex = 2
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FBU_設定)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FCB_リンク一覧)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FBU_リンク一覧制御)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FDGV_Link)
        Me.SplitContainer1.Panel1MinSize = 1
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.FT_リンク説明)
        Me.SplitContainer1.Panel2MinSize = 1
        Me.SplitContainer1.Size = New System.Drawing.Size(511, 221)
        Me.SplitContainer1.SplitterDistance = 152
        Me.SplitContainer1.TabIndex = 1
        Me.SplitContainer1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.FBU_グリッド上)
        Me.Panel3.Controls.Add(Me.FCH_リンク表示)
        Me.Panel3.Controls.Add(Me.FBU_グリッド修正)
        Me.Panel3.Controls.Add(Me.FBU_グリッド追加)
        Me.Panel3.Controls.Add(Me.FBU_グリッド下)
        Me.Panel3.Controls.Add(Me.FBU_グリッド削除)
        Me.Panel3.Location = New System.Drawing.Point(0, 127)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(511, 23)
        Me.Panel3.TabIndex = 11
        '
        'FBU_グリッド上
        '
        Me.FBU_グリッド上.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBU_グリッド上.Font = New System.Drawing.Font("MS UI Gothic", 3.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FBU_グリッド上.Location = New System.Drawing.Point(67, 0)
        Me.FBU_グリッド上.Margin = New System.Windows.Forms.Padding(0)
        Me.FBU_グリッド上.Name = "FBU_グリッド上"
        Me.FBU_グリッド上.Size = New System.Drawing.Size(16, 23)
        Me.FBU_グリッド上.TabIndex = 6
        Me.FBU_グリッド上.TabStop = False
        Me.FBU_グリッド上.Text = "▲"
        Me.FBU_グリッド上.UseVisualStyleBackColor = True
        '
        'FCH_リンク表示
        '
        Me.FCH_リンク表示.AutoSize = True
        Me.FCH_リンク表示.BackColor = System.Drawing.SystemColors.Control
        Me.FCH_リンク表示.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FCH_リンク表示.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FCH_リンク表示.Location = New System.Drawing.Point(4, 4)
        Me.FCH_リンク表示.Name = "FCH_リンク表示"
        Me.FCH_リンク表示.Size = New System.Drawing.Size(64, 15)
        Me.FCH_リンク表示.TabIndex = 5
        Me.FCH_リンク表示.TabStop = False
        Me.FCH_リンク表示.Text = "ﾘﾝｸ表示"
        Me.FCH_リンク表示.UseVisualStyleBackColor = False
        '
        'FBU_グリッド修正
        '
        Me.FBU_グリッド修正.BackColor = System.Drawing.SystemColors.Control
        Me.FBU_グリッド修正.Location = New System.Drawing.Point(146, 0)
        Me.FBU_グリッド修正.Name = "FBU_グリッド修正"
        Me.FBU_グリッド修正.Size = New System.Drawing.Size(45, 23)
        Me.FBU_グリッド修正.TabIndex = 9
        Me.FBU_グリッド修正.TabStop = False
        Me.FBU_グリッド修正.Text = "修正..."
        Me.FBU_グリッド修正.UseVisualStyleBackColor = False
        '
        'FBU_グリッド追加
        '
        Me.FBU_グリッド追加.BackColor = System.Drawing.SystemColors.Control
        Me.FBU_グリッド追加.Location = New System.Drawing.Point(99, 0)
        Me.FBU_グリッド追加.Name = "FBU_グリッド追加"
        Me.FBU_グリッド追加.Size = New System.Drawing.Size(45, 23)
        Me.FBU_グリッド追加.TabIndex = 8
        Me.FBU_グリッド追加.TabStop = False
        Me.FBU_グリッド追加.Text = "追加..."
        Me.FBU_グリッド追加.UseVisualStyleBackColor = False
        '
        'FBU_グリッド下
        '
        Me.FBU_グリッド下.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBU_グリッド下.Font = New System.Drawing.Font("MS UI Gothic", 3.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FBU_グリッド下.Location = New System.Drawing.Point(84, 0)
        Me.FBU_グリッド下.Margin = New System.Windows.Forms.Padding(0)
        Me.FBU_グリッド下.Name = "FBU_グリッド下"
        Me.FBU_グリッド下.Size = New System.Drawing.Size(15, 23)
        Me.FBU_グリッド下.TabIndex = 7
        Me.FBU_グリッド下.TabStop = False
        Me.FBU_グリッド下.Text = "▼"
        Me.FBU_グリッド下.UseVisualStyleBackColor = True
        '
        'FBU_グリッド削除
        '
        Me.FBU_グリッド削除.BackColor = System.Drawing.SystemColors.Control
        Me.FBU_グリッド削除.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FBU_グリッド削除.Location = New System.Drawing.Point(192, 0)
        Me.FBU_グリッド削除.Name = "FBU_グリッド削除"
        Me.FBU_グリッド削除.Size = New System.Drawing.Size(39, 23)
        Me.FBU_グリッド削除.TabIndex = 10
        Me.FBU_グリッド削除.TabStop = False
        Me.FBU_グリッド削除.Text = "削除"
        Me.FBU_グリッド削除.UseVisualStyleBackColor = False
        '
        'FBU_設定
        '
        Me.FBU_設定.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FBU_設定.Location = New System.Drawing.Point(466, 0)
        Me.FBU_設定.Name = "FBU_設定"
        Me.FBU_設定.Size = New System.Drawing.Size(45, 23)
        Me.FBU_設定.TabIndex = 4
        Me.FBU_設定.TabStop = False
        Me.FBU_設定.Text = "設定..."
        Me.FBU_設定.UseVisualStyleBackColor = True
        '
        'FCB_リンク一覧
        '
        Me.FCB_リンク一覧.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FCB_リンク一覧.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FCB_リンク一覧.FormattingEnabled = True
        Me.FCB_リンク一覧.Location = New System.Drawing.Point(0, 0)
        Me.FCB_リンク一覧.MaxDropDownItems = 23
        Me.FCB_リンク一覧.Name = "FCB_リンク一覧"
        Me.FCB_リンク一覧.Size = New System.Drawing.Size(441, 23)
        Me.FCB_リンク一覧.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(0, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(603, 1)
        Me.Label1.TabIndex = 1
        '
        'FBU_リンク一覧制御
        '
        Me.FBU_リンク一覧制御.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FBU_リンク一覧制御.Location = New System.Drawing.Point(442, 0)
        Me.FBU_リンク一覧制御.Name = "FBU_リンク一覧制御"
        Me.FBU_リンク一覧制御.Size = New System.Drawing.Size(23, 23)
        Me.FBU_リンク一覧制御.TabIndex = 3
        Me.FBU_リンク一覧制御.TabStop = False
        Me.FBU_リンク一覧制御.Text = ",,,"
        Me.FBU_リンク一覧制御.UseVisualStyleBackColor = True
        '
        'FDGV_Link
        '
        Me.FDGV_Link.AllowDrop = True
        Me.FDGV_Link.AllowUserToAddRows = False
        Me.FDGV_Link.AllowUserToDeleteRows = False
        Me.FDGV_Link.AllowUserToResizeRows = False
        Me.FDGV_Link.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FDGV_Link.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.FDGV_Link.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.FDGV_Link.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.FDGV_Link.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.FDGV_Link.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NO, Me.TITLE, Me.LINK, Me.Explanation, Me.KBN, Me.SJ_RB選択, Me.SJ_日付, Me.SJ_コンボ, Me.SJ_済})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FDGV_Link.DefaultCellStyle = DataGridViewCellStyle2
        Me.FDGV_Link.GridColor = System.Drawing.SystemColors.Control
        Me.FDGV_Link.Location = New System.Drawing.Point(0, 24)
        Me.FDGV_Link.Margin = New System.Windows.Forms.Padding(1)
        Me.FDGV_Link.MultiSelect = False
        Me.FDGV_Link.Name = "FDGV_Link"
        Me.FDGV_Link.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FDGV_Link.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.FDGV_Link.RowHeadersVisible = False
        Me.FDGV_Link.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.FDGV_Link.RowTemplate.Height = 21
        Me.FDGV_Link.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FDGV_Link.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FDGV_Link.Size = New System.Drawing.Size(511, 99)
        Me.FDGV_Link.StandardTab = True
        Me.FDGV_Link.TabIndex = 2
        '
        'NO
        '
        Me.NO.Frozen = True
        Me.NO.HeaderText = "No."
        Me.NO.Name = "NO"
        Me.NO.ReadOnly = True
        Me.NO.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NO.Visible = False
        '
        'TITLE
        '
        Me.TITLE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TITLE.DefaultCellStyle = DataGridViewCellStyle8
        Me.TITLE.Frozen = True
        Me.TITLE.HeaderText = "タイトル"
        Me.TITLE.Name = "TITLE"
        Me.TITLE.ReadOnly = True
        Me.TITLE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TITLE.Width = 46
        '
        'LINK
        '
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LINK.DefaultCellStyle = DataGridViewCellStyle9
        Me.LINK.Frozen = True
        Me.LINK.HeaderText = "LINK"
        Me.LINK.Name = "LINK"
        Me.LINK.ReadOnly = True
        Me.LINK.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LINK.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Explanation
        '
        Me.Explanation.Frozen = True
        Me.Explanation.HeaderText = "EXP"
        Me.Explanation.Name = "Explanation"
        Me.Explanation.ReadOnly = True
        Me.Explanation.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Explanation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Explanation.Visible = False
        '
        'KBN
        '
        Me.KBN.Frozen = True
        Me.KBN.HeaderText = "区分"
        Me.KBN.Name = "KBN"
        Me.KBN.ReadOnly = True
        '
        'SJ_RB選択
        '
        Me.SJ_RB選択.HeaderText = "SJ_RB選択"
        Me.SJ_RB選択.Name = "SJ_RB選択"
        Me.SJ_RB選択.ReadOnly = True
        Me.SJ_RB選択.Visible = False
        '
        'SJ_日付
        '
        Me.SJ_日付.HeaderText = "SJ_日付"
        Me.SJ_日付.Name = "SJ_日付"
        Me.SJ_日付.ReadOnly = True
        Me.SJ_日付.Visible = False
        '
        'SJ_コンボ
        '
        Me.SJ_コンボ.HeaderText = "SJ_コンボ"
        Me.SJ_コンボ.Name = "SJ_コンボ"
        Me.SJ_コンボ.ReadOnly = True
        Me.SJ_コンボ.Visible = False
        '
        'SJ_済
        '
        Me.SJ_済.HeaderText = "SJ_済"
        Me.SJ_済.Name = "SJ_済"
        Me.SJ_済.ReadOnly = True
        Me.SJ_済.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SJ_済.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SJ_済.Visible = False
        '
        'FT_リンク説明
        '
        Me.FT_リンク説明.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FT_リンク説明.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FT_リンク説明.Location = New System.Drawing.Point(0, 0)
        Me.FT_リンク説明.Multiline = True
        Me.FT_リンク説明.Name = "FT_リンク説明"
        Me.FT_リンク説明.ReadOnly = True
        Me.FT_リンク説明.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.FT_リンク説明.Size = New System.Drawing.Size(511, 61)
        Me.FT_リンク説明.TabIndex = 11
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.表示ToolStripMenuItem, Me.保存ToolStripMenuItem, Me.設定ToolStripMenuItem, Me.バージョンToolStripMenuItem, Me.ToolStripSeparator1, Me.終了ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(150, 120)
        '
        '表示ToolStripMenuItem
        '
        Me.表示ToolStripMenuItem.Name = "表示ToolStripMenuItem"
        Me.表示ToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.表示ToolStripMenuItem.Text = "表示"
        '
        '保存ToolStripMenuItem
        '
        Me.保存ToolStripMenuItem.Name = "保存ToolStripMenuItem"
        Me.保存ToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.保存ToolStripMenuItem.Text = "保存"
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.設定ToolStripMenuItem.Text = "設定..."
        '
        'バージョンToolStripMenuItem
        '
        Me.バージョンToolStripMenuItem.Name = "バージョンToolStripMenuItem"
        Me.バージョンToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.バージョンToolStripMenuItem.Text = "ﾊﾞｰｼﾞｮﾝ情報..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(146, 6)
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.FTP_MEMO)
        Me.TabControl1.Controls.Add(Me.FTP_LINK)
        Me.TabControl1.ItemSize = New System.Drawing.Size(45, 18)
        Me.TabControl1.Location = New System.Drawing.Point(0, 1)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(519, 247)
        Me.TabControl1.TabIndex = 0
        '
        'FTP_MEMO
        '
        Me.FTP_MEMO.Controls.Add(Me.Panel2)
        Me.FTP_MEMO.Location = New System.Drawing.Point(4, 4)
        Me.FTP_MEMO.Margin = New System.Windows.Forms.Padding(0)
        Me.FTP_MEMO.Name = "FTP_MEMO"
        Me.FTP_MEMO.Size = New System.Drawing.Size(511, 221)
        Me.FTP_MEMO.TabIndex = 1
        Me.FTP_MEMO.Text = "MEMO"
        Me.FTP_MEMO.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.FBU_検索)
        Me.Panel2.Controls.Add(Me.FT_MEMO)
        Me.Panel2.Controls.Add(Me.FBU_設定1)
        Me.Panel2.Controls.Add(Me.FBU_Mリンク一覧制御)
        Me.Panel2.Controls.Add(Me.FCB_Mリンク一覧)
        Me.Panel2.Controls.Add(Me.FCH_折返し)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(511, 221)
        Me.Panel2.TabIndex = 4
        '
        'FBU_検索
        '
        Me.FBU_検索.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FBU_検索.Location = New System.Drawing.Point(363, 0)
        Me.FBU_検索.Name = "FBU_検索"
        Me.FBU_検索.Size = New System.Drawing.Size(45, 23)
        Me.FBU_検索.TabIndex = 6
        Me.FBU_検索.TabStop = False
        Me.FBU_検索.Text = "検索..."
        Me.FBU_検索.UseVisualStyleBackColor = True
        '
        'FT_MEMO
        '
        Me.FT_MEMO.AcceptsTab = True
        Me.FT_MEMO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FT_MEMO.Location = New System.Drawing.Point(0, 23)
        Me.FT_MEMO.Multiline = True
        Me.FT_MEMO.Name = "FT_MEMO"
        Me.FT_MEMO.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.FT_MEMO.Size = New System.Drawing.Size(508, 192)
        Me.FT_MEMO.TabIndex = 2
        Me.FT_MEMO.WordWrap = False
        '
        'FBU_設定1
        '
        Me.FBU_設定1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FBU_設定1.Location = New System.Drawing.Point(463, 23)
        Me.FBU_設定1.Name = "FBU_設定1"
        Me.FBU_設定1.Size = New System.Drawing.Size(45, 23)
        Me.FBU_設定1.TabIndex = 5
        Me.FBU_設定1.TabStop = False
        Me.FBU_設定1.Text = "設定..."
        Me.FBU_設定1.UseVisualStyleBackColor = True
        '
        'FBU_Mリンク一覧制御
        '
        Me.FBU_Mリンク一覧制御.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FBU_Mリンク一覧制御.Location = New System.Drawing.Point(340, 0)
        Me.FBU_Mリンク一覧制御.Name = "FBU_Mリンク一覧制御"
        Me.FBU_Mリンク一覧制御.Size = New System.Drawing.Size(23, 23)
        Me.FBU_Mリンク一覧制御.TabIndex = 3
        Me.FBU_Mリンク一覧制御.TabStop = False
        Me.FBU_Mリンク一覧制御.Text = "..."
        Me.FBU_Mリンク一覧制御.UseVisualStyleBackColor = True
        '
        'FCB_Mリンク一覧
        '
        Me.FCB_Mリンク一覧.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FCB_Mリンク一覧.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FCB_Mリンク一覧.FormattingEnabled = True
        Me.FCB_Mリンク一覧.Location = New System.Drawing.Point(0, 0)
        Me.FCB_Mリンク一覧.MaxDropDownItems = 23
        Me.FCB_Mリンク一覧.Name = "FCB_Mリンク一覧"
        Me.FCB_Mリンク一覧.Size = New System.Drawing.Size(339, 23)
        Me.FCB_Mリンク一覧.TabIndex = 1
        '
        'FCH_折返し
        '
        Me.FCH_折返し.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FCH_折返し.AutoSize = True
        Me.FCH_折返し.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FCH_折返し.Location = New System.Drawing.Point(411, 3)
        Me.FCH_折返し.Name = "FCH_折返し"
        Me.FCH_折返し.Size = New System.Drawing.Size(54, 15)
        Me.FCH_折返し.TabIndex = 4
        Me.FCH_折返し.TabStop = False
        Me.FCH_折返し.Text = "折返し"
        Me.FCH_折返し.UseVisualStyleBackColor = True
        '
        'FTP_LINK
        '
        Me.FTP_LINK.Controls.Add(Me.Panel1)
        Me.FTP_LINK.Location = New System.Drawing.Point(4, 4)
        Me.FTP_LINK.Name = "FTP_LINK"
        Me.FTP_LINK.Size = New System.Drawing.Size(511, 221)
        Me.FTP_LINK.TabIndex = 0
        Me.FTP_LINK.Text = "LINK"
        Me.FTP_LINK.UseVisualStyleBackColor = True
        '
        'FBU_リンクGRID制御
        '
        Me.FBU_リンクGRID制御.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FBU_リンクGRID制御.BackColor = System.Drawing.SystemColors.ControlDark
        Me.FBU_リンクGRID制御.Location = New System.Drawing.Point(0, 0)
        Me.FBU_リンクGRID制御.Name = "FBU_リンクGRID制御"
        Me.FBU_リンクGRID制御.Size = New System.Drawing.Size(10, 158)
        Me.FBU_リンクGRID制御.TabIndex = 11
        Me.FBU_リンクGRID制御.Text = "|"
        Me.FBU_リンクGRID制御.UseVisualStyleBackColor = False
        '
        'TSSL_名称
        '
        Me.TSSL_名称.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.TSSL_名称.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSSL_名称.Font = New System.Drawing.Font("メイリオ", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSSL_名称.Name = "TSSL_名称"
        Me.TSSL_名称.Size = New System.Drawing.Size(29, 21)
        Me.TSSL_名称.Text = "名称"
        Me.TSSL_名称.Visible = False
        '
        'TSSL_ホットキー説明M
        '
        Me.TSSL_ホットキー説明M.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.TSSL_ホットキー説明M.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.TSSL_ホットキー説明M.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSSL_ホットキー説明M.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSSL_ホットキー説明M.Name = "TSSL_ホットキー説明M"
        Me.TSSL_ホットキー説明M.Size = New System.Drawing.Size(89, 21)
        Me.TSSL_ホットキー説明M.Text = "ホットキー説明"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSL_名称, Me.TSSL_ホットキー説明M, Me.TSSL_ホットキー説明L, Me.TSSL_IME, Me.TSSL_Err})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 248)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(517, 26)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TSSL_ホットキー説明L
        '
        Me.TSSL_ホットキー説明L.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.TSSL_ホットキー説明L.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.TSSL_ホットキー説明L.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSSL_ホットキー説明L.Name = "TSSL_ホットキー説明L"
        Me.TSSL_ホットキー説明L.Size = New System.Drawing.Size(96, 21)
        Me.TSSL_ホットキー説明L.Text = "ホットキー説明2"
        '
        'TSSL_IME
        '
        Me.TSSL_IME.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSSL_IME.Name = "TSSL_IME"
        Me.TSSL_IME.Size = New System.Drawing.Size(30, 21)
        Me.TSSL_IME.Text = "IME"
        Me.TSSL_IME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TSSL_IME.Visible = False
        '
        'TSSL_Err
        '
        Me.TSSL_Err.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.TSSL_Err.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TSSL_Err.ForeColor = System.Drawing.Color.Red
        Me.TSSL_Err.Name = "TSSL_Err"
        Me.TSSL_Err.Size = New System.Drawing.Size(29, 21)
        Me.TSSL_Err.Text = "Err"
        Me.TSSL_Err.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'A_メイン
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 274)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(280, 150)
        Me.Name = "A_メイン"
        Me.Opacity = 0.85R
        Me.Text = "AsLinkMemo"
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.FDGV_Link, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.FTP_MEMO.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.FTP_LINK.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
