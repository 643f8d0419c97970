Imports AsLinkMemo

Public Class SearchTest
    Inherits ProgramTest

    Private Shared Function OpenSearch(f As A_メイン) As E_検索
        f.FBU_検索.PerformClick()
        ' The search form is found among the open forms after the click, so messages are pumped
        ' first. Single also fails if more than one search form is open.
        Pump()
        Return Application.OpenForms.OfType(Of E_検索)().Single()
    End Function

    Private Shared Sub Search(s As E_検索, text As String, all As Boolean, Optional regex As Boolean = False)
        s.FT_検索内容.Text = text
        s.FCH_検索対象ALL.Checked = all
        s.FCH_正規表現.Checked = regex
        s.FBU_検索.PerformClick()
    End Sub

    ''' <summary>Each hit as "page row position start length"</summary>
    Private Shared Function Hits(s As E_検索) As String()
        ' Cell values are joined in this column order, so "p1 1 6 6 3" reads page p1, row 1,
        ' position 6, start 6, length 3.
        Return s.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(
            Function(r) String.Join(" ", {"TITLE", "ROW", "POS", "Start", "Length"}.Select(Function(c) CStr(r.Cells(c).Value)))).ToArray()
    End Function

    Private Shared Sub DoubleClick(s As E_検索, row As Integer)
        Raise(s.DataGridView1, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, row))
    End Sub

    <Fact>
    Public Sub FindsHitsOnAllPagesAndADoubleClickSelectsOne()
        Dim f = Start()
        AddPage(f, "p1", "abc xABC")
        AddPage(f, "p2", "zz abc")
        f.FCB_Mリンク一覧.SelectedIndex = 0
        Dim s = OpenSearch(f)
        Search(s, "abc", True)
        ' The hit in "xABC" shows that matching ignores case. Start is one-based, so
        ' double-clicking hit 2 selects from index 3.
        Assert.Equal({"p1 1 1 1 3", "p1 1 6 6 3", "p2 1 4 4 3"}, Hits(s))
        ' With this box cleared, the form closes after a double-click, which the IsDisposed check
        ' at the end relies on.
        s.FCH_選択後残し.Checked = False
        DoubleClick(s, 2)
        Assert.Equal("p2", f.FCB_Mリンク一覧.Text)
        Assert.Equal("zz abc", f.FT_MEMO.Text)
        Assert.Equal(3, f.FT_MEMO.SelectionStart)
        Assert.Equal("abc", f.FT_MEMO.SelectedText)
        Assert.True(s.IsDisposed)
    End Sub

    <Fact>
    Public Sub AllPagesSearchReadsWhatIsTypedOnTheCurrentPage()
        Dim f = Start()
        AddPage(f, "p1", "kiwi")
        AddPage(f, "p2", "apple")
        ' The typed, unsaved text on the current page p2 is searched instead of its stored
        ' "apple", giving position 6.
        f.FT_MEMO.Text = "XXXX apple"
        Dim s = OpenSearch(f)
        Search(s, "apple", True)
        Assert.Equal({"p2 1 6 6 5"}, Hits(s))
        DoubleClick(s, 0)
        Assert.Equal("apple", f.FT_MEMO.SelectedText)
    End Sub

    <Fact>
    Public Sub PositionsCountEarlierLinesAndTheRegexRulesHold()
        Dim f = Start()
        AddPage(f, "p", "ab" & vbCrLf & "cd" & vbCrLf & "xcdx")
        Dim s = OpenSearch(f)
        Search(s, "cd", False)
        Assert.Equal({"p 2 1 5 2", "p 3 2 10 2"}, Hits(s))
        s.FCH_選択後残し.Checked = True
        DoubleClick(s, 1)
        Assert.Equal(9, f.FT_MEMO.SelectionStart)
        Assert.Equal("cd", f.FT_MEMO.SelectedText)
        Assert.False(s.IsDisposed)

        ' "^" gives a zero-length hit at the start of each of the three lines.
        Search(s, "^", False, True)
        Assert.Equal({"p 1 1 1 0", "p 2 1 5 0", "p 3 1 9 0"}, Hits(s))
        Search(s, "c.", False, True)
        Assert.Equal({"p 2 1 5 2", "p 3 2 10 2"}, Hits(s))
        ' An invalid pattern brings up a message, which is dismissed with OK and leaves no hits.
        WithDialogs(Sub() Search(s, "(", False, True), Press("OK"))
        Assert.Empty(Hits(s))
        Search(s, "  ", False)
        Assert.Empty(Hits(s))
    End Sub

End Class
