<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class A_メイン
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only on an explicit Dispose call, which is when other managed
        ' objects may be touched. The Nothing check covers a form whose components container was
        ' never created.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container also disposes every component that was added to it, and this
            ' happens before the base form releases its window and child controls.
            components.Dispose()
        End If
        ' The base call runs whether or not components exists and whatever disposing is, so the
        ' form's own handle and controls are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is declared WithEvents, so any method in this partial class whose Handles
    ''' clause names the field is hooked up when the field is assigned. It is unhooked again if the
    ''' field is reassigned.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents FDGV_Link As System.Windows.Forms.DataGridView
    Friend WithEvents FBU_設定 As System.Windows.Forms.Button
    Friend WithEvents FCB_リンク一覧 As System.Windows.Forms.ComboBox
    Friend WithEvents FBU_リンク一覧制御 As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents FT_リンク説明 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents バージョンToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents FTP_LINK As System.Windows.Forms.TabPage
    Friend WithEvents FTP_MEMO As System.Windows.Forms.TabPage
    Friend WithEvents FT_MEMO As UText
    Friend WithEvents FBU_Mリンク一覧制御 As System.Windows.Forms.Button
    Friend WithEvents FCB_Mリンク一覧 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FBU_設定1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents FCH_リンク表示 As System.Windows.Forms.CheckBox
    Friend WithEvents FBU_グリッド修正 As System.Windows.Forms.Button
    Friend WithEvents FBU_グリッド上 As System.Windows.Forms.Button
    Friend WithEvents FBU_グリッド追加 As System.Windows.Forms.Button
    Friend WithEvents FBU_グリッド下 As System.Windows.Forms.Button
    Friend WithEvents FBU_グリッド削除 As System.Windows.Forms.Button
    Friend WithEvents FBU_リンクGRID制御 As System.Windows.Forms.Button
    Friend WithEvents FCH_折返し As System.Windows.Forms.CheckBox
    Friend WithEvents TSSL_名称 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSL_ホットキー説明M As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TSSL_ホットキー説明L As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSL_IME As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents 保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSSL_Err As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' The fields NO through SJ_済 are DataGridView columns held as separate fields so code can
    ''' reach them by name. Every one is a text box column except SJ_済, which is a check box column.
    ''' </summary>
    Friend WithEvents NO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TITLE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LINK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Explanation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SJ_RB選択 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SJ_日付 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SJ_コンボ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SJ_済 As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Timer1 is the Windows Forms timer, so its Tick event is raised on the UI thread. Tick
    ''' handlers can therefore update these controls directly without marshalling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents FBU_検索 As System.Windows.Forms.Button

End Class
