''' <summary>
''' リンク一件分の情報（gリンク情報の要素、B_リンク情報の入出力）
''' </summary>
Public Class _Cリンク情報
    Public NO As Integer
    Public Num As Integer           'リンク一覧コンボのインデックス
    Public NAME As String
    Public LINK As String
    Public 説明文 As String
    Public 区分 As Integer
    ''' <summary>
    ''' A plain Integer holding an E_SJ_RB_SELECT value; a new record starts at 0, which is 指定なし.
    ''' </summary>
    Public SJ_RB選択 As Integer     'E_SJ_RB_SELECT
    Public SJ_日付 As String
    Public SJ_コンボ選択 As Integer
    Public SJ_確認済 As Boolean = True   '空の項目は確認済（スケジュール残にならない）
End Class

'スケジュール種別（スケジュール確認のSJ_RB選択）
Public Enum E_SJ_RB_SELECT
    指定なし = 0
    指定日 = 1
    毎週 = 2
    毎月 = 3
    その他 = 4  '5・15・25日／1・16日
End Enum
