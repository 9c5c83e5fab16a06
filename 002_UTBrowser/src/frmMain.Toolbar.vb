' Drives the main form's toolbar and side lists. It reads the option dialog's settings back and
' saves them to INI\INI.xml. It also routes the source-path box to Excel, Access or plain-source
' loading by file extension, and moves between grid cells and source lines. The path box reacts
' both to Enter and to every text change, so a drag-drop or a typed path that names an existing
' file loads at once. Placeholder texts ("--" and DEF_FILEPATH) mark empty fields. The Area tab
' mirrors the dstArea table of INIAREA.xml in a fixed 21-row checked list that keeps exactly one
' row checked.
Imports UT.Browser
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgTestlist As System.Windows.Forms.DataGridView
    Friend WithEvents lstArea As System.Windows.Forms.ListView
    Friend WithEvents btnCmt As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds the "dstArea" table that showlstArea reloads from INIAREA.xml and updatelstArea writes
    ''' back with its schema.
    ''' </summary>
    Friend WithEvents dsArea As System.Data.DataSet
    Friend WithEvents UsrPath As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtProNm As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtComNm As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents cmbObj As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents srclist As System.Windows.Forms.ListView
    Friend WithEvents txtSrc As System.Windows.Forms.TextBox
    Friend WithEvents txtRow As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

#Region "変数定義"

    ''システム内可変用変数
    Private mstrRootPath As String
    ''' <summary>
    ''' Emptied when a missing file disables the object combo.
    ''' </summary>
    Private mstrFileChk As String
    ''' <summary>
    ''' lstArea_ItemChecked uses this value directly as the lstArea item index to uncheck or
    ''' recheck.
    ''' </summary>
    Private mindexselected As Integer   ''行追加時にrs処理を行った行（index＋１している）

#End Region

#Region "定数定義"

    ''システムデフォルト変数
    Private FileData() As FileDataType
    ''' <summary>
    ''' Placeholder shown while no path is set. Every UsrPath handler compares against this exact
    ''' text, so changing it here changes what counts as "no path".
    ''' </summary>
    Private Const DEF_FILEPATH As String = "-- ソースファイルのパスを指定してください。"

#End Region

#Region "tipメニュー"

    'オプションボタンクリック
    Private Sub btnOpt_Click(sender As Object, e As EventArgs) Handles btnOpt.Click

        ''XML操作クラス
        Dim clsXml As New CmnXml

        ' Settings go into the dialog and come back only if the dialog reports a change, so Cancel
        ' leaves both the form and INI.xml untouched.
        Dim frmw As New frmOpt

        frmw.Owner = Owner          ''オーナー設定

        ''メイン画面の値を設定
        frmw.udpShowKbn = udpShowKbn
        frmw.udpEncdKbn = udpEncdKbn
        frmw.udpCmtKbn = udpCmtKbn
        frmw.udpCmtOutKbn = udpCmtOutKbn
        frmw.udpCmtStr = udpCmtStr
        frmw.udpExcGrpKbn = udpExcGrpKbn
        ' Cleared before ShowDialog so that only a True set inside the dialog triggers the save
        ' below.
        frmw.udpUpdateFlg = False

        frmw.ShowDialog()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''           更新処理 START
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If frmw.udpUpdateFlg = True Then

            ' The form's values are updated first, so they stay in effect even if a later XML
            ' write fails.
            Me.udpShowKbn = frmw.udpShowKbn
            Me.udpEncdKbn = frmw.udpEncdKbn
            Me.udpCmtKbn = frmw.udpCmtKbn
            Me.udpCmtOutKbn = frmw.udpCmtOutKbn
            Me.udpCmtStr = frmw.udpCmtStr
            Me.udpExcGrpKbn = frmw.udpExcGrpKbn

            ' Each setting is written separately under the SYSTEM section of INI\INI.xml below the
            ' root folder held in mstrRootPath.
            clsXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpShowKbn", frmw.udpShowKbn)
            clsXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpEncdKbn", frmw.udpEncdKbn)
            clsXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpCmtKbn", frmw.udpCmtKbn)
            clsXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpCmtOutKbn", frmw.udpCmtOutKbn)
            clsXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpCmtStr", frmw.udpCmtStr)
            clsXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpExcGrpKbn", frmw.udpExcGrpKbn)

            frmw.udpUpdateFlg = False

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''           更新処理 END
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        End If

    End Sub

    '会社名クリック時
    Private Sub txtComNm_TextChanged(sender As Object, e As EventArgs) Handles txtComNm.TextChanged
        ' "--" is the empty placeholder. Selecting it on text change, click and focus lets the
        ' first keystroke replace it instead of appending to it.
        If txtComNm.Text = "--" Then
            txtComNm.SelectAll()
        End If
    End Sub
    Private Sub txtComNm_Click(sender As Object, e As EventArgs) Handles txtComNm.Click
        If txtComNm.Text = "--" Then
            txtComNm.SelectAll()
        End If
    End Sub
    Private Sub txtComNm_GotFocus(sender As Object, e As EventArgs) Handles txtComNm.GotFocus
        If txtComNm.Text = "--" Then
            txtComNm.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Restoring "--" raises TextChanged, which selects the placeholder again.
    ''' </summary>
    Private Sub txtComNm_LostFocus(sender As Object, e As EventArgs) Handles txtComNm.LostFocus
        If txtComNm.Text = "" Then
            txtComNm.Text = "--"
        End If
    End Sub

    '製品名クリック時
    Private Sub txtProNm_TextChanged(sender As Object, e As EventArgs) Handles txtProNm.TextChanged
        ' Same placeholder handling as the company name field, applied to the product name.
        If txtProNm.Text = "--" Then
            txtProNm.SelectAll()
        End If
    End Sub
    Private Sub txtProNm_Click(sender As Object, e As EventArgs) Handles txtProNm.Click
        If txtProNm.Text = "--" Then
            txtProNm.SelectAll()
        End If
    End Sub
    Private Sub txtProNm_GotFocus(sender As Object, e As EventArgs) Handles txtProNm.GotFocus
        If txtProNm.Text = "--" Then
            txtProNm.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' An empty product name falls back to "--" when focus leaves.
    ''' </summary>
    Private Sub txtProNm_LostFocus(sender As Object, e As EventArgs) Handles txtProNm.LostFocus
        If txtProNm.Text = "" Then
            txtProNm.Text = "--"
        End If
    End Sub

    'ソースファイルパス入力
    Private Sub UsrPath_KeyPress(sender As Object, e As KeyPressEventArgs) Handles UsrPath.KeyPress

        ' Only Enter starts loading here. UsrPath_TextChanged runs the same checks on every edit,
        ' and this handler repeats them on demand.
        If e.KeyChar = ControlChars.Cr Then
            Cursor.Current = Cursors.WaitCursor
            ' The placeholder and an empty box both reset the object combo. An empty box is also
            ' refilled with the placeholder.
            Select Case UsrPath.Text
                Case DEF_FILEPATH   ''デフォルト値
                    cmbObj.Items.Clear()
                    cmbObj.Enabled = False
                    UsrPath.Focus()

                Case "" ''パスがクリアされた場合、デフォルト値を入力する。
                    ' Assigning the placeholder raises UsrPath_TextChanged, whose default-text
                    ' branch selects it and clears the combo again.
                    UsrPath.Text = DEF_FILEPATH
                    cmbObj.Items.Clear()
                    cmbObj.Enabled = False
                    UsrPath.Focus()

                Case Else
                    'contentがないのか、それともファイルがないのかを判断する
                    If Not (File.Exists(UsrPath.Text) = True) Then
                        ' The combo is cleared only if it was active. bClear runs on every missing
                        ' path.
                        If cmbObj.Enabled = True Then   'コンボボックスが活性な場合、非活性にする。
                            cmbObj.Items.Clear()
                            mstrFileChk = ""
                            cmbObj.Enabled = False
                        End If

                        bClear()    ''コンテンツがクリアされる

                    Else
                        ''ファイルパスが有ることが許可されている状態
                        Dim fso As Object

                        ' FileSystemObject is late-bound through COM here. It only supplies the
                        ' extension, which LCase lowercases, so "XLSM" and "xlsm" match alike.
                        fso = CreateObject("Scripting.FileSystemObject")

                        ''拡張子判断
                        Select Case LCase(fso.GetExtensionName(UsrPath.Text))
                            ' subObjExcel is expected to fill cmbObj. With at least one entry, the
                            ' first one is selected; with none, the contents are cleared and the
                            ' path is selected for retyping.
                            Case "xls", "xlsm"
                                subObjExcel()               ''エクセルのサブルーチン
                                ''コンボが一個もない場合、とりあえず、コンテンツを非表示
                                If cmbObj.Items.Count >= 1 Then
                                    cmbObj.Enabled = True
                                    cmbObj.Focus()
                                    cmbObj.SelectedIndex = 0
                                Else
                                    bClear()
                                    cmbObj.Items.Clear()
                                    cmbObj.Enabled = False
                                    UsrPath.Focus()
                                    UsrPath.SelectAll()
                                End If
                                Exit Sub
                            Case "mdb", "accdb"
                                subObjAccess()              ''アクセスのサブルーチン
                                ''コンボが一個もない場合、とりあえず、コンテンツを非表示
                                If cmbObj.Items.Count >= 1 Then
                                    cmbObj.Enabled = True
                                    cmbObj.Focus()
                                    cmbObj.SelectedIndex = 0
                                Else
                                    bClear()
                                    cmbObj.Items.Clear()
                                    cmbObj.Enabled = False
                                    UsrPath.Focus()
                                    UsrPath.SelectAll()
                                End If
                                Exit Sub

                            ' Any other extension is treated as a plain source file. srcListShow
                            ' returning False clears the view and returns focus to the path.
                            Case Else
                                cmbObj.Items.Clear()
                                cmbObj.Enabled = False
                                '本来のやり方 システムコントロールを破棄
                                fso = Nothing

                                If srcListShow() = False Then
                                    bClear()
                                    UsrPath.Focus()
                                    UsrPath.SelectAll()
                                End If
                        End Select
                    End If

            End Select
            Cursor.Current = Cursors.Default
        End If
    End Sub

    'ソースファイルパス変更時
    Private Sub UsrPath_TextChanged(sender As Object, e As EventArgs) Handles UsrPath.TextChanged

        ' Runs on every change, including placeholder assignments from other handlers and paths
        ' set by drag-drop.
        Select Case UsrPath.Text
            Case DEF_FILEPATH   ''デフォルト値
                UsrPath.SelectAll()
                cmbObj.Items.Clear()
                cmbObj.Enabled = False
                UsrPath.Focus()

            Case Else
                ' Panel2 goes behind the other controls for any text other than the placeholder.
                Panel2.SendToBack() ''コントロールの背面にパネル２を設定
                'contentがないのか、それともファイルがないのかを判断する
                If Not (File.Exists(UsrPath.Text) = True) Then
                    If cmbObj.Enabled = True Then   'コンボボックスが活性な場合、非活性にする。
                        cmbObj.Items.Clear()
                        mstrFileChk = ""
                        cmbObj.Enabled = False
                    End If

                    bClear()    ''コンテンツがクリアされる

                Else
                    ''ファイルパスが有ることが許可されている状態
                    Dim fso

                    fso = CreateObject("Scripting.FileSystemObject")

                    ''拡張子判断
                    Select Case LCase(fso.GetExtensionName(UsrPath.Text))
                        Case "xls", "xlsm"
                            ' Unlike the Enter handler, the combo is enabled before subObjExcel
                            ' runs. The empty or no-selection check is made only when nothing
                            ' ended up selected.
                            cmbObj.Enabled = True
                            subObjExcel()               ''エクセルのサブルーチン
                            ''コンボが一個もない場合、とりあえず、コンテンツを非表示
                            If cmbObj.SelectedIndex = -1 Then
                                ' For example, three sheets leave three items, and index 0 is
                                ' selected. With zero items, the view is cleared and the combo
                                ' disabled.
                                If cmbObj.Items.Count >= 1 Then
                                    cmbObj.Focus()
                                    cmbObj.SelectedIndex = 0
                                Else
                                    bClear()
                                    cmbObj.Items.Clear()
                                    cmbObj.Enabled = False
                                    UsrPath.Focus()
                                    UsrPath.SelectAll()
                                End If
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            End If
                        Case "mdb", "accdb"
                            cmbObj.Enabled = True
                            subObjAccess()              ''アクセスのサブルーチン
                            ''コンボが一個もない場合、とりあえず、コンテンツを非表示
                            If cmbObj.SelectedIndex = -1 Then
                                If cmbObj.Items.Count >= 1 Then
                                    cmbObj.Focus()
                                    cmbObj.SelectedIndex = 0
                                Else
                                    bClear()
                                    cmbObj.Items.Clear()
                                    cmbObj.Enabled = False
                                    UsrPath.Focus()
                                    UsrPath.SelectAll()
                                End If
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            End If

                        ' Plain source files disable the combo only if it was active, then load
                        ' through srcListShow.
                        Case Else
                            cmbObj.Items.Clear()
                            If cmbObj.Enabled = True Then
                                cmbObj.Enabled = False
                            End If

                            If srcListShow() = False Then
                                bClear()
                                UsrPath.Focus()
                                UsrPath.SelectAll()
                            End If
                    End Select
                    ' Reached by the plain-source branch, and by the Excel and Access branches
                    ' when the loader left an item selected.
                    fso = Nothing
                    Cursor.Current = Cursors.Default
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Clicking the placeholder selects it all and resets the combo, so typing replaces the text.
    ''' </summary>
    Private Sub UsrPath_Click(sender As Object, e As EventArgs) Handles UsrPath.Click
        If UsrPath.Text = DEF_FILEPATH Then
            UsrPath.SelectAll()
            cmbObj.Items.Clear()
            cmbObj.Enabled = False
            UsrPath.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same placeholder handling as a click, applied when the box gets focus by keyboard.
    ''' </summary>
    Private Sub UsrPath_GotFocus(sender As Object, e As EventArgs) Handles UsrPath.GotFocus
        If UsrPath.Text = DEF_FILEPATH Then
            UsrPath.SelectAll()
            cmbObj.Items.Clear()
            cmbObj.Enabled = False
            UsrPath.Focus()
        End If
    End Sub
    Private Sub UsrPath_LostFocus(sender As Object, e As EventArgs) Handles UsrPath.LostFocus

        ' Leaving an empty box puts the placeholder back, and that assignment also runs
        ' UsrPath_TextChanged.
        If UsrPath.Text = "" Then
            UsrPath.Text = DEF_FILEPATH
            cmbObj.Items.Clear()
            cmbObj.Enabled = False
            UsrPath.Focus()
        End If
    End Sub
#End Region

#Region "ソースリスト用"

    'ドラッグアンドドロップ
    Private Sub srclist_DragEnter(sender As Object, e As DragEventArgs) Handles srclist.DragEnter
        ' Only file drops are accepted. Other data shows the no-drop cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
    Private Sub srclist_DragDrop(sender As Object, e As DragEventArgs) Handles srclist.DragDrop
        Dim FileName() As String

        ' Only the first dropped file is used. Assigning it to UsrPath starts loading through
        ' UsrPath_TextChanged.
        FileName = CType(e.Data.GetData(DataFormats.FileDrop, False),  _
                                      String())
        ''ファイル存在チェックし、存在するならば、ソースファイルパス
        ''に設定していく。

        If File.Exists(FileName(0)) = True Then
            UsrPath.Text = FileName(0)
        End If
    End Sub

    'ソースリストボックス変更
    Private Sub srclist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles srclist.SelectedIndexChanged
        ' FileData must hold one entry per srclist row, at the same index. The row number shown is
        ' 1-based: list index 4 displays "5". The item is then deselected, which raises this event
        ' again with no selection, and that pass does nothing.
        If srclist.SelectedIndices.Count > 0 Then
            txtRow.Text = srclist.SelectedIndices(0) + 1
            txtSrc.Text = FileData(srclist.SelectedIndices(0)).strFileBuff
            ''色を変更する。
            srclist.Items(srclist.SelectedIndices(0)).Selected = False
        End If
    End Sub

#End Region

#Region "アドレス行番号クリック処理"

    ''２－１列目クリック時    address行番号を指定して、移動する。
    Private Sub dgTestlist_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgTestlist.CellClick
        Dim lngRow As Integer

        'ヘッダーは、１だけど、列は０から始まっているため
        Select Case dgTestlist.CurrentCell.ColumnIndex  '選択部分の列インデックス
            ' Grid columns 1 to 3 take their srclist line index from hidden columns 4 to 6 of the
            ' same row. Any other column leaves without moving.
            Case 1  'フロム1列目
                lngRow = dgTestlist.Item(4, dgTestlist.CurrentRow.Index).Value
            Case 2  'エンド2列目
                lngRow = dgTestlist.Item(5, dgTestlist.CurrentRow.Index).Value
            Case 3  'グロムエンド3列目
                lngRow = dgTestlist.Item(6, dgTestlist.CurrentRow.Index).Value
            Case Else
                Exit Sub
        End Select
        ' The target row is selected even if srclist is not focused.
        If lngRow >= 0 Then
            srclist.Items(lngRow).Selected = True   ''選択

            ' For a row away from both ends, the lines around it are scrolled in first and the row
            ' itself last, so it stays in view. With lngRow 5 in 100 items, rows 4, 6 and then 5
            ' are made visible. Row 1 or the last two rows take the else branch.
            If lngRow - 1 > 0 And lngRow + 1 < srclist.Items.Count - 1 Then
                srclist.EnsureVisible(lngRow - 1)   ''移動する
                srclist.EnsureVisible(lngRow + 1)   ''移動する

                srclist.EnsureVisible(lngRow)       ''必ず最後に移動する
            Else
                srclist.EnsureVisible(lngRow)
            End If
        End If
    End Sub


    ''幅初期化
    Private Sub dgTestlist_SizeChanged(sender As Object, e As EventArgs) Handles dgTestlist.SizeChanged

        ' Column 0 is fixed at 45 pixels. Columns 1 and 2 each get 3/11 of the remaining width.
        ' For a width of 600, (600 - 45) / 11 * 3 is 151.36, which is stored as 151.
        dgTestlist.Columns(0).Width = 45
        dgTestlist.Columns(1).Width = ((dgTestlist.Width - dgTestlist.Columns(0).Width) / 11) * 3
        dgTestlist.Columns(2).Width = ((dgTestlist.Width - dgTestlist.Columns(0).Width) / 11) * 3

    End Sub

#End Region

#Region "Area変換タブ"

    ''========================================
    ''初期一覧表作成
    ''========================================
    Private Sub initlstArea()
        Dim i As Integer

        With lstArea

            .Items.Clear()
            .CheckBoxes = True

            ' Builds a fixed 21 rows (0 to 20), as many as the INIAREA.xml that frmMain_Load
            ' seeds, each with sub-items 1 and 2 for the from and end areas. showlstArea writes by
            ' row number, so INIAREA.xml must hold no more than 21 rows or the index goes out of range.
            For i = 0 To 20
                .Items.Add("")
                .Items(i).Checked = False
                .Items(i).Text = ""
                lstArea.Items(i).SubItems.Add("")
                lstArea.Items(i).SubItems.Add("")
            Next

        End With

        ' The comment button starts disabled whenever the list is rebuilt.
        btnCmt.Enabled = False      ''非活性

    End Sub

    ''ダブルクリックは、
    Private Sub lstArea_DoubleClick(sender As Object, e As EventArgs) Handles lstArea.DoubleClick
        ' A double-click runs the comment button's handler directly.
        btnCmt_Click(sender, e)

    End Sub

    ''内容を読み込む
    Private Sub showlstArea()
        Dim i As Integer

        '初期化
        Try
            ''テーブルをクリア
            dsArea.Tables.Item("dstArea").Clear()
            ' The table is emptied before reading so rows are not appended twice. Read errors are
            ' rethrown to the caller.
            dsArea.Tables.Item("dstArea").ReadXml(mstrRootPath & "\INI\INIAREA.xml")
        Catch ex As Exception
            Throw
        End Try

        With dsArea.Tables.Item("dstArea")
            ' Table row i fills list row i, so the rows built by initlstArea must already exist. A
            ' DBNull area value shows as an empty cell.
            For i = 0 To .Rows.Count - 1
                If .Rows(i).Item("fromAreaSet") Is DBNull.Value Then
                    lstArea.Items(i).SubItems(1).Text = ""
                Else
                    lstArea.Items(i).SubItems(1).Text = .Rows(i)("fromAreaSet")
                End If
                If .Rows(i).Item("endAreaSet") Is DBNull.Value Then
                    lstArea.Items(i).SubItems(2).Text = ""
                Else
                    lstArea.Items(i).SubItems(2).Text = .Rows(i)("endAreaSet")
                End If
            Next i
        End With

    End Sub

    ''箇所を修正する（削除）
    Private Sub updatelstArea()

        Try
            ' The schema is written with the data so the next ReadXml restores the same columns. A
            ' write error is only shown, and the list is then reloaded from whatever the file
            ' holds.
            dsArea.Tables.Item("dstArea").WriteXml(mstrRootPath & "\INI\INIAREA.xml", System.Data.XmlWriteMode.WriteSchema)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "dstblAreaテーブル")
        End Try

        ''内容を表示する。
        showlstArea()

    End Sub

    ''領域を変更する。
    Private Sub lstArea_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstArea.ItemChecked
        ' Keeps exactly one row checked. A second check unchecks the row at mindexselected, and
        ' unchecking the last one rechecks it. Each of these assignments raises this event again,
        ' which then finds one checked row and selects it.
        With lstArea
            If lstArea.CheckedItems.Count = 2 Then
                lstArea.Items(mindexselected).Checked = False
            ElseIf lstArea.CheckedItems.Count = 0 Then
                lstArea.Items(mindexselected).Checked = True
            ElseIf lstArea.CheckedItems.Count = 1 Then
                lstArea.Items(lstArea.CheckedItems(0).Index).Selected = True
            End If
        End With
    End Sub

#End Region

End Class
