Imports System.IO
Imports AsLinkMemo

''' <summary>Against the real FTP server that tests/run starts (pyftpdlib on 127.0.0.1)</summary>
Public Class FtpTest
    Inherits ProgramTest

    ''' <summary>
    ''' The local directory served by the test FTP server; it is Nothing outside tests/run, which
    ''' UseServer asserts against.
    ''' </summary>
    Private Shared ReadOnly Root As String = Environment.GetEnvironmentVariable("ASLINKMEMO_FTP_ROOT")
    ''' <summary>
    ''' Each test instance gets its own server subfolder, so tests sharing one server never see each
    ''' other's files.
    ''' </summary>
    Private ReadOnly Folder As String = Guid.NewGuid().ToString("N")

    Private ReadOnly Property ServerFile(name As String) As String
        Get
            ' Maps a file name to its path on disk in this test's server folder, so tests can
            ' read, write and stamp what the server holds.
            Return Path.Combine(Root, Folder, name)
        End Get
    End Property

    ''' <summary>The INI's FTP settings, pointing at the test server (or another port)</summary>
    Private Sub UseServer(Optional password As String = Nothing, Optional port As String = Nothing)
        Assert.True(Root IsNot Nothing, "the FTP tests run through tests/run, which starts the server")
        ' Creates the folder that FTP_PATH points into, so it exists on the server before the
        ' program first connects.
        Directory.CreateDirectory(Path.Combine(Root, Folder))
        ' If(a, b) falls back to the environment's password and port when the caller passes
        ' Nothing.
        WriteSetting("AsLinkMemo.ini", "[Data]", "FTP=True",
                     "FTP_USER=" & Environment.GetEnvironmentVariable("ASLINKMEMO_FTP_USER"),
                     "FTP_PASS=" & If(password, Environment.GetEnvironmentVariable("ASLINKMEMO_FTP_PASS")),
                     "FTP_PATH=ftp://127.0.0.1:" & If(port, Environment.GetEnvironmentVariable("ASLINKMEMO_FTP_PORT")) & "/" & Folder & "/")
    End Sub

    <Fact>
    Public Sub TheExitUploadsAndAStartTakesANewerServerCopy()
        UseServer()
        WriteSetting("AsLinkMemoL.dat", "G")
        Dim f = Start()
        AddPage(f, "P", "local text")
        Quit(f)
        ' The exit uploaded both data files; TrimEnd drops whatever line ending the program
        ' writes.
        Assert.Equal("P" & vbTab & "local text", File.ReadAllText(ServerFile("AsLinkMemoM.dat")).TrimEnd())
        Assert.Equal("G", File.ReadAllText(ServerFile("AsLinkMemoL.dat")).TrimEnd())

        File.WriteAllText(ServerFile("AsLinkMemoM.dat"), "P" & vbTab & "server text" & vbLf)
        ' Stamping the server copy an hour ahead makes the next start see it as newer than the
        ' local file and download it.
        File.SetLastWriteTime(ServerFile("AsLinkMemoM.dat"), Date.Now.AddHours(1))
        f = Start()
        Assert.Equal("server text", f.FT_MEMO.Text)
    End Sub

    <Fact>
    Public Sub ANewerLocalFileIsKeptAndAMissingServerFileIsNoError()
        UseServer()
        WriteSetting("AsLinkMemoM.dat", "P" & vbTab & "local text")
        File.WriteAllText(ServerFile("AsLinkMemoM.dat"), "P" & vbTab & "old server text" & vbLf)
        ' A day-old server copy is older than the local file just written, so the start keeps the
        ' local data and reports that the download stopped.
        File.SetLastWriteTime(ServerFile("AsLinkMemoM.dat"), Date.Now.AddDays(-1))
        Dim f = Start(Press("OK", "メモデータはFTPサーバよりローカルデータの方が新しいためダウンロードを中断しました。"))
        Assert.Equal("local text", f.FT_MEMO.Text)
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsReportedAtTheUsersExit()
        UseServer(password:="wrong")
        WriteSetting("AsLinkMemoM.dat", "P" & vbTab & "text")
        Dim f = Start()
        Quit(f, Press("OK", "FTPサーバーへのアップロード中にエラーが発生しました。"))
        ' The failed login leaves nothing on the server.
        Assert.False(File.Exists(ServerFile("AsLinkMemoM.dat")))
    End Sub

    <Fact>
    Public Sub AFailedLinkDownloadSkipsTheMemoDownload()
        ' Binding port 0 lets the OS pick a free port; stopping the listener leaves that port
        ' closed, so the program's connection to it fails.
        Dim closed = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        closed.Start()
        Dim port = CStr(CType(closed.LocalEndpoint, Net.IPEndPoint).Port)
        closed.Stop()
        UseServer(port:=port)
        ' The start is given the link download's failure message as its only expected dialog.
        Start(Press("OK", "FTPサーバーからのダウンロードに失敗しました。"))
    End Sub

    <Fact>
    Public Sub SendReceiveUsesTheValuesOnScreenAndReportsAnError()
        UseServer()
        WriteSetting("AsLinkMemoL.dat", "G")
        WriteSetting("AsLinkMemoM.dat", "P" & vbTab & "text")
        Dim f = Start()
        ' The settings dialog's send/receive is clicked twice: first with the INI's password,
        ' which uploads, then with a wrong password typed into the field, which shows the button
        ' uses the value on screen; the last handler answers the error.
        WithDialogs(Sub() f.FBU_設定1.PerformClick(),
                    Sub(d)
                        Dim settings = DirectCast(d, C_設定)
                        settings.FBU_FTP送受信.PerformClick()
                        Assert.Equal("P" & vbTab & "text", File.ReadAllText(ServerFile("AsLinkMemoM.dat")).TrimEnd())
                        settings.FT_FTP_パスワード.Text = "wrong"
                        settings.FBU_FTP送受信.PerformClick()
                        ' Cancel closes the dialog without keeping the wrong password.
                        settings.Cancel_Button.PerformClick()
                    End Sub,
                    Press("OK", "FTPサーバーの送受信でエラーが発生しました。"))
    End Sub

End Class
