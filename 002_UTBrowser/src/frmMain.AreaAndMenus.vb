' Keeps the area list, the source list and the test-list grid in step, and loads the module names
' of an Office file for preview. Selecting an area row copies its start and end strings into
' gstrFrom/gstrEnd and enables the buttons. btnCmt_Click edits those strings through frmAreaSet,
' writes them to the "dstArea" table and redraws the list. btnAreaSeek_Click highlights the source
' lines between the strings. The grid buttons and the source-list double click move the grid's
' current row, and subObjExcel fills cmbObj, whose selection picks the Excel or Access preview.
Imports Microsoft.VisualBasic
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "独自イベント（主に範囲設定）"

    ''' <summary>
    ''' ListViewエリアの選択インデックスを取得
    ''' </summary>
    Private Sub lstArea_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstArea.ItemCheck
        ' ListView raises ItemCheck before the new check state is applied, so CheckedItems still
        ' holds the old state here and a count of 1 records the item that was already checked.
        With lstArea
            '選択した場合のみ受け取り
            If lstArea.CheckedItems.Count = 1 Then
                mindexselected = lstArea.CheckedIndices(0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' ListViewのエリアをフォーカスに戻し、開始／終了区分をEngFromに格納
    ''' </summary>
    Private Sub lstArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstArea.SelectedIndexChanged
        Dim indexselected As Integer

        With lstArea
            If .SelectedItems.Count > 0 Then
                ' Only the first selected row is used; gstrFrom/gstrEnd are shared with
                ' btnCmt_Click, which clears them after saving.
                indexselected = .SelectedIndices(0)

                'コメント記述者数に合わせたリスト判断、行へフォーカス設定SubItems
                gstrFrom = .Items(indexselected).SubItems(1).Text
                gstrEnd = .Items(indexselected).SubItems(2).Text

                'ListBoxチェックセット
                .Items(indexselected).Checked = True

                ' Row 0 is never edited or searched, so both buttons are turned off for it.
                If indexselected = 0 Then
                    btnCmt.Enabled = False
                    btnAreaSeek.Enabled = False
                Else
                    btnCmt.Enabled = True

                    'Sourceリスト
                    If srclist.Items.Count <> 0 And .Items(indexselected).SubItems(1).Text <> "" Then
                        btnAreaSeek.Enabled = True
                    Else
                        btnAreaSeek.Enabled = False
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' 変更ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCmt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCmt.Click
        '開始区分のカーソルの位置を保持
        Dim indexselected As Integer

        ' Without a selected row there is nothing to edit, so the user is told and nothing
        ' changes.
        If lstArea.SelectedIndices.Count = 0 Then
            MessageBox.Show("変更するデータをリストから選択してください。", "更新の確認")
            Exit Sub
        End If
        indexselected = lstArea.SelectedIndices(0)

        ' The strings are re-read from the row so the dialog opens with the current values even if
        ' the selection event did not run.
        gstrFrom = lstArea.Items(indexselected).SubItems(1).Text
        gstrEnd = lstArea.Items(indexselected).SubItems(2).Text

        '一つ目の場合は変更不可
        If indexselected = 0 Then
            ' The globals stay set to row 0's strings when leaving here.
            Exit Sub
        End If

        '区分の保存と２画面の表示変更
        Dim frm As New frmAreaSet '範囲設定モーダルフォーム
        frm.fromWord = gstrFrom
        frm.endWord = gstrEnd
        ' The dialog gets this form's own Owner, not this form, as its owner.
        frm.Owner = Me.Owner
        frm.ShowDialog()
        ' エンジニアフロム、トゥーの変更がない場合は処理中止
        If gstrFrom = frm.fromWord And frm.endWord = gstrEnd Then
            Exit Sub
        End If
        gstrFrom = frm.fromWord
        gstrEnd = frm.endWord

        Try
            ' The DataTable row index is taken to be the ListView index, so the table rows and the
            ' list items must be in the same order.
            Dim dt As DataTable = dsArea.Tables("dstArea")
            dt.Rows(indexselected).Item("fromAreaSet") = gstrFrom
            dt.Rows(indexselected).Item("endAreaSet") = gstrEnd

        Catch exc As Exception
            ' A failed write only shows the message; the list is still redrawn and the globals
            ' cleared below.
            MessageBox.Show(exc.Message, "変更の更新")
        End Try

        'エリアの再描画
        updatelstArea()
        'FromUTをクリア
        gstrFrom = ""
        gstrEnd = ""

        'Sourceリストがある場合は範囲設定ボタンをONにします。
        If srclist.Items.Count > 0 AndAlso indexselected > 0 Then btnAreaSeek.Enabled = True

        ' Scrolls the list so the edited row stays visible after the redraw.
        lstArea.EnsureVisible(indexselected)
    End Sub

    ''' <summary>
    ''' ボタン、ツールメニューエラー項目へ
    ''' </summary>
    Private Sub btnErrSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Searches forward from the selected grid row for the next row where any of columns 9, 10
        ' and 11 is not 1, wrapping to the top.
        Dim i As Integer
        Dim chk As Boolean = False  '終端確認フラグ

        'タブをリスト
        TabCnt.SelectedIndex = 0

        ' Needs a selected grid row; SelectedRows(0) fails when none is selected.
        Dim iSel As Integer = dgTestlist.SelectedRows(0).Index
        i = iSel + 1

        '以降のチェック
        Do While i < dgTestlist.RowCount And chk = False
            ' A row counts as passing only when all three columns equal 1; the first row that
            ' fails stops the loop with chk = True.
            If dgTestlist.Item(9, i).Value = 1 And _
                dgTestlist.Item(10, i).Value = 1 And _
                dgTestlist.Item(11, i).Value = 1 Then
                i += 1
            Else
                chk = True
            End If
        Loop

        '以降のチェック　無い場合
        If chk = False Then
            ' Wraps around and scans again from row 0. Example: 5 rows, row 2 selected, rows 3 and
            ' 4 pass, so the first loop ends with i = 5; this loop stops at row 0 if it fails.
            i = 0
            Do While i < dgTestlist.RowCount And chk = False
                If dgTestlist.Item(9, i).Value = 1 And _
                    dgTestlist.Item(10, i).Value = 1 And _
                    dgTestlist.Item(11, i).Value = 1 Then
                    i += 1
                Else
                    chk = True
                End If
            Loop
        End If

        dgTestlist.CurrentCell = dgTestlist.Rows(i).Cells("colItem")
        ' Scrolls so the found row is the first one shown.
        dgTestlist.FirstDisplayedScrollingRowIndex = i  '表示開始行を選択した行に変更
        btnErrSelect1.Select()
    End Sub
    ''' <summary>
    ''' Same search as btnErrSelect_Click, but backward from the selected row and wrapping to the
    ''' last row.
    ''' </summary>
    Private Sub btnErrSelectUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim chk As Boolean = False

        'タブをリスト
        TabCnt.SelectedIndex = 0

        Dim iSel As Integer = dgTestlist.SelectedRows(0).Index
        i = iSel - 1

        '以前のチェック
        Do While i >= 0 And chk = False
            If dgTestlist.Item(9, i).Value = 1 And _
            dgTestlist.Item(10, i).Value = 1 And _
            dgTestlist.Item(11, i).Value = 1 Then
                i -= 1
            Else
                chk = True
            End If
        Loop

        '以前のチェック　無い場合
        If chk = False Then
            ' Example: 4 rows, row 1 selected and row 0 passes, so i ends at -1; the scan restarts
            ' at row 3 and goes down toward 0.
            i = dgTestlist.RowCount - 1
            Do While i >= 0 And chk = False
                If dgTestlist.Item(9, i).Value = 1 And _
                     dgTestlist.Item(10, i).Value = 1 And _
                     dgTestlist.Item(11, i).Value = 1 Then
                    i -= 1
                Else
                    chk = True
                End If
            Loop
        End If

        dgTestlist.CurrentCell = dgTestlist.Rows(i).Cells("colItem")
        dgTestlist.FirstDisplayedScrollingRowIndex = i  '表示開始行を選択した行に変更
        btnErrSelectup1.Select()

    End Sub

    ''' <summary>
    ''' 開始文字列と終了文字列を検索しVBAの抽出範囲を作る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAreaSeek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAreaSeek.Click
        Dim now_index As Integer    'リスト選択中のアイテム
        Dim str As String = ""      '開始文字列
        Dim eStr As String = ""     '終了文字列
        Dim i As Integer = 0
        Dim bAreaFind As Boolean = False                                    '抽出範囲を検索中を表すフラグ
        ' Stays -1 until the first line containing the start string is found; it is used to scroll
        ' there at the end.
        Dim fmAreaNo As Integer = -1                                        '抽出開始行
        Dim bFindFirst As Boolean = False                                   '最初の文字列を検索時を表すフラグ
        '② エリアリスト未選択
        If lstArea.SelectedItems.Count <= 0 Then Exit Sub
        now_index = lstArea.SelectedIndices(0)
        str = lstArea.Items(now_index).SubItems(1).Text                     '開始文字列取得
        eStr = lstArea.Items(now_index).SubItems(2).Text                    '終了文字列取得

        '③ ソースリストを検索
        For i = 0 To FileData.Length - 1
            ' InStr with CompareMethod.Text ignores case. A start string only opens an area when
            ' none is open; inside an area a line is only tested for the end string.
            If Not InStr(FileData(i).strFileBuff, str, CompareMethod.Text) = 0 And bAreaFind = False Then
                bAreaFind = True
                If fmAreaNo = -1 Then
                    ' Only the first match is kept for scrolling; later areas are still
                    ' highlighted.
                    fmAreaNo = i
                    bFindFirst = True
                End If
            ElseIf Not InStr(FileData(i).strFileBuff, eStr, CompareMethod.Text) = 0 Then
                bAreaFind = False
            End If
            '⑦  終了文字列発見された場合
            If bAreaFind = True Then
                srclist.Items(i).BackColor = Color.Yellow
            Else
                srclist.Items(i).BackColor = Color.White
            End If
            ' Every line is reset to black text and repainted, so earlier highlighting is cleared
            ' on each search.
            srclist.Items(i).ForeColor = Color.Black
        Next

        '④ 初めの文字列を検索できなかった場合
        If bFindFirst = False Then
            MessageBox.Show("開始文字列  [" & str & "]" & vbCrLf & "終了文字列  [" & eStr & "]" & vbCrLf & vbCrLf & "入力された開始文字列と終了文字列で抽出範囲は検索できませんでした。" & vbCrLf & "スペース、タブ等がソースの内容と一致するか確認してください")
            Exit Sub
        End If
        ' Scrolls the source list to the first line of the first area.
        srclist.EnsureVisible(fmAreaNo)
    End Sub

    ''' <summary>
    ''' カレントセル設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If Me.dgTestlist.RowCount = 0 Then
            Exit Sub
        End If
        ' Re-applies the selected row's colItem cell as the current cell, which brings it back
        ' into view after the panes resize; this needs a selected row.
        Me.dgTestlist.CurrentCell = Me.dgTestlist.Rows(Me.dgTestlist.SelectedRows(0).Index).Cells("colItem")
    End Sub

    ''' <summary>
    ''' リスト ダブルクリックイベント追加
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub srclist_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles srclist.DoubleClick
        Dim flgFind As Boolean                              'false:No true:Yes
        Dim iLine As Integer = 0                            'ソースリストの行
        Dim iDGrow As Integer = 0                           'グリッド
        Dim toDGrow As Integer = 0
        flgFind = False

        With srclist
            If (dgTestlist.RowCount = 0) Then
                Exit Sub
            End If

            'ソースリストの選択行
            iLine = CInt(.FocusedItem.Text) - 1
            If iLine < 0 Then
                Exit Sub
            End If

            iDGrow = dgTestlist.CurrentRow.Index
            If iDGrow < 0 Then
                Exit Sub
            End If

            toDGrow = iDGrow

            'ソースリストとグリッドの行位置が一緒の場合
            If iLine = dgTestlist.Item(6, iDGrow).Value Then
                Exit Sub
            End If

            '行No一緒の場合
            If iLine = dgTestlist.Item(4, iDGrow).Value Then
                Exit Sub
            End If

            ' Column 6 is taken to be in ascending order: the walk goes down while it is smaller
            ' than the line, or up while it is larger, and stops at an exact match.
            If iLine > dgTestlist.Item(6, iDGrow).Value Then
                Do While iLine > dgTestlist.Item(6, iDGrow).Value
                    iDGrow += 1
                    If iDGrow > dgTestlist.RowCount - 1 Then
                        Exit Do
                    Else
                        ' Example: the current row's column 6 is 10 and the line is 14. The next
                        ' rows hold 12 and 14, so the walk stops on the 14 row. If they held 13
                        ' and 15, it would step past and stop with no match.
                        If iLine = dgTestlist.Item(6, iDGrow).Value Then
                            flgFind = True
                            toDGrow = iDGrow
                            Exit Do
                        End If
                    End If
                Loop
            ElseIf iLine < dgTestlist.Item(6, iDGrow).Value Then
                Do While iLine < dgTestlist.Item(6, iDGrow).Value
                    iDGrow -= 1
                    If iDGrow < 0 Then
                        Exit Do
                    Else
                        If iLine = dgTestlist.Item(6, iDGrow).Value Then
                            flgFind = True
                            toDGrow = iDGrow
                            Exit Do
                        End If
                    End If
                Loop
            End If

            ' The grid only moves on an exact match; otherwise the current row stays unchanged.
            If flgFind = True Then
                dgTestlist.CurrentCell = dgTestlist.Rows(toDGrow).Cells("colItem")
                dgTestlist.FirstDisplayedScrollingRowIndex = toDGrow  '表示開始行を選択した行に変更
            End If


        End With

    End Sub

#End Region

#Region "メニューバー代理"

    ''' <summary>
    ''' Menu items forward to the button handlers, so the menu and the toolbar share one behavior.
    ''' </summary>
    Private Sub 開くToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 開くToolStripMenuItem.Click
        btnFileOpen_Click(sender, e)
    End Sub

    Private Sub ファイル読込F4ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ファイル読込F4ToolStripMenuItem.Click
        btnShow_Click(sender, e)
    End Sub

    Private Sub 試験項目出力F5ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 試験項目出力F5ToolStripMenuItem.Click
        btnRead_Click(sender, e)
    End Sub

    Private Sub txExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txExcel.Click
        btnExcel1_Click(sender, e)
    End Sub

    Private Sub tsErrSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnErrSelect_Click(sender, e)
    End Sub

    Private Sub tsErrSelectUp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnErrSelectUp_Click(sender, e)
    End Sub

    Private Sub btnOpt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpt2.Click
        btnOpt_Click(sender, e)
    End Sub

#End Region

#Region "メニュー表示"

    ''' <summary>
    ''' メニューバー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ツールバーToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ツールバーToolStripMenuItem.CheckedChanged
        ' Showing the toolbar shrinks SplitContainer1 by tsMenu's height and moves it down. The
        ' splitter distance is read before the resize, since resizing can move it, and is then
        ' shifted by the same height.
        Dim orgDistance As Integer = 0
        If ツールバーToolStripMenuItem.Checked Then
            tsMenu.Visible = True
            orgDistance = SplitContainer1.SplitterDistance
            SplitContainer1.Height = SplitContainer1.Height - tsMenu.Height
            ' The container goes under tsFilePass when that strip is shown, otherwise directly
            ' under tsMenu.
            If tsFilePass.Visible = False Then
                SplitContainer1.Top = tsMenu.Location.Y + tsMenu.Height
            Else
                SplitContainer1.Top = tsFilePass.Location.Y + tsFilePass.Height
            End If
            SplitContainer1.SplitterDistance = orgDistance - tsMenu.Height
        Else
            orgDistance = SplitContainer1.SplitterDistance
            SplitContainer1.Height = SplitContainer1.Height + tsMenu.Height
            ' When hiding, the freed height is given back to the container and to the splitter
            ' distance.
            If tsFilePass.Visible = True Then
                tsMenu.Visible = False
                SplitContainer1.Top = tsFilePass.Location.Y + tsFilePass.Height
            Else
                SplitContainer1.Top = tsMenu.Location.Y
                tsMenu.Visible = False
            End If
            SplitContainer1.SplitterDistance = orgDistance + tsMenu.Height
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the toolbar toggle: the container's top, height and splitter distance all
    ''' change by tsFilePass's height.
    ''' </summary>
    Private Sub ファイルパスToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ファイルパスToolStripMenuItem.CheckedChanged
        Dim orgDistance As Integer = 0
        If ファイルパスToolStripMenuItem.Checked Then
            orgDistance = SplitContainer1.SplitterDistance
            tsFilePass.Visible = True
            SplitContainer1.Top = tsFilePass.Location.Y + tsFilePass.Height
            SplitContainer1.Height = SplitContainer1.Height - tsFilePass.Height
            SplitContainer1.SplitterDistance = orgDistance - tsFilePass.Height
        Else
            orgDistance = SplitContainer1.SplitterDistance
            SplitContainer1.Top = tsFilePass.Location.Y
            SplitContainer1.Height = SplitContainer1.Height + tsFilePass.Height
            tsFilePass.Visible = False
            SplitContainer1.SplitterDistance = orgDistance + tsFilePass.Height
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Uses late-bound Objects for Excel, so no Excel type reference is needed at build time; every
    ''' member call is resolved at run time.
    ''' </summary>
    Private Sub subObjExcel()
        Dim ExcelApp As Object    'Excel
        Dim ExcelBook As Object

        Dim Module_ As Object


        Dim strTmpExcel As String
        Try
            'オプション値等も全てチェック
            strTmpExcel = strAreaStart & udpShowKbn.ToString & udpEncdKbn.ToString & strAreaEnd & UsrPath.Text _
                                    & Format(File.GetLastWriteTime(UsrPath.Text), "yyyy/MM/dd HH:mm:ss") & cmbObj.SelectedIndex

            If mstrFileChk = strTmpExcel Then
                Exit Sub
            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The key is stored before the workbook opens, so a load that fails is not retried
            ' until one of the key's parts changes.
            mstrFileChk = strTmpExcel

            'コンボボックスクリア
            cmbObj.Items.Clear()
            bClear()

            'Create an instance of Excel.
            ExcelApp = CreateObject("Excel.Application")
            ExcelApp.visible = False
            ' EnableEvents = False keeps the workbook's event macros from running while it is
            ' opened only to read its modules.
            ExcelApp.EnableEvents = False

            ExcelBook = ExcelApp.Workbooks.open(UsrPath.Text)

            'Step thru the VBComponents collection (one per module).
            For Each Module_ In ExcelBook.VBProject.VBComponents
                cmbObj.Items.Add(Module_.Name)

            Next

            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Every failure, from Excel being missing to the workbook not opening, shows this one
            ' general message.
            MsgBox(" エクセルファイルを開くことができませんでした。" & vbCrLf & _
                   " 下記のような原因が考えられます。" & vbCrLf & _
                   "　　・エクセルがインストールされていない" & vbCrLf & _
                   "　　・エクセルファイルにパスワードが設定されている" & vbCrLf & _
                   "　　・エクセルファイルのセキュリティレベルが高く設定されている" & vbCrLf & _
                   "　　・上記以外の理由で起動時にエラーがある")
        Finally

            'Release the reference to Excel.
            If Not IsNothing(ExcelBook) Then
                ' Closes without saving so the user's workbook is never changed.
                ExcelBook.Close(False)
                ExcelBook = Nothing
            End If

            If Not IsNothing(ExcelBook) Then ExcelBook = Nothing

            If Not IsNothing(ExcelApp) Then
                ' Quit ends the hidden Excel instance; GC.Collect then releases the COM wrappers
                ' so the Excel process can exit.
                ExcelApp.Quit()
                ExcelApp = Nothing
            End If

            ' Call the garbage collector.
            GC.Collect()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmbObj_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbObj.SelectedIndexChanged
        ' With nothing selected, the combo is disabled and the preview is cleared.
        If Me.cmbObj.SelectedIndex = -1 Then
            Me.cmbObj.Enabled = False
            bClear()
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' FileSystemObject returns the extension without the dot; it is lowercased so "XLSM" and
        ' "xlsm" match, and any other extension shows no preview.
        Dim objFSO = CreateObject("Scripting.FileSystemObject")

        'ファイル拡張子によってプレビュー表示をセレクト
        If LCase(objFSO.GetExtensionName(UsrPath.Text)) = "xls" _
            Or LCase(objFSO.GetExtensionName(UsrPath.Text)) = "xlsm" Then
            srcExcelListShow()
        ElseIf LCase(objFSO.GetExtensionName(UsrPath.Text)) = "mdb" _
            Or LCase(objFSO.GetExtensionName(UsrPath.Text)) = "accdb" Then
            srcAccessListShow()
        End If
        objFSO = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
End Class
