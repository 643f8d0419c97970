' Searches the memo text held by the parent A_メイン form line by line, as a case-insensitive
' substring or a case-insensitive regular expression, and lists each hit in DataGridView1 with its
' title, line, column, absolute start and length. The search covers either every memo from
' getメモList or only the current FT_MEMO text. Double-clicking a row stores that hit in the gR_
' fields, which the read-only getters expose, and selects the same range in FT_MEMO. setParentForm
' must be given an A_メイン before any search, double-click or close, because every handler casts it.
Imports System.Text.RegularExpressions

Public Class E_検索

    Private gParentForm As System.Windows.Forms.Form

    Public WriteOnly Property setParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            gParentForm = Value
        End Set
    End Property

    ''' <summary>
    ''' These fields hold the last hit that was double-clicked; gR_Pos is a 1-based offset into the
    ''' whole memo text, with line breaks counted.
    ''' </summary>
    Dim gR_TITLE As String
    Dim gR_Pos As Long
    Dim gR_Len As Integer
    Dim gR_ReView As Boolean

    Public ReadOnly Property getR_TITLE() As String
        Get
            getR_TITLE = gR_TITLE
        End Get
    End Property

    Public ReadOnly Property getR_Pos() As Long
        Get
            getR_Pos = gR_Pos
        End Get
    End Property

    Public ReadOnly Property getR_Len() As Integer
        Get
            getR_Len = gR_Len
        End Get
    End Property

    Public ReadOnly Property getR_ReView() As Boolean
        Get
            getR_ReView = gR_ReView
        End Get
    End Property

    Private Sub FBU_検索_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBU_検索.Click
        ' Old rows are cleared on every click, even when the search box is blank.
        DataGridView1.Rows.Clear()
        Try
            If FT_検索内容.Text.Trim() <> "" Then

                Dim buf() As String
                Dim aSlt() As String
                Dim gyoPos As Integer
                Dim gyoLen As Integer
                Dim gyoCnt As Integer
                Dim AllPos As Long
                Dim tmpM As String
                Dim ser As String
                Dim serLen As String
                Dim hitPos As Integer
                Dim pageTitle As String
                Dim rCnt As Integer = 0
                tmpM = ""
                ser = ""

                ser = FT_検索内容.Text.Trim()
                If FCH_検索対象ALL.Checked Then
                    ' Memo i is titled with Items(i) of FCB_Mリンク一覧, so the list and the combo
                    ' items must line up by index.
                    aSlt = DirectCast(DirectCast(gParentForm, A_メイン).getメモList, String())
                Else
                    ReDim aSlt(0)
                    aSlt(0) = DirectCast(gParentForm, A_メイン).FT_MEMO.Text
                End If

                For i As Integer = 0 To aSlt.Length - 1
                    gyoCnt = 1
                    If FCH_検索対象ALL.Checked Then
                        tmpM = aSlt(i)
                        pageTitle = DirectCast(gParentForm, A_メイン).FCB_Mリンク一覧.Items(i).ToString()
                    Else
                        tmpM = aSlt(0)
                        pageTitle = DirectCast(gParentForm, A_メイン).FCB_Mリンク一覧.Text
                    End If
                    ' Lines are split on CR LF, which matches the two characters per break that
                    ' AllPos counts.
                    buf = Split(tmpM, vbNewLine)
                    AllPos = 0
                    For Each lne As String In buf
                        Dim srcLne As String
                        srcLne = lne
                        If Not FCH_正規表現.Checked Then
                            ' InStr gives a 1-based column, or 0 when there is no hit, so 0 is
                            ' what ends the loop below.
                            hitPos = InStr(srcLne.ToUpper(), ser.ToUpper())
                            serLen = ser
                        Else
                            Dim m As Match = Nothing
                            m = Regex.Match(srcLne, ser, RegexOptions.IgnoreCase)
                            If m.Success Then
                                ' The regex branch also turns its 0-based index into a 1-based
                                ' column, so the loop can treat both kinds of hit alike.
                                hitPos = m.Index + 1 'Index
                                serLen = m.Value
                            Else
                                hitPos = 0
                                serLen = ""
                            End If
                        End If
                        ' gyoPos is the number of characters of the original line that come before
                        ' the text still being searched.
                        gyoPos = 0
                        While hitPos >= 1
                            gyoLen = serLen.Length
                            DataGridView1.Rows.Add()
                            DataGridView1.Rows(rCnt).Cells("NO").Value = (rCnt + 1)
                            DataGridView1.Rows(rCnt).Cells("TITLE").Value = pageTitle
                            DataGridView1.Rows(rCnt).Cells("ROW").Value = gyoCnt
                            DataGridView1.Rows(rCnt).Cells("POS").Value = gyoPos + hitPos
                            DataGridView1.Rows(rCnt).Cells("NAIYOU").Value = lne
                            DataGridView1.Rows(rCnt).Cells("Start").Value = (AllPos + gyoPos + hitPos)
                            DataGridView1.Rows(rCnt).Cells("Length").Value = gyoLen
                            ' Example: in line "abcab" searching "ab", the first hit gives hitPos
                            ' 1 and gyoPos 2, then InStr on "cab" gives 2, so POS is 4.
                            gyoPos = gyoPos + hitPos + gyoLen - 1
                            ' Mid is 1-based, so this keeps what follows the hit; only the
                            ' substring branch searches srcLne afterwards.
                            srcLne = Mid(srcLne, hitPos + gyoLen)
                            rCnt = rCnt + 1
                            ' An empty regex match would be found again at the same place forever,
                            ' so it is recorded once and the line is left.
                            If gyoLen = 0 Then
                                Exit While
                            End If
                            If Not FCH_正規表現.Checked Then
                                hitPos = InStr(srcLne.ToUpper(), ser.ToUpper())
                                serLen = ser
                            Else
                                Dim m As Match = Nothing
                                ' The rest is matched within the whole line, so anchors and word
                                ' boundaries still see what was cut off.
                                m = New Regex(ser, RegexOptions.IgnoreCase).Match(lne, gyoPos)
                                If m.Success Then
                                    ' Matching starts at the 0-based gyoPos, so m.Index - gyoPos +
                                    ' 1 puts the column on the same scale InStr uses.
                                    hitPos = m.Index - gyoPos + 1 'Index
                                    serLen = m.Value
                                Else
                                    hitPos = 0
                                    serLen = ""
                                End If
                            End If
                        End While
                        AllPos = AllPos + (lne + vbNewLine).Length
                        gyoCnt = gyoCnt + 1
                    Next lne
                Next

            End If

        Catch ex As Exception
            ' Any error, such as an invalid pattern, ends the search with its message and keeps the
            ' rows found so far.
            MsgBox(ex.Message, vbOKOnly, Me.Text)
        End Try

    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick

        ' A double-click on the header row has a RowIndex of -1.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' Any exception here is ignored and the form stays as it is.
        Try

            Dim startPos As String
            Dim len_I As String
            Dim pageTitle As String

            ' Appending "" turns an empty cell (Nothing) into an empty string before the checks
            ' below.
            pageTitle = DataGridView1.Rows(e.RowIndex).Cells("TITLE").Value & ""
            startPos = DataGridView1.Rows(e.RowIndex).Cells("Start").Value & ""
            len_I = DataGridView1.Rows(e.RowIndex).Cells("Length").Value & ""

            If startPos <> "" And IsNumeric(startPos) Then
                gR_TITLE = pageTitle
                gR_Pos = CLng(startPos)
                gR_Len = CInt(len_I)
                If FCH_選択後残し.Checked Then
                    gR_ReView = True
                Else
                    gR_ReView = False
                End If

                DialogResult = System.Windows.Forms.DialogResult.OK '値を返して閉じる
                ' Start is 1-based, so it is checked against 0 and lowered by one for
                ' SelectionStart; ScrollToCaret brings the selection into view.
                If getR_Pos > 0 Then
                    DirectCast(gParentForm, A_メイン).FCB_Mリンク一覧.Text = getR_TITLE
                    DirectCast(gParentForm, A_メイン).FT_MEMO.SelectionStart = CInt(getR_Pos - 1)
                    DirectCast(gParentForm, A_メイン).FT_MEMO.SelectionLength = getR_Len
                    DirectCast(gParentForm, A_メイン).FT_MEMO.Focus()
                    DirectCast(gParentForm, A_メイン).FT_MEMO.ScrollToCaret()

                End If
                ' With FCH_選択後残し checked the form stays open, so more hits can be picked.
                If gR_ReView = False Then
                    Me.Close()
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub FBU_CLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBU_CLOSE.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' While the parent's removeSerchForm runs, this flag makes any FormClosing raised during it
    ''' return at once; it is cleared afterwards so that a later close works again.
    ''' </summary>
    Dim blClose As Boolean = False
    Private Sub E_検索_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '★20110825　●AsLinkMemoで編集後に終了するとおかしな値が入る。
        If blClose = True Then
            Exit Sub
        Else
            blClose = True
        End If

        DirectCast(gParentForm, A_メイン).removeSerchForm()
        blClose = False

    End Sub

End Class
