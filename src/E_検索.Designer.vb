<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class E_検索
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(E_検索))
        Me.FT_検索内容 = New System.Windows.Forms.TextBox
        Me.FCH_正規表現 = New System.Windows.Forms.CheckBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.NO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TITLE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ROW = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.POS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NAIYOU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Start = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Length = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FCH_検索対象ALL = New System.Windows.Forms.CheckBox
        Me.FBU_検索 = New System.Windows.Forms.Button
        Me.FBU_CLOSE = New System.Windows.Forms.Button
        Me.FCH_選択後残し = New System.Windows.Forms.CheckBox
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FT_検索内容
        '
        Me.FT_検索内容.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FT_検索内容.Location = New System.Drawing.Point(5, 13)
        Me.FT_検索内容.Name = "FT_検索内容"
        Me.FT_検索内容.Size = New System.Drawing.Size(211, 19)
        Me.FT_検索内容.TabIndex = 0
        '
        'FCH_正規表現
        '
        Me.FCH_正規表現.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FCH_正規表現.AutoSize = True
        Me.FCH_正規表現.Location = New System.Drawing.Point(228, 6)
        Me.FCH_正規表現.Name = "FCH_正規表現"
        Me.FCH_正規表現.Size = New System.Drawing.Size(72, 16)
        Me.FCH_正規表現.TabIndex = 1
        Me.FCH_正規表現.Text = "正規表現"
        Me.FCH_正規表現.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeight = 21
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NO, Me.TITLE, Me.ROW, Me.POS, Me.NAIYOU, Me.Start, Me.Length})
        Me.DataGridView1.Location = New System.Drawing.Point(5, 62)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(405, 143)
        Me.DataGridView1.TabIndex = 2
        '
        'NO
        '
        Me.NO.HeaderText = "NO"
        Me.NO.Name = "NO"
        Me.NO.ReadOnly = True
        Me.NO.Width = 40
        '
        'TITLE
        '
        Me.TITLE.HeaderText = "TITLE"
        Me.TITLE.Name = "TITLE"
        Me.TITLE.ReadOnly = True
        Me.TITLE.Width = 80
        '
        'ROW
        '
        Me.ROW.HeaderText = "行"
        Me.ROW.Name = "ROW"
        Me.ROW.ReadOnly = True
        Me.ROW.Width = 50
        '
        'POS
        '
        Me.POS.HeaderText = "Pos"
        Me.POS.Name = "POS"
        Me.POS.ReadOnly = True
        Me.POS.Width = 45
        '
        'NAIYOU
        '
        Me.NAIYOU.HeaderText = "内容"
        Me.NAIYOU.Name = "NAIYOU"
        Me.NAIYOU.ReadOnly = True
        Me.NAIYOU.Width = 170
        '
        'Start
        '
        Me.Start.HeaderText = "Start"
        Me.Start.Name = "Start"
        Me.Start.ReadOnly = True
        Me.Start.Visible = False
        Me.Start.Width = 50
        '
        'Length
        '
        Me.Length.HeaderText = "Length"
        Me.Length.Name = "Length"
        Me.Length.ReadOnly = True
        Me.Length.Visible = False
        '
        'FCH_検索対象ALL
        '
        Me.FCH_検索対象ALL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FCH_検索対象ALL.AutoSize = True
        Me.FCH_検索対象ALL.Checked = True
        Me.FCH_検索対象ALL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FCH_検索対象ALL.Location = New System.Drawing.Point(228, 24)
        Me.FCH_検索対象ALL.Name = "FCH_検索対象ALL"
        Me.FCH_検索対象ALL.Size = New System.Drawing.Size(66, 16)
        Me.FCH_検索対象ALL.TabIndex = 3
        Me.FCH_検索対象ALL.Text = "全ページ"
        Me.FCH_検索対象ALL.UseVisualStyleBackColor = True
        '
        'FBU_検索
        '
        Me.FBU_検索.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FBU_検索.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FBU_検索.Location = New System.Drawing.Point(309, 5)
        Me.FBU_検索.Name = "FBU_検索"
        Me.FBU_検索.Size = New System.Drawing.Size(51, 34)
        Me.FBU_検索.TabIndex = 4
        Me.FBU_検索.Text = "検索"
        Me.FBU_検索.UseVisualStyleBackColor = True
        '
        'FBU_CLOSE
        '
        Me.FBU_CLOSE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FBU_CLOSE.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.FBU_CLOSE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FBU_CLOSE.Location = New System.Drawing.Point(366, 5)
        Me.FBU_CLOSE.Name = "FBU_CLOSE"
        Me.FBU_CLOSE.Size = New System.Drawing.Size(44, 34)
        Me.FBU_CLOSE.TabIndex = 5
        Me.FBU_CLOSE.Text = "閉じる"
        Me.FBU_CLOSE.UseVisualStyleBackColor = True
        '
        'FCH_選択後残し
        '
        Me.FCH_選択後残し.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FCH_選択後残し.Checked = True
        Me.FCH_選択後残し.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FCH_選択後残し.Location = New System.Drawing.Point(228, 42)
        Me.FCH_選択後残し.Name = "FCH_選択後残し"
        Me.FCH_選択後残し.Size = New System.Drawing.Size(174, 16)
        Me.FCH_選択後残し.TabIndex = 6
        Me.FCH_選択後残し.Text = "選択後も検索画面を残す"
        Me.FCH_選択後残し.UseVisualStyleBackColor = True
        '
        'E_検索
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.FBU_CLOSE
        Me.ClientSize = New System.Drawing.Size(414, 211)
        Me.Controls.Add(Me.FCH_選択後残し)
        Me.Controls.Add(Me.FBU_CLOSE)
        Me.Controls.Add(Me.FBU_検索)
        Me.Controls.Add(Me.FCH_検索対象ALL)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.FCH_正規表現)
        Me.Controls.Add(Me.FT_検索内容)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "E_検索"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "検索"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FT_検索内容 As System.Windows.Forms.TextBox
    Friend WithEvents FCH_正規表現 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents FCH_検索対象ALL As System.Windows.Forms.CheckBox
    Friend WithEvents FBU_検索 As System.Windows.Forms.Button
    Friend WithEvents FBU_CLOSE As System.Windows.Forms.Button
    Friend WithEvents NO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TITLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ROW As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents POS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NAIYOU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Start As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Length As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FCH_選択後残し As System.Windows.Forms.CheckBox
End Class
