' STAND-IN for the Windows shell's "open" (ShellExecute) behind Process.Start(path or URL),
' compiled into the program only where the OS is not Windows (src/AsLinkMemo.vbproj); the one
' unqualified Process.Start in プロセス実行 binds to it there. Mono 6.8 runs a program itself but
' never reaches its own xdg-open fallback (it gives up after finding it), so a URL, document or
' folder is handed here to xdg-open (Debian's xdg-utils), which opens it with the desktop's
' application. A target that is none of these keeps the runtime's error.
Imports System.ComponentModel
Imports System.IO

Public Class Process
    Public Shared Function Start(ByVal fileName As String) As System.Diagnostics.Process
        Try
            Return System.Diagnostics.Process.Start(fileName)
        Catch ex As Win32Exception When File.Exists(fileName) OrElse Directory.Exists(fileName) OrElse IsUrl(fileName)
            Dim info As New System.Diagnostics.ProcessStartInfo("xdg-open", """" & fileName & """")
            info.UseShellExecute = False
            Return System.Diagnostics.Process.Start(info)
        End Try
    End Function

    Private Shared Function IsUrl(ByVal fileName As String) As Boolean
        Dim target As Uri = Nothing
        Return Uri.TryCreate(fileName, UriKind.Absolute, target) AndAlso Not target.IsFile
    End Function
End Class
