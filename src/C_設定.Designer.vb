<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class C_設定
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FT_ホットキーM = New System.Windows.Forms.TextBox()
        Me.FBU_SC登録 = New System.Windows.Forms.Button()
        Me.FBU_SC削除 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FT_ホットキーL = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FNUD_透過 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.FBU_フォント = New System.Windows.Forms.Button()
        Me.FT_フォント内容 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.FCH_LINK説明 = New System.Windows.Forms.CheckBox()
        Me.FCH_タブ表示 = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.FCH_スケジュール使用 = New System.Windows.Forms.CheckBox()
        Me.FBU_メモ再読込 = New System.Windows.Forms.Button()
        Me.FBU_リンク再読込 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.FT_自動保存時間 = New System.Windows.Forms.TextBox()
        Me.FCH_バックアップ_月ごと = New System.Windows.Forms.CheckBox()
        Me.FBU_保存 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FT_データファイルフォルダ = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FBU_バックアップフォルダ = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.RB_バックアップ_ユーザ = New System.Windows.Forms.RadioButton()
        Me.RB_バックアップ_EXE = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.FCH_データファイル_FTP = New System.Windows.Forms.CheckBox()
        Me.GB_FTP情報 = New System.Windows.Forms.GroupBox()
        Me.FBU_FTP送受信 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FT_FTP_パスワード = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FT_FTP_パス = New System.Windows.Forms.TextBox()
        Me.FT_FTP_ユーザ = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FT_暗号パスワード = New System.Windows.Forms.TextBox()
        Me.FCH_データファイル_暗号 = New System.Windows.Forms.CheckBox()
        Me.RB_データファイル保存_任意 = New System.Windows.Forms.RadioButton()
        Me.RB_データファイル保存_ユーザ = New System.Windows.Forms.RadioButton()
        Me.RB_データファイル保存_EXE = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RB_INI保存_ユーザ = New System.Windows.Forms.RadioButton()
        Me.RB_INI保存_EXE = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.FNUD_透過, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GB_FTP情報.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(432, 11)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(501, 11)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "使用するｷｰ"
        '
        'FT_ホットキーM
        '
        Me.FT_ホットキーM.Location = New System.Drawing.Point(59, 38)
        Me.FT_ホットキーM.Name = "FT_ホットキーM"
        Me.FT_ホットキーM.ReadOnly = True
        Me.FT_ホットキーM.Size = New System.Drawing.Size(148, 19)
        Me.FT_ホットキーM.TabIndex = 2
        '
        'FBU_SC登録
        '
        Me.FBU_SC登録.Location = New System.Drawing.Point(13, 20)
        Me.FBU_SC登録.Name = "FBU_SC登録"
        Me.FBU_SC登録.Size = New System.Drawing.Size(133, 23)
        Me.FBU_SC登録.TabIndex = 4
        Me.FBU_SC登録.Text = "スタートアップに登録"
        Me.FBU_SC登録.UseVisualStyleBackColor = True
        '
        'FBU_SC削除
        '
        Me.FBU_SC削除.Location = New System.Drawing.Point(13, 49)
        Me.FBU_SC削除.Name = "FBU_SC削除"
        Me.FBU_SC削除.Size = New System.Drawing.Size(133, 23)
        Me.FBU_SC削除.TabIndex = 5
        Me.FBU_SC削除.Text = "スタートアップから削除"
        Me.FBU_SC削除.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FT_ホットキーL)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.FT_ホットキーM)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(227, 95)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ホットキー"
        '
        'FT_ホットキーL
        '
        Me.FT_ホットキーL.Location = New System.Drawing.Point(59, 63)
        Me.FT_ホットキーL.Name = "FT_ホットキーL"
        Me.FT_ホットキーL.ReadOnly = True
        Me.FT_ホットキーL.Size = New System.Drawing.Size(148, 19)
        Me.FT_ホットキーL.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "ﾗﾝﾁｬ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "メモ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FBU_SC削除)
        Me.GroupBox2.Controls.Add(Me.FBU_SC登録)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 107)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(161, 85)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "スタートアップ"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.FNUD_透過)
        Me.GroupBox3.Location = New System.Drawing.Point(173, 107)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(101, 85)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "フォームの透過"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(71, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "%"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 34)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "0～100 100:不透明"
        '
        'FNUD_透過
        '
        Me.FNUD_透過.Location = New System.Drawing.Point(10, 23)
        Me.FNUD_透過.Name = "FNUD_透過"
        Me.FNUD_透過.Size = New System.Drawing.Size(59, 19)
        Me.FNUD_透過.TabIndex = 6
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.FBU_フォント)
        Me.GroupBox4.Controls.Add(Me.FT_フォント内容)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(285, 42)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 59)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "メモ"
        '
        'FBU_フォント
        '
        Me.FBU_フォント.Location = New System.Drawing.Point(253, 18)
        Me.FBU_フォント.Name = "FBU_フォント"
        Me.FBU_フォント.Size = New System.Drawing.Size(21, 20)
        Me.FBU_フォント.TabIndex = 8
        Me.FBU_フォント.Text = "..."
        Me.FBU_フォント.UseVisualStyleBackColor = True
        '
        'FT_フォント内容
        '
        Me.FT_フォント内容.Location = New System.Drawing.Point(51, 18)
        Me.FT_フォント内容.Name = "FT_フォント内容"
        Me.FT_フォント内容.ReadOnly = True
        Me.FT_フォント内容.Size = New System.Drawing.Size(201, 19)
        Me.FT_フォント内容.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "フォント"
        '
        'FCH_LINK説明
        '
        Me.FCH_LINK説明.AutoSize = True
        Me.FCH_LINK説明.Location = New System.Drawing.Point(8, 18)
        Me.FCH_LINK説明.Name = "FCH_LINK説明"
        Me.FCH_LINK説明.Size = New System.Drawing.Size(82, 16)
        Me.FCH_LINK説明.TabIndex = 8
        Me.FCH_LINK説明.Text = "説明の表示"
        Me.FCH_LINK説明.UseVisualStyleBackColor = True
        '
        'FCH_タブ表示
        '
        Me.FCH_タブ表示.AutoSize = True
        Me.FCH_タブ表示.Location = New System.Drawing.Point(285, 12)
        Me.FCH_タブ表示.Name = "FCH_タブ表示"
        Me.FCH_タブ表示.Size = New System.Drawing.Size(65, 16)
        Me.FCH_タブ表示.TabIndex = 0
        Me.FCH_タブ表示.Text = "タブ表示"
        Me.FCH_タブ表示.UseVisualStyleBackColor = True
        Me.FCH_タブ表示.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.FCH_スケジュール使用)
        Me.GroupBox5.Controls.Add(Me.FCH_LINK説明)
        Me.GroupBox5.Location = New System.Drawing.Point(285, 107)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(288, 54)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "ランチャ"
        '
        'FCH_スケジュール使用
        '
        Me.FCH_スケジュール使用.AutoSize = True
        Me.FCH_スケジュール使用.Location = New System.Drawing.Point(148, 18)
        Me.FCH_スケジュール使用.Name = "FCH_スケジュール使用"
        Me.FCH_スケジュール使用.Size = New System.Drawing.Size(104, 16)
        Me.FCH_スケジュール使用.TabIndex = 9
        Me.FCH_スケジュール使用.Text = "スケジュール使用"
        Me.FCH_スケジュール使用.UseVisualStyleBackColor = True
        '
        'FBU_メモ再読込
        '
        Me.FBU_メモ再読込.Location = New System.Drawing.Point(13, 18)
        Me.FBU_メモ再読込.Name = "FBU_メモ再読込"
        Me.FBU_メモ再読込.Size = New System.Drawing.Size(85, 23)
        Me.FBU_メモ再読込.TabIndex = 11
        Me.FBU_メモ再読込.Text = "メモ再読込"
        Me.FBU_メモ再読込.UseVisualStyleBackColor = True
        '
        'FBU_リンク再読込
        '
        Me.FBU_リンク再読込.Location = New System.Drawing.Point(104, 18)
        Me.FBU_リンク再読込.Name = "FBU_リンク再読込"
        Me.FBU_リンク再読込.Size = New System.Drawing.Size(98, 23)
        Me.FBU_リンク再読込.TabIndex = 12
        Me.FBU_リンク再読込.Text = "ランチャ再読込"
        Me.FBU_リンク再読込.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.FT_自動保存時間)
        Me.GroupBox6.Controls.Add(Me.FCH_バックアップ_月ごと)
        Me.GroupBox6.Controls.Add(Me.FBU_保存)
        Me.GroupBox6.Controls.Add(Me.FBU_メモ再読込)
        Me.GroupBox6.Controls.Add(Me.FBU_リンク再読込)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 198)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(567, 67)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "バックアップデータ読込／保存"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(336, 12)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "再読み込み後、何も変更しないでいる間は自動保存は行われません。"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(424, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 12)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "自動保存間隔(分)"
        '
        'FT_自動保存時間
        '
        Me.FT_自動保存時間.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.FT_自動保存時間.Location = New System.Drawing.Point(525, 18)
        Me.FT_自動保存時間.MaxLength = 3
        Me.FT_自動保存時間.Name = "FT_自動保存時間"
        Me.FT_自動保存時間.Size = New System.Drawing.Size(28, 19)
        Me.FT_自動保存時間.TabIndex = 19
        Me.FT_自動保存時間.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.FT_自動保存時間, "自動保存を行う間隔を指定してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0を指定時には自動保存を行いません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（自" & _
                "動保存時にはFTP転送は行いません）")
        Me.FT_自動保存時間.WordWrap = False
        '
        'FCH_バックアップ_月ごと
        '
        Me.FCH_バックアップ_月ごと.AutoSize = True
        Me.FCH_バックアップ_月ごと.Checked = True
        Me.FCH_バックアップ_月ごと.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FCH_バックアップ_月ごと.Location = New System.Drawing.Point(266, 21)
        Me.FCH_バックアップ_月ごと.Name = "FCH_バックアップ_月ごと"
        Me.FCH_バックアップ_月ごと.Size = New System.Drawing.Size(113, 16)
        Me.FCH_バックアップ_月ごと.TabIndex = 14
        Me.FCH_バックアップ_月ごと.Text = "月ごとのバックアップ"
        Me.FCH_バックアップ_月ごと.UseVisualStyleBackColor = True
        '
        'FBU_保存
        '
        Me.FBU_保存.Location = New System.Drawing.Point(207, 18)
        Me.FBU_保存.Name = "FBU_保存"
        Me.FBU_保存.Size = New System.Drawing.Size(42, 23)
        Me.FBU_保存.TabIndex = 13
        Me.FBU_保存.Text = "保存"
        Me.FBU_保存.UseVisualStyleBackColor = True
        '
        'FT_データファイルフォルダ
        '
        Me.FT_データファイルフォルダ.Enabled = False
        Me.FT_データファイルフォルダ.Location = New System.Drawing.Point(7, 35)
        Me.FT_データファイルフォルダ.Name = "FT_データファイルフォルダ"
        Me.FT_データファイルフォルダ.Size = New System.Drawing.Size(516, 19)
        Me.FT_データファイルフォルダ.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.FT_データファイルフォルダ, "保存するディレクトリを指定してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（ファイル名の指定ではございません。）")
        '
        'FBU_バックアップフォルダ
        '
        Me.FBU_バックアップフォルダ.Enabled = False
        Me.FBU_バックアップフォルダ.Location = New System.Drawing.Point(526, 34)
        Me.FBU_バックアップフォルダ.Name = "FBU_バックアップフォルダ"
        Me.FBU_バックアップフォルダ.Size = New System.Drawing.Size(21, 20)
        Me.FBU_バックアップフォルダ.TabIndex = 4
        Me.FBU_バックアップフォルダ.Text = "..."
        Me.FBU_バックアップフォルダ.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.GroupBox10)
        Me.GroupBox7.Controls.Add(Me.GroupBox9)
        Me.GroupBox7.Controls.Add(Me.GroupBox8)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 271)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(567, 248)
        Me.GroupBox7.TabIndex = 15
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "保存先"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.RB_バックアップ_ユーザ)
        Me.GroupBox10.Controls.Add(Me.RB_バックアップ_EXE)
        Me.GroupBox10.Location = New System.Drawing.Point(288, 18)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(273, 37)
        Me.GroupBox10.TabIndex = 17
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "バックアップ"
        '
        'RB_バックアップ_ユーザ
        '
        Me.RB_バックアップ_ユーザ.AutoSize = True
        Me.RB_バックアップ_ユーザ.Checked = True
        Me.RB_バックアップ_ユーザ.Location = New System.Drawing.Point(9, 14)
        Me.RB_バックアップ_ユーザ.Name = "RB_バックアップ_ユーザ"
        Me.RB_バックアップ_ユーザ.Size = New System.Drawing.Size(98, 16)
        Me.RB_バックアップ_ユーザ.TabIndex = 0
        Me.RB_バックアップ_ユーザ.TabStop = True
        Me.RB_バックアップ_ユーザ.Text = "ユーザーフォルダ"
        Me.RB_バックアップ_ユーザ.UseVisualStyleBackColor = True
        '
        'RB_バックアップ_EXE
        '
        Me.RB_バックアップ_EXE.AutoSize = True
        Me.RB_バックアップ_EXE.Location = New System.Drawing.Point(151, 15)
        Me.RB_バックアップ_EXE.Name = "RB_バックアップ_EXE"
        Me.RB_バックアップ_EXE.Size = New System.Drawing.Size(68, 16)
        Me.RB_バックアップ_EXE.TabIndex = 0
        Me.RB_バックアップ_EXE.Text = "EXE直下"
        Me.RB_バックアップ_EXE.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.FCH_データファイル_FTP)
        Me.GroupBox9.Controls.Add(Me.GB_FTP情報)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.FT_暗号パスワード)
        Me.GroupBox9.Controls.Add(Me.FCH_データファイル_暗号)
        Me.GroupBox9.Controls.Add(Me.RB_データファイル保存_任意)
        Me.GroupBox9.Controls.Add(Me.FBU_バックアップフォルダ)
        Me.GroupBox9.Controls.Add(Me.RB_データファイル保存_ユーザ)
        Me.GroupBox9.Controls.Add(Me.FT_データファイルフォルダ)
        Me.GroupBox9.Controls.Add(Me.RB_データファイル保存_EXE)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 61)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(553, 179)
        Me.GroupBox9.TabIndex = 17
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "データファイル"
        '
        'FCH_データファイル_FTP
        '
        Me.FCH_データファイル_FTP.AutoSize = True
        Me.FCH_データファイル_FTP.Location = New System.Drawing.Point(21, 105)
        Me.FCH_データファイル_FTP.Name = "FCH_データファイル_FTP"
        Me.FCH_データファイル_FTP.Size = New System.Drawing.Size(69, 16)
        Me.FCH_データファイル_FTP.TabIndex = 18
        Me.FCH_データファイル_FTP.Text = "FTP転送"
        Me.FCH_データファイル_FTP.UseVisualStyleBackColor = True
        '
        'GB_FTP情報
        '
        Me.GB_FTP情報.Controls.Add(Me.FBU_FTP送受信)
        Me.GB_FTP情報.Controls.Add(Me.Label10)
        Me.GB_FTP情報.Controls.Add(Me.Label9)
        Me.GB_FTP情報.Controls.Add(Me.FT_FTP_パスワード)
        Me.GB_FTP情報.Controls.Add(Me.Label8)
        Me.GB_FTP情報.Controls.Add(Me.FT_FTP_パス)
        Me.GB_FTP情報.Controls.Add(Me.FT_FTP_ユーザ)
        Me.GB_FTP情報.Enabled = False
        Me.GB_FTP情報.Location = New System.Drawing.Point(6, 106)
        Me.GB_FTP情報.Name = "GB_FTP情報"
        Me.GB_FTP情報.Size = New System.Drawing.Size(536, 65)
        Me.GB_FTP情報.TabIndex = 17
        Me.GB_FTP情報.TabStop = False
        Me.GB_FTP情報.Text = "　　　　　　　　　　　　"
        '
        'FBU_FTP送受信
        '
        Me.FBU_FTP送受信.Location = New System.Drawing.Point(459, 17)
        Me.FBU_FTP送受信.Name = "FBU_FTP送受信"
        Me.FBU_FTP送受信.Size = New System.Drawing.Size(64, 31)
        Me.FBU_FTP送受信.TabIndex = 15
        Me.FBU_FTP送受信.Text = "送受信"
        Me.FBU_FTP送受信.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 12)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "アドレス"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(269, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 12)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "パスワード"
        '
        'FT_FTP_パスワード
        '
        Me.FT_FTP_パスワード.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FT_FTP_パスワード.Location = New System.Drawing.Point(328, 12)
        Me.FT_FTP_パスワード.Name = "FT_FTP_パスワード"
        Me.FT_FTP_パスワード.Size = New System.Drawing.Size(124, 19)
        Me.FT_FTP_パスワード.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.FT_FTP_パスワード, "FTPに接続するパスワードを指定してください。")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(88, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "ユーザ"
        '
        'FT_FTP_パス
        '
        Me.FT_FTP_パス.Location = New System.Drawing.Point(58, 36)
        Me.FT_FTP_パス.Name = "FT_FTP_パス"
        Me.FT_FTP_パス.Size = New System.Drawing.Size(394, 19)
        Me.FT_FTP_パス.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.FT_FTP_パス, "FTPサーバのアドレスを入力してください。フォルダの指定を行ってください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（ファイルの指定ではありません）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力例：ftp://localhost/data/")
        '
        'FT_FTP_ユーザ
        '
        Me.FT_FTP_ユーザ.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FT_FTP_ユーザ.Location = New System.Drawing.Point(129, 11)
        Me.FT_FTP_ユーザ.Name = "FT_FTP_ユーザ"
        Me.FT_FTP_ユーザ.Size = New System.Drawing.Size(124, 19)
        Me.FT_FTP_ユーザ.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.FT_FTP_ユーザ, "FTPに接続するユーザ名を指定してください。")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(63, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "暗号化キー"
        '
        'FT_暗号パスワード
        '
        Me.FT_暗号パスワード.Enabled = False
        Me.FT_暗号パスワード.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.FT_暗号パスワード.Location = New System.Drawing.Point(129, 59)
        Me.FT_暗号パスワード.Name = "FT_暗号パスワード"
        Me.FT_暗号パスワード.Size = New System.Drawing.Size(124, 19)
        Me.FT_暗号パスワード.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.FT_暗号パスワード, "暗号化のためのキーを入力して下さい。")
        '
        'FCH_データファイル_暗号
        '
        Me.FCH_データファイル_暗号.AutoSize = True
        Me.FCH_データファイル_暗号.Location = New System.Drawing.Point(9, 61)
        Me.FCH_データファイル_暗号.Name = "FCH_データファイル_暗号"
        Me.FCH_データファイル_暗号.Size = New System.Drawing.Size(48, 16)
        Me.FCH_データファイル_暗号.TabIndex = 5
        Me.FCH_データファイル_暗号.Text = "暗号"
        Me.FCH_データファイル_暗号.UseVisualStyleBackColor = True
        '
        'RB_データファイル保存_任意
        '
        Me.RB_データファイル保存_任意.AutoSize = True
        Me.RB_データファイル保存_任意.Location = New System.Drawing.Point(258, 13)
        Me.RB_データファイル保存_任意.Name = "RB_データファイル保存_任意"
        Me.RB_データファイル保存_任意.Size = New System.Drawing.Size(82, 16)
        Me.RB_データファイル保存_任意.TabIndex = 2
        Me.RB_データファイル保存_任意.Text = "任意フォルダ"
        Me.RB_データファイル保存_任意.UseVisualStyleBackColor = True
        '
        'RB_データファイル保存_ユーザ
        '
        Me.RB_データファイル保存_ユーザ.AutoSize = True
        Me.RB_データファイル保存_ユーザ.Checked = True
        Me.RB_データファイル保存_ユーザ.Location = New System.Drawing.Point(9, 13)
        Me.RB_データファイル保存_ユーザ.Name = "RB_データファイル保存_ユーザ"
        Me.RB_データファイル保存_ユーザ.Size = New System.Drawing.Size(98, 16)
        Me.RB_データファイル保存_ユーザ.TabIndex = 0
        Me.RB_データファイル保存_ユーザ.TabStop = True
        Me.RB_データファイル保存_ユーザ.Text = "ユーザーフォルダ"
        Me.RB_データファイル保存_ユーザ.UseVisualStyleBackColor = True
        '
        'RB_データファイル保存_EXE
        '
        Me.RB_データファイル保存_EXE.AutoSize = True
        Me.RB_データファイル保存_EXE.Location = New System.Drawing.Point(151, 13)
        Me.RB_データファイル保存_EXE.Name = "RB_データファイル保存_EXE"
        Me.RB_データファイル保存_EXE.Size = New System.Drawing.Size(68, 16)
        Me.RB_データファイル保存_EXE.TabIndex = 1
        Me.RB_データファイル保存_EXE.Text = "EXE直下"
        Me.RB_データファイル保存_EXE.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RB_INI保存_ユーザ)
        Me.GroupBox8.Controls.Add(Me.RB_INI保存_EXE)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 18)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(273, 37)
        Me.GroupBox8.TabIndex = 16
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "iniファイル"
        '
        'RB_INI保存_ユーザ
        '
        Me.RB_INI保存_ユーザ.AutoSize = True
        Me.RB_INI保存_ユーザ.Checked = True
        Me.RB_INI保存_ユーザ.Location = New System.Drawing.Point(9, 14)
        Me.RB_INI保存_ユーザ.Name = "RB_INI保存_ユーザ"
        Me.RB_INI保存_ユーザ.Size = New System.Drawing.Size(98, 16)
        Me.RB_INI保存_ユーザ.TabIndex = 0
        Me.RB_INI保存_ユーザ.TabStop = True
        Me.RB_INI保存_ユーザ.Text = "ユーザーフォルダ"
        Me.RB_INI保存_ユーザ.UseVisualStyleBackColor = True
        '
        'RB_INI保存_EXE
        '
        Me.RB_INI保存_EXE.AutoSize = True
        Me.RB_INI保存_EXE.Location = New System.Drawing.Point(151, 15)
        Me.RB_INI保存_EXE.Name = "RB_INI保存_EXE"
        Me.RB_INI保存_EXE.Size = New System.Drawing.Size(68, 16)
        Me.RB_INI保存_EXE.TabIndex = 0
        Me.RB_INI保存_EXE.Text = "EXE直下"
        Me.RB_INI保存_EXE.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(411, 12)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "暗号化キーを変えると過去のバックアップデータが利用できなくなるので注意してください。"
        '
        'C_設定
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(579, 523)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.FCH_タブ表示)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "C_設定"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.FNUD_透過, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GB_FTP情報.ResumeLayout(False)
        Me.GB_FTP情報.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FT_ホットキーM As System.Windows.Forms.TextBox
    Friend WithEvents FBU_SC登録 As System.Windows.Forms.Button
    Friend WithEvents FBU_SC削除 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents FNUD_透過 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FT_ホットキーL As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents FBU_フォント As System.Windows.Forms.Button
    Friend WithEvents FT_フォント内容 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents FCH_LINK説明 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents FCH_タブ表示 As System.Windows.Forms.CheckBox
    Friend WithEvents FCH_スケジュール使用 As System.Windows.Forms.CheckBox
    Friend WithEvents FBU_メモ再読込 As System.Windows.Forms.Button
    Friend WithEvents FBU_リンク再読込 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FBU_保存 As System.Windows.Forms.Button
    Friend WithEvents FT_データファイルフォルダ As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FBU_バックアップフォルダ As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_INI保存_ユーザ As System.Windows.Forms.RadioButton
    Friend WithEvents RB_INI保存_EXE As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_データファイル保存_ユーザ As System.Windows.Forms.RadioButton
    Friend WithEvents RB_データファイル保存_EXE As System.Windows.Forms.RadioButton
    Friend WithEvents RB_データファイル保存_任意 As System.Windows.Forms.RadioButton
    Friend WithEvents FCH_バックアップ_月ごと As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_バックアップ_ユーザ As System.Windows.Forms.RadioButton
    Friend WithEvents RB_バックアップ_EXE As System.Windows.Forms.RadioButton
    Friend WithEvents FCH_データファイル_暗号 As System.Windows.Forms.CheckBox
    Friend WithEvents FT_暗号パスワード As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GB_FTP情報 As System.Windows.Forms.GroupBox
    Friend WithEvents FCH_データファイル_FTP As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents FT_FTP_パスワード As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FT_FTP_パス As System.Windows.Forms.TextBox
    Friend WithEvents FT_FTP_ユーザ As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FBU_FTP送受信 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents FT_自動保存時間 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
