' Implements an options dialog. The owning form fills the public g fields and gOption, then shows
' the dialog. Load copies those values into the controls, and the OK button copies them back.
' Before OK accepts anything, 入力精査 runs test writes to each chosen storage folder. The dialog is
' hidden, not closed, so the caller can read the fields afterwards. gParentForm must be the A_メイン
' instance, because saving, FTP transfer, backup reload and every path lookup go through it.
' Separate buttons add or remove a startup-folder shortcut through WScript.Shell.
Imports System.IO
Public Class C_設定
    ''' <summary>
    ''' Holds the last auto-save value that passed the TextChanged check. When non-numeric text is
    ''' typed, the box is restored from this value.
    ''' </summary>
    Private ms自動保存時間bak As Single

    ''' <summary>
    ''' Alt flag and key code for the hotkey shown in FT_ホットキーM. ホットキー表示 resets and rewrites these
    ''' four fields on every call. gCode holds a code from 65 to 90 (A–Z), or 0 when no letter was
    ''' accepted.
    ''' </summary>
    Public gCtl As Boolean = False
    Public gALT As Boolean = False
    Public gShift As Boolean = False
    Public gCode As Integer
    ''' <summary>
    ''' Takes the form's location at construction time. Load moves the dialog to gLocation, so the
    ''' caller should set it before showing the dialog.
    ''' </summary>
    Public gLocation As System.Drawing.Point = Me.Location
    ''' <summary>
    ''' Second hotkey set, shown in FT_ホットキーL. ホットキー表示2 rewrites these four fields in the same way.
    ''' </summary>
    Public gCtl2 As Boolean = False
    Public gALT2 As Boolean = False
    Public gShift2 As Boolean = False
    Public gCode2 As Integer
    Public g透過 As Integer
    ''' <summary>
    ''' Must be set before the dialog is shown. Load and the font button both read its Name and
    ''' Size.
    ''' </summary>
    Public gFontMemo As System.Drawing.Font
    Public gLINK説明 As Boolean = True
    Public gタブ表示 As Boolean = True
    Public gスケジュール As Boolean = False
    ''' <summary>
    ''' Every call into the main window casts this field to A_メイン. Any other form type makes those
    ''' casts throw.
    ''' </summary>
    Public gParentForm As System.Windows.Forms.Form

    Public gOption As _OPTION
    ''' <summary>
    ''' These values are stored in the Single fields of _OPTION. Load maps them back to radio
    ''' buttons with Select Case.
    ''' </summary>
    Public Enum POS
        ユーザフォルダ
        EXE直下
        任意
    End Enum
    ''' <summary>
    ''' Snapshot of the storage-related settings. option設定 fills it from the controls, and chk保存設定変更
    ''' compares it with the main window's INI情報.
    ''' </summary>
    Public Structure _OPTION
        ''' <summary>
        ''' option設定 only ever stores ユーザフォルダ or EXE直下 here. Only sデータファイル保存先 can also be 任意.
        ''' </summary>
        Public sINI保存先 As Single
        Public sデータファイル保存先 As Single
        Public sバックアップ保存先 As Single
        Public blバックアップ_月ごと As Boolean
        Public blデータファイル暗号 As Boolean
        Public 暗号パスワード As String
        Public データファイルフォルダPath As String
        Public blデータファイルFTP転送 As Boolean
        Public FTP転送_ユーザ As String
        Public FTP転送_パスワード As String
        Public FTP転送_Path As String
        ''' <summary>
        ''' Parsed with FBXStrToCur from the auto-save text box, after FT_自動保存時間_TextChanged has
        ''' normalised that text.
        ''' </summary>
        Public s自動保存時間 As Single
    End Structure
    ''' <summary>
    ''' Returns True only when every check passes. Each failing check uses Exit Function, which
    ''' skips the final assignment, so the function returns its default of False with ErrMsg set.
    ''' The ordering matters: the cheap text checks run before the disk probes.
    ''' </summary>
    Private Function 入力精査(ByRef ErrMsg As String) As Boolean

        Dim blRet As Boolean = False
        Try

            ' An empty or blank folder path is refused only when the 任意 radio is selected. With
            ' the other radios the path is cleared by データファイル_CheckedChanged anyway.
            If (RB_データファイル保存_任意.Checked = True) Then
                If Trim(FT_データファイルフォルダ.Text) = "" Then
                    ErrMsg = "バックアップフォルダが指定されていません。"
                    Exit Function
                End If
            End If

            If (FCH_データファイル_暗号.Checked = True) Then
                If (FT_暗号パスワード.Text = "") Then
                    ErrMsg = "暗号時のパスワードが指定されていません。"
                    Exit Function
                End If
            End If

            ' Write-access probe: OpenOrCreate either opens the existing INI file or creates it.
            ' An exception leaves blStream False. ErrMsg briefly takes the exception text, but
            ' ERR_003 replaces it just below.
            If (RB_INI保存_EXE.Checked = True) Then
                Dim blStream As Boolean = False
                Try
                    Dim ioStream As New System.IO.FileStream(CType(gParentForm, A_メイン).IniFileNameE, IO.FileMode.OpenOrCreate)
                    blStream = ioStream.CanRead
                    ioStream.Close()
                    Dim myfi As New System.IO.FileInfo(CType(gParentForm, A_メイン).IniFileNameE)
                    ' A zero-length file is deleted, whether the probe created it or it already
                    ' existed empty. A file with content is left as it was.
                    If (myfi.Length = 0) Then
                        myfi.Delete()
                    End If
                    myfi = Nothing
                Catch ex As Exception
                    ErrMsg = ex.Message
                End Try
                If (blStream = False) Then
                    ErrMsg = ERR_003
                    Exit Function
                End If
            End If


            ' Backup to the EXE folder probes two files: the link backup first, then the memo
            ' backup. Each is created if missing and deleted again if empty.
            If (RB_バックアップ_EXE.Checked = True) Then
                Dim blStream As Boolean = False
                Try
                    Dim ioStream As New System.IO.FileStream(CType(gParentForm, A_メイン).EXE直下_リンクバックアップ(""), IO.FileMode.OpenOrCreate)
                    blStream = ioStream.CanRead
                    ioStream.Close()
                    Dim myfi As New System.IO.FileInfo(CType(gParentForm, A_メイン).EXE直下_リンクバックアップ(""))
                    If (myfi.Length = 0) Then
                        myfi.Delete()
                    End If
                    myfi = Nothing
                    ' The memo backup is probed only after the link probe succeeded. Either
                    ' failure ends with ERR_003.
                    If (blStream = True) Then
                        ioStream = New System.IO.FileStream(CType(gParentForm, A_メイン).EXE直下_メモバックアップ(""), IO.FileMode.OpenOrCreate)
                        blStream = ioStream.CanRead
                        ioStream.Close()
                        myfi = New System.IO.FileInfo(CType(gParentForm, A_メイン).EXE直下_メモバックアップ(""))
                        If (myfi.Length = 0) Then
                            myfi.Delete()
                        End If
                        myfi = Nothing
                    End If
                Catch ex As Exception
                    ErrMsg = ex.Message
                End Try
                If (blStream = False) Then
                    ErrMsg = ERR_003
                    Exit Function
                End If
            End If

            ' Same two-step probe for the link and memo data files in the EXE folder.
            If (RB_データファイル保存_EXE.Checked = True) Then
                Dim blStream As Boolean = False
                Try
                    Dim ioStream As New System.IO.FileStream(CType(gParentForm, A_メイン).EXE直下_リンク, IO.FileMode.OpenOrCreate)
                    blStream = ioStream.CanRead
                    ioStream.Close()
                    Dim myfi As New System.IO.FileInfo(CType(gParentForm, A_メイン).EXE直下_リンク)
                    If (myfi.Length = 0) Then
                        myfi.Delete()
                    End If
                    myfi = Nothing
                    If (blStream = True) Then
                        ioStream = New System.IO.FileStream(CType(gParentForm, A_メイン).EXE直下_メモ, IO.FileMode.OpenOrCreate)
                        blStream = ioStream.CanRead
                        ioStream.Close()
                        myfi = New System.IO.FileInfo(CType(gParentForm, A_メイン).EXE直下_メモ)
                        If (myfi.Length = 0) Then
                            myfi.Delete()
                        End If
                        myfi = Nothing
                    End If
                Catch ex As Exception
                    ErrMsg = ex.Message
                End Try
                If (blStream = False) Then
                    ErrMsg = ERR_003
                    Exit Function
                End If
            End If

            ' For a user-chosen folder, the two data file names are built by hand, and a failure
            ' reports ERR_004 rather than ERR_003.
            If (RB_データファイル保存_任意.Checked = True) Then
                Dim blStream As Boolean = False
                Try
                    ' A separator is appended only when the folder text lacks one. For example,
                    ' "D:\data" with title "App" gives "D:\data\AppL.dat", and "D:\data\" gives
                    ' the same result.
                    Dim ファイル_リンク As String = FT_データファイルフォルダ.Text & IIf(FT_データファイルフォルダ.Text.EndsWith(System.IO.Path.DirectorySeparatorChar), _
                        "", System.IO.Path.DirectorySeparatorChar) & My.Application.Info.Title & "L.dat"
                    Dim ファイル_メモ As String = FT_データファイルフォルダ.Text & IIf(FT_データファイルフォルダ.Text.EndsWith(System.IO.Path.DirectorySeparatorChar), _
                        "", System.IO.Path.DirectorySeparatorChar) & My.Application.Info.Title & "M.dat"
                    Dim ioStream As New System.IO.FileStream(ファイル_リンク, IO.FileMode.OpenOrCreate)
                    blStream = ioStream.CanRead
                    ioStream.Close()
                    Dim myfi As New System.IO.FileInfo(ファイル_リンク)
                    If (myfi.Length = 0) Then
                        myfi.Delete()
                    End If
                    myfi = Nothing
                    If (blStream = True) Then
                        ioStream = New System.IO.FileStream(ファイル_メモ, IO.FileMode.OpenOrCreate)
                        blStream = ioStream.CanRead
                        ioStream.Close()
                        myfi = New System.IO.FileInfo(ファイル_メモ)
                        If (myfi.Length = 0) Then
                            myfi.Delete()
                        End If
                        myfi = Nothing
                    End If
                Catch ex As Exception
                    ErrMsg = ex.Message
                End Try
                If (blStream = False) Then
                    ErrMsg = ERR_004
                    Exit Function
                End If
            End If

            ' Reached only after every enabled probe has succeeded.
            blRet = True
        Catch ex As Exception
            ErrMsg = ex.Message
        End Try
        入力精査 = blRet
    End Function

    ''' <summary>
    ''' Validates first and does nothing else on failure. Otherwise it copies the controls into the
    ''' fields and gOption, sets DialogResult to OK, and hides the dialog so the caller can still
    ''' read the values.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim ErrMsg As String = ""
        Dim blRet As Boolean
        Try
            ' 入力精査
            blRet = 入力精査(ErrMsg)
            If (blRet = False) Then
                MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "入力チェック")
                Exit Sub '----->
            End If

            ' NumericUpDown.Value is a Decimal and is narrowed to Integer here.
            g透過 = FNUD_透過.Value
            gLINK説明 = FCH_LINK説明.Checked
            gタブ表示 = FCH_タブ表示.Checked
            gスケジュール = FCH_スケジュール使用.Checked
            ' gOption is passed ByRef, so option設定 fills the public structure in place.
            Call option設定(gOption)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Hide()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub '----->
        End Try
    End Sub

    ''' <summary>
    ''' Fills the given structure from the current controls. chk保存設定変更 also calls it with a local
    ''' copy, so this method must not touch any field.
    ''' </summary>
    Private Sub option設定(ByRef tmpOption As _OPTION)
        ' For INI and backup, any state other than the ユーザ radio maps to EXE直下.
        If (RB_INI保存_ユーザ.Checked = True) Then
            tmpOption.sINI保存先 = POS.ユーザフォルダ
        Else
            tmpOption.sINI保存先 = POS.EXE直下
        End If
        If (RB_バックアップ_ユーザ.Checked = True) Then
            tmpOption.sバックアップ保存先 = POS.ユーザフォルダ
        Else
            tmpOption.sバックアップ保存先 = POS.EXE直下
        End If

        If (RB_データファイル保存_ユーザ.Checked = True) Then
            tmpOption.sデータファイル保存先 = POS.ユーザフォルダ
        ElseIf (RB_データファイル保存_EXE.Checked = True) Then
            tmpOption.sデータファイル保存先 = POS.EXE直下
        Else
            tmpOption.sデータファイル保存先 = POS.任意
        End If

        tmpOption.blバックアップ_月ごと = FCH_バックアップ_月ごと.Checked
        tmpOption.blデータファイル暗号 = FCH_データファイル_暗号.Checked
        tmpOption.暗号パスワード = FT_暗号パスワード.Text
        tmpOption.データファイルフォルダPath = FT_データファイルフォルダ.Text
        tmpOption.blデータファイルFTP転送 = FCH_データファイル_FTP.Checked
        tmpOption.FTP転送_ユーザ = FT_FTP_ユーザ.Text
        tmpOption.FTP転送_パスワード = FT_FTP_パスワード.Text
        tmpOption.FTP転送_Path = FT_FTP_パス.Text
        tmpOption.s自動保存時間 = FBXStrToCur(FT_自動保存時間.Text)

    End Sub

    ''' <summary>
    ''' Only g透過, the three checkbox fields and gOption wait for OK. The hotkey handlers and the
    ''' font button have already written their fields, and Cancel does not restore them.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Each key press replaces the whole hotkey. ホットキー表示 rebuilds gALT and gCode, and the box text,
    ''' from this one event.
    ''' </summary>
    Private Sub FT_ホットキーM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FT_ホットキーM.KeyDown
        ホットキー表示(e.Control, e.Alt, e.Shift, e.KeyCode)
    End Sub

    Private Sub FT_ホットキーL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FT_ホットキーL.KeyDown
        ホットキー表示2(e.Control, e.Alt, e.Shift, e.KeyCode)
    End Sub

    ''' <summary>
    ''' Pushes the public fields into the controls. Setting a radio's Checked raises
    ''' データファイル_CheckedChanged, which clears the folder box when 任意 is off. That is why the folder
    ''' text is assigned after the radios. Any exception, such as gFontMemo being Nothing or g透過
    ''' outside the NumericUpDown range, is swallowed and stops the remaining assignments.
    ''' </summary>
    Private Sub C_設定_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ホットキー表示(gCtl, gALT, gShift, gCode)
            ホットキー表示2(gCtl2, gALT2, gShift2, gCode2)
            FNUD_透過.Value = g透過
            FT_フォント内容.Text = gFontMemo.Name & ", " & gFontMemo.Size & " pt"
            FCH_LINK説明.Checked = gLINK説明
            FCH_タブ表示.Checked = gタブ表示
            FCH_スケジュール使用.Checked = gスケジュール

            ' A value matching no Case leaves the radio buttons in their designer state.
            Select Case gOption.sINI保存先
                Case POS.ユーザフォルダ
                    RB_INI保存_ユーザ.Checked = True
                Case POS.EXE直下
                    RB_INI保存_EXE.Checked = True
            End Select

            Select Case gOption.sバックアップ保存先
                Case POS.ユーザフォルダ
                    RB_バックアップ_ユーザ.Checked = True
                Case POS.EXE直下
                    RB_バックアップ_EXE.Checked = True
            End Select

            Select Case gOption.sデータファイル保存先
                Case POS.ユーザフォルダ
                    RB_データファイル保存_ユーザ.Checked = True
                Case POS.EXE直下
                    RB_データファイル保存_EXE.Checked = True
                Case POS.任意
                    RB_データファイル保存_任意.Checked = True
            End Select
            FCH_バックアップ_月ごと.Checked = gOption.blバックアップ_月ごと
            FCH_データファイル_暗号.Checked = gOption.blデータファイル暗号
            FT_暗号パスワード.Text = gOption.暗号パスワード
            FT_データファイルフォルダ.Text = gOption.データファイルフォルダPath
            FCH_データファイル_FTP.Checked = gOption.blデータファイルFTP転送
            FT_FTP_ユーザ.Text = gOption.FTP転送_ユーザ
            FT_FTP_パスワード.Text = gOption.FTP転送_パスワード
            FT_FTP_パス.Text = gOption.FTP転送_Path
            ' Assigning the Single raises FT_自動保存時間_TextChanged, which also seeds ms自動保存時間bak with
            ' the loaded value.
            FT_自動保存時間.Text = gOption.s自動保存時間
            Me.Location = gLocation

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets gCtl, gALT, gShift and gCode, then rebuilds the display from the arguments. Only Alt
    ''' and a letter are recorded. blCtl and blShift are not read, so gCtl and gShift stay False.
    ''' For example, Alt+Q gives code 81, text "Alt + Q", gALT True and gCode 81. Alt alone gives
    ''' KeyCode Menu (18), which is outside 65–90, so the text is "Alt" and gCode is 0.
    ''' </summary>
    Private Sub ホットキー表示(ByVal blCtl As Boolean, ByVal blAlt As Boolean, ByVal blShift As Boolean, ByVal intCode As Integer)
        Dim keyWk As System.Windows.Forms.Keys
        Dim strWk As String = ""
        Dim strWk2 As String = ""

        gCtl = False
        gALT = False
        gShift = False
        gCode = 0

        strWk2 = ""
        strWk = ""

        If (blAlt = True) Then
            If (strWk <> "") Then
                strWk &= " + "
            End If
            strWk &= "Alt"
            gALT = True
        End If

        ' The Keys enum name becomes the display text; for example, 81 becomes "Q".
        keyWk = CType(intCode, System.Windows.Forms.Keys)
        strWk2 = keyWk.ToString()

        If (strWk2 <> "") Then
            '使用できるKey A～Z のみ
            If (Asc("A") <= intCode And Asc("Z") >= intCode) Then
                If (strWk <> "") Then
                    strWk &= " + "
                End If
                strWk2 = strWk & strWk2
                gCode = intCode
            Else
                strWk2 = strWk
            End If
        Else
            strWk2 = strWk
        End If
        FT_ホットキーM.Text = strWk2

    End Sub
    ''' <summary>
    ''' Same logic as ホットキー表示, but writes the second field set and FT_ホットキーL.
    ''' </summary>
    Private Sub ホットキー表示2(ByVal blCtl As Boolean, ByVal blAlt As Boolean, ByVal blShift As Boolean, ByVal intCode As Integer)
        Dim keyWk As System.Windows.Forms.Keys
        Dim strWk As String = ""
        Dim strWk2 As String = ""

        gCtl2 = False
        gALT2 = False
        gShift2 = False
        gCode2 = 0

        strWk2 = ""
        strWk = ""

        If (blAlt = True) Then
            If (strWk <> "") Then
                strWk &= " + "
            End If
            strWk &= "Alt"
            gALT2 = True
        End If

        keyWk = CType(intCode, System.Windows.Forms.Keys)
        strWk2 = keyWk.ToString()

        If (strWk2 <> "") Then
            '使用できるKey A～Z のみ
            If (Asc("A") <= intCode And Asc("Z") >= intCode) Then
                If (strWk <> "") Then
                    strWk &= " + "
                End If
                strWk2 = strWk & strWk2
                gCode2 = intCode
            Else
                strWk2 = strWk
            End If
        Else
            strWk2 = strWk
        End If
        FT_ホットキーL.Text = strWk2

    End Sub

    ''' <summary>
    ''' Adds a shortcut to the all-users startup folder. The folder is found in this order: the
    ''' registry's Common Startup value, then Programs\Startup, then Programs\スタートアップ. An existing
    ''' shortcut is never overwritten. Runtime errors after On Error jump to ERR_PROC, which shows
    ''' Err.Description.
    ''' </summary>
    Private Sub FBU_SC登録_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FBU_SC登録.Click
        Dim wshShell
        Dim Link
        Dim shdir As String

        wshShell = CreateObject("WScript.Shell")

        On Error GoTo ERR_PROC

        ' GetValue returns the "" default when the value is missing, and Nothing when the key is
        ' missing. VB compares both equal to "", so either case takes the fallback path.
        shdir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", "Common Startup", "")
        If (shdir = "") Then
            'NT系でサービスとして動作している場合
            shdir = My.Computer.FileSystem.SpecialDirectories.Programs & "\Startup"
            If (Directory.Exists(shdir) = False) Then
                '日本語WinNT系でサービスとして動作している場合
                shdir = My.Computer.FileSystem.SpecialDirectories.Programs & "\スタートアップ"
            End If
        End If

        If (Directory.Exists(shdir) = False) Then
            MsgBox("ショートカットの作成に失敗しました。", MsgBoxStyle.OkOnly, Me.Text)
            wshShell = Nothing
            Exit Sub
        End If

        Dim lnk As String = shdir & "\" & My.Application.Info.Title & ".lnk"

        ' Dir returns "" when no file matches, so any non-empty result means a shortcut with this
        ' name already exists.
        If (Dir(lnk) <> "") Then
            MsgBox("すでにショートカットが存在します。", MsgBoxStyle.OkOnly, Me.Text)
            wshShell = Nothing
            Exit Sub
        End If

        ' The shortcut object is late-bound COM. Save writes the .lnk file, which points to
        ' Title.exe in the application folder.
        Link = wshShell.CreateShortcut(lnk)
        Link.TargetPath = My.Application.Info.DirectoryPath & "\" & My.Application.Info.Title & ".exe"
        Link.Save()
        MsgBox("スタートアップにショートカットを登録しました。", MsgBoxStyle.OkOnly, Me.Text)
        Link = Nothing
        wshShell = Nothing

        Exit Sub

ERR_PROC:
        MsgBox("" & Err.Description, MsgBoxStyle.OkOnly, Me.Text)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Looks up the startup folder exactly as FBU_SC登録_Click does. It then deletes the shortcut and
    ''' checks again with Dir, so a file that survives deletion is reported as a failure.
    ''' </summary>
    Private Sub FBU_SC削除_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FBU_SC削除.Click
        Dim lnk As String
        Dim shdir As String

        On Error GoTo ERR_PROC

        shdir = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", "Common Startup", "")
        If (shdir = "") Then
            'NT系でサービスとして動作している場合
            shdir = My.Computer.FileSystem.SpecialDirectories.Programs & "\Startup"
            If (Directory.Exists(shdir) = False) Then
                '日本語WinNT系でサービスとして動作している場合
                shdir = My.Computer.FileSystem.SpecialDirectories.Programs & "\スタートアップ"
            End If
        End If

        If (Directory.Exists(shdir) = False) Then
            MsgBox("ショートカットの削除に失敗しました。", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        lnk = shdir & "\" & My.Application.Info.Title & ".lnk"

        If (Dir(lnk) <> "") Then
            File.Delete(lnk)
            If (Dir(lnk) <> "") Then
                MsgBox("ショートカットの削除に失敗しました。", MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If
            MsgBox("スタートアップからショートカットを削除しました。", MsgBoxStyle.OkOnly, Me.Text)
        Else
            MsgBox("ショートカットはスタートアップに登録されていません。", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        Exit Sub

ERR_PROC:
        MsgBox("" & Err.Description, MsgBoxStyle.OkOnly, Me.Text)
    End Sub

    ''' <summary>
    ''' The ShowDialog result is not checked. gFontMemo takes whatever Font the dialog holds
    ''' afterwards, and the label is refreshed from it.
    ''' </summary>
    Private Sub FBU_フォント_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FBU_フォント.Click
        Dim myFont As New System.Windows.Forms.FontDialog

        myFont.Font = gFontMemo
        myFont.ShowColor = False
        myFont.ShowEffects = False
        myFont.ShowDialog()
        gFontMemo = myFont.Font
        myFont.Dispose()
        myFont = Nothing

        FT_フォント内容.Text = gFontMemo.Name & ", " & gFontMemo.Size & " pt"
    End Sub

    ''' <summary>
    ''' One handler serves both reload buttons and tells them apart by the sender's Name. The
    ''' starting folder follows the backup radio: GetSettingPath for ユーザ, GetExePath otherwise. The
    ''' chosen file is passed to the main window's memo or link loader.
    ''' </summary>
    Private Sub FBU_再読込_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FBU_リンク再読込.Click, FBU_メモ再読込.Click
        'リンク・メモの読込
        Dim iniDirectory As String
        Dim strIniValue As String
        Dim intRet As Integer

        On Error GoTo ERR_PROC

        If (RB_バックアップ_ユーザ.Checked = True) Then
            iniDirectory = GetSettingPath()
        Else
            iniDirectory = GetExePath()
        End If

        OpenFileDialog1.InitialDirectory = iniDirectory
        OpenFileDialog1.DefaultExt = ".bak"
        OpenFileDialog1.Title = "バックアップファイル"
        OpenFileDialog1.Filter = "bakﾌｧｲﾙ (*.bak)|*.bak|全てのﾌｧｲﾙ (*.*)|*.*"
        ' Index 2 preselects the "all files" filter rather than *.bak.
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.ShowReadOnly = False
        OpenFileDialog1.CheckPathExists = True
        OpenFileDialog1.ReadOnlyChecked = True
        'ファイルを開くウィンドウを表示
        intRet = OpenFileDialog1.ShowDialog()
        'キャンセルした場合は終了
        If (intRet <> Windows.Forms.DialogResult.OK) Then
            Exit Sub
        End If
        strIniValue = Trim(OpenFileDialog1.FileName)
        Dim swWk As String = CType(sender, System.Windows.Forms.Button).Name
        If (swWk = FBU_メモ再読込.Name) Then
            CType(gParentForm, A_メイン).メモ情報設定(strIniValue, True)
        ElseIf (swWk = FBU_リンク再読込.Name) Then
            CType(gParentForm, A_メイン).リンク情報設定(strIniValue)
        End If
        Exit Sub
ERR_PROC:
        MsgBox("" & Err.Description, MsgBoxStyle.Critical)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Saving uses the settings already applied in the main window. If the controls differ from
    ''' those settings, the save is refused until OK applies them.
    ''' </summary>
    Private Sub FBU_保存_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FBU_保存.Click
        Dim ErrMsg As String = ""
        Dim blRet As Boolean
        Dim tmpINI情報 As A_メイン.INI情報

        tmpINI情報 = CType(gParentForm, A_メイン).getINI情報()

        If (chk保存設定変更(tmpINI情報) = True) Then
            MsgBox("保存に関連する設定内容に変更された項目があります。" & vbCrLf & _
                    "設定を決定した後に再度保存を実行してください。", MsgBoxStyle.OkOnly)
            Exit Sub '----->
        End If

        blRet = CType(gParentForm, A_メイン).Xm保存処理(ErrMsg)
        If (blRet = False) Then
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh _OPTION from the controls and compares eleven of its values with the main
    ''' window's INI情報. It returns True when any of them differs. The INI location (sINI保存先) is not
    ''' part of the comparison.
    ''' </summary>
    Private Function chk保存設定変更(ByVal tmpINI情報 As A_メイン.INI情報) As Boolean
        Dim blRet As Boolean = False
        Dim tmpOption As _OPTION
        tmpOption = New _OPTION
        Call option設定(tmpOption)

        ' The empty Then branch means all eleven values are equal, so control falls through to
        ' return False.
        If (tmpINI情報.AP_BACKUP_POS = tmpOption.sバックアップ保存先) And _
            (tmpINI情報.AP_DATA_POS = tmpOption.sデータファイル保存先) And _
            (tmpINI情報.AP_DATA_MONBAK = tmpOption.blバックアップ_月ごと) And _
            (tmpINI情報.AP_DATA_ENC = tmpOption.blデータファイル暗号) And _
            (tmpINI情報.AP_DATA_ENC_PASSWORD = tmpOption.暗号パスワード) And _
            (tmpINI情報.AP_DATA_PATH = tmpOption.データファイルフォルダPath) And _
            (tmpINI情報.AP_DATA_FTP = tmpOption.blデータファイルFTP転送) And _
            (tmpINI情報.AP_DATA_FTP_USER = tmpOption.FTP転送_ユーザ) And _
            (tmpINI情報.AP_DATA_FTP_PASS = tmpOption.FTP転送_パスワード) And _
            (tmpINI情報.AP_DATA_FTP_PATH = tmpOption.FTP転送_Path) And _
            (tmpINI情報.AP_DATA_AUTOSAVE_SPAN = tmpOption.s自動保存時間) Then
        Else
            Return True
        End If
        Return blRet
    End Function

    ''' <summary>
    ''' Starts browsing at the application folder and writes the chosen path into the data folder
    ''' box. Console.WriteLine only echoes the path.
    ''' </summary>
    Private Sub FBU_バックアップフォルダ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FBU_バックアップフォルダ.Click
        Try
            Dim objFBrowserD As New System.Windows.Forms.FolderBrowserDialog  ' FolderBrowserDialogクラス
            ' アイコンは変えるのは無理
            objFBrowserD.Description = "フォルダを指定してください。"
            objFBrowserD.RootFolder = System.Environment.SpecialFolder.Desktop
            objFBrowserD.SelectedPath = My.Application.Info.DirectoryPath
            objFBrowserD.ShowNewFolderButton = True

            If objFBrowserD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Console.WriteLine(objFBrowserD.SelectedPath) ' フォルダが選択されたらカレントディレクトリの表示
                FT_データファイルフォルダ.Text = objFBrowserD.SelectedPath
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all three data-location radios. When 任意 is off, the folder box is cleared and
    ''' disabled, so option設定 stores an empty path for the other two choices.
    ''' </summary>
    Private Sub データファイル_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RB_データファイル保存_ユーザ.CheckedChanged, RB_データファイル保存_EXE.CheckedChanged, RB_データファイル保存_任意.CheckedChanged

        If (RB_データファイル保存_任意.Checked = True) Then
            FT_データファイルフォルダ.Enabled = True
            FBU_バックアップフォルダ.Enabled = True
        Else
            FT_データファイルフォルダ.Text = ""
            FT_データファイルフォルダ.Enabled = False
            FBU_バックアップフォルダ.Enabled = False
        End If
    End Sub

    Private Sub FCH_バックアップ_暗号_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FCH_データファイル_暗号.CheckedChanged
        ' The password box is enabled only while encryption is checked. UseSystemPasswordChar is
        ' the inverse, so the text is masked while the box is disabled and shown while it is
        ' enabled.
        FT_暗号パスワード.UseSystemPasswordChar = Not FCH_データファイル_暗号.Checked
        FT_暗号パスワード.Enabled = FCH_データファイル_暗号.Checked
    End Sub

    Private Sub FCH_データファイル_FTP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FCH_データファイル_FTP.CheckedChanged
        ' The FTP group follows the same rule: enabled together with the checkbox, with the
        ' password masked only while the group is disabled.
        GB_FTP情報.Enabled = FCH_データファイル_FTP.Checked
        FT_FTP_パスワード.UseSystemPasswordChar = Not (FCH_データファイル_FTP.Checked)
    End Sub

    Private Sub FBU_FTP送受信_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FBU_FTP送受信.Click
        Dim ErrMsg As String = ""
        Dim blRet As Boolean

        ' Uses the FTP values currently typed in the boxes, not the ones stored in gOption, so a
        ' transfer can be tried before OK is pressed.
        blRet = CType(gParentForm, A_メイン).XmFTP送受信(ErrMsg, FT_FTP_ユーザ.Text, FT_FTP_パスワード.Text, FT_FTP_パス.Text)
        If (blRet = False) Then
            MsgBox("FTPサーバーの送受信でエラーが発生しました。" & vbCrLf & vbCrLf & "(" & ErrMsg & ")", MsgBoxStyle.Exclamation, "FBU_FTP送受信_Click")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the auto-save box numeric and non-negative. Empty text becomes 0. Non-numeric text is
    ''' replaced by the last accepted value. A numeric value is made positive with Math.Abs and
    ''' written back. Exceptions are swallowed, leaving the text as it was.
    ''' </summary>
    Private Sub FT_自動保存時間_TextChanged(sender As Object, e As EventArgs) Handles FT_自動保存時間.TextChanged
        Try
            If (FT_自動保存時間.Text = "") Then
                FT_自動保存時間.Text = 0
            End If
            If (IsNumeric(FT_自動保存時間.Text) = False) Then
                FT_自動保存時間.Text = ms自動保存時間bak
            End If
            ' The value is stored before it is written back, so the next invalid entry restores
            ' this one.
            ms自動保存時間bak = Math.Abs(FBXStrToCur(FT_自動保存時間.Text))
            FT_自動保存時間.Text = ms自動保存時間bak

        Catch ex As Exception

        End Try
    End Sub
End Class
