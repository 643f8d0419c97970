' Shared helpers for Windows Forms screens. They cover focus movement, combo box items that hold a
' code and a name joined by G_COMBO_SEPA, string-to-number conversion, regex search, running a
' hidden command line, gzip compression, password-based string encryption, FTP download, upload
' and timestamp lookup, and logging. The routines keep no state of their own apart from the
' G_OBJECT caption, so most can be called in any order. The logging routines are the exception:
' XmLogStart should run before XmLog, and XmLogTraceStart before XmLogTrace, so output reaches the
' intended file. Failures are reported in different ways: some routines show a message box, some
' return False and fill ErrMsg, and some ignore the error.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.Compatibility
Imports vb = Microsoft.VisualBasic

Module M_共通関数
	''' <summary>
	''' Caption of the message boxes shown by the error handlers of XmSelCmbEx and XmShellExec.
	''' </summary>
	Private Const G_OBJECT As String = "M_共通関数" '定数定義

#Region "Function"

    ''-------------------------------------------------------------------------------
    '	機能： ＴＡＢキーをセンドする関数
    '
    '	引数： なし
    '
    '	戻値： なし
    '
    '	備考：
    ''-------------------------------------------------------------------------------
    Public Sub FBXNextFocus(ByRef dummy As Object)
        ' Sends a Tab keystroke to the active window, so focus moves as if the user pressed Tab;
        ' the dummy argument is never read.
        SendKeys.Send("{TAB}") 'ＴＡＢキーをセンド
    End Sub
	'-------------------------------------------------------------------------------
	'	機能：コンボボックスの初期コードと一致するテキストを選択する関数
	'
	'	引数：ctl		：	コンボボックス名
	'         strInitCd :   初期コード
	'
	'	戻値： True     ： 正常終了
	'          False    ： 異常終了
	'
	'	備考：　一致するコードがない場合は未選択とする
	'-------------------------------------------------------------------------------
	Function XmSelCmbEx(ByRef ctl As ComboBox, ByRef strInitCd As String) As Boolean
		Dim cmbCnt As Integer
		Dim idx As Integer
		Dim strBuf As String
		Dim strTxt As String

		' Starts as False so that the error handler, which exits without setting a value, reports
		' failure to the caller.
		XmSelCmbEx = False
		On Error GoTo ErrorHandler

		' Clears the selection first, so when no item matches, the combo box is left with nothing
		' selected instead of keeping a stale choice.
		ctl.SelectedIndex = -1

		'リストの件数を取得
		cmbCnt = ctl.Items.Count - 1

		For idx = 0 To cmbCnt
			'--- ７.２ できるかぎり文字ベースの比較を行なう
			strTxt = ctl.Items(idx)
			' Takes the code part of the item, which is the trimmed text before the first
			' G_COMBO_SEPA, or the whole trimmed item when there is no separator. Only this part
			' is compared with strInitCd, and the first match wins.
			strBuf = FBXInStr(ctl.Items(idx), G_COMBO_SEPA)

			If strBuf = strInitCd Then
				ctl.SelectedIndex = idx
				Exit For
			End If
		Next

		' An empty list skips the loop and still returns True, with nothing selected.
		Return True

ErrorHandler:
		MsgBox("エラー情報：" & Err().Description, MsgBoxStyle.OkOnly, G_OBJECT)
		Exit Function
	End Function

	'-------------------------------------------------------------------------------
	'	機能：コントロールへフォーカスを設定する関数
	'
	'	引数：ctl		：	フォーカスを設定する対象のコントロール
	'
	'	戻値：なし
	'
	'	備考：非表示・無効状態だった場合は何もしない
	'-------------------------------------------------------------------------------
	Sub FBXSetFocus(ByRef ctl As Control)
		On Error GoTo ErrorHandler

		' Focus is requested only when the control is both visible and enabled; otherwise the call
		' does nothing.
		If ctl.Visible = True And ctl.Enabled = True Then
			ctl.Focus()
		End If

		Exit Sub
' Any error while setting focus is silently ignored.
ErrorHandler:
		Exit Sub
	End Sub

	'-------------------------------------------------------------------------------
	'	機能: 対象文字列中に含まれる指定文字列の左側を取得する関数
	'
	'	引数：
	'	str1	-	対象文字列
	'	str2	-	検索する文字列
	'	StartPos-	検索開始位置(省略可）
	'	FindPos	-	検索文字列の出現位置（省略可）
	'
	'	戻り値: 検索した文字列の左側
	'
	'	備考: なし
	'-------------------------------------------------------------------------------
	Function FBXInStr(ByVal str1 As String, ByVal str2 As String, Optional ByRef StartPos As Object = Nothing, Optional ByRef FindPos As Object = Nothing) As String

		' Appending "" turns a Nothing argument into an empty string, so the length test below
		' cannot fail on null.
		str1 &= ""
		str2 &= ""

		' An empty source or an empty search string both return "" without searching.
		If str1.Length = 0 Or str2.Length = 0 Then
			FBXInStr = ""
			Exit Function
		End If

		Dim idx As Integer
		Dim StartP As Integer

		' An omitted StartPos arrives as Nothing, whose VarType is Object rather than Error. It
		' therefore falls into the Else branch and converts to 0, which the next check turns into
		' 1.
		If vb.VarType(StartPos) = VariantType.Error Then
			StartP = 1
		Else
			StartP = StartPos
		End If

		' InStr needs a 1-based start, so a start of 0 is treated as 1.
		If StartP = 0 Then StartP = 1
		idx = InStr(StartP, str1, str2)

		' When found, returns the trimmed text from StartP up to just before the match. For
		' example, str1 "01-Tokyo" with str2 "-" gives idx 3 and length 2, so the result is "01".
		' When not found, idx is 0 and the trimmed rest of str1 from StartP is returned.
		If idx >= StartP Then
			Dim len As Integer = idx - StartP
			FBXInStr = Trim(Mid(str1, StartP, len))
		Else
			FBXInStr = Trim(Mid(str1, StartP))
		End If

		' Writes the match position (0 when not found) back to the caller's FindPos variable.
		' Because an omitted FindPos is Nothing rather than an Error variant, it is written as
		' well.
		If vb.VarType(FindPos) <> VariantType.Error Then
			FindPos = idx
		End If
	End Function

    '-------------------------------------------------------------------------------
    '	機能: コンボボックスのテキストからコード取得
    '
    '	引数:srtText()
    '
    '	戻り値: コード
    '
    '	備考: なし
    '-------------------------------------------------------------------------------
    Function FBXコンボコード取得(ByRef srtText As String) As String
        Dim pos1 As Int16

        ' Defaults to the whole text, so an item without a separator is returned unchanged as its
        ' own code.
        FBXコンボコード取得 = srtText & ""
        If srtText = "" Then
            Exit Function
        End If

		pos1 = InStr(srtText, G_COMBO_SEPA)
		If pos1 = 0 Then
			Exit Function
		End If
		'区切り文字より前を編集する
		FBXコンボコード取得 = Left(srtText, pos1 - 1) & ""
        ' The marker "(ｽﾍﾟｰｽ)" stands for a code that is a single space, and is converted back to
        ' " ".
        If FBXコンボコード取得 = "(ｽﾍﾟｰｽ)" Then
            FBXコンボコード取得 = " "
        End If
    End Function

    '-------------------------------------------------------------------------------
    '	機能: コンボボックスのテキストからコード名称取得
    '
    '	引数:srtText()
    '
    '	戻り値: コード名称
    '
    '	備考: なし
    '-------------------------------------------------------------------------------
    Function FBXコンボコード名取得(ByRef srtText As String) As String
        Dim pos1 As Int16

        ' Unlike the code getter, this returns "" both for empty text and for text without a
        ' separator.
        FBXコンボコード名取得 = ""
        If srtText = "" Then
            Exit Function
        End If

		pos1 = InStr(srtText, G_COMBO_SEPA)
		If pos1 = 0 Then
			Exit Function
		End If

		'区切り文字より後を編集する
		FBXコンボコード名取得 = Mid(srtText, pos1 + 1)

		If FBXコンボコード名取得 = "(ｽﾍﾟｰｽ)" Then
            FBXコンボコード名取得 = " "
        End If
    End Function

	'-------------------------------------------------------------------------------
	'	機能: フォームの使用可・不可を切り替える
	'-------------------------------------------------------------------------------
	Sub FBXFormEnabled(ByRef W_Form As Object, ByRef flg As Boolean)

		' W_Form is late-bound, so any object with an Enabled property is accepted. Disabling it
		' stops the form and its child controls from taking input.
		W_Form.Enabled = flg

		' Shows the wait cursor while the form is disabled and restores the default cursor when it
		' is enabled again.
		If flg <> True Then
			'マウスカーソルを砂時計にする
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			'これで、フォームや子コントロールがコマンドを受け付けなくなる。
		Else
			'マウスカーソルもとに戻す
			System.Windows.Forms.Cursor.Current = Cursors.Default
			'これで、フォームや子コントロールがコマンドを受け付けはじめる。
		End If


	End Sub


	'------------------------------------
	' ｼｪﾙ関数
	' strコマンドのウィンドウ表示外のフォルダまたは
	' プログラムを起動します。
	'　　重いファイルやDOSベースのプログラムな
	'　　ど、コマンドで起動・終了を待たせたい
	'　　ようなファイルであろうと対応しています。
	'
	' ・使い方
	'　XmShellExec("notepad.exe c:\test.txt")
	'　XmShellExec("copy /v a b.txt")
	'　XmShellExec("net use")
	'　XmShellExec("dir *.* > c:\dirlist.txt")
	'　などのように使えます。
	'
	'　　ファイル名にスペースがあるときは
	'　　XmShellExec('"c:\test\My Document.txt"')
	'　　といったふうに囲ってください。
	'
	'　　・パラメータstrコマンドでコマンドラインを指定します。

	Public Function XmShellExec(ByRef shell内容 As String) As Boolean
		Dim WinHandle As Integer
		Dim lngRet As Integer
		Dim strBuff As New VB6.FixedLengthString(256)
		Dim strCommand As String
		Dim windir As Object
		Dim taskid As Integer
		Dim path As String

		XmShellExec = False

		On Error GoTo ErrorHandler

		'Windowsディレクトリのパスを取得する
		windir = M_共通定数.GetWindowsDirectory(strBuff.Value, 256)

		'戻り値の NULL 文字をスペースに変換
		FBXCnvZeroToSpace(strBuff.Value)

		path = Trim(strBuff.Value)

		' Makes sure the directory ends with a backslash before the relative path is appended.
		If Right(path, 1) <> "\" Then
			path = Trim(path) & "\"
		End If

		path = path & "system32\command.com"

		' Running the text through cmd.exe /c lets shell built-ins and redirection such as dir or
		' copy work, not only executables.
		strCommand = "cmd.exe /c " & shell内容
		' Shell waits until cmd.exe /c ends, that is until the command line finishes, and Hide keeps
		' its window out of sight.
		taskid = Shell(strCommand, AppWinStyle.Hide, True)

		' Keeps pumping the message loop with DoEvents while IsWindow reports WinHandle as an
		' existing window, and leaves as soon as it returns 0.
		Do
			lngRet = M_共通定数.IsWindow(WinHandle)
			If lngRet = 0 Then Exit Do
			System.Windows.Forms.Application.DoEvents()
		Loop

		' True means the command was launched and waited for; any error shows a message box and
		' the function returns False.
		Return True

ErrorHandler:
		MsgBox("エラー情報：" & Err().Description, MsgBoxStyle.OkOnly, G_OBJECT)
		Exit Function
	End Function
	'-------------------------------------------------------------------------------
	'	機能:   文字列中の 0(x'00') をスペースに変換する関数
	'
	'	引数： Moji     ： 文字列
	'
	'	戻値： なし
	'
	'	備考：
	'-------------------------------------------------------------------------------
	Sub FBXCnvZeroToSpace(ByRef Moji As String)
		Dim pos As Int16

		' Walks the string one character at a time and replaces each null character in place with
		' a space through the Mid statement. The caller's string is changed because it is passed
		' ByRef.
		For pos = 1 To Len(Moji)
			If Mid(Moji, pos, 1) = Chr(0) Then
				Mid(Moji, pos, 1) = Space(1)
			End If
		Next pos
	End Sub

	'-------------------------------------------------------------------------------
	'	機能: String を Currency へ変換する関数
	'
	'	引数：strBuff	-  文字列
	'
	'	戻り値: 変換した値（数値に変換できない場合は 0）
	'
	'	備考: なし
	'-------------------------------------------------------------------------------
	Function FBXStrToCur(ByRef strBuff As String) As Decimal
		' Blank or non-numeric text yields 0 instead of an exception. For example, "12.5" gives
		' 12.5, while "abc" and "  " both give 0.
		If Trim(strBuff) = "" Then
			FBXStrToCur = 0
		ElseIf IsNumeric(strBuff) Then
			' Text accepted by IsNumeric is converted implicitly to Decimal here.
			FBXStrToCur = strBuff
		Else
			FBXStrToCur = 0
		End If
	End Function

    '-----------------------------------------------------------------------------
    ' 機能      正規表現パターンチェック
    ' 返り値    string: 文字列中に出現するヒット位置
    ' 機能説明　
    ' 備考      
    ' 引数      string  myString       :文字列
    '           string  myPattern      :パターン
    '           int     int回数        :ヒット回数 デフォルト:1
    ' 履歴      2010/09/01 タスク２７　　：　正規表現による文字列推定
    '-----------------------------------------------------------------------------
    Function 正規表現チェック(ByRef myPattern As String, ByRef myString As String, Optional ByVal int回数 As Integer = 1) As String

        Dim My回数 As Integer
        Dim My検索開始位置 As Integer
        Dim myMatch As Match

        正規表現チェック = ""
        myMatch = Nothing
        My回数 = 1
        My検索開始位置 = 1

        ' An invalid pattern or a Nothing string raises an exception, which jumps to the handler
        ' and leaves the result as "".
        On Error GoTo ErrorHandler

        'マッチしなかった場合は Success が False になる
        myMatch = Regex.Match(myString, myPattern, RegexOptions.IgnoreCase)

        '検索した文字列が見つかっている場合
        Do While myMatch.Success

            '文字列中に出現する回数を判断する
            'myMatch.Success キャプチャされたかどうか
            If myMatch.Success Then

                ' Returns the zero-based Regex index of the int回数-th match, converted to a string.
                ' For pattern "a" on "banana" with int回数 2, the matches are at 1, 3 and 5, so the
                ' result is "3". With fewer matches, or with int回数 of 0 or less, the loop runs out
                ' and "" is returned.
                If My回数 = int回数 Then
                    正規表現チェック = myMatch.Index
                    Exit Do
                End If
                '次の検索開始位置を求める
                My検索開始位置 = InStr(My検索開始位置, myString, myMatch.Value, CompareMethod.Text) + 1

                '次にマッチした部分を探す
                myMatch = myMatch.NextMatch()

                My回数 = My回数 + 1

            Else
                Exit Do
            End If
        Loop

        Exit Function
ErrorHandler:
        Exit Function

    End Function

    ''' <summary>
    ''' Counts the non-overlapping, case-insensitive matches; for example, pattern "an" on "banana"
    ''' gives 2. There is no error handler, so an invalid pattern throws to the caller.
    ''' </summary>
    Function ヒット数チェック(ByRef myPattern As String, ByRef myString As String) As Integer

        Dim My回数 As Integer
        Dim myMuchs As MatchCollection

        ヒット数チェック = 0
        My回数 = 0
        myMuchs = Nothing
        myMuchs = Regex.Matches(myString, myPattern, RegexOptions.IgnoreCase)

        My回数 = myMuchs.Count
        ヒット数チェック = My回数
    End Function

    ''' <summary>
    ''' Swaps CRLF pairs for the G_置換対象_改行 token, or the token back to CRLF when bol戻し is True, so
    ''' the two calls reverse each other. A lone LF or CR is not converted.
    ''' </summary>
    Function M改行変換(value As String, Optional bol戻し As Boolean = False) As String
        Dim ret As String

        If bol戻し Then
            ret = Replace(value, G_置換対象_改行, vbCrLf)
        Else
            ret = Replace(value, vbCrLf, G_置換対象_改行)
        End If

        M改行変換 = ret
    End Function
#End Region

#Region "設定関連"
	'-------------------------------------------------------------------------------
	'	機能：選択リストのキー入力時、次の入力項目へフォーカスを移す関数
	'
	'	引数：objForm	：	フォーム名
	'         sender    :   現在のコントロール
	'         e         :   キー入力イベント情報
	'
	'	戻値： なし
	'
	'	備考：　
	'-------------------------------------------------------------------------------
    Public Sub MNextFocus(ByRef objForm As Control, ByRef sender As Object, ByRef e As System.Windows.Forms.KeyEventArgs)
        ' Moves to the next control after sender in tab order. Only tab-stop controls are used,
        ' nested containers are searched, and the search wraps around to the first control.
        objForm.SelectNextControl(sender, True, True, True, True)
        ' Marks the key as handled so the control does not process the key itself.
        e.Handled = True
    End Sub

    '-------------------------------------------------------------------------------
    '	機能：コンボボックスにセットしたデータのindexを返す
    '
    '	引数：ctl   	：	コンボボックス
    '         strData   :   検索するデータ
    '
    '	戻値： コンボボックスのindex（見つからない場合は -1）
    '
    '	備考：　
    '-------------------------------------------------------------------------------
    Public Function MGetCmbIndex(ctl As ComboBox, strData As String) As Integer

        Dim index As Integer
        Dim cmbStr As String

        'リスト数分ループ
        MGetCmbIndex = -1
        ' Compares each item's full text with strData and returns the first matching index, or -1
        ' when nothing matches or the list is empty.
        For index = 0 To ctl.Items.Count - 1
            cmbStr = ctl.Items(index)
            If cmbStr = strData Then
                MGetCmbIndex = index
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Parses the category with FBXStrToCur, so "1" and "1.0" both select the first color. Values
    ''' 1, 2 and 3 map to three different OLE colors; anything else, including blank or non-numeric
    ''' text, gives white.
    ''' </summary>
    Public Function リンク色取得(str区分 As String) As Color
        Dim int区分 As Decimal
        int区分 = FBXStrToCur(str区分)

        '区分値より、色を判断する
        If int区分 = 1 Then
            リンク色取得 = System.Drawing.ColorTranslator.FromOle(&HF0FFFF)
        ElseIf int区分 = 2 Then
            リンク色取得 = System.Drawing.ColorTranslator.FromOle(&HFFFFF0)
        ElseIf int区分 = 3 Then
            リンク色取得 = System.Drawing.ColorTranslator.FromOle(&HFFF0FF)
        Else
            リンク色取得 = System.Drawing.Color.White
        End If

    End Function
    '-------------------------------------------------------------------------------
    '	機能：設定ファイル等の保存先のパス
    '
    '	戻値： 設定ファイル等の保存先のパス
    '
    '	備考：　
    '-------------------------------------------------------------------------------
    Function GetSettingPath() As String
		Dim path As String

		'アプリケーション固有のディレクトリを取得
		path = System.IO.Path.Combine(
			System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData),
			Application.CompanyName & System.IO.Path.DirectorySeparatorChar & Application.ProductName & System.IO.Path.DirectorySeparatorChar)

		GetSettingPath = path
	End Function

    '-------------------------------------------------------------------------------
    '	機能：ローカルディスク保存パス
    '
    '	戻値： パス
    '
    '	備考：　
    '-------------------------------------------------------------------------------
    Function GetExePath()
        '実行ファイルパス
        GetExePath = My.Application.Info.DirectoryPath & System.IO.Path.DirectorySeparatorChar
    End Function

	'-------------------------------------------------------------------------------
	'	機能：エクスプローラのリンク先取得
	'
	'	戻値： 取得先
	'
	'	備考：　
	'-------------------------------------------------------------------------------
	Function Xmリンク先取得(ByVal LnkFileName As String) As String
		Dim sC As Object = Nothing
		Dim oSL As Object = Nothing
		Dim str As String = ""

		Try
			'Shortcutを使えるようにする
			sC = CreateObject("WScript.Shell")
			'Createshortcutでショートカットファイルを読み込む
			oSL = sC.CreateShortcut(LnkFileName)
			'リンク先を読み込む
			str = oSL.TargetPath

		Catch ex As Exception
		End Try

		'リンク先を返す
		Xmリンク先取得 = str

	End Function

	'-------------------------------------------------------------------------------
	'	機能： 圧縮
	'
	'	戻値：
	'
	'	備考：　
	'-------------------------------------------------------------------------------
	Private Function XmCompressFile(ByVal filepathname As String, ByRef ErrMsg As String) As Boolean
		Dim _outpath As String
		Dim _readByte As Integer
		Dim _target As Byte()

		Try
			'ファイルが存在しない場合は終了
			XmCompressFile = False
			' A missing source file returns False with a message, before any output file is
			' created.
			If My.Computer.FileSystem.FileExists(filepathname) = False Then
				ErrMsg = "ファイルが存在しません。"
				XmCompressFile = False
				Exit Function
			End If

			'////////////////////////////////////////
			'  圧縮するファイルの読み込み
			'////////////////////////////////////////
			Using filestream As System.IO.FileStream = New System.IO.FileStream(filepathname, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
				' Reads the whole file into memory in one buffer. An empty file gives a
				' zero-length array and produces an empty gzip file.
				_target = New [Byte](filestream.Length - 1) {}
				_readByte = filestream.Read(_target, 0, _target.Length)
				filestream.Close()
				'////////////////////////////////////////
				'  圧縮ファイル出力設定
				'////////////////////////////////////////
				Dim TmpName As String = System.IO.Path.GetDirectoryName(filepathname)
				' Writes the output next to the input with its extension replaced by .gz. For
				' example, C:\data\a.txt becomes C:\data\a.gz, and an existing file of that name
				' is overwritten.
				_outpath = IIf(TmpName.EndsWith(System.IO.Path.DirectorySeparatorChar), TmpName, TmpName & System.IO.Path.DirectorySeparatorChar) _
					& System.IO.Path.GetFileNameWithoutExtension(filepathname) & ".gz"
				'////////////////////////////////////////
				'  圧縮ファイル書き込み
				'////////////////////////////////////////
				Using outstream As System.IO.FileStream = New System.IO.FileStream(_outpath, System.IO.FileMode.Create, System.IO.FileAccess.Write)
					' GZipStreamオブジェクトを生成する
					Using compressstream As New System.IO.Compression.GZipStream(outstream, System.IO.Compression.CompressionMode.Compress, True)
						compressstream.Write(_target, 0, _target.Length)
						compressstream.Close()
						outstream.Close()
					End Using
				End Using

			End Using
			XmCompressFile = True
		Catch ex As Exception
			' Any I/O error is reported through ErrMsg and the function returns False.
			ErrMsg = ex.Message
			XmCompressFile = False
		End Try
	End Function
    '-------------------------------------------------------------------------------
    '	機能： 暗号化関数
    '	戻り値：
    '-------------------------------------------------------------------------------
    Public Function EncryptString(ByVal sourceString As String, ByVal password As String) As String
        'RijndaelManagedオブジェクトを作成
        Dim rijndael As System.Security.Cryptography.RijndaelManaged = New System.Security.Cryptography.RijndaelManaged()

        '適切なKeyをIVをパスワードから作成する
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        ' The key and IV come only from the password, so the same password always produces the
        ' same key and IV. This is what lets DecryptString reverse the result. With
        ' RijndaelManaged's default sizes, the key is 32 bytes and the IV is 16 bytes.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)

        '共有鍵を設定
        rijndael.Key = key
        ' The cipher mode and padding are left at their RijndaelManaged defaults; DecryptString
        ' must keep the same settings.
        rijndael.IV = iv

        '文字列をバイト型配列に変換する
        Dim strBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(sourceString)

        '対称暗号化オブジェクトの作成
        Dim encryptor As System.Security.Cryptography.ICryptoTransform = rijndael.CreateEncryptor()
        '文字列を暗号化
        Dim encBytes As Byte() = encryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)
        '後始末
        encryptor.Dispose()

        '暗号化されたものを文字列に変換して返す
        Return System.Convert.ToBase64String(encBytes)
    End Function

    '-------------------------------------------------------------------------------
    '	機能： 複合化関数
    '	戻り値：
    '-------------------------------------------------------------------------------
    Public Function DecryptString(ByVal sourceString As String, ByVal password As String) As String
        'RijndaelManagedオブジェクトを作成
        Dim rijndael As System.Security.Cryptography.RijndaelManaged = New System.Security.Cryptography.RijndaelManaged()

        '適切なKeyをIVをパスワードから作成する
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        ' Must derive the key and IV exactly as EncryptString does, or the data will not decrypt.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)

        '共有鍵を設定
        rijndael.Key = key
        rijndael.IV = iv

        '文字列をバイト型配列に戻す
        Dim strBytes As Byte() = System.Convert.FromBase64String(sourceString)

        '対称暗号化オブジェクトの作成
        Dim decryptor As System.Security.Cryptography.ICryptoTransform = rijndael.CreateDecryptor()
        '文字列を復号化
        Dim decBytes As Byte() = decryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)
        '後始末
        decryptor.Dispose()

        '復号化されたものを文字列に変換して返す
        Return System.Text.Encoding.UTF8.GetString(decBytes)
    End Function
    'パスワードから共有鍵と初期化ベクタを生成する
    Private Sub GenerateKeyFromPassword(ByVal password As String, _
             ByVal keySize As Integer, ByRef key As Byte(), _
             ByVal blockSize As Integer, ByRef iv As Byte())
        ' A fixed salt shared by both directions; changing it would make every previously
        ' encrypted string undecryptable.
        Dim salt As Byte() = System.Text.Encoding.UTF8.GetBytes("saltは必ず8バイト以上")

        'それぞれのサイズは「bit」で指定なので8で割りバイトに合わせる
        'saltのバイト数が8未満の時は例外が発生する
        Dim deriveBytes As System.Security.Cryptography.Rfc2898DeriveBytes = _
            New System.Security.Cryptography.Rfc2898DeriveBytes("[[((" + password + "))]]", salt)
        ' Derives the bytes with PBKDF2 from the bracket-wrapped password. The key is taken first
        ' and the IV next from the same output stream, so swapping the two GetBytes calls or
        ' changing the iteration count would change both values and break decryption of existing
        ' data.
        deriveBytes.IterationCount = 1000
        key = deriveBytes.GetBytes(keySize \ 8)
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub


    '------------------------------------
    'FTP ダウンロード
    'iFTPFile :FTPファイル
    'iFileName:保存ファイル
    'iUserName:FTPユーザ
    'iPassWord:FTPパスワード
    'ErrMsg :エラーメッセージ
    '　　 Call XmFTP_Down(strFtpFile, FileNm, User, Pass, ErrMsg)
    '------------------------------------
    Public Function XmFTP_Down(ByVal iFTPFile As String, ByVal iFileName As String, _
                               ByVal iUserName As String, ByVal iPassWord As String, _
                               ByRef ErrMsg As String) As Boolean
        XmFTP_Down = False
        Try
            Dim buffer As Byte()
            'ダウンロードファイル
            Dim FileStream As FileStream
            'FTPファイル
            Dim reqFTP As System.Net.FtpWebRequest
            'FTPレスポンス取得
            Dim ftpRes As System.Net.FtpWebResponse
            '読み込む
            Dim strm As Stream

            'FPTリクエーストオブジェクトの作成
            Dim uri As Uri = New Uri(iFTPFile)
            ' The URI must name the remote file, and a malformed URI throws into the Catch block.
            reqFTP = CType(System.Net.FtpWebRequest.Create(uri), System.Net.FtpWebRequest)
            'ユーザー名とパスワードを指定
            reqFTP.Credentials = New System.Net.NetworkCredential(iUserName, iPassWord)
            'メソッドは RETR (RETRIEVE) をしてサーバコンピュータからクライアントコンピュータにファイルをダウンロード
            reqFTP.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            '要求には操作の終了が含まれる
            reqFTP.KeepAlive = False
            'データ転送に使用する型を指定。アスキーモード指定
            reqFTP.UseBinary = False
            'パッシブモードを無効にする
            reqFTP.UsePassive = False

            'レスポンスの取得
            ftpRes = CType(reqFTP.GetResponse(), System.Net.FtpWebResponse)

            '読み込む
            strm = ftpRes.GetResponseStream()


            '書込
            FileStream = New FileStream(iFileName, FileMode.Create, FileAccess.Write)
            ' Copies the response in 1024-byte chunks until Read returns 0, which marks the end of
            ' the data. The local file is created or overwritten.
            buffer = New Byte(1023) {} 'バイト数１０２４
            While True
                Dim bytesRead As Integer = strm.Read(buffer, 0, buffer.Length)
                If (bytesRead = 0) Then
                    Exit While
                End If
                FileStream.Write(buffer, 0, bytesRead)
            End While
            FileStream.Close()

            'ファイルダウンロードが成功した場合は、StatusCode はClosingData になる
            'ファイルダウンロードが失敗であればエラーメッセージを返す。
            strm.Close()
            ' Success requires status ClosingData (226). Any other status returns False with the
            ' server's description in ErrMsg.
            If ftpRes.StatusCode <> System.Net.FtpStatusCode.ClosingData Then
                ErrMsg = ftpRes.StatusDescription
                ftpRes.Close()
                Exit Function
            End If
            ftpRes.Close()
            XmFTP_Down = True
        Catch ex As Exception
            ' Connection, login, file and URI errors all end up here, returning False with the
            ' exception message.
            ErrMsg = ex.Message
            Exit Function
        End Try
    End Function
    '-------------------------------------------------------------------------------
    '	機能：FTP アップロード
    '	引数：iFTPFile ： FTPファイル
    '           iFileNm:  アップロードするファイル
    '           iUser:    FTPユーザ
    '           iPass:    FTPパスワード
    '           strErr:   エラーメッセージ
    '　　	call XmFTP_Up( strFTPフォルダ & strファイル名 , _
    '                      strファイル名 , _
    '                      User , _
    '                     Pass ,
    '                     ErrMsg)
    '	戻値：
    '	備考：　アップロード
    '-------------------------------------------------------------------------------
    Public Function XmFTP_Up(ByVal iFTPFile As String, ByVal iFileName As String, _
                             ByVal iUserName As String, ByVal iPassWord As String, _
                             ByRef ErrMsg As String) As Boolean
        XmFTP_Up = False
        Try
            Dim buffer As Byte()      'バッファ
            Dim FileStream As FileStream       'アップロードファイル
            Dim reqFTP As System.Net.FtpWebRequest   'FTPファイル
            Dim ftpRes As System.Net.FtpWebResponse   'FTPレスポンス取得
            Dim strm As Stream       '書込

            'FPTリクエーストオブジェクトの作成
            Dim uri As Uri = New Uri(iFTPFile)
            reqFTP = CType(System.Net.FtpWebRequest.Create(uri), System.Net.FtpWebRequest)
            'ユーザー名とパスワードを指定
            reqFTP.Credentials = New System.Net.NetworkCredential(iUserName, iPassWord)
            'メソッドは STOR をしてサーバコンピュータにファイルをアップロード
            reqFTP.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            '要求には操作の終了が含まれる
            reqFTP.KeepAlive = False
            'データ転送に使用する型を指定。アスキーモード指定
            reqFTP.UseBinary = False
            'パッシブモードを無効にする
            reqFTP.UsePassive = False

            '書込
            strm = reqFTP.GetRequestStream()
            ' The request stream is opened before the local file, and each chunk read from the
            ' file is written straight to the server.
            FileStream = New System.IO.FileStream(iFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)


            buffer = New Byte(1023) {} 'バイト数１０２４
            While True
                Dim bytesRead As Integer = FileStream.Read(buffer, 0, buffer.Length)
                If (bytesRead = 0) Then
                    Exit While
                End If
                strm.Write(buffer, 0, bytesRead)
            End While
            FileStream.Close()
            ' The request stream must be closed before GetResponse, so that the server receives
            ' the end of the upload and sends its final status.
            strm.Close()

            ftpRes = CType(reqFTP.GetResponse(), System.Net.FtpWebResponse)

            '正常に書き込みが行われた場合はStatusCode はClosingData になる
            If ftpRes.StatusCode <> System.Net.FtpStatusCode.ClosingData Then
                ErrMsg = ftpRes.StatusDescription
                ftpRes.Close()
                Exit Function
            End If
            ftpRes.Close()
            XmFTP_Up = True
        Catch ex As Exception
            ErrMsg = ex.Message
            Exit Function
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '	機能： FTPの更新年月日を取得する　ダウンロード後のファイルにセットできないため
    '	引数：iFTPFile ： FTPファイル
    '           iUser:    FTPユーザ
    '           iPass:    FTPパスワード
    '           oFTPDate: 更新年月日
    '           ErrMsg:   エラーメッセージ
    '　　	call XmFTP_更新年月日(iFTPFile, iUser, iPass, oFTPDate, ErrMsg)
    '	戻値：
    '	備考：　
    '-------------------------------------------------------------------------------
    Public Function XmFTP_更新年月日(ByVal iFTPFile As String, _
                             ByVal iUserName As String, ByVal iPassWord As String, _
                             ByRef oFTPDate As DateTime, ByRef ErrMsg As String) _
                             As Boolean
        Dim request As System.Net.FtpWebRequest
        Dim response As System.Net.FtpWebResponse
        Dim ftpUri As Uri
        XmFTP_更新年月日 = False

        Try
            ' Sends an MDTM request with the proxy disabled to read the remote file's
            ' last-modified time.
            ftpUri = New Uri(iFTPFile)
            request = CType(System.Net.FtpWebRequest.Create(ftpUri), System.Net.FtpWebRequest)

            '認証
            request.Credentials = New System.Net.NetworkCredential(iUserName, iPassWord)

            'プロキシを使用しない
            request.Proxy = Nothing

            request.Method = System.Net.WebRequestMethods.Ftp.GetDateTimestamp
            response = CType(request.GetResponse(), System.Net.FtpWebResponse)
            ' The timestamp is returned in UTC, so convert it to local time before comparing
            ' with local file times.
            oFTPDate = response.LastModified.ToLocalTime()

            ' Echoes the server's status to the console; it has no effect on the result.
            Console.WriteLine("{0}: {1}", response.StatusCode, response.StatusDescription)

            response.Close()
            XmFTP_更新年月日 = True
        Catch ex As System.Net.WebException
            ' A protocol error, such as the server reporting the file as missing, returns False
            ' without touching ErrMsg, so a caller that clears ErrMsg first can tell it apart from
            ' other failures.
            If ex.Status = System.Net.WebExceptionStatus.ProtocolError Then
                '存在しない場合はエラーメッセージを設定しない
            Else
                '別エラー
                ErrMsg = ex.Message
            End If
        Catch ex As Exception
            'その他エラー
            ErrMsg = ex.Message
        End Try
    End Function

#End Region

#Region "ログ関連"
    '-------------------------------------------------------------------------------
    '	機能： 追記モードでは次のような文字列 xxxx.log に保存
    '   	XmLogTraceStart("C:\xxxx.exe.log")  保存先
    '	戻値：
    '	備考：
    '-------------------------------------------------------------------------------
    Public Function XmLogTraceStart(Optional ByVal str保存ファイル名 As String = "") As Boolean
        Dim logFile As IO.FileInfo
        Dim exeLog As Logging.Log
        Dim strlog As String
        XmLogTraceStart = False

        On Error GoTo ErrorHandler

        '保存ファイル指定がない場合は実行ファイル名,実行フォルダで初期設定
        If str保存ファイル名 = "" Then
            'ログ名を自動設定
            str保存ファイル名 = My.Application.Info.DirectoryPath & _
                    System.IO.Path.DirectorySeparatorChar & My.Application.Info.Title & ".log"
        End If

        'ファイルの存在を確認する
        logFile = New IO.FileInfo(str保存ファイル名)

        'アプリケーションのログオブジェクト
        exeLog = My.Application.Log

        'ログ出力をテキストライターにチェック
        strlog = ""
        strlog = logFile.Name
        ' Strips a trailing ".log", case-insensitively, because the file log writer appends its
        ' own extension to BaseFileName. For example, "C:\app\x.exe.log" becomes base name "x.exe"
        ' in folder "C:\app".
        If ".log".Equals(Strings.Right(strlog, 4), StringComparison.OrdinalIgnoreCase) Then
            strlog = Mid(strlog, 1, Len(strlog) - 4)
        End If

        exeLog.DefaultFileLogWriter.BaseFileName = strlog
        exeLog.DefaultFileLogWriter.CustomLocation = logFile.DirectoryName
        'ログ出力を有効にする
        Return True
ErrorHandler:
        Exit Function
    End Function

    '-------------------------------------------------------------------------------
    '	機能： トレースの出力先をログファイルに設定する
    '   	XmLogStart("C:\xxxx.exe.log")  保存先
    '	戻値：
    '	備考：　既存のファイルは上書き
    '-------------------------------------------------------------------------------
    Public Function XmLogStart(Optional ByVal str保存ファイル名 As String = "") As Boolean
        Dim strWriter As IO.StreamWriter
        Dim TxtWriter As IO.TextWriter
        Dim Listener As TextWriterTraceListener
        XmLogStart = False

        On Error GoTo ErrorHandler

        '保存ファイル指定がない場合は実行ファイル名,実行フォルダで初期設定
        If str保存ファイル名 = "" Then
            'ログ名を自動設定
            str保存ファイル名 = My.Application.Info.DirectoryPath & _
                    System.IO.Path.DirectorySeparatorChar & My.Application.Info.Title & ".log"
        End If

        '出力先・書き込み形式指定
        strWriter = New StreamWriter(str保存ファイル名)
        'バッファリングをオフにする
        strWriter.AutoFlush = True

        '書き込み形式をTextWiterオブジェクトに設定
        TxtWriter = TextWriter.Synchronized(strWriter)

        'Debug.print対象のリスナーの初期化
        Trace.Listeners.Remove("Default")

        '新しいリスナーをTraceオブジェクトに設定
        Listener = New TextWriterTraceListener(TxtWriter, "LogFile")
        Trace.Listeners.Add(Listener)

        'ログ出力を有効にする
        Return True
ErrorHandler:
        Exit Function

    End Function

    '-------------------------------------------------------------------------------
    '	機能： Trace.WriteLineで出力
    '
    '          例：XmLog("AAA", "+++++Start")
    '	戻値：
    '	備考：　メソッドを[START]で囲み見やすくする
    '-------------------------------------------------------------------------------
    Public Function XmLog(ByRef strObject As String, ByRef strMethod As String, _
            Optional ByRef strMsg As Object = Nothing, _
			Optional ByRef EventType As TraceEventType = TraceEventType.Information) As Boolean
        Dim str内容 As String

        XmLog = False

        On Error GoTo ErrorHandler

        '機能名 メッセージ
        str内容 = Format(Now, "yyyy/MM/dd HH:mm:ss") & ":" & Format(Now().Millisecond, "000") & " <<" & strObject & "：" & strMethod & ">>"

        ' The error branch runs only when strMsg holds a value whose VarType is Error; it then
        ' appends the current Err number, description and source. An omitted strMsg is Nothing, so
        ' it adds "[]" instead.
        If VarType(strMsg) = vb.VariantType.Error Then
            If Err().Number <> 0 Then
                str内容 = str内容 & "(" & Err().Number & ") " & Err().Description & "<" & Err().Source & "> "
            Else
                str内容 = str内容 & "(" & Err().Number & ") "
            End If
        Else
            str内容 = str内容 & "[" & strMsg & "]"
        End If

        '改行がある場合は除く
        str内容 = Replace(str内容, vbCrLf, "")

		' Written through Trace, so the text goes to whatever listeners XmLogStart installed.
		System.Diagnostics.Trace.WriteLine(str内容)

        Return True

ErrorHandler:
        ' If formatting or writing fails, a warning is recorded through My.Application.Log
        ' instead, and False is returned.
        My.Application.Log.WriteEntry("ログ出力できません。" & "[" & str内容 & "]", TraceEventType.Warning)
        Exit Function

    End Function

	''-------------------------------------------------------------------------------
	'	機能： ログオブジェクトを使いWriteEntry（Debug.Writeでない）で出力

	'   	  例：XmLogTrace("AAA", "+++++Start")
	'	戻値：
	'	備考：　メソッドを[START]で囲み見やすくする
	'-------------------------------------------------------------------------------
    Public Function XmLogTrace(ByRef strObject As String, ByRef strMethod As String, _
                    Optional ByRef strMsg As Object = Nothing, _
                    Optional ByRef EventType As TraceEventType = TraceEventType.Information) As Boolean
        Dim str内容 As String

        XmLogTrace = False

        On Error GoTo ErrorHandler

        '機能名 メッセージ
        str内容 = Format(Now, "yyyy/MM/dd HH:mm:ss") & ":" & Format(Now().Millisecond, "000") & " <<" & strObject & "：" & strMethod & ">>"

        If VarType(strMsg) = vb.VariantType.Error Then
            If Err().Number <> 0 Then
                str内容 = str内容 & "(" & Err().Number & ") " & Err().Description & "<" & Err().Source & "> "
            Else
                str内容 = str内容 & "(" & Err().Number & ") "
            End If
        Else
            str内容 = str内容 & "[" & strMsg & "]"
        End If

        '改行がある場合は除く
        str内容 = Replace(str内容, vbCrLf, "")

        ' Writes through My.Application.Log with the given event type, so it reaches the file set
        ' up by XmLogTraceStart.
        My.Application.Log.WriteEntry(str内容, EventType)

		'バッファをフラッシュ
		My.Application.Log.DefaultFileLogWriter.Flush()

		Return True
ErrorHandler:
		My.Application.Log.WriteEntry("ログ出力できません。" & "[" & str内容 & "]", TraceEventType.Warning)
		Exit Function
    End Function
#End Region

#Region "バージョン関連"


    '-------------------------------------------------------------------------------
    '	機能： バージョンを取得する
    '
    '	戻値： バージョン
    '
    '	備考：　
    '-------------------------------------------------------------------------------
    Function GetVersion() As String
        GetVersion = My.Application.Info.Version.Major & "." _
                   & My.Application.Info.Version.Minor & "." _
                   & My.Application.Info.Version.Revision
    End Function
#End Region

End Module
