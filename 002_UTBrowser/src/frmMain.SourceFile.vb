' Lets the user pick a file and shows its contents: for Access databases, a late-bound Access
' session lists the VBA component names in a combo box; Excel files are handed to subObjExcel; any
' other file is read as text into the source list view. The Show button, which Reload also calls,
' chooses the path by file extension. srcListShow reads text files in two passes with the chosen
' encoding and uses Getsrc2 to split each line into upper-cased source and trailing comment. The
' Access and text loaders share mstrFileChk, a key built from the area markers, the display and
' encoding settings, the path and the last-write time. Each loader skips its work when the key is
' unchanged. A separate frmPrcess window shows progress while text is read.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "関数"
#Region "Access用"
    ''' <summary>
    ''' Lists the database's VBA component names by starting Access through late-bound COM, opening
    ''' the file hidden and walking VBE.ActiveVBProject.VBComponents. Any failure, such as Access
    ''' not installed, a password or high security, ends in the message box instead of an exception.
    ''' The Finally block quits Access whenever an instance was created.
    ''' </summary>
    Private Sub subObjAccess()
        Dim oAccess As Object = Nothing
        Dim vbProject As Object
        Dim strChk As String

        Try
            ' Unlike srcListShow's key, this one also holds the combo's selected index, so the two
            ' loaders build different keys for the same file. The key changes when the file is
            ' saved again (to the second), when the path, markers or settings change, or when
            ' another component is selected.
            strChk = strAreaStart & udpShowKbn.ToString & udpEncdKbn.ToString & strAreaEnd _
                                        & UsrPath.Text _
                                        & Format(System.IO.File.GetLastWriteTime(UsrPath.Text), "yyyy/MM/dd HH:mm:ss") _
                                        & CStr(cmbObj.SelectedIndex)

            '2度同じオブジェクトを読まない
            If mstrFileChk = strChk Then
                Exit Sub
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            mstrFileChk = strChk

            'ｵﾌﾞｼﾞｪｸﾄｸﾘｱ
            cmbObj.Items.Clear()

            'ソースリストのクリア
            Call bClear()

            ' ProgID for CreateObject; when Access is not registered for COM this throws and the
            ' Catch block reports it.
            Const myName = "access.Application"

            'アクセス起動
            oAccess = CreateObject(myName)

            '非表示に変更
            oAccess.visible = False

            oAccess.EnableEvents = False '再表示のメッセージオフ

            'データベースオープン
            oAccess.OpenCurrentDatabase(UsrPath.Text)

            '非表示に再変更
            oAccess.RunCommand(11)
            oAccess.visible = False

            'VBAプロジェクト
            vbProject = oAccess.VBE.ActiveVBProject
            'VBAモジュール(API)
            For Each oo In vbProject.VBComponents
                'ｵﾌﾞｼﾞｪｸﾄ格納
                cmbObj.Items.Add(oo.Name)
            Next
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Catch excp As Exception
            MsgBox(" アクセスファイルを開くことができませんでした。" & vbCrLf & _
                   " 下記のような原因が考えられます。" & vbCrLf & _
                   "　　・アクセスがインストールされていない" & vbCrLf & _
                   "　　・アクセスファイルにパスワードが設定されている" & vbCrLf & _
                   "　　・アクセスファイルのセキュリティレベルが高く設定されている" & vbCrLf & _
                   "　　・上記以外の理由で起動時にエラーがある")
        Finally
            'メモリ解放
            If IsNothing(oAccess) = False Then
                oAccess.Quit()
                oAccess = Nothing
            End If
            GC.Collect()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns the code part of a line and sets outcomStart to the 1-based position of the comment
    ''' apostrophe, ignoring apostrophes inside double-quoted strings. The caller's value of
    ''' outcomStart is always overwritten. It is Len+1 when there is no comment, so Mid(line,
    ''' outcomStart) then gives "". For example, "If(a) 'x" sets outcomStart to 7 and returns " IF (
    ''' A ) ".
    ''' </summary>
    Private Function Getsrc2(ByVal inRow As String, ByRef outcomStart As Integer) As String
        Dim strWork As String = inRow
        Dim intWork As Integer = 0
        Dim intWork2 As Integer = -1
        Dim strWork2 As String = ""
        Dim intLen As Integer = 0
        Dim blnCont As Boolean = False

        outcomStart = inRow.Count + 1

        Try
            strWork2 = inRow
            'コメント
            intWork = strWork2.IndexOf("'")
            If intWork <> -1 Then
                intWork2 = strWork2.IndexOf(ControlChars.Quote)
                If intWork2 = -1 Then
                    'ソースにコメントなし
                    outcomStart = intWork + 1
                Else
                    'ソースにコメントのケース
                    If intWork < intWork2 Then
                        outcomStart = intWork + 1
                    Else
                        'ソース中に"とコメントの'の並びのケース
                        blnCont = True
                        ' blnCont is True while inside a string opened by the quote at intWork2.
                        ' Each pass finds the next quote. Outside a string, an apostrophe before
                        ' that quote, or with no quote left, is the comment; a quote outside opens
                        ' a new string. A quote inside closes the string, and the next apostrophe
                        ' after it is searched. If none remains, the loop ends with the whole line
                        ' as code. Example: for x = "a'b" ' c the quotes are at 4 and 8 and the
                        ' apostrophes at 6 and 10; 8 closes the string, 10 is next, no quote
                        ' follows, so outcomStart is 11.
                        Do Until intWork = -1
                            intWork2 = strWork2.IndexOf(ControlChars.Quote, intWork2 + 1)
                            If blnCont = False And (intWork2 = -1 Or intWork < intWork2) Then
                                'コメント行のケース
                                outcomStart = intWork + 1
                                Exit Do
                            End If

                            'ソースコードの最後がquoteで囲うケース
                            If blnCont And intWork2 = -1 Then
                                ' The string never closes, so the rest of the line counts as
                                ' string and no comment is recorded.
                                Exit Do
                            ElseIf blnCont And intWork2 <> -1 Then
                                blnCont = False
                            ElseIf blnCont = False And intWork2 <> -1 Then
                                blnCont = True
                            End If

                            If blnCont = False Then
                                intWork = strWork2.IndexOf("'", intWork2 + 1)
                            End If
                        Loop
                    End If
                End If
            End If

            'ｿｰｽエリア設定
            Getsrc2 = Mid(inRow, 1, outcomStart - 1).ToUpper()
            'カッコと1つ後ろにスペース
            Getsrc2 = Replace(Getsrc2, "(", " ( ")
            Getsrc2 = Replace(Getsrc2, ")", " ) ")
            'タブをスペースに
            Getsrc2 = Replace(Getsrc2, vbTab, Space(1))
            ' Every token, first and last included, ends up bounded by spaces; inner runs of
            ' spaces are not collapsed.
            Getsrc2 = Space(1) & Trim(Getsrc2) & Space(1)

        Catch excp As Exception
            Throw
        End Try
    End Function
#End Region

#Region "イベント処理"
#Region "フォルダ選択ダイアログボックス表示"
    ''' <summary>フォルダ選択ダイアログボックス表示</summary>
    Private Sub btnFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileOpen.Click
        ' The dialog starts in the current file's folder only when the path is not the placeholder
        ' or empty and that folder exists.
        Dim dlg As New OpenFileDialog()

        '初期表示するパス。無ければ指定なし
        If UsrPath.Text = DEF_FILEPATH Or UsrPath.Text = "" Then
        ElseIf Directory.Exists(Path.GetDirectoryName(UsrPath.Text)) Then
            'ファイルの指定がある場合はそのパスを設定する。
            dlg.InitialDirectory = Path.GetDirectoryName(UsrPath.Text)
        End If

        '最初に選択するフィルタを指定
        dlg.FilterIndex = 1
        'タイトルを設定
        dlg.Title = "ファイルを選択してください"
        'ダイアログを閉じる前に現在のディレクトリを復元する
        dlg.RestoreDirectory = True
        '存在しないファイルが指定されたときは警告を表示する
        dlg.CheckFileExists = True
        'ダイアログを表示し、戻り値が[OK]のときに選択したファイルを取得
        If dlg.ShowDialog() = DialogResult.OK Then
            ' Only the path text changes here; loading is left to btnShow_Click, which checks the
            ' path again after calling this handler.
            UsrPath.Text = dlg.FileName
        Else
            dlg.Dispose()    'リソースを解放
            ' Cancel leaves UsrPath unchanged, so an empty or placeholder path makes btnShow_Click
            ' stop.
            Exit Sub       'キャンセルのときは終了
        End If
        dlg.Dispose()    'リソースを解放
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Repaints the form with the new path before the cursor goes back to normal.
        Me.Update()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

#Region "再読込み"
    ''' <summary>再読込み</summary>
    Private Sub btnReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReload.Click
        ' Runs the same path as Show; the Access and text loaders compare against mstrFileChk and
        ' re-read only when the file's last-write time, the path or a setting has changed.
        Call btnShow_Click(sender, e)
    End Sub
#End Region

#Region "表示"
    ''' <summary>表示</summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Dim objFileSys As Object

        '拡張子判別
        '*.xls  excel      cmbObj.enabled = true   展開 
        '*.xlsm excel      cmbObj.enabled = true   展開 
        '*.mdb  access     cmbObj.enabled = true   展開 
        '*.accdb access    cmbObj.enabled = true   展開 
        '*.*    DOSコマンド  cmbObj.enabled = false  既存 

        If UsrPath.Text = DEF_FILEPATH Or UsrPath.Text = "" Then
            ' An empty or placeholder path opens the file dialog first; the second check stops
            ' here when the dialog was cancelled.
            btnFileOpen_Click(sender, e)
        End If
        If UsrPath.Text = DEF_FILEPATH Or UsrPath.Text = "" Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        objFileSys = CreateObject("Scripting.FileSystemObject")

        ' The extension is compared in lower case, so BOOK.XLS takes this branch; anything other
        ' than the four listed extensions goes to the text branch.
        If LCase(objFileSys.GetExtensionName(UsrPath.Text)) = "xls" Or LCase(objFileSys.GetExtensionName(UsrPath.Text)) = "xlsm" Then
            cmbObj.Enabled = True

            subObjExcel()

            ' -1 means the combo was just refilled or is empty. Index 0 selects the first
            ' component, while an empty combo clears the listing and returns focus to the path
            ' box. A surviving selection falls through to the common end.
            If cmbObj.SelectedIndex = -1 Then
                If cmbObj.Items.Count >= 1 Then
                    cmbObj.Focus()
                    cmbObj.SelectedIndex = 0
                Else
                    Call bClear()
                    cmbObj.Items.Clear()
                    cmbObj.Enabled = False
                    UsrPath.Focus()
                    UsrPath.SelectAll()
                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        ElseIf LCase(objFileSys.GetExtensionName(UsrPath.Text)) = "mdb" Or LCase(objFileSys.GetExtensionName(UsrPath.Text)) = "accdb" Then
            cmbObj.Enabled = True

            Call subObjAccess()

            ' subObjAccess clears the combo only when it actually reloads, so a cached call keeps
            ' the selection and skips this block.
            If cmbObj.SelectedIndex = -1 Then
                If cmbObj.Items.Count >= 1 Then
                    cmbObj.Focus()
                    cmbObj.SelectedIndex = 0
                Else
                    Call bClear()
                    cmbObj.Items.Clear()
                    cmbObj.Enabled = False
                    UsrPath.Focus()
                    UsrPath.SelectAll()
                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        Else
            'DOSコマンドバッチのケース
            cmbObj.Items.Clear()
            ' A text file has no components, so the combo is emptied and disabled; a False result
            ' means srcListShow has already shown the error, and the listing is then cleared.
            cmbObj.Enabled = False
            If srcListShow() = False Then
                Call bClear()
                UsrPath.Focus()
                UsrPath.SelectAll()
            End If
        End If

        objFileSys = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

    ''' <summary>
    ''' Reads the file twice with the chosen encoding: first to count lines for the FileData array
    ''' and the progress range, then to fill FileData and the list view. Returns True on success or
    ''' when the key matches; in that case nothing is touched, and the GoTo skips BeginUpdate, so no
    ''' EndUpdate is owed. Returns False after any exception, which is shown in a message box.
    ''' </summary>
    Private Function srcListShow() As Boolean
        Dim blnRet As Boolean = False
        Dim i As Integer
        Dim j As Integer = 0
        Dim strWork As String = ""
        Dim intWork2 As Integer = 0

        Dim chkData As System.IO.StreamReader = Nothing
        Dim cntLine As Integer = 0
        Dim strData As String
        Dim FileLine As Integer = 0
        Dim intAreaflg As Integer = 0
        Dim comStart As Integer = 0
        Dim objForm As frmPrcess = Nothing
        Try
            strWork = strAreaStart & udpShowKbn.ToString & udpEncdKbn.ToString & strAreaEnd _
                                        & UsrPath.Text _
                                        & Format(System.IO.File.GetLastWriteTime(UsrPath.Text), "yyyy/MM/dd HH:mm:ss")
            '2度同じオブジェクトを読まない
            If mstrFileChk = strWork Then
                blnRet = True
                GoTo funcReturn
            End If

            objForm = New frmPrcess
            objForm.udpNewRange = 0
            objForm.udpPrcName = "ファイル読込み"

            'データ出力
            srclist.BeginUpdate() 'ビュー更新

            'ソースリストのクリア
            Call bClear()

            mstrFileChk = strWork

            ' The header gets the name after the last backslash plus the last-write time, so
            ' C:\w\run.bat gives "run.bat [更新日: ...]". Without a backslash, LastIndexOf is -1 and
            ' the whole path is used.
            srclist.Columns(1).Text = UsrPath.Text.Substring(UsrPath.Text.LastIndexOf("\") + 1, Len(UsrPath.Text) - (UsrPath.Text.LastIndexOf("\") + 1)) & " [更新日: " & System.IO.File.GetLastWriteTime(UsrPath.Text) & "]"

            ' Codes 0 to 5 pick the encoding and any other value falls back to the system default;
            ' the StreamReader(path, encoding) constructor still follows a byte-order mark when
            ' the file has one.
            Select Case udpEncdKbn
                Case 0 'デフォルト/使用PCのシステムデフォルト文字コードを採用
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.Default)
                Case 1 'ShiftJIS
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("shift-jis"))
                Case 2 'UTF-8/ASCIIコードに互換性があり、中国語、韓国語用にコードポイントが規定されているUnicode形式
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("utf-8"))
                Case 3 'Unicode
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("utf-16"))
                Case 4 'ISO-2022-JP/シングルバイト英数記号と制御文字はシフト前の状態で、シングルバイトカナと漢字を含めたワイドバイト文字はシフト後の状態で送られるシフトJIS形式 (JIS系漢字コード)
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("iso-2022-jp"))
                Case 5 '主にUNIXシステムで使用されるEUC形式 (JIS系漢字コード)
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("euc-jp"))
                Case Else
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.Default)
            End Select

            'ファイルレコード数取得
            FileLine = 0
            If udpShowKbn = 0 Then
                'サンプル用 区切りファイルはシートごとにまとめて
                'Attributeのb行目より新しい名前が設定されている場合は
                '次のシートのデータのため飛ばす。
                While chkData.Peek() > -1
                    strData = chkData.ReadLine()
                    If Trim(strData.Replace(vbTab, Space(1)).ToUpper()).StartsWith("ATTRIBUTE") Then
                        intWork2 = intWork2 + FileLine + 1
                        FileLine = 0
                    Else
                        FileLine = FileLine + 1
                    End If
                End While
            Else
                '行単位全件
                While chkData.Peek() > -1
                    chkData.ReadLine()
                    FileLine = FileLine + 1
                End While
            End If

            '×2はヘッダ付加のため
            objForm.udpmaxrange = (FileLine * 2) + intWork2
            ' For that example the range is 5 × 2 + 5 = 15: skipped lines count once, and kept
            ' lines count once when read and once when listed.
            objForm.Show()

            ' The first reader is at end of file, so a new one with the same encoding is opened to
            ' read from the start.
            chkData.Dispose()

            Select Case udpEncdKbn
                Case 0 'デフォルト/使用PCのシステムデフォルト文字コードを採用
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.Default)
                Case 1 'ShiftJIS
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("shift-jis"))
                Case 2 'UTF-8/ASCIIコードに互換性があり、中国語、韓国語用にコードポイントが規定されているUnicode形式
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("utf-8"))
                Case 3 'Unicode
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("utf-16"))
                Case 4 'ISO-2022-JP/シングルバイト英数記号と制御文字はシフト前の状態で、シングルバイトカナと漢字を含めたワイドバイト文字はシフト後の状態で送られるシフトJIS形式 (JIS系漢字コード)
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("iso-2022-jp"))
                Case 5 '主にUNIXシステムで使用されるEUC形式 (JIS系漢字コード)
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.GetEncoding("euc-jp"))
                Case Else
                    chkData = New System.IO.StreamReader(UsrPath.Text, System.Text.Encoding.Default)
            End Select

            'ファイル読込み
            If lngPartAreaKbn = 0 Then
                intAreaflg = 1   '全体
            Else
                intAreaflg = 0   '部分
            End If
            ' The upper bound FileLine - 1 fits exactly the kept lines, and 0 lines gives an empty
            ' array. Both passes must see the same lines, or j runs past the array.
            ReDim FileData(FileLine - 1)
            While chkData.Peek() > -1
                strData = chkData.ReadLine()
                ' The first intWork2 lines, through the last ATTRIBUTE line, are only counted for
                ' progress.
                If cntLine < intWork2 Then
                    cntLine = cntLine + 1
                Else
                    If lngPartAreaKbn = 1 Then
                        '確認追加 ﾜｰｸｼｰﾄの中でのみ使用可。
                        If intAreaflg = 0 Then
                            '部分指定だった場合
                            '指定開始ラインの罫線の位置の検索
                            '** 例) 'xxxx     {=oRule.addKBN("Dim","L")}************
                            If InStr(strData, strAreaStart, CompareMethod.Text) <> 0 Then
                                intAreaflg = 1
                            End If
                        Else
                            '指定終了ラインの罫線の位置の検索
                            '** 例) 'xxxx     {=oRule.addKBN("End","D")}************
                            If InStr(strData, strAreaEnd, CompareMethod.Text) <> 0 Then
                                intAreaflg = 0
                            End If
                        End If
                    End If

                    FileData(j).strFileBuff = strData
                    ' comStart here only tells empty or space-only lines apart. Getsrc2 then
                    ' overwrites it with the comment's start, so Mid below yields the comment from
                    ' its apostrophe, or "" when there is none.
                    comStart = Trim(strData).Count
                    If comStart = 0 Then
                        '空欄行のケース
                        FileData(j).src = ""
                        FileData(j).strFileBuff_Ta = ""
                        FileData(j).comment = ""
                    Else
                        '通常ケース
                        FileData(j).src = Getsrc2(strData, comStart)
                        FileData(j).strFileBuff_Ta = Replace(strData, vbTab, Space(1))
                        FileData(j).comment = Mid(strData, comStart)
                    End If
                    FileData(j).intAreaflg = intAreaflg
                    j = j + 1
                End If
                ' Progress counts skipped lines plus stored lines.
                objForm.udpNewRange = cntLine + j
            End While

            ' Item text is the 1-based position among stored lines, so in mode 0 numbering
            ' restarts after the last ATTRIBUTE line. The sub-items hold the tab-free text, the
            ' normalised source, the comment and the area flag. Items(i) is the item just added
            ' only if the list starts empty.
            For i = 0 To FileData.Length - 1
                objForm.udpNewRange = cntLine + j + i
                srclist.Items.Add(CStr(i + 1))
                srclist.Items(i).SubItems.Add(FileData(i).strFileBuff_Ta)
                srclist.Items(i).SubItems.Add(FileData(i).src)
                srclist.Items(i).SubItems.Add(FileData(i).comment)
                srclist.Items(i).SubItems.Add(CStr(FileData(i).intAreaflg))
            Next i

            chkData.Dispose()

            '振分け対応

            If srclist.Items.Count() = 0 Then
                srclist.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize) '列幅をヘッダーサイズに合わせる
            Else
                srclist.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent) '列幅を項目内容に合わせる
            End If
            ' The search button is enabled only when an area item other than the first is selected
            ' and its second column has text; it is never disabled here.
            If lstArea.SelectedItems.Count > 0 Then
                '指定されていた場合
                If lstArea.Items(lstArea.SelectedIndices(0)).SubItems(1).Text <> "" _
                    And lstArea.SelectedIndices(0) > 0 Then
                    btnAreaSeek.Enabled = True '検索ボタン
                End If
            End If

            srclist.EndUpdate() 'ビュー更新
            objForm.Dispose()
            blnRet = True
        Catch excp As Exception
            ' The reader is Nothing when the failure came before it was opened.
            If chkData Is Nothing Then
            Else
                chkData.Dispose()
            End If
            ' The list is released and the progress form closed, as on success.
            srclist.EndUpdate()
            If Not IsNothing(objForm) Then objForm.Dispose()
            MsgBox(excp.Message)
        End Try
funcReturn:
        ' Single exit for both the cached and the normal path.
        srcListShow = blnRet
    End Function

#End Region
End Class
