''' <summary>
''' Builds a formatted unit-test sheet in a new Excel workbook from the rows of a DataGridView and
''' leaves Excel open for the user. psubOutputSpreadToExcel is the only public entry point: it fills
''' a string array with the header (createUTSheetHeader) and the grid rows, writes the array to
''' A1:J(5+n) in one assignment, then decorates the sheet in a fixed order: merges, borders, fonts
''' and sizes, and finally the title-row treatment. The title-row step must run last, because it
''' reads the written cell text and removes borders that the border step drew. Excel is driven by
''' late binding through Object variables, so the Excel enumeration values are kept here as local
''' constants. Every step catches its own exceptions and shows them in a message box instead of
''' throwing them on to the caller.
''' </summary>
Public Class cmnExcel

#Region "定数定義"
    ''' <summary>
    ''' Sheet layout: header rows 1 to 5 hold the title, the file, project and company fields and
    ''' the two column-heading rows, and the detail rows start at row 6. The table spans columns A
    ''' to J (10 columns), which also sets the width of the temporary array.
    ''' </summary>
    Private Const cHEADROW As Integer = 5 'シート開始行
    Private Const cHEADCOL As Integer = 10 'シート開始列

    '罫線タイプ
    Private Const cBOTTOM_NORMAL As Integer = 1
    Private Const cLEFT_NORMAL As Integer = 2
    Private Const cRIGHT_NORMAL As Integer = 3
    Private Const cTOP_BOLD As Integer = 4
    Private Const cLEFT_BOLD As Integer = 5
    Private Const cRIGHT_BOLD As Integer = 6
    Private Const cRIGHT_NONE As Integer = 7
#End Region

#Region "定数定義(EXCELVBAで使用する定数)"
    ''' <summary>
    ''' These copy the Excel object model enumeration values, so the late-bound calls can use them
    ''' without an interop reference.
    ''' </summary>
    Private Const xlDiagonalDown = 5
    Private Const xlDiagonalUp = 6
    Private Const xlEdgeBottom = 9
    Private Const xlEdgeLeft = 7
    Private Const xlEdgeRight = 10
    Private Const xlEdgeTop = 8
    Private Const xlContinuous = 1
    Private Const xlLineStyleNone = -4142
    Private Const xlThin = 2
    Private Const xlMedium = -4138
    Private Const xlColorIndexAutomatic = -4105
    Private Const xlHAlignCenter = -4108
    Private Const xlHAlignLeft = -4131
    Private Const xlVAlignCenter = -4108
    Private Const xlVAlignTop = -4160
#End Region


    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   スプレッドの内容をエクセルに出力します。
    ''' </summary>
    ''' <param name="in_spd">スプレッド</param>
    ''' --------------------------------------------------------------------------
    Public Sub psubOutputSpreadToExcel(ByVal in_spd As DataGridView, _
                                       ByVal in_strFileName As String, _
                                       ByVal in_strProName As String, _
                                       ByVal in_strComName As String, _
                                       ByVal in_ProdctFlg As Integer)

        Dim intLoopRow As Integer     'ループ行
        Dim intRowCnt As Integer      '行数
        Dim intColCnt As Integer      '列数

        'エクセルBook作成
        Dim xlApp As Object                 'Excelアプリケーション
        Dim xlBook As Object                'Excel作成用オブジェクト
        Dim xlBooks As Object               '作成したシート群用オブジェクト
        Dim xlSheets As Object              '追加したシート
        Dim xlSheet As Object               'シート用オブジェクト
        Dim xlRange As Object               'Excelシートのレンジ

        Try
            ' intRowCnt sets both the array height and every row range used by the later
            ' formatting steps.
            intRowCnt = in_spd.RowCount '行数取得
            intColCnt = in_spd.ColumnCount '列数取得

            ' With flag 94343, output stops at 12 grid rows. Example: a 30-row grid gives
            ' intRowCnt = 12, so the loop below writes 11 data rows and a fixed notice in the
            ' 12th.
            If in_ProdctFlg = 94343 Then
                If intRowCnt >= 12 Then
                    intRowCnt = 12
                End If
            End If

            Dim arrstrValue As String(,) = Nothing
            ' The array upper bounds are inclusive, so n grid rows give (5+n) x 10 elements. For n
            ' = 3 that is an 8 x 10 array, which is exactly the A1:J8 range written later.
            ReDim arrstrValue(cHEADROW + intRowCnt - 1, cHEADCOL - 1)   'テンポラリ配列初期化

            'テンポラリ配列に出力データを移し変える(列見出し行は特にチェックしないでコピー)
            Call createUTSheetHeader(in_strFileName, in_strProName, in_strComName, arrstrValue)

            For intLoopRow = 0 To intRowCnt - 1 '行分繰り返し
                If in_ProdctFlg = 94343 Then
                    ' Only reached when the row count was capped. The last allowed row gets the
                    ' notice text in column A instead of grid data, and the loop ends there.
                    If intLoopRow = intRowCnt - 1 And intRowCnt >= 12 Then

                        arrstrValue(cHEADROW + intLoopRow, 0) = "評価版の為、以降の試験項目は出力されません。"

                        Exit For
                    End If
                End If

                ' Array row 5 + i becomes sheet row 6 + i, because array indexes start at 0 and
                ' Excel rows and columns start at 1. Column A holds the item number as text, and
                ' subSetProcTitle later reads that text back.
                arrstrValue(cHEADROW + intLoopRow, 0) = CStr(in_spd.Item(0, intLoopRow).Value) '項目番号

                ' A numeric item number marks a test row: its column G shows grid column 6 plus
                ' one, so a stored 0 is written as "1". A non-numeric item number marks a title
                ' row, and its G cell is left empty.
                If IsNumeric(in_spd.Item(0, intLoopRow).Value) Then
                    arrstrValue(cHEADROW + intLoopRow, 6) = CStr(in_spd.Item(6, intLoopRow).Value + 1)    'No.
                Else
                    arrstrValue(cHEADROW + intLoopRow, 6) = Nothing    'No.
                End If

                ' Grid columns 2 and 3 go to array columns 2 and 4 (sheet C and E). These are the
                ' top-left cells of the C:D and E:F pairs that subMergeCells merges on each detail
                ' row, so array columns 3 and 5 stay empty.
                arrstrValue(cHEADROW + intLoopRow, 1) = CStr(in_spd.Item(1, intLoopRow).Value)  '試験項目
                arrstrValue(cHEADROW + intLoopRow, 2) = CStr(in_spd.Item(2, intLoopRow).Value)  '確認条件
                arrstrValue(cHEADROW + intLoopRow, 4) = CStr(in_spd.Item(3, intLoopRow).Value)  '確認項目（予定結果）: E列(E:F結合の左上)
            Next

            'Workbookオブジェクトを作成してワークシート追加
            xlApp = CreateObject("Excel.Application")
            xlBooks = xlApp.Workbooks
            xlBook = xlBooks.Add
            xlSheets = xlBook.Worksheets
            xlSheet = xlSheets.Item(1)
            xlRange = xlSheet.Range("A1")

            xlBooks = xlApp.Workbooks
            ' Screen updating and visibility stay off while the sheet is filled and formatted.
            ' They are switched back on only at the end of a successful run.
            xlApp.ScreenUpdating = False
            xlApp.Visible = False
            xlSheets = xlBook.Worksheets
            xlSheet = xlSheets.Item(1)
            xlSheet.Name = "単体試験"
            ' The target range must have the same shape as the array, 5 + intRowCnt rows by
            ' cHEADCOL columns. Assigning the 2-D array fills all cells in one call, and array
            ' elements left as Nothing become empty cells.
            xlRange = xlSheet.Range(xlSheet.Cells(1, 1), xlSheet.Cells(cHEADROW + intRowCnt, cHEADCOL))
            xlRange.Value = arrstrValue

            'セルの結合・ボーダー等の装飾
            Call subMergeCells(xlSheet, intRowCnt)      'セル結合
            Call subSetLine(xlSheet, intRowCnt)         '罫線
            Call subSetFormat(xlSheet, intRowCnt)       '書式・フォント設定
            Call subSetProcTitle(xlSheet, intRowCnt, False)        '処理項目設定

            'エクセルを表示
            xlApp.Application.DisplayAlerts = True
            xlApp.ScreenUpdating = True
            xlApp.ActiveWindow.Zoom = 75
            ' Excel is made visible and left running with the unsaved workbook for the user. If an
            ' exception occurs first, the catch only shows its message, and the Excel instance
            ' stays hidden.
            xlApp.visible = True

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Clearing these variables only drops this method's references to the COM objects. It
            ' does not close Excel or the workbook.
            xlRange = Nothing
            xlSheet = Nothing
            xlSheets = Nothing
            xlBook = Nothing
            xlBooks = Nothing
            xlApp = Nothing
        End Try

    End Sub

    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   ヘッダー情報をエクセルファイルに書き出します。
    ''' </summary>
    ''' --------------------------------------------------------------------------
    Private Sub createUTSheetHeader(ByVal in_strFileName As String, _
                                    ByVal in_strProName As String, _
                                    ByVal in_strComName As String, _
                                    ByRef io_strData As String(,))

        ' Writes into the caller's array using 0-based indexes, so element (r, c) ends up in sheet
        ' cell (r+1, c+1). Array row 2 (sheet row 3) is left blank as a spacer.
        Try
            ' The title goes to A1, which subMergeCells merges over A1:C2 and subSetFormat sets to
            ' 18 pt.
            io_strData(0, 0) = "VB 単体試験項目表"
            io_strData(0, 3) = "ファイル名"
            io_strData(0, 5) = "プロジェクト名"
            io_strData(0, 7) = "会社名"

            ' The three supplied values go under their labels in sheet row 2, at D, F and H. These
            ' are the left cells of the merged D:E, F:G and H:J blocks.
            io_strData(1, 3) = in_strFileName
            io_strData(1, 5) = in_strProName
            io_strData(1, 7) = in_strComName

            ' Column headings go in sheet row 4 and are merged down into row 5. The exception is
            ' "試験結果" in H4, which is merged across H4:J4 and has three sub-headings in H5 to J5.
            ' The vbLf below gives a line break inside the G4 cell.
            io_strData(3, 0) = "項目番号"
            io_strData(3, 1) = "試験項目"
            io_strData(3, 2) = "確認条件"
            io_strData(3, 4) = "確認項目(予想結果)"
            io_strData(3, 6) = "確認" & vbLf & "項目行"
            io_strData(3, 7) = "試験結果"

            io_strData(4, 7) = "年月日"
            io_strData(4, 8) = "判定"
            io_strData(4, 9) = "確認者"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   エクセルのセル結合をする
    ''' </summary>
    ''' --------------------------------------------------------------------------
    Private Sub subMergeCells(ByVal in_xlSheet As Object, _
                              ByVal in_intRowCnt As Integer)

        Dim intLoop As Integer

        Try
            'ファイル名・プロジェクト名・会社名(見出し)
            in_xlSheet.Range(in_xlSheet.Cells(1, 4), in_xlSheet.Cells(1, 5)).MergeCells = True
            in_xlSheet.Range(in_xlSheet.Cells(1, 6), in_xlSheet.Cells(1, 7)).MergeCells = True
            in_xlSheet.Range(in_xlSheet.Cells(1, 8), in_xlSheet.Cells(1, 10)).MergeCells = True

            'タイトル
            in_xlSheet.Range(in_xlSheet.Cells(1, 1), in_xlSheet.Cells(2, 3)).MergeCells = True

            'ファイル名・プロジェクト名・会社名(値)
            in_xlSheet.Range(in_xlSheet.Cells(2, 4), in_xlSheet.Cells(2, 5)).MergeCells = True
            in_xlSheet.Range(in_xlSheet.Cells(2, 6), in_xlSheet.Cells(2, 7)).MergeCells = True
            in_xlSheet.Range(in_xlSheet.Cells(2, 8), in_xlSheet.Cells(2, 10)).MergeCells = True

            '項目番号
            in_xlSheet.Range(in_xlSheet.Cells(4, 1), in_xlSheet.Cells(5, 1)).MergeCells = True
            '試験項目
            in_xlSheet.Range(in_xlSheet.Cells(4, 2), in_xlSheet.Cells(5, 2)).MergeCells = True
            '確認条件
            in_xlSheet.Range(in_xlSheet.Cells(4, 3), in_xlSheet.Cells(5, 4)).MergeCells = True
            '確認項目(予定結果)
            in_xlSheet.Range(in_xlSheet.Cells(4, 5), in_xlSheet.Cells(5, 6)).MergeCells = True
            '確認項目行
            in_xlSheet.Range(in_xlSheet.Cells(4, 7), in_xlSheet.Cells(5, 7)).MergeCells = True
            '試験結果
            in_xlSheet.Range(in_xlSheet.Cells(4, 8), in_xlSheet.Cells(4, 10)).MergeCells = True

            '確認条件・確認項目(明細行)
            For intLoop = 1 To in_intRowCnt
                ' Detail rows start at sheet row 6, so intLoop = 1 is row 6. Each row merges C:D
                ' and E:F to match the two wide text columns filled from array columns 2 and 4.
                in_xlSheet.Range(in_xlSheet.Cells(5 + intLoop, 3), in_xlSheet.Cells(5 + intLoop, 4)).MergeCells = True
                in_xlSheet.Range(in_xlSheet.Cells(5 + intLoop, 5), in_xlSheet.Cells(5 + intLoop, 6)).MergeCells = True
            Next

        Catch ex As Exception
            MsgBox("subMergeCells:" + ex.Message)
        Finally
            ' in_xlSheet is passed ByVal, so setting it to Nothing clears only this method's copy.
            ' The caller's sheet reference stays in use for the next formatting step.
            in_xlSheet = Nothing
        End Try
    End Sub

    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   エクセルのシートの罫線を設定する。
    ''' </summary>
    ''' --------------------------------------------------------------------------
    Private Sub subSetLine(ByVal in_xlSheet As Object, _
                           ByVal in_intRowCnt As Integer)

        Dim intStartCol As Integer          'ループ用カウンタ

        Try
            'ヘッダー行(上・太)
            intStartCol = 1

            ' Here intStartCol counts rows, not columns. Rows 1 to 3 each get a thick top edge
            ' over D:J, so the third line closes the bottom of the file, project and company
            ' block.
            Do While intStartCol <= 3
                subLineWrite(4, in_xlSheet.Range(in_xlSheet.Cells(intStartCol, 4), in_xlSheet.Cells(intStartCol, 10)))  '罫線(上・太)
                intStartCol = intStartCol + 1
            Loop

            ' Borders on a multi-cell range draw only the outer edge of that range. Here that
            ' gives thick vertical lines to the right of the title block (C) and of the whole
            ' header block (J), over rows 1 to 2.
            subLineWrite(6, in_xlSheet.Range(in_xlSheet.Cells(1, 3), in_xlSheet.Cells(2, 3)))  '罫線(右・太)
            subLineWrite(6, in_xlSheet.Range(in_xlSheet.Cells(1, 10), in_xlSheet.Cells(2, 10)))  '罫線(右・太)
            ' Thin lines right of columns E and G separate the merged file-name, project-name and
            ' company-name pairs.
            subLineWrite(3, in_xlSheet.Range(in_xlSheet.Cells(1, 5), in_xlSheet.Cells(2, 5)))   '罫線(右・細)
            subLineWrite(3, in_xlSheet.Range(in_xlSheet.Cells(1, 7), in_xlSheet.Cells(2, 7)))  '罫線(右・細)

            '列見出し行(上・太)
            intStartCol = 4
            ' Thick top edges on rows 4, 5 and 6 across A:J. Row 4's line tops the heading, and
            ' row 6's line divides the heading from the detail rows. Row 5's line shows only where
            ' the cells are not merged vertically, which is under H:J.
            Do While intStartCol <= 6
                subLineWrite(4, in_xlSheet.Range(in_xlSheet.Cells(intStartCol, 1), in_xlSheet.Cells(intStartCol, 10)))   '罫線(上・太)
                intStartCol = intStartCol + 1
            Loop

            ' Thick outer lines go on the left of A and the right of J for the two heading rows.
            ' The loop below adds thin dividers on the left of columns B to J.
            subLineWrite(5, in_xlSheet.Range(in_xlSheet.Cells(4, 1), in_xlSheet.Cells(5, 1)))   '罫線(左・太)
            subLineWrite(6, in_xlSheet.Range(in_xlSheet.Cells(4, 10), in_xlSheet.Cells(5, 10)))   '罫線(右・太)

            For intStartCol = 2 To 10
                subLineWrite(2, in_xlSheet.Range(in_xlSheet.Cells(4, intStartCol), in_xlSheet.Cells(5, intStartCol)))  '罫線(左・細)
            Next

            ' The thin line under the merged H4:J4 cell sets the 試験結果 heading apart from its three
            ' sub-headings.
            subLineWrite(1, in_xlSheet.Range(in_xlSheet.Cells(4, 8), in_xlSheet.Cells(4, 10)))    '試験結果(下・細)

            '明細行
            For intStartCol = 6 To 5 + in_intRowCnt
                ' Each detail row, from row 6 to row 5 + n, gets a thin bottom line across A:J.
                subLineWrite(1, in_xlSheet.Range(in_xlSheet.Cells(intStartCol, 1), in_xlSheet.Cells(intStartCol, 10)))   '罫線(下・細)
            Next

            ' One thin line runs down the left of column A over all detail rows. The loop below
            ' then draws a thin right edge for each column A to J over the same rows, which gives
            ' the vertical grid.
            subLineWrite(2, in_xlSheet.Range(in_xlSheet.Cells(6, 1), in_xlSheet.Cells(5 + in_intRowCnt, 1)))    '罫線(左・細)

            For intStartCol = 1 To 10
                subLineWrite(3, in_xlSheet.Range(in_xlSheet.Cells(6, intStartCol), in_xlSheet.Cells(5 + in_intRowCnt, intStartCol)))    '罫線(右・細)
            Next

        Catch ex As Exception
            MsgBox("subSetLine:" + ex.Message)
        Finally
            in_xlSheet = Nothing
        End Try
    End Sub

    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   エクセルシートのセルの装飾をする
    ''' </summary>
    ''' --------------------------------------------------------------------------
    Private Sub subSetFormat(ByVal in_xlSheet As Object, _
                             ByVal in_intRowCnt As Integer)

        ' Later blocks override earlier ones on shared cells. Rows 1 to 5 and the detail rows are
        ' aligned first, then columns A, G and H:J are centered again over all rows, and last the
        ' title cell A1 is set to left alignment at 18 pt.
        Try

            'いったん全テキストセンタリングにつなげる
            With in_xlSheet.Range(in_xlSheet.Rows(1), in_xlSheet.Rows(5))
                'フォント名・サイズ
                .Font.Name = "ＭＳ Ｐゴシック"
                .Font.Size = 9

                'セルを中央揃えにする
                .HorizontalAlignment = xlHAlignCenter
                .VerticalAlignment = xlVAlignCenter
            End With

            '処理項目
            With in_xlSheet.Range(in_xlSheet.Rows(6), in_xlSheet.Rows(5 + in_intRowCnt))
                ' Detail rows are 15 pt high with left and top alignment. subSetProcTitle later
                ' sets title rows to 11.25 pt.
                .RowHeight = 15
                'フォント名・サイズ
                .Font.Name = "ＭＳ Ｐゴシック"
                .Font.Size = 9

                'セルを左寄せ、上寄せ
                .HorizontalAlignment = xlHAlignLeft
                .VerticalAlignment = xlVAlignTop
            End With

            'タイトル
            With in_xlSheet.Range(in_xlSheet.Rows(1), in_xlSheet.Rows(3))
                .RowHeight = 12
            End With

            '列見出し行
            With in_xlSheet.Range(in_xlSheet.Rows(4), in_xlSheet.Rows(5))
                .RowHeight = 20.25
            End With

            '項目番号
            With in_xlSheet.Range(in_xlSheet.Columns(1), in_xlSheet.Columns(1))
                ' The item-number column is centered, which overrides the left alignment set for
                ' the detail rows above.
                .ColumnWidth = 6
                .HorizontalAlignment = xlHAlignCenter
                .VerticalAlignment = xlVAlignCenter
            End With

            '試験項目
            With in_xlSheet.Range(in_xlSheet.Columns(2), in_xlSheet.Columns(2))
                .ColumnWidth = 29.65
            End With

            '確認条件
            With in_xlSheet.Range(in_xlSheet.Columns(3), in_xlSheet.Columns(3))
                .ColumnWidth = 11.5
            End With

            '確認条件
            With in_xlSheet.Range(in_xlSheet.Columns(4), in_xlSheet.Columns(4))
                .ColumnWidth = 18.15
            End With

            '確認項目(予定結果)
            With in_xlSheet.Range(in_xlSheet.Columns(5), in_xlSheet.Columns(5))
                .ColumnWidth = 8.32
            End With

            '確認項目(予定結果)
            With in_xlSheet.Range(in_xlSheet.Columns(6), in_xlSheet.Columns(6))
                .ColumnWidth = 20.33
            End With

            '確認項目行
            With in_xlSheet.Range(in_xlSheet.Columns(7), in_xlSheet.Columns(7))
                .ColumnWidth = 6.13
                .HorizontalAlignment = xlHAlignCenter
                .VerticalAlignment = xlVAlignCenter
            End With

            '試験結果
            With in_xlSheet.Range(in_xlSheet.Columns(8), in_xlSheet.Columns(10))
                .ColumnWidth = 8.38
                .HorizontalAlignment = xlHAlignCenter
                .VerticalAlignment = xlVAlignCenter
            End With

            '試験結果-年月日
            With in_xlSheet.Range(in_xlSheet.Cells(6, 8), in_xlSheet.Cells(5 + in_intRowCnt, 8))
                ' Only the detail cells under 年月日 (column H) get the month/day format.
                ' NumberFormatLocal reads the format string in the user's locale conventions.
                .NumberFormatLocal = "m/d"
            End With

            '表題
            With in_xlSheet.Range(in_xlSheet.Cells(1, 1), in_xlSheet.Cells(1, 1))
                ' A1 is the top-left cell of the merged A1:C2 title area, so its font size and
                ' alignment apply to the whole title.
                .Font.Size = 18
                .HorizontalAlignment = xlHAlignLeft
            End With

        Catch ex As Exception
            MsgBox("subSetFormat:" + ex.Message)
        Finally
            in_xlSheet = Nothing
        End Try
    End Sub

    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   処理内容のタイトル行を設定する
    ''' </summary>
    ''' <remarks>
    '''   項目番号が数値でない行をタイトル行として書式を設定する
    ''' </remarks>
    ''' --------------------------------------------------------------------------
    Private Sub subSetProcTitle(ByVal in_xlSheet As Object, _
                                 ByVal in_intRowCnt As Integer, _
                                 ByVal in_blnChangePage As Boolean)

        Dim intLoopRow As Integer   'シートのループ行
        Dim intLoopCol As Integer   'シートのループ列
        Dim intCount As Integer     '数値判断用変数
        Dim intCntChangPage As Integer

        Try

            intCntChangPage = 0

            ' Checks each detail row written by the main method, from sheet row 6 to row 5 + n.
            For intLoopRow = 6 To 5 + in_intRowCnt
                ' Reads the displayed text of column A. Any row whose item number does not parse
                ' as an Integer is treated as a title row, and this includes rows with an empty
                ' item number. Example: "1" stays a test row, while a heading word becomes a title
                ' row.
                If Not Integer.TryParse(in_xlSheet.Cells(intLoopRow, 1).text, intCount) Then
                    With in_xlSheet.Range(in_xlSheet.Rows(intLoopRow), in_xlSheet.Rows(intLoopRow))
                        .RowHeight = 11.25
                        .HorizontalAlignment = xlHAlignLeft
                    End With

                    For intLoopCol = 1 To 9
                        subLineWrite(7, in_xlSheet.Range(in_xlSheet.Cells(intLoopRow, intLoopCol), in_xlSheet.Cells(intLoopRow, intLoopCol)))  '罫線(線無し)
                    Next

                    intCntChangPage = intCntChangPage + 1
                End If
            Next

        Catch ex As Exception
            MsgBox("subSetProcTitle:" + ex.Message)
        Finally
            in_xlSheet = Nothing
        End Try
    End Sub

    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   エクセルシートの罫線を設定するサブルーチン
    ''' </summary>
    ''' --------------------------------------------------------------------------
    Private Sub subLineWrite(ByVal in_intLineSide As Integer, _
                             ByVal in_objTargetObj As Object)

        Try
            ' Borders(edge) on a range changes only that outer edge of the range. A code that
            ' matches no Case changes nothing.
            Select Case in_intLineSide

                Case cBOTTOM_NORMAL
                    ' Codes 1 to 3 draw thin continuous lines and codes 4 to 6 draw medium (thick)
                    ' lines, all in the automatic color.
                    With in_objTargetObj.Borders(xlEdgeBottom)
                        .LineStyle = xlContinuous
                        .Weight = xlThin
                        .ColorIndex = xlColorIndexAutomatic
                    End With
                Case cLEFT_NORMAL
                    With in_objTargetObj.Borders(xlEdgeLeft)
                        .LineStyle = xlContinuous
                        .Weight = xlThin
                        .ColorIndex = xlColorIndexAutomatic
                    End With
                Case cRIGHT_NORMAL
                    With in_objTargetObj.Borders(xlEdgeRight)
                        .LineStyle = xlContinuous
                        .Weight = xlThin
                        .ColorIndex = xlColorIndexAutomatic
                    End With
                Case cTOP_BOLD
                    With in_objTargetObj.Borders(xlEdgeTop)
                        .LineStyle = xlContinuous
                        .Weight = xlMedium
                        .ColorIndex = xlColorIndexAutomatic
                    End With
                Case cLEFT_BOLD
                    With in_objTargetObj.Borders(xlEdgeLeft)
                        .LineStyle = xlContinuous
                        .Weight = xlMedium
                        .ColorIndex = xlColorIndexAutomatic
                    End With
                Case cRIGHT_BOLD
                    With in_objTargetObj.Borders(xlEdgeRight)
                        .LineStyle = xlContinuous
                        .Weight = xlMedium
                        .ColorIndex = xlColorIndexAutomatic
                    End With
                ' Code 7 only removes the right edge and leaves weight and color untouched.
                ' subSetProcTitle uses it to erase lines drawn by subSetLine.
                Case cRIGHT_NONE
                    With in_objTargetObj.Borders(xlEdgeRight)
                        .LineStyle = xlLineStyleNone
                    End With
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            in_objTargetObj = Nothing
        End Try

    End Sub

End Class
