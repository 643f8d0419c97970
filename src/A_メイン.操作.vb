' Event handlers behind the main window. They cover two combo boxes that pick a link group
' (FCB_リンク一覧, shown in the FDGV_Link grid) and a memo page (FCB_Mリンク一覧, shown in FT_MEMO), plus
' the settings dialog, tray menu items, tab switching and keyboard paging. Both combo handlers
' open D_コンボ設定更新 and act on its g処理区分 result: add, rename, delete or reorder. After a reorder they
' rebuild the shared arrays gリンク情報 and gメモ so that group and page indexes again match combo
' positions. Any change calls 画面変更_ランチャ更新 or 画面変更_メモ更新. The settings handler releases the global
' hotkeys before its dialog opens and registers them again after it closes.
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Public Class A_メイン
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checked by SplitContainer1_SplitterMoved; while True, splitter moves are not written to
    ''' gINI情報.
    ''' </summary>
    Private gStart As Boolean

    Private g変更M As Boolean         'メモ全体を変更したか？
    Private g変更L As Boolean         'リンク一覧を変更したか？

    ''' <summary>
    ''' Saved settings. AP_TOP, AP_LEFT and AP_SIZE give the window rectangle that every dialog here
    ''' is centred over.
    ''' </summary>
    Public gINI情報 As INI情報

    ''' <summary>
    ''' Hotkey ids, passed to both UnregisterHotKey and GlobalDeleteAtom. A hotkeyID2 of 0 is
    ''' treated as "no second hotkey".
    ''' </summary>
    Private hotkeyID As Short
    Private hotkeyID2 As Short


    ''' <summary>
    ''' Set to True whenever an error reaches an L1 handler.
    ''' </summary>
    Private gErr As Boolean
    ''' <summary>
    ''' Links of every group in one array. Num is the group's position in FCB_リンク一覧 and NO is the
    ''' element's own index, as rebuilt after a reorder.
    ''' </summary>
    Private gリンク情報() As _Cリンク情報
    ''' <summary>
    ''' Memo text per page, indexed by position in FCB_Mリンク一覧.
    ''' </summary>
    Private gメモ() As String


    ''' <summary>
    ''' Raised while this code itself replaces, removes or reselects combo items, and lowered right
    ''' after.
    ''' </summary>
    Private gCMB編集中 As Boolean

    ''' <summary>
    ''' Group index last passed to リンク情報一覧表示; gCmbMIndex is the same for メモ表示.
    ''' </summary>
    Private gCmbIndex As Integer
    Private gCmbMIndex As Integer


    'コンボボックス処理
    '
    Private Sub FBU_リンク一覧制御_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FBU_リンク一覧制御.Click

        ' Both L0 and L1 dispose the dialog, so every path releases it, error or not.
        Dim e_text2 As String = ""
        Dim Idx2 As Integer = 0
        Dim Jdx As Integer
        Dim rt As Integer
        Dim cmbWdt As D_コンボ設定更新 = New D_コンボ設定更新

        ' Any runtime error from here on jumps to L1, which shows Err.Description in the status
        ' bar and in a message box.
        On Error GoTo L1
        Idx2 = FCB_リンク一覧.SelectedIndex

        cmbWdt.gコンボ名称 = FCB_リンク一覧.Text
        cmbWdt.cmbData = FCB_リンク一覧
        cmbWdt.gIOコンボIndex = Idx2

        ' Centres the dialog over the saved window rectangle, then pulls it back if it would pass
        ' the primary screen's bottom or right edge. Example: AP_TOP 900, height 400, dialog 200
        ' gives Top 1000; on a 1080 screen 1000+200 > 1080, so Top becomes 880.
        cmbWdt.Top = gINI情報.AP_TOP + (gINI情報.AP_SIZE.Height - cmbWdt.Height) / 2
        cmbWdt.Left = gINI情報.AP_LEFT + (gINI情報.AP_SIZE.Width - cmbWdt.Width) / 2

        If cmbWdt.Top + cmbWdt.Height > Screen.PrimaryScreen.Bounds.Height Then
            cmbWdt.Top = Screen.PrimaryScreen.Bounds.Height - cmbWdt.Height
        End If
        If cmbWdt.Left + cmbWdt.Width > Screen.PrimaryScreen.Bounds.Width Then
            cmbWdt.Left = Screen.PrimaryScreen.Bounds.Width - cmbWdt.Width
        End If

        cmbWdt.ShowDialog()
        rt = cmbWdt.g処理区分
        ' No change means no marking and no list update; control falls through to L0.
        If rt = G_処理区分_変更なし Then

        Else
            画面変更_ランチャ更新(False)

            Select Case rt
                Case G_処理区分_新規, G_処理区分_修正, G_処理区分_削除
                    e_text2 = cmbWdt.gコンボ名称
                    Select Case rt
                        Case G_処理区分_新規
                            ' A combo that holds only the blank placeholder gets that item
                            ' overwritten instead of gaining a second entry. The new item is then
                            ' selected.
                            If FCB_リンク一覧.Items.Count = 1 And FCB_リンク一覧.Items(0).ToString = "" Then
                                gCMB編集中 = True
                                FCB_リンク一覧.Items(Idx2) = e_text2
                                gCMB編集中 = False
                            Else
                                FCB_リンク一覧.Items.Add(e_text2)
                            End If
                            FCB_リンク一覧.SelectedIndex = FCB_リンク一覧.Items.Count - 1
                        Case G_処理区分_修正
                            gCMB編集中 = True
                            FCB_リンク一覧.Items(Idx2) = e_text2
                            gCMB編集中 = False
                        Case G_処理区分_削除
                            ' リンク情報の退避 is called before RemoveAt, so it still sees the deleted
                            ' group at Idx2.
                            FDGV_Link.Rows.Clear()
                            リンク情報の退避(Idx2, -1)
                            FCB_リンク一覧.Items.RemoveAt(Idx2)

                            ' The second argument is 0 for the link list; the memo handler passes
                            ' 1 to the same routine.
                            If リンク削除時再設定(Idx2, 0) = False Then
                                FDGV_Link.Rows.Clear()
                            End If

                            If リンク情報一覧表示(gCmbIndex) = False Then
                                FDGV_Link.Rows.Clear()
                            End If

                            ' A blank placeholder keeps the combo non-empty, so SelectedIndex = 0
                            ' on the next line is always valid.
                            If FCB_リンク一覧.Items.Count = 0 Then
                                FCB_リンク一覧.Items.Add("")
                            End If

                            FCB_リンク一覧.SelectedIndex = 0
                    End Select

                ' gOコンボ順 from the dialog drives the reorder: remap every link's Num, then compact
                ' the array.
                Case G_処理区分_順番変更

                    リンク情報の退避(Idx2, -1)

                    FCB_リンク一覧 = cmbWdt.cmbData

                    Dim y_len, y_IDX, zIDX, Adr, tmp3 As Integer
                    Dim t1 As _Cリンク情報()

                    ' t1 is a field-by-field copy, so Num can be rewritten without touching gリンク情報
                    ' until the rebuild.
                    y_len = gリンク情報.Length

                    t1 = Nothing
                    ReDim t1(gリンク情報.Length)
                    For Jdx = 0 To y_len - 1
                        t1(Jdx) = New _Cリンク情報
                        t1(Jdx).NO = gリンク情報(Jdx).NO
                        t1(Jdx).Num = gリンク情報(Jdx).Num
                        t1(Jdx).NAME = gリンク情報(Jdx).NAME
                        t1(Jdx).LINK = gリンク情報(Jdx).LINK
                        t1(Jdx).説明文 = gリンク情報(Jdx).説明文
                        t1(Jdx).区分 = gリンク情報(Jdx).区分
                        t1(Jdx).SJ_RB選択 = gリンク情報(Jdx).SJ_RB選択
                        t1(Jdx).SJ_日付 = gリンク情報(Jdx).SJ_日付
                        t1(Jdx).SJ_コンボ選択 = gリンク情報(Jdx).SJ_コンボ選択
                        t1(Jdx).SJ_確認済 = gリンク情報(Jdx).SJ_確認済
                    Next
                    y_IDX = 0

                    zIDX = -1
                    ' gOコンボ順 holds, for each new group position, the old group index as a string.
                    ' A group with no entry is gone. A link whose group is gone gets Num -1 and is
                    ' dropped below. Otherwise Num becomes the new position, e.g. order
                    ' {"2","0","1"} moves links with Num 0 to Num 1.
                    For Jdx = 0 To y_len - 1
                        tmp3 = t1(Jdx).Num

                        If Array.IndexOf(cmbWdt.gOコンボ順, CStr(tmp3)) < 0 Then
                            t1(Jdx).Num = -1
                        Else

                            ' y_IDX keeps the last matched position, so a run of links from the
                            ' same group skips the full scan.
                            If cmbWdt.gOコンボ順(y_IDX) = CStr(tmp3) Then
                                zIDX = y_IDX
                            Else
                                For zIDX = 0 To cmbWdt.gOコンボ順.Length - 1
                                    If cmbWdt.gOコンボ順(zIDX) = CStr(tmp3) Then
                                        y_IDX = zIDX
                                        Exit For
                                    End If
                                Next
                            End If
                            t1(Jdx).Num = zIDX
                        End If

                    Next

                    ' Surviving links are copied in their old order and NO is renumbered from 0.
                    ' Example: Num {0,1,0} with order {"1"} keeps only the second link, as NO 0,
                    ' Num 0. If none survive, one blank element is left at index 0.
                    ReDim gリンク情報(0)
                    gリンク情報(0) = New _Cリンク情報
                    Adr = -1

                    For Jdx = 0 To y_len - 1
                        If t1(Jdx).Num <> -1 Then
                            Adr += 1
                            ReDim Preserve gリンク情報(Adr)
                            gリンク情報(Adr) = New _Cリンク情報

                            gリンク情報(Adr).NO = Adr
                            gリンク情報(Adr).Num = t1(Jdx).Num

                            gリンク情報(Adr).NAME = t1(Jdx).NAME
                            gリンク情報(Adr).LINK = t1(Jdx).LINK
                            gリンク情報(Adr).説明文 = t1(Jdx).説明文
                            gリンク情報(Adr).区分 = t1(Jdx).区分
                            gリンク情報(Adr).SJ_RB選択 = t1(Jdx).SJ_RB選択
                            gリンク情報(Adr).SJ_日付 = t1(Jdx).SJ_日付
                            gリンク情報(Adr).SJ_コンボ選択 = t1(Jdx).SJ_コンボ選択
                            gリンク情報(Adr).SJ_確認済 = t1(Jdx).SJ_確認済

                        End If

                    Next

                    ' The previous selection is restored if it is still in range, otherwise the
                    ' first item is chosen, with gCMB編集中 raised around it.
                    gCMB編集中 = True
                    If FCB_リンク一覧.Items.Count > cmbWdt.gIOコンボIndex Then
                        FCB_リンク一覧.SelectedIndex = cmbWdt.gIOコンボIndex
                    ElseIf FCB_リンク一覧.Items.Count > 0 Then
                        FCB_リンク一覧.SelectedIndex = 0
                    End If
                    gCMB編集中 = False

                    ' An empty order means every group was removed, so the grid is cleared instead
                    ' of redrawn.
                    If cmbWdt.gOコンボ順.Length > 0 Then
                        gCmbIndex = FCB_リンク一覧.SelectedIndex
                        If リンク情報一覧表示(gCmbIndex) = False Then
                            FDGV_Link.Rows.Clear()
                        End If
                    Else
                        FDGV_Link.Rows.Clear()
                    End If


                    ' Same placeholder rule as after a delete: never leave the combo empty or with
                    ' nothing selected.
                    If FCB_リンク一覧.Items.Count = 0 Then
                        FCB_リンク一覧.Items.Add("")
                    End If
                    If FCB_リンク一覧.SelectedIndex = -1 Then
                        FCB_リンク一覧.SelectedIndex = 0
                    End If

            End Select

        End If

L0:
        cmbWdt.Close()
        cmbWdt.Dispose()
        cmbWdt = Nothing
        Exit Sub
' Error path: the dialog is disposed without Close, the error flag is set and the message is shown
' twice, once in the status bar and once in a message box.
L1:
        cmbWdt.Dispose()
        e_text2 = Err.Description
        gErr = True
        TSSL_Err.Text = e_text2
        MsgBox(e_text2, , Text)
    End Sub


    '設定

    Private Sub FBU_設定_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FBU_設定.Click, FBU_設定1.Click
        ' Copies current settings into C_設定, shows it modally, and on OK writes every value back
        ' to gINI情報 and applies font, opacity, split panel, tab titles and schedule.
        Dim 設定値 As C_設定._OPTION
        Dim 設定画面 As C_設定 = New C_設定
        Dim 表示位置 As Point

        設定値 = Nothing
        設定画面.gParentForm = Me
        設定画面.gCtl = gINI情報.HK_Ctl
        設定画面.gALT = gINI情報.HK_ALT
        設定画面.gShift = gINI情報.HK_Shift
        設定画面.gCode = gINI情報.HK_Code
        設定画面.gCtl2 = gINI情報.HK_Ctl2
        設定画面.gALT2 = gINI情報.HK_ALT2
        設定画面.gShift2 = gINI情報.HK_Shift2
        設定画面.gCode2 = gINI情報.HK_Code2
        設定画面.g透過 = CInt(gINI情報.AP_透過)
        設定画面.gFontMemo = FT_MEMO.Font
        設定画面.gLINK説明 = Not SplitContainer1.Panel2Collapsed
        設定画面.gタブ表示 = gINI情報.AP_TABTITLE
        設定画面.gスケジュール = gINI情報.AP_LINK_スケジュール使用

        ' Both hotkeys are released before the dialog opens. ホットキー設定 registers them again after it
        ' closes, whether the result is OK or Cancel. The second hotkey is released only when
        ' hotkeyID2 is nonzero.
        M_共通関数2.UnregisterHotKey(Handle, hotkeyID)
        M_共通関数2.GlobalDeleteAtom(hotkeyID)
        If hotkeyID2 <> 0 Then
            M_共通関数2.UnregisterHotKey(Handle, hotkeyID2)
            M_共通関数2.GlobalDeleteAtom(hotkeyID2)
        End If

        ' When the main form is hidden, the dialog's StartPosition is switched to the Windows
        ' default.
        If Not Visible Then
            設定画面.StartPosition = FormStartPosition.WindowsDefaultLocation
        End If

        表示位置.Y = gINI情報.AP_TOP + (gINI情報.AP_SIZE.Height - 設定画面.Height) / 2
        表示位置.X = gINI情報.AP_LEFT + (gINI情報.AP_SIZE.Width - 設定画面.Width) / 2
        ' Same bottom/right clamping to the primary screen as the combo dialogs.
        If 表示位置.Y + 設定画面.Height > Screen.PrimaryScreen.Bounds.Height Then
            表示位置.Y = Screen.PrimaryScreen.Bounds.Height - 設定画面.Height
        End If
        If 表示位置.X + 設定画面.Width > Screen.PrimaryScreen.Bounds.Width Then
            表示位置.X = Screen.PrimaryScreen.Bounds.Width - 設定画面.Width
        End If
        設定画面.gLocation = 表示位置

        設定値.sINI保存先 = gINI情報.AP_INI_POS
        設定値.sデータファイル保存先 = gINI情報.AP_DATA_POS
        設定値.sバックアップ保存先 = gINI情報.AP_BACKUP_POS
        設定値.blバックアップ_月ごと = gINI情報.AP_DATA_MONBAK
        設定値.blデータファイル暗号 = gINI情報.AP_DATA_ENC
        設定値.暗号パスワード = gINI情報.AP_DATA_ENC_PASSWORD
        設定値.データファイルフォルダPath = gINI情報.AP_DATA_PATH
        設定値.blデータファイルFTP転送 = gINI情報.AP_DATA_FTP
        設定値.FTP転送_ユーザ = gINI情報.AP_DATA_FTP_USER
        設定値.FTP転送_パスワード = gINI情報.AP_DATA_FTP_PASS
        設定値.FTP転送_Path = gINI情報.AP_DATA_FTP_PATH
        設定値.s自動保存時間 = gINI情報.AP_DATA_AUTOSAVE_SPAN
        設定画面.gOption = 設定値

        If 設定画面.ShowDialog() = DialogResult.OK Then
            ' VB's And binds tighter than Or, so an FTP path change counts only when FTP transfer
            ' is on. Any listed storage, encryption or FTP change triggers both the memo and link
            ' change calls.
            If gINI情報.AP_BACKUP_POS <> 設定画面.gOption.sバックアップ保存先 _
                Or gINI情報.AP_DATA_POS <> 設定画面.gOption.sデータファイル保存先 _
                Or gINI情報.AP_DATA_ENC <> 設定画面.gOption.blデータファイル暗号 _
                Or gINI情報.AP_DATA_ENC_PASSWORD <> 設定画面.gOption.暗号パスワード _
                Or gINI情報.AP_DATA_PATH <> 設定画面.gOption.データファイルフォルダPath _
                Or gINI情報.AP_DATA_FTP <> 設定画面.gOption.blデータファイルFTP転送 _
                Or 設定画面.gOption.blデータファイルFTP転送 And gINI情報.AP_DATA_FTP_PATH <> 設定画面.gOption.FTP転送_Path Then
                画面変更_メモ更新(False)
                画面変更_ランチャ更新(False)
            End If

            gINI情報.HK_Ctl = 設定画面.gCtl
            gINI情報.HK_ALT = 設定画面.gALT
            gINI情報.HK_Shift = 設定画面.gShift
            gINI情報.HK_Code = 設定画面.gCode
            gINI情報.HK_Ctl2 = 設定画面.gCtl2
            gINI情報.HK_ALT2 = 設定画面.gALT2
            gINI情報.HK_Shift2 = 設定画面.gShift2
            gINI情報.HK_Code2 = 設定画面.gCode2
            gINI情報.AP_透過 = 設定画面.g透過
            gINI情報.AP_MEMO_FONTNAME = 設定画面.gFontMemo.Name
            gINI情報.AP_MEMO_FONTSIZE = 設定画面.gFontMemo.Size
            gINI情報.AP_MEMO_FONTSTYLE = 設定画面.gFontMemo.Style
            ' AP_透過 is a percentage, e.g. 80 gives Opacity 0.8.
            Opacity = gINI情報.AP_透過 / 100
            Refresh()
            FT_MEMO.Font = 設定画面.gFontMemo
            ' AP_LINK_説明 stores the collapsed state, the inverse of the dialog's gLINK説明 flag.
            SplitContainer1.Panel2Collapsed = Not 設定画面.gLINK説明
            gINI情報.AP_LINK_説明 = SplitContainer1.Panel2Collapsed
            gINI情報.AP_LINK_スケジュール使用 = 設定画面.gスケジュール
            gINI情報.AP_TABTITLE = 設定画面.gタブ表示
            gINI情報.AP_INI_POS = 設定画面.gOption.sINI保存先
            gINI情報.AP_BACKUP_POS = 設定画面.gOption.sバックアップ保存先
            gINI情報.AP_DATA_POS = 設定画面.gOption.sデータファイル保存先
            gINI情報.AP_DATA_MONBAK = 設定画面.gOption.blバックアップ_月ごと
            gINI情報.AP_DATA_ENC = 設定画面.gOption.blデータファイル暗号
            gINI情報.AP_DATA_ENC_PASSWORD = 設定画面.gOption.暗号パスワード
            gINI情報.AP_DATA_PATH = 設定画面.gOption.データファイルフォルダPath
            gINI情報.AP_DATA_FTP = 設定画面.gOption.blデータファイルFTP転送
            gINI情報.AP_DATA_FTP_USER = 設定画面.gOption.FTP転送_ユーザ
            gINI情報.AP_DATA_FTP_PASS = 設定画面.gOption.FTP転送_パスワード
            gINI情報.AP_DATA_FTP_PATH = 設定画面.gOption.FTP転送_Path
            gINI情報.AP_DATA_AUTOSAVE_SPAN = 設定画面.gOption.s自動保存時間

            タブ表示変更(gINI情報.AP_TABTITLE)
            スケジュール変更時制御(gINI情報.AP_LINK_スケジュール使用)
            ' タイマー制御 runs only when memo or link edits are still flagged.
            If g変更L Or g変更M Then
                タイマー制御(False)
            End If
        End If

        ホットキー設定(gINI情報)
        設定画面.Close()
        設定画面 = Nothing
    End Sub


    '終了処理

    Private Sub 終了ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        ' gEND is set and the tray icon hidden before Close. Hiding a NotifyIcon first keeps it
        ' from lingering in the tray after exit.
        gEND = True
        m_objNotifyIcon.Visible = False

        Close()
    End Sub


    'バージョン

    Private Sub バージョンToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョンToolStripMenuItem.Click
        ' Version dialog, placed with the same centring and clamping as the other dialogs.
        Dim version_info As Form
        version_info = New AboutBox1
        version_info.Top = gINI情報.AP_TOP + (gINI情報.AP_SIZE.Height - version_info.Height) / 2
        version_info.Left = gINI情報.AP_LEFT + (gINI情報.AP_SIZE.Width - version_info.Width) / 2
        If version_info.Top + version_info.Height > Screen.PrimaryScreen.Bounds.Height Then
            version_info.Top = Screen.PrimaryScreen.Bounds.Height - version_info.Height
        End If
        If version_info.Left + version_info.Width > Screen.PrimaryScreen.Bounds.Width Then
            version_info.Left = Screen.PrimaryScreen.Bounds.Width - version_info.Width
        End If
        version_info.ShowDialog()
        version_info = Nothing

    End Sub


    Private Sub 表示ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 表示ToolStripMenuItem.Click
        タスクからフォーム表示()

    End Sub

    ''' <summary>
    ''' Keeps the tray menu's 表示 check mark in step with the form's visibility.
    ''' </summary>
    Private Sub A_メイン_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            表示ToolStripMenuItem.Checked = True
        Else
            表示ToolStripMenuItem.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Memo-page counterpart of FBU_リンク一覧制御_Click: same dialog, same result codes, but it rebuilds
    ''' gメモ instead of gリンク情報.
    ''' </summary>
    Private Sub FBU_Mリンク一覧制御_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FBU_Mリンク一覧制御.Click

        Dim e_text2 As String = ""
        Dim e_text As String = ""
        Dim Idx2 As Integer
        Dim Idx As Integer
        Dim cmbWdt As D_コンボ設定更新 = New D_コンボ設定更新
        Dim ms As Integer

        On Error GoTo L1

        Idx2 = FCB_Mリンク一覧.SelectedIndex

        cmbWdt.gコンボ名称 = FCB_Mリンク一覧.Text
        cmbWdt.cmbData = FCB_Mリンク一覧
        cmbWdt.gIOコンボIndex = Idx2

        cmbWdt.Top = gINI情報.AP_TOP + (gINI情報.AP_SIZE.Height - cmbWdt.Height) / 2
        cmbWdt.Left = gINI情報.AP_LEFT + (gINI情報.AP_SIZE.Width - cmbWdt.Width) / 2

        If cmbWdt.Top + cmbWdt.Height > Screen.PrimaryScreen.Bounds.Height Then
            cmbWdt.Top = Screen.PrimaryScreen.Bounds.Height - cmbWdt.Height
        End If
        If cmbWdt.Left + cmbWdt.Width > Screen.PrimaryScreen.Bounds.Width Then
            cmbWdt.Left = Screen.PrimaryScreen.Bounds.Width - cmbWdt.Width
        End If

        cmbWdt.ShowDialog()
        ms = cmbWdt.g処理区分
        ' Unchanged: skip straight to L0 without calling 画面変更_メモ更新.
        If ms = G_処理区分_変更なし Then
            GoTo L0
        End If
        画面変更_メモ更新(False)

        Select Case ms
            Case G_処理区分_新規, G_処理区分_修正, G_処理区分_削除
                e_text = cmbWdt.gコンボ名称
                Select Case ms
                    Case G_処理区分_新規
                        If FCB_Mリンク一覧.Items.Count = 1 And FCB_Mリンク一覧.Items(0).ToString = "" Then
                            gCMB編集中 = True
                            FCB_Mリンク一覧.Items(Idx2) = e_text
                            gCMB編集中 = False
                        Else
                            FCB_Mリンク一覧.Items.Add(e_text)
                        End If
                        FCB_Mリンク一覧.SelectedIndex = FCB_Mリンク一覧.Items.Count - 1
                    Case G_処理区分_修正
                        gCMB編集中 = True
                        FCB_Mリンク一覧.Items(Idx2) = e_text
                        gCMB編集中 = False
                    ' The current memo goes through メモの退避 before its page is removed, then the
                    ' page after the deletion is shown.
                    Case G_処理区分_削除
                        メモの退避(Idx2)
                        gCMB編集中 = True
                        FCB_Mリンク一覧.Items.RemoveAt(Idx2)
                        gCMB編集中 = False

                        If リンク削除時再設定(Idx2, 1) = False Then
                            FT_MEMO.Text = ""
                        End If

                        If メモ表示(gCmbMIndex) = False Then
                            FT_MEMO.Text = ""
                        End If

                        If FCB_Mリンク一覧.Items.Count = 0 Then
                            FCB_Mリンク一覧.Items.Add("")
                        End If

                        ' The deleted page is gone: nothing is put back into its slot on the switch below.
                        gCmbMIndex = -1
                        FCB_Mリンク一覧.SelectedIndex = 0
                End Select
            Case G_処理区分_順番変更
                メモの退避(Idx2)
                FCB_Mリンク一覧 = cmbWdt.cmbData

                Dim y_len, y_IDX As Integer
                Dim y_メモ() As String

                ' gメモ is first grown to at least y_len entries, new slots Nothing, so y_メモ can be
                ' read at any position up to y_len-1.
                y_len = cmbWdt.gOコンボ順.Length
                If gメモ.Length < y_len Then
                    ReDim Preserve gメモ(y_len - 1)
                End If
                y_メモ = Nothing
                ReDim y_メモ(gメモ.Length - 1)

                For Idx = 0 To gメモ.Length - 1
                    y_メモ(Idx) = gメモ(Idx)
                Next

                ReDim gメモ(y_len - 1)

                For Idx = 0 To y_len - 1
                    If cmbWdt.gOコンボ順(Idx) <> "" Then
                        ' The string entry is converted to an Integer. A non-numeric entry raises
                        ' an error that L1 reports.
                        y_IDX = cmbWdt.gOコンボ順(Idx)
                        gメモ(Idx) = y_メモ(y_IDX)
                    Else
                        ' An empty entry blanks the page, except at position 0, which keeps the
                        ' old first memo. Example: memos {A,B,C} with order {"2","0",""} become
                        ' {C,A,""}.
                        If Idx > 0 Then
                            gメモ(Idx) = ""
                        Else
                            gメモ(0) = y_メモ(0)
                        End If

                    End If
                Next

                gCMB編集中 = True
                ' The dialog's gIOコンボIndex is restored if still in range, otherwise page 0 is
                ' selected.
                Idx2 = cmbWdt.gIOコンボIndex
                If FCB_Mリンク一覧.Items.Count > Idx2 Then
                    FCB_Mリンク一覧.SelectedIndex = Idx2
                ElseIf FCB_Mリンク一覧.Items.Count > 0 Then
                    FCB_Mリンク一覧.SelectedIndex = 0
                End If
                gCMB編集中 = False

                ' An empty order leaves no pages, so the memo box is cleared.
                If cmbWdt.gOコンボ順.Length > 0 Then
                    gCmbMIndex = FCB_Mリンク一覧.SelectedIndex
                    If メモ表示(gCmbMIndex) = False Then
                        FT_MEMO.Text = ""
                    End If
                Else
                    FT_MEMO.Text = ""
                End If


                If FCB_Mリンク一覧.Items.Count = 0 Then
                    FCB_Mリンク一覧.Items.Add("")
                End If
                If FCB_Mリンク一覧.SelectedIndex = -1 Then
                    FCB_Mリンク一覧.SelectedIndex = 0
                End If


        End Select

L0:
        cmbWdt.Close()
        cmbWdt.Dispose()
        cmbWdt = Nothing
        Exit Sub
L1:
        cmbWdt.Dispose()
        e_text2 = Err.Description
        gErr = True
        TSSL_Err.Text = e_text2
        MsgBox(e_text2, , Text)
    End Sub

    ''' <summary>
    ''' Tab 1 holds the link grid and tab 0 the memo, as the status-label click handlers below show.
    ''' The active side's hotkey label is drawn blue and sunken.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.TabPages.Item("FTP_LINK").Visible Then
            グリッド幅調整()
            FDGV_Link.Focus()
            TSSL_ホットキー説明L.ForeColor = Color.Blue
            TSSL_ホットキー説明M.ForeColor = Color.Black
            TSSL_ホットキー説明M.BorderStyle = Border3DStyle.RaisedOuter
            TSSL_ホットキー説明L.BorderStyle = Border3DStyle.SunkenOuter
        Else
            FT_MEMO.Focus()
            TSSL_ホットキー説明L.ForeColor = Color.Black
            TSSL_ホットキー説明M.ForeColor = Color.Blue
            TSSL_ホットキー説明M.BorderStyle = Border3DStyle.SunkenOuter
            TSSL_ホットキー説明L.BorderStyle = Border3DStyle.RaisedOuter
        End If
        Refresh()

    End Sub


    Private Sub 設定ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 設定ToolStripMenuItem.Click
        FBU_設定_Click(Me, New System.EventArgs)
        Exit Sub

    End Sub

    Private Sub FCH_折返し_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles FCH_折返し.CheckedChanged
        FT_MEMO.WordWrap = FCH_折返し.Checked
    End Sub

    ''' <summary>
    ''' The splitter distance is not recorded while the window is minimized.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If gStart Then Exit Sub
        If WindowState <> FormWindowState.Minimized Then
            gINI情報.AP_LINK_SPLIT = SplitContainer1.SplitterDistance
        End If
    End Sub

    Private Sub TSSL_ホットキー説明M_Click(sender As Object, e As EventArgs) Handles TSSL_ホットキー説明M.Click
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub TSSL_ホットキー説明L_Click(sender As Object, e As EventArgs) Handles TSSL_ホットキー説明L.Click
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub FBU_グリッド修正_Click(sender As System.Object, e As System.EventArgs) Handles FBU_グリッド修正.Click
        リンク修正()
    End Sub

    ''' <summary>
    ''' Asks Yes/No before removing the row of the first selected cell. If the removal leaves
    ''' nothing selected, the last remaining row is selected.
    ''' </summary>
    Private Sub FBU_グリッド削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBU_グリッド削除.Click
        Dim dialog_Result As MsgBoxResult
        If FCB_リンク一覧.Items.Count = 0 Then
            MsgBox("タイトルが入力されていません。" & vbCrLf & "コンボボックス横のボタンより設定してください。", , Text)
            Exit Sub
        End If
        If FDGV_Link.SelectedRows.Count > 0 Then
            dialog_Result = MsgBox("削除しようとしています。処理を続行しますか？", MsgBoxStyle.YesNo, Text)
            If dialog_Result <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            Dim Idx2 As Integer

            Idx2 = FDGV_Link.SelectedCells.Item(0).RowIndex
            FDGV_Link.Rows.RemoveAt(Idx2)

            If FDGV_Link.SelectedRows.Count = 0 And FDGV_Link.Rows.Count > 0 Then
                FDGV_Link.Rows.Item(FDGV_Link.Rows.Count - 1).Selected = True
            End If

            画面変更_ランチャ更新(False)
        End If

    End Sub

    ''' <summary>
    ''' A header click gives RowIndex -1 and is ignored. The first click on a row sets its 済 cell,
    ''' flags the launcher as changed and recolours the row. Later clicks change only the
    ''' remaining-schedule display.
    ''' </summary>
    Private Sub FDGV_Link_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles FDGV_Link.CellClick
        If e.RowIndex < 0 Then Exit Sub

        If Not DirectCast(FDGV_Link.Rows(e.RowIndex).Cells(G_DGV_SJ_済).Value, Boolean) Then
            FDGV_Link.Rows(e.RowIndex).Cells(G_DGV_SJ_済).Value = True
            画面変更_ランチャ更新(False)
            リンク情報色変更(e.RowIndex)
        End If

        コンボ内スケジュール残処理()

    End Sub

    Private Sub FT_MEMO_KeyDown(sender As Object, e As KeyEventArgs) Handles FT_MEMO.KeyDown

        ' Ctrl+A selects the whole memo text.
        If e.Control And e.KeyCode = Keys.A Then
            FT_MEMO.SelectAll()
        End If

        Exit Sub


    End Sub

    ''' <summary>
    ''' Alt+PageUp/PageDown moves one entry in the combo of the current tab and stops at either end
    ''' with no wrap. Nothing happens if no entry is selected.
    ''' </summary>
    Private Sub A_メイン_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Idx As Integer
        Dim Idx2 As Integer


        If e.Alt And (e.KeyCode = Keys.Next Or e.KeyCode = Keys.Prior) Then
            Idx2 = TabControl1.SelectedIndex
            If Idx2 = 0 Then
                Idx = FCB_Mリンク一覧.SelectedIndex
                Select Case e.KeyCode
                    Case Keys.Prior
                        If Idx < 0 Then Exit Select
                        If Idx = 0 Then
                        Else
                            FCB_Mリンク一覧.SelectedIndex = Idx - 1
                        End If
                    Case Keys.Next
                        If Idx < 0 Then Exit Select
                        If Idx = FCB_Mリンク一覧.Items.Count - 1 Then
                        Else
                            FCB_Mリンク一覧.SelectedIndex = Idx + 1
                        End If
                End Select
            Else
                Idx = FCB_リンク一覧.SelectedIndex
                Select Case e.KeyCode
                    Case Keys.Prior
                        If Idx < 0 Then Exit Select
                        If Idx = 0 Then
                        Else
                            FCB_リンク一覧.SelectedIndex = Idx - 1
                        End If
                    Case Keys.Next
                        If Idx < 0 Then Exit Select
                        If Idx = FCB_リンク一覧.Items.Count - 1 Then
                        Else
                            FCB_リンク一覧.SelectedIndex = Idx + 1
                        End If

                End Select

            End If

        End If
        ステータスIME設定()

        ' Every other Alt combination is marked handled; Alt+F4 is left through.
        If e.Alt Then
            If e.KeyCode <> Keys.F4 Then
                e.Handled = True
            End If
        End If

        Exit Sub

    End Sub

    Private Sub FT_MEMO_LostFocus(sender As Object, e As EventArgs) Handles FT_MEMO.LostFocus
        TSSL_IME.Visible = False
    End Sub

    Private Sub FT_MEMO_GotFocus(sender As Object, e As EventArgs) Handles FT_MEMO.GotFocus
        TSSL_IME.Visible = True
    End Sub

    Private Sub FCB_Mリンク一覧_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles FCB_Mリンク一覧.KeyDown
        If e.KeyCode = Keys.Enter Then
            FT_MEMO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' In the link combo, PageUp/PageDown wrap around: PageUp on the first entry jumps to the last,
    ''' and PageDown on the last jumps to the first. e.Handled stops the combo's own paging.
    ''' </summary>
    Private Sub FCB_リンク一覧_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles FCB_リンク一覧.KeyDown
        If e.KeyCode = Keys.Enter Then
            FDGV_Link.Focus()
        ElseIf e.KeyCode = Keys.PageUp Then
            If FCB_リンク一覧.SelectedIndex > 0 Then
                FCB_リンク一覧.SelectedIndex = FCB_リンク一覧.SelectedIndex - 1
            Else
                FCB_リンク一覧.SelectedIndex = FCB_リンク一覧.Items.Count - 1
            End If
            e.Handled = True
        ElseIf e.KeyCode = Keys.PageDown Then
            If FCB_リンク一覧.SelectedIndex < FCB_リンク一覧.Items.Count - 1 Then
                FCB_リンク一覧.SelectedIndex = FCB_リンク一覧.SelectedIndex + 1
            Else
                FCB_リンク一覧.SelectedIndex = 0
            End If
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' While gメモ表示中 is set, text changes are not treated as memo edits.
    ''' </summary>
    Private Sub FT_MEMO_TextChanged(sender As Object, e As EventArgs) Handles FT_MEMO.TextChanged
        If gメモ表示中 Then Exit Sub
        画面変更_メモ更新(False)
    End Sub

    Private Sub 保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 保存ToolStripMenuItem.Click
        Dim ERRMSG = ""
        ' Xm保存処理 returns False and fills ERRMSG through its argument; that text is shown as a
        ' warning.
        If Xm保存処理(ERRMSG) = False Then
            MsgBox(ERRMSG, MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class
