''' <summary>
''' Builds a unit-test item sheet in a new, late-bound Excel workbook from the rows of a
''' DataGridView. psubOutputSpreadToExcel is the only public entry point. It fills a string array
''' with header text (createUTSheetHeader) and grid values, writes the array to the sheet in one
''' assignment, then runs subMergeCells, subSetLine, subSetFormat and subSetProcTitle in that order.
''' Every border is drawn through subLineWrite, keyed by the c-prefixed border categories.
''' subSetProcTitle must run last because it reads the written cell text and removes borders that
''' subSetLine drew; each helper catches its own errors, so one failed step does not stop the next.
''' </summary>
Public Class cmnExcel2
	'=============================================================================
	'   クラス定数定義
	'=============================================================================
	'// 単体試験項目表座標
	Private Const cHEADROW As Integer = 5
	''' <summary>
	''' The layout is fixed at five header rows above the detail rows (detail starts at sheet row 6)
	''' and ten columns A to J; the data array, the written range and every loop below use these
	''' bounds.
	''' </summary>
	Private Const cHEADCOL As Integer = 10
	'//罫線小分類
	Private Const cBOTTOM_NORMAL As Integer = 1
	''' <summary>
	''' Internal border categories, each an edge plus a weight or no line; only the Select Case in
	''' subLineWrite interprets them, so a new value needs a matching Case there or it draws
	''' nothing.
	''' </summary>
	Private Const cLEFT_NORMAL As Integer = 2
	Private Const cRIGHT_NORMAL As Integer = 3
	Private Const cTOP_BOLD As Integer = 4
	Private Const cLEFT_BOLD As Integer = 5
	Private Const cRIGHT_BOLD As Integer = 6
	Private Const cRIGHT_NONE As Integer = 7
	Private Const cTOP_NONE As Integer = 8
	'//罫線定義追加
	Private Const xlDiagonalDown As Integer = 5
	''' <summary>
	''' Excel enumeration values are declared here because the workbook is reached only through
	''' late-bound Object references, with no Excel type library constants available.
	''' </summary>
	Private Const xlDiagonalUp As Integer = 6
	Private Const xlEdgeBottom As Integer = 9
	Private Const xlEdgeLeft As Integer = 7
	Private Const xlEdgeRight As Integer = 10
	Private Const xlEdgeTop As Integer = 8
	Private Const xlContinuous As Integer = 1
	Private Const xlLineStyleNone As Integer = &HFFFFEFD2
	Private Const xlThin As Integer = 2
	Private Const xlMedium As Integer = &HFFFFEFD6
	Private Const xlColorIndexAutomatic As Integer = &HFFFFEFF7
	Private Const xlHAlignCenter As Integer = &HFFFFEFF4
	Private Const xlHAlignLeft As Integer = &HFFFFEFDD
	Private Const xlVAlignCenter As Integer = &HFFFFEFF4
	Private Const xlVAlignTop As Integer = &HFFFFEFC0

	'==========================================================================
	'   関数名     : psubOutputSpreadToExcel
	'   機能説明   : 一覧の内容を単体試験項目表としてExcelに出力する
	'   備考       : 
	'==========================================================================
	Public Sub psubOutputSpreadToExcel(ByVal in_spd As DataGridView, ByVal in_strFileName As String, ByVal in_strProName As String, ByVal in_strComName As String, ByVal in_ProdctFlg As Integer)
		' Grid column 0 goes to sheet column A, 1 to B, 2 to C, 3 to E, and column 6 plus one to
		' G, while H to J stay empty for the tester to fill in. Errors show in a message box and
		' the Finally drops all COM references; on success Excel is left visible with the new,
		' unsaved workbook open.
		Dim i As Integer
		Dim j As Integer
		Dim intRowCnt As Integer
		Dim strData(,) As String
		Dim xlApp As Object
		Dim xlBooks As Object
		Dim xlBook As Object
		Dim xlRange As Object
		Dim xlSheet As Object
		Dim xlSheetSS As Object

		Try
			intRowCnt = in_spd.RowCount
			j = in_spd.ColumnCount
			'評価版は出力件数を制限
			If in_ProdctFlg = 94343 AndAlso intRowCnt >= 12 Then
				intRowCnt = 12
			End If

			' The zero-based bounds give 5 + intRowCnt rows by 10 columns, exactly the size of the
			' range A1 to column J that receives it later; for 3 rows this is (7, 9), matching
			' A1:J8.
			ReDim strData(cHEADROW + intRowCnt - 1, cHEADCOL - 1)

			' The header fills only array rows 0 to 4, so the detail loop, which starts at index
			' cHEADROW, never overwrites it.
			Call createUTSheetHeader(in_strFileName, in_strProName, in_strComName, strData)

			For i = 0 To intRowCnt - 1
				' Under the cap, the last index (11 when intRowCnt is 12) gets the notice in
				' column A instead of data and the loop ends; this also fires when the grid had
				' exactly 12 rows.
				If in_ProdctFlg = 94343 AndAlso _
					(i = intRowCnt - 1 And intRowCnt >= 12) Then '評価版の場合の追加処理
					strData(cHEADROW + i, 0) = "評価版の為、以降の試験項目は出力されません。"
					Exit For
				End If
				strData(cHEADROW + i, 0) = CStr(in_spd.Item(0, i).Value)
				' Only rows with a numeric item number get a check-item line in column G,
				' incremented by one through late-bound addition (a grid value 3 becomes "4");
				' non-numeric rows leave G empty and are formatted differently by subSetProcTitle.
				If IsNumeric(in_spd.Item(0, i).Value) Then
					strData(cHEADROW + i, 6) = CStr(in_spd.Item(6, i).Value + 1) '確認項目行+1
				Else
					strData(cHEADROW + i, 6) = Nothing
				End If
				strData(cHEADROW + i, 1) = CStr(in_spd.Item(1, i).Value)
				strData(cHEADROW + i, 2) = CStr(in_spd.Item(2, i).Value)
				' Grid column 3 goes to array column 4 (sheet E), the left half of the E:F merge,
				' just as the condition goes to C, the left half of C:D; the merged cells show
				' these left-hand values.
				strData(cHEADROW + i, 4) = CStr(in_spd.Item(3, i).Value)
			Next i

			' CreateObject starts a new Excel instance through COM; every call on it after this
			' point is late-bound.
			xlApp = CreateObject("Excel.Application")
			xlBooks = xlApp.Workbooks
			xlBook = xlBooks.Add
			xlSheetSS = xlBook.Worksheets
			xlSheet = xlSheetSS.Item(1)
			xlRange = xlSheet.Range("A1")
			xlBooks = xlApp.Workbooks
			' Screen updating and visibility stay off while the sheet is built and are switched
			' back on at the end, so the user sees only the finished sheet.
			xlApp.ScreenUpdating = False
			xlApp.Visible = False
			xlSheetSS = xlBook.Worksheets
			xlSheet = xlSheetSS.Item(1)
			xlSheet.Name = "単体試験"

			xlRange = xlSheet.Range(xlSheet.Cells(1, 1), xlSheet.Cells(cHEADROW + intRowCnt, cHEADCOL))
			' Assigning the 2D array to Range.Value writes every cell in one COM call; Nothing
			' entries leave cells empty.
			xlRange.Value = strData

			Call Me.subMergeCells(xlSheet, intRowCnt)			'セル結合
			Call Me.subSetLine(xlSheet, intRowCnt)				'罫線設定
			Call Me.subSetFormat(xlSheet, intRowCnt)			'書式設定
			Call Me.subSetProcTitle(xlSheet, intRowCnt, False)	'重複表示の整理

			xlApp.Application.DisplayAlerts = True
			xlApp.ScreenUpdating = True
			xlApp.ActiveWindow.Zoom = 75
			xlApp.visible = True
		Catch ex As Exception
			MsgBox(ex.Message)
		Finally
			xlRange = Nothing
			xlSheet = Nothing
			xlSheetSS = Nothing
			xlBook = Nothing
			xlBooks = Nothing
			xlApp = Nothing
		End Try
	End Sub
	'==========================================================================
	'   関数名     : createUTSheetHeader
	'   機能説明   : 単体試験のシートヘッダを書き込む
	'   備考       : 
	'==========================================================================
	Private Sub createUTSheetHeader(ByVal in_strFileName As String, ByVal in_strProName As String, ByVal in_strComName As String, ByRef io_strData(,) As String)
		' Indices are zero-based, so (0, 3) is sheet D1 and (3, 0) is A4. Each label sits in the
		' left cell of the range subMergeCells later merges, e.g. the company name at index 7 (H)
		' inside H:J. Row index 2 (sheet row 3) stays blank as a spacer.
		Try
			'ヘッダ部分の作成
			'「VB単体試験項目表」
			io_strData(0, 0) = "VB単体試験項目表"

			' 1行目：ファイル名、プロジェクト名、会社名の見出し
			io_strData(0, 3) = "ファイル名"
			io_strData(0, 5) = "プロジェクト名"
			io_strData(0, 7) = "会社名"

			' 2行目：ファイル名、プロジェクト名、会社名
			io_strData(1, 3) = in_strFileName
			io_strData(1, 5) = in_strProName
			io_strData(1, 7) = in_strComName

			' 4行目：明細の見出し
			' 5行目：試験結果の見出し
			io_strData(3, 0) = "項目番号"
			io_strData(3, 1) = "試験項目"
			io_strData(3, 2) = "確認条件"
			io_strData(3, 4) = "確認項目(予想結果)"
			' The vbLf splits this heading over two lines inside the merged G4:G5 cell.
			io_strData(3, 6) = "確認" & vbLf & "項目行"
			io_strData(3, 7) = "試験結果"

			' Row index 4 (sheet row 5) holds the three result subheadings under the result
			' heading, which spans H4:J4 after merging.
			io_strData(4, 7) = "年月日"
			io_strData(4, 8) = "判定"
			io_strData(4, 9) = "確認者"
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub
	'==========================================================================
	'   関数名     : subMergeCells
	'   機能説明   : セル結合
	'   備考       : 
	'==========================================================================
	Private Sub subMergeCells(ByVal in_xlSheet As Object, ByVal in_intRowCnt As Integer)
		' The merge ranges mirror the header layout from createUTSheetHeader: title A1:C2, label
		' and value pairs in D:E, F:G and H:J of rows 1 and 2, and column headings spanning rows 4
		' and 5. In each merged range only the top-left cell holds a value.
		Dim i As Integer
		Try
			'セル結合
			'横：ファイル名見出し
			in_xlSheet.Range(in_xlSheet.Cells(1, 4), in_xlSheet.Cells(1, 5)).MergeCells = True
			'横：プロジェクト名見出し
			in_xlSheet.Range(in_xlSheet.Cells(1, 6), in_xlSheet.Cells(1, 7)).MergeCells = True
			'横：会社名見出し
			in_xlSheet.Range(in_xlSheet.Cells(1, 8), in_xlSheet.Cells(1, 10)).MergeCells = True
			'タイトル
			in_xlSheet.Range(in_xlSheet.Cells(1, 1), in_xlSheet.Cells(2, 3)).MergeCells = True
			'横：ファイル名
			in_xlSheet.Range(in_xlSheet.Cells(2, 4), in_xlSheet.Cells(2, 5)).MergeCells = True
			'横：プロジェクト名
			in_xlSheet.Range(in_xlSheet.Cells(2, 6), in_xlSheet.Cells(2, 7)).MergeCells = True
			'横：会社名
			in_xlSheet.Range(in_xlSheet.Cells(2, 8), in_xlSheet.Cells(2, 10)).MergeCells = True
			'縦：項目番号
			in_xlSheet.Range(in_xlSheet.Cells(4, 1), in_xlSheet.Cells(5, 1)).MergeCells = True
			'縦：試験項目
			in_xlSheet.Range(in_xlSheet.Cells(4, 2), in_xlSheet.Cells(5, 2)).MergeCells = True
			'確認条件
			in_xlSheet.Range(in_xlSheet.Cells(4, 3), in_xlSheet.Cells(5, 4)).MergeCells = True
			'確認項目(予想結果)
			in_xlSheet.Range(in_xlSheet.Cells(4, 5), in_xlSheet.Cells(5, 6)).MergeCells = True
			'縦：確認項目行
			in_xlSheet.Range(in_xlSheet.Cells(4, 7), in_xlSheet.Cells(5, 7)).MergeCells = True
			'横：試験結果
			in_xlSheet.Range(in_xlSheet.Cells(4, 8), in_xlSheet.Cells(4, 10)).MergeCells = True

			' Detail row i sits on sheet row 5 + i, so i = 1 is row 6; condition (C:D) and
			' expected result (E:F) are merged per row, never across rows.
			For i = 1 To in_intRowCnt
				'確認条件
				in_xlSheet.Range(in_xlSheet.Cells(5 + i, 3), in_xlSheet.Cells(5 + i, 4)).MergeCells = True
				'確認項目(予想結果)
				in_xlSheet.Range(in_xlSheet.Cells(5 + i, 5), in_xlSheet.Cells(5 + i, 6)).MergeCells = True
			Next i
		Catch ex As Exception
			MsgBox("subMergeCells:" & ex.Message)
		Finally
			' Setting the ByVal parameter to Nothing clears only this local reference; the
			' caller's sheet variable is unaffected.
			in_xlSheet = Nothing
		End Try
	End Sub
	'==========================================================================
	'   関数名     : subSetLine
	'   機能説明   : セルに罫線を引く
	'   備考       : 罫線位置定数（内部での小分類）
	'              :   cBOTTOM_NORMAL   = ( xlEdgeBottom , xlThin   ) 下（細線）
	'              :   cLEFT_NORMAL     = ( xlEdgeLeft   , xlThin   ) 左（細線）
	'              :   cRIGHT_NORMAL    = ( xlEdgeRight  , xlThin   ) 右（細線）
	'              :   cTOP_BOLD        = ( xlEdgeTop    , xlMedium ) 上（太線）
	'              :   cLEFT_BOLD       = ( xlEdgeLeft   , xlMedium ) 左（太線）
	'              :   cRIGHT_BOLD      = ( xlEdgeRight  , xlMedium ) 右（太線）
	'              :   cRIGHT_NONE      = ( xlEdgeRight  , 罫線無し )
	'              :   cTOP_NONE        = ( xlEdgeTop    , 罫線無し )
	'==========================================================================
	Private Sub subSetLine(ByVal in_xlSheet As Object, ByVal in_intRowCnt As Integer)
		' Borders are set on range edges, so a top edge on row i is also the line under row i − 1:
		' the top of D3:J3 closes the bottom of the file/project/company block, and the top of
		' A6:J6 closes the column headings.
		Dim i As Integer
		Try
			'セルに罫線を引く
			'①ヘッダ
			'■１～３行目上部（ファイル名～会社名）
			For i = 1 To 3
				subLineWrite(cTOP_BOLD, in_xlSheet.Range(in_xlSheet.Cells(i, 4), in_xlSheet.Cells(i, cHEADCOL)))
			Next
			'■タイトル右、会社名右
			subLineWrite(cRIGHT_BOLD, in_xlSheet.Range(in_xlSheet.Cells(1, 3), in_xlSheet.Cells(2, 3)))
			' Bold right edges frame the title block (C1:C2) and the block's right side (J1:J2);
			' thin right edges at E and G separate the three label pairs.
			subLineWrite(cRIGHT_BOLD, in_xlSheet.Range(in_xlSheet.Cells(1, cHEADCOL), in_xlSheet.Cells(2, cHEADCOL)))
			'■ファイル名右、プロジェクト名右
			subLineWrite(cRIGHT_NORMAL, in_xlSheet.Range(in_xlSheet.Cells(1, 5), in_xlSheet.Cells(2, 5)))
			subLineWrite(cRIGHT_NORMAL, in_xlSheet.Range(in_xlSheet.Cells(1, 7), in_xlSheet.Cells(2, 7)))
			'②明細見出し
			'■４～６行目上部
			For i = 4 To 6
				subLineWrite(cTOP_BOLD, in_xlSheet.Range(in_xlSheet.Cells(i, 1), in_xlSheet.Cells(i, cHEADCOL)))
			Next i
			'■見出し左右
			subLineWrite(cLEFT_BOLD, in_xlSheet.Range(in_xlSheet.Cells(4, 1), in_xlSheet.Cells(5, 1)))
			subLineWrite(cRIGHT_BOLD, in_xlSheet.Range(in_xlSheet.Cells(4, cHEADCOL), in_xlSheet.Cells(5, cHEADCOL)))
			'■見出しの区切り
			For i = 2 To 10
				subLineWrite(cLEFT_NORMAL, in_xlSheet.Range(in_xlSheet.Cells(4, i), in_xlSheet.Cells(5, i)))
			Next i
			'■試験結果の下
			subLineWrite(cBOTTOM_NORMAL, in_xlSheet.Range(in_xlSheet.Cells(4, 8), in_xlSheet.Cells(4, cHEADCOL)))
			'③明細
			'■各行の下
			For i = 6 To 5 + in_intRowCnt
				' Detail rows get thin bottoms, and later thin right edges in all ten columns, so
				' column J is thin in the detail area but bold in the heading; subSetProcTitle
				' later removes some of these lines.
				subLineWrite(cBOTTOM_NORMAL, in_xlSheet.Range(in_xlSheet.Cells(i, 1), in_xlSheet.Cells(i, cHEADCOL)))
			Next i
			'■明細左
			subLineWrite(cLEFT_NORMAL, in_xlSheet.Range(in_xlSheet.Cells(6, 1), in_xlSheet.Cells(5 + in_intRowCnt, 1)))
			'■各列の右
			For i = 1 To 10
				subLineWrite(cRIGHT_NORMAL, in_xlSheet.Range(in_xlSheet.Cells(6, i), in_xlSheet.Cells(5 + in_intRowCnt, i)))
			Next i
		Catch ex As Exception
			MsgBox("subSetLine:" & ex.Message)
		Finally
			in_xlSheet = Nothing
		End Try
	End Sub
	'==========================================================================
	'   関数名     : subSetFormat
	'   機能説明   : フォント、文字スタイル設定
	'   備考       : 
	'==========================================================================
	Private Sub subSetFormat(ByVal in_xlSheet As Object, ByVal in_intRowCnt As Integer)
		' Row-wide settings come first and column settings after, so the later column alignment
		' wins: columns A, G and H to J end up centered in the detail rows too, while B to F keep
		' left/top. The title cell A1 is set last, so it ends up left-aligned at size 18 despite
		' the centered header rows.
		Try
			'ヘッダ（１～５行目）文字スタイル設定
			With in_xlSheet.Range(in_xlSheet.Rows(1), in_xlSheet.Rows(cHEADROW))
				.Font.Name = "ＭＳ Ｐゴシック"
				.Font.Size = 9
				.HorizontalAlignment = xlHAlignCenter
				.VerticalAlignment = xlVAlignCenter
			End With

			'明細部 文字スタイル設定
			With in_xlSheet.Range(in_xlSheet.Rows(cHEADROW + 1), in_xlSheet.Rows(cHEADROW + in_intRowCnt))
				' Detail rows get a fixed height of 15; rows that subSetProcTitle treats as
				' non-numeric are lowered to 11.25 afterwards.
				.RowHeight = 15
				.Font.Name = "ＭＳ Ｐゴシック"
				.Font.Size = 9
				.HorizontalAlignment = xlHAlignLeft
				.VerticalAlignment = xlVAlignTop
			End With

			'１～３行目の高さ
			With in_xlSheet.Range(in_xlSheet.Rows(1), in_xlSheet.Rows(3))
				.RowHeight = 12
			End With

			'明細見出し（４～５行目）の高さ
			With in_xlSheet.Range(in_xlSheet.Rows(4), in_xlSheet.Rows(5))
				.RowHeight = 20.25
			End With

			'「項目番号」列
			With in_xlSheet.Range(in_xlSheet.Columns(1), in_xlSheet.Columns(1))
				.ColumnWidth = 6
				.HorizontalAlignment = xlHAlignCenter
				.VerticalAlignment = xlVAlignCenter
			End With

			'「試験項目」列
			With in_xlSheet.Range(in_xlSheet.Columns(2), in_xlSheet.Columns(2))
				' The widths of C+D and E+F add up to the merged condition and expected-result
				' cells: 11.5 + 18.15 = 29.65 and 8.32 + 20.33 = 28.65.
				.ColumnWidth = 29.65
			End With

			'「確認条件」列（左）
			With in_xlSheet.Range(in_xlSheet.Columns(3), in_xlSheet.Columns(3))
				.ColumnWidth = 11.5
			End With

			'「確認条件」列（右）
			With in_xlSheet.Range(in_xlSheet.Columns(4), in_xlSheet.Columns(4))
				.ColumnWidth = 18.15
			End With

			'「確認項目(予想結果)」列（左）
			With in_xlSheet.Range(in_xlSheet.Columns(5), in_xlSheet.Columns(5))
				.ColumnWidth = 8.32
			End With

			'「確認項目(予想結果)」列（右）
			With in_xlSheet.Range(in_xlSheet.Columns(6), in_xlSheet.Columns(6))
				.ColumnWidth = 20.33
			End With

			'「確認項目行」列
			With in_xlSheet.Range(in_xlSheet.Columns(7), in_xlSheet.Columns(7))
				.ColumnWidth = 6.13
				.HorizontalAlignment = xlHAlignCenter
				.VerticalAlignment = xlVAlignCenter
			End With

			'「試験結果」列（年月日、判定、確認者）
			With in_xlSheet.Range(in_xlSheet.Columns(8), in_xlSheet.Columns(10))
				.ColumnWidth = 8.38
				.HorizontalAlignment = xlHAlignCenter
				.VerticalAlignment = xlVAlignCenter
			End With

			'「年月日」の書式を日付に変更
			With in_xlSheet.Range(in_xlSheet.Cells(6, 8), in_xlSheet.Cells(5 + in_intRowCnt, 8))
				' NumberFormatLocal takes the format in the user's locale; "m/d" shows dates
				' entered in the H detail cells as month/day.
				.NumberFormatLocal = "m/d"
			End With

			'タイトル文字列設定
			With in_xlSheet.Range(in_xlSheet.Cells(1, 1), in_xlSheet.Cells(1, 1))
				.Font.Size = 18
				.HorizontalAlignment = xlHAlignLeft
			End With
		Catch ex As Exception
			MsgBox("subSetFormat:" & ex.Message)
		Finally
			in_xlSheet = Nothing
		End Try
	End Sub


	'==========================================================================
	'   関数名     : subSetProcTitle
	'   機能説明   : 同じ試験項目・確認条件の連続表示を消し、罫線を整える
	'   備考       : 
	'==========================================================================
	Private Sub subSetProcTitle(ByVal in_xlSheet As Object, ByVal in_intRowCnt As Integer, ByVal in_blnChangePage As Boolean)
		' Walks detail rows 6 to 5 + count using each cell's displayed Text, so it depends on the
		' values already written and formatted. strProcTitle and strKouteiName hold the previous
		' numeric row's test item (B) and condition (C).
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim iData As Integer
		Dim strProcTitle As String = ""
		Dim strKouteiName As String = ""

		Try
			iData = 0

			For i = 6 To 5 + in_intRowCnt
				' Empty A cells also fail TryParse, so they are handled like every other
				' non-integer row.
				If Int32.TryParse(in_xlSheet.Cells(i, 1).text, k) = False Then
					'項目番号が数値でない行
					With in_xlSheet.Range(in_xlSheet.Rows(i), in_xlSheet.Rows(i))
						.RowHeight = 11.25
						.HorizontalAlignment = xlHAlignLeft
					End With
					For j = 1 To 9
						subLineWrite(cRIGHT_NONE, in_xlSheet.Range(in_xlSheet.Cells(i, j), in_xlSheet.Cells(i, j)))
					Next j

					iData = iData + 1
					' Clearing both trackers means the first numeric row after such a row always
					' keeps its item and condition visible.
					strProcTitle = ""
					strKouteiName = ""
				Else
					'前の行と同じ試験項目は表示を消し、上罫線を外す
					If in_xlSheet.Cells(i, 2).text <> "" And in_xlSheet.Cells(i, 3).text <> "-" And strProcTitle = in_xlSheet.Cells(i, 2).text Then
						strProcTitle = in_xlSheet.Cells(i, 2).text
						subLineWrite(cTOP_NONE, in_xlSheet.Range(in_xlSheet.Cells(i, 2), in_xlSheet.Cells(i, 2)))
						in_xlSheet.Cells(i, 2) = ""

						'前の行と同じ確認条件は表示を消し、上罫線を外す
						If in_xlSheet.Cells(i, 3).text <> "" And in_xlSheet.Cells(i, 3).text <> "-" And strKouteiName = in_xlSheet.Cells(i, 3).text Then
							strKouteiName = in_xlSheet.Cells(i, 3).text
							subLineWrite(cTOP_NONE, in_xlSheet.Range(in_xlSheet.Cells(i, 3), in_xlSheet.Cells(i, 3)))
							subLineWrite(cTOP_NONE, in_xlSheet.Range(in_xlSheet.Cells(i, 4), in_xlSheet.Cells(i, 4)))
							in_xlSheet.Cells(i, 3) = ""
						Else
							strKouteiName = in_xlSheet.Cells(i, 3).text
						End If
					Else
						' A new item, or a "-" condition, becomes the reference for the following
						' rows, without blanking anything.
						strProcTitle = in_xlSheet.Cells(i, 2).text
						strKouteiName = in_xlSheet.Cells(i, 3).text
					End If
				End If
			Next

		Catch ex As Exception
			MsgBox("subSetProcTitle:" & ex.Message)
		Finally
			in_xlSheet = Nothing
		End Try
	End Sub

	'==========================================================================
	'   関数名     : subLineWrite
	'   機能説明   : セルに罫線を引く
	'   備考       : 
	'==========================================================================
	Private Sub subLineWrite(ByVal in_intLineSide As Integer, ByVal in_objTargetObj As Object)
		'in_intLineSide = 罫線切り替えパラメータ（小分類）
		'in_objTargetObj = 罫線を引くセル範囲
		Try
			' Each category picks one edge of the range; Borders(edge) on a multi-cell range is
			' its outer edge, so a whole row range gets one line along it. Normal means thin and
			' bold means medium, both solid with automatic colour; the NONE cases only clear the
			' line style, and an unmatched value changes nothing.
			Select Case in_intLineSide
				Case cBOTTOM_NORMAL '下（細線）
					With in_objTargetObj.Borders(xlEdgeBottom)
						.LineStyle = xlContinuous
						.Weight = xlThin
						.ColorIndex = xlColorIndexAutomatic
					End With
				Case cLEFT_NORMAL '左（細線）
					With in_objTargetObj.Borders(xlEdgeLeft)
						.LineStyle = xlContinuous
						.Weight = xlThin
						.ColorIndex = xlColorIndexAutomatic
					End With
				Case cRIGHT_NORMAL '右（細線）
					With in_objTargetObj.Borders(xlEdgeRight)
						.LineStyle = xlContinuous
						.Weight = xlThin
						.ColorIndex = xlColorIndexAutomatic
					End With
				Case cTOP_BOLD '上（太線）
					With in_objTargetObj.Borders(xlEdgeTop)
						.LineStyle = xlContinuous
						.Weight = xlMedium
						.ColorIndex = xlColorIndexAutomatic
					End With
				Case cLEFT_BOLD '左（太線）
					With in_objTargetObj.Borders(xlEdgeLeft)
						.LineStyle = xlContinuous
						.Weight = xlMedium
						.ColorIndex = xlColorIndexAutomatic
					End With
				Case cRIGHT_BOLD '右（太線）
					With in_objTargetObj.Borders(xlEdgeRight)
						.LineStyle = xlContinuous
						.Weight = xlMedium
						.ColorIndex = xlColorIndexAutomatic
					End With
				Case cRIGHT_NONE '右（罫線なし）
					With in_objTargetObj.Borders(xlEdgeRight)
						.LineStyle = xlLineStyleNone
					End With
				Case cTOP_NONE '上（罫線なし）
					With in_objTargetObj.Borders(xlEdgeTop)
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
