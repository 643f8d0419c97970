''' <summary>
''' Holds settings and declarations used across the program: two Win32 API imports, the SavePath
''' choices, marker strings to put in place of line breaks and tabs, a combo separator, integer
''' codes for processing and link kinds, and message texts about ini files and folders.
''' </summary>
Module M_共通定数

    ''' <summary>
    ''' The ANSI API writes the Windows folder path into a caller-filled buffer of nSize characters
    ''' and returns the length it wrote.
    ''' </summary>
    Public Declare Function GetWindowsDirectory Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Public Declare Function IsWindow Lib "user32" (ByVal hWnd As Integer) As Integer

    Public Enum SavePath
        now = 0
        month = 1
    End Enum

    Public Const G_置換対象_改行 As String = "<<改行>>" '★改行はAsLinkMemoの改行固定45
    Public Const G_置換対象_TAB As String = "<<#TAB>>" '★タブ文字はAsLinkMemoのタブ固定36

    Public Const G_COMBO_SEPA As String = "："

    '処理区分
    Public Const G_処理区分_変更なし As Integer = 0
    Public Const G_処理区分_新規 As Integer = 1
    Public Const G_処理区分_修正 As Integer = 2
    Public Const G_処理区分_削除 As Integer = 3
    Public Const G_処理区分_順番変更 As Integer = 4

    'リンク区分
    Public Const G_リンク区分_0 As Integer = 0 'なし
    Public Const G_リンク区分_1 As Integer = 1 'http
    Public Const G_リンク区分_2 As Integer = 2 'file
    Public Const G_リンク区分_3 As Integer = 3 'フォルダ

    'ERRメッセージ
    Public Const ERR_001 As String = "iniファイルは読み込みできません。セキュリティ設定を変更して再実行してください。"
    Public Const ERR_002 As String = "iniファイルは書き込みできません。セキュリティ設定を変更して再実行してください。"

    ''' <summary>
    ''' These messages are joined with vbNewLine when compiled, and their doubled quotes put literal
    ''' quote marks into the text.
    ''' </summary>
    Public Const ERR_003 As String = "UAC(ユーザーアカウント制御)により、EXE直下の指定は動作しません。" & vbNewLine & _
                               "EXE直下の設定で実行したい場合、""「Program Files」以外に置く""，""UACを切る""，""管理者としてアプリケーションを起動する""などの対応を行ってください。"
    Public Const ERR_004 As String = "セキュリティ設定あるいはUAC(ユーザーアカウント制御)により、指定されたフォルダは利用できません。" & vbNewLine & _
                                     "UACが原因の場合は""プログラムフォルダ以外する""，""UACを切る""，""管理者としてアプリケーションを起動する""などの対応を行ってください。"

End Module
