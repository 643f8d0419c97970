<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class D_コンボ設定更新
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
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.FT_コンボ名 = New System.Windows.Forms.TextBox()
        Me.FRB_コンボ新規 = New System.Windows.Forms.RadioButton()
        Me.FRB_コンボ修正 = New System.Windows.Forms.RadioButton()
        Me.FRB_コンボ削除 = New System.Windows.Forms.RadioButton()
        Me.FBU_順番変更 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'FT_コンボ名
        '
        Me.FT_コンボ名.Location = New System.Drawing.Point(12, 12)
        Me.FT_コンボ名.Name = "FT_コンボ名"
        Me.FT_コンボ名.Size = New System.Drawing.Size(210, 19)
        Me.FT_コンボ名.TabIndex = 1
        '
        'FRB_コンボ新規
        '
        Me.FRB_コンボ新規.AutoSize = True
        Me.FRB_コンボ新規.Checked = True
        Me.FRB_コンボ新規.Location = New System.Drawing.Point(12, 37)
        Me.FRB_コンボ新規.Name = "FRB_コンボ新規"
        Me.FRB_コンボ新規.Size = New System.Drawing.Size(47, 16)
        Me.FRB_コンボ新規.TabIndex = 2
        Me.FRB_コンボ新規.TabStop = True
        Me.FRB_コンボ新規.Text = "新規"
        Me.FRB_コンボ新規.UseVisualStyleBackColor = True
        '
        'FRB_コンボ修正
        '
        Me.FRB_コンボ修正.AutoSize = True
        Me.FRB_コンボ修正.Location = New System.Drawing.Point(12, 57)
        Me.FRB_コンボ修正.Name = "FRB_コンボ修正"
        Me.FRB_コンボ修正.Size = New System.Drawing.Size(47, 16)
        Me.FRB_コンボ修正.TabIndex = 3
        Me.FRB_コンボ修正.Text = "修正"
        Me.FRB_コンボ修正.UseVisualStyleBackColor = True
        '
        'FRB_コンボ削除
        '
        Me.FRB_コンボ削除.AutoSize = True
        Me.FRB_コンボ削除.Location = New System.Drawing.Point(12, 77)
        Me.FRB_コンボ削除.Name = "FRB_コンボ削除"
        Me.FRB_コンボ削除.Size = New System.Drawing.Size(47, 16)
        Me.FRB_コンボ削除.TabIndex = 4
        Me.FRB_コンボ削除.Text = "削除"
        Me.FRB_コンボ削除.UseVisualStyleBackColor = True
        '
        'FBU_順番変更
        '
        Me.FBU_順番変更.Location = New System.Drawing.Point(178, 47)
        Me.FBU_順番変更.Name = "FBU_順番変更"
        Me.FBU_順番変更.Size = New System.Drawing.Size(50, 23)
        Me.FBU_順番変更.TabIndex = 5
        Me.FBU_順番変更.Text = "順番..."
        Me.FBU_順番変更.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(85, 82)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'D_コンボ設定更新
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(243, 121)
        Me.ControlBox = False
        Me.Controls.Add(Me.FBU_順番変更)
        Me.Controls.Add(Me.FRB_コンボ削除)
        Me.Controls.Add(Me.FRB_コンボ修正)
        Me.Controls.Add(Me.FRB_コンボ新規)
        Me.Controls.Add(Me.FT_コンボ名)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(249, 148)
        Me.Name = "D_コンボ設定更新"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "コンボ設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents FT_コンボ名 As TextBox
    Friend WithEvents FRB_コンボ新規 As RadioButton
    Friend WithEvents FRB_コンボ修正 As RadioButton
    Friend WithEvents FRB_コンボ削除 As RadioButton
    Friend WithEvents FBU_順番変更 As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel

End Class
