Imports EveryDB.JVLink_Stluct
Imports System.Threading
Imports System.Data.OleDb
Imports System.Data.OracleClient
Imports Npgsql

''' <summary>
''' メインフォームクラス
''' </summary>
''' <remarks></remarks>
Partial Friend Class frmDataImport
    Inherits System.Windows.Forms.Form

    ''//////////////////////////////////////////////////////
    ''フォームの定義
    Private Shared m_vb6FormDefInstance As frmDataImport
    ''' <summary>
    ''' True while the default instance is being created. This makes the constructor assign the slot
    ''' without checking the entry point.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared VersionNumber As String = "Ver1.8.0"
    ''' <summary>
    ''' &amp;H11 is the Windows WM_QUERYENDSESSION message, sent when the user logs off or the
    ''' system shuts down.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = &H11

#Region "このフォームのインスタンス作成時なら実行する初期化処理"
    ''' <summary>
    ''' The default-instance slot is filled before InitializeComponent runs, so the shared reference
    ''' can point at a form whose controls are still Nothing until this constructor finishes.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Only the first qualifying instance becomes the default instance. Later constructions
        ' leave the slot unchanged but still build their own controls.
        If m_vb6FormDefInstance Is Nothing Then
            ' While the default instance is being created on purpose, this instance takes the slot
            ' whatever form started the program.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' The empty Catch swallows any reflection failure, leaving the slot empty. For
                ' example, EntryPoint is Nothing when the executing assembly has no Main, and
                ' reading DeclaringType then throws.
                Try
                    '初めて開かれた時にのみDefInstanceを代入
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        ' The type that declares the program's entry point matches only when this
                        ' form is the startup form. So a form built later as a secondary window
                        ' does not claim the slot.
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
#End Region

#Region "このフォームのインスタンスが既存ならそれを破棄"
    ''' <summary>
    ''' Overloads Overrides replaces the base Dispose(Boolean). Both the public Dispose() and the
    ''' finalizer path reach this method through the base class.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Designer components are released only on an explicit Dispose call. During finalisation
        ' only the base cleanup runs.
        If Disposing Then
            ' The Nothing check lets disposal run even when the container was never assigned, for
            ' example if construction failed before InitializeComponent set it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs in both cases, after the components have been released.
        MyBase.Dispose(Disposing)
    End Sub
#End Region
    ''//////////////////////////////////////////////////////
    ''メンバー変数の定義
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these control fields are WithEvents, any Handles clause bound to them follows the
    ''' field. Assigning a new object moves those handlers to it, and assigning Nothing detaches
    ''' them.
    ''' </summary>
    Public WithEvents tmrDown As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents toolStrip As ToolStripStatusLabel
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Public WithEvents TextBox12 As TextBox
    Friend WithEvents Label19 As Label
    Public WithEvents TextBox13 As TextBox
    Friend WithEvents Label20 As Label
    Public WithEvents TextBox14 As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents btnRefresh As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents dbStatus As DataGridView
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents display As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtDownAll As TextBox
    Friend WithEvents txtDownNow As TextBox
    Public WithEvents btnStart As Button
    Friend WithEvents txtDataAll As TextBox
    Public WithEvents btnJVlink As Button
    Friend WithEvents txtDataNow As TextBox
    Friend WithEvents prgDown As ProgressBar
    Friend WithEvents prgData As ProgressBar
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rdoAuto As RadioButton
    Friend WithEvents rdoManual As RadioButton
    Friend WithEvents Tab As TabControl
    Friend WithEvents Label34 As Label
    Friend WithEvents txtFileAll As TextBox
    Friend WithEvents txtFileNow As TextBox
    Friend WithEvents prgFile As ProgressBar
    Friend WithEvents btnSetting As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btnDbCon As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtRecParent As TextBox
    Friend WithEvents txtFileKind As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtDataKind As TextBox
    Friend WithEvents btnInitTable As Button
    Friend WithEvents btnStopDbInit As Button
    Friend WithEvents prgDbInit As ProgressBar
    Friend WithEvents Label14 As Label
    Friend WithEvents txtRecChild As TextBox
    Friend WithEvents picBox As PictureBox
    Friend WithEvents btnClearMsg As Button
    Friend WithEvents stripBar As ToolStrip
    Friend WithEvents toolButtonHelp As ToolStripButton
    Friend WithEvents btnSuspend As Button
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents toolStrip2 As ToolStripStatusLabel
    Friend WithEvents tmrCmd As System.Windows.Forms.Timer
    Friend WithEvents tmrStatus As System.Windows.Forms.Timer
    Friend WithEvents notifyIcon As NotifyIcon
    Friend WithEvents contextMenuStrip1 As ContextMenuStrip
    Friend WithEvents toolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents toolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents treeViewSql As TreeView
    Friend WithEvents Label15 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents contextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SqlGridView As DataGridView
    Friend WithEvents SqlBox As TextBox
    Friend WithEvents btnResultClear As Button
    Friend WithEvents btnSqlGo As Button
    Friend WithEvents sqlConsole As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents numSqlMax As NumericUpDown
    Friend WithEvents btnSqlStop As Button
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents btnCsvGo As Button
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents btnCsvAll As Button
    ''' <summary>
    ''' The Ax prefix marks a Windows Forms wrapper around an ActiveX control. Such controls need
    ''' the form to live on a single-threaded apartment UI thread.
    ''' </summary>
    Friend WithEvents JVLink1 As AxJVDTLabLib.AxJVLink
    Private objConnect As clsDBImport      '' DB接続クラス
    Public setting As clsSetting           '' 環境設定クラス
    Private bCancelFlg As Boolean          '' キャンセルフラグ
    Private bErrorFlg As Boolean
    ''' <summary>
    ''' The flags are written as plain Boolean fields with no locking. Any reader on another thread
    ''' may see them only after a delay.
    ''' </summary>
    Private bSqlStopFlg As Boolean = False '' クエリ停止フラグ
    Private bSuspendFlg As Boolean         '' 一時停止フラグ
    Private bExitFlg As Boolean = False
    ''' <summary>
    ''' The explicit zero is the same as the Integer default. It documents the starting value of the
    ''' count.
    ''' </summary>
    Private lngDownloadCount As Integer = 0
    ''' <summary>
    ''' The Hashtable stores keys and values as Object, so reads need casts. It stays Nothing until
    ''' some code creates it.
    ''' </summary>
    Private rtDataKubun As Hashtable       '' データ区分のリスト
    ''' <summary>
    ''' Declared without As, these constants take the type of their literals (Integer). The values 1
    ''' and 2 are distinct, so a single Integer can select between the two units.
    ''' </summary>
    Private Const RACE_UNIT = 1
    Private Const KAISAI_UNIT = 2
    Private lngReturnCode As Integer       '' JVLinkからの返り値
    Private lngReadCount As Integer        '' ファイル単位の総数
    Private strLastTime As String          '' 取得する最終時刻
    Public strFileName As String          '' TopFile名
    ''' <summary>
    ''' The array has no bounds here, so it is Nothing until allocated. Any indexing before that
    ''' throws.
    ''' </summary>
    Private byteBuff() As Byte
    Private blnDelFlg As Boolean = False   '' 削除フラグ
    Private recordspec As String           '' レコード種別ID
    Private oldspec As String              '' 前出力レコード種別ID
    Private errerMsg As String             '' エラーメッセージ
    Private lngRecDataParent As Integer = 0
    Private lngRecDataChild As Integer = 0
    Private bInitTableStopFlg As Boolean = False
    Private bShowTableStopFlg As Boolean = False
    Private judgeFileName As String
    Private strFromTime As String
    ''' <summary>
    ''' Despite its prefix this field is a String. Any arithmetic or flag comparison needs an
    ''' explicit conversion from text.
    ''' </summary>
    Private lngOptionFlag As String
    ''' <summary>
    ''' The array of THISWEEK structures is Nothing until dimensioned. Code that walks it must
    ''' handle the unallocated case, where Length cannot be read.
    ''' </summary>
    Private listSchedule() As JVLink_Stluct.THISWEEK '' スケジュール期間内の開催情報
    ''' <summary>
    ''' This is a separate String array from listSchedule. Nothing in these declarations keeps their
    ''' lengths in step.
    ''' </summary>
    Private rtOpenKeys() As String
    Private isJikei As Boolean = False
    ''' <summary>
    ''' The brackets are required because From is a Visual Basic keyword. Every reference to this
    ''' field must use the same bracketed name.
    ''' </summary>
    Private [from] As DateTime 'スケジュールDL中に、最初のレースのDL完了が表示された日付を代入
    ''' <summary>
    ''' The ArrayList holds items as Object and starts as Nothing. It must be created before Add is
    ''' called.
    ''' </summary>
    Private updateRecords As ArrayList
    Private boolUpdateJudge As Boolean = True 'JVゲートウェイログに表示するメッセージ(更新ファイル): レコード名 初回のみ作成
    Private boolInitialJudge As Boolean = True 'JVゲートウェイログに表示するメッセージ(更新ファイル): レコード名 初回のみ作成
    ''' <summary>
    ''' Together with cmdMode below, both mode flags start False. A freshly built form is therefore
    ''' in neither mode until code sets them.
    ''' </summary>
    Private boolScheduleMode As Boolean = False 'スケジュール処理中ならtrue。
    Private cmdMode As Boolean = False
    ''' <summary>
    ''' Being Shared, one Mutex reference serves every instance of this form in the process,
    ''' including instances created after the default one.
    ''' </summary>
    Private Shared _mutex As Mutex
    ''' <summary>
    ''' This field is an instance member, unlike _mutex. Each form object carries its own clsStatus
    ''' reference, which is Nothing until assigned.
    ''' </summary>
    Private status As clsStatus

End Class
