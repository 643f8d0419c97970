' Loads and saves the main form's settings (window position and size, opacity, memo and launcher
' display options, two hotkeys, and data, backup and FTP options) between an INI file and an INI情報
' structure through Win32 private-profile calls. Reading first seeds an empty file with defaults
' through INIファイルの初期化, then reads each key with an empty default, so an absent key leaves the
' structure's field as it was or applies a fixed fallback. Writing stores every field as text, and
' booleans must come back as exactly "True" for the reader to restore them. ホットキー設定 registers the
' memo and launcher hotkeys from loaded settings and labels the tabs and status labels with text
' from ホットキー名取得. The 画面変更 methods bold or reset those status labels and set or clear the g変更M and
' g変更L flags.
Imports System.Text

Partial Public Class A_メイン
    Inherits System.Windows.Forms.Form

#Region "定数宣言"

    'INIファイルキー情報
    Const INI_FormPoint As String = "FormPoint"
    ''' <summary>
    ''' Section names are shared by reader and writer; renaming one makes the reader miss values
    ''' already saved under the old section.
    ''' </summary>
    Const INI_FormSize As String = "FormSize"
    Const INI_FormSet As String = "FormSet"
    Const INI_HOTKEY As String = "HotKey"
    Const INI_DATA As String = "Data"
#End Region

#Region "変数宣言"
    'フォームロード終了
    'メモ変更
    'ランチャ変更
    'INI情報クラス
#End Region


#Region "INI管理関数"
    'INI読込
    ''' <summary>
    ''' INIファイルの内容を構造体へ設定
    ''' </summary>
    ''' <param name="IniFileName">iniファイルフルパス</param>
    ''' <param name="sINI情報">セットする構造体</param>
    Public Function INIファイル読込(ByVal IniFileName As String, ByRef sINI情報 As INI情報) As Boolean
        ' One buffer is reused for every key; its capacity is passed as the buffer size, so a
        ' value longer than 256 characters comes back cut short.
        Dim val As StringBuilder = New StringBuilder()
        val.Capacity = 256
        Dim strErr As String

        Dim strH As String = ""
        Dim strW As String = ""
        Dim iRet As Integer

        ' Runs before the error handler is armed, and seeds an empty file from the global gINI情報
        ' rather than from the sINI情報 parameter.
        INIファイルの初期化(IniFileName, gINI情報)
        INIファイル読込 = False
        ' From here on, any runtime error jumps to ErrPrc, which reports it and returns False.
        On Error GoTo ErrPrc
        'フォーム情報
        '位置
        iRet = GetPrivateProfileString(INI_FormPoint, "Xpos", "", val, val.Capacity, IniFileName)
        ' A position is taken only when the key is present and FBXStrToCur gives 0 or more;
        ' otherwise AP_LEFT and AP_TOP keep the values the caller passed in.
        If val.ToString = "" = False And M_共通関数.FBXStrToCur(val.ToString) >= 0 Then sINI情報.AP_LEFT = val.ToString
        iRet = GetPrivateProfileString(INI_FormPoint, "Ypos", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False And M_共通関数.FBXStrToCur(val.ToString) >= 0 Then sINI情報.AP_TOP = val.ToString
        '幅
        iRet = GetPrivateProfileString(INI_FormSize, "Width", "", val, val.Capacity, IniFileName)
        ' Width and height are read into temporaries first, because the buffer is overwritten by
        ' the next read; each is applied only if non-empty.
        strW = val.ToString
        '高さ
        iRet = GetPrivateProfileString(INI_FormSize, "Height", "", val, val.Capacity, IniFileName)
        strH = val.ToString

        If strW <> "" Then sINI情報.AP_SIZE.Width = FBXStrToCur(strW)
        If strH <> "" Then sINI情報.AP_SIZE.Height = FBXStrToCur(strH)
        '透過
        iRet = GetPrivateProfileString(INI_FormSet, "Opacity", "", val, val.Capacity, IniFileName)
        ' An opacity that FBXStrToCur turns into 0 or less, including a missing key, falls back to
        ' 95.
        If M_共通関数.FBXStrToCur(val.ToString) > 0 = True Then sINI情報.AP_透過 = FBXStrToCur(val.ToString) Else sINI情報.AP_透過 = 95
        'ウィンドウ
        iRet = GetPrivateProfileString(INI_FormSet, "WindowState", "", val, val.Capacity, IniFileName)
        ' A missing WindowState means Normal; any other text is converted to a number and stored
        ' as the state.
        If val.ToString = "" = True Then sINI情報.AP_WINDOWSTATE = System.Windows.Forms.FormWindowState.Normal Else sINI情報.AP_WINDOWSTATE = FBXStrToCur(val.ToString)
        'FORMのタブインデックス
        iRet = GetPrivateProfileString(INI_FormSet, "FormIndex", "", val, val.Capacity, IniFileName)
        ' Stored unconditionally, so a missing key sets AP_INDEX to an empty string.
        sINI情報.AP_INDEX = val.ToString
        'FORMのタブタイトルを色つける
        iRet = GetPrivateProfileString(INI_FormSet, "TabTitle", "", val, val.Capacity, IniFileName)
        ' Only the exact text "True" gives True; "true", "False" or a missing key all give False.
        sINI情報.AP_TABTITLE = IIf(val.ToString = "True", True, False)
        'メモコンボインデックス
        iRet = GetPrivateProfileString(INI_FormSet, "MComboInd", "", val, val.Capacity, IniFileName)
        ' A missing memo combo index becomes 0, the first entry.
        If val.ToString = "" = True Then sINI情報.AP_MEMO_ComboInd = 0 Else sINI情報.AP_MEMO_ComboInd = FBXStrToCur(val.ToString)
        'メモフォント名
        iRet = GetPrivateProfileString(INI_FormSet, "FontName", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_MEMO_FONTNAME = val.ToString
        'メモフォントサイズ
        iRet = GetPrivateProfileString(INI_FormSet, "FontSize", "", val, val.Capacity, IniFileName)
        If M_共通関数.FBXStrToCur(val.ToString) > 0 = True Then sINI情報.AP_MEMO_FONTSIZE = FBXStrToCur(val.ToString)
        'メモフォントスタイル
        iRet = GetPrivateProfileString(INI_FormSet, "FontStyle", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_MEMO_FONTSTYLE = FBXStrToCur(val.ToString)
        'メモ折り返し
        iRet = GetPrivateProfileString(INI_FormSet, "MWordWrap", "", val, val.Capacity, IniFileName)
        sINI情報.AP_MEMO_折返し = IIf(val.ToString = "True", True, False)

        'リンクコンボインデックス
        iRet = GetPrivateProfileString(INI_FormSet, "LComboInd", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = True Then sINI情報.AP_LINK_ComboInd = 0 Else sINI情報.AP_LINK_ComboInd = FBXStrToCur(val.ToString)
        'リンクスプリット
        iRet = GetPrivateProfileString(INI_FormSet, "LinkSplit", "", val, val.Capacity, IniFileName)
        ' A positive split value is kept; zero, a negative value or a missing key stores an empty
        ' string.
        If M_共通関数.FBXStrToCur(val.ToString) > 0 = True Then sINI情報.AP_LINK_SPLIT = FBXStrToCur(val.ToString) Else sINI情報.AP_LINK_SPLIT = ""
        'リンク説明表示
        iRet = GetPrivateProfileString(INI_FormSet, "LinkExp", "", val, val.Capacity, IniFileName)
        sINI情報.AP_LINK_説明 = IIf(val.ToString = "True", True, False)
        'リンクスケジュール取込
        iRet = GetPrivateProfileString(INI_FormSet, "LinkSchedule", "", val, val.Capacity, IniFileName)
        gINI情報.AP_LINK_スケジュール使用 = IIf(val.ToString = "True", True, False)

        'HOTKEY
        iRet = GetPrivateProfileString(INI_HOTKEY, "CODE", "", val, val.Capacity, IniFileName)
        ' The modifier flags are read only when CODE exists, so without a saved key code the
        ' Ctl/Alt/Shift fields keep their incoming values.
        If val.ToString = "" = False Then
            sINI情報.HK_Code = FBXStrToCur(val.ToString)
            iRet = GetPrivateProfileString(INI_HOTKEY, "CTL", "", val, val.Capacity, IniFileName)
            sINI情報.HK_Ctl = IIf(val.ToString = "True", True, False)
            iRet = GetPrivateProfileString(INI_HOTKEY, "ALT", "", val, val.Capacity, IniFileName)
            sINI情報.HK_ALT = IIf(val.ToString = "True", True, False)
            iRet = GetPrivateProfileString(INI_HOTKEY, "SHIFT", "", val, val.Capacity, IniFileName)
            sINI情報.HK_Shift = IIf(val.ToString = "True", True, False)
        End If
        ' Same rule for the launcher hotkey: MCTL/MALT/MSHIFT are read only when MCODE is present.
        iRet = GetPrivateProfileString(INI_HOTKEY, "MCODE", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then
            sINI情報.HK_Code2 = FBXStrToCur(val.ToString)
            iRet = GetPrivateProfileString(INI_HOTKEY, "MCTL", "", val, val.Capacity, IniFileName)
            sINI情報.HK_Ctl2 = IIf(val.ToString = "True", True, False)
            iRet = GetPrivateProfileString(INI_HOTKEY, "MALT", "", val, val.Capacity, IniFileName)
            sINI情報.HK_ALT2 = IIf(val.ToString = "True", True, False)
            iRet = GetPrivateProfileString(INI_HOTKEY, "MSHIFT", "", val, val.Capacity, IniFileName)
            sINI情報.HK_Shift2 = IIf(val.ToString = "True", True, False)
        End If

        'データ内容
        'データPOS
        iRet = GetPrivateProfileString(INI_DATA, "DATAPOS", "", val, val.Capacity, IniFileName)
        ' The data section applies a value only when its key is non-empty, leaving the caller's
        ' defaults otherwise.
        If val.ToString = "" = False Then sINI情報.AP_DATA_POS = FBXStrToCur(val.ToString)
        'バックアップPOS
        iRet = GetPrivateProfileString(INI_DATA, "BACKUPPOS", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_BACKUP_POS = FBXStrToCur(val.ToString)
        '起動時にバックアップ保存
        iRet = GetPrivateProfileString(INI_DATA, "MONBAK", "", val, val.Capacity, IniFileName)
        ' A present key that is not exactly "True" sets False; an absent key leaves the field
        ' untouched.
        If val.ToString = "" = False Then sINI情報.AP_DATA_MONBAK = IIf(val.ToString = "True", True, False)
        '暗号するかどうか
        iRet = GetPrivateProfileString(INI_DATA, "ENC", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_DATA_ENC = IIf(val.ToString = "True", True, False)
        'パスワードは
        iRet = GetPrivateProfileString(INI_DATA, "ENC_PASSWOR", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_DATA_ENC_PASSWORD = val.ToString
        'データPath
        iRet = GetPrivateProfileString(INI_DATA, "DATAPATH", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_DATA_PATH = val.ToString
        'FTPアップダウン
        iRet = GetPrivateProfileString(INI_DATA, "FTP", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_DATA_FTP = IIf(val.ToString = "True", True, False)
        'FTPUSER
        iRet = GetPrivateProfileString(INI_DATA, "FTP_USER", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_DATA_FTP_USER = val.ToString
        'FTPPASS
        iRet = GetPrivateProfileString(INI_DATA, "FTP_PASS", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_DATA_FTP_PASS = val.ToString
        'FTPPATH
        iRet = GetPrivateProfileString(INI_DATA, "FTP_PATH", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_DATA_FTP_PATH = val.ToString
        'データ自動保存間隔
        iRet = GetPrivateProfileString(INI_DATA, "DATA_AUTOSAVE", "", val, val.Capacity, IniFileName)
        If val.ToString = "" = False Then sINI情報.AP_DATA_AUTOSAVE_SPAN = FBXStrToCur(val.ToString)


        ' Reached only when every read above finished without a runtime error.
        INIファイル読込 = True
        Exit Function
' The error text goes to the status strip and a message box, and gErr is raised so other code can
' see a failure occurred.
ErrPrc:
        strErr = Err.Description
        gErr = True
        TSSL_Err.Text = strErr
        INIファイル読込 = False
        MsgBox(strErr, vbOKOnly, Me.Text)
        Exit Function
    End Function
    'INI書込
    ''' <summary>
    ''' 構造体の内容をini書込
    ''' </summary>
    ''' <param name="IniFileName">iniファイルフルパス</param>
    ''' <param name="sINI情報">内容の構造体</param>
    Public Function INIファイル書込(ByVal IniFileName As String, ByVal sINI情報 As INI情報) As Boolean
        Dim strErr As String
        Dim iRet As Integer
        ' Creates the folder returned by GetSettingPath if it is absent, before any key is
        ' written.
        Dim d As New System.IO.DirectoryInfo(GetSettingPath)
        If d.Exists = False Then d.Create()

        Dim val As StringBuilder = New StringBuilder()
        val.Capacity = 256

        ' The result stays False unless every write below completes; a runtime error jumps to
        ' ErrPrc.
        INIファイル書込 = False
        On Error GoTo ErrPrc
        'フォーム情報
        '位置
        iRet = WritePrivateProfileString(INI_FormPoint, "Xpos", sINI情報.AP_LEFT, IniFileName)
        ' Every field is written each time, so a field left empty or at its default overwrites
        ' whatever the file held.
        iRet = WritePrivateProfileString(INI_FormPoint, "Ypos", sINI情報.AP_TOP, IniFileName)
        '幅
        iRet = WritePrivateProfileString(INI_FormSize, "Width", sINI情報.AP_SIZE.Width, IniFileName)
        '高さ
        iRet = WritePrivateProfileString(INI_FormSize, "Height", sINI情報.AP_SIZE.Height, IniFileName)
        '透過
        iRet = WritePrivateProfileString(INI_FormSet, "Opacity", sINI情報.AP_透過, IniFileName)
        'ウィンドウ
        iRet = WritePrivateProfileString(INI_FormSet, "WindowState", sINI情報.AP_WINDOWSTATE, IniFileName)
        'FORMのタブインデックス
        iRet = WritePrivateProfileString(INI_FormSet, "FormIndex", sINI情報.AP_INDEX, IniFileName)
        'FORMのタブタイトルを色つける
        iRet = WritePrivateProfileString(INI_FormSet, "TabTitle", sINI情報.AP_TABTITLE, IniFileName)
        'メモフォント名
        iRet = WritePrivateProfileString(INI_FormSet, "FontName", sINI情報.AP_MEMO_FONTNAME, IniFileName)
        'メモフォントサイズ
        iRet = WritePrivateProfileString(INI_FormSet, "FontSize", sINI情報.AP_MEMO_FONTSIZE, IniFileName)
        'メモフォントスタイル
        iRet = WritePrivateProfileString(INI_FormSet, "FontStyle", sINI情報.AP_MEMO_FONTSTYLE, IniFileName)
        'メモコンボインデックス
        iRet = WritePrivateProfileString(INI_FormSet, "MComboInd", sINI情報.AP_MEMO_ComboInd, IniFileName)
        'メモ折り返し
        iRet = WritePrivateProfileString(INI_FormSet, "MWordWrap", sINI情報.AP_MEMO_折返し, IniFileName)
        'リンクスプリット
        iRet = WritePrivateProfileString(INI_FormSet, "LinkSplit", sINI情報.AP_LINK_SPLIT, IniFileName)
        'リンクコンボインデックス
        iRet = WritePrivateProfileString(INI_FormSet, "LComboInd", sINI情報.AP_LINK_ComboInd, IniFileName)
        'リンク説明表示
        iRet = WritePrivateProfileString(INI_FormSet, "LinkExp", sINI情報.AP_LINK_説明, IniFileName)
        'リンクスケジュール取込
        iRet = WritePrivateProfileString(INI_FormSet, "LinkSchedule", sINI情報.AP_LINK_スケジュール使用, IniFileName)

        'HOTKEY
        iRet = WritePrivateProfileString(INI_HOTKEY, "CTL", sINI情報.HK_Ctl, IniFileName)
        ' Booleans must reach the file as the text True, since the reader compares against exactly
        ' "True".
        iRet = WritePrivateProfileString(INI_HOTKEY, "ALT", sINI情報.HK_ALT, IniFileName)
        iRet = WritePrivateProfileString(INI_HOTKEY, "SHIFT", sINI情報.HK_Shift, IniFileName)
        ' Reading loads the modifiers only when CODE is non-empty, so CODE must be written for the
        ' modifiers to be read back.
        iRet = WritePrivateProfileString(INI_HOTKEY, "CODE", sINI情報.HK_Code, IniFileName)

        ' The launcher hotkey uses the same layout with an M prefix on each key.
        iRet = WritePrivateProfileString(INI_HOTKEY, "MCTL", sINI情報.HK_Ctl2, IniFileName)
        iRet = WritePrivateProfileString(INI_HOTKEY, "MALT", sINI情報.HK_ALT2, IniFileName)
        iRet = WritePrivateProfileString(INI_HOTKEY, "MSHIFT", sINI情報.HK_Shift2, IniFileName)
        iRet = WritePrivateProfileString(INI_HOTKEY, "MCODE", sINI情報.HK_Code2, IniFileName)

        'データ設定
        'データPOS
        iRet = WritePrivateProfileString(INI_DATA, "DATAPOS", sINI情報.AP_DATA_POS, IniFileName)
        'バックアップPOS
        iRet = WritePrivateProfileString(INI_DATA, "BACKUPPOS", sINI情報.AP_BACKUP_POS, IniFileName)
        '起動時にバックアップ保存
        iRet = WritePrivateProfileString(INI_DATA, "MONBAK", sINI情報.AP_DATA_MONBAK, IniFileName)
        '暗号するかどうか
        iRet = WritePrivateProfileString(INI_DATA, "ENC", sINI情報.AP_DATA_ENC, IniFileName)
        'パスワードは
        iRet = WritePrivateProfileString(INI_DATA, "ENC_PASSWOR", sINI情報.AP_DATA_ENC_PASSWORD, IniFileName)
        'データPath
        iRet = WritePrivateProfileString(INI_DATA, "DATAPATH", sINI情報.AP_DATA_PATH, IniFileName)
        'FTPアップダウン
        iRet = WritePrivateProfileString(INI_DATA, "FTP", sINI情報.AP_DATA_FTP, IniFileName)
        'FTPUSER
        iRet = WritePrivateProfileString(INI_DATA, "FTP_USER", sINI情報.AP_DATA_FTP_USER, IniFileName)
        'FTPPASS
        iRet = WritePrivateProfileString(INI_DATA, "FTP_PASS", sINI情報.AP_DATA_FTP_PASS, IniFileName)
        'FTPPATH
        iRet = WritePrivateProfileString(INI_DATA, "FTP_PATH", sINI情報.AP_DATA_FTP_PATH, IniFileName)
        'データ自動保存間隔
        iRet = WritePrivateProfileString(INI_DATA, "DATA_AUTOSAVE", sINI情報.AP_DATA_AUTOSAVE_SPAN, IniFileName)

        ' Returns True only when all writes ran without a runtime error; return codes in iRet are
        ' not checked.
        INIファイル書込 = True
        Exit Function
' Mirrors the reader's handler: sets gErr, shows the text in TSSL_Err and a message box, and
' returns False.
ErrPrc:
        strErr = Err.Description
        gErr = True
        TSSL_Err.Text = strErr
        INIファイル書込 = False
        MsgBox(strErr, vbOKOnly, Me.Text)
        Exit Function
    End Function
    'INI初期化
    ''' <summary>
    ''' 空のINIファイル（初回起動時）へ構造体の既定値を書込
    ''' </summary>
    ''' <param name="IniFileName">iniファイルフルパス</param>
    ''' <param name="sINI情報">既定値の構造体</param>
    Private Sub INIファイルの初期化(ByVal IniFileName As String, ByVal sINI情報 As INI情報)
        ' Seeds defaults only for a zero-length file; the file must already exist, because
        ' FileInfo.Length throws when it does not.
        If New System.IO.FileInfo(IniFileName).Length = 0 Then
            ' Any write error is reported through INIファイル書込's own handler and is not passed back
            ' to the caller.
            INIファイル書込(IniFileName, sINI情報)
        End If
    End Sub
#End Region

#Region "DLL利用関数"
    ''' <summary>
    ''' Registers the memo hotkey and, if it differs, the launcher hotkey, against this form's
    ''' window handle, then labels the tabs and status labels with their key names.
    ''' </summary>
    Private Sub ホットキー設定(clsINI情報 As INI情報)
        Dim RegKey As String = ""
        Dim RegKey2 As String = ""
        Dim KeyName As String = ""
        ' The modifier value is a bit sum, Alt 1, Ctrl 2 and Shift 4, as RegisterHotKey expects;
        ' for example, Ctrl+Shift gives 2 + 4 = 6.
        Dim wkinteger As Integer = 0 '修飾キー判断用
        If clsINI情報.HK_Ctl = True Then
            wkinteger += 2
        End If
        If clsINI情報.HK_ALT = True Then
            wkinteger += 1
        End If
        If clsINI情報.HK_Shift = True Then
            wkinteger += 4
        End If
        'GlobalHotkeyのカウント番号をキーの代わりにする
        hotkeyID = GlobalAddAtom(System.Guid.NewGuid.ToString)
        ' The atom from a fresh GUID string serves as the hotkey ID stored in hotkeyID; the
        ' registration's return value is not checked.
        RegisterHotKey(Me.Handle, hotkeyID, wkinteger, clsINI情報.HK_Code)
        'ランチャ
        If (clsINI情報.HK_Ctl = clsINI情報.HK_Ctl2) = False Or _
            (clsINI情報.HK_ALT = clsINI情報.HK_ALT2) = False Or _
            (clsINI情報.HK_Shift = clsINI情報.HK_Shift2) = False Or _
            (clsINI情報.HK_Code = clsINI情報.HK_Code2) = False Then
            ' Reached when the launcher combination differs from the memo one in at least one
            ' modifier or in the key code; an identical combination is registered only once, for
            ' the memo.
            wkinteger = 0
            If clsINI情報.HK_Ctl2 = True Then
                wkinteger += 2
            End If
            If clsINI情報.HK_ALT2 = True Then
                wkinteger += 1
            End If
            If clsINI情報.HK_Shift2 = True Then
                wkinteger += 4
            End If
            ' The launcher gets its own atom, so its ID differs from hotkeyID.
            hotkeyID2 = GlobalAddAtom(System.Guid.NewGuid.ToString)
            RegisterHotKey(Me.Handle, hotkeyID2, wkinteger, clsINI情報.HK_Code2)
        End If

        ' Names are built for both hotkeys even when the launcher one was not registered.
        RegKey = ホットキー名取得(clsINI情報.HK_Ctl, clsINI情報.HK_ALT, clsINI情報.HK_Shift, clsINI情報.HK_Code)
        RegKey2 = ホットキー名取得(clsINI情報.HK_Ctl2, clsINI情報.HK_ALT2, clsINI情報.HK_Shift2, clsINI情報.HK_Code2)

        ' Each label is cleared first, so an empty key name leaves it blank and the tab caption
        ' unchanged.
        TSSL_ホットキー説明M.Text = ""
        If RegKey <> "" Then
            KeyName = "メモ [" & RegKey & "]"
            ' Tab pages are looked up by the keys "FTP_MEMO" and "FTP_LINK"; a missing page makes
            ' this lookup return Nothing.
            TabControl1.TabPages("FTP_MEMO").Text = KeyName
            TSSL_ホットキー説明M.Text = " " & KeyName & " "
        End If
        TSSL_ホットキー説明L.Text = ""
        If RegKey2 <> "" Then
            KeyName = "ランチャ [" & RegKey2 & "]"
            TabControl1.TabPages("FTP_LINK").Text = KeyName
            TSSL_ホットキー説明L.Text = " " & KeyName & " "
        End If
    End Sub
    ''' <summary>
    ''' Builds a display name such as "Ctl + Alt + A" from flags Ctl and Alt with code 65 (Keys.A),
    ''' joining parts with " + ".
    ''' </summary>
    Private Function ホットキー名取得(blCtl As Boolean, blAlt As Boolean, blShift As Boolean, intCode As Integer) As String
        Dim RegKey As String = ""
        If blCtl = True Then RegKey &= "Ctl"
        If blAlt = True Then
            If RegKey <> "" Then RegKey &= " + "
            RegKey &= "Alt"
        End If
        If blShift = True Then
            If RegKey <> "" Then RegKey &= " + "
            RegKey &= "Shift"
        End If
        ' The integer code is cast to the Keys enum only to get its name text.
        Dim h As Keys = intCode
        If h.ToString = "" = False Then
            ' Only codes from Keys.A to Keys.Z are added; a digit or function key yields just the
            ' modifier names, or an empty string if there are none.
            If Keys.A <= intCode And intCode <= Keys.Z Then '英字
                If RegKey <> "" Then RegKey &= " + "
                RegKey &= h.ToString
            End If
        End If
        Return RegKey
    End Function
    ''' <summary>
    ''' When bl表示 is True, the tab control's height is set to one pixel less than the status strip's
    ''' Top and the hotkey labels lose their borders; when False, the height grows by 23 pixels and
    ''' the labels get borders on all sides.
    ''' </summary>
    Private Sub タブ表示変更(bl表示 As Boolean)
        Dim wkSize As Size
        wkSize.Width = Me.TabControl1.Size.Width
        If bl表示 = True Then
            wkSize.Height = Me.StatusStrip1.Top - 1
            Me.TSSL_ホットキー説明M.BorderSides = ToolStripStatusLabelBorderSides.None
            Me.TSSL_ホットキー説明L.BorderSides = ToolStripStatusLabelBorderSides.None
        Else
            wkSize.Height = Me.StatusStrip1.Top + 23 - 1
            Me.TSSL_ホットキー説明M.BorderSides = ToolStripStatusLabelBorderSides.All
            Me.TSSL_ホットキー説明L.BorderSides = ToolStripStatusLabelBorderSides.All
        End If
        Me.TabControl1.Size = wkSize
    End Sub
    Private Sub ステータスIME設定()
        '＜StatusをIMEの状態に応じて表示を変更＞
        '     「ああんｱｱﾝAA」・・・・全角ひらがな
        '     「_あ_ン_ア_ン_A_A_Ａ_Ａ」・・・・半角ひらがな
        '     「Ａ」・・・・全角英文字
        '     「_A」・・・・半角英文字
        '
        '欧文・全角 Alpha - Full - 1, 2, 3, 4, 5, 6, 7, 8, 9, a, b, c, x, y, z (Second - Full - A, B, C, X, Y, Z)
        '漢字変換、全角 AlphaFull - Full - Ａ, Ｂ, Ｃ, Ａ, Ｂ, Ｃ
        '漢字変換、半角 Alpha - Half - A, B, C, A, B, C
        '漢字確定、全角 Hiragana - Full - あ, い, う, あ, い, う
        '漢字確定、 半角 Katakana - Full - ｱ, ｲ, ｳ, ｱ, ｲ, ｳ
        '這侑      全角 KatanaKanaFull - Full - ア, イ, ウ, ア, イ, ウ
        If PropagatingImeMode = System.Windows.Forms.ImeMode.Off Or _
           PropagatingImeMode = System.Windows.Forms.ImeMode.Disable Then
            ' Off and Disable both show 【Off】 in black; every other mode is shown in red.
            Me.TSSL_IME.Text = "【Off】"
            Me.TSSL_IME.ForeColor = System.Drawing.Color.Black
        Else
            Me.TSSL_IME.ForeColor = System.Drawing.Color.Red
            ' A mode not listed here, such as NoControl, leaves the label empty while it stays
            ' red.
            Select Case PropagatingImeMode
                Case ImeMode.Alpha
                    Me.TSSL_IME.Text = "【_A】"
                Case System.Windows.Forms.ImeMode.AlphaFull
                    Me.TSSL_IME.Text = "【Ａ】"
                Case System.Windows.Forms.ImeMode.Hiragana
                    Me.TSSL_IME.Text = "【あ】"
                Case System.Windows.Forms.ImeMode.Katakana
                    Me.TSSL_IME.Text = "【ア】"
                Case System.Windows.Forms.ImeMode.KatakanaHalf
                    Me.TSSL_IME.Text = "【_ｱ】"
                Case System.Windows.Forms.ImeMode.On
                    Me.TSSL_IME.Text = "【On】"
                Case Else
                    Me.TSSL_IME.Text = ""
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Restores both hotkey labels to regular weight and clears both change flags, undoing what the
    ''' two update methods below set.
    ''' </summary>
    Private Sub 画面変更_初期()
        Dim Font As System.Drawing.Font
        Font = New System.Drawing.Font(Me.TSSL_ホットキー説明M.Font, System.Drawing.FontStyle.Regular)
        ' A new Font is built from the current one, keeping its family and size, with only the
        ' style replaced.
        Me.TSSL_ホットキー説明M.Font = Font
        Me.TSSL_ホットキー説明M.Invalidate()
        Font = New System.Drawing.Font(Me.TSSL_ホットキー説明L.Font, System.Drawing.FontStyle.Regular)
        Me.TSSL_ホットキー説明L.Font = Font
        Me.TSSL_ホットキー説明L.Invalidate()
        g変更M = False
        g変更L = False
    End Sub

    ''' <summary>
    ''' Bolds the memo label, sets g変更M and calls タイマー制御(False); this is skipped while gStart is
    ''' True unless bl強制 is passed.
    ''' </summary>
    Private Sub 画面変更_メモ更新(Optional ByVal bl強制 As Boolean = False)
        If gStart = False Or bl強制 = True Then
            Dim Font As System.Drawing.Font
            Font = New System.Drawing.Font(Me.TSSL_ホットキー説明M.Font, System.Drawing.FontStyle.Bold)
            Me.TSSL_ホットキー説明M.Font = Font
            g変更M = True

            タイマー制御(False)
        End If
    End Sub
    ''' <summary>
    ''' Launcher counterpart of the memo update: bolds TSSL_ホットキー説明L, sets g変更L and calls
    ''' タイマー制御(False) under the same gStart and bl強制 rule.
    ''' </summary>
    Private Sub 画面変更_ランチャ更新(Optional ByVal bl強制 As Boolean = False)
        If gStart = False Or bl強制 = True Then
            Dim Font As System.Drawing.Font
            Font = New System.Drawing.Font(Me.TSSL_ホットキー説明L.Font, System.Drawing.FontStyle.Bold)
            Me.TSSL_ホットキー説明L.Font = Font
            g変更L = True

            タイマー制御(False)
        End If
    End Sub
#End Region

End Class
