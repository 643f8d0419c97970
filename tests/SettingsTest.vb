Imports System.IO
Imports Microsoft.Win32
Imports AsLinkMemo

Public Class SettingsTest
    Inherits ProgramTest

    ''' <summary>Opens the settings dialog (設定 on the memo tab) and hands it to the step</summary>
    Private Shared Sub InSettings(f As A_メイン, dialogStep As Action(Of C_設定), ParamArray more As Action(Of Form)())
        ' The dialog step is cast to C_設定 and placed before the other handlers. Those handlers
        ' serve the message boxes in the order the step opens them, as the refusal test shows.
        WithDialogs(Sub() f.FBU_設定1.PerformClick(), {CType(Sub(d As Form) dialogStep(DirectCast(d, C_設定)), Action(Of Form))}.Concat(more).ToArray())
    End Sub

    ''' <summary>A key pressed in a text box of the dialog</summary>
    Private Shared Sub PressKey(box As Control, key As Keys)
        ' The event is raised straight on the box, so key handling is tested without real keyboard
        ' input.
        Raise(box, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    <Fact>
    Public Sub OkAppliesTheSettingsAndTheyComeBackAfterRestart()
        Dim f = Start()
        InSettings(f, Sub(s)
                          ' On a fresh start the memo hotkey defaults to Alt + Z and the opacity
                          ' to 95.
                          Assert.Equal("Alt + Z", s.FT_ホットキーM.Text)
                          Assert.Equal(95D, s.FNUD_透過.Value)
                          PressKey(s.FT_ホットキーM, Keys.Alt Or Keys.Q)
                          Assert.Equal("Alt + Q", s.FT_ホットキーM.Text)
                          ' Alt with F5 leaves only "Alt" in the box. The later Alt + W then
                          ' replaces it.
                          PressKey(s.FT_ホットキーL, Keys.Alt Or Keys.F5)
                          Assert.Equal("Alt", s.FT_ホットキーL.Text)
                          PressKey(s.FT_ホットキーL, Keys.Alt Or Keys.W)
                          ' Opacity 80 should become Form.Opacity 0.8, and clearing FCH_LINK説明
                          ' should collapse the second panel of the split container.
                          s.FNUD_透過.Value = 80
                          s.FCH_LINK説明.Checked = False
                          s.FT_自動保存時間.Text = "5"
                          s.OK_Button.PerformClick()
                      End Sub)
        Assert.Equal(0.8, f.Opacity, 2)
        Assert.True(f.SplitContainer1.Panel2Collapsed)
        ' The status label pads the name with spaces, while the launcher tab text carries the same
        ' bracket without them.
        Assert.Equal(" メモ [Alt + Q] ", f.TSSL_ホットキー説明M.Text)
        Assert.Equal("ランチャ [Alt + W]", f.TabControl1.TabPages("FTP_LINK").Text)
        Quit(f)
        Dim ini = File.ReadAllText(SettingFile("AsLinkMemo.ini"))
        ' Keys.Q is 81, so Alt + Q is stored as CODE=81.
        Assert.Contains("CODE=81", ini)
        Assert.Contains("Opacity=80", ini)
        Assert.Contains("DATA_AUTOSAVE=5", ini)

        f = Start()
        ' After the restart the launcher label is rebuilt from the saved Alt + W, and the opacity
        ' and collapsed panel come back too.
        Assert.Equal(" ランチャ [Alt + W] ", f.TSSL_ホットキー説明L.Text)
        Assert.Equal(0.8, f.Opacity, 2)
        Assert.True(f.SplitContainer1.Panel2Collapsed)
        InSettings(f, Sub(s)
                          Assert.Equal("5", s.FT_自動保存時間.Text)
                          s.Cancel_Button.PerformClick()
                      End Sub)
    End Sub

    <Fact>
    Public Sub CancelChangesNothing()
        Dim f = Start()
        InSettings(f, Sub(s)
                          ' Cancel throws all of these changes away, so the defaults of 0.95, Alt
                          ' + Z and schedules off must remain.
                          PressKey(s.FT_ホットキーM, Keys.Alt Or Keys.Q)
                          s.FNUD_透過.Value = 50
                          s.FCH_スケジュール使用.Checked = True
                          s.Cancel_Button.PerformClick()
                      End Sub)
        Assert.Equal(0.95, f.Opacity, 2)
        Assert.Equal(" メモ [Alt + Z] ", f.TSSL_ホットキー説明M.Text)
        Assert.False(f.gINI情報.AP_LINK_スケジュール使用)
    End Sub

    <Fact>
    Public Sub TheChecksRefuseOkWithTheirMessages()
        Dim f = Start()
        ' Each refusal handler presses OK on a message box that must show the given text.
        Dim refused = Function(message As String) As Action(Of Form)
                          Return Press("OK", message)
                      End Function
        InSettings(f, Sub(s)
                          ' Each OK click is refused with its own message and the dialog stays
                          ' open, so the next step can set up the next failing case. The cases are
                          ' a chosen-folder store with no folder, then a folder that does not
                          ' exist, then user storage with encryption but no password.
                          s.RB_データファイル保存_任意.Checked = True
                          s.OK_Button.PerformClick()
                          s.FT_データファイルフォルダ.Text = Path.Combine(ConfigHome, "missing")
                          s.OK_Button.PerformClick()
                          s.RB_データファイル保存_ユーザ.Checked = True
                          s.FCH_データファイル_暗号.Checked = True
                          s.OK_Button.PerformClick()
                          s.Cancel_Button.PerformClick()
                      End Sub,
                    refused("バックアップフォルダが指定されていません。"),
                    refused("指定されたフォルダは利用できません。"),
                    refused("暗号時のパスワードが指定されていません。"))
        ' Since every OK was refused, the data location stays at 0 and encryption stays off.
        Assert.Equal(0, CInt(f.gINI情報.AP_DATA_POS))
        Assert.False(f.gINI情報.AP_DATA_ENC)
    End Sub

    <Fact>
    Public Sub TheAutosaveBoxTurnsEmptyToZeroRefusesTextAndDropsTheSign()
        Dim f = Start()
        InSettings(f, Sub(s)
                          Dim box = s.FT_自動保存時間
                          ' When text is typed the box keeps its last numeric value, when emptied
                          ' it shows 0, and it drops a leading minus sign.
                          box.Text = "7"
                          box.Text = "abc"
                          Assert.Equal("7", box.Text)
                          box.Text = ""
                          Assert.Equal("0", box.Text)
                          box.Text = "-5"
                          Assert.Equal("5", box.Text)
                          s.Cancel_Button.PerformClick()
                      End Sub)
    End Sub

    <Fact>
    Public Sub HotkeyNamesFollowTheModifiersAndTheKeysAreRegisteredWithTheirBits()
        ' The M-prefixed keys drive the launcher hotkey here: Alt with code 112, whose key name is
        ' left out of the label.
        WriteSetting("AsLinkMemo.ini", "[HotKey]", "CTL=True", "ALT=True", "SHIFT=True", "CODE=77", "MCTL=False", "MALT=True", "MSHIFT=False", "MCODE=112")
        Dim f = Start()
        Assert.Equal(" メモ [Ctl + Alt + Shift + M] ", f.TSSL_ホットキー説明M.Text)
        Assert.Equal(" ランチャ [Alt] ", f.TSSL_ホットキー説明L.Text)
        ' RegisterHotKey returns 0 because the running program already holds these combinations.
        ' The modifier bits are Alt 1, Ctrl 2 and Shift 4.
        Assert.Equal(0, M_共通関数2.RegisterHotKey(IntPtr.Zero, 1, 2 + 1 + 4, 77))
        Assert.Equal(0, M_共通関数2.RegisterHotKey(IntPtr.Zero, 2, 1, 112))
        Quit(f)
        ' After Quit the same combination registers (1), so the program released it. The test
        ' unregisters its own id 3 at once.
        Assert.Equal(1, M_共通関数2.RegisterHotKey(IntPtr.Zero, 3, 2 + 1 + 4, 77))
        M_共通関数2.UnregisterHotKey(IntPtr.Zero, 3)
    End Sub

    <Fact>
    Public Sub TheStartupShortcutIsRegisteredAndRemovedWithItsMessages()
        ' Common Startup under this key is pointed at a folder inside ConfigHome, so the shortcut
        ' is written there.
        Const folders = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders"
        Dim startup = Path.Combine(ConfigHome, "Startup")
        Directory.CreateDirectory(startup)
        Registry.SetValue(folders, "Common Startup", startup)
        Try
            Dim f = Start()
            InSettings(f, Sub(s)
                              ' The second register click must only report that the shortcut
                              ' exists, and the second remove click must report that none is
                              ' registered. Each message is matched in click order.
                              s.FBU_SC登録.PerformClick()
                              s.FBU_SC登録.PerformClick()
                              ' The shortcut file's text, with backslashes turned into slashes,
                              ' must equal the exe path.
                              Assert.Equal(Path.Combine(ExeDir, "AsLinkMemo.exe"), File.ReadAllText(Path.Combine(startup, "AsLinkMemo.lnk")).Replace("\", "/"))
                              s.FBU_SC削除.PerformClick()
                              Assert.False(File.Exists(Path.Combine(startup, "AsLinkMemo.lnk")))
                              s.FBU_SC削除.PerformClick()
                              s.Cancel_Button.PerformClick()
                          End Sub,
                        Press("OK", "スタートアップにショートカットを登録しました。"),
                        Press("OK", "すでにショートカットが存在します。"),
                        Press("OK", "スタートアップからショートカットを削除しました。"),
                        Press("OK", "ショートカットはスタートアップに登録されていません。"))
        Finally
            ' The value is removed even when an assertion fails, so later tests do not see the
            ' redirected folder.
            Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).DeleteValue("Common Startup")
        End Try
    End Sub

End Class
