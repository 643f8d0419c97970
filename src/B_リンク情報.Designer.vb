<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class B_リンク情報
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FBU_OK = New System.Windows.Forms.Button
        Me.FBU_キャンセル = New System.Windows.Forms.Button
        Me.FL_タイトル = New System.Windows.Forms.Label
        Me.FT_タイトル = New System.Windows.Forms.TextBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.FBU_リンク = New System.Windows.Forms.Button
        Me.FT_リンク = New System.Windows.Forms.TextBox
        Me.FL_リンク = New System.Windows.Forms.Label
        Me.FT_説明 = New System.Windows.Forms.TextBox
        Me.FL_説明 = New System.Windows.Forms.Label
        Me.FBU_ファイル = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.CB_リンク区分 = New System.Windows.Forms.ComboBox
        Me.Pスケジュール = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.RB指定なし = New System.Windows.Forms.RadioButton
        Me.CMBその他 = New System.Windows.Forms.ComboBox
        Me.CMB毎月 = New System.Windows.Forms.ComboBox
        Me.CMB毎週 = New System.Windows.Forms.ComboBox
        Me.DTP指定日 = New System.Windows.Forms.DateTimePicker
        Me.RBその他 = New System.Windows.Forms.RadioButton
        Me.RB毎月 = New System.Windows.Forms.RadioButton
        Me.RB毎週 = New System.Windows.Forms.RadioButton
        Me.RB指定日 = New System.Windows.Forms.RadioButton
        Me.Pスケジュール.SuspendLayout()
        Me.SuspendLayout()
        '
        'FBU_OK
        '
        Me.FBU_OK.Location = New System.Drawing.Point(397, 4)
        Me.FBU_OK.Name = "FBU_OK"
        Me.FBU_OK.Size = New System.Drawing.Size(65, 30)
        Me.FBU_OK.TabIndex = 0
        Me.FBU_OK.Text = "OK"
        Me.FBU_OK.UseVisualStyleBackColor = True
        '
        'FBU_キャンセル
        '
        Me.FBU_キャンセル.Location = New System.Drawing.Point(465, 4)
        Me.FBU_キャンセル.Name = "FBU_キャンセル"
        Me.FBU_キャンセル.Size = New System.Drawing.Size(65, 30)
        Me.FBU_キャンセル.TabIndex = 1
        Me.FBU_キャンセル.Text = "キャンセル"
        Me.FBU_キャンセル.UseVisualStyleBackColor = True
        '
        'FL_タイトル
        '
        Me.FL_タイトル.AutoSize = True
        Me.FL_タイトル.Location = New System.Drawing.Point(5, 9)
        Me.FL_タイトル.Name = "FL_タイトル"
        Me.FL_タイトル.Size = New System.Drawing.Size(40, 12)
        Me.FL_タイトル.TabIndex = 2
        Me.FL_タイトル.Text = "タイトル"
        '
        'FT_タイトル
        '
        Me.FT_タイトル.Location = New System.Drawing.Point(5, 28)
        Me.FT_タイトル.Name = "FT_タイトル"
        Me.FT_タイトル.Size = New System.Drawing.Size(303, 19)
        Me.FT_タイトル.TabIndex = 2
        '
        'FBU_リンク
        '
        Me.FBU_リンク.Location = New System.Drawing.Point(61, 59)
        Me.FBU_リンク.Name = "FBU_リンク"
        Me.FBU_リンク.Size = New System.Drawing.Size(50, 21)
        Me.FBU_リンク.TabIndex = 4
        Me.FBU_リンク.Text = "ﾌｫﾙﾀﾞ"
        Me.FBU_リンク.UseVisualStyleBackColor = True
        '
        'FT_リンク
        '
        Me.FT_リンク.Location = New System.Drawing.Point(5, 86)
        Me.FT_リンク.Name = "FT_リンク"
        Me.FT_リンク.Size = New System.Drawing.Size(532, 19)
        Me.FT_リンク.TabIndex = 6
        '
        'FL_リンク
        '
        Me.FL_リンク.AutoSize = True
        Me.FL_リンク.Location = New System.Drawing.Point(5, 63)
        Me.FL_リンク.Name = "FL_リンク"
        Me.FL_リンク.Size = New System.Drawing.Size(41, 12)
        Me.FL_リンク.TabIndex = 5
        Me.FL_リンク.Text = "リンク先"
        '
        'FT_説明
        '
        Me.FT_説明.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FT_説明.Location = New System.Drawing.Point(5, 133)
        Me.FT_説明.Multiline = True
        Me.FT_説明.Name = "FT_説明"
        Me.FT_説明.Size = New System.Drawing.Size(534, 145)
        Me.FT_説明.TabIndex = 8
        '
        'FL_説明
        '
        Me.FL_説明.AutoSize = True
        Me.FL_説明.Location = New System.Drawing.Point(5, 115)
        Me.FL_説明.Name = "FL_説明"
        Me.FL_説明.Size = New System.Drawing.Size(29, 12)
        Me.FL_説明.TabIndex = 7
        Me.FL_説明.Text = "説明"
        '
        'FBU_ファイル
        '
        Me.FBU_ファイル.Location = New System.Drawing.Point(117, 59)
        Me.FBU_ファイル.Name = "FBU_ファイル"
        Me.FBU_ファイル.Size = New System.Drawing.Size(50, 21)
        Me.FBU_ファイル.TabIndex = 5
        Me.FBU_ファイル.Text = "ﾌｧｲﾙ"
        Me.FBU_ファイル.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CB_リンク区分
        '
        Me.CB_リンク区分.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_リンク区分.ForeColor = System.Drawing.Color.Black
        Me.CB_リンク区分.FormattingEnabled = True
        Me.CB_リンク区分.Location = New System.Drawing.Point(433, 55)
        Me.CB_リンク区分.Name = "CB_リンク区分"
        Me.CB_リンク区分.Size = New System.Drawing.Size(104, 20)
        Me.CB_リンク区分.TabIndex = 9
        '
        'Pスケジュール
        '
        Me.Pスケジュール.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pスケジュール.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pスケジュール.Controls.Add(Me.Label1)
        Me.Pスケジュール.Controls.Add(Me.RB指定なし)
        Me.Pスケジュール.Controls.Add(Me.CMBその他)
        Me.Pスケジュール.Controls.Add(Me.CMB毎月)
        Me.Pスケジュール.Controls.Add(Me.CMB毎週)
        Me.Pスケジュール.Controls.Add(Me.DTP指定日)
        Me.Pスケジュール.Controls.Add(Me.RBその他)
        Me.Pスケジュール.Controls.Add(Me.RB毎月)
        Me.Pスケジュール.Controls.Add(Me.RB毎週)
        Me.Pスケジュール.Controls.Add(Me.RB指定日)
        Me.Pスケジュール.Location = New System.Drawing.Point(551, 4)
        Me.Pスケジュール.Name = "Pスケジュール"
        Me.Pスケジュール.Size = New System.Drawing.Size(139, 273)
        Me.Pスケジュール.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 12)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "スケジュール"
        '
        'RB指定なし
        '
        Me.RB指定なし.AutoSize = True
        Me.RB指定なし.Location = New System.Drawing.Point(6, 28)
        Me.RB指定なし.Name = "RB指定なし"
        Me.RB指定なし.Size = New System.Drawing.Size(66, 16)
        Me.RB指定なし.TabIndex = 0
        Me.RB指定なし.TabStop = True
        Me.RB指定なし.Text = "指定なし"
        Me.RB指定なし.UseVisualStyleBackColor = True
        '
        'CMBその他
        '
        Me.CMBその他.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBその他.FormattingEnabled = True
        Me.CMBその他.Items.AddRange(New Object() {"毎月5,15,25", "毎月1,16"})
        Me.CMBその他.Location = New System.Drawing.Point(6, 215)
        Me.CMBその他.Name = "CMBその他"
        Me.CMBその他.Size = New System.Drawing.Size(127, 20)
        Me.CMBその他.TabIndex = 8
        '
        'CMB毎月
        '
        Me.CMB毎月.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB毎月.FormattingEnabled = True
        Me.CMB毎月.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.CMB毎月.Location = New System.Drawing.Point(24, 167)
        Me.CMB毎月.Name = "CMB毎月"
        Me.CMB毎月.Size = New System.Drawing.Size(95, 20)
        Me.CMB毎月.TabIndex = 6
        '
        'CMB毎週
        '
        Me.CMB毎週.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB毎週.FormattingEnabled = True
        Me.CMB毎週.Items.AddRange(New Object() {"日曜日", "月曜日", "火曜日", "水曜日", "木曜日", "金曜日", "土曜日"})
        Me.CMB毎週.Location = New System.Drawing.Point(24, 119)
        Me.CMB毎週.Name = "CMB毎週"
        Me.CMB毎週.Size = New System.Drawing.Size(95, 20)
        Me.CMB毎週.TabIndex = 4
        '
        'DTP指定日
        '
        Me.DTP指定日.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTP指定日.Location = New System.Drawing.Point(24, 74)
        Me.DTP指定日.Name = "DTP指定日"
        Me.DTP指定日.Size = New System.Drawing.Size(95, 19)
        Me.DTP指定日.TabIndex = 2
        Me.DTP指定日.Value = New Date(2010, 6, 27, 0, 0, 0, 0)
        '
        'RBその他
        '
        Me.RBその他.AutoSize = True
        Me.RBその他.Location = New System.Drawing.Point(6, 193)
        Me.RBその他.Name = "RBその他"
        Me.RBその他.Size = New System.Drawing.Size(54, 16)
        Me.RBその他.TabIndex = 7
        Me.RBその他.TabStop = True
        Me.RBその他.Text = "その他"
        Me.RBその他.UseVisualStyleBackColor = True
        '
        'RB毎月
        '
        Me.RB毎月.AutoSize = True
        Me.RB毎月.Location = New System.Drawing.Point(6, 145)
        Me.RB毎月.Name = "RB毎月"
        Me.RB毎月.Size = New System.Drawing.Size(47, 16)
        Me.RB毎月.TabIndex = 5
        Me.RB毎月.TabStop = True
        Me.RB毎月.Text = "毎月"
        Me.RB毎月.UseVisualStyleBackColor = True
        '
        'RB毎週
        '
        Me.RB毎週.AutoSize = True
        Me.RB毎週.Location = New System.Drawing.Point(6, 99)
        Me.RB毎週.Name = "RB毎週"
        Me.RB毎週.Size = New System.Drawing.Size(47, 16)
        Me.RB毎週.TabIndex = 3
        Me.RB毎週.TabStop = True
        Me.RB毎週.Text = "毎週"
        Me.RB毎週.UseVisualStyleBackColor = True
        '
        'RB指定日
        '
        Me.RB指定日.AutoSize = True
        Me.RB指定日.Location = New System.Drawing.Point(6, 52)
        Me.RB指定日.Name = "RB指定日"
        Me.RB指定日.Size = New System.Drawing.Size(59, 16)
        Me.RB指定日.TabIndex = 1
        Me.RB指定日.TabStop = True
        Me.RB指定日.Text = "指定日"
        Me.RB指定日.UseVisualStyleBackColor = True
        '
        'B_リンク情報
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 284)
        Me.ControlBox = False
        Me.Controls.Add(Me.Pスケジュール)
        Me.Controls.Add(Me.CB_リンク区分)
        Me.Controls.Add(Me.FBU_ファイル)
        Me.Controls.Add(Me.FBU_キャンセル)
        Me.Controls.Add(Me.FT_説明)
        Me.Controls.Add(Me.FL_説明)
        Me.Controls.Add(Me.FT_リンク)
        Me.Controls.Add(Me.FL_リンク)
        Me.Controls.Add(Me.FBU_リンク)
        Me.Controls.Add(Me.FT_タイトル)
        Me.Controls.Add(Me.FL_タイトル)
        Me.Controls.Add(Me.FBU_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "B_リンク情報"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Link情報"
        Me.Pスケジュール.ResumeLayout(False)
        Me.Pスケジュール.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FBU_OK As System.Windows.Forms.Button
    Friend WithEvents FBU_キャンセル As System.Windows.Forms.Button
    Friend WithEvents FL_タイトル As System.Windows.Forms.Label
    Friend WithEvents FT_タイトル As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FBU_リンク As System.Windows.Forms.Button
    Friend WithEvents FT_リンク As System.Windows.Forms.TextBox
    Friend WithEvents FL_リンク As System.Windows.Forms.Label
    Friend WithEvents FT_説明 As System.Windows.Forms.TextBox
    Friend WithEvents FL_説明 As System.Windows.Forms.Label
    Friend WithEvents FBU_ファイル As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CB_リンク区分 As System.Windows.Forms.ComboBox
    Friend WithEvents Pスケジュール As System.Windows.Forms.Panel
    Friend WithEvents RB毎月 As System.Windows.Forms.RadioButton
    Friend WithEvents RB毎週 As System.Windows.Forms.RadioButton
    Friend WithEvents RB指定日 As System.Windows.Forms.RadioButton
    Friend WithEvents CMB毎月 As System.Windows.Forms.ComboBox
    Friend WithEvents CMB毎週 As System.Windows.Forms.ComboBox
    Friend WithEvents DTP指定日 As System.Windows.Forms.DateTimePicker
    Friend WithEvents RBその他 As System.Windows.Forms.RadioButton
    Friend WithEvents CMBその他 As System.Windows.Forms.ComboBox
    Friend WithEvents RB指定なし As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
