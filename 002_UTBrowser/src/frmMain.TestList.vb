' Reads a chosen source file, builds test items from it, shows them in the dgTestlist grid and
' colours the matching lines in the srclist source view. btnRead_Click drives this. It resolves
' the path and stores the area choice from lstArea in the shared fields lngPartAreaKbn,
' strAreaStart and strAreaEnd. It then picks a reading routine by file extension and calls
' MakeTestView and subOutputTest. MakeTestData stores one item in the shared TestData array, and
' subOutputTest reads that array to colour srclist lines. dgTestlist_RowEnter recolours lines as
' rows are entered and relies on grid columns 4 to 6 holding srclist indexes; the other handlers
' cover Excel export, file drag-and-drop and toolbar resizing.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' ファイル情報の構造体
    Private Structure FileDataType
        Public strFileBuff As String
        Public strFileBuff_Ta As String
        Public src As String
        Public comment As String
        Public strWork1 As String
        Public strWork2 As String
        Public strWork3 As String
        Public intAreaflg As Integer
        Public intNest As Integer
    End Structure
    ' スプレッド項目の構造
    Public Structure TestDataType
        '項番
        Dim strKouBan As String
        '試験手順        
        Dim strExam As String
        '判定条件         
        Dim strJgCon As String
        '判定項目         
        Dim strJgItm As String
        ''' <summary>
        ''' These three numbers are used directly as srclist item indexes by subOutputTest, which
        ''' leaves positions 0 and 1 uncoloured.
        ''' </summary>
        Dim lngExam_ComNo As Integer        '試験手順コメントNo(ソース参照)
        Dim lngJgCon_ComNo As Integer       '判定条件コメントNo(ソース参照)
        Dim lngJgItm_ComNo As Integer       '判定項目コメントNo(ソース参照)
        Dim lngNstCnt As Integer            'ネスト数
        Dim lngExcNstCnt As Integer         'ネスト動的対応
        Dim lngExam_comget As Integer       '試験手順コメント取得フラグ
        Dim lngJgc_comget As Integer        '判定条件コメント取得フラグ
        Dim lngJgI_comget As Integer        '判定項目コメント取得フラグ
        ''' <summary>
        ''' subOutputTest colours source lines only for items whose value here is 1.
        ''' </summary>
        Dim Areaflg As Integer              '範囲指定対象フラグ
    End Structure

    ' テストデータ作成構造体
    Private Structure structDataMake
        Dim strKbn_Nst As String    '区分+ネスト動的
        Dim strExam As String       '試験手順
        Dim strJgCon As String      '判定条件
        Dim strJgItm As String      '判定項目
        Dim intExamRow As Integer   '試験手順　参照行(ソース関連付け領域) 
        Dim intJgCRow As Integer    '判定条件　参照行(ソース関連付け領域)
        Dim intJgIRow As Integer    '判定項目　参照行(ソース関連付け領域)
        Dim intExamGFlg As Integer  '試験手順　関連付け先ソース判定　0)なし　1)コメント 2)Jugde 3)If文(続き)
        Dim intJgCGFlg As Integer   '判定条件　関連付け先ソース判定　0)なし　1)コメント 2)Jugde 3)If文(続き)
        Dim intJgIGFlg As Integer   '判定項目　関連付け先ソース判定　0)なし　1)コメント 2)Jugde 3)If文(続き)
    End Structure

    '                                '1:一部抜粋処理  (’-- AREAの指定がありOK押下時)

    '1)テストデータが入る、TestDataType型の配列を作成する

    '一つ前に選択された行を記憶する

    '定数-START-
    '定数-END-

    Private Sub btnTestList_Click(sender As Object, e As EventArgs) Handles btnTestList.Click
        ' This handler reruns the read handler, so both buttons rebuild the list in the same way.
        Call btnRead_Click(sender, e)

    End Sub

    ''' <summary>
    ''' The order below matters: the path is resolved and the area chosen before reading, the area
    ''' label is set after reading, and the grid is filled before subOutputTest colours lines from
    ''' it.
    ''' </summary>
    Private Sub btnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click
        Dim blnGetFlg As Boolean = False
        Dim lngCmtNo As Integer = 0
        Dim lngareaFind As Integer
        Dim strareaSel As String

        lngareaFind = 0
        strareaSel = ""

        Try

            'スプレッドの初期化
            TabCnt.SelectedIndex = 0

            ' After the dialog the existence check below still runs, so a path that is still not
            ' an existing file ends the read there.
            If UsrPath.Text = DEF_FILEPATH Or UsrPath.Text = "" Then
                Call btnFileOpen_Click(sender, e)
            End If

            If File.Exists(UsrPath.Text) = False Then
                'エラーメッセージ出力
                MsgBox("指定したファイルは存在しません。ファイルパスを確認してください。")
                UsrPath.Focus()
                Exit Sub
            End If

            ' Only the first checked row counts. With no row checked, indexing CheckedIndices
            ' throws and the Catch shows the message before anything is read.
            lngareaFind = lstArea.CheckedIndices(0)

            ' Row 0 and any row with an empty start text both mean full output. For example, a
            ' checked row 3 with start "A" and end "B" gives lngPartAreaKbn 1, strAreaStart "A"
            ' and strAreaEnd "B".
            If lngareaFind = 0 Then
                lngPartAreaKbn = 0      ' 全件出力
                strAreaStart = ""
                strAreaEnd = ""
            Else

                If lstArea.Items.Item(lngareaFind).SubItems(1).Text = "" Then
                    lngPartAreaKbn = 0      ' 全件出力
                    strAreaStart = ""
                    strAreaEnd = ""
                Else
                    lngPartAreaKbn = 1      ' 一部出力
                    strAreaStart = lstArea.Items.Item(lngareaFind).SubItems(1).Text
                    strAreaEnd = lstArea.Items.Item(lngareaFind).SubItems(2).Text
                End If
            End If


            ' ファイル判定
            Dim obj As Object = CreateObject("Scripting.FileSystemObject")

            ' LCase makes the check case-blind, so C:\x\Book.XLS goes to the Excel routine. Any
            ' extension other than xls, xlsm, mdb or accdb is read as plain source text.
            If LCase(obj.GetExtensionName(UsrPath.Text)) = "xls" Or LCase(obj.GetExtensionName(UsrPath.Text)) = "xlsm" Then

                'Excelソースコード一覧表示
                Call srcExcelListShow()

            ElseIf LCase(obj.GetExtensionName(UsrPath.Text)) = "mdb" Or LCase(obj.GetExtensionName(UsrPath.Text)) = "accdb" Then

                'AccessソースコードResult項目の一覧表示
                Call srcAccessListShow()

            Else

                ' ソースコード一覧表示
                If srcListShow() = False Then

                    'テキストファイルの読み込み失敗時
                    'コントロールの初期化
                    Call bClear()

                    ' The path is focused and selected for retyping, but MakeTestView and
                    ' subOutputTest below still run after a failed read.
                    UsrPath.Focus()
                    UsrPath.SelectAll()

                End If
            End If

            obj = Nothing

            '-- AREA指定ラベルセット(読込みでクリアされた後に設定)
            If lngPartAreaKbn = 0 Then
                lblArea.Text = "全件出力"
            Else
                lblArea.Text = strAreaStart & "／" & strAreaEnd
            End If

            ' subOutputTest must follow MakeTestView because it exits at once when the grid has no
            ' rows, leaving srclist colours unchanged.
            Call MakeTestView()
            Call subOutputTest()

            ' The remembered previously selected row starts again at 0 for the new list.
            lngBfrSelRow = 0

            ' 試験項目ができていたらENABLEにする
            If dgTestlist.RowCount <> 0 Then

                ' Excel export is enabled only when at least one test row was produced. The grid
                ' then gets focus on the first row's colItem cell.
                btnExcel1.Enabled = True
                txExcel.Enabled = True

                TabCnt.SelectedIndex = 0
                dgTestlist.Focus()
                dgTestlist.CurrentCell = dgTestlist.Rows.Item(0).Cells("colItem")
                dgTestlist.ScrollBars = ScrollBars.Vertical

            Else
                ' 試験項目が生成されなくてもDisableにする

                ' 一部出力の場合の処理
                If lngPartAreaKbn = 0 Then
                    MsgBox("試験項目を作成できませんでした。")
                Else
                    ' In area mode the message also shows the start and end texts, so the user can
                    ' see which range gave no items.
                    MsgBox("試験項目を作成できませんでした。" & vbCrLf & vbCrLf & "抽出指定範囲 " & vbCrLf & _
                           "     [ " & strAreaStart & " ～  " & strAreaEnd & " ]")

                End If

                ' Export stays disabled for an empty result, so it cannot run on an empty grid.
                btnExcel1.Enabled = False
                txExcel.Enabled = False

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default

        End Try

    End Sub

#Region "テストデータをセット(MakeTestData)"
    ''' <summary>
    ''' ReDim Preserve sets the upper bound to intCnt. A call with a lower intCnt than the current
    ''' bound drops the entries above it: bounds 0..4 called with 2 leave 0..2. A higher intCnt
    ''' leaves skipped slots with default zero and Nothing fields.
    ''' </summary>
    Public Sub MakeTestData(ByVal intCnt As Integer, ByVal strKouBan As String, ByVal strExam As String, ByVal strJgCon As String, ByVal strJgItm As String, ByVal lngExam_ComNo As Integer, ByVal lngJgCon_ComNo As Integer, ByVal lngJgItm_ComNo As Integer, ByVal lngnstcnt As Integer, ByVal lngExcNstcnt As Integer, ByVal lngexamcomget As Integer, ByVal lngjgccomget As Integer, ByVal lngjgicomget As Integer, ByVal lngareaflg As Integer)
        '機能      : テストデータをセットする
        '引数      : intCnt          = INTEGER : スプレッド項番
        '            strKouBan       = STRING  : 項目NO
        '            strExam         = STRING  : 試験手順
        '            strJgCon        = STRING  : 判定条件
        '            strJgItm        = STRING  : 判定項目
        '            lngExam_ComNo   = INTEGER : 試験手順の参照コメント位置NO
        '            lngJgCon_ComNo  = INTEGER : 判定条件の参照コメント位置NO
        '            lngJgItm_ComNo  = INTEGER : 判定項目の参照コメント位置NO
        '            lngnstcnt       = INTEGER : ネスト数
        '            lngExcNstcnt    = INTEGER : 動的ネスト数
        '戻り値    : 無し

        Try

            '配列要素数を設定数加算する
            ReDim Preserve TestData(intCnt)

            '引数の内容を構造体にセットする
            TestData(intCnt).strKouBan = strKouBan
            TestData(intCnt).strExam = strExam
            TestData(intCnt).strJgCon = strJgCon
            TestData(intCnt).strJgItm = strJgItm
            TestData(intCnt).lngExam_ComNo = lngExam_ComNo
            TestData(intCnt).lngJgCon_ComNo = lngJgCon_ComNo
            TestData(intCnt).lngJgItm_ComNo = lngJgItm_ComNo
            TestData(intCnt).lngNstCnt = lngnstcnt
            TestData(intCnt).lngExcNstCnt = lngExcNstcnt
            TestData(intCnt).lngExam_comget = lngexamcomget         '試験手順コメント取得フラグ
            TestData(intCnt).lngJgc_comget = lngjgccomget           '判定条件コメント取得フラグ
            TestData(intCnt).lngJgI_comget = lngjgicomget           '判定項目コメント取得フラグ
            TestData(intCnt).Areaflg = lngareaflg

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region

#Region "試験項目をスプレッドに表示する(subOutputTest)"
    ''' <summary>
    ''' Every srclist line is first reset to black on white, then the lines referenced by in-area
    ''' TestData items are painted Honeydew as the base colour that RowEnter later repaints. The
    ''' reset has to come first, or colours from an earlier file would remain.
    ''' </summary>
    Private Sub subOutputTest()            '試験項目の出力
        '機能      : 作成した試験項目をスプレッドに表示する
        '引数      : なし
        '戻り値    : なし

        Dim iCnt As Integer

        Dim lngCnt1 As Integer
        Dim lngCnt2 As Integer

        If dgTestlist.RowCount = 0 Then
            Exit Sub
        End If

        ' 列ヘッダーメニュー設定（行追加用）
        dgTestlist.ColumnHeadersVisible = True

        ' BeginUpdate and EndUpdate wrap all per-item colour changes so the list redraws once
        ' instead of once per line.
        With srclist

            '描画凍結
            .BeginUpdate()

            ' 配色をもとに戻す
            For lngCnt1 = 0 To srclist.Items.Count - 1

                .Items(lngCnt1).BackColor = Color.White
                .Items(lngCnt1).ForeColor = Color.Black

            Next lngCnt1


            ' テストケース項目に必要な行に色を付与
            For lngCnt2 = 0 To TestData.Length - 1

                ' Only items inside the chosen area (Areaflg = 1) colour source lines. The four
                ' checks below never colour positions 0 or 1.
                If TestData(lngCnt2).Areaflg = 1 Then

                    ' 色の設定がされるのは条件付き(0はエラー、ひとつ前の処理項目、不正値)
                    If TestData(lngCnt2).lngExam_ComNo > 1 Then
                        .Items(TestData(lngCnt2).lngExam_ComNo).BackColor = Color.Honeydew
                        .Items(TestData(lngCnt2).lngExam_ComNo).ForeColor = Color.Black
                    End If
                    If TestData(lngCnt2).lngJgCon_ComNo > 1 Then
                        .Items(TestData(lngCnt2).lngJgCon_ComNo).BackColor = Color.Honeydew
                        .Items(TestData(lngCnt2).lngJgCon_ComNo).ForeColor = Color.Black
                    End If
                    If TestData(lngCnt2).lngJgItm_ComNo > 1 Then
                        .Items(TestData(lngCnt2).lngJgItm_ComNo).BackColor = Color.Honeydew
                        .Items(TestData(lngCnt2).lngJgItm_ComNo).ForeColor = Color.Black
                    End If

                    If TestData(lngCnt2).lngJgItm_ComNo = TestData(lngCnt2).lngJgCon_ComNo And _
                       Not TestData(lngCnt2).lngJgItm_ComNo = TestData(lngCnt2).lngExam_ComNo And _
                       TestData(lngCnt2).lngJgCon_ComNo > 1 Then

                        .Items(TestData(lngCnt2).lngJgCon_ComNo).BackColor = Color.Honeydew
                        .Items(TestData(lngCnt2).lngJgCon_ComNo).ForeColor = Color.Black
                    End If


                    ' An item number that is not an integer, for example "abc", colours its
                    ' condition line. This check has no lower bound, so a condition index of 0 or
                    ' 1 is coloured here as well.
                    If Not Integer.TryParse(TestData(lngCnt2).strKouBan, iCnt) Then
                        .Items(TestData(lngCnt2).lngJgCon_ComNo).BackColor = Color.Honeydew
                        .Items(TestData(lngCnt2).lngJgCon_ComNo).ForeColor = Color.Black
                    End If
                End If

            Next lngCnt2

            '描画凍結解除
            .EndUpdate()

        End With

    End Sub
#End Region

#Region "項目選択(選択行に最も近い、判定条件を検索、ソースリストの該当行を反転表示)"
    ''' <summary>
    ''' Repaints the lines of the row being left back to Honeydew, then highlights the lines of the
    ''' entered row. A non-numeric item number marks only the check line in SlateBlue. Otherwise the
    ''' step line is Teal when column 8 is non-zero and DodgerBlue when it is zero, with the
    ''' condition line in DarkOrange and the check line in LimeGreen only when they sit on different
    ''' lines.
    ''' </summary>
    Private Sub dgTestlist_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgTestlist.RowEnter
        '機能      : 選択されている行や項目の位置をもとに、最下段の列にある内容から参照すべきソース位置を記憶し、
        '　　　　　　ソースリストの該当位置を背景色を反転して表示する
        '引数      : e            = DatagGridViewCellEventArgs  : イベントの情報
        '戻り値    : なし

        Dim lngCmt_ExamNo As Integer    '参照すべきソース位置番号:試験手順
        Dim lngCmt_JgCon As Integer     '参照すべきソース位置番号:判定条件
        Dim lngCmt_JgItm As Integer     '参照すべきソース位置番号:判定項目
        Dim lngSel_ExamNo As Integer    '選択行のソース位置番号:試験手順
        Dim lngSel_JgCon As Integer     '選択行のソース位置番号:判定条件
        Dim lngSel_JgItm As Integer     '選択行のソース位置番号:判定項目

        Dim lngJgTmp As Integer         '確認用(つかわない)

        Dim strRowEnter As Object

        Dim strKouBan As String         'インクリメントの妨げとなる行の場合

        Try
            ' Columns 4, 5 and 6 hold the srclist indexes of the step, condition and check lines.
            ' Column 0 holds the item number and column 8 picks the step colour. SelectedRows(0) is
            ' still the row being left (CurrentRow is already the row entered under Mono); the row
            ' entered is e.RowIndex. An index outside srclist throws, and the Catch passes it on.
            lngCmt_ExamNo = CInt(dgTestlist.SelectedRows(0).Cells(4).Value)
            lngCmt_JgCon = CInt(dgTestlist.SelectedRows(0).Cells(5).Value)
            lngCmt_JgItm = CInt(dgTestlist.SelectedRows(0).Cells(6).Value)

            ' With Option Strict off, the cell values are converted implicitly to String and
            ' Integer here.
            strKouBan = dgTestlist(0, e.RowIndex).Value
            lngSel_ExamNo = dgTestlist.Item(4, e.RowIndex).Value
            lngSel_JgCon = dgTestlist.Item(5, e.RowIndex).Value
            lngSel_JgItm = dgTestlist.Item(6, e.RowIndex).Value
            strRowEnter = dgTestlist.Item(8, e.RowIndex).Value

            '描画凍結
            With srclist
                .BeginUpdate()

                ' Positions of the row left are repainted Honeydew first, and only then do the
                ' positions of the row entered get their strong colours. If these steps were
                ' swapped, the base colour would overwrite the new highlight.
                .Items(lngCmt_ExamNo).BackColor = Color.Honeydew
                .Items(lngCmt_ExamNo).ForeColor = Color.Black
                .Items(lngCmt_JgCon).BackColor = Color.Honeydew
                .Items(lngCmt_JgCon).ForeColor = Color.Black
                .Items(lngCmt_JgItm).BackColor = Color.Honeydew
                .Items(lngCmt_JgItm).ForeColor = Color.Black

                If lngCmt_JgCon = lngCmt_JgItm And Not lngCmt_JgCon = lngCmt_ExamNo Then

                    .Items(lngCmt_JgCon).BackColor = Color.Honeydew
                    .Items(lngCmt_JgCon).ForeColor = Color.Black
                End If

                If Not Integer.TryParse(strKouBan, lngJgTmp) Then
                    .Items(lngSel_JgItm).BackColor = Color.SlateBlue
                    .Items(lngSel_JgItm).ForeColor = Color.White
                Else
                    ' strRowEnter is an Object, so this is a late-bound numeric comparison with 0
                    ' that chooses between the Teal and DodgerBlue schemes.
                    If strRowEnter <> 0 Then
                        .Items(lngSel_ExamNo).BackColor = Color.Teal
                        .Items(lngSel_ExamNo).ForeColor = Color.White
                        If lngSel_ExamNo = lngSel_JgCon Then
                            If Not lngSel_ExamNo = lngSel_JgItm Then
                                .Items(lngSel_JgItm).BackColor = Color.LimeGreen
                                .Items(lngSel_JgItm).ForeColor = Color.White
                            End If
                        Else
                            .Items(lngSel_JgCon).BackColor = Color.DarkOrange
                            .Items(lngSel_JgCon).ForeColor = Color.White
                            If Not lngSel_JgCon = lngSel_JgItm Then
                                .Items(lngSel_JgItm).BackColor = Color.LimeGreen
                                .Items(lngSel_JgItm).ForeColor = Color.White
                            End If
                        End If

                    Else
                        .Items(lngSel_ExamNo).BackColor = Color.DodgerBlue
                        .Items(lngSel_ExamNo).ForeColor = Color.White

                        If Not lngSel_ExamNo = lngSel_JgCon Then
                            .Items(lngSel_JgCon).BackColor = Color.DarkOrange
                            .Items(lngSel_JgCon).ForeColor = Color.White
                            If Not lngSel_JgCon = lngSel_JgItm Then
                                .Items(lngSel_JgItm).BackColor = Color.LimeGreen
                                .Items(lngSel_JgItm).ForeColor = Color.White
                            End If
                        End If
                    End If

                End If

                ' それぞれのソースの列を見える位置へ移動する
                If lngSel_JgItm >= 0 Then
                    .Items(lngSel_JgItm).Selected = True
                    If lngSel_JgItm - 7 > 0 And lngSel_JgItm + 7 < .Items.Count - 7 Then
                        .EnsureVisible(lngSel_JgItm - 7)
                        .EnsureVisible(lngSel_JgItm + 7)
                        .EnsureVisible(lngSel_JgItm)
                    Else
                        .EnsureVisible(lngSel_JgItm)
                    End If
                End If

                .EndUpdate()
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Exports the grid through one of two Excel classes chosen by udpExcGrpKbn. Both branches pass
    ''' the same arguments: the grid, the file name taken from the path, the project and component
    ''' names, and udpProdctFlg.
    ''' </summary>
    Private Sub btnExcel1_Click(sender As Object, e As EventArgs) Handles btnExcel1.Click
        '機能      : EXCEL出力用 psubOutputSpreadToExcel()を起動する
        '引数      : なし
        '戻り値    : なし

        Dim obj As Object
        ' The greedy .* runs to the last backslash or slash, so group 1 is the file name:
        ' C:\src\a.vb and /src/a.vb give a.vb. A path with neither gives an empty name.
        Dim mch As System.Text.RegularExpressions.Match = New Regex(".*[\\/]([^\\/]*)", RegexOptions.Compiled Or RegexOptions.IgnoreCase).Match(UsrPath.Text)
        Dim filename As String = mch.Groups(1).Value
        Dim COMMENT As String = ""
        Dim PRONAME As String = ""
        Try
            ' A flag of 0 ends the export silently, with no message.
            If udpProdctFlg = 0 Then
                Exit Sub
            End If

            ' For this specific flag value, frmMsg is shown modally first, and the export
            ' continues after it closes.
            If udpProdctFlg = 94343 Then
                Dim objmsg As New frmMsg

                objmsg.ShowDialog()
            End If

            If udpExcGrpKbn = 0 Then

                ' obj is typed Object, so psubOutputSpreadToExcel is bound late. cmnExcel2 and
                ' cmnExcel must each expose a method that accepts these five arguments.
                obj = New cmnExcel2

                Me.Cursor = Cursors.WaitCursor

                ' もしプロジェクト名がなければシートをそのままにしてExcel出力を行う。
                If txtProNm.Text = "--" Then
                    PRONAME = ""
                Else
                    PRONAME = txtProNm.Text

                End If

                ' もしコンポーネントがなければシートをそのままにしてExcel出力を行う
                If txtComNm.Text = "--" Then
                    COMMENT = ""
                Else
                    COMMENT = txtComNm.Text
                End If

                'Excel出力処理開始
                obj.psubOutputSpreadToExcel(dgTestlist, filename, PRONAME, COMMENT, udpProdctFlg)

                ' Me.Update repaints the form right after the export call returns.
                Me.Update()

                ' Enable/Disableの切り替えを行う
                btnExcel1.Enabled = True
                txExcel.Enabled = True


            Else
                ' 設定により、従来のExcel出力ルーチンを呼び出す
                obj = New cmnExcel

                Me.Cursor = Cursors.WaitCursor

                ' もしプロジェクト名がなければシートをそのままにしてExcel出力を行う。
                If txtProNm.Text = "--" Then
                    PRONAME = ""
                Else
                    PRONAME = txtProNm.Text

                End If

                ' もしコンポーネントがなければシートをそのままにしてExcel出力を行う
                If txtComNm.Text = "--" Then
                    COMMENT = ""
                Else
                    COMMENT = txtComNm.Text
                End If

                'Excel出力処理開始
                obj.psubOutputSpreadToExcel(dgTestlist, filename, PRONAME, COMMENT, udpProdctFlg)

                Me.Update()

                ' Enable/Disableの切り替えを行う
                btnExcel1.Enabled = True
                txExcel.Enabled = True

            End If

            ' The cursor is restored after either branch. The Catch also restores it, so a failed
            ' export does not leave the wait cursor showing.
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ' ボタンを押されたらボタンを元に戻す
    Private Sub btnErrSelect1_Click(sender As Object, e As EventArgs) Handles btnErrSelect1.Click
        ' The shared handler runs first, then this button is selected again so keyboard focus
        ' returns to it.
        Call btnErrSelect_Click(sender, e)
        btnErrSelect1.Select()
    End Sub

    ' ボタンを押されたらボタンを元に戻す
    Private Sub btnErrSelectup1_Click(sender As Object, e As EventArgs) Handles btnErrSelectup1.Click
        Call btnErrSelectUp_Click(sender, e)
        btnErrSelectup1.Select()

    End Sub

    Private Sub tsFilePass_DragDrop(sender As Object, e As DragEventArgs) Handles tsFilePass.DragDrop
        Dim files() As String = _
               CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        ' Only the first dropped item is used, and only if it is an existing file, so a dropped
        ' folder is ignored. Dropping sets the path but does not start a read.
        If files IsNot Nothing AndAlso files.Length > 0 AndAlso System.IO.File.Exists(files(0)) Then
            UsrPath.Text = files(0)
        End If


    End Sub

    Private Sub tsFilePass_DragEnter(sender As Object, e As DragEventArgs) Handles tsFilePass.DragEnter
        ' Without a Copy effect set here, Windows Forms would not raise DragDrop for the file.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    '' ツールストリップのサイズが変更されたときに文章の長さも自動で変える
    Private Sub tsFilePass_SizeChanged(sender As Object, e As EventArgs) Handles tsFilePass.SizeChanged

        ' cmbObj takes a quarter of the toolbar width, with a minimum of 200. A width of 1000
        ' gives 250, and 600 gives 150, which is raised to 200. Assigning the Double result to
        ' Width rounds it.
        If tsFilePass.Width * 0.25 < 200 Then
            cmbObj.Width = 200
        Else
            cmbObj.Width = tsFilePass.Width * 0.25
        End If

        ' The path box gets what remains after the fixed items, the combo box and a 30-pixel
        ' margin.
        UsrPath.Width = tsFilePass.Width - ToolStripLabel2.Width - btnFileOpen.Width - ToolStripSeparator2.Width - ToolStripLabel5.Width - cmbObj.Width - 30

    End Sub

    Private Sub tsMenu_SizeChanged(sender As Object, e As EventArgs) Handles tsMenu.SizeChanged

        Dim lngPartWidth As Integer = 0
        ' The space left after the buttons, labels and a 120-pixel margin is split evenly between
        ' the project and component name boxes. With Option Strict off the halves are rounded, so
        ' a space of 401 gives each box 200, because 200.5 rounds to even.
        Dim lngSpace As Integer = tsMenu.Width - btnShow.Width - btnRead.Width - btnExcel1.Width - btnOpt2.Width - _
                                     ToolStripSeparator5.Width - ToolStripLabel3.Width - ToolStripLabel4.Width - 120

        lngPartWidth = lngSpace
        txtProNm.Width = lngPartWidth / 2
        txtComNm.Width = lngPartWidth / 2
        ' Mono lays each box out at its hosted TextBox's preferred size: hold that at the width set.
        txtProNm.TextBox.MinimumSize = New Size(txtProNm.Width, 0)
        txtComNm.TextBox.MinimumSize = New Size(txtComNm.Width, 0)

    End Sub

    Private Sub btnRangeDirect_Click(sender As Object, e As EventArgs) Handles btnRangeDirect.Click
        ' Sends Panel2 behind its sibling controls and switches TabCnt to the tab at index 1.
        Panel2.SendToBack()
        TabCnt.SelectedIndex = 1

    End Sub
End Class
