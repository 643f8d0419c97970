''' <summary>
''' Dialog that edits one link record held in Gリンク. Load copies its name, link, description,
''' category and schedule into the controls, and OK validates the title and link before writing them
''' back and setting G使用 to True. Cancel or Escape sets G使用 to False and closes, so the caller
''' should read Gリンク only when G使用 is True. The link text can be typed, picked as a folder or file,
''' or dropped. Picking a file, dropping an existing file, or pressing Enter on an existing folder
''' switches the category combo to index 1.
''' </summary>
Public Class B_リンク情報
    '=== setting
    Public Gリンク As New _Cリンク情報
    '=== Variable
    Public G使用 As Boolean
    Private Sub FBU_キャンセル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBU_キャンセル.Click
        ' The caller sees False here and should ignore any edits, because nothing was copied into
        ' Gリンク.
        Me.G使用 = False
        Me.Close()
    End Sub

    Private Sub FBU_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBU_OK.Click
        ' The title is checked before the link, so an empty title is reported first and the link
        ' check, with its possible prompt, is skipped.
        If Me.タイトル_入力精査 = False Then Exit Sub
        If Me.リンク_入力精査 = False Then Exit Sub
        With Me.Gリンク
            .NAME = Me.FT_タイトル.Text
            .LINK = Me.FT_リンク.Text
            .説明文 = M改行変換(Me.FT_説明.Text, False)
            ' The category is read back from the combo text through FBXコンボコード取得, which mirrors how
            ' Load selected it with XmSelCmbEx.
            .区分 = CInt(FBXコンボコード取得(Me.CB_リンク区分.Text))
        End With
        Call スケジュール取得(Me.Gリンク)
        Me.G使用 = True
        ' The form is hidden rather than closed, so the caller can still read Gリンク and G使用
        ' afterwards.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub B_リンク情報_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape goes through the same handler as the cancel button, so G使用 is reset to False
        ' there too.
        If e.KeyCode = Keys.Escape Then Call FBU_キャンセル_Click(Me.FBU_キャンセル, New System.EventArgs)
    End Sub

    Private Sub B_リンク情報_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FT_タイトル.Text = Me.Gリンク.NAME
        Me.FT_リンク.Text = Me.Gリンク.LINK
        Me.FT_説明.Text = M改行変換(Me.Gリンク.説明文, True)
        Call リンク区分コンボ生成()
        ' If XmSelCmbEx leaves nothing selected, for example when the stored 区分 matches no item,
        ' the next line falls back to the first item.
        Call XmSelCmbEx(Me.CB_リンク区分, Me.Gリンク.区分)
        If Me.CB_リンク区分.SelectedIndex = -1 Then Me.CB_リンク区分.SelectedIndex = 0
        Call スケジュール指定(Me.Gリンク)
    End Sub
    Private Sub スケジュール指定(ByVal cリンク As _Cリンク情報)
        ' Every schedule control gets a valid default first, so the modes that are not restored
        ' still show a usable value if the user switches to them.
        Me.DTP指定日.Value = Now()
        Me.CMB毎週.SelectedIndex = 0
        Me.CMB毎月.SelectedIndex = 0
        Me.CMBその他.SelectedIndex = 0
        Select Case cリンク.SJ_RB選択
            Case E_SJ_RB_SELECT.指定日
                Me.RB指定日.Checked = True
                ' The stored date string is applied only if IsDate accepts it; otherwise today's
                ' date from above stays. CDate parses it in the current culture, matching the CStr
                ' that wrote it.
                If IsDate(cリンク.SJ_日付) Then Me.DTP指定日.Value = CDate(cリンク.SJ_日付)
            Case E_SJ_RB_SELECT.毎週
                Me.RB毎週.Checked = True
                ' The stored index is used only if it is below the item count. For example, with 7
                ' items a stored 7 is ignored and index 0 stays.
                If Me.CMB毎週.Items.Count > cリンク.SJ_コンボ選択 Then Me.CMB毎週.SelectedIndex = cリンク.SJ_コンボ選択
            Case E_SJ_RB_SELECT.毎月
                Me.RB毎月.Checked = True
                If Me.CMB毎月.Items.Count > cリンク.SJ_コンボ選択 Then Me.CMB毎月.SelectedIndex = cリンク.SJ_コンボ選択
            Case E_SJ_RB_SELECT.その他
                Me.RBその他.Checked = True
                If Me.CMBその他.Items.Count > cリンク.SJ_コンボ選択 Then Me.CMBその他.SelectedIndex = cリンク.SJ_コンボ選択
            Case Else
                Me.RB指定なし.Checked = True
        End Select
    End Sub
    Private Sub スケジュール取得(ByRef cリンク As _Cリンク情報)
        ' All schedule fields are reset first, so a mode that is not chosen leaves SJ_日付 as "" and
        ' SJ_コンボ選択 as 0 instead of stale values.
        cリンク.SJ_RB選択 = E_SJ_RB_SELECT.指定なし
        cリンク.SJ_日付 = ""
        cリンク.SJ_コンボ選択 = 0
        If Me.RB指定日.Checked Then
            cリンク.SJ_RB選択 = E_SJ_RB_SELECT.指定日
            cリンク.SJ_日付 = CStr(Me.DTP指定日.Value)
        ElseIf Me.RB毎週.Checked Then
            cリンク.SJ_RB選択 = E_SJ_RB_SELECT.毎週
            cリンク.SJ_コンボ選択 = Me.CMB毎週.SelectedIndex
        ElseIf Me.RB毎月.Checked Then
            cリンク.SJ_RB選択 = E_SJ_RB_SELECT.毎月
            cリンク.SJ_コンボ選択 = Me.CMB毎月.SelectedIndex
        ElseIf Me.RBその他.Checked Then
            cリンク.SJ_RB選択 = E_SJ_RB_SELECT.その他
            cリンク.SJ_コンボ選択 = Me.CMBその他.SelectedIndex
        End If
    End Sub
    Private Sub リンク区分コンボ生成()
        Me.CB_リンク区分.Items.Clear()
        ' Four items, 0 to 3; index 1 is the one chosen elsewhere for files and folders.
        Me.CB_リンク区分.Items.Add(0)
        Me.CB_リンク区分.Items.Add(1)
        Me.CB_リンク区分.Items.Add(2)
        Me.CB_リンク区分.Items.Add(3)
    End Sub

    Private Sub FT_タイトル_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FT_タイトル.KeyDown
        If e.KeyCode = Keys.Enter Then
            'タイトルが入力されていない・・・
            If Me.タイトル_入力精査 = False Then Exit Sub
            Call MNextFocus(Me, sender, e)
        End If
    End Sub
    Private Sub FT_リンク_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FT_リンク.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An existing folder selects category 1 before validation runs, even if validation
            ' then fails.
            If System.IO.Directory.Exists(Me.FT_リンク.Text) Then
                Me.CB_リンク区分.SelectedIndex = 1
            End If
            If Me.リンク_入力精査 = False Then Exit Sub
            M_共通関数.MNextFocus(Me, sender, e)
        End If
    End Sub
    Private Function タイトル_入力精査() As Boolean
        Dim xbl精査結果 As Boolean = False
        If Me.FT_タイトル.Text = "" Then
            MsgBox("タイトルを入力してください。")
        Else
            xbl精査結果 = True
        End If
        Return xbl精査結果
    End Function
    Private Function リンク_入力精査() As Boolean
        'http://といったプロトコルで始まってないと、相対アドレスと判断してしまう
        On Error GoTo L0
        Dim xbl精査結果 As Boolean = False
        If Me.FT_リンク.Text = "" Then
            MsgBox("リンクを入力してください。")
            Return xbl精査結果
        End If
        Me.Cursor = Cursors.WaitCursor

        If Mid(StrConv(Trim(Me.FT_リンク.Text), VbStrConv.Lowercase, 0), 1, 4) <> "http" And Mid(StrConv(Trim(Me.FT_リンク.Text), VbStrConv.Lowercase, 0), 1, 4) <> "ftp:" Then
            If System.IO.Directory.Exists(Me.FT_リンク.Text) = False Then
                If System.IO.File.Exists(Me.FT_リンク.Text) = False Then
                    ' Answering Yes accepts the missing path, so a link is not required to exist.
                    If MsgBox("存在しないリンクです。続行しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Me.Cursor = Cursors.Default
                        Return xbl精査結果
                    End If
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
        xbl精査結果 = True
        Return xbl精査結果

' Any runtime error in the check jumps here, shows its message and returns False, so OK does
' nothing.
L0:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Me.Text)
        Me.Cursor = Cursors.Default
        Return xbl精査結果
    End Function

    Private Sub FBU_リンク_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBU_リンク.Click
        Dim xfld検索 As New FolderBrowserDialog
        With xfld検索
            .Description = "フォルダを指定してください。"
            .RootFolder = Environment.SpecialFolder.Desktop
            ' The browser starts at the application's own directory.
            .SelectedPath = My.Application.Info.DirectoryPath
            .ShowNewFolderButton = True
        End With
        If xfld検索.ShowDialog(Me) = DialogResult.OK Then
            Console.WriteLine(xfld検索.SelectedPath)
            Me.FT_リンク.Text = xfld検索.SelectedPath
        End If
    End Sub

    Private Sub B_リンク情報_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Any other data leaves Effect at None, so the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Or e.Data.GetDataPresent(GetType(System.String)) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub B_リンク情報_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim xstrパス As String = ""
        '文字列としてドロップされたときのファイルの情報を取得する
        If e.Data.GetDataPresent(GetType(System.String)) Then
            xstrパス = CStr(e.Data.GetData(GetType(System.String)))
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only the first of several dropped files is used. A .lnk file is passed through
            ' Xmリンク先取得 before use.
            xstrパス = CStr(e.Data.GetData(DataFormats.FileDrop)(0))
            If System.IO.Path.GetExtension(xstrパス).ToLower = ".lnk" Then xstrパス = M_共通関数.Xmリンク先取得(xstrパス)
        End If
        Me.FT_リンク.Text = xstrパス
        ' The title becomes the last path part, for example "C:\docs\a.txt" gives "a.txt" and
        ' "C:\docs" gives "docs".
        Me.FT_タイトル.Text = System.IO.Path.GetFileName(xstrパス)
        If System.IO.File.Exists(Me.FT_リンク.Text) Then Me.CB_リンク区分.SelectedIndex = 1
    End Sub

    Private Sub FBU_ファイル_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBU_ファイル.Click
        Dim xObj As New OpenFileDialog
        xObj.Title = "ファイルを指定してください。"
        If xObj.ShowDialog(Me) = DialogResult.OK Then
            Me.FT_リンク.Text = xObj.FileName
            Me.CB_リンク区分.SelectedIndex = 1
        End If
    End Sub

    '*******************************************************************************
    '*　機能：リンク区分のコンボが変更された時の処理
    '*******************************************************************************
    Private Sub CB_リンク区分_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_リンク区分.SelectedIndexChanged
        ' The link box and the combo are colored by the same リンク色取得 result, so they always match
        ' the chosen category.
        Me.FT_リンク.BackColor = リンク色取得(FBXコンボコード取得(Me.CB_リンク区分.Text))
        Me.CB_リンク区分.BackColor = リンク色取得(FBXコンボコード取得(Me.CB_リンク区分.Text))
    End Sub

    '*******************************************************************************
    '*　機能：ｲﾍﾞﾝﾄ
    '*******************************************************************************
    Private Sub RaddioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB指定日.CheckedChanged, RB毎月.CheckedChanged, RB毎週.CheckedChanged, RBその他.CheckedChanged, RB指定なし.CheckedChanged
        Dim xstrName As String
        ' Buttons are matched by their Name, and any sender not listed, such as RB指定なし, falls to
        ' the last branch and disables all four inputs.
        xstrName = CType(sender, RadioButton).Name
        If xstrName = Me.RB指定日.Name Then
            Me.DTP指定日.Enabled = True
            Me.CMB毎週.Enabled = False
            Me.CMB毎月.Enabled = False
            Me.CMBその他.Enabled = False
        ElseIf xstrName = Me.RB毎週.Name Then
            Me.DTP指定日.Enabled = False
            Me.CMB毎週.Enabled = True
            Me.CMB毎月.Enabled = False
            Me.CMBその他.Enabled = False
        ElseIf xstrName = Me.RB毎月.Name Then
            Me.DTP指定日.Enabled = False
            Me.CMB毎週.Enabled = False
            Me.CMB毎月.Enabled = True
            Me.CMBその他.Enabled = False
        ElseIf xstrName = Me.RBその他.Name Then
            Me.DTP指定日.Enabled = False
            Me.CMB毎週.Enabled = False
            Me.CMB毎月.Enabled = False
            Me.CMBその他.Enabled = True
        Else
            Me.DTP指定日.Enabled = False
            Me.CMB毎週.Enabled = False
            Me.CMB毎月.Enabled = False
            Me.CMBその他.Enabled = False
        End If
    End Sub

    '*******************************************************************************
    '*　機能：ｽｹｼﾞｭｰﾙ使わない場合は表示されない
    '*******************************************************************************
    Public Sub スケジュール使用制御(ByVal bl使用 As Boolean)
        ' The width changes with the panel: 700 when the schedule is shown and 550 when it is
        ' hidden.
        If bl使用 Then
            Me.Pスケジュール.Visible = True
            Me.Width = 700
        Else
            Me.Pスケジュール.Visible = False
            Me.Width = 550
        End If
    End Sub
End Class
