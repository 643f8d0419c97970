Imports System.IO
Imports AsLinkMemo

Public Class StartTest
    Inherits ProgramTest

    <Fact>
    Public Sub FirstStartWritesTheIniAndTheNextStartRestoresIt()
        ' A fresh start shows the default hotkeys: Alt + Z for the memo and Alt + X for the
        ' launcher.
        Dim f = Start()
        Assert.Equal(" メモ [Alt + Z] ", f.TSSL_ホットキー説明M.Text)
        Assert.Equal(" ランチャ [Alt + X] ", f.TSSL_ホットキー説明L.Text)
        f.Size = New Size(500, 400)
        f.FCH_折返し.Checked = True
        f.TabControl1.SelectedIndex = 1
        Quit(f)

        ' Quit writes the window size and the word-wrap setting to the INI. The next start reads
        ' them back, along with the selected tab, into the form and the memo box.
        Dim ini = File.ReadAllText(SettingFile("AsLinkMemo.ini"))
        Assert.Contains("Width=500", ini)
        Assert.Contains("MWordWrap=True", ini)

        f = Start()
        Assert.Equal(New Size(500, 400), f.Size)
        Assert.Equal(1, f.TabControl1.SelectedIndex)
        Assert.True(f.FCH_折返し.Checked)
        Assert.True(f.FT_MEMO.WordWrap)
    End Sub

End Class
