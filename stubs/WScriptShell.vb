' STAND-IN for the Windows Script Host object "WScript.Shell" (a COM object that Linux does not
' have), compiled into the program only where the OS is not Windows (src/AsLinkMemo.vbproj).
' CreateObject("WScript.Shell") finds it by its ProgId. Only what the program calls:
' CreateShortcut(path) with TargetPath and Save(). The shortcut file it writes holds the target
' path as text, and CreateShortcut on an existing file reads that target back.
Imports System.IO
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("WScript.Shell")>
Public Class WScriptShell
    Public Function CreateShortcut(ByVal path As String) As Object
        Return New WScriptShortcut(path)
    End Function
End Class

Public Class WScriptShortcut
    Private ReadOnly mPath As String
    Public Property TargetPath As String = ""

    Friend Sub New(ByVal path As String)
        mPath = path
        If File.Exists(path) Then TargetPath = File.ReadAllText(path).Trim()
    End Sub

    Public Sub Save()
        File.WriteAllText(mPath, TargetPath)
    End Sub
End Class
