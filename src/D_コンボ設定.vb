''' <summary>
''' Edits the items of a caller-supplied ComboBox through a grid whose hidden OLD_NO column holds
''' each row's original index and whose visible column holds the name. Load builds the columns, and
''' the first Activated after Load fills the grid from cmbData. OK validates the names, rewrites
''' cmbData in grid order and reports through the public fields. Cancel sets g処理区分 to 0. Both
''' buttons hide the form rather than close it, so the caller can still read those fields.
''' </summary>
Public Class D_コンボ設定

    Public gコンボ名称 As String   '設定するコンボ選択を示す。
    Public g処理区分 As Integer     '新規登録（１）、整理（２）、・・・キャンセル（０）
    Public cmbData As ComboBox                  '操作対象のコンボボックス
    Public gIOコンボIndex As Integer
    Public gOコンボ順() As String

    Private gStart As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim int選択 As Integer
        Dim i As Integer

        '入力精査
        For i = 0 To DGV_コンボ内容.Rows.Count - 1
            ' The first empty name stops the loop and selects its row before cmbData is cleared,
            ' so a failed check leaves the combo unchanged.
            If Not FT_コンボ名_入力精査(DGV_コンボ内容.Item("名称", i).Value & "") Then
                DGV_コンボ内容.Rows(i).Selected = True
                Exit Sub
            End If
        Next

        int選択 = -1
        cmbData.Items.Clear()
        ' Defaults to 2 and becomes 1 only if a selected row has an empty OLD_NO, which means the
        ' row was added in the grid rather than loaded from cmbData.
        g処理区分 = 2
        ReDim gOコンボ順(DGV_コンボ内容.Rows.Count - 1)
        '登録データの作成
        For i = 0 To DGV_コンボ内容.Rows.Count - 1
            If DGV_コンボ内容.Rows(i).Selected Then
                ' Only the first selected row counts; with no selection, gIOコンボIndex keeps its
                ' previous value.
                If int選択 = -1 Then
                    int選択 = i
                End If

                If (DGV_コンボ内容.Item("OLD_NO", i).Value & "" = "") Then
                    g処理区分 = 1
                End If
            End If

            '具体反映
            cmbData.Items.Add(DGV_コンボ内容.Item("名称", i).Value & "")
            ' Maps each new position to its original index as text, or "" for a new row; after
            ' moving the third of three loaded rows to the top, this holds "2","0","1".
            gOコンボ順(i) = DGV_コンボ内容.Item("OLD_NO", i).Value & ""
        Next

        If int選択 <> -1 Then
            Me.gIOコンボIndex = int選択
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        g処理区分 = 0
        Me.Hide()
    End Sub

    Private Sub D_コンボ設定_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim i As Integer


        ' gStart limits the fill to the first activation, so reactivating the dialog does not
        ' reload the grid over the user's edits.
        If Not Me.gStart Then
            Me.gStart = True

            Dim SF As Boolean = False
            Dim int_MAx As Integer


            int_MAx = cmbData.Items.Count
            SF = True

            If int_MAx = 0 Then
                int_MAx = 1
            End If

            DGV_コンボ内容.Rows.Clear()

            If int_MAx = 0 Then
                SF = False
            End If

            ' A combo with no entry, or whose only entry is empty, is shown as an empty grid.
            If (int_MAx = 1) And (cmbData.Items.Count = 0 OrElse cmbData.Items(0) = "") Then
                SF = False
            End If

            If SF Then
                '既存データがある場合、表示する
                For i = 0 To int_MAx - 1
                    DGV_コンボ内容.Rows.Add()
                    DGV_コンボ内容.Item("OLD_NO", i).Value = i
                    DGV_コンボ内容.Item("名称", i).Value = cmbData.Items(i).ToString
                Next i
            End If

            DGV_コンボ内容.Columns("名称").Width = DGV_コンボ内容.Width - DGV_コンボ内容.RowHeadersWidth - 18
            ' Only an index above 0 is preselected.
            If SF And Me.gIOコンボIndex > 0 Then
                DGV_コンボ内容.Rows(Me.gIOコンボIndex).Selected = True
                DGV_コンボ内容.Item("名称", Me.gIOコンボIndex).Selected = True
            End If
            DGV_コンボ内容.Focus()
        End If

    End Sub

    Private Sub D_コンボ設定_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g処理区分 = 0
        Me.gStart = False

        DGV_コンボ内容.Columns.Clear()

        DGV_コンボ内容.Columns.Add("OLD_NO", "OLD_NO")
        DGV_コンボ内容.Columns.Add("名称", "名称")
        DGV_コンボ内容.Columns("OLD_NO").Visible = False

    End Sub

    Private Function FT_コンボ名_入力精査(ByVal str内容 As String) As Boolean

        Dim sf As Boolean = False

        If str内容 = "" Then
            ' Shows the message under the dialog's own title.
            MsgBox("名称を入力してください。", , Me.Text)
        Else
            sf = True
        End If


        Return sf

    End Function

    Private Sub FBU_グリッド上_Click(sender As System.Object, e As System.EventArgs) Handles FBU_グリッド上.Click

        If DGV_コンボ内容.SelectedRows.Count > 0 Then
            Dim int As Integer
            int = Me.DGV_コンボ内容.SelectedCells(0).RowIndex

            If int > 0 Then
                '行を上下入れ替える処理
                DGV_コンボ内容.Rows.InsertCopy(int, int - 1)
                For i As Integer = 0 To DGV_コンボ内容.ColumnCount - 1
                    DGV_コンボ内容.Rows(int - 1).Cells(i).Value = DGV_コンボ内容.Rows(int + 1).Cells(i).Value
                Next i
                DGV_コンボ内容.Rows.RemoveAt(int + 1)
                DGV_コンボ内容.CurrentCell = DGV_コンボ内容.Rows(int - 1).Cells("名称")
            End If
            DGV_コンボ内容.Focus()
        End If

    End Sub

    Private Sub FBU_グリッド下_Click(sender As System.Object, e As System.EventArgs) Handles FBU_グリッド下.Click
        If DGV_コンボ内容.SelectedRows.Count > 0 Then
            Dim int As Integer
            int = Me.DGV_コンボ内容.SelectedRows(0).Index

            ' The last row cannot move down; the bound comes from the current cell, while int
            ' comes from the selected row.
            If Me.DGV_コンボ内容.CurrentCell.RowIndex < (DGV_コンボ内容.RowCount - 1) Then
                ' With rows A,B,C and int=0, inserting at 2 gives A,B,?,C, copying A gives
                ' A,B,A,C, and RemoveAt(0) leaves B,A,C with the cursor on A.
                DGV_コンボ内容.Rows.InsertCopy(int, int + 2)
                For i As Integer = 0 To DGV_コンボ内容.ColumnCount - 1
                    DGV_コンボ内容.Rows(int + 2).Cells(i).Value = DGV_コンボ内容.Rows(int).Cells(i).Value
                Next i
                DGV_コンボ内容.Rows.RemoveAt(int)
                DGV_コンボ内容.CurrentCell = DGV_コンボ内容.Rows(int + 1).Cells("名称")
            End If
            DGV_コンボ内容.Focus()
        End If

    End Sub
End Class
