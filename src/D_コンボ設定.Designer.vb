<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class D_コンボ設定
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
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.DGV_コンボ内容 = New System.Windows.Forms.DataGridView
        Me.FBU_グリッド上 = New System.Windows.Forms.Button
        Me.FBU_グリッド下 = New System.Windows.Forms.Button
        CType(Me.DGV_コンボ内容, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(81, 12)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(151, 12)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'DGV_コンボ内容
        '
        Me.DGV_コンボ内容.AllowUserToAddRows = False
        Me.DGV_コンボ内容.AllowUserToDeleteRows = False
        Me.DGV_コンボ内容.AllowUserToResizeRows = False
        Me.DGV_コンボ内容.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_コンボ内容.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_コンボ内容.Location = New System.Drawing.Point(4, 49)
        Me.DGV_コンボ内容.MultiSelect = False
        Me.DGV_コンボ内容.Name = "DGV_コンボ内容"
        Me.DGV_コンボ内容.RowHeadersWidth = 20
        Me.DGV_コンボ内容.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV_コンボ内容.RowTemplate.Height = 21
        Me.DGV_コンボ内容.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_コンボ内容.Size = New System.Drawing.Size(217, 178)
        Me.DGV_コンボ内容.TabIndex = 5
        '
        'FBU_グリッド上
        '
        Me.FBU_グリッド上.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBU_グリッド上.Font = New System.Drawing.Font("MS UI Gothic", 3.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FBU_グリッド上.Location = New System.Drawing.Point(9, 3)
        Me.FBU_グリッド上.Margin = New System.Windows.Forms.Padding(0)
        Me.FBU_グリッド上.Name = "FBU_グリッド上"
        Me.FBU_グリッド上.Size = New System.Drawing.Size(41, 20)
        Me.FBU_グリッド上.TabIndex = 8
        Me.FBU_グリッド上.TabStop = False
        Me.FBU_グリッド上.Text = "▲"
        Me.FBU_グリッド上.UseVisualStyleBackColor = True
        '
        'FBU_グリッド下
        '
        Me.FBU_グリッド下.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBU_グリッド下.Font = New System.Drawing.Font("MS UI Gothic", 3.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FBU_グリッド下.Location = New System.Drawing.Point(9, 24)
        Me.FBU_グリッド下.Margin = New System.Windows.Forms.Padding(0)
        Me.FBU_グリッド下.Name = "FBU_グリッド下"
        Me.FBU_グリッド下.Size = New System.Drawing.Size(41, 20)
        Me.FBU_グリッド下.TabIndex = 9
        Me.FBU_グリッド下.TabStop = False
        Me.FBU_グリッド下.Text = "▼"
        Me.FBU_グリッド下.UseVisualStyleBackColor = True
        '
        'D_コンボ設定
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(225, 231)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.FBU_グリッド上)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.FBU_グリッド下)
        Me.Controls.Add(Me.DGV_コンボ内容)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "D_コンボ設定"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "コンボ設定"
        CType(Me.DGV_コンボ内容, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DGV_コンボ内容 As System.Windows.Forms.DataGridView
    Friend WithEvents FBU_グリッド上 As System.Windows.Forms.Button
    Friend WithEvents FBU_グリッド下 As System.Windows.Forms.Button

End Class
