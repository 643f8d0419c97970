' Belongs to the main form and moves link-list and memo data between their files and the screen.
' リンク情報設定 and メモ情報設定 parse tab-separated files, decrypted when AP_DATA_ENC is set, into the global
' arrays gリンク情報 and gメモ and into the list-name combo boxes; each link record points to its list
' name by combo index. リンク一覧保存 writes the same layout back: list names first, then one
' tab-separated record per link, with backup copies taken around the write. The counts gOrgデータ数
' and gOrgメモ数 are set at load so that a later save can ask before it overwrites data with nothing.
' Dropped or edited links go through the B_リンク情報 dialog; the remaining handlers run autosave, open
' the search window and read the IME state.
Imports System.Threading
Imports System.ComponentModel

Partial Public Class A_メイン
    Inherits System.Windows.Forms.Form

#Region "クラス定義"
#End Region
#Region "定数定義"
#End Region
#Region "変数定義"
#End Region

    ''' <summary>
    ''' Reads the IME state of the memo box on the default instance of A_メイン through the Windows IMM
    ''' calls and maps it to an ImeMode; any exception gives ImeMode.Off.
    ''' </summary>
    Protected Shared ReadOnly Property PropagatingImeMode() As ImeMode
        Get
            Dim hIMC As Integer
            Dim imeOpen As Integer
            Dim ret As Integer
            Dim mode As ImeMode
            Dim conversion As Integer
            Dim sentence As Integer
            Try
                hIMC = ImmGetContext(My.Forms.A_メイン.FT_MEMO.Handle.ToInt32())
                imeOpen = ImmGetOpenStatus(hIMC)
                ' Open status 1 means the IME is on; any other value is treated as off, and no
                ' conversion mode is read.
                If imeOpen = 1 Then
                    mode = ImeMode.On
                Else
                    mode = ImeMode.Off
                End If
                If imeOpen = 1 Then
                    ret = ImmGetConversionStatus(hIMC, conversion, sentence)
                    ' A zero return means the conversion status could not be read, so the mode
                    ' stays ImeMode.On.
                    If ret <> 0 Then
                        ' The flag order decides the mode: NATIVE with LANGUAGE gives Katakana
                        ' (full shape) or KatakanaHalf, NATIVE alone gives Hiragana, and without
                        ' NATIVE the FULLSHAPE bit picks AlphaFull or Alpha.
                        If (conversion And IME_CMODE_NATIVE) = IME_CMODE_NATIVE Then
                            If (conversion And IME_CMODE_LANGUAGE) = IME_CMODE_LANGUAGE Then
                                If (conversion And IME_CMODE_FULLSHAPE) = IME_CMODE_FULLSHAPE Then
                                    mode = ImeMode.Katakana
                                Else
                                    mode = ImeMode.KatakanaHalf
                                End If
                            Else
                                mode = ImeMode.Hiragana
                            End If
                        ElseIf (conversion And IME_CMODE_FULLSHAPE) = IME_CMODE_FULLSHAPE Then
                            mode = ImeMode.AlphaFull
                        Else
                            mode = ImeMode.Alpha
                        End If
                    End If
                End If
                ImmReleaseContext(My.Forms.A_メイン.FT_MEMO.Handle.ToInt32(), hIMC)
            Catch ex As Exception
                mode = ImeMode.Off
            End Try
            Return mode
        End Get
    End Property

    Private Sub FDGV_Link_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FDGV_Link.DragEnter
        ' Accepts both dropped files and plain text as a copy; other formats leave the effect
        ' unchanged, so the drop is refused.
        If (e.Data.GetDataPresent(DataFormats.FileDrop) Or e.Data.GetDataPresent(GetType(String))) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub FDGV_Link_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FDGV_Link.DragDrop
        Dim dragFileName As String
        Dim リンク名 As String
        Dim Item As Object
        dragFileName = ""
        リンク名 = ""
        ' Text data is checked first, so when both formats are present the text wins. When neither
        ' is present, empty name and target are passed on to リンク追加.
        If e.Data.GetDataPresent(GetType(String)) Then
            dragFileName = e.Data.GetData(GetType(String))
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Item = e.Data.GetData(DataFormats.FileDrop)
            ' Only the first of several dropped files is used.
            dragFileName = Item(0)
            ' Shortcut files are matched without regard to case and are replaced by the target
            ' that Xmリンク先取得 resolves, so the entry holds the target rather than the .lnk path.
            If System.IO.Path.GetExtension(dragFileName).ToLower = ".lnk" Then
                dragFileName = M_共通関数.Xmリンク先取得(dragFileName)
            End If
        End If
        リンク名 = System.IO.Path.GetFileName(dragFileName)
        リンク追加(リンク名, dragFileName)
    End Sub

    Private Sub FDGV_Link_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FDGV_Link.MouseMove
        ' Only cells get a tooltip. Each cell of a row shows that row's description column after
        ' M改行変換, so every column shows the same text.
        If FDGV_Link.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.Cell Then
            FDGV_Link.Rows(FDGV_Link.HitTest(e.X, e.Y).RowIndex).Cells(FDGV_Link.HitTest(e.X, e.Y).ColumnIndex).ToolTipText = M_共通関数.M改行変換(FDGV_Link.Rows(FDGV_Link.HitTest(e.X, e.Y).RowIndex).Cells(G_DGV_EXP).Value, True)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim tmpErr As String
        tmpErr = ""
        If gblタイマ実行 = True Then
            ' Saves once the minutes since gdt待機時間 reach the autosave span. With a span of 5 and a
            ' wait start at 10:00, the tick at 10:05 saves. A failed save leaves the timer
            ' running, so it retries on the next tick.
            If (Now - gdt待機時間).TotalMinutes >= gINI情報.AP_DATA_AUTOSAVE_SPAN Then
                If Xm保存処理(tmpErr) = True Then
                    gblタイマ実行 = False
                    Timer1.Stop()
                End If
            End If
        End If
        ' A span of 0 turns autosave off and stops the timer even when no save has run.
        If gINI情報.AP_DATA_AUTOSAVE_SPAN = 0 Then
            gblタイマ実行 = False
            Timer1.Stop()
        End If
    End Sub

    Private Sub FBU_検索_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBU_検索.Click
        ' Keeps a single search window. A later click only shows and focuses the existing one and
        ' skips the placement and the option update below.
        If gSerchForm Is Nothing Then
            gSerchForm = New E_検索
        Else
            gSerchForm.Show()
            gSerchForm.Focus()
            Exit Sub
        End If
        Try
            gSerchForm.setParentForm = Me
            ' The window takes the main form's height and is centred on the position and size kept
            ' in gINI情報. With AP_LEFT 200, a stored width of 800 and a window width of 400, Left
            ' becomes 200 + 200 = 400.
            gSerchForm.Height = Me.Height
            gSerchForm.Top = CDbl(gINI情報.AP_TOP) + (gINI情報.AP_SIZE.Height - gSerchForm.Height) / 2
            gSerchForm.Left = CDbl(gINI情報.AP_LEFT) + (gINI情報.AP_SIZE.Width - gSerchForm.Width) / 2
            ' Only the bottom and right edges are pulled back inside the primary screen.
            If gSerchForm.Top + gSerchForm.Height > Screen.PrimaryScreen.Bounds.Height Then
                gSerchForm.Top = Screen.PrimaryScreen.Bounds.Height - gSerchForm.Height
            End If
            If gSerchForm.Left + gSerchForm.Width > Screen.PrimaryScreen.Bounds.Width Then
                gSerchForm.Left = Screen.PrimaryScreen.Bounds.Width - gSerchForm.Width
            End If
            gSerchForm.Show()
            ' Copies the window's re-view flag into the ini option as 1 or 0.
            If gSerchForm.getR_ReView Then
                gINI情報.AP_OPT_SERCH_SELECT_ACT = 1
            Else
                gINI情報.AP_OPT_SERCH_SELECT_ACT = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, 48, Me.Text)
        End Try
    End Sub

    Protected Overridable Sub OnPaste(ByVal e As System.EventArgs)
        Dim theEvent As Object
        Dim theData As String
        theEvent = Clipboard.GetDataObject
        theData = CType(theEvent, IDataObject).GetData(DataFormats.Text).ToString
    End Sub
    ''' <summary>
    ''' Rebuilds FCB_リンク一覧 and gリンク情報 from the link file, applies schedule checks, then shows list 0
    ''' and restores the combo index saved in the ini when that index exists.
    ''' </summary>
    Public Sub リンク情報設定(ByVal strFileName As String)
        Dim FileNo1 As System.IO.StreamReader
        Dim InputStr As String
        Dim Line0() As String
        Dim EndRow As Integer
        Dim Row As Integer
        Dim ComboInd As Integer
        Dim Item() As String
        Dim cnt As Integer
        Dim genkaiNG As Boolean
        Dim blskdNG As Boolean
        genkaiNG = False
        ' Cleared here and set again during parsing when an unconfirmed scheduled link belongs to
        ' a list other than combo index 0. コンボ内スケジュール残処理 runs at the end.
        g選択コンボ外確認残有 = False
        FCB_リンク一覧.Items.Clear()
        ' The counter cnt is also the next free slot in gリンク情報, so records are stored in file
        ' order.
        ComboInd = -1
        cnt = 0
        'ファイルオープン
        If Dir(strFileName) <> "" Then
            ' The file is read in the system default ANSI encoding, so the save side has to
            ' produce text the same code page can read back.
            FileNo1 = New System.IO.StreamReader(strFileName, System.Text.Encoding.Default)
            Try
                InputStr = FileNo1.ReadToEnd
                If gINI情報.AP_DATA_ENC Then
                    InputStr = DecryptString(InputStr, gINI情報.AP_DATA_ENC_PASSWORD)
                End If
                ' Each CRLF-separated line is either a list name alone or a tab-separated link
                ' record.
                Line0 = Split(InputStr, vbCrLf)
                EndRow = Line0.Length - 1
            Catch ex As Exception
                ReDim Line0(0)
                Line0(0) = ""
                ' The unread file may hold links: the count stays nonzero, so a save over it asks first.
                cnt = -1
                gErr = True
                TSSL_Err.Text = ex.Message
                MsgBox(ex.Message, vbOKOnly, Me.Text)
            End Try

            FileNo1.Close()
            FileNo1.Dispose()
            FileNo1 = Nothing

            FCB_リンク一覧.Items.Add("")
            FCB_リンク一覧.SelectedIndex = 0
            ' Stays True while the combo items are rebuilt and is cleared after the loop.
            gCMB編集中 = True

            ' If reading or decrypting failed, EndRow keeps its default 0 and Line0 holds one
            ' empty line, so nothing is loaded and the count stays at -1.
            For Row = 0 To EndRow
                If Line0(Row) <> "" Then
                    Item = Split(Line0(Row), vbTab)
                    ' A line without a tab carries only a list name. It adds a combo entry if the
                    ' name is new and creates no link record, which matches the header lines that
                    ' リンク一覧保存 writes.
                    If Item.Length = 1 Then
                        '文字長さ１なら、新旧変換ファイル仮判定
                        If Row = 0 Then
                            FCB_リンク一覧.Items(0) = Item(G_内容_一覧名)
                            FCB_リンク一覧.Text = Item(G_内容_一覧名)
                            ComboInd = 0
                        End If
                        If M_共通関数.MGetCmbIndex(FCB_リンク一覧, Item(G_内容_一覧名)) = -1 Then
                            FCB_リンク一覧.Items.Add(Item(G_内容_一覧名))
                            ComboInd = ComboInd + 1
                        End If
                    Else
                        ' Pads the fields up to G_内容MAX, so an older record with fewer columns
                        ' reads the missing ones as empty instead of going out of range.
                        ReDim Preserve Item(G_内容MAX)
                        If Row = 0 Then
                            FCB_リンク一覧.Items(0) = Item(G_内容_一覧名)
                            FCB_リンク一覧.Text = Item(G_内容_一覧名)
                            ComboInd = 0
                        End If
                        If M_共通関数.MGetCmbIndex(FCB_リンク一覧, Item(G_内容_一覧名)) = -1 Then
                            FCB_リンク一覧.Items.Add(Item(G_内容_一覧名))
                            ComboInd = ComboInd + 1
                        End If
                        ReDim Preserve gリンク情報(cnt)
                        gリンク情報(cnt) = New _Cリンク情報
                        ' Num is the combo index of the record's list name, found after that name
                        ' was added, so it always points at an existing entry.
                        gリンク情報(cnt).Num = M_共通関数.MGetCmbIndex(FCB_リンク一覧, Item(G_内容_一覧名))
                        gリンク情報(cnt).NAME = Item(G_内容_NAME)
                        gリンク情報(cnt).LINK = Item(G_内容_LINK)
                        gリンク情報(cnt).説明文 = Item(G_内容_EXP)
                        gリンク情報(cnt).区分 = FBXStrToCur(Item(G_内容_KBN))
                        gリンク情報(cnt).SJ_RB選択 = FBXStrToCur(Item(G_内容_SJ_RB選択))
                        gリンク情報(cnt).SJ_日付 = Item(G_内容_SJ_日付)
                        gリンク情報(cnt).SJ_コンボ選択 = FBXStrToCur(Item(G_内容_SJ_コンボ))
                        If gINI情報.AP_LINK_スケジュール使用 Then
                            ' With schedules on, a record marked confirmed (field value 1) is
                            ' checked against gd前回日時. If スケジュール確認 reports it is not OK, the record
                            ' becomes unconfirmed and the launcher is refreshed after loading.
                            blskdNG = IIf(FBXStrToCur(Item(G_内容_SJ_確認済)) = 1, True, False)
                            If blskdNG Then
                                Dim skdOK As Boolean = True
                                スケジュール確認(skdOK, gリンク情報(cnt).SJ_RB選択, gリンク情報(cnt).SJ_日付, gリンク情報(cnt).SJ_コンボ選択, gd前回日時)
                                If skdOK = False Then
                                    blskdNG = False
                                    genkaiNG = True
                                End If
                            End If
                        Else
                            ' With schedules off, every record is stored as having no schedule and
                            ' as confirmed, whatever the file says.
                            gリンク情報(cnt).SJ_RB選択 = E_SJ_RB_SELECT.指定なし
                            blskdNG = True
                        End If
                        gリンク情報(cnt).SJ_確認済 = blskdNG
                        If blskdNG = False And M_共通関数.MGetCmbIndex(FCB_リンク一覧, Item(G_内容_一覧名)) <> 0 Then
                            g選択コンボ外確認残有 = True
                        End If
                        cnt = cnt + 1
                    End If
                End If
            Next
            gCMB編集中 = False
            ' A single record with an empty name counts as no data, so gOrgデータ数 = 0 and a later
            ' empty save goes through without asking.
            If cnt = 0 OrElse (cnt = 1 AndAlso gリンク情報(0).NAME = "") Then
                gOrgデータ数 = 0
            Else
                gOrgデータ数 = cnt
            End If
        Else
            ' A missing file still leaves one blank list at index 0, so later code can rely on
            ' Items(0) existing.
            FCB_リンク一覧.Items.Add("")
            FCB_リンク一覧.SelectedIndex = 0
        End If

        If genkaiNG Then
            ' Passing True asks for the launcher refresh used when loading changed a record's
            ' confirmed state.
            Call 画面変更_ランチャ更新(True)
        End If

        gCmbIndex = 0

        リンク情報一覧表示(gCmbIndex)

        ' The saved index is used only when it is in range. With 3 lists, an index of 2 is
        ' selected and an index of 3 is ignored, leaving list 0.
        If FCB_リンク一覧.Items.Count > gINI情報.AP_LINK_ComboInd Then
            FCB_リンク一覧.SelectedIndex = gINI情報.AP_LINK_ComboInd
        End If
        コンボ内スケジュール残処理()
    End Sub

    ''' <summary>
    ''' Loads the memo file into gメモ and FCB_Mリンク一覧. Each line is a list name and one memo, with
    ''' line breaks and tabs inside the memo stored as the G_改行 and G_TAB markers.
    ''' </summary>
    Public Sub メモ情報設定(ByVal strMFileName As String, Optional ByVal blBackup As Boolean = False)
        Dim FileNo2 As System.IO.StreamReader
        Dim InputStr As String
        Dim Line0() As String = Nothing
        Dim EndRow As Integer
        Dim Row As Integer
        Dim Num As Integer
        Dim Item() As String
        FCB_Mリンク一覧.Items.Clear()
        If Dir(strMFileName) <> "" Then
            FileNo2 = New System.IO.StreamReader(strMFileName, System.Text.Encoding.Default)
            Try
                InputStr = FileNo2.ReadToEnd
                If gINI情報.AP_DATA_ENC Then
                    ' When reading a backup, the decrypted text is used only if it contains a tab.
                    ' Otherwise, or if decryption throws, the raw file text is parsed, so a backup
                    ' that is not encrypted still loads.
                    If blBackup Then
                        Try
                            Dim tmp As String
                            tmp = DecryptString(InputStr, gINI情報.AP_DATA_ENC_PASSWORD)
                            If tmp.Contains(vbTab) Then
                                InputStr = tmp
                            End If
                        Catch ex As Exception

                        End Try
                    Else
                        InputStr = DecryptString(InputStr, gINI情報.AP_DATA_ENC_PASSWORD)
                    End If
                End If
                Line0 = Split(InputStr, vbCrLf)
                EndRow = Line0.Length - 1
            Catch ex As Exception
                gErr = True
                TSSL_Err.Text = ex.Message
                MsgBox(ex.Message, vbOKOnly, Me.Text)
            End Try

            FileNo2.Close()
            FileNo2.Dispose()
            FileNo2 = Nothing

            gCMB編集中 = True

            Num = 0

            For Row = 0 To EndRow
                ' Line0 stays Nothing when reading or decryption failed. EndRow is then 0, and
                ' this check keeps the single pass from indexing it.
                If Line0 IsNot Nothing AndAlso Line0(Row) & "" <> "" Then
                    Item = Split(Line0(Row), vbTab)
                    ' Forces two fields, so a line with no tab gives a memo of empty text under
                    ' that name.
                    ReDim Preserve Item(1)
                    If Row = 0 Then
                        FCB_Mリンク一覧.Items.Add(Item(0))
                        FCB_Mリンク一覧.Text = Item(0)
                    End If
                    If M_共通関数.MGetCmbIndex(FCB_Mリンク一覧, Item(0)) = -1 Then
                        FCB_Mリンク一覧.Items.Add(Item(0))
                    End If
                    ' gメモ is filled in line order, one slot per non-empty line, and duplicate list
                    ' names do not merge.
                    ReDim Preserve gメモ(Num)
                    gメモ(Num) = Replace(Replace(Item(1), G_改行, vbCrLf), G_TAB, vbTab)
                    Num = Num + 1
                End If
            Next
            gCMB編集中 = False
            ' An empty file still leaves one blank list so the combo is never empty.
            If Num = 0 Then FCB_Mリンク一覧.Items.Add("")
            If Num = 0 OrElse (Num = 1 AndAlso gメモ(0) = "") Then
                gOrgメモ数 = 0
            Else
                gOrgメモ数 = Num
            End If
            ' The unread file may hold memos: the count stays nonzero, so a save over it asks first.
            If Line0 Is Nothing Then gOrgメモ数 = -1
        Else
            FCB_Mリンク一覧.Items.Add("")
            FCB_Mリンク一覧.SelectedIndex = 0
        End If
        gCmbMIndex = 0

        メモ表示(gCmbMIndex)

        If FCB_Mリンク一覧.Items.Count > gINI情報.AP_MEMO_ComboInd Then
            FCB_Mリンク一覧.SelectedIndex = gINI情報.AP_MEMO_ComboInd
        End If

    End Sub

    ''' <summary>
    ''' Opens the link dialog prefilled with a name and target, and appends the accepted entry to
    ''' the grid and launcher. The add is refused when the only list has no title.
    ''' </summary>
    Private Sub リンク追加(ByVal リンク名 As String, ByVal リンク As String)
        Dim Sariginfo As B_リンク情報
        Sariginfo = New B_リンク情報

        Dim Row As Integer
        Dim keiINFO As _Cリンク情報
        keiINFO = New _Cリンク情報
        Dim okinfo As String

        ' The title of list 0 counts as empty when nothing is left after removing line breaks,
        ' tabs and null characters.
        okinfo = FCB_リンク一覧.Items(0).ToString
        okinfo = Replace(okinfo, vbCrLf, "")
        okinfo = Replace(okinfo, vbCr, "")
        okinfo = Replace(okinfo, vbLf, "")
        okinfo = Replace(okinfo, vbTab, "")
        okinfo = Replace(okinfo, vbNullChar, "")

        ' The message tells the user that no title is entered and that it can be set with the
        ' button beside the combo box.
        If FCB_リンク一覧.Items.Count = 1 And okinfo = "" Then
            MsgBox("タイトルが入力されていません。" & vbCrLf & "コンボボックス横のボタンより設定してください。", , Me.Text)
            Exit Sub
        End If

        keiINFO.NAME = リンク名
        keiINFO.LINK = リンク

        ' Category 1 is set only for an existing file. A folder or a text that is not a path keeps
        ' the default category.
        If System.IO.File.Exists(リンク) Then
            keiINFO.区分 = 1
        End If

        Sariginfo.Gリンク = keiINFO
        Sariginfo.Top = CDbl(gINI情報.AP_TOP) + (gINI情報.AP_SIZE.Height - Sariginfo.Height) / 2
        Sariginfo.Left = CDbl(gINI情報.AP_LEFT) + (gINI情報.AP_SIZE.Width - Sariginfo.Width) / 2
        If Sariginfo.Top + Sariginfo.Height > Screen.PrimaryScreen.Bounds.Height Then
            Sariginfo.Top = Screen.PrimaryScreen.Bounds.Height - Sariginfo.Height
        End If
        If Sariginfo.Left + Sariginfo.Width > Screen.PrimaryScreen.Bounds.Width Then
            Sariginfo.Left = Screen.PrimaryScreen.Bounds.Width - Sariginfo.Width
        End If

        ' Must run before ShowDialog so the dialog's schedule controls match the ini setting.
        Sariginfo.スケジュール使用制御(gINI情報.AP_LINK_スケジュール使用)

        Sariginfo.ShowDialog()

        If Sariginfo.G使用 Then
            ' リンク情報追加 returns the grid row of the new entry, which is selected so it is shown to
            ' the user.
            Row = リンク情報追加(Sariginfo.Gリンク)
            FDGV_Link.Rows(Row).Selected = True

            Call 画面変更_ランチャ更新(False)
        End If

        Sariginfo.Close()
        Sariginfo.Dispose()
        Sariginfo = Nothing
    End Sub

    ''' <summary>
    ''' Edits the link under the first selected cell in the B_リンク情報 dialog and writes the accepted
    ''' values back into that grid row.
    ''' </summary>
    Private Sub リンク修正()
        Dim Row As Integer
        Dim Sariginfo As B_リンク情報

        Sariginfo = New B_リンク情報

        If FCB_リンク一覧.Items.Count = 0 Then
            MsgBox("タイトルが入力されていません。" & vbCrLf & "コンボボックス横のボタンより設定してください。", , Me.Text)
            Exit Sub
        End If

        If FDGV_Link.SelectedRows.Count > 0 Then
            ' The row comes from the first selected cell, not from SelectedRows, so with several
            ' rows selected only one is edited.
            Row = FDGV_Link.SelectedCells(0).RowIndex

            'レコードデータをクラスへ移行
            Sariginfo.Gリンク.NAME = FDGV_Link.Rows(Row).Cells(G_DGV_NAME).Value
            Sariginfo.Gリンク.LINK = FDGV_Link.Rows(Row).Cells(G_DGV_LINK).Value
            Sariginfo.Gリンク.説明文 = FDGV_Link.Rows(Row).Cells(G_DGV_EXP).Value
            Sariginfo.Gリンク.区分 = FDGV_Link.Rows(Row).Cells(G_DGV_KBN).Value
            Sariginfo.スケジュール使用制御(gINI情報.AP_LINK_スケジュール使用)
            ' With schedules off, the dialog receives no schedule, an empty date and combo choice
            ' 0, so the values written back carry no schedule.
            If gINI情報.AP_LINK_スケジュール使用 Then
                Sariginfo.Gリンク.SJ_RB選択 = FDGV_Link.Rows(Row).Cells(G_DGV_SJ_RB選択).Value
                Sariginfo.Gリンク.SJ_日付 = FDGV_Link.Rows(Row).Cells(G_DGV_SJ_日付).Value
                Sariginfo.Gリンク.SJ_コンボ選択 = FDGV_Link.Rows(Row).Cells(G_DGV_SJ_コンボ).Value
            Else
                Sariginfo.Gリンク.SJ_RB選択 = E_SJ_RB_SELECT.指定なし
                Sariginfo.Gリンク.SJ_日付 = ""
                Sariginfo.Gリンク.SJ_コンボ選択 = 0
            End If

            Sariginfo.Top = CDbl(gINI情報.AP_TOP) + (gINI情報.AP_SIZE.Height - Sariginfo.Height) / 2
            Sariginfo.Left = CDbl(gINI情報.AP_LEFT) + (gINI情報.AP_SIZE.Width - Sariginfo.Width) / 2
            If Sariginfo.Top + Sariginfo.Height > Screen.PrimaryScreen.Bounds.Height Then
                Sariginfo.Top = Screen.PrimaryScreen.Bounds.Height - Sariginfo.Height
            End If
            If Sariginfo.Left + Sariginfo.Width > Screen.PrimaryScreen.Bounds.Width Then
                Sariginfo.Left = Screen.PrimaryScreen.Bounds.Width - Sariginfo.Width
            End If

            Sariginfo.ShowDialog()

            If Sariginfo.G使用 Then
                FDGV_Link.Rows(Row).Cells(G_DGV_NAME).Value = Sariginfo.Gリンク.NAME
                FDGV_Link.Rows(Row).Cells(G_DGV_LINK).Value = Sariginfo.Gリンク.LINK
                FDGV_Link.Rows(Row).Cells(G_DGV_EXP).Value = Sariginfo.Gリンク.説明文
                FDGV_Link.Rows(Row).Cells(G_DGV_KBN).Value = Sariginfo.Gリンク.区分
                FDGV_Link.Rows(Row).Cells(G_DGV_SJ_RB選択).Value = Sariginfo.Gリンク.SJ_RB選択
                FDGV_Link.Rows(Row).Cells(G_DGV_SJ_日付).Value = Sariginfo.Gリンク.SJ_日付
                FDGV_Link.Rows(Row).Cells(G_DGV_SJ_コンボ).Value = Sariginfo.Gリンク.SJ_コンボ選択
                ' An accepted edit always marks the row as schedule-confirmed, and リンク情報色変更 then
                ' redraws its colour from the new values.
                FDGV_Link.Rows(Row).Cells(G_DGV_SJ_済).Value = True

                リンク情報色変更(Row)
                FDGV_Link.Refresh()
                ' The description box is updated from the dialog because the grid selection does
                ' not change and would not refresh it.
                FT_リンク説明.Text = M_共通関数.M改行変換(Sariginfo.Gリンク.説明文, True)

                Call 画面変更_ランチャ更新(False)

            End If

            Sariginfo.Close()
            Sariginfo.Dispose()
        End If
        Sariginfo = Nothing
    End Sub

    ''' <summary>
    ''' Writes the link data file. It returns True on success and also when there is nothing to
    ''' write or the user declines clearing, and False after any unhandled error, which ErrHandler
    ''' reports.
    ''' </summary>
    Private Function リンク一覧保存() As Boolean
        Dim i As Short
        Dim PPath As String = ""
        Dim SPath As String = ""

        Dim Num1 As Integer
        Dim Num2 As Integer
        Dim intRet As Integer
        Dim InputStr As String
        Dim InputStr2 As String
        Dim tmpErr As String
        Dim Item As Object
        Dim SettingDir As System.IO.DirectoryInfo
        Dim BackupFile As System.IO.FileInfo
        Dim LinkFile As System.IO.FileInfo
        Dim Backup2File As System.IO.FileInfo

        tmpErr = ""
        Dim InputPath1 As String
        Dim InputPath2 As String

        On Error GoTo ErrHandler
        リンク一覧保存 = False

        ' With no combo entries nothing is written and the call counts as a success.
        If FCB_リンク一覧.Items.Count < 1 Then
            リンク一覧保存 = True
            Exit Function
        End If

        PPath = GetリンクファイルPath
        InputStr = ""
        If PPath <> "" Then
            ' The header block is every list name on its own line. The loader reads these tab-less
            ' lines as list names only, and the first one becomes combo index 0 again.
            For Each Item In FCB_リンク一覧.Items
                InputStr = InputStr & Item.ToString & vbCrLf
            Next

            Num2 = gリンク情報.Length - 1
            For Num1 = 0 To Num2
                ' Records with an empty name are skipped, so deleted entries are dropped from the
                ' file.
                If gリンク情報(Num1).NAME = "" Then Continue For
                If Num1 > 0 Then
                    InputStr = InputStr & vbCrLf
                End If
                ' The list name is looked up through the record's combo index, so Num has to stay
                ' a valid index into FCB_リンク一覧.
                InputStr = InputStr & FCB_リンク一覧.Items(gリンク情報(Num1).Num).ToString & vbTab
                InputStr = InputStr & gリンク情報(Num1).NAME & vbTab
                InputStr = InputStr & gリンク情報(Num1).LINK & vbTab
                InputStr = InputStr & gリンク情報(Num1).説明文 & vbTab
                InputStr = InputStr & CStr(gリンク情報(Num1).区分) & vbTab
                InputStr = InputStr & CStr(gリンク情報(Num1).SJ_RB選択) & vbTab
                InputStr = InputStr & gリンク情報(Num1).SJ_日付 & vbTab
                InputStr = InputStr & CStr(gリンク情報(Num1).SJ_コンボ選択) & vbTab
                ' Nine fields, each followed by a tab, in the order the loader reads them by the
                ' G_内容 constants. The confirmed flag is written as 1 or 0.
                InputStr = InputStr & IIf(gリンク情報(Num1).SJ_確認済, 1, 0) & vbTab
            Next

            ' Text that has only tabs, line breaks and spaces counts as empty. For example, one
            ' blank list and no records give an empty result, and if gOrgデータ数 was 3 the user is
            ' asked before the file is cleared.
            InputStr2 = Trim(Replace(Replace(InputStr, vbTab, ""), vbCrLf, ""))
            If InputStr2 <> "" Or gOrgデータ数 = 0 Then
                intRet = MsgBoxResult.Yes
            Else
                intRet = MsgBox("データがすべて削除されています。データをクリアしますか？", MsgBoxStyle.YesNo, Me.Text)
            End If

            If intRet = MsgBoxResult.Yes Then
                SPath = M_共通関数.GetSettingPath()
                SettingDir = New System.IO.DirectoryInfo(SPath)
                If Not SettingDir.Exists Then
                    SettingDir.Create()
                End If

                ' A copy of the current file is taken before it is overwritten. A failed copy does
                ' not stop the save.
                On Error Resume Next
                InputPath1 = GetリンクバックアップPath(SavePath.now)
                BackupFile = New System.IO.FileInfo(PPath)
                If BackupFile.Exists Then
                    BackupFile.CopyTo(InputPath1, True)
                End If
                BackupFile = Nothing
                On Error GoTo ErrHandler

                If gINI情報.AP_DATA_ENC Then
                    InputStr = EncryptString(InputStr, gINI情報.AP_DATA_ENC_PASSWORD)
                End If

                i = FreeFile()
                ' PrintLine adds a line break after the text, which the loader skips as an empty
                ' line.
                FileOpen(i, PPath, OpenMode.Output)
                PrintLine(i, InputStr)
                FileClose(i)

                ' A failed write of the data file goes to ErrHandler; a failed daily copy is skipped.
                On Error Resume Next
                InputPath2 = InputPath1 & "2"
                LinkFile = New System.IO.FileInfo(PPath)
                Backup2File = New System.IO.FileInfo(InputPath2)
                ' The second backup is copied when it does not exist yet, or when its last-write
                ' day (yyyyMMdd) differs from the data file's.
                If Not Backup2File.Exists And LinkFile.Exists OrElse Backup2File.Exists And LinkFile.Exists And Format(LinkFile.LastWriteTime, "yyyyMMdd") <> Format(Backup2File.LastWriteTime, "yyyyMMdd") Then
                    LinkFile.CopyTo(InputPath2, True)
                End If
                LinkFile = Nothing
                Backup2File = Nothing
                On Error GoTo ErrHandler
            End If
        End If

        リンク一覧保存 = True
        Exit Function

ErrHandler:
        ' Every error that reaches here is shown in the status bar and a message box, and gErr is
        ' set.
        tmpErr = Err.Description
        リンク一覧保存 = False
        gErr = True
        TSSL_Err.Text = tmpErr
        MsgBox(tmpErr, , Me.Text)
    End Function

End Class
