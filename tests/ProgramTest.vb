Imports System.IO
Imports System.Reflection
Imports AsLinkMemo

''' <summary>
''' Starts the program the way My.Application does (the default instance of A_メイン, shown),
''' each test with its own empty settings folder (XDG_CONFIG_HOME), and answers the dialogs
''' that a step opens.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly ConfigHome As String = Path.Combine(Path.GetTempPath(), "aslinkmemo-test-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly ExeDir As String = Path.GetDirectoryName(GetType(A_メイン).Assembly.Location)

    Shared Sub New()
        ' as My.Application does before it creates the main form
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
    End Sub

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", ConfigHome)
        CleanExeDir()
    End Sub

    ''' <summary>The settings folder: ApplicationData/Company/Product/</summary>
    Protected ReadOnly Property SettingDir As String
        Get
            Return Path.Combine(ConfigHome, "AsLinkMemo", "AsLinkMemo") & Path.DirectorySeparatorChar
        End Get
    End Property

    Protected Function SettingFile(name As String) As String
        Return SettingDir & name
    End Function

    Protected Function Start(ParamArray answers As Action(Of Form)()) As A_メイン
        Dim f As A_メイン = AsLinkMemo.My.MyProject.Forms.A_メイン
        WithDialogs(Sub() f.Show(), answers)
        Pump()
        Return f
    End Function

    ''' <summary>Starts on the launcher tab (its status label clicked)</summary>
    Protected Function StartLauncher() As A_メイン
        Dim f = Start()
        f.TSSL_ホットキー説明L.PerformClick()
        Return f
    End Function

    ''' <summary>終了 from the tray menu</summary>
    Protected Sub Quit(f As A_メイン, ParamArray answers As Action(Of Form)())
        WithDialogs(Sub() f.終了ToolStripMenuItem.PerformClick(), answers)
        Pump()
    End Sub

    ''' <summary>Waits (up to 5 s) for what the window manager does in its own time</summary>
    Protected Shared Sub WaitFor(condition As Func(Of Boolean))
        For i As Integer = 1 To 100
            Pump()
            If condition() Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
    End Sub

    Protected Shared Sub Pump(Optional times As Integer = 5)
        For i As Integer = 1 To times
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Runs the step; each modal window that opens meanwhile is handed to the next handler, and
    ''' every handler must have been used. A modal window beyond them is closed and fails the test.
    ''' </summary>
    Protected Shared Sub WithDialogs(stepToRun As Action, ParamArray handlers As Action(Of Form)())
        Dim queue As New Queue(Of Action(Of Form))(handlers)
        Dim seen As New HashSet(Of Form)
        Dim unexpected As New List(Of String)
        Dim failures As New List(Of Exception)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                                       seen.Add(f)
                                       If queue.Count > 0 Then
                                           Dim handler = queue.Dequeue()
                                           f.BeginInvoke(Sub()
                                                             Try
                                                                 Activate(f)
                                                                 handler(f)
                                                             Catch ex As Exception
                                                                 failures.Add(ex)
                                                                 f.Close()
                                                             End Try
                                                         End Sub)
                                       Else
                                           unexpected.Add(f.Text & ": " & MessageOf(f))
                                           f.BeginInvoke(Sub() f.Close())
                                       End If
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            stepToRun()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        If failures.Count > 0 Then Throw failures(0)
        Assert.Empty(unexpected)
        Assert.True(queue.Count = 0, queue.Count & " expected dialog(s) did not open")
    End Sub

    ''' <summary>Presses a message box button (Yes, No, OK), after checking its text when given.</summary>
    Protected Shared Function Press(button As String, Optional messagePart As String = Nothing) As Action(Of Form)
        Return Sub(f As Form)
                   If messagePart IsNot Nothing Then Assert.Contains(messagePart, MessageOf(f))
                   f.Controls.Cast(Of Control)().OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' The activation a window manager gives a window that opens (Mono raises Activated only
    ''' from WM_ACTIVATE, and the test display has no window manager).
    ''' </summary>
    Protected Shared Sub Activate(f As Form)
        Raise(f, "WndProc", Message.Create(f.Handle, &H6, New IntPtr(1), IntPtr.Zero))
    End Sub

    ''' <summary>Raises an event the way the control itself does: its protected On... method (or WndProc)</summary>
    Protected Shared Sub Raise(target As Object, method As String, ParamArray args As Object())
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>The page/group dialog D_コンボ設定更新: 新規 (New), 修正 (Rename) or 削除 (Delete), then OK.</summary>
    Protected Shared Function ComboEdit(mode As String, Optional name As String = Nothing) As Action(Of Form)
        Return Sub(f As Form)
                   Dim d = DirectCast(f, D_コンボ設定更新)
                   Select Case mode
                       Case "新規" : d.FRB_コンボ新規.Checked = True
                       Case "修正" : d.FRB_コンボ修正.Checked = True
                       Case "削除" : d.FRB_コンボ削除.Checked = True
                   End Select
                   If name IsNot Nothing Then d.FT_コンボ名.Text = name
                   d.OK_Button.PerformClick()
               End Sub
    End Function

    ''' <summary>D_コンボ設定更新: 修正, then 順番... (the reorder dialog opens next)</summary>
    Protected Shared Function ComboOrder() As Action(Of Form)
        Return Sub(f As Form)
                   Dim d = DirectCast(f, D_コンボ設定更新)
                   d.FRB_コンボ修正.Checked = True
                   d.FBU_順番変更.PerformClick()
               End Sub
    End Function

    ''' <summary>The reorder dialog D_コンボ設定: selects a row, moves it with ▲ or ▼, then OK.</summary>
    Protected Shared Function MoveRow(row As Integer, up As Boolean) As Action(Of Form)
        Return Sub(f As Form)
                   Dim d = DirectCast(f, D_コンボ設定)
                   d.DGV_コンボ内容.CurrentCell = d.DGV_コンボ内容.Rows(row).Cells("名称")
                   d.DGV_コンボ内容.Rows(row).Selected = True
                   If up Then d.FBU_グリッド上.PerformClick() Else d.FBU_グリッド下.PerformClick()
                   d.OK_Button.PerformClick()
               End Sub
    End Function

    ''' <summary>A new memo page through its dialog, with the text typed into it</summary>
    Protected Shared Sub AddPage(f As A_メイン, name As String, text As String)
        WithDialogs(Sub() f.FBU_Mリンク一覧制御.PerformClick(), ComboEdit("新規", name))
        f.FT_MEMO.Text = text
    End Sub

    ''' <summary>The link dialog B_リンク情報: fills what is given, then OK.</summary>
    Protected Shared Function LinkDialog(title As String, link As String, Optional description As String = Nothing, Optional kind As Integer = -1) As Action(Of Form)
        Return Sub(f As Form)
                   Dim d = DirectCast(f, B_リンク情報)
                   d.FT_タイトル.Text = title
                   d.FT_リンク.Text = link
                   If description IsNot Nothing Then d.FT_説明.Text = description
                   If kind >= 0 Then d.CB_リンク区分.SelectedIndex = kind
                   d.FBU_OK.PerformClick()
               End Sub
    End Function

    ''' <summary>A link file row: group, title, link, description, kind, schedule kind, date, day, checked</summary>
    Protected Shared Function LinkRow(group As String, title As String, link As String, Optional kind As Integer = 0,
                                      Optional schedule As Integer = 0, Optional day As String = "", Optional choice As Integer = 0, Optional checked As Integer = 1) As String
        Return String.Join(vbTab, {group, title, link, "", CStr(kind), CStr(schedule), day, CStr(choice), CStr(checked), ""})
    End Function

    Protected Sub WriteSetting(name As String, ParamArray lines As String())
        Directory.CreateDirectory(SettingDir)
        File.WriteAllText(SettingFile(name), String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

    Protected Shared Function Names(combo As ComboBox) As String()
        Return combo.Items.Cast(Of Object)().Select(Function(x) x.ToString()).ToArray()
    End Function

    ''' <summary>The text of Mono's message box form</summary>
    Protected Shared Function MessageOf(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, "", CStr(field.GetValue(f)))
    End Function

    Private Sub CleanExeDir()
        For Each pattern In {"AsLinkMemo.ini", "AsLinkMemo*.dat", "AsLinkMemo*.bak*"}
            For Each file In Directory.GetFiles(ExeDir, pattern)
                IO.File.Delete(file)
            Next
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        AsLinkMemo.My.MyProject.Forms.A_メイン = Nothing
        CleanExeDir()
        If Directory.Exists(ConfigHome) Then Directory.Delete(ConfigHome, True)
    End Sub
End Class
