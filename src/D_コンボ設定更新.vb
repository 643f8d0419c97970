''' <summary>
''' Dialog that lets the caller add, rename or delete a combo entry name, or hand off to the reorder
''' dialog D_コンボ設定, and reports the outcome through its public fields. The caller fills gコンボ名称 and
''' cmbData before showing it. The radio buttons then fill or clear the name box and show the
''' reorder button only for 修正. OK validates the input and records g処理区分 and the name, while Cancel
''' records no change. The form hides instead of closing, so the caller can still read the fields
''' afterwards.
''' </summary>
Public Class D_コンボ設定更新
    Public gコンボ名称 As String
    Public g処理区分 As Integer     'O 0:処理なし 1:新規 2:修正 3:削除 4:順番変更（D_コンボ設定呼び出し）
    Public cmbData As ComboBox      'IO 順番変更を呼ばれたとき、戻された変更後のコンボを保持する
    Public gIOコンボIndex As Integer    'IO 変更された選択されているコンボNO 
    Public gOコンボ順() As String   'O 変更後のコンボ名の順

    ''' <summary>
    ''' Lets the Activated handler select 新規 only on the first activation after Load, so later
    ''' activations keep the user's choice.
    ''' </summary>
    Private gStart As Boolean       'アクティベートされたとき

    'OK
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        '共通パラメータに設定
        If FT_コンボ名_入力精査() = False Then  '入力のチェック Falseだったら終了
            FT_コンボ名.Focus()
            Exit Sub
        ElseIf FRB_コンボ削除.Checked = False _
            AndAlso M_共通関数.MGetCmbIndex(cmbData, FT_コンボ名.Text) >= 0 Then
            MsgBox("指定されたタイトルはすでに登録されています。" & vbCrLf & _
                   "タイトルを別の名前にしてください。", , Me.Text)
            Exit Sub
        End If
        ' Set before Hide so that the caller's ShowDialog returns OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        If FRB_コンボ新規.Checked Then
            g処理区分 = G_処理区分_新規
        ElseIf FRB_コンボ修正.Checked Then
            g処理区分 = G_処理区分_修正
        ElseIf FRB_コンボ削除.Checked Then
            g処理区分 = G_処理区分_削除
        End If
        gコンボ名称 = FT_コンボ名.Text
        Me.Hide()
    End Sub

    'キャンセル
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        g処理区分 = G_処理区分_変更なし
        Me.Hide()
    End Sub

    'アクティベートされたとき
    Private Sub D_コンボ設定更新_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If gStart = False Then
            gStart = True
            ' Setting Checked raises CheckedChanged, which enables and clears the name box and
            ' hides the reorder button.
            FRB_コンボ新規.Checked = True
        End If
    End Sub

    'ロードされたとき
    Private Sub D_コンボ設定更新_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g処理区分 = G_処理区分_変更なし
        FT_コンボ名.Text = ""
        gStart = False
    End Sub

    'コンボ名称 新規チェックしたとき
    Private Sub FRB_コンボ新規_CheckedChanged(sender As Object, e As EventArgs) Handles FRB_コンボ新規.CheckedChanged
        If FRB_コンボ新規.Checked Then      '新規
            FT_コンボ名.Enabled = True
            FT_コンボ名.Text = ""
            FBU_順番変更.Visible = False
        End If
    End Sub

    'コンボ名称 KeyDown
    Private Sub FT_コンボ名_KeyDown(sender As Object, e As KeyEventArgs) Handles FT_コンボ名.KeyDown
        ' Enter only validates the name and shows the message; it does not confirm the dialog.
        If e.KeyCode = Keys.Enter Then
            If FT_コンボ名_入力精査() = False Then  'Falseだったら終了
                Exit Sub
            End If
        End If
    End Sub

    'コンボ名称
    Private Function FT_コンボ名_入力精査() As Boolean
        Dim ret_bl As Boolean = False   'True:OK

        If FT_コンボ名.Text = "" Then
            MsgBox("名称を入力してください。", , Me.Text)
        Else
            ret_bl = True
        End If
        Return ret_bl
    End Function

    'コンボ削除 チェックしたとき
    Private Sub FRB_コンボ削除_CheckedChanged(sender As Object, e As EventArgs) Handles FRB_コンボ削除.CheckedChanged
        If FRB_コンボ削除.Checked Then
            FT_コンボ名.Enabled = False
            ' The box is disabled and shows the name the caller passed in, so deletion always
            ' targets that name.
            FT_コンボ名.Text = gコンボ名称
            FBU_順番変更.Visible = False
        End If
    End Sub

    'コンボ修正 チェックしたとき
    Private Sub FRB_コンボ修正_CheckedChanged(sender As Object, e As EventArgs) Handles FRB_コンボ修正.CheckedChanged
        If FRB_コンボ修正.Checked Then
            FT_コンボ名.Enabled = True
            FT_コンボ名.Text = gコンボ名称
            FBU_順番変更.Visible = True
        End If
    End Sub

    '順番変更
    Private Sub FBU_順番変更_Click(sender As Object, e As EventArgs) Handles FBU_順番変更.Click
        ' The reorder dialog gets the shared cmbData together with its current text and selection,
        ' and opens at this dialog's position.
        Dim dfrm As New D_コンボ設定
        dfrm.gコンボ名称 = cmbData.Text
        dfrm.cmbData = cmbData
        dfrm.gIOコンボIndex = cmbData.SelectedIndex
        dfrm.Top = Me.Top
        dfrm.Left = Me.Left
        '移動ダイアログ呼び出し
        Me.Hide()
        dfrm.ShowDialog()
        ' On a reported change, the sub-dialog's combo, order array, name and index replace this
        ' form's fields, and g処理区分 becomes 順番変更. Its DialogResult is copied in both branches.
        If dfrm.g処理区分 <> G_処理区分_変更なし Then
            DialogResult = dfrm.DialogResult
            cmbData = dfrm.cmbData
            gOコンボ順 = dfrm.gOコンボ順
            gコンボ名称 = dfrm.gコンボ名称
            g処理区分 = G_処理区分_順番変更
            gIOコンボIndex = dfrm.gIOコンボIndex
        Else
            DialogResult = dfrm.DialogResult
            g処理区分 = G_処理区分_変更なし
        End If
        dfrm.Close()
    End Sub

End Class
