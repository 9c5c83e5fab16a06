' Loads the VBA source of one component, chosen in cmbObj, from an Excel workbook or an Access
' database into the srclist list view, driving the Office application through late-bound COM. Both
' methods follow the same order: build a change key and exit if it matches mstrFileChk and
' mstrFileIndex, clear with bClear, open the file in a hidden instance, count lines, fill
' FileData, then add one list row per FileData entry. They share the form state mstrFileChk,
' mstrFileIndex and FileData, and read the settings udpShowKbn, lngPartAreaKbn, strAreaStart and
' strAreaEnd. The Office instance is quit in Finally whenever one was created, and a failure
' clears the key so the next call reloads.
Imports System.IO
Imports clsInitPr
Imports clsChkout

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "変数宣言領域"

    'グローバル設定

    '自己定義ファイルタイプ

#End Region


#Region "                   ソース表示　メニュー処理"
    'Excelファイルのソースリストを表示
    '----------------------------------------------------------------------------------------------------------
    '機能：Excelファイルを開いて表示
    '引数：
    '戻値：
    '----------------------------------------------------------------------------------------------------------

    Private Sub srcExcelListShow()

        '変数宣言
        '----------------------------------------------------------
        Dim bCheck As Boolean = False
        ' Next free FileData index; after the read loop it equals the number of kept lines.
        Dim intReadLineCount As Integer = 0     '読込行カウント
        Dim strFileChk As String = ""   '変更チェックフラグ
        Dim intAreaflg As Integer = 0         '範囲内フラグ
        Dim strTmp As String = ""            '行コピー用
        Dim intLengthCnt As Integer = 0
        ' Lines after the last Attribute line, or every line when udpShowKbn is not 0; this sizes
        ' FileData.
        Dim intAreaCnt As Integer = 0
        Dim objStream As StreamReader = Nothing
        ' Lines up to and including the last Attribute line; the read loop skips exactly this many
        ' from the top.
        Dim intCnt As Integer = 0
        Dim intSkipCnt As Integer = 0         '読み飛ばし行カウント

        Dim strwork As String                 '行文字列
        Dim intResultMaxRow As Integer
        Dim a As Integer

        'Excel用
        Dim xlApp As Object                   'Excelアプリケーション格納用オブジェクト
        Dim objXBooks As Object               'Excelワークブック格納用オブジェクト
        ' Disposed both at the end of the Try and in the Catch, so it is never left open after an
        ' error.
        Dim clsPrcess As frmPrcess = Nothing

        '表示対象未選択なら処理終了
        If cmbObj.SelectedIndex = -1 Then
            ' This exit comes before the Try, so the Finally block does not run.
            Exit Sub
        End If

        Try
            'ファイル名・更新日の取得
            '----------------------------------------------------------
            'ファイルの最終更新日,時間 + セル範囲設定

            strFileChk = strAreaStart & udpShowKbn.ToString & udpEncdKbn.ToString & strAreaEnd & UsrPath.Text & Format(File.GetLastWriteTime(UsrPath.Text), "yyyy/MM/dd HH:mm:ss") & cmbObj.SelectedIndex
            ' The key joins the range markers, both display settings, the path, the last write
            ' time to the second and the selected index, so changing any of them or saving the
            ' file forces a reload; an equal key means srclist already shows this module.
            If mstrFileChk = strFileChk And cmbObj.SelectedIndex = mstrFileIndex Then
                ' This exit is inside the Try, so Finally still runs, but with no Office objects
                ' created it only calls EndUpdate and GC.Collect.
                Exit Sub
            End If

            'プログレス表示用
            '----------------------------------------------------------
            clsPrcess = New frmPrcess
            '開始値設定
            clsPrcess.udpNewRange = 0
            clsPrcess.udpPrcName = "ファイル読込み"
            '------------------------------

            srclist.BeginUpdate()
            'ファイル初期化
            bClear()

            ' The key is stored before the workbook is opened; if the reading below fails, the
            ' Catch clears it so the same file and module can be read again.
            mstrFileChk = strFileChk
            mstrFileIndex = cmbObj.SelectedIndex

            ' Shows only the text after the last backslash; for "C:\work\Book1.xlsm" the header
            ' becomes "Book1.xlsm [更新日: ...]", and a path with no backslash is shown whole.
            srclist.Columns(1).Text = UsrPath.Text.Substring(UsrPath.Text.LastIndexOf("\") + 1, Len(UsrPath.Text) - (UsrPath.Text.LastIndexOf("\") + 1)) & " [更新日: " & File.GetLastWriteTime(UsrPath.Text) & "]"

            '行数カウントクリア
            intAreaCnt = 0

            'Excel処理
            '-----------------------------------------------------------
            xlApp = CreateObject("Excel.Application")
            'Excel非表示
            xlApp.visible = False

            'Excelイベント:無効
            xlApp.EnableEvents = False

            ' Events were turned off before this call, so the workbook's own open event code is
            ' not raised while it loads.
            objXBooks = xlApp.Workbooks.open(UsrPath.Text)

            ' The selected combo item is used as the component name; code module lines are
            ' numbered from 1 to CountOfLines.
            intResultMaxRow = objXBooks.VBProject.VBComponents(cmbObj.SelectedItem).CodeModule.CountOfLines

            If udpShowKbn = 0 Then
                For r = 1 To intResultMaxRow

                    strwork = objXBooks.VBProject.VBComponents(cmbObj.SelectedItem).CodeModule.Lines(r, 1) '''コードの内容を表示
                    ' Tabs become spaces before Trim and ToUpper, so indented or lower-case
                    ' "attribute" lines are matched too.
                    If Trim(strwork.Replace("" & vbTab & "", Space(1)).ToUpper).StartsWith("ATTRIBUTE") = True Then
                        intCnt = intCnt + intAreaCnt + 1
                        intAreaCnt = 0
                    Else
                        intAreaCnt = intAreaCnt + 1
                    End If
                Next
            Else
                ' In this mode intCnt stays 0, so nothing is skipped and every line is kept.
                intAreaCnt = intResultMaxRow
            End If

            ' Skipped lines are counted once (read loop) and kept lines twice (read loop and list
            ' loop); 3 skipped and 200 kept give 403.
            clsPrcess.udpmaxrange = intAreaCnt * 2 + intCnt

            ' Below 300 steps the progress form is never shown.
            If clsPrcess.udpmaxrange < 300 Then
                clsPrcess.Visible = False
            Else
                clsPrcess.Show()
                clsPrcess.Visible = True
            End If

            ' With lngPartAreaKbn 0 every line is flagged 1; with 1 flagging starts outside the
            ' range and is driven by the markers.
            If lngPartAreaKbn = 0 Then
                intAreaflg = 1
            Else
                intAreaflg = 0
            End If

            'ファイル毎処理
            ReDim FileData(intAreaCnt - 1)  '行数分領域確保

            ' Second pass over the same lines: the first intCnt are skipped and the rest fill
            ' FileData from index 0.
            For r = 1 To intResultMaxRow

                strwork = objXBooks.VBProject.VBComponents(cmbObj.SelectedItem).CodeModule.Lines(r, 1) '''コードの内容を表示
                If intSkipCnt < intCnt Then
                    intSkipCnt = intSkipCnt + 1
                Else
                    '文字列
                    If lngPartAreaKbn = 1 Then
                        ' Only the marker for the current state is tested, ignoring case: the
                        ' start line itself is flagged 1, and the end line itself is flagged 0.
                        If intAreaflg = 0 Then
                            If InStr(strwork, strAreaStart, CompareMethod.Text) Then
                                intAreaflg = 1
                            End If
                        Else
                            If InStr(strwork, strAreaEnd, CompareMethod.Text) Then
                                intAreaflg = 0
                            End If
                        End If
                    End If

                    '文字列
                    FileData(intReadLineCount).strFileBuff = strwork

                    '指定位置に全角スペース、タブのみの時は無しとする
                    intLengthCnt = Trim(strwork).Count

                    ' A line that trims to nothing gets empty derived fields, while strFileBuff
                    ' above keeps its raw text.
                    If intLengthCnt = 0 Then
                        FileData(intReadLineCount).src = ""
                        FileData(intReadLineCount).strFileBuff_Ta = ""
                        FileData(intReadLineCount).comment = ""
                    Else
                        ' Getsrc2 gets the raw line and its trimmed length; comment is the raw
                        ' line from the 1-based position equal to that length.
                        FileData(intReadLineCount).src = Getsrc2(strwork, intLengthCnt)
                        FileData(intReadLineCount).strFileBuff_Ta = Replace(strwork, vbTab, Space(1))
                        FileData(intReadLineCount).comment = Mid(strwork, intLengthCnt)
                    End If
                    FileData(intReadLineCount).intAreaflg = intAreaflg
                    intReadLineCount = intReadLineCount + 1
                End If

                'プログレスの処理 
                clsPrcess.udpNewRange = intSkipCnt + intReadLineCount
            Next
            '--------------------------------------------------------------------------------------------------------
            '一覧出力
            For a = 0 To FileData.Length - 1 Step 1
                '進捗度加算
                clsPrcess.udpNewRange = intSkipCnt + intReadLineCount + a
                ' アイテム追加
                srclist.Items.Add(a + 1)

                ' サブアイテム追加
                srclist.Items.Item(a).SubItems.Add(FileData(a).strFileBuff_Ta)
                srclist.Items.Item(a).SubItems.Add(FileData(a).src)
                srclist.Items.Item(a).SubItems.Add(FileData(a).comment)
                ' The flag is written as the text "1" or "0" in the last column, after the
                ' tab-expanded text, src and comment columns.
                srclist.Items.Item(a).SubItems.Add(CStr(FileData(a).intAreaflg))
            Next

            '列幅調整
            If srclist.Items.Count = 0 Then
                ' When nothing was kept, for example a module of only Attribute lines, columns are
                ' sized to their headers instead of empty content.
                srclist.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                srclist.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If

            ' The previous-area button is only ever enabled here: a row must be selected, its
            ' second column non-empty and it must not be the first row.
            If lstArea.SelectedItems.Count > 0 Then
                If lstArea.Items(lstArea.SelectedIndices(0)).SubItems(1).Text <> "" And lstArea.SelectedIndices(0) > 0 Then
                    btnAreaSeek.Enabled = True  ' <<前へ   ボタンON
                End If
            End If

            ' EndUpdate is called again in Finally, which also covers the paths that leave the Try
            ' early.
            srclist.EndUpdate()

            clsPrcess.Dispose()
        Catch expr As Exception
            mstrFileChk = ""
            If Not IsNothing(clsPrcess) Then clsPrcess.Dispose()
            ' Every exception from opening, reading or listing ends here with this fixed message;
            ' the exception itself is not shown.
            MsgBox(" エクセルファイルを開くことができませんでした。" & vbCrLf & _
                   " 下記のような原因が考えられます。" & vbCrLf & _
                   "　　・エクセルがインストールされていない" & vbCrLf & _
                   "　　・エクセルファイルにパスワードが設定されている" & vbCrLf & _
                   "　　・エクセルファイルのセキュリティレベルが高く設定されている" & vbCrLf & _
                   "　　・上記以外の理由で起動時にエラーがある")

        Finally
            'ファイルのクローズ
            srclist.EndUpdate()
            '----------------------------------------------------------
            If Not IsNothing(objXBooks) Then
                ' Closes without saving, so the workbook file is left unchanged.
                objXBooks.Close(False)
                objXBooks = Nothing
            End If

            ' Quit ends the hidden Excel instance started above; the references are then set to
            ' Nothing and GC.Collect is run so the COM wrappers can be released.
            If Not IsNothing(xlApp) Then
                'Excel終了
                xlApp.Quit()

                xlApp = Nothing
            End If

            'かたずけマン
            GC.Collect()

        End Try
    End Sub


    'Accessファイルのソースリストを表示
    '----------------------------------------------------------------------------------------------------------
    '機能：Accessファイルを開いて表示
    '引数：
    '戻値：
    '----------------------------------------------------------------------------------------------------------
    Private Sub srcAccessListShow()
        '変数宣言
        '----------------------------------------------------------
        Dim bCheck As Boolean = False
        Dim intReadLineCount As Integer = 0     '読込行カウント
        Dim strFileChk As String = ""   '変更チェックフラグ
        Dim intAreaflg As Integer = 0         '範囲内フラグ
        Dim strTmp As String = ""            '行コピー用
        Dim intLengthCnt As Integer = 0
        Dim intAreaCnt As Integer = 0
        Dim objStream As StreamReader = Nothing
        Dim intCnt As Integer = 0
        Dim intSkipCnt As Integer = 0         '読み飛ばし行カウント

        Dim strwork As String                 '行文字列
        Dim a As Integer

        'Access用
        Dim objX As Object                  'Accessアプリケーション格納用オブジェクト
        Dim objData As Object
        Dim clsPrcess As frmPrcess = Nothing

        '表示対象未選択なら処理終了
        If cmbObj.SelectedIndex = -1 Then
            Exit Sub
        End If

        Try
            'ファイル名・更新日の取得
            '----------------------------------------------------------
            'ファイルの最終更新日,時間 + セル範囲設定
            strFileChk = strAreaStart & udpShowKbn.ToString & udpEncdKbn.ToString & strAreaEnd & UsrPath.Text & Format(File.GetLastWriteTime(UsrPath.Text), "yyyy/MM/dd HH:mm:ss") & cmbObj.SelectedIndex
            ' Same cache key and early exit as the Excel reader; the key is stored below before
            ' the database opens and cleared again if the reading fails.
            If mstrFileChk = strFileChk And cmbObj.SelectedIndex = mstrFileIndex Then
                Exit Sub
            End If

            ' The wait cursor is set only after the change check, and is reset both at the end of
            ' the Try and in Finally.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            'プログレス表示用
            '----------------------------------------------------------
            clsPrcess = New frmPrcess
            '開始値設定
            clsPrcess.udpNewRange = 0
            clsPrcess.udpPrcName = "ファイル読込み"
            '------------------------------

            srclist.BeginUpdate()
            'ファイル初期化
            bClear()

            mstrFileChk = strFileChk
            mstrFileIndex = cmbObj.SelectedIndex

            srclist.Columns(1).Text = UsrPath.Text.Substring(UsrPath.Text.LastIndexOf("\") + 1, Len(UsrPath.Text) - (UsrPath.Text.LastIndexOf("\") + 1)) & " [更新日: " & File.GetLastWriteTime(UsrPath.Text) & "]"

            '行数カウントクリア
            intAreaCnt = 0

            'Access処理
            '-----------------------------------------------------------
            objX = CreateObject("Access.Application")

            'Access非表示
            objX.visible = False
            'Accessイベント:無効
            objX.EnableEvents = False

            ' The database becomes the current database of the hidden Access instance, and its
            ' project is reached through VBE.ActiveVBProject rather than through a workbook.
            objX.OpenCurrentDatabase(UsrPath.Text)
            '----------------------------------------------------------
            objData = objX.VBE.ActiveVBProject

            Dim intResultMaxRow As Integer
            ' From here on the steps match the Excel method line for line, so a change to the
            ' parsing needs to be made in both.
            intResultMaxRow = objData.VBComponents(cmbObj.SelectedItem).CodeModule.CountOfLines


            ' Same counting pass as the Excel reader: intCnt ends at the position of the last
            ' Attribute line and intAreaCnt at the lines after it.
            If udpShowKbn = 0 Then
                For r = 1 To intResultMaxRow

                    strwork = objData.VBComponents(cmbObj.SelectedItem).CodeModule.Lines(r, 1) '''コードの内容を表示
                    If Trim(strwork.Replace("" & vbTab & "", Space(1)).ToUpper).StartsWith("ATTRIBUTE") = True Then
                        intCnt = intCnt + intAreaCnt + 1
                        intAreaCnt = 0
                    Else
                        intAreaCnt = intAreaCnt + 1
                    End If
                Next
            Else
                intAreaCnt = intResultMaxRow
            End If

            ' Same progress sizing: one step per skipped line, two per kept line, hidden below
            ' 300.
            clsPrcess.udpmaxrange = intAreaCnt * 2 + intCnt

            If clsPrcess.udpmaxrange < 300 Then
                clsPrcess.Visible = False
            Else
                clsPrcess.Show()
                clsPrcess.Visible = True
            End If

            If lngPartAreaKbn = 0 Then
                intAreaflg = 1
            Else
                intAreaflg = 0
            End If

            'ファイル毎処理
            ReDim FileData(intAreaCnt - 1)  '行数分領域確保

            ' Same skip-then-store pass, with the same range flag toggling on strAreaStart and
            ' strAreaEnd.
            For r = 1 To intResultMaxRow

                strwork = objData.VBComponents(cmbObj.SelectedItem).CodeModule.Lines(r, 1) '''コードの内容を表示
                If intSkipCnt < intCnt Then
                    intSkipCnt = intSkipCnt + 1
                Else
                    '文字列
                    If lngPartAreaKbn = 1 Then
                        If intAreaflg = 0 Then
                            If InStr(strwork, strAreaStart, CompareMethod.Text) Then
                                intAreaflg = 1
                            End If
                        Else
                            If InStr(strwork, strAreaEnd, CompareMethod.Text) Then
                                intAreaflg = 0
                            End If
                        End If
                    End If

                    '文字列
                    FileData(intReadLineCount).strFileBuff = strwork

                    '指定位置に全角スペース、タブのみの時は無しとする
                    intLengthCnt = Trim(strwork).Count

                    If intLengthCnt = 0 Then
                        FileData(intReadLineCount).src = ""
                        FileData(intReadLineCount).strFileBuff_Ta = ""
                        FileData(intReadLineCount).comment = ""
                    Else
                        FileData(intReadLineCount).src = Getsrc2(strwork, intLengthCnt)
                        FileData(intReadLineCount).strFileBuff_Ta = Replace(strwork, vbTab, Space(1))
                        FileData(intReadLineCount).comment = Mid(strwork, intLengthCnt)
                    End If
                    FileData(intReadLineCount).intAreaflg = intAreaflg
                    intReadLineCount = intReadLineCount + 1
                End If

                'プログレスの処理 
                clsPrcess.udpNewRange = intSkipCnt + intReadLineCount
            Next

            '一覧出力
            For a = 0 To FileData.Length - 1 Step 1
                '進捗度加算
                clsPrcess.udpNewRange = intSkipCnt + intReadLineCount + a
                ' アイテム追加
                srclist.Items.Add(a + 1)

                ' サブアイテム追加
                srclist.Items.Item(a).SubItems.Add(FileData(a).strFileBuff_Ta)
                srclist.Items.Item(a).SubItems.Add(FileData(a).src)
                srclist.Items.Item(a).SubItems.Add(FileData(a).comment)
                srclist.Items.Item(a).SubItems.Add(CStr(FileData(a).intAreaflg))
            Next

            '列幅調整
            If srclist.Items.Count = 0 Then
                srclist.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            Else
                srclist.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If

            If lstArea.SelectedItems.Count > 0 Then
                If lstArea.Items(lstArea.SelectedIndices(0)).SubItems(1).Text <> "" And lstArea.SelectedIndices(0) > 0 Then
                    btnAreaSeek.Enabled = True  ' <<前へ   ボタンON
                End If
            End If

            srclist.EndUpdate()

            clsPrcess.Dispose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch expr As Exception
            ' Clearing the key makes the next call read the database again instead of exiting
            ' early.
            mstrFileChk = ""
            If Not IsNothing(clsPrcess) Then clsPrcess.Dispose()
            ' Any failure, including one after the database opened, shows this same message.
            MsgBox(" アクセスファイルを開くことができませんでした。" & vbCrLf & _
                   " 下記のような原因が考えられます。" & vbCrLf & _
                   "　　・アクセスがインストールされていない" & vbCrLf & _
                   "　　・アクセスファイルにパスワードが設定されている" & vbCrLf & _
                   "　　・アクセスファイルのセキュリティレベルが高く設定されている" & vbCrLf & _
                   "　　・上記以外の理由で起動時にエラーがある")

        Finally
            'ファイルのクローズ
            srclist.EndUpdate()
            '----------------------------------------------------------
            If Not IsNothing(objX) Then
                'Access終了
                objX.Quit()

                ' No document is closed separately here; Quit ends the Access instance that holds
                ' the opened database.
                objX = Nothing
            End If

            'かたずけマン
            GC.Collect()
            '-----------------------------------------------------------------------
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


#End Region

End Class
