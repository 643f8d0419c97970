' STAND-IN for Win32's showing of a hidden, minimized window, compiled in only where the OS is not
' Windows (src/AsLinkMemo.vbproj). タスクからフォーム表示 shows the window hidden in the tray, then
' restores it; Win32 raises no resize while it is shown. Mono raises one while it is still
' minimized, and A_メイン_Resize, which hides a minimized window to the tray, hid it again: the
' window came back with the form taking itself for hidden (blank status bar, hotkeys acting as if
' hidden). Here that one resize is not raised.
Partial Public Class A_メイン
    Private mShowing As Boolean

    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        mShowing = value AndAlso Not Visible
        MyBase.SetVisibleCore(value)
        mShowing = False
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        If mShowing AndAlso WindowState = FormWindowState.Minimized Then Exit Sub
        MyBase.OnResize(e)
    End Sub
End Class
