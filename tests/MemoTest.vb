Imports System.IO
Imports AsLinkMemo

Public Class MemoTest
    Inherits ProgramTest

    ''' <summary>Enter as the memo box receives it from the keyboard</summary>
    Private Shared Sub PressEnter(box As Control)
        box.PreProcessMessage(Message.Create(box.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))
    End Sub

    <Fact>
    Public Sub PagesKeepTheirTextsThroughSaveAndRestart()
        Dim f = Start()
        AddPage(f, "買い物", "牛乳")
        ' Puts the caret at the end so that Enter and the tab with "卵" are added after "牛乳" and
        ' the expected text is "牛乳", CRLF, tab, "卵".
        f.FT_MEMO.SelectionStart = f.FT_MEMO.TextLength
        PressEnter(f.FT_MEMO)
        f.FT_MEMO.SelectedText = vbTab & "卵"
        ' The memo status label is bold while memo edits are unsaved; after Quit and a new start
        ' it must not be bold.
        Assert.True(f.TSSL_ホットキー説明M.Font.Bold)
        AddPage(f, "仕事", "会議")
        ' Going back to page 0 after adding page 1 checks that the first page kept its typed text.
        f.FCB_Mリンク一覧.SelectedIndex = 0
        Assert.Equal("牛乳" & vbCrLf & vbTab & "卵", f.FT_MEMO.Text)
        Quit(f)

        ' Quit saved both pages, so this second start reads them back from the memo file.
        f = Start()
        Assert.Equal({"買い物", "仕事"}, Names(f.FCB_Mリンク一覧))
        Assert.Equal("牛乳" & vbCrLf & vbTab & "卵", f.FT_MEMO.Text)
        Assert.False(f.TSSL_ホットキー説明M.Font.Bold)
        f.FCB_Mリンク一覧.SelectedIndex = 1
        Assert.Equal("会議", f.FT_MEMO.Text)
    End Sub

    <Fact>
    Public Sub TheMemoFileMarksLineBreaksAndTabs()
        ' A memo file row is the page name, a tab, then the text, with CR, LF and tab escaped as
        ' &#x0D;, &#x0A; and &#x09; so that one row stays on one line; "c", tab, "d", CRLF, "e" is
        ' written back as "c&#x09;d&#x0D;&#x0A;e".
        WriteSetting("AsLinkMemoM.dat", "p" & vbTab & "a&#x0D;&#x0A;&#x09;b")
        Dim f = Start()
        Assert.Equal("a" & vbCrLf & vbTab & "b", f.FT_MEMO.Text)
        f.FT_MEMO.Text = "c" & vbTab & "d" & vbCrLf & "e"
        Quit(f)
        Assert.Equal("p" & vbTab & "c&#x09;d&#x0D;&#x0A;e" & vbCrLf, File.ReadAllText(SettingFile("AsLinkMemoM.dat")))
    End Sub

    <Fact>
    Public Sub DeleteAndReorderKeepTextsWithTheirPagesAndLeaveTheLinks()
        ' One link group G with one row is loaded to show that deleting memo pages leaves the link
        ' grid alone.
        WriteSetting("AsLinkMemoL.dat", "G", LinkRow("G", "T", "/tmp"))
        Dim f = Start()
        AddPage(f, "A", "text A")
        AddPage(f, "B", "text B")
        AddPage(f, "C", "text C")
        ' Page B is selected and deleted, so A and C remain and the link grid still holds its
        ' single row.
        f.FCB_Mリンク一覧.SelectedIndex = 1
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboEdit("削除"))
        Assert.Equal({"A", "C"}, Names(f.FCB_Mリンク一覧))
        Assert.Equal(1, f.FDGV_Link.RowCount)

        f.FCB_Mリンク一覧.SelectedIndex = 1
        ' Cancel in the reorder dialog must keep the order and re-enable the main form.
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboOrder(), Sub(d) DirectCast(d, D_コンボ設定).Cancel_Button.PerformClick())
        Assert.True(f.Enabled)
        Assert.Equal({"A", "C"}, Names(f.FCB_Mリンク一覧))
        ' Moving row 1 (C) up puts C first; C stays selected with "text C", so each text follows
        ' its page and not its position.
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboOrder(), MoveRow(1, True))
        Assert.Equal({"C", "A"}, Names(f.FCB_Mリンク一覧))
        Assert.Equal("C", f.FCB_Mリンク一覧.Text)
        Assert.Equal("text C", f.FT_MEMO.Text)
        f.FCB_Mリンク一覧.SelectedIndex = 1
        Assert.Equal("text A", f.FT_MEMO.Text)
        Quit(f)

        ' The memo file is written in the new page order.
        Assert.Equal("C" & vbTab & "text C" & vbCrLf & "A" & vbTab & "text A" & vbCrLf, File.ReadAllText(SettingFile("AsLinkMemoM.dat")))
        Assert.Contains("G" & vbTab & "T" & vbTab & "/tmp", File.ReadAllText(SettingFile("AsLinkMemoL.dat")))
    End Sub

    <Fact>
    Public Sub ReorderingBeforeAnyPageKeepsTheEmptyPage()
        Dim f = Start()
        ' With no page added yet, OK in the reorder dialog keeps the single empty entry, and the
        ' first new page then takes its place instead of being added after it.
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboOrder(), Sub(d) DirectCast(d, D_コンボ設定).OK_Button.PerformClick())
        Assert.Equal({""}, Names(f.FCB_Mリンク一覧))
        AddPage(f, "P", "text")
        Assert.Equal({"P"}, Names(f.FCB_Mリンク一覧))
    End Sub

    <Fact>
    Public Sub DeletingTheLastPageLeavesTheOthersToSave()
        WriteSetting("AsLinkMemoM.dat", "P1" & vbTab & "one", "P2" & vbTab & "two")
        Dim f = Start()
        ' The last page is deleted, the selection falls back to P1, and the save writes only P1's
        ' row.
        f.FCB_Mリンク一覧.SelectedIndex = 1
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboEdit("削除"))
        Assert.Equal("one", f.FT_MEMO.Text)
        f.FT_MEMO.Text = "one more"
        WithDialogs(Sub() f.保存ToolStripMenuItem.PerformClick())
        Assert.Equal("P1" & vbTab & "one more" & vbCrLf, File.ReadAllText(SettingFile("AsLinkMemoM.dat")))
    End Sub

    <Fact>
    Public Sub AnEmptyOrTakenPageNameIsRefused()
        Dim f = Start()
        AddPage(f, "A", "")
        ' After OK is pressed on the refusal message box, the page dialog stays open, so it is
        ' found through Application.OpenForms and cancelled.
        Dim refused = Function(message As String) As Action(Of Form)
                          Return Sub(m As Form)
                                     Press("OK", message)(m)
                                     Application.OpenForms.OfType(Of D_コンボ設定更新)().Single().Cancel_Button.PerformClick()
                                 End Sub
                      End Function
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboEdit("新規", ""), refused("名称を入力してください。"))
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboEdit("新規", "A"), refused("指定されたタイトルはすでに登録されています。"))
        Assert.Equal({"A"}, Names(f.FCB_Mリンク一覧))
    End Sub

End Class
