' Declares the shared parts of the partial form class A_メイン: column and field index constants, INI
' file paths, timer, search and memo state flags, Win32 imports for reading and writing INI
' settings and reading the IME input state, and the tray icon fields. The INI path fields are only
' declared here, so they must be assigned before any profile call receives them as lpFileName.
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class A_メイン

#Region "|定数|"

    '一覧エリア　カラム位置
    Const G_DGV_NO = 0
    Const G_DGV_NAME = 1
    Const G_DGV_LINK = 2
    Const G_DGV_EXP = 3
    Const G_DGV_KBN = 4
    Const G_DGV_SJ_RB選択 = 5
    Const G_DGV_SJ_日付 = 6
    Const G_DGV_SJ_コンボ = 7
    Const G_DGV_SJ_済 = 8

    '内容エリア
    Const G_内容_一覧名 = 0
    Const G_内容_NAME = 1
    Const G_内容_LINK = 2
    Const G_内容_EXP = 3
    Const G_内容_KBN = 4
    Const G_内容_SJ_RB選択 = 5
    Const G_内容_SJ_日付 = 6
    Const G_内容_SJ_コンボ = 7
    Const G_内容_SJ_確認済 = 8
    ''' <summary>
    ''' Equals the last content index, so a loop from 0 to G_内容MAX visits all nine slots (0 through
    ''' 8).
    ''' </summary>
    Const G_内容MAX = 8

    '改行記号　

#End Region

#Region "|変数|"
    Private gIniFileName As String '起動パス＋"AsLinkMemo.ini"
    Private gIniFileNameE As String '起動パス＋"Error.ini"
    Private gIniFileNameU As String '起動パス＋"User.ini"
    Private gdt待機時間 As DateTime '検索遅延用タイマーに設定する時間
    Private gblタイマ実行 As Boolean = False

    Private gSerchForm As E_検索 = Nothing
    Private G_COLOR_スケジュール残 As Color = Color.MistyRose
    Private g選択コンボ外確認残有 As Boolean ' 初期設定が行われた選択コンボを修正中か
#End Region


#Region "|DLL|"
    <DllImport("KERNEL32.DLL", EntryPoint:="WritePrivateProfileString")> _
    Public Shared Function WritePrivateProfileString( _
           ByVal lpAppName As String, _
           ByVal lpKeyName As String, _
           ByVal lpString As String, _
           ByVal lpFileName As String) As Integer
    End Function


    ''' <summary>
    ''' The caller supplies a StringBuilder with at least nSize capacity; the function returns the
    ''' number of characters copied, and lpDefault is copied in when the key is missing.
    ''' </summary>
    <DllImport("KERNEL32.DLL", EntryPoint:="GetPrivateProfileString", CharSet:=CharSet.Auto)> _
    Public Shared Function GetPrivateProfileString( _
         ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal lpDefault As String, _
         ByVal lpReturnedString As StringBuilder, _
         ByVal nSize As Integer, _
         ByVal lpFileName As String) As Integer
    End Function

    ''' <summary>
    ''' Returns nDefault when the section or key is absent.
    ''' </summary>
    <DllImport("KERNEL32.DLL", EntryPoint:="GetPrivateProfileInt", CharSet:=CharSet.Auto)> _
    Public Shared Function GetPrivateProfileInt( _
          ByVal lpAppName As String, _
          ByVal lpKeyName As String, _
          ByVal nDefault As Integer, _
          ByVal lpFileName As String) As Integer
    End Function

    ''' <summary>
    ''' A context obtained here should be handed back through ImmReleaseContext once it has been
    ''' read.
    ''' </summary>
    Declare Function ImmGetContext Lib "imm32.dll" (ByVal hwnd As Long) As Integer
    Declare Function ImmGetOpenStatus Lib "imm32.dll" (ByVal himc As Integer) As Integer
    Declare Function ImmReleaseContext Lib "imm32.dll" (ByVal hwnd As Integer, ByVal himc As Integer) As Integer
    ''' <summary>
    ''' The conversion mode and sentence mode come back through the two ByRef arguments, not through
    ''' the return value.
    ''' </summary>
    Declare Function ImmGetConversionStatus Lib "imm32.dll" (ByVal himc As Integer, ByRef lpdw As Integer, ByRef lpdw2 As Long) As Integer


    '日本語入力　モード
    Const IME_CMODE_ALPHANUMERIC As Integer = 0
    Const IME_CMODE_NATIVE As Integer = 1
    Const IME_CMODE_JAPANESE As Integer = 1
    Const IME_CMODE_KATAKANA As Integer = 2
    Const IME_CMODE_LANGUAGE As Integer = 3
    Const IME_CMODE_FULLSHAPE As Integer = 8
    Const IME_CMODE_ROMAN As Integer = 19
    Const IME_CMODE_CHARCODE As Integer = 20
    Const IME_CMODE_HANJACONVERT As Integer = 40
    Const IME_CMODE_SOFTKBD As Integer = 80
    Const IME_CMODE_NOCONVERSION As Integer = 100
    Const IME_CMODE_EUDC As Integer = 200
    Const IME_CMODE_SYMBOL As Integer = 400
    Const IME_CMODE_FIXED As Integer = 800


#End Region

#Region "ｸﾞﾛｰﾊﾞﾙ変数"
    ''' <summary>
    ''' WithEvents lets this class handle the tray icon's events with Handles clauses.
    ''' </summary>
    Dim WithEvents m_objNotifyIcon As New NotifyIcon 'タスクトレイに表示するアイコン
    Dim m_objIco As Icon
    Dim m_objIco2 As Icon

    Private gOrgデータ数 As Integer
    Private gOrgメモ数 As Integer

    Private gメモ表示中 As Boolean = False

    Private gEND As Boolean = False
    Private gd前回日時 As DateTime
#End Region

    ''' <summary>
    ''' InitializeComponent builds the designer-made controls, so code that touches them must run
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
