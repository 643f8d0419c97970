''' <summary>
''' Declares Win32 imports for registering and unregistering system-wide hotkeys on a window handle,
''' and for adding and deleting global atoms, whose 16-bit values can serve as hotkey ids; an atom
''' stays until GlobalDeleteAtom removes it.
''' </summary>
Module M_共通関数2

    'ホットキー登録・解除
    Public Declare Function RegisterHotKey Lib "user32" (ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    Public Declare Function UnregisterHotKey Lib "user32" (ByVal hWnd As IntPtr, ByVal id As Integer) As Integer

    'ホットキーID用のアトム
    Public Declare Function GlobalAddAtom Lib "kernel32" Alias "GlobalAddAtomA" (ByVal lpString As String) As Short
    Public Declare Function GlobalDeleteAtom Lib "kernel32" (ByVal nAtom As Short) As Short

End Module
