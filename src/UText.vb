''' <summary>
''' メモ入力欄（FT_MEMO）のテキストボックス
''' </summary>
Public Class UText
    Inherits System.Windows.Forms.TextBox

    'Enterの改行はCR+LF（メモの保存・表示・検索が前提とする改行。MonoのTextBoxはLFのみ入れる）
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Only a multiline, editable box takes Enter here; a single-line or read-only box falls
        ' through to the base handling.
        If keyData = Keys.Enter AndAlso Multiline AndAlso Not [ReadOnly] Then
            ' Assigning SelectedText inserts the pair at the caret, or over selected text, and
            ' moves the caret after it.
            SelectedText = vbCrLf
            ' True marks the key handled, so the base control adds no second line break.
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
