' Holds the persisted settings record and the logic that decides whether a link's schedule has
' come due again, resolves where the link and memo data and backup files live, saves both data
' sets, uploads them over FTP, and runs the autosave timer. The path properties read gINI情報, so
' saving and uploading follow whatever location the settings choose. Xm保存処理 saves links first,
' then memos, and resets change tracking only when both succeed. The FTP routines reuse the same
' path properties, send the link file before the memo file, and stop at the first failed upload.
Option Explicit On

Partial Public Class A_メイン
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' In this file, AP_DATA_POS and AP_DATA_PATH choose the data folder and AP_BACKUP_POS the
    ''' backup folder. AP_DATA_FTP and its user, password and path fields switch and configure
    ''' uploads, and AP_DATA_AUTOSAVE_SPAN drives タイマー制御.
    ''' </summary>
    Structure INI情報
        Public AP_TOP As String
        Public AP_LEFT As String
        Public AP_SIZE As Size
        Public AP_透過 As Double
        Public AP_WINDOWSTATE As String
        Public AP_INDEX As String
        Public AP_TABTITLE As Boolean
        Public AP_LINK_SPLIT As String
        Public AP_LINK_ComboInd As String
        Public AP_LINK_説明 As Boolean
        Public AP_LINK_スケジュール使用 As Boolean
        Public AP_MEMO_FONTNAME As String
        Public AP_MEMO_FONTSIZE As Single
        Public AP_MEMO_FONTSTYLE As FontStyle
        Public AP_MEMO_ComboInd As String
        Public AP_MEMO_折返し As Boolean
        Public HK_Ctl As Boolean
        Public HK_ALT As Boolean
        Public HK_Shift As Boolean
        Public HK_Code As Integer
        Public HK_Ctl2 As Boolean
        Public HK_ALT2 As Boolean
        Public HK_Shift2 As Boolean
        Public HK_Code2 As Integer
        Public AP_INI_POS As Single
        Public AP_BACKUP_POS As Single
        Public AP_DATA_POS As Single
        Public AP_DATA_MONBAK As Boolean
        Public AP_DATA_ENC As Boolean
        Public AP_DATA_ENC_PASSWORD As String
        Public AP_DATA_PATH As String
        Public AP_DATA_FTP As Boolean
        Public AP_DATA_FTP_USER As String
        Public AP_DATA_FTP_PASS As String
        Public AP_DATA_FTP_PATH As String
        Public AP_DATA_AUTOSAVE_SPAN As Single
        Public AP_OPT_SERCH_SELECT_ACT As Single
    End Structure
    ''' <summary>
    ''' スケジュール確認処理
    ''' </summary>
    ''' <param name="bl確認済"></param>
    ''' <param name="SJ_RB選択"></param>
    ''' <param name="SJ_日付"></param>
    ''' <param name="SJ_コンボ選択"></param>
    ''' <param name="d前回日時"></param>
    ''' <remarks></remarks>
    Private Sub スケジュール確認(ByRef bl確認済 As Boolean, ByVal SJ_RB選択 As Integer, ByVal SJ_日付 As String, ByVal SJ_コンボ選択 As Integer, ByVal d前回日時 As DateTime)
        ' Finds the most recent due date for the chosen mode and clears bl確認済 when that date falls
        ' after d前回日時 and is not after today. The routine can only clear the flag; it sets the
        ' flag only in the no-schedule case.
        Dim dt確認日時 As Date
        Dim i曜日 As Int16
        ' With no schedule the link counts as confirmed. A link that is already unconfirmed stays
        ' that way, because there is nothing further to clear.
        If SJ_RB選択 = E_SJ_RB_SELECT.指定なし Then bl確認済 = True : Exit Sub
        If bl確認済 = False Then Exit Sub
        Select Case SJ_RB選択
            Case E_SJ_RB_SELECT.指定日 '固定日付の時
                ' If SJ_日付 is not a date, dt確認日時 keeps the default Date, which can never be later
                ' than d前回日時, so the link never comes due.
                If IsDate(SJ_日付) Then dt確認日時 = SJ_日付
            Case E_SJ_RB_SELECT.毎週 '何曜日の時 (0:日曜日 = vb1)
                ' DayOfWeek counts from 0 for Sunday, as does the combo index. Today Wednesday (3)
                ' with Friday (5) gives -2, then 5, and five days back lands on last Friday. A
                ' match gives 0, meaning today.
                i曜日 = Now.DayOfWeek - SJ_コンボ選択
                If i曜日 < 0 Then i曜日 = 7 + i曜日
                dt確認日時 = DateAdd(DateInterval.Day, -i曜日, Now)
            Case E_SJ_RB_SELECT.毎月 '毎月日付の時
                ' The combo index is zero-based, so index 9 means the 10th. Before the 10th, the
                ' 10th of the previous month is used; a day that month lacks rolls into this one.
                If Now.Day >= SJ_コンボ選択 + 1 Then
                    dt確認日時 = CDate(Now.Year & "/" & Now.Month & "/" & SJ_コンボ選択 + 1)
                Else
                    dt確認日時 = DateSerial(DateAdd(DateInterval.Month, -1, Now).Year, DateAdd(DateInterval.Month, -1, Now).Month, SJ_コンボ選択 + 1)
                End If
            ' Combo 0 checks the 5th, 15th and 25th; combo 1 checks the 1st and 16th. Each takes
            ' the latest checkpoint not after today. For example, on the 12th with combo 0 the 5th
            ' is used, and on the 3rd the previous month's 25th.
            Case E_SJ_RB_SELECT.その他 'なんて呼ぶの？
                Select Case SJ_コンボ選択
                    Case 0
                        If Now.Day >= 25 Then
                            dt確認日時 = CDate(Now.Year & "/" & Now.Month & "/25")
                        ElseIf Now.Day >= 15 Then
                            dt確認日時 = CDate(Now.Year & "/" & Now.Month & "/15")
                        ElseIf Now.Day >= 5 Then
                            dt確認日時 = CDate(Now.Year & "/" & Now.Month & "/05")
                        Else
                            dt確認日時 = CDate(DateAdd(DateInterval.Month, -1, Now).Year & "/" & _
                                                DateAdd(DateInterval.Month, -1, Now).Month & "/25")
                        End If
                    Case 1
                        If Now.Day >= 16 Then
                            dt確認日時 = CDate(Now.Year & "/" & Now.Month & "/16")
                        ElseIf Now.Day >= 1 Then
                            dt確認日時 = CDate(Now.Year & "/" & Now.Month & "/01")
                        Else
                            dt確認日時 = CDate(DateAdd(DateInterval.Month, -1, Now).Year & "/" & _
                                                DateAdd(DateInterval.Month, -1, Now).Month & "/16")
                        End If
                End Select
        End Select
        ' The yyyyMMdd strings sort like dates, so the time of day is ignored. For example, if the
        ' link was confirmed on the 3rd, the checkpoint is the 5th and today is the 6th, it is
        ' due. If it was confirmed on the 5th itself, it is not.
        If Format(dt確認日時, "yyyyMMdd") > Format(d前回日時, "yyyyMMdd") And _
                    Format(Now, "yyyyMMdd") >= Format(dt確認日時, "yyyyMMdd") Then
            bl確認済 = False
        End If
    End Sub
    ''' <summary>
    ''' Only turning schedule use off does anything. It resets every entry in gリンク情報 and every grid
    ''' row to no schedule and confirmed, so neither the data nor the screen keeps a pending
    ''' reminder.
    ''' </summary>
    Private Sub スケジュール変更時制御(ByVal blスケジュール使用 As Boolean)
        If blスケジュール使用 = False Then
            For Each fLink As _Cリンク情報 In gリンク情報
                fLink.SJ_RB選択 = E_SJ_RB_SELECT.指定なし
                fLink.SJ_確認済 = True
            Next
            With FDGV_Link
                For Each dgvRowData As DataGridViewRow In .Rows
                    dgvRowData.Cells(G_DGV_SJ_RB選択).Value = E_SJ_RB_SELECT.指定なし
                    dgvRowData.Cells(G_DGV_SJ_済).Value = True
                Next
            End With
            コンボ内スケジュール残処理()
        End If
    End Sub
    Public ReadOnly Property Getメモ変更有無() As Boolean
        Get
            Return g変更M
        End Get
    End Property
    Public ReadOnly Property Getリンク変更有無() As Boolean
        Get
            Return Me.g変更L
        End Get
    End Property
    ''' <summary>
    ''' A custom folder applies only when it is selected and non-empty; otherwise the settings
    ''' folder is used. A separator is added when missing, so C:\Data and C:\Data\ both lead to
    ''' C:\Data\ plus the title and L.dat.
    ''' </summary>
    Private ReadOnly Property GetリンクファイルPath()
        Get
            If gINI情報.AP_DATA_POS = C_設定.POS.EXE直下 Then
                Return EXE直下_リンク
            ElseIf gINI情報.AP_DATA_POS = C_設定.POS.任意 And Not gINI情報.AP_DATA_PATH = "" Then
                If Not gINI情報.AP_DATA_PATH.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                    Return gINI情報.AP_DATA_PATH & System.IO.Path.DirectorySeparatorChar & My.Application.Info.Title & "L.dat"
                Else
                    Return gINI情報.AP_DATA_PATH & My.Application.Info.Title & "L.dat"
                End If
            Else
                Return GetSettingPath() & My.Application.Info.Title & "L.dat"
            End If
        End Get
    End Property
    Public Overloads ReadOnly Property EXE直下_リンク()
        Get
            Return GetExePath() & My.Application.Info.Title & "L.dat"
        End Get
    End Property
    ''' <summary>
    ''' Uses the same rules as the link path, with M.dat. Passing True forces the EXE folder
    ''' whatever the settings say.
    ''' </summary>
    Private Overloads ReadOnly Property GetメモファイルPath(Optional ByVal blEXE直下 As Boolean = False) '現在有効メモファイルパス取得
        Get
            If gINI情報.AP_DATA_POS = C_設定.POS.EXE直下 Or (blEXE直下) Then
                Return EXE直下_メモ
            ElseIf gINI情報.AP_DATA_POS = C_設定.POS.任意 And Not gINI情報.AP_DATA_PATH = "" Then
                If Not gINI情報.AP_DATA_PATH.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                    Return gINI情報.AP_DATA_PATH & System.IO.Path.DirectorySeparatorChar & My.Application.Info.Title & "M.dat"
                Else
                    Return gINI情報.AP_DATA_PATH & My.Application.Info.Title & "M.dat"
                End If
            Else
                Return GetSettingPath() & My.Application.Info.Title & "M.dat"
            End If
        End Get
    End Property
    Public ReadOnly Property EXE直下_メモ()
        Get
            Return GetExePath() & My.Application.Info.Title & "M.dat"
        End Get
    End Property
    ''' <summary>
    ''' Only the EXE folder or the settings folder is used; AP_DATA_PATH plays no part.
    ''' SavePath.month appends an underscore and the previous month as yyyyMM, so a run in January
    ''' is stamped with the prior December.
    ''' </summary>
    Private ReadOnly Property GetリンクバックアップPath(Optional ByVal iFlg As Integer = 0)
        Get
            Dim strAdd As String = ""
            If iFlg = SavePath.month Then strAdd = "_" & Format(DateAdd(DateInterval.Month, -1, Now), "yyyyMM")
            If gINI情報.AP_BACKUP_POS = C_設定.POS.EXE直下 Then
                Return EXE直下_リンクバックアップ(strAdd)
            Else
                Return GetSettingPath() & My.Application.Info.Title & "L" & strAdd & ".bak"
            End If
        End Get
    End Property
    Public ReadOnly Property EXE直下_リンクバックアップ(Optional ByVal strAdd As String = "")
        Get
            Return GetExePath() & My.Application.Info.Title & "L" & strAdd & ".bak"
        End Get
    End Property
    Private ReadOnly Property GetメモバックアップPath(Optional ByVal iFlg As Integer = 0)
        Get
            Dim strAdd As String = ""
            If iFlg = SavePath.month Then strAdd = "_" & Format(DateAdd(DateInterval.Month, -1, Now), "yyyyMM")
            If gINI情報.AP_BACKUP_POS = C_設定.POS.EXE直下 Then
                Return EXE直下_メモバックアップ(strAdd)
            Else
                Return GetSettingPath() & My.Application.Info.Title & "M" & strAdd & ".bak"
            End If
        End Get
    End Property
    Public ReadOnly Property EXE直下_メモバックアップ(Optional ByVal strAdd As String = "")
        Get
            Return GetExePath() & My.Application.Info.Title & "M" & strAdd & ".bak"
        End Get
    End Property
    ''' <summary>
    ''' Only the file name of the local path is kept and is appended as is. The FTP path must
    ''' therefore carry its own trailing separator: "dir/" with a local AppL.dat gives
    ''' "dir/AppL.dat".
    ''' </summary>
    Private Function getファイルパス(ByVal strPath As String, ByVal str別FileName As String) As String
        Dim strRet As String = strPath
        strRet += System.IO.Path.GetFileName(str別FileName)
        Return strRet
    End Function
    ''' <summary>
    ''' Returns True without uploading when FTP is off. Returns False when a credential is blank in
    ''' both the argument and the settings, or on an exception, with its message placed in ErrMsg.
    ''' </summary>
    Private Function FTPアップロード(ByRef ErrMsg As String, Optional ByVal strFTPUser As String = "", Optional ByVal strFTPPass As String = "", Optional ByVal strFTPPath As String = "") As Boolean
        FTPアップロード = False
        Try
            If gINI情報.AP_DATA_FTP Then
                ' Everything after Then on a single-line If is conditional. So the settings value
                ' is used, and checked, only when the argument was blank, and a non-blank argument
                ' always wins.
                If strFTPUser = "" Then strFTPUser = gINI情報.AP_DATA_FTP_USER : If strFTPUser = "" Then Exit Function
                If strFTPPass = "" Then strFTPPass = gINI情報.AP_DATA_FTP_PASS : If strFTPPass = "" Then Exit Function
                If strFTPPath = "" Then strFTPPath = gINI情報.AP_DATA_FTP_PATH : If strFTPPath = "" Then Exit Function
                Dim strPath As String = GetリンクファイルPath
                ' A missing link file counts as success, so the memo upload still runs; the memo
                ' file gets no such existence check.
                If Not System.IO.File.Exists(strPath) Then
                    FTPアップロード = True
                Else
                    Dim str別FilePath As String = getファイルパス(strFTPPath, strPath)
                    FTPアップロード = XmFTP_Up(str別FilePath, strPath, strFTPUser, strFTPPass, ErrMsg)
                End If
                If FTPアップロード = False Then Exit Function
                strPath = Me.GetメモファイルPath()
                Dim str別FilePath2 As String = getファイルパス(strFTPPath, strPath)
                FTPアップロード = XmFTP_Up(str別FilePath2, strPath, strFTPUser, strFTPPass, ErrMsg)
                If FTPアップロード = False Then Exit Function
            End If
            FTPアップロード = True
        Catch ex As Exception
            ErrMsg = ex.Message
        End Try
    End Function
    Public Function Xm保存処理(ByRef ErrMsg As String) As Boolean
        Try
            Xm保存処理 = False
            Me.Cursor = Cursors.WaitCursor
            Dim bl保存 As Boolean = True
            If FCB_リンク一覧.Items.Count > 0 Then リンク情報の退避(FCB_リンク一覧.SelectedIndex, -1) : bl保存 = リンク一覧保存()
            ' メモ保存 runs even when the link save failed. bl保存 ends True only if every save that ran
            ' succeeded, and a list with no items skips its save.
            If FCB_Mリンク一覧.Items.Count > 0 Then メモの退避(FCB_Mリンク一覧.SelectedIndex) : bl保存 = メモ保存() And bl保存
            ' A failed save keeps the change marks; its message is the one in the status bar.
            If bl保存 = False Then ErrMsg = TSSL_Err.Text : Exit Try
            画面変更_初期()
            Xm保存処理 = True
        Catch ex As Exception
            ErrMsg = ex.Message
        Finally
            ' Restores the cursor whether the save succeeded, failed or threw.
            Me.Cursor = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' First runs FTPアップロード with settings only, ignoring the arguments. It then uploads the link
    ''' and memo files again, using the arguments or falling back to the settings. Here the link
    ''' file is sent without an existence check.
    ''' </summary>
    Public Function XmFTP送受信(ByRef ErrMsg As String, Optional ByVal strFTPUser As String = "", Optional ByVal strFTPPass As String = "", Optional ByVal strFTPPath As String = "") As Boolean
        XmFTP送受信 = False
        Try
            If FTPアップロード(ErrMsg) = True Then
                If strFTPUser = "" Then strFTPUser = gINI情報.AP_DATA_FTP_USER : If strFTPUser = "" Then Exit Function
                If strFTPPass = "" Then strFTPPass = gINI情報.AP_DATA_FTP_PASS : If strFTPPass = "" Then Exit Function
                If strFTPPath = "" Then strFTPPath = gINI情報.AP_DATA_FTP_PATH : If strFTPPath = "" Then Exit Function
                Dim strPath As String = GetリンクファイルPath
                Dim str別FilePath As String = getファイルパス(strFTPPath, strPath)
                XmFTP送受信 = XmFTP_Up(str別FilePath, strPath, strFTPUser, strFTPPass, ErrMsg)
                If XmFTP送受信 = False Then Exit Function
                strPath = Me.GetメモファイルPath()
                str別FilePath = getファイルパス(strFTPPath, strPath)
                XmFTP送受信 = XmFTP_Up(str別FilePath, strPath, strFTPUser, strFTPPass, ErrMsg)
                If XmFTP送受信 = False Then Exit Function
            Else
                Exit Function
            End If
            XmFTP送受信 = True
        Catch ex As Exception
            ErrMsg = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' The stop checks come after the start check, so a forced stop wins even on a call that just
    ''' started the timer. A negative span neither starts nor stops the timer. Starting records the
    ''' time in gdt待機時間 and is skipped while gblタイマ実行 is already set.
    ''' </summary>
    Private Sub タイマー制御(Optional ByVal bl強制停止 As Boolean = False)
        If gblタイマ実行 = False And gINI情報.AP_DATA_AUTOSAVE_SPAN > 0 Then
            gdt待機時間 = Now
            gblタイマ実行 = True
            Timer1.Start()
        End If
        If gINI情報.AP_DATA_AUTOSAVE_SPAN = 0 Then
            gblタイマ実行 = False
            Timer1.Stop()
        End If
        If bl強制停止 = True Then
            gblタイマ実行 = False
            Timer1.Stop()
        End If
    End Sub
End Class
