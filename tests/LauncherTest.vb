Imports System.IO
Imports AsLinkMemo

''' <summary>
''' Drives the main form's link launcher: groups in FCB_リンク一覧, links in FDGV_Link, their dialogs and
''' keys, and how both come back from AsLinkMemoL.dat after a restart.
''' </summary>
Public Class LauncherTest
    Inherits ProgramTest

    ''' <summary>Where the recording xdg-open (first on PATH) writes each target it is given</summary>
    Private Shared ReadOnly Opened As String = Path.Combine(Path.GetTempPath(), "aslinkmemo-opened-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Runs once before any test here: writes a shell script named xdg-open into a fresh directory
    ''' and puts that directory first on PATH, so each target the program hands to xdg-open is
    ''' appended to Opened as one line.
    ''' </summary>
    Shared Sub New()
        Dim bin = Opened & ".bin"
        Directory.CreateDirectory(bin)
        ' "$1" is quoted so a URL with # stays one argument and one line; the log path sits in
        ' single quotes.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & Opened & "'" & vbLf)
        ' Waiting for chmod makes the script executable before any test runs it.
        System.Diagnostics.Process.Start("chmod", "+x " & bin & "/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' Polls up to 100 times at 50 ms, about five seconds, because xdg-open runs as a separate
    ''' process and writes later; it returns whatever lines exist, or an empty array if none were
    ''' written.
    ''' </summary>
    Private Shared Function WaitOpened(count As Integer) As String()
        For i As Integer = 1 To 100
            If File.Exists(Opened) AndAlso File.ReadAllLines(Opened).Length >= count Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Return If(File.Exists(Opened), File.ReadAllLines(Opened), New String() {})
    End Function

    Private Shared Sub AddGroup(f As A_メイン, name As String)
        ' Adds a group through the combo edit dialog's 新規 action, which also selects it.
        WithDialogs(Sub() f.FBU_リンク一覧制御.PerformClick(), ComboEdit("新規", name))
    End Sub

    Private Shared Sub AddLink(f As A_メイン, title As String, link As String)
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog(title, link))
    End Sub

    Private Shared Function Titles(f As A_メイン) As String()
        ' Cell 1 is the title; the tests below read cells 2, 3 and 4 as link, description and
        ' kind.
        Return f.FDGV_Link.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
    End Function

    Private Shared Sub SelectRow(f As A_メイン, row As Integer)
        ' Setting CurrentCell selects the row the way a user would before a row action.
        f.FDGV_Link.CurrentCell = f.FDGV_Link.Rows(row).Cells(1)
    End Sub

    <Fact>
    Public Sub GroupsAndTheirLinksComeBackAfterRestart()
        Dim f = StartLauncher()
        AddGroup(f, "仕事")
        AddLink(f, "A", "/tmp")
        AddGroup(f, "趣味")
        AddLink(f, "B", "/usr")
        Quit(f)

        f = StartLauncher()
        Assert.Equal({"仕事", "趣味"}, Names(f.FCB_リンク一覧))
        ' After a restart the last group used is shown, with only its own links.
        Assert.Equal("趣味", f.FCB_リンク一覧.Text)
        Assert.Equal({"B"}, Titles(f))
        f.FCB_リンク一覧.SelectedIndex = 0
        Assert.Equal({"A"}, Titles(f))
    End Sub

    <Fact>
    Public Sub ALinkAddedThroughItsDialogIsKept()
        Dim f = StartLauncher()
        AddGroup(f, "G")
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("Docs", "/usr/share", "one" & vbCrLf & "two", 3))
        Assert.True(f.Enabled)
        Assert.True(f.TSSL_ホットキー説明L.Font.Bold)
        Quit(f)

        f = StartLauncher()
        Dim row = f.FDGV_Link.Rows(0)
        ' A CRLF in the description is stored as the <<改行>> marker in the grid cell, while the
        ' description box and tooltip show it as a real line break.
        Assert.Equal({"Docs", "/usr/share", "one<<改行>>two", "3"}, {1, 2, 3, 4}.Select(Function(c) CStr(row.Cells(c).Value)))
        SelectRow(f, 0)
        Raise(f.FDGV_Link, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal("one" & vbCrLf & "two", f.FT_リンク説明.Text)
        Assert.Equal(ColorTranslator.FromOle(&HFFF0FF), row.Cells(1).Style.BackColor)
        Dim cell = f.FDGV_Link.GetCellDisplayRectangle(1, 0, False)
        ' Moving the mouse inside the title cell's display rectangle sets that cell's ToolTipText
        ' to the description.
        Raise(f.FDGV_Link, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, cell.X + 2, cell.Y + 2, 0))
        Assert.Equal("one" & vbCrLf & "two", row.Cells(1).ToolTipText)
    End Sub

    <Fact>
    Public Sub ADoubleClickOrEnterHandsTheLinkToTheSystem()
        ' Group E has no links; the URL with a fragment checks that the # reaches xdg-open intact.
        WriteSetting("AsLinkMemoL.dat", "G", "E", LinkRow("G", "web", "http://example.com/a#b"), LinkRow("G", "dir", "/tmp"))
        Dim f = StartLauncher()
        SelectRow(f, 0)
        WithDialogs(Sub() Raise(f.FDGV_Link, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)))
        SelectRow(f, 1)
        WithDialogs(Sub() Raise(f.FDGV_Link, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
        ' Targets are logged in the order they were opened, one per line.
        Assert.Equal({"http://example.com/a#b", "/tmp"}, WaitOpened(2))
        f.FCB_リンク一覧.SelectedIndex = 1
        ' Enter on group E's empty grid opens nothing and leaves the grid empty.
        WithDialogs(Sub() Raise(f.FDGV_Link, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
        Assert.Equal(0, f.FDGV_Link.RowCount)
    End Sub

    <Fact>
    Public Sub GroupDeleteAndReorderKeepLinksWithTheirGroups()
        WriteSetting("AsLinkMemoL.dat", "A", "B", "C", LinkRow("A", "a", "/tmp"), LinkRow("B", "b", "/tmp"), LinkRow("C", "c", "/tmp"))
        Dim f = StartLauncher()
        f.FCB_リンク一覧.SelectedIndex = 2
        ' With C selected, the order dialog moves row 2 up one, giving A, C, B, and C stays the
        ' current group.
        WithDialogs(Sub() f.FBU_リンク一覧制御.PerformClick(), ComboOrder(), MoveRow(2, True))
        Assert.Equal({"A", "C", "B"}, Names(f.FCB_リンク一覧))
        Assert.Equal({"c"}, Titles(f))
        f.FCB_リンク一覧.SelectedIndex = 0
        ' Deleting group A leaves C selected, with its own links.
        WithDialogs(Sub() f.FBU_リンク一覧制御.PerformClick(), ComboEdit("削除"))
        Assert.Equal({"C", "B"}, Names(f.FCB_リンク一覧))
        Assert.Equal({"c"}, Titles(f))
        f.FCB_リンク一覧.SelectedIndex = 1
        Assert.Equal({"b"}, Titles(f))
        Quit(f)
        ' The file lists group names first, then link rows, both in the new group order, each line
        ' ending in CRLF.
        Assert.Equal(String.Join(vbCrLf, "C", "B", LinkRow("C", "c", "/tmp"), LinkRow("B", "b", "/tmp")) & vbCrLf,
                     File.ReadAllText(SettingFile("AsLinkMemoL.dat")))
    End Sub

    <Fact>
    Public Sub ReorderingBeforeAnyGroupKeepsTheEmptyTitle()
        Dim f = StartLauncher()
        ' Confirming the order dialog with no group keeps the single empty entry, which the first
        ' added group then replaces instead of joining.
        WithDialogs(Sub() f.FBU_リンク一覧制御.PerformClick(), ComboOrder(), Sub(d) DirectCast(d, D_コンボ設定).OK_Button.PerformClick())
        Assert.Equal({""}, Names(f.FCB_リンク一覧))
        AddGroup(f, "G")
        Assert.Equal({"G"}, Names(f.FCB_リンク一覧))
    End Sub

    <Fact>
    Public Sub PageKeysSwitchGroupsWrappingInTheComboAndStoppingInTheGrid()
        WriteSetting("AsLinkMemoL.dat", "A", "B", "C")
        Dim f = StartLauncher()
        Dim press = Sub(c As Control, key As Keys)
                        ' Focusing first sends each key to a focused control, as the keyboard
                        ' would.
                        c.Focus()
                        Raise(c, "OnKeyDown", New KeyEventArgs(key))
                    End Sub
        f.FCB_リンク一覧.SelectedIndex = 1
        ' Combo trace: from B, PageUp gives A, PageUp again wraps to C, and PageDown wraps back to
        ' A.
        press(f.FCB_リンク一覧, Keys.PageUp)
        Assert.Equal("A", f.FCB_リンク一覧.Text)
        press(f.FCB_リンク一覧, Keys.PageUp)
        Assert.Equal("C", f.FCB_リンク一覧.Text)
        press(f.FCB_リンク一覧, Keys.PageDown)
        Assert.Equal("A", f.FCB_リンク一覧.Text)
        ' In the grid, PageUp on the first group stays on A and PageDown moves to B, with no wrap.
        press(f.FDGV_Link, Keys.PageUp)
        Assert.Equal("A", f.FCB_リンク一覧.Text)
        press(f.FDGV_Link, Keys.PageDown)
        Assert.Equal("B", f.FCB_リンク一覧.Text)
    End Sub

    <Fact>
    Public Sub AddingIsRefusedWithoutATitleOrWithEmptyFields()
        Dim f = StartLauncher()
        ' With no group yet, adding a link is refused before the link dialog opens.
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), Press("OK", "タイトルが入力されていません。"))
        AddGroup(f, "G")
        ' Each refusal answers the validation message and then cancels the still-open link dialog,
        ' so no row is added.
        Dim refused = Function(message As String, button As String) As Action(Of Form)
                          Return Sub(m As Form)
                                     Press(button, message)(m)
                                     Application.OpenForms.OfType(Of B_リンク情報)().Single().FBU_キャンセル.PerformClick()
                                 End Sub
                      End Function
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("", "/tmp"), refused("タイトルを入力してください。", "OK"))
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("T", ""), refused("リンクを入力してください。", "OK"))
        ' A path that does not exist asks for confirmation; No refuses it here, and Yes below
        ' keeps it.
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("T", "/no/such/path"), refused("存在しないリンクです。", "No"))
        Assert.Empty(Titles(f))
        WithDialogs(Sub() f.FBU_グリッド追加.PerformClick(), LinkDialog("T", "/no/such/path"), Press("Yes", "存在しないリンクです。"))
        Assert.Equal({"T"}, Titles(f))
        Assert.True(f.Enabled)
    End Sub

    <Fact>
    Public Sub EditDeleteMoveAndHideTheLinkColumn()
        WriteSetting("AsLinkMemoL.dat", "G", LinkRow("G", "a", "/tmp"), LinkRow("G", "b", "/usr"), LinkRow("G", "c", "/var"))
        Dim f = StartLauncher()
        SelectRow(f, 0)
        ' A right click on the selected row opens its edit dialog, prefilled with the row's title.
        WithDialogs(Sub() Raise(f.FDGV_Link, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)),
                    Sub(d)
                        Assert.Equal("a", DirectCast(d, B_リンク情報).FT_タイトル.Text)
                        LinkDialog("a2", "/tmp")(d)
                    End Sub)
        Assert.Equal({"a2", "b", "c"}, Titles(f))
        SelectRow(f, 0)
        ' Trace: a2, b, c with row 0 moved down gives b, a2, c; row 2 moved up then gives b, c,
        ' a2.
        f.FBU_グリッド下.PerformClick()
        Assert.Equal({"b", "a2", "c"}, Titles(f))
        SelectRow(f, 2)
        f.FBU_グリッド上.PerformClick()
        Assert.Equal({"b", "c", "a2"}, Titles(f))
        SelectRow(f, 0)
        ' No keeps all three rows; Yes then deletes the selected first row, b.
        WithDialogs(Sub() f.FBU_グリッド削除.PerformClick(), Press("No", "削除しようとしています。"))
        Assert.Equal(3, f.FDGV_Link.RowCount)
        WithDialogs(Sub() f.FBU_グリッド削除.PerformClick(), Press("Yes"))
        Assert.Equal({"c", "a2"}, Titles(f))
        f.FCH_リンク表示.Checked = False
        ' Column 2 is the link column; the checkbox only toggles its visibility.
        Assert.False(f.FDGV_Link.Columns(2).Visible)
        f.FCH_リンク表示.Checked = True
        Assert.True(f.FDGV_Link.Columns(2).Visible)
    End Sub

    <Fact>
    Public Sub DroppingAFileAShortcutOrTextOpensTheDialogFilledWithIt()
        WriteSetting("AsLinkMemoL.dat", "G")
        Dim shortcut = SettingFile("tool.lnk")
        ' The .lnk file holds just the target path as text, which CreateShortcut reads back as its
        ' TargetPath.
        File.WriteAllText(shortcut, "/usr/bin/env")
        Dim f = StartLauncher()
        Dim drop = Sub(data As IDataObject, title As String, link As String, kind As String)
                       WithDialogs(Sub() Raise(f.FDGV_Link, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)),
                                   Sub(d)
                                       Dim dialog = DirectCast(d, B_リンク情報)
                                       Assert.Equal({title, link, kind}, {dialog.FT_タイトル.Text, dialog.FT_リンク.Text, dialog.CB_リンク区分.Text})
                                       dialog.FBU_OK.PerformClick()
                                   End Sub)
                   End Sub
        ' A dropped file gives its file name as title, its full path and kind 1; the shortcut
        ' gives its target's name and path; dropped URL text gives its last segment and kind 0.
        drop(New DataObject(DataFormats.FileDrop, New String() {SettingFile("AsLinkMemo.ini")}), "AsLinkMemo.ini", SettingFile("AsLinkMemo.ini"), "1")
        drop(New DataObject(DataFormats.FileDrop, New String() {shortcut}), "env", "/usr/bin/env", "1")
        drop(New DataObject("http://example.com/x"), "x", "http://example.com/x", "0")
        Assert.Equal({"AsLinkMemo.ini", "env", "x"}, Titles(f))
    End Sub

    <Fact>
    Public Sub TheLinkFileReadsRowsOfGroupsNotListedAndShortOldRows()
        ' Group B is not in the group list and its row has only four fields; loading still adds B
        ' as a group and keeps the fourth field as the link's value.
        WriteSetting("AsLinkMemoL.dat", "A", LinkRow("A", "a", "/tmp"), "B" & vbTab & "b" & vbTab & "/usr" & vbTab & "old")
        Dim f = StartLauncher()
        Assert.Equal({"A", "B"}, Names(f.FCB_リンク一覧))
        Assert.Equal({"a"}, Titles(f))
        f.FCB_リンク一覧.SelectedIndex = 1
        Assert.Equal({"b"}, Titles(f))
        Assert.Equal("old", CStr(f.FDGV_Link.Rows(0).Cells(3).Value))
    End Sub

End Class
