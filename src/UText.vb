''' <summary>
''' メモ入力欄（FT_MEMO）のテキストボックス
''' </summary>
Public Class UText
    Inherits System.Windows.Forms.TextBox
End Class
