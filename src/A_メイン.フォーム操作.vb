' Runs the main window's lifecycle: where the settings file lives, startup, closing and the link
' grid's screen controls. Load picks the INI location, tests that it can write there, sets
' defaults, reads the INI, builds the controls and hotkeys, and can pull newer link and memo files
' over FTP before loading them. gStart is True for all of Load, so Move, Resize and FormClosing
' skip their work meanwhile. FormClosing writes back what Move, SizeChanged and the controls put
' into gINI情報. WndProc turns the two registered hotkeys into showing, tab switching or minimizing
' to the tray.
Imports System.IO


Partial Public Class A_メイン
    Inherits System.Windows.Forms.Form

    'ホットキー ID

    'リンク


#Region "フォーム操作"
    ''' <summary>
    ''' Any exception jumps to the Catch at the end, which closes the form while gStart may still be
    ''' True. FormClosing then returns at once, so nothing is saved.
    ''' </summary>
    Private Sub A_メイン_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sErrMsg As String
        Dim gFontWideSize As Integer

        Dim BAK_PATH As String
        Dim sLinkPATH As String = ""
        Dim sMemoPATH As String = ""

        Dim f As Font

        sErrMsg = ""
        Dim blShot As Boolean = False
        Try
            gStart = True
            gFontWideSize = 0
            Call XmLogStart("")

            Dim sTitle As String

            If My.Application.Info.Title <> "" Then
                sTitle = My.Application.Info.Title
            Else
                sTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
            End If

            sTitle = sTitle & " " & GetVersion()
            Me.Text = sTitle
            TSSL_名称.Text = sTitle

            ' gIniFileNameE sits next to the EXE and gIniFileNameU in the folder from
            ' GetSettingPath. Both use the application title as the file name.
            gIniFileNameE = My.Application.Info.DirectoryPath & "\" & My.Application.Info.Title & ".ini"

            gIniFileNameU = GetSettingPath() & My.Application.Info.Title & ".ini"

            '↓ver.1.0.0.45変更 主にUAC関連のために設定変更  イントラネット設置では必要なし

            If File.Exists(gIniFileNameE) = True Then
                gINI情報.AP_INI_POS = C_設定.POS.EXE直下
                gIniFileName = gIniFileNameE
            Else
                gINI情報.AP_INI_POS = C_設定.POS.ユーザフォルダ
                gIniFileName = gIniFileNameU

            End If
            ' blShot marks a first start: user-folder mode and no INI file in either place.
            If gINI情報.AP_INI_POS = C_設定.POS.ユーザフォルダ And File.Exists(gIniFileNameE) = False And File.Exists(gIniFileNameU) = False Then
                blShot = True
            End If

            '↓WIN7用
            'Windowsフォルダーの下にiniファイル作成するとエラーがでる
            '起動フォルダ配下固定(2013/3/8) とりあえずフォルダだけを作る  導入は読込エラーでも想定できる

            Dim bDirb As Boolean = False
            ' The settings folder is created here when missing, so the OpenOrCreate on
            ' gIniFileName further down has a folder to create its file in.
            Dim gIniDirU As New DirectoryInfo(GetSettingPath())

            If gIniDirU.Exists = False Then
                bDirb = True
                gIniDirU.Create()     'フォルダがなかったら作る
            End If


            ' On a first start or a new folder, a write is probed in the EXE folder. It creates,
            ' closes and deletes a file named after gIniFileNameE plus a timestamp down to
            ' milliseconds, so each run uses a fresh name. Any failure leaves bbb False.
            If blShot = True Or bDirb = True Then

                Dim c As Boolean

                Dim bbb As Boolean = False
                Try
                    Dim sLogName = gIniFileNameE & Format(Now, "yyyyMMddHHmmssfff")
                    Dim fs As New FileStream(sLogName, System.IO.FileMode.OpenOrCreate)
                    c = fs.CanRead
                    fs.Close()                'FileStreamを閉じる
                    File.Delete(sLogName)
                    bbb = True
                Catch ei As Exception
                End Try
                If bbb = False Then
                    If blShot = True Then
                        sErrMsg = ERR_003
                        sErrMsg = sErrMsg & vbNewLine & vbNewLine & "設定を自動保存せずにアプリケーションを終了しますか？" & vbNewLine & "続行する場合はUACの対策を行うか、EXE直下にしないよう設定に注意してください。"
                        ' Answering Yes sets gErr and stops the process at once with End, before
                        ' anything is saved. No keeps the start going.
                        If MsgBox(sErrMsg, vbYesNo, Me.Text) = vbYes Then
                            gErr = True
                            End
                        End If
                    Else
                        sErrMsg = ERR_004
                        MsgBox(sErrMsg, vbOKOnly, Me.Text)
                    End If
                End If
            End If

            ' OpenOrCreate creates an empty INI file if none exists, so a first start leaves a
            ' file behind. For the EXE folder, being unreadable ends the application. Being
            ' unwritable ends it in either location.
            Dim fs2 As New FileStream(gIniFileName, System.IO.FileMode.OpenOrCreate)
            If gINI情報.AP_INI_POS = C_設定.POS.EXE直下 And fs2.CanRead = False Then
                sErrMsg = ERR_001
                gErr = True
                TSSL_Err.Text = sErrMsg
                MsgBox(sErrMsg, vbOKOnly, Me.Text)
                Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
                End
            End If

            If fs2.CanWrite = False Then
                sErrMsg = ERR_002
                gErr = True
                TSSL_Err.Text = sErrMsg
                MsgBox(sErrMsg, vbOKOnly, Me.Text)
                Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
                End
            End If
            fs2.Close()

            'デフォルト設定
            gINI情報.HK_Ctl = False
            gINI情報.HK_ALT = True
            gINI情報.HK_Shift = False
            gINI情報.HK_Code = Keys.Z
            gINI情報.HK_Ctl2 = False
            gINI情報.HK_ALT2 = True
            gINI情報.HK_Shift2 = False
            gINI情報.HK_Code2 = Keys.X

            gINI情報.AP_SIZE = Me.Size 'デフォルトフォームサイズ取得
            gINI情報.AP_MEMO_FONTNAME = "ＭＳ ゴシック"
            gINI情報.AP_MEMO_FONTSIZE = 9
            gINI情報.AP_MEMO_FONTSTYLE = FontStyle.Regular
            gINI情報.AP_DATA_POS = C_設定.POS.ユーザフォルダ
            gINI情報.AP_DATA_MONBAK = False
            gINI情報.AP_DATA_ENC = False
            gINI情報.AP_DATA_ENC_PASSWORD = ""
            gINI情報.AP_DATA_PATH = ""

            gINI情報.AP_DATA_FTP = False
            gINI情報.AP_DATA_FTP_USER = "anonymous"
            gINI情報.AP_DATA_FTP_PASS = ""
            gINI情報.AP_DATA_FTP_PATH = "ftp://localhost/"

            'データファイル関係設定項目(ver.1.0.1.50)
            gINI情報.AP_DATA_AUTOSAVE_SPAN = 0

            ' The INI file's last write time is taken before the read, so it reflects the file as
            ' found at startup.
            gd前回日時 = File.GetLastWriteTime(gIniFileName)


            INIファイル読込(gIniFileName, gINI情報)


            ' The saved position is used only when both Left and Top are present. Otherwise the
            ' designer's StartPosition stays.
            If gINI情報.AP_LEFT <> "" And gINI情報.AP_TOP <> "" Then
                Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
                Me.Left = CInt(FBXStrToCur(gINI情報.AP_LEFT))
                Me.Top = CInt(FBXStrToCur(gINI情報.AP_TOP))
            End If

            Me.Size = gINI情報.AP_SIZE
            ' AP_透過 is a percentage: 80 gives an Opacity of 0.8.
            Me.Opacity = gINI情報.AP_透過 / 100

            'コントロール設定
            'フォント設定
            f = New Font(gINI情報.AP_MEMO_FONTNAME, gINI情報.AP_MEMO_FONTSIZE, gINI情報.AP_MEMO_FONTSTYLE)
            FT_MEMO.Font = f
            FCH_折返し.Checked = gINI情報.AP_MEMO_折返し
            ' Only a stored index of 1 selects the second tab; any other value, including empty,
            ' falls back to tab 0.
            Select Case FBXStrToCur(gINI情報.AP_INDEX)
                Case 1
                    TabControl1.SelectedIndex = 1
                Case Else
                    TabControl1.SelectedIndex = 0
            End Select

            'タブ色
            If TabControl1.TabPages.Item("FTP_LINK").Visible = True Then
                TSSL_ホットキー説明L.ForeColor = Color.Blue
                TSSL_ホットキー説明M.ForeColor = Color.Black
            Else
                TSSL_ホットキー説明L.ForeColor = Color.Black
                TSSL_ホットキー説明M.ForeColor = Color.Blue
            End If

            'タブ表示
            タブ表示変更(gINI情報.AP_TABTITLE)

            'アイコン設定
            m_objIco = Me.Icon

            '↓ノティファイアイコン
            Me.m_objNotifyIcon.Icon = m_objIco
            Me.m_objNotifyIcon.ContextMenuStrip = Me.ContextMenuStrip1
            Me.m_objNotifyIcon.Visible = True

            m_objIco2 = My.Resources._03_48_5

            sLinkPATH = GetリンクファイルPath
            sMemoPATH = Me.GetメモファイルPath(False)

            'グリッドプロパティ設定
            FDGV_Link.RowHeadersVisible = False '選択ヘッダーを非表示
            FDGV_Link.ColumnHeadersVisible = False ' 列ヘッダーの非表示

            FDGV_Link.BorderStyle = BorderStyle.None

            'コントロール設定
            gErr = False
            TSSL_Err.Text = ""

            'ファイルがない場合上位をコピーする
            If gINI情報.AP_DATA_MONBAK Then
                Dim oInfo, oInfoT As FileInfo
                BAK_PATH = GetリンクバックアップPath(SavePath.month)
                oInfo = New FileInfo(sLinkPATH)
                oInfoT = New FileInfo(BAK_PATH)
                If oInfo.Exists = True And oInfoT.Exists = False Then
                    oInfo.CopyTo(BAK_PATH)
                End If
                BAK_PATH = GetメモバックアップPath(SavePath.month)
                oInfo = New FileInfo(sMemoPATH)
                oInfoT = New FileInfo(BAK_PATH)
                If oInfo.Exists = True And oInfoT.Exists = False Then
                    oInfo.CopyTo(BAK_PATH)
                End If
            End If


            初期設定()
            ' The link column takes the width left after the name column, less one pixel, so the
            ' grid needs no horizontal scrollbar.
            FDGV_Link.Columns(G_DGV_LINK).Width = FDGV_Link.Width - FDGV_Link.Columns(G_DGV_NAME).Width - 1
            ホットキー設定(gINI情報)
            'リンク一覧読み込み処理

            gリンク情報 = New _Cリンク情報() {New _Cリンク情報()}
            gOrgデータ数 = 0

            'メモ一覧読み込み処理

            gメモ = New String() {""}
            gOrgメモ数 = 0

            画面変更_初期()

            Dim bReturn As Boolean
            Dim dDate As DateTime
            Dim sPath As String
            Dim fDown As Boolean = False  '自動ダウンロード(起動時)

            ' For each file in turn (links, then memo), the server timestamp is fetched first. A
            ' failure with an empty message is passed over silently.
            If (gINI情報.AP_DATA_FTP) Then
                '自動ダウンロードの場合
                sPath = getファイルパス(gINI情報.AP_DATA_FTP_PATH, sLinkPATH)
                bReturn = XmFTP_更新年月日(sPath, gINI情報.AP_DATA_FTP_USER, gINI情報.AP_DATA_FTP_PASS, dDate, sErrMsg)
                If bReturn = False Then
                    If sErrMsg <> "" Then
                        MsgBox("FTPサーバーからのダウンロードに失敗しました。" & vbNewLine & vbNewLine & "(" & sErrMsg & ")", vbExclamation, "FTPダウンロード")
                        fDown = True
                        Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
                    End If
                Else
                    Dim oDataInfo As System.IO.FileInfo = New System.IO.FileInfo(sLinkPATH)
                    ' Both times are formatted as fixed-width digits from year to second, so
                    ' comparing the strings orders them like the times. Equal stamps go to the
                    ' download branch. A missing local file reports the earliest file time, so the
                    ' server copy is downloaded.
                    If Format(oDataInfo.LastWriteTime, "yyyyMMddHHmmss") > Format(dDate, "yyyyMMddHHmmss") Then
                        sErrMsg = "ランチャデータはFTPサーバよりローカルデータの方が新しいためダウンロードを中断しました。"
                        MsgBox(sErrMsg, vbExclamation, "FTPダウンロード")
                        Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
                    Else
                        bReturn = XmFTP_Down(sPath, sLinkPATH, gINI情報.AP_DATA_FTP_USER, gINI情報.AP_DATA_FTP_PASS, sErrMsg)
                        If bReturn = False Then
                            MsgBox(sErrMsg, vbExclamation, "FTPダウンロード")
                            fDown = True
                            Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
                        End If
                    End If
                End If
                ' fDown is set only when the link file's step fails. A link download skipped
                ' because the local file is newer still lets the memo step run.
                If fDown = False Then
                    sPath = getファイルパス(gINI情報.AP_DATA_FTP_PATH, sMemoPATH)
                    bReturn = XmFTP_更新年月日(sPath, gINI情報.AP_DATA_FTP_USER, gINI情報.AP_DATA_FTP_PASS, dDate, sErrMsg)
                    If bReturn = False Then
                        If sErrMsg <> "" Then

                            MsgBox("FTPサーバからダウンロードに失敗しました。" & vbNewLine & "(" & sErrMsg & ")", vbExclamation, "FTPダウンロード")
                            Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
                        End If
                    Else
                        Dim oDataInfo As System.IO.FileInfo = New System.IO.FileInfo(sMemoPATH)
                        If Format(oDataInfo.LastWriteTime, "yyyyMMddHHmmss") > Format(dDate, "yyyyMMddHHmmss") Then
                            sErrMsg = "メモデータはFTPサーバよりローカルデータの方が新しいためダウンロードを中断しました。"
                            MsgBox(sErrMsg, vbExclamation, "FTPダウンロード")
                            Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
                        Else
                            bReturn = XmFTP_Down(sPath, sMemoPATH, gINI情報.AP_DATA_FTP_USER, gINI情報.AP_DATA_FTP_PASS, sErrMsg)
                            If bReturn = False Then
                                MsgBox(sErrMsg, vbExclamation, "FTPダウンロード")
                                Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
                            End If
                        End If
                    End If
                End If

            End If
            リンク情報設定(sLinkPATH)
            メモ情報設定(sMemoPATH, False)
            ' gStart drops only after the data is loaded, so Move, Resize and FormClosing start
            ' acting from here on.
            gStart = False

            If gINI情報.AP_LINK_SPLIT <> "" Then
                SplitContainer1.SplitterDistance = CInt(FBXStrToCur(gINI情報.AP_LINK_SPLIT))
            End If

            Me.SplitContainer1.Panel2Collapsed = gINI情報.AP_LINK_説明

            If gINI情報.AP_WINDOWSTATE <> "" Then
                ' AP_WINDOWSTATE holds the numeric FormWindowState that FormClosing stored. A
                ' saved Minimized state is hidden again in Shown.
                Me.WindowState = CInt(gINI情報.AP_WINDOWSTATE)
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        Catch ex As Exception
            sErrMsg = ex.Message
            gErr = True
            TSSL_Err.Text = sErrMsg
            MsgBox(sErrMsg, vbOKOnly, Me.Text)
            Call XmLog("メイン", "Load", sErrMsg, TraceEventType.Warning)
            Me.Close()
        End Try

    End Sub

    Private Sub A_メイン_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The error label in the status bar is visible only while gErr is set, checked each time
        ' the form is activated.
        If gErr = True Then
            TSSL_Err.Visible = True
        Else
            TSSL_Err.Visible = False
        End If
    End Sub


    Private Sub A_メイン_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next

        Dim sMsg As String = ""

        ' During a failed Load nothing is saved or uploaded.
        If gStart = True Then
            Exit Sub
        End If
        ' The close button only minimizes the form, and Resize then hides it to the tray. A real
        ' close needs gEND set, or a close that is not a user closing, such as Windows shutting
        ' down.
        If gEND = False And e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.WindowState = FormWindowState.Minimized
            Exit Sub
        End If


        ' The list on screen is stashed back into the data before saving, so edits not yet stashed
        ' by a combo change are kept. Empty combos skip the save.
        If g変更L = True Then
            If FCB_リンク一覧.Items.Count > 0 Then
                リンク情報の退避(FCB_リンク一覧.SelectedIndex, -1)
                リンク一覧保存()
            End If
        End If
        If g変更M = True Then
            If FCB_Mリンク一覧.Items.Count > 0 Then
                メモの退避(FCB_Mリンク一覧.SelectedIndex)
                メモ保存()
            End If
        End If

        ' An upload failure shows a message only when the user closed the form. In other close
        ' cases it is just logged, so no dialog blocks the close.
        If FTPアップロード(sMsg, "", "", "") = False Then
            If e.CloseReason = CloseReason.UserClosing Then
                MsgBox("FTPサーバーへのアップロード中にエラーが発生しました。" & vbNewLine & "ファイルのアップロードは中断します。" & vbNewLine & vbNewLine & "(" & sMsg & ")", vbExclamation)
            Else
                Call XmLog("メイン", "FormClosing", sMsg, TraceEventType.Warning)
            End If
        End If


        'コントロールの状態をINIに保存
        '2017/02/24 追加
        gINI情報.AP_WINDOWSTATE = CInt(Me.WindowState)


        gINI情報.AP_LINK_ComboInd = FCB_リンク一覧.SelectedIndex
        gINI情報.AP_MEMO_ComboInd = FCB_Mリンク一覧.SelectedIndex
        gINI情報.AP_MEMO_折返し = FCH_折返し.Checked
        gINI情報.AP_INDEX = TabControl1.SelectedIndex

        ' When the setting has moved to the user folder, the EXE-folder INI is deleted. Load
        ' prefers that file whenever it exists, so it would otherwise win at the next start.
        If gINI情報.AP_INI_POS = C_設定.POS.ユーザフォルダ And gIniFileName <> gIniFileNameU Then
            File.Delete(gIniFileNameE)
        End If

        If gINI情報.AP_INI_POS = C_設定.POS.EXE直下 Then
            gIniFileName = gIniFileNameE
        Else
            gIniFileName = gIniFileNameU
        End If

        INIファイル書込(gIniFileName, gINI情報)

        Me.m_objNotifyIcon.Visible = False

        ' Both hotkeys and their atoms are released; the second only when its id is nonzero.
        UnregisterHotKey(Me.Handle, hotkeyID)
        GlobalDeleteAtom(hotkeyID)

        If hotkeyID2 <> 0 Then
            UnregisterHotKey(Me.Handle, hotkeyID2)
            GlobalDeleteAtom(hotkeyID2)
        End If

    End Sub

    Private Sub A_メイン_Move(sender As Object, e As EventArgs) Handles Me.Move
        If gStart = True Then
            Exit Sub
        End If
        ' Position is not recorded while minimized, so the minimized location never becomes the
        ' restore position.
        If Me.WindowState <> FormWindowState.Minimized Then
            gINI情報.AP_LEFT = Me.Left
            gINI情報.AP_TOP = Me.Top
        End If


    End Sub

    Private Sub A_メイン_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If gStart = True Then
            Exit Sub
        End If

        ' Minimizing hides the form from the taskbar, leaving only the tray icon, and removes the
        ' search form.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = False
            removeSerchForm()
            Exit Sub
        End If

        グリッド幅調整()
    End Sub

    Private Sub A_メイン_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If Me.WindowState <> FormWindowState.Minimized Then
            gINI情報.AP_SIZE = Me.Size
        End If
    End Sub

    Private Sub A_メイン_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' When the saved state is Minimized, the form is hidden right after first showing, as
        ' Resize does on a later minimize.
        If gINI情報.AP_WINDOWSTATE = CStr(FormWindowState.Minimized) Then
            Me.Visible = False
        End If
    End Sub

#End Region

#Region "画面制御"

    Private Sub FCH_リンク表示_CheckedChanged(sender As Object, e As EventArgs) Handles FCH_リンク表示.CheckedChanged
        If FCH_リンク表示.Checked Then
            FDGV_Link.Columns(G_DGV_LINK).Visible = True
        Else
            FDGV_Link.Columns(G_DGV_LINK).Visible = False
        End If
        グリッド幅調整()
    End Sub


    '追加
    Private Sub FBU_グリッド追加_Click(sender As Object, e As EventArgs) Handles FBU_グリッド追加.Click
        リンク追加("", "")
    End Sub

    Private Sub FDGV_Link_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles FDGV_Link.CellEnter
        If FDGV_Link.SelectedRows.Count > 0 Then
            ' Shows the description column of the first selected cell's row, passed through M改行変換
            ' with True.
            FT_リンク説明.Text = M改行変換(FDGV_Link.Rows(FDGV_Link.SelectedCells(0).RowIndex).Cells(G_DGV_EXP).Value, True)
        End If
    End Sub
    Private Sub FDGV_Link_KeyDown(sender As Object, e As KeyEventArgs) Handles FDGV_Link.KeyDown
        Dim index As Integer
        ' Enter launches the entry, then marks its done check once, updating and recoloring the
        ' row only if it was not already set. The combo's remaining-schedule state is then
        ' refreshed.
        If e.KeyCode = Keys.Enter Then
            プロセス実行()
            e.Handled = True
            If FDGV_Link.SelectedRows.Count = 0 Then Exit Sub
            index = FDGV_Link.SelectedRows(0).Index
            If CBool(FDGV_Link.Rows(index).Cells(G_DGV_SJ_済).Value) = False Then
                FDGV_Link.Rows(index).Cells(G_DGV_SJ_済).Value = True
                画面変更_ランチャ更新(False)
                リンク情報色変更(index)
            End If
            コンボ内スケジュール残処理()
        ElseIf e.KeyCode = Keys.PageUp Then
            ' PageUp and PageDown step the list combo within its bounds. Its SelectedIndexChanged
            ' then switches the grid's contents.
            If FCB_リンク一覧.SelectedIndex > 0 Then
                FCB_リンク一覧.SelectedIndex = FCB_リンク一覧.SelectedIndex - 1
            End If
            e.Handled = True
        ElseIf e.KeyCode = Keys.PageDown Then
            If FCB_リンク一覧.SelectedIndex < FCB_リンク一覧.Items.Count - 1 Then
                FCB_リンク一覧.SelectedIndex = FCB_リンク一覧.SelectedIndex + 1
            End If

            e.Handled = True
        End If
    End Sub

    Private Sub FDGV_Link_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles FDGV_Link.MouseDoubleClick
        Dim sMsg As String
        Dim sPath As String = ""
        ' Any error while launching is shown in a message box rather than left unhandled.
        On Error GoTo Err
        If e.Button = Windows.Forms.MouseButtons.Left Then

            プロセス実行()
        End If
        Exit Sub
Err:
        sMsg = Err.Description
        MsgBox(sMsg, vbOKOnly, Me.Text)

    End Sub

    Private Sub FDGV_Link_MouseClick(sender As Object, e As MouseEventArgs) Handles FDGV_Link.MouseClick
        If FDGV_Link.SelectedRows.Count > 0 Then
            ' A right click on a selected row opens the edit for it; a left click shows its
            ' description.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Call リンク修正()
                Exit Sub
            End If
            If e.Button = Windows.Forms.MouseButtons.Left Then
                FT_リンク説明.Text = M改行変換(FDGV_Link.Rows(FDGV_Link.SelectedCells(0).RowIndex).Cells(G_DGV_EXP).Value, True)
                Exit Sub
            End If
        End If
    End Sub

    '(タスクトレイアイコン左クリックで)タスクからフォームを表示
    Private Sub m_objNotifyIcon_MouseClick(sender As Object, e As MouseEventArgs) Handles m_objNotifyIcon.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Call タスクからフォーム表示()
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The base handler runs first. ステータスIME設定 is then called for every message the form gets.
        MyBase.WndProc(m)

        ステータスIME設定()

        Const WM_HOTKEY As Integer = &H312
        ' WParam carries the id the hotkey was registered with: hotkeyID stands for tab 0 and
        ' hotkeyID2 for tab 1. A hidden or inactive form is shown or activated on the matching
        ' tab.
        If m.Msg = WM_HOTKEY Then
            'フォーム表示中
            If Visible = False Then
                'タスクからフォームを表示してメイン
                Call タスクからフォーム表示()
                Select Case m.WParam
                    Case hotkeyID
                        TabControl1.SelectedIndex = 0
                    Case hotkeyID2
                        TabControl1.SelectedIndex = 1
                End Select
            ElseIf Form.ActiveForm Is Nothing Then
                Select Case m.WParam
                    Case hotkeyID
                        TabControl1.SelectedIndex = 0
                    Case hotkeyID2
                        TabControl1.SelectedIndex = 1
                End Select
                Me.Activate()
            ElseIf TabControl1.SelectedIndex = 0 Then
                'ミニメモタブ表示中なら
                If m.WParam = hotkeyID Then
                    'ミニメモタブはホットキーで非表示(最小化)
                    Me.WindowState = FormWindowState.Minimized
                Else
                    'でランチャタブ表示
                    TabControl1.SelectedIndex = 1
                End If
            ElseIf m.WParam = hotkeyID Then
                'ミニメモタブ表示に
                TabControl1.SelectedIndex = 0
            Else
                'ミニメモは非表示(最小化)
                Me.WindowState = FormWindowState.Minimized
            End If
        End If
    End Sub
    Private Sub FCB_リンク一覧_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FCB_リンク一覧.SelectedIndexChanged

        ' gCMB編集中 blocks this while the combo is being filled or edited in code.
        If gCMB編集中 = True Then
            Exit Sub
        End If
        リンク情報の退避(gCmbIndex, FCB_リンク一覧.SelectedIndex)
        gCmbIndex = FCB_リンク一覧.SelectedIndex
        ' The grid is cleared when the newly selected list cannot be shown.
        If リンク情報一覧表示(gCmbIndex) = False Then
            FDGV_Link.Rows.Clear()
        End If

        コンボ内スケジュール残処理()
    End Sub

    Private Sub FCB_Mリンク一覧_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FCB_Mリンク一覧.SelectedIndexChanged
        If gCMB編集中 = True Then
            Exit Sub
        End If
        メモの退避(gCmbMIndex)
        gCmbMIndex = FCB_Mリンク一覧.SelectedIndex
        If メモ表示(gCmbMIndex) = False Then
            FT_MEMO.Text = ""
        End If
    End Sub
    Private Sub FBU_グリッド上_Click(sender As Object, e As EventArgs) Handles FBU_グリッド上.Click
        Dim x As Integer
        '選択中のカーソル位置の上に複製を挿入
        If FDGV_Link.SelectedRows.Count() > 0 Then
            ' Moves the selected row up one. Take x = 3: InsertCopy puts a new row at 2, pushing
            ' the original to 4 (x+1). Its values are copied into row 2, row 4 is removed, and the
            ' cursor goes to row 2. Row 0 cannot move.
            x = FDGV_Link.SelectedCells(0).RowIndex
            If x > 0 Then
                FDGV_Link.Rows.InsertCopy(x, x - 1)
                For i As Integer = 0 To FDGV_Link.ColumnCount - 1
                    'インサートされた行にコピー
                    FDGV_Link.Rows(x - 1).Cells(i).Value = FDGV_Link.Rows(x + 1).Cells(i).Value
                Next
                FDGV_Link.Rows.RemoveAt(x + 1)
                FDGV_Link.CurrentCell = FDGV_Link.Rows(x - 1).Cells(G_DGV_NAME)
                画面変更_ランチャ更新(False)

            End If
        End If

    End Sub

    Private Sub FBU_グリッド下_Click(sender As Object, e As EventArgs) Handles FBU_グリッド下.Click
        Dim x As Integer
        '選択中のカーソル位置の下に複製を挿入
        If FDGV_Link.SelectedRows.Count() > 0 Then
            ' Moves the selected row down one. Take x = 3: a new row is inserted at 5, below row
            ' 4, and gets row 3's values. Row 3 is removed, so the copy ends at 4 (x+1), where the
            ' cursor goes. The last row does not move.
            x = FDGV_Link.SelectedCells(1).RowIndex
            If FDGV_Link.CurrentCell.RowIndex < FDGV_Link.RowCount - 1 Then
                FDGV_Link.Rows.InsertCopy(x, x + 2)
                For i As Integer = 0 To FDGV_Link.ColumnCount - 1
                    'インサートされた行にコピー
                    FDGV_Link.Rows(x + 2).Cells(i).Value = FDGV_Link.Rows(x).Cells(i).Value
                Next
                FDGV_Link.Rows.RemoveAt(x)
                FDGV_Link.CurrentCell = FDGV_Link.Rows(x + 1).Cells(G_DGV_NAME)
                画面変更_ランチャ更新(False)
            End If

        End If
    End Sub
#End Region

End Class
