Imports System.IO
Imports System.Reflection
Imports AsLinkMemo

Public Class WindowTest
    Inherits ProgramTest

    Private Shared Function Field(Of T)(f As A_メイン, name As String) As T
        ' Reads a private instance field by name through reflection. With a wrong name, GetField
        ' returns Nothing and the call fails.
        Return CType(GetType(A_メイン).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    ''' <summary>WM_HOTKEY as Windows sends it for a registered hotkey</summary>
    Private Shared Sub Hotkey(f As A_メイン, idField As String)
        ' The id read from the form's field goes into wParam, where Windows puts it for WM_HOTKEY.
        ' WithDialogs covers any dialog the handler opens, and the pump lets follow-up messages
        ' run.
        Dim m = Message.Create(f.Handle, &H312, New IntPtr(Field(Of Short)(f, idField)), IntPtr.Zero)
        WithDialogs(Sub() Raise(f, "WndProc", m))
        Pump()
    End Sub

    ''' <summary>Hidden in the tray, once the window manager has iconified it</summary>
    Private Shared Sub WaitHidden(f As A_メイン)
        WaitFor(Function() Not f.Visible)
        Assert.False(f.Visible)
        ' About half a second of pumping after the window hides lets pending window messages
        ' finish before the next step.
        For i As Integer = 1 To 10
            Pump()
            Threading.Thread.Sleep(50)
        Next
    End Sub

    Private Shared Sub MakeActive(f As A_メイン)
        ' The hotkey tests depend on the window being active, so they wait until it is the active
        ' form.
        f.Activate()
        WaitFor(Function() Form.ActiveForm Is f)
        Assert.Same(f, Form.ActiveForm)
    End Sub

    <Fact>
    Public Sub TheCloseButtonHidesToTheTrayAndTheTrayBringsItBack()
        Dim f = Start()
        ' Closing hides the window to the tray instead of disposing it.
        f.Close()
        WaitHidden(f)
        Assert.False(f.IsDisposed)
        Dim icon = Field(Of NotifyIcon)(f, "_m_objNotifyIcon")
        ' The tray icon is read from its private field and left-clicked directly.
        Raise(icon, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        WaitFor(Function() f.Visible AndAlso f.WindowState = FormWindowState.Normal)
        Assert.True(f.Visible)
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        ' The settings item is reached from its menu item and cancelled before quitting.
        WithDialogs(Sub() f.設定ToolStripMenuItem.PerformClick(), Sub(d) DirectCast(d, C_設定).Cancel_Button.PerformClick())
        Quit(f)
        ' Quit disposes the form and hides the tray icon.
        Assert.True(f.IsDisposed)
        Assert.False(icon.Visible)
    End Sub

    <Fact>
    Public Sub PlaceSplitterAndPagesComeBackAndAMinimizedExitStartsHidden()
        ' Two groups and two tab-separated pages are written, so the second of each can be
        ' selected and checked after the restart.
        WriteSetting("AsLinkMemoL.dat", "A", "B")
        WriteSetting("AsLinkMemoM.dat", "p" & vbTab & "1", "q" & vbTab & "2")
        Dim f = Start()
        f.Location = New Point(120, 90)
        f.SplitContainer1.SplitterDistance = 60
        f.FCB_Mリンク一覧.SelectedIndex = 1
        f.FCB_リンク一覧.SelectedIndex = 1
        Quit(f)

        f = Start()
        Assert.Equal(New Point(120, 90), f.Location)
        Assert.Equal(60, f.SplitContainer1.SplitterDistance)
        Assert.Equal("q", f.FCB_Mリンク一覧.Text)
        Assert.Equal("B", f.FCB_リンク一覧.Text)
        ' Minimizing hides the window, and quitting in that state makes the next start hidden too.
        f.WindowState = FormWindowState.Minimized
        WaitFor(Function() Not f.Visible)
        Assert.False(f.Visible)
        Quit(f)

        f = Start()
        WaitFor(Function() Not f.Visible)
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub HotkeysSwitchTabsHideTheWindowAndShowItOnTheirTab()
        Dim f = Start()
        MakeActive(f)
        ' On the active window, hotkeyID2 moves to tab 1 and hotkeyID moves back to 0. Pressed
        ' twice, hotkeyID2 first moves to tab 1 and then, already on its tab, hides the window.
        Hotkey(f, "hotkeyID2")
        Assert.Equal(1, f.TabControl1.SelectedIndex)
        Hotkey(f, "hotkeyID")
        Assert.Equal(0, f.TabControl1.SelectedIndex)
        Hotkey(f, "hotkeyID2")
        Hotkey(f, "hotkeyID2")
        WaitHidden(f)
        ' A hotkey pressed while the window is hidden shows it on that hotkey's tab.
        Hotkey(f, "hotkeyID")
        WaitFor(Function() f.Visible)
        Assert.True(f.Visible)
        Assert.Equal(0, f.TabControl1.SelectedIndex)
        Quit(f)

        f = Start()
        MakeActive(f)
        ' Already on tab 0, hotkeyID hides the window at once, and hotkeyID2 then shows it on tab
        ' 1.
        Hotkey(f, "hotkeyID")
        WaitHidden(f)
        Hotkey(f, "hotkeyID2")
        WaitFor(Function() f.Visible)
        Assert.Equal(1, f.TabControl1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub TheSettingsDialogRegistersTheHotkeysAgain()
        WriteSetting("AsLinkMemo.ini", "[HotKey]", "CTL=True", "ALT=True", "SHIFT=True", "CODE=75")
        Dim f = Start()
        ' Modifier bits 7 are Ctrl, Alt and Shift together. Registering fails while the program
        ' holds the combination from the INI.
        Assert.Equal(0, M_共通関数2.RegisterHotKey(IntPtr.Zero, 9, 7, Keys.K))
        WithDialogs(Sub() f.FBU_設定1.PerformClick(),
                    Sub(d)
                        ' While the settings dialog is open the combination is free, so the
                        ' program has released it. The test frees its id 9 again before
                        ' cancelling.
                        Assert.Equal(1, M_共通関数2.RegisterHotKey(IntPtr.Zero, 9, 7, Keys.K))
                        M_共通関数2.UnregisterHotKey(IntPtr.Zero, 9)
                        DirectCast(d, C_設定).Cancel_Button.PerformClick()
                    End Sub)
        ' After Cancel the program holds the combination once more.
        Assert.Equal(0, M_共通関数2.RegisterHotKey(IntPtr.Zero, 9, 7, Keys.K))
    End Sub

    <Fact>
    Public Sub TheImeLabelShowsTheMemoBoxStateWhileItHasFocus()
        Dim f = Start()
        ' Focus on the memo box shows the IME label with "【Off】", and focus elsewhere hides it.
        f.FT_MEMO.Focus()
        Pump()
        Assert.True(f.TSSL_IME.Visible)
        Assert.Equal("【Off】", f.TSSL_IME.Text)
        f.FCB_Mリンク一覧.Focus()
        Pump()
        Assert.False(f.TSSL_IME.Visible)
    End Sub

    <Fact>
    Public Sub TheVersionDialogShowsTheTitleAndVersion()
        Dim f = Start()
        WithDialogs(Sub() f.バージョンToolStripMenuItem.PerformClick(),
                    Sub(d)
                        Dim about = DirectCast(d, AboutBox1)
                        Assert.Equal("AsLinkMemo", about.FL_タイトル.Text)
                        ' Only the major version and a dot are checked, so the rest of the version
                        ' text may vary.
                        Assert.Contains(GetType(A_メイン).Assembly.GetName().Version.Major & ".", about.FL_バージョン.Text)
                        about.OK_Button.PerformClick()
                    End Sub)
        ' OK must close the dialog, leaving no AboutBox1 open.
        Assert.Empty(Application.OpenForms.OfType(Of AboutBox1)())
    End Sub

End Class
