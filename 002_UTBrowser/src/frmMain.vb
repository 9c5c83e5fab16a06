' Declares the main window's fields and calls nothing but InitializeComponent from its
' constructor; there is no processing logic here. The WithEvents fields hold menus, tool strips,
' tabs, list and grid columns, labels, pictures, a data table and a service controller. Plain
' fields keep per-form state: a file index, an encoding number, start and end line strings, and
' flags for range mode and in-range checks, each with named integer constants for its values.
' String constants give the Japanese phrases used for each branch, loop and exception kind, plus
' placeholder defaults for company and project names.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is disposed even if releasing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, where disposing is True;
            ' the field may still be Nothing, so it is checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This call runs on every path, including the finalizer path where disposing is False.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls; assigning a new
    ''' instance to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chkArea As System.Windows.Forms.ColumnHeader
    Friend WithEvents fromArea As System.Windows.Forms.ColumnHeader
    Friend WithEvents endArea As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnErrSelect1 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DataTable2 As System.Data.DataTable
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents lblArea As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnAreaSeek As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MenuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Unlike most controls here this one is Public, so code outside the assembly can reach it too.
    ''' </summary>
    Public WithEvents btnClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 表示VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ツールバーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイルパスToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイル読込F4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 試験項目出力F5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オプションOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnOpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsFilePass As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnFileOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents btnShow As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRead As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExcel1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpt2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents その他OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnErrSelectup1 As System.Windows.Forms.Button
    Friend WithEvents txExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rowcnt As System.Windows.Forms.ColumnHeader
    Friend WithEvents srclst As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnTestList As System.Windows.Forms.Button
    Friend WithEvents btnRangeDirect As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblTotalCnt As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid column fields from here on are mostly Public, so other classes can refer to them by
    ''' name.
    ''' </summary>
    Public WithEvents colItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colExam As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colCdt As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colJdg As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colEline As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colCline As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colJline As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents nstnum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lngExcNst As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents ExamComGet As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents JgcComGet As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents JgiComGet As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents AreaFlg As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ServiceController1 As System.ServiceProcess.ServiceController
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents btnReload As System.Windows.Forms.Button
    Friend WithEvents TabCnt As System.Windows.Forms.TabControl

    ''' <summary>
    ''' Plain Dim in a class is Private, so this flag and the Dim fields below are visible only
    ''' inside frmMain.
    ''' </summary>
    Dim KANRIFLG As Boolean = False

    ' ／／コマンドライン引数にディレクトリを指定しなかった場合
    Dim mstrSetSpace As String              ' 空白

    ''' <summary>
    ''' Company name; DEF_COMNM below gives "--" as its placeholder text.
    ''' </summary>
    Dim mstrOfficeNm As String              ' 会社名

    ''' <summary>
    ''' Project name; DEF_PJNM below gives "--" as its placeholder text.
    ''' </summary>
    Dim mstrProjectNm As String             ' プロジェクト名
    ''' <summary>
    ''' Declared Long, not Integer, and starts at -1, a value no zero-based index can hold.
    ''' </summary>
    Dim mstrFileIndex As Long = -1          ' GET先のIndex
    ''' <summary>
    ''' Starts at 0; the code shown gives no meaning to other values.
    ''' </summary>
    Dim mintEncd As Integer = 0

    ''' <summary>
    ''' Both start as empty strings rather than Nothing, so string methods can be called on them
    ''' before they are first set.
    ''' </summary>
    Public gstrFrom As String = ""          ' 開始行
    Public gstrEnd As String = ""           ' 終了行


    ''' <summary>
    ''' Has no initializer, so it starts at 0, which matches cAllAreakbn below.
    ''' </summary>
    Private lngPartAreaKbn As Integer       ' 部分取得種別

    ' ソースコードの分割によるもの
    Private Const cAllAreakbn As Integer = 0
    ''' <summary>
    ''' The three kinds are 0, 1 and 2, and each must keep a distinct value for a comparison to tell
    ''' them apart.
    ''' </summary>
    Private Const cPartAreakbn As Integer = 1
    ''' <summary>
    ''' Note the value 2 is the file-read kind, not a second partial kind.
    ''' </summary>
    Private Const cFileReadkbn As Integer = 2

    ''' <summary>
    ''' Starts at 0, which is the same value as cNotArea below.
    ''' </summary>
    Private lngAreaflg As Integer = 0       ' 範囲の条件確認フラグ

    ' 範囲内確認用フラグ
    Private Const cNotArea As Integer = 0
    ''' <summary>
    ''' Only two in-range states are defined: 0 outside, 1 inside.
    ''' </summary>
    Private Const cOnArea As Integer = 1

    ''' <summary>
    ''' Unlike gstrFrom and gstrEnd, these two have no initializer and so start as Nothing.
    ''' </summary>
    Private strAreaStart As String          ' 範囲開始地点の行
    Private strAreaEnd As String            ' 範囲終了地点の行

    ' 全てのデータ格納
    ''' <summary>
    ''' FileData is declared without bounds and stays Nothing until it is sized. Check this count
    ''' before indexing it, because a count of 0 means there is no array yet.
    ''' </summary>
    Dim lngFileDataMax As Integer = 0       ' バッファ数（ファイルアクセスカウンタ）

    ' 読込TestList格納用
    Public TestData() As TestDataType

    ' 範囲選択による再読み込みで使用
    Dim lngBfrSelRow As Integer = 0


    ' ソース検索プロシージャに対するもの

    Const cstrIfMsg As String = "IF文に入り処理を継続すること"
    ''' <summary>
    ''' Each branch constant holds the phrase for entering that kind of branch and carrying on.
    ''' </summary>
    Const cstrElseIfMsg As String = "ElSEIF文に入り処理を継続すること"
    Const cstrCaseMsg As String = "Case文に入り処理を継続すること"
    Const cstrCaseElseMsg As String = "Case Else文に入り処理を継続すること"
    Const cstrElseMsg As String = "ELSE文に入り処理を継続すること"
    ''' <summary>
    ''' The three loop constants name a boundary condition instead of a phrase about continuing, so
    ''' loops get different wording from branches.
    ''' </summary>
    Const cstrForLoopMsg As String = "FORループの境界条件"
    Const cstrWhileLoopMsg As String = "Whileループの境界条件"
    Const cstrDoLoopMsg As String = "Doループの境界条件"
    ''' <summary>
    ''' Two short labels: exception handling and common processing.
    ''' </summary>
    Const cstrExceptionMsg As String = "例外処理"
    Const cstrExcFinallyMsg As String = "共通処理"

    ''' <summary>
    ''' Catch, Finally and On Error each have their own phrase, apart from cstrExceptionMsg.
    ''' </summary>
    Const cstrCatchMsg As String = "Catch文に入り処理を継続すること"
    Const cstrFinallyMsg As String = "Finally文に入り処理を継続すること"
    Const cstrOnErrGoToMsg As String = "例外処理文に入り処理を継続すること"


    ' 対象外は
    Const strHfMsg As String = "-"
    ''' <summary>
    ''' strHfMsg is a single hyphen and strKmMsg means processing ends normally; they are two
    ''' different fixed texts.
    ''' </summary>
    Const strKmMsg As String = "処理が正常に完了すること"

    ''' <summary>
    ''' Both defaults are two hyphens, which differs from the single hyphen in strHfMsg, so the two
    ''' cannot be mixed up in a string comparison.
    ''' </summary>
    Const DEF_COMNM As String = "--"
    Const DEF_PJNM As String = "--"

    ''' <summary>
    ''' Header text meaning source file information.
    ''' </summary>
    Const DEF_ColHead1 As String = "ソースファイル情報"

    ''' <summary>
    ''' Paired values 0 and 1; the names suggest one means a comment is not taken and the other that
    ''' it is.
    ''' </summary>
    Private Const clostcomflg As Integer = 0
    Private Const cgetcomflg As Integer = 1

    ''' <summary>
    ''' Update is 0 and insert is 1, so a default Integer of 0 reads as update.
    ''' </summary>
    Private Const cUpdflg As Integer = 0
    Private Const cInsflg As Integer = 1

    ''' <summary>
    ''' The constructor only calls InitializeComponent; the fields above that have initializers are
    ''' set before it runs, because Visual Basic runs field initializers before the constructor
    ''' body.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
