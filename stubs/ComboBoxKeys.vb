' STAND-IN for the Win32 combo box's key handling of the group combo FCB_リンク一覧, compiled in
' only where the OS is not Windows (src/AsLinkMemo.vbproj). A Win32 combo box pages with
' PageUp/PageDown after the KeyDown event and not when a handler has handled the key, which
' FCB_リンク一覧_KeyDown always does. Mono's ComboBox pages in a KeyDown handler of its own that
' runs first and ignores e.Handled, so the group had already jumped when the program's handler ran.
' Here Mono's handler is kept for every other key and skips those two.
Imports System.Reflection

Partial Public Class A_メイン
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim keysOfMono As MethodInfo = GetType(ComboBox).GetMethod("OnKeyDownCB", BindingFlags.NonPublic Or BindingFlags.Instance)
        If keysOfMono IsNot Nothing Then
            Dim combo As ComboBox = FCB_リンク一覧
            Dim paging = DirectCast([Delegate].CreateDelegate(GetType(KeyEventHandler), combo, keysOfMono), KeyEventHandler)
            RemoveHandler combo.KeyDown, paging
            AddHandler combo.KeyDown, Sub(sender As Object, k As KeyEventArgs)
                                          If k.KeyCode <> Keys.PageUp AndAlso k.KeyCode <> Keys.PageDown Then paging(sender, k)
                                      End Sub
        End If
        MyBase.OnLoad(e)
    End Sub
End Class
