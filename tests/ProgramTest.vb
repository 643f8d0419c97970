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

    ''' <summary>終了 from the tray menu</summary>
    Protected Sub Quit(f As A_メイン, ParamArray answers As Action(Of Form)())
        WithDialogs(Sub() f.終了ToolStripMenuItem.PerformClick(), answers)
        Pump()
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
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                                       seen.Add(f)
                                       If queue.Count > 0 Then
                                           Dim handler = queue.Dequeue()
                                           f.BeginInvoke(Sub() handler(f))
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
