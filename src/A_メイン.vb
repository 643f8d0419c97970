Partial Public Class A_メイン
    Inherits System.Windows.Forms.Form

    'タスクトレイに表示するアイコンオブジェクト
    'シェルトレイアイコンオブジェクト

    '#################################################################################################

    '#################################################################################################


    Public Function getINI情報() As INI情報
        ' Hands out gINI情報 itself, so callers read the same value the form holds.
        Return gINI情報
    End Function

#Region "グローバル””変数””のプロパティー"
    ''' <summary>
    ''' With no As clause this property is typed Object, so callers get gIniFileNameE as Object and
    ''' must convert it themselves.
    ''' </summary>
    Public ReadOnly Property IniFileNameE
        Get
            Return gIniFileNameE
        End Get
    End Property
    ''' <summary>
    ''' Also typed Object for lack of an As clause; callers receive gメモ as Object. The shown
    ''' page's text is stored first, so the list holds what the memo box shows.
    ''' </summary>
    Public ReadOnly Property getメモList
        Get
            メモの退避(gCmbMIndex)
            Return gメモ
        End Get
    End Property

    ''' <summary>
    ''' Setting the field to Nothing after Close means a second call finds nothing and skips, rather
    ''' than closing the same form again.
    ''' </summary>
    Public Sub removeSerchForm()
        If gSerchForm IsNot Nothing Then
            gSerchForm.Close()
            gSerchForm = Nothing
        End If
    End Sub


#End Region

End Class
