' Keeps the link lists and memo texts behind the main form's entry combo in global arrays, and
' moves them to and from the grid and memo box. gリンク情報 holds the links of every entry, each tagged
' by Num. FDGV_Link shows only one entry's links, so the grid must be written back with リンク情報の退避
' before another entry is shown with リンク情報一覧表示. gメモ holds one memo per entry; メモの退避 and メモ表示 move
' a memo between the array and FT_MEMO, and メモ保存 writes the whole array to the memo file. Most
' routines report a failure by setting gErr, showing the message in TSSL_Err and in a message box,
' and returning False.
Imports System.IO

Partial Public Class A_メイン
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Placeholder written in place of CRLF when memos are serialized, so that each memo fits on
    ''' one line of the memo file; メモ表示 also uses it as a temporary marker.
    ''' </summary>
    Private Const G_改行 As String = "&#x0D;&#x0A;"
    ''' <summary>
    ''' Placeholder written in place of a tab inside a memo, so that the tab after the item name
    ''' stays the only separator on a line.
    ''' </summary>
    Private Const G_TAB As String = "&#x09;"

    ''' <summary>
    ''' Rebuilds the grid from gリンク情報 for entry intIndex, colours each row, shows the selected row's
    ''' description and resizes the columns; returns False after reporting an error.
    ''' </summary>
    Private Function リンク情報一覧表示(ByVal intIndex As Integer) As Boolean
        On Error GoTo lbl_Err

        Dim strMSG As String
        Dim i, intItem, intRow As Integer
        intItem = gリンク情報.Length - 1

        FDGV_Link.Rows.Clear()

        For i = 0 To intItem
            ' Elements with an empty NAME are skipped, so the single blank element that リンク情報の退避
            ' leaves when no links remain never becomes a grid row.
            If gリンク情報(i).Num = intIndex And gリンク情報(i).NAME <> "" Then
                FDGV_Link.Rows.Add()

                intRow = FDGV_Link.RowCount - 1
                ' A non-blank NO cell is what makes リンク情報の退避 keep the row when it writes the grid
                ' back.
                FDGV_Link.Rows(intRow).Cells(G_DGV_NO).Value = intIndex
                FDGV_Link.Rows(intRow).Cells(G_DGV_NAME).Value = gリンク情報(i).NAME
                FDGV_Link.Rows(intRow).Cells(G_DGV_LINK).Value = gリンク情報(i).LINK
                FDGV_Link.Rows(intRow).Cells(G_DGV_EXP).Value = gリンク情報(i).説明文
                FDGV_Link.Rows(intRow).Cells(G_DGV_KBN).Value = gリンク情報(i).区分
                FDGV_Link.Rows(intRow).Cells(G_DGV_SJ_RB選択).Value = gリンク情報(i).SJ_RB選択
                FDGV_Link.Rows(intRow).Cells(G_DGV_SJ_日付).Value = gリンク情報(i).SJ_日付
                FDGV_Link.Rows(intRow).Cells(G_DGV_SJ_コンボ).Value = gリンク情報(i).SJ_コンボ選択
                FDGV_Link.Rows(intRow).Cells(G_DGV_SJ_済).Value = gリンク情報(i).SJ_確認済
                リンク情報色変更(intRow)

            End If
        Next
        FDGV_Link.Refresh()
        If FDGV_Link.SelectedRows.Count > 0 Then
            FT_リンク説明.Text = CStr(FDGV_Link.Rows(FDGV_Link.SelectedRows.Item(0).Index).Cells(G_DGV_EXP).Value)
        End If
        グリッド幅調整()
        ' Returns here so that the normal path does not fall into the error handler.
        Return True

lbl_Err:
        strMSG = Err.Description
        リンク情報一覧表示 = False
        gErr = True
        TSSL_Err.Text = strMSG

        MsgBox(strMSG, MsgBoxStyle.OkOnly, Me.Text)
    End Function

    ''' <summary>
    ''' A row that is not confirmed (SJ_済 False) gets the pending-schedule colour on its name and
    ''' link cells. A confirmed row gets the row default when 区分 is 0, and otherwise the colour that
    ''' リンク色取得 returns for 区分 as text.
    ''' </summary>
    Private Sub リンク情報色変更(ByVal intRow As Integer)
        If Not DirectCast(FDGV_Link.Rows(intRow).Cells(G_DGV_SJ_済).Value, Boolean) Then
            FDGV_Link.Rows(intRow).Cells(G_DGV_NAME).Style.BackColor = G_COLOR_スケジュール残
            FDGV_Link.Rows(intRow).Cells(G_DGV_LINK).Style.BackColor = G_COLOR_スケジュール残
        Else
            Select Case FDGV_Link.Rows(intRow).Cells(G_DGV_KBN).Value
                Case 0
                    FDGV_Link.Rows(intRow).Cells(G_DGV_NAME).Style.BackColor = FDGV_Link.Rows(intRow).DefaultCellStyle.BackColor
                    FDGV_Link.Rows(intRow).Cells(G_DGV_LINK).Style.BackColor = FDGV_Link.Rows(intRow).DefaultCellStyle.BackColor
                Case Else
                    FDGV_Link.Rows(intRow).Cells(G_DGV_NAME).Style.BackColor = リンク色取得(FDGV_Link.Rows(intRow).Cells(G_DGV_KBN).Value & "")
                    FDGV_Link.Rows(intRow).Cells(G_DGV_LINK).Style.BackColor = リンク色取得(FDGV_Link.Rows(intRow).Cells(G_DGV_KBN).Value & "")
            End Select
        End If
        ' Sets the selection colour to the back colour, so that a selected row still shows its
        ' status colour.
        FDGV_Link.Rows(intRow).Cells(G_DGV_NAME).Style.SelectionBackColor = FDGV_Link.Rows(intRow).Cells(G_DGV_NAME).Style.BackColor
        FDGV_Link.Rows(intRow).Cells(G_DGV_LINK).Style.SelectionBackColor = FDGV_Link.Rows(intRow).Cells(G_DGV_LINK).Style.BackColor
    End Sub

    ''' <summary>
    ''' Appends one row for the current entry to the grid only, with no error handler, and returns
    ''' its index. gリンク情報 changes only when リンク情報の退避 runs later. NO takes the combo text, so the row
    ''' is non-blank and is kept.
    ''' </summary>
    Private Function リンク情報追加(ByVal 内容 As _Cリンク情報) As Integer

        FDGV_Link.Rows.Add()

        Dim iAdd As Integer

        iAdd = FDGV_Link.RowCount - 1
        FDGV_Link.Rows(iAdd).Cells(G_DGV_NO).Value = FCB_リンク一覧.Text
        FDGV_Link.Rows(iAdd).Cells(G_DGV_NAME).Value = 内容.NAME
        FDGV_Link.Rows(iAdd).Cells(G_DGV_LINK).Value = 内容.LINK
        FDGV_Link.Rows(iAdd).Cells(G_DGV_EXP).Value = 内容.説明文
        FDGV_Link.Rows(iAdd).Cells(G_DGV_KBN).Value = 内容.区分
        FDGV_Link.Rows(iAdd).Cells(G_DGV_SJ_RB選択).Value = 内容.SJ_RB選択
        FDGV_Link.Rows(iAdd).Cells(G_DGV_SJ_日付).Value = 内容.SJ_日付
        FDGV_Link.Rows(iAdd).Cells(G_DGV_SJ_コンボ).Value = 内容.SJ_コンボ選択
        ' New links always start as confirmed, so they are not coloured as pending.
        FDGV_Link.Rows(iAdd).Cells(G_DGV_SJ_済).Value = True

        リンク情報色変更(iAdd)
        FDGV_Link.Refresh()
        Return iAdd
    End Function

    Private Function リンク情報の退避(ByVal intIndex As Integer, Optional ByVal int変更後 As Integer = -1) As Boolean
        '******************************************************************************
        '機能    　 : リンク情報一覧に対し、削除や登録を行う
        '引数      :   [In]int変更後 - コンボボックス選択されているレコードを指定する。
        '                                                    省略した場合、変更無しとみなす
        '********************************************************************************

        Dim strMSG, 日付 As String
        Dim intTemp, 上位, intItem, i As Integer

        Dim inta As _Cリンク情報() = Nothing

        Dim ia As Integer() = Nothing
        リンク情報の退避 = False

        On Error GoTo lbl_Err

        ' A negative index means no entry is selected, and nothing is changed.
        If intIndex < 0 Then Return True
        If int変更後 < 0 Then int変更後 = intIndex

        intItem = gリンク情報.Length - 1
        ' Sets a multiplier larger than any position the merged list can reach. With 3 stored
        ' links and 2 grid rows it is 2+2+1=5, so each sort key Num*5+position groups links by Num
        ' and keeps their order within each Num.
        intItem = intItem + FDGV_Link.RowCount + 1

        上位 = -1
        ' Carries over every link of the other entries unchanged; those of intIndex are dropped
        ' and replaced by the grid rows below.
        For intTemp = 0 To gリンク情報.Length - 1
            If gリンク情報(intTemp).Num <> intIndex Then
                上位 = 上位 + 1
                ReDim Preserve inta(上位)
                inta(上位) = New _Cリンク情報
                ReDim Preserve ia(上位)
                ia(上位) = gリンク情報(intTemp).Num * intItem + 上位
                inta(上位).NO = 上位
                inta(上位).Num = gリンク情報(intTemp).Num
                inta(上位).NAME = gリンク情報(intTemp).NAME
                inta(上位).LINK = gリンク情報(intTemp).LINK
                inta(上位).説明文 = gリンク情報(intTemp).説明文
                inta(上位).区分 = gリンク情報(intTemp).区分
                inta(上位).SJ_RB選択 = gリンク情報(intTemp).SJ_RB選択
                inta(上位).SJ_日付 = gリンク情報(intTemp).SJ_日付
                inta(上位).SJ_コンボ選択 = gリンク情報(intTemp).SJ_コンボ選択
                inta(上位).SJ_確認済 = gリンク情報(intTemp).SJ_確認済

            End If
        Next

        For i = 0 To FDGV_Link.RowCount - 1
            ' Rows with a blank NO cell are not stored.
            If FDGV_Link.Rows(i).Cells(G_DGV_NO).Value & "" <> "" Then
                上位 = 上位 + 1
                ReDim Preserve inta(上位)
                inta(上位) = New _Cリンク情報
                ReDim Preserve ia(上位)
                ia(上位) = intIndex * intItem + 上位
                inta(上位).NO = 上位
                inta(上位).Num = intIndex
                inta(上位).NAME = FDGV_Link.Rows(i).Cells(G_DGV_NAME).Value & ""
                inta(上位).LINK = FDGV_Link.Rows(i).Cells(G_DGV_LINK).Value & ""
                inta(上位).説明文 = FDGV_Link.Rows(i).Cells(G_DGV_EXP).Value & ""
                ' Numeric cells go through FBXStrToCur and CInt before they are stored.
                inta(上位).区分 = CInt(FBXStrToCur(FDGV_Link.Rows(i).Cells(G_DGV_KBN).Value & ""))
                inta(上位).SJ_RB選択 = CInt(FBXStrToCur(FDGV_Link.Rows(i).Cells(G_DGV_SJ_RB選択).Value & ""))
                ' A valid date is stored as yyyy/MM/dd; anything else is stored as an empty
                ' string.
                If IsDate(FDGV_Link.Rows(i).Cells(G_DGV_SJ_日付).Value) Then
                    日付 = Format(CDate(FDGV_Link.Rows(i).Cells(G_DGV_SJ_日付).Value), "yyyy/MM/dd")
                Else
                    日付 = ""
                End If
                inta(上位).SJ_日付 = 日付
                inta(上位).SJ_コンボ選択 = CInt(FBXStrToCur(FDGV_Link.Rows(i).Cells(G_DGV_SJ_コンボ).Value & ""))
                inta(上位).SJ_確認済 = CBool(FDGV_Link.Rows(i).Cells(G_DGV_SJ_済).Value)
            End If
        Next

        ' When nothing is left, a single blank element is kept so that the array is never empty.
        If 上位 < 0 Then
            ReDim gリンク情報(0)
            gリンク情報(0) = New _Cリンク情報
            Return True
        End If

        ' Sorts the links by the keys in ia. For example, keys 5,6,7 for Num 1 and 3,4 for Num 0
        ' put the two Num 0 links first.
        Array.Sort(ia, inta)
        intItem = inta.Length - 1

        ReDim gリンク情報(0)
        ' Cleared before the loop and set again if any link of an entry other than int変更後 is
        ' unconfirmed; コンボ内スケジュール残処理 reads it to colour the status bar and tray icon.
        g選択コンボ外確認残有 = False
        For intTemp = 0 To intItem
            ReDim Preserve gリンク情報(intTemp)
            gリンク情報(intTemp) = New _Cリンク情報
            ' NO is renumbered to the sorted position.
            gリンク情報(intTemp).NO = intTemp
            gリンク情報(intTemp).Num = inta(intTemp).Num
            gリンク情報(intTemp).NAME = inta(intTemp).NAME
            gリンク情報(intTemp).LINK = inta(intTemp).LINK
            gリンク情報(intTemp).説明文 = inta(intTemp).説明文
            gリンク情報(intTemp).区分 = inta(intTemp).区分
            gリンク情報(intTemp).SJ_RB選択 = inta(intTemp).SJ_RB選択
            gリンク情報(intTemp).SJ_日付 = inta(intTemp).SJ_日付
            gリンク情報(intTemp).SJ_コンボ選択 = inta(intTemp).SJ_コンボ選択
            gリンク情報(intTemp).SJ_確認済 = inta(intTemp).SJ_確認済
            If inta(intTemp).Num <> int変更後 AndAlso Not gリンク情報(intTemp).SJ_確認済 Then
                g選択コンボ外確認残有 = True
            End If
        Next
        Return True

lbl_Err:
        strMSG = Err.Description
        gErr = True
        TSSL_Err.Text = strMSG
        リンク情報の退避 = False

        MsgBox(strMSG, MsgBoxStyle.OkOnly, Me.Text)
    End Function

    ''' <summary>
    ''' Re-aligns the arrays after the entry at intIndex is removed. With int区分 0, links whose Num
    ''' is above intIndex move down by one. With 1, later memos shift up and the array shrinks by
    ''' one: {a,b,c} with index 1 becomes {a,c}. A one-element array is left as one blank memo.
    ''' </summary>
    Private Function リンク削除時再設定(ByVal intIndex As Integer, Optional ByVal int区分 As Integer = 0) As Boolean
        Dim strMSG As String
        Dim i, intItem As Integer

        On Error GoTo lbl_Err

        If intIndex < 0 Then Return True

        Select Case int区分
            Case 0
                intItem = gリンク情報.Length - 1
                For i = 0 To intItem
                    If gリンク情報(i).Num > intIndex Then
                        gリンク情報(i).Num = gリンク情報(i).Num - 1
                    End If
                Next
            Case 1
                intItem = gメモ.Length - 1
                For i = 0 To intItem
                    If i = intItem Then
                        gメモ(i) = ""
                    ElseIf i >= intIndex Then
                        gメモ(i) = gメモ(i + 1)
                    End If
                Next
                If intItem > 0 Then
                    ReDim Preserve gメモ(intItem - 1)
                End If
        End Select
        Return True

lbl_Err:
        strMSG = Err.Description
        gErr = True
        TSSL_Err.Text = strMSG
        リンク削除時再設定 = False

        MsgBox(strMSG, MsgBoxStyle.OkOnly, Me.Text)
    End Function

    Private Function メモの退避(ByVal intIndex As Integer) As Boolean
        Dim strMSG As String

        On Error GoTo lbl_Err

        ' A negative index means no entry is selected, and nothing is stored.
        If intIndex < 0 Then Return True

        ' Grows the array so that it can hold intIndex; any slots added between keep no text.
        If gメモ.Length <= intIndex Then
            ReDim Preserve gメモ(intIndex)
        End If
        gメモ(intIndex) = FT_MEMO.Text
        Return True

lbl_Err:
        strMSG = Err.Description
        gErr = True
        TSSL_Err.Text = strMSG
        メモの退避 = False

        MsgBox(strMSG, MsgBoxStyle.OkOnly, Me.Text)
    End Function

    ''' <summary>
    ''' Loads memo intIndex into FT_MEMO, or clears the box when the array has no such slot. gメモ表示中
    ''' is True only while the box is being filled and is reset on both paths.
    ''' </summary>
    Private Function メモ表示(ByVal intIndex As Integer) As Boolean
        On Error GoTo lbl_Err

        Dim strMSG, strMEMO As String

        gメモ表示中 = True
        If gメモ.Length > intIndex Then
            strMEMO = gメモ(intIndex)
            ' Line endings are normalized: CRLF is kept by way of the placeholder, while a lone LF
            ' or CR is removed.
            strMEMO = Replace(strMEMO, vbCrLf, G_改行)
            strMEMO = Replace(strMEMO, vbLf, "")
            strMEMO = Replace(strMEMO, vbCr, "")
            strMEMO = Replace(strMEMO, G_改行, vbCrLf)
            FT_MEMO.Text = strMEMO
            ' Puts the caret at the start, with nothing selected.
            FT_MEMO.Select(0, 0)
        Else
            FT_MEMO.Text = ""
        End If
        メモ表示 = True
        gメモ表示中 = False
        Exit Function

lbl_Err:
        strMSG = Err.Description
        メモ表示 = False
        gメモ表示中 = False
        gErr = True
        TSSL_Err.Text = strMSG

        MsgBox(strMSG, MsgBoxStyle.OkOnly, Me.Text)
    End Function

    ''' <summary>
    ''' Writes every memo to the memo file as "item text, tab, escaped memo" lines joined by CRLF.
    ''' gメモ must be no longer than FCB_Mリンク一覧's item list, or Items(i) raises and the error path
    ''' runs. An empty list or an empty path writes nothing and returns True.
    ''' </summary>
    Private Function メモ保存() As Boolean
        Dim strMSG As String
        Dim intFile As Short
        Dim i, intItem, intRet As Integer
        Dim strDir, strChk As String
        Dim strFile As String = ""
        strDir = ""
        strMSG = ""

        On Error GoTo lbl_Err

        If FCB_Mリンク一覧.Items.Count < 1 Then
            メモ保存 = True
            Exit Function
        End If

        strFile = CStr(GetメモファイルPath(False))
        Dim strData As String = ""
        If strFile <> "" Then
            intItem = gメモ.Length - 1
            Dim fiBackup, fiFile As FileInfo
            Dim strBackup, strBackup2 As String
            Dim diSetting As DirectoryInfo
            For i = 0 To intItem
                If i > 0 Then
                    strData &= vbCrLf
                End If
                strData = strData & FCB_Mリンク一覧.Items(i).ToString() & vbTab
                strData &= Replace(Replace(gメモ(i) & "", vbCrLf, G_改行), vbTab, G_TAB)
            Next

            ' Removes tabs, line breaks, control characters and half- and full-width spaces to
            ' test whether the text holds anything.
            strChk = Replace(strData, vbTab, "")
            strChk = Replace(strChk, vbCr, "")
            strChk = Replace(strChk, vbCrLf, "")
            strChk = Replace(strChk, vbNullChar, "")
            strChk = Replace(strChk, vbVerticalTab, "")
            strChk = Replace(strChk, " ", "")
            strChk = Replace(strChk, "　", "")

            ' Writing is confirmed without asking, except when the stripped text is empty while
            ' gOrgメモ数 is nonzero; then the user decides, and No leaves the files untouched.
            If strChk <> "" Or gOrgメモ数 = 0 Then
                intRet = MsgBoxResult.Yes
            Else
                intRet = MsgBox("メモがすべて削除されています。クリアしますか？", MsgBoxStyle.YesNo, Me.Text)
            End If

            If intRet = MsgBoxResult.Yes Then
                ' When the INI setting is on, the whole text is encrypted before any file is
                ' written.
                If gINI情報.AP_DATA_ENC Then
                    strData = EncryptString(strData, gINI情報.AP_DATA_ENC_PASSWORD)
                End If
                strDir = GetSettingPath()
                diSetting = New DirectoryInfo(strDir)
                If Not diSetting.Exists Then
                    diSetting.Create()
                End If

                ' The timestamped backup is written first with errors suppressed, so a backup that
                ' fails does not stop the main save.
                On Error Resume Next
                strBackup = CStr(GetメモバックアップPath(SavePath.now))
                intFile = CShort(FreeFile())
                FileOpen(intFile, strBackup, OpenMode.Output)
                PrintLine(intFile, strData)
                FileClose(intFile)
                On Error GoTo lbl_Err

                ' A failed write of the main file goes to lbl_Err; a failed daily copy is ignored.
                intFile = CShort(FreeFile())
                FileOpen(intFile, strFile, OpenMode.Output)
                PrintLine(intFile, strData)
                FileClose(intFile)

                On Error Resume Next
                strBackup2 = strBackup & "2"
                fiFile = New FileInfo(strFile)
                fiBackup = New FileInfo(strBackup2)
                ' Copies the saved file to the backup path plus "2" when that copy is missing or
                ' dated on another day. After several saves on one day, it therefore holds the
                ' first save of that day.
                If Not fiBackup.Exists And fiFile.Exists OrElse fiBackup.Exists And fiFile.Exists And Format(fiFile.LastWriteTime, "yyyyMMdd") <> Format(fiBackup.LastWriteTime, "yyyyMMdd") Then
                    fiFile.CopyTo(strBackup2, True)
                End If
                On Error GoTo lbl_Err
            End If
        End If

        メモ保存 = True
        Exit Function

lbl_Err:
        strMSG = Err.Description
        メモ保存 = False
        gErr = True
        TSSL_Err.Text = strMSG

        MsgBox(strMSG, MsgBoxStyle.OkOnly, Me.Text)
    End Function

    ''' <summary>
    ''' Colours the entry combo if any grid row is unconfirmed. The status label and tray icon
    ''' signal pending work when the grid or any other entry has an unconfirmed link. An empty grid
    ''' counts as none pending.
    ''' </summary>
    Private Sub コンボ内スケジュール残処理()
        Dim f残有 As Boolean

        For Each row As DataGridViewRow In FDGV_Link.Rows
            f残有 = False
            If Not DirectCast(row.Cells(G_DGV_SJ_済).Value, Boolean) Then
                f残有 = True
                Exit For
            End If
        Next

        If f残有 Then
            FCB_リンク一覧.BackColor = G_COLOR_スケジュール残
        Else
            FCB_リンク一覧.BackColor = SystemColors.Window
        End If

        If g選択コンボ外確認残有 Or f残有 Then
            TSSL_ホットキー説明L.BackColor = G_COLOR_スケジュール残
            m_objNotifyIcon.Icon = m_objIco2
        Else
            m_objNotifyIcon.Icon = m_objIco
            TSSL_ホットキー説明L.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub 初期設定()
        FCH_リンク表示.Checked = True
        FDGV_Link.RowCount = 0
        TSSL_ホットキー説明M.Text = ""
        TSSL_ホットキー説明L.Text = ""
        ステータスIME設定()
    End Sub

    ''' <summary>
    ''' Restores the form from the tray and focuses the memo box on the first tab, or the grid on
    ''' any other tab.
    ''' </summary>
    Private Sub タスクからフォーム表示()
        Me.Visible = True
        WindowState = FormWindowState.Normal
        Activate()
        If TabControl1.SelectedIndex = 0 Then
            FT_MEMO.Focus()
        Else
            FDGV_Link.Focus()
        End If
        タブ表示変更(gINI情報.AP_TABTITLE)
    End Sub

    ''' <summary>
    ''' When links are shown, the name column sizes to its content and the link column takes the
    ''' remaining width. Otherwise the name column fills the grid.
    ''' </summary>
    Private Sub グリッド幅調整()
        If FCH_リンク表示.Checked Then
            FDGV_Link.Columns(G_DGV_NAME).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            FDGV_Link.Columns(G_DGV_LINK).Width = FDGV_Link.Width - FDGV_Link.Columns(G_DGV_NAME).Width
        Else
            FDGV_Link.Columns(G_DGV_NAME).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            FDGV_Link.Columns(G_DGV_NAME).Width = FDGV_Link.Width
        End If
    End Sub

    ''' <summary>
    ''' Opens the LINK of the first selected cell's row through Process.Start. On failure the cursor
    ''' is restored and a message box appears, but gErr is not set.
    ''' </summary>
    Private Sub プロセス実行()
        Dim strMSG As String
        Dim strLink As String = ""

        On Error GoTo lbl_Err

        If FDGV_Link.SelectedRows.Count > 0 Then
            strLink = CStr(FDGV_Link.Rows(FDGV_Link.SelectedCells(0).RowIndex).Cells(G_DGV_LINK).Value)
            Me.Cursor = Cursors.WaitCursor
            Process.Start(strLink)
            Me.Cursor = Cursors.Default
        End If
        Exit Sub

lbl_Err:
        strMSG = Err.Description
        Me.Cursor = Cursors.Default

        MsgBox(strMSG, MsgBoxStyle.OkOnly, Me.Text)
    End Sub

End Class
