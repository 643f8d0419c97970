Imports System.IO
Imports System.Reflection
Imports AsLinkMemo

''' <summary>
''' Each test saves through the menu or at exit and checks the exact bytes of the data files in the
''' settings folder.
''' </summary>
Public Class SaveTest
    Inherits ProgramTest

    Private Shared Sub Save(f As A_メイン, ParamArray answers As Action(Of Form)())
        WithDialogs(Sub() f.保存ToolStripMenuItem.PerformClick(), answers)
    End Sub

    Private Function Read(name As String) As String
        Return File.ReadAllText(SettingFile(name))
    End Function

    <Fact>
    Public Sub SaveWritesBothFilesAndTheyComeBack()
        WriteSetting("AsLinkMemoL.dat", "G")
        Dim f = StartLauncher()
        ' The launcher tab is active, so the new link goes into group G's grid.
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("T", "/tmp"))
        ' Switching to the memo tab before AddPage, so the page is added to the memo list.
        f.TSSL_ホットキー説明M.PerformClick()
        AddPage(f, "P", "text")
        Save(f)
        Assert.False(f.TSSL_ホットキー説明M.Font.Bold)
        Assert.False(f.TSSL_ホットキー説明L.Font.Bold)
        ' The link file holds the group line, then a row that LinkRow builds with its defaults.
        Assert.Equal("G" & vbCrLf & LinkRow("G", "T", "/tmp") & vbCrLf, Read("AsLinkMemoL.dat"))
        Assert.Equal("P" & vbTab & "text" & vbCrLf, Read("AsLinkMemoM.dat"))
        Quit(f)

        f = StartLauncher()
        ' Cell 1 of the first grid row holds the link title.
        Assert.Equal("T", CStr(f.FDGV_Link.Rows(0).Cells(1).Value))
        Assert.Equal("text", f.FT_MEMO.Text)
    End Sub

    <Fact>
    Public Sub AFailedWriteIsReportedAndKeepsTheChangesToSave()
        WriteSetting("AsLinkMemoL.dat", "G")
        Dim f = StartLauncher()
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("T", "/tmp"))
        f.TSSL_ホットキー説明M.PerformClick()
        AddPage(f, "P", "text")
        ' Each data file is replaced by a folder of the same name, so writing it fails.
        For Each name In {"AsLinkMemoL.dat", "AsLinkMemoM.dat"}
            File.Delete(SettingFile(name))
            Directory.CreateDirectory(SettingFile(name))
        Next
        ' The failing save is expected to open exactly three message boxes, each answered with OK;
        ' WithDialogs fails the test on more or fewer.
        Save(f, Press("OK"), Press("OK"), Press("OK"))
        ' Both labels stay bold because the changes are still unsaved.
        Assert.True(f.TSSL_ホットキー説明L.Font.Bold)
        Assert.True(f.TSSL_ホットキー説明M.Font.Bold)
        Directory.Delete(SettingFile("AsLinkMemoL.dat"))
        Directory.Delete(SettingFile("AsLinkMemoM.dat"))
        ' With the folders removed, a second save writes the kept changes.
        Save(f)
        Assert.Equal("G" & vbCrLf & LinkRow("G", "T", "/tmp") & vbCrLf, Read("AsLinkMemoL.dat"))
        Assert.Equal("P" & vbTab & "text" & vbCrLf, Read("AsLinkMemoM.dat"))
        Assert.False(f.TSSL_ホットキー説明M.Font.Bold)
    End Sub

    <Fact>
    Public Sub TheSettingsSaveRefusesWhileStorageSettingsOnScreenDiffer()
        Dim f = Start()
        AddPage(f, "P", "text")
        WithDialogs(Sub() f.FBU_設定1.PerformClick(),
                    Sub(d)
                        Dim settings = DirectCast(d, C_設定)
                        settings.FCH_バックアップ_月ごと.Checked = True
                        ' With monthly backup changed on screen, 保存 must not write the memo file,
                        ' and it opens the message box that the third handler answers.
                        settings.FBU_保存.PerformClick()
                        Assert.False(File.Exists(SettingFile("AsLinkMemoM.dat")))
                        ' Once the checkbox is back to its stored value, 保存 writes the data.
                        settings.FCH_バックアップ_月ごと.Checked = False
                        settings.FBU_保存.PerformClick()
                        settings.Cancel_Button.PerformClick()
                    End Sub,
                    Press("OK", "保存に関連する設定内容に変更された項目があります。"))
        Assert.Equal("P" & vbTab & "text" & vbCrLf, Read("AsLinkMemoM.dat"))
        Assert.False(f.TSSL_ホットキー説明M.Font.Bold)
    End Sub

    <Fact>
    Public Sub BackupsHoldTheFileBeforeTheSaveAndTheFirstSaveOfTheDay()
        WriteSetting("AsLinkMemoL.dat", "G", LinkRow("G", "a", "/tmp"))
        Dim before = Read("AsLinkMemoL.dat")
        Dim f = StartLauncher()
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("b", "/tmp"))
        ' The first save leaves the file as it was before the save in .bak and the new file, as
        ' the first save of the day, in .bak2.
        Save(f)
        Dim first = Read("AsLinkMemoL.dat")
        Assert.Equal(before, Read("AsLinkMemoL.bak"))
        Assert.Equal(first, Read("AsLinkMemoL.bak2"))
        Assert.Equal(Read("AsLinkMemoM.dat"), Read("AsLinkMemoM.bak"))

        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("c", "/tmp"))
        ' A second save on the same day moves only .bak, to the file before this save, and leaves
        ' .bak2 as the first save.
        Save(f)
        Assert.Equal(first, Read("AsLinkMemoL.bak"))
        Assert.Equal(first, Read("AsLinkMemoL.bak2"))

        ' .bak2 is dated back a day, so the next save counts as the first of a new day and
        ' rewrites .bak2.
        File.SetLastWriteTime(SettingFile("AsLinkMemoL.bak2"), Date.Now.AddDays(-1))
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("d", "/tmp"))
        Save(f)
        Assert.Equal(Read("AsLinkMemoL.dat"), Read("AsLinkMemoL.bak2"))
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    Public Sub AStartKeepsLastMonthsCopyOnceInTheBackupPlace(backupPlace As Integer)
        ' MONBAK turns on monthly copies, and BACKUPPOS picks their folder: 1 is the EXE folder
        ' and 0 is the settings folder.
        WriteSetting("AsLinkMemo.ini", "[Data]", "MONBAK=True", "BACKUPPOS=" & backupPlace)
        WriteSetting("AsLinkMemoL.dat", "G")
        WriteSetting("AsLinkMemoM.dat", "P" & vbTab & "text")
        Dim folder = If(backupPlace = 1, ExeDir & Path.DirectorySeparatorChar, SettingDir)
        ' A monthly copy has the data file's name, "_", the previous month as yyyyMM, then ".bak".
        Dim month = "_" & Date.Today.AddMonths(-1).ToString("yyyyMM") & ".bak"
        Quit(Start())
        Assert.Equal("G" & vbCrLf, File.ReadAllText(folder & "AsLinkMemoL" & month))
        Assert.Equal("P" & vbTab & "text" & vbCrLf, File.ReadAllText(folder & "AsLinkMemoM" & month))

        ' Changing the link file and starting again must leave the existing monthly copy at "G",
        ' so it is written once per month.
        WriteSetting("AsLinkMemoL.dat", "H")
        Quit(Start())
        Assert.Equal("G" & vbCrLf, File.ReadAllText(folder & "AsLinkMemoL" & month))
    End Sub

    <Theory>
    <InlineData(1, Nothing)>
    <InlineData(2, "chosen")>
    <InlineData(2, "chosen/")>
    Public Sub DataFilesGoToTheirPlace(place As Integer, folder As String)
        ' DATAPOS 1 means the EXE folder and 2 means DATAPATH; "chosen" and "chosen/" must both
        ' end in the same folder.
        Dim expected = If(place = 1, ExeDir & Path.DirectorySeparatorChar, Path.Combine(ConfigHome, "chosen") & Path.DirectorySeparatorChar)
        If folder IsNot Nothing Then folder = Path.Combine(ConfigHome, folder)
        Directory.CreateDirectory(expected)
        WriteSetting("AsLinkMemo.ini", "[Data]", "DATAPOS=" & place, "DATAPATH=" & folder)
        Dim f = Start()
        AddPage(f, "P", "text")
        Save(f)
        Assert.Equal("P" & vbTab & "text" & vbCrLf, File.ReadAllText(expected & "AsLinkMemoM.dat"))
        ' Nothing is written to the settings folder when another place is chosen.
        Assert.False(File.Exists(SettingFile("AsLinkMemoM.dat")))
    End Sub

    <Fact>
    Public Sub TheExeFolderIniWinsAndSwitchingBackRemovesItAtExit()
        Dim exeIni = Path.Combine(ExeDir, "AsLinkMemo.ini")
        ' An ini file in the EXE folder with word wrap on; the start must read it.
        File.WriteAllText(exeIni, "[FormSet]" & vbCrLf & "MWordWrap=True" & vbCrLf)
        Dim f = Start()
        Assert.True(f.FCH_折返し.Checked)
        ' A file of the user's that MONO_IOMAP takes for C:\test.txt: the EXE folder's write probe leaves it alone
        Diagnostics.Process.Start("touch", "C:\\test.txt").WaitForExit() ' the argument line reads \\ as \
        Try
            ' OK in the settings dialog runs the EXE folder write probe, which must leave the
            ' user's file in place.
            WithDialogs(Sub() f.FBU_設定1.PerformClick(), Sub(d) DirectCast(d, C_設定).OK_Button.PerformClick())
            Assert.True(File.Exists("C:\test.txt"))
        Finally
            File.Delete("C:\test.txt")
        End Try
        WithDialogs(Sub() f.FBU_設定1.PerformClick(),
                    Sub(d)
                        Dim settings = DirectCast(d, C_設定)
                        Assert.True(settings.RB_INI保存_EXE.Checked)
                        ' Switching to user storage removes the EXE folder ini at Quit and carries
                        ' its settings into the user ini.
                        settings.RB_INI保存_ユーザ.Checked = True
                        settings.OK_Button.PerformClick()
                    End Sub)
        Quit(f)
        Assert.False(File.Exists(exeIni))
        Assert.Contains("MWordWrap=True", Read("AsLinkMemo.ini"))
    End Sub

    <Fact>
    Public Sub EncryptedFilesReadBackOnlyWithTheirPassword()
        ' Encryption is turned on with the key name ENC_PASSWOR as the program reads it.
        WriteSetting("AsLinkMemo.ini", "[Data]", "ENC=True", "ENC_PASSWOR=secret")
        WriteSetting("plain.bak", "old" & vbTab & "plain backup")
        Dim f = Start()
        AddPage(f, "P", "hidden text")
        Quit(f)
        ' The saved memo file shows neither the text nor the tab separator.
        Assert.DoesNotContain("hidden", Read("AsLinkMemoM.dat"))
        Assert.DoesNotContain(vbTab, Read("AsLinkMemoM.dat"))

        f = Start()
        Assert.Equal("hidden text", f.FT_MEMO.Text)
        WithDialogs(Sub() f.FBU_設定1.PerformClick(),
                    Sub(d)
                        Dim settings = DirectCast(d, C_設定)
                        ' Reloading the memo from a chosen file reads the unencrypted backup even
                        ' while encryption is on.
                        settings.FBU_メモ再読込.PerformClick()
                        settings.Cancel_Button.PerformClick()
                    End Sub,
                    ChooseFile(SettingFile("plain.bak")))
        Assert.Equal("old", f.FCB_Mリンク一覧.Text)
        Assert.Equal("plain backup", f.FT_MEMO.Text)
        Quit(f)

        ' With a wrong password the start shows two OK message boxes and leaves one empty page and
        ' an empty memo.
        File.WriteAllText(SettingFile("AsLinkMemo.ini"), Read("AsLinkMemo.ini").Replace("ENC_PASSWOR=secret", "ENC_PASSWOR=wrong"))
        WriteSetting("AsLinkMemoL.dat", "G")
        Dim memo = Read("AsLinkMemoM.dat")
        f = Start(Press("OK"), Press("OK"))
        Assert.Equal({""}, Names(f.FCB_Mリンク一覧))
        Assert.Equal("", f.FT_MEMO.Text)
        ' Saving emptied data asks about each file first; answering No keeps both files unchanged,
        ' including the encrypted memo.
        Save(f, Press("No", "データがすべて削除されています。"), Press("No", "メモがすべて削除されています。"))
        Assert.Equal("G" & vbCrLf, Read("AsLinkMemoL.dat"))
        Assert.Equal(memo, Read("AsLinkMemoM.dat"))
    End Sub

    ''' <summary>Mono's file dialog: the path into its file name box, then Open</summary>
    Private Shared Function ChooseFile(fileName As String) As Action(Of Form)
        Return Sub(d As Form)
                   ' In Mono's file dialog the file name box is the combo box with DropDown style.
                   d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub AutosaveRunsOnceAfterItsMinutesAndNotAtZero()
        ' Autosave after 1 minute; the edit made by AddPage enables Timer1.
        WriteSetting("AsLinkMemo.ini", "[Data]", "DATA_AUTOSAVE=1")
        Dim f = Start()
        AddPage(f, "P", "text")
        Assert.True(f.Timer1.Enabled)
        ' The private field gdt待機時間 is set a minute into the past below, so the next tick finds
        ' the autosave due.
        Dim waited = GetType(A_メイン).GetField("gdt待機時間", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' The tick is raised through OnTick instead of waiting for the timer.
        Dim tick = Sub() Raise(f.Timer1, "OnTick", EventArgs.Empty)
        ' A tick right after the edit must not write anything yet.
        WithDialogs(tick)
        Assert.False(File.Exists(SettingFile("AsLinkMemoM.dat")))
        waited.SetValue(f, Date.Now.AddMinutes(-1))
        WithDialogs(tick)
        Assert.Equal("P" & vbTab & "text" & vbCrLf, Read("AsLinkMemoM.dat"))
        ' After the autosave the timer is off and the memo label is no longer bold.
        Assert.False(f.Timer1.Enabled)
        Assert.False(f.TSSL_ホットキー説明M.Font.Bold)
        Quit(f)

        ' With DATA_AUTOSAVE=0 an edit must not enable the timer.
        WriteSetting("AsLinkMemo.ini", "[Data]", "DATA_AUTOSAVE=0")
        f = Start()
        f.FT_MEMO.Text = "changed"
        Assert.False(f.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub EmptiedDataIsWrittenOnlyAfterTheQuestion()
        WriteSetting("AsLinkMemoL.dat", "G", LinkRow("G", "a", "/tmp"))
        WriteSetting("AsLinkMemoM.dat", "P" & vbTab & "text")
        Dim f = StartLauncher()
        ' The only link group and the only memo page are deleted.
        WithDialogs(Sub() f.FBU_リンク一覧制御.PerformClick(), ComboEdit("削除"))
        f.TSSL_ホットキー説明M.PerformClick()
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboEdit("削除"))
        Save(f, Press("No", "データがすべて削除されています。"), Press("No", "メモがすべて削除されています。"))
        Assert.Equal("G" & vbCrLf & LinkRow("G", "a", "/tmp") & vbCrLf, File.ReadAllText(SettingFile("AsLinkMemoL.dat")))
        Assert.Equal("P" & vbTab & "text" & vbCrLf, File.ReadAllText(SettingFile("AsLinkMemoM.dat")))
        ' Answering Yes writes the emptied files.
        Save(f, Press("Yes", "データがすべて削除されています。"), Press("Yes", "メモがすべて削除されています。"))
        Assert.DoesNotContain("a", File.ReadAllText(SettingFile("AsLinkMemoL.dat")))
        Assert.DoesNotContain("text", File.ReadAllText(SettingFile("AsLinkMemoM.dat")))
    End Sub

End Class
