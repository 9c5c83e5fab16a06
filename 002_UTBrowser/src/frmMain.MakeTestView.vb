' Builds a unit-test item list from the source lines held in FileData and shows it in the
' dgTestlist grid. The first pass walks FileData once and finds each function's start and end. It
' classifies every other line through cmnFnc, fetches the comment text and row around statements,
' branches, loops and exception handling, and passes each finished row to MakeTestData, which
' fills TestData. Nested blocks are tracked on a small stack of structDataMake frames. A mode
' variable separates ordinary code, a pending CASE block and exception handling. The second pass
' copies TestData into the grid, colours cells, updates the count labels and error buttons, and
' moves one frmPrcess progress form through both passes.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in two passes. In the first pass, each eligible line is dispatched on two variables.
    ''' ExmCd is the index of the top DataMake frame. lngHpRsLpChk is the mode: 0 for ordinary code,
    ''' 5 while waiting for the first " CASE " line after a ForStFlg statement, 1 inside exception
    ''' handling, and 6 for that same CASE wait inside exception handling. Every emitted row goes
    ''' through MakeTestData and increments both KoBan and ExamClm. The second pass renders TestData
    ''' into dgTestlist, either all rows or only rows whose Areaflg is 1.
    ''' </summary>
    Private Sub MakeTestView()

        ' Despite its prefix this is a Boolean. It holds the result of the latest comment lookup
        ' or keyword check and decides whether a fallback lookup runs or a row is emitted.
        Dim lngGetCmn As Boolean
        ' Is False until cF.fncSubNGet recognises a function start, and False again after
        ' cF.fncENDGet matches. While it is False, only function-start detection runs on each
        ' line.
        Dim InitFlg As Boolean
        ' Counts exception nesting and is stored on every row. It rises by one for each Try, Catch
        ' or OnErr row. In mode 1 it falls by one on TryEdFlg. It is reset to 0 at every function
        ' start and end. The grid shows it in column 8, and a nonzero value switches the row to
        ' teal highlighting.
        Dim ExcNstCnt As Integer
        ' Holds the statement kind that cF.SrcChk returns for the current line. It is compared
        ' only against TblData members, so its numeric values are never read here directly.
        Dim intDistFlg As Integer
        ' Its values are 0 for ordinary dispatch, 1 for exception handling, 5 for a pending CASE
        ' block at normal level, and 6 for a pending CASE block inside exception handling. Any
        ' other value would match none of the branches below, so every line would then be ignored.
        Dim lngHpRsLpChk As Integer              'for文hpsortループ中
        ' Passed to every GetComLine1 and GetComLine2 call. A line is dispatched only when its
        ' index is greater than this value, so a lookup that moves it forward keeps the lines up
        ' to that row out of the dispatch.
        Dim lngCmtRow As Integer                 'コメント行
        ' Running row number handed to MakeTestData. It starts at 1, grows by one per emitted row
        ' including function rows, and is never reset between functions.
        Dim KoBan As Integer
        Dim ii As Integer
        ' Index of the top DataMake frame. Frame 0 is the function-level frame. Each block opener
        ' pushes a frame (ExmCd + 1 plus ReDim Preserve), and each block end pops one. The upper
        ' bound of DataMake is kept equal to this value.
        Dim ExmCd As Integer = 0          'Examの階層カウンタ
        ' Per-function row counter, passed to MakeTestData as text through CStr. It restarts at 1
        ' for each function, so the third row emitted after a function row gets "3".
        Dim ExamClm As Integer = 1
        ' Progress form shown for the whole run. Both the success path and the Catch dispose it.
        Dim chkPrc As frmPrcess
        ' Receives the function name from cF.fncSubNGet. That name becomes the text of the
        ' function row.
        Dim sFncName As String = ""
        ' Set by TryStFlg in mode 1. While it is set, the next TryFlg or CatchFlg pushes a new
        ' frame whose examination text is built from the parent frame. That branch then clears it.
        ' TryEdFlg and function boundaries clear it too.
        Dim ExcBkFlg As Boolean
        ' Comment row of the last ordinary-statement row. A PgCntFlg line whose found comment row
        ' equals this value emits nothing, so several statements under one comment produce a
        ' single row.
        Dim lngFilRow As Integer = 0

        ' Only the output slot for Integer.TryParse. Its parsed value is never read; only the True
        ' or False result matters.
        Dim KBErr As Integer
        ' Grid row currently being written in the area-filtered rendering. It advances only when a
        ' new numbered row starts or when a non-numbered row follows a numbered one.
        Dim RowsCnt As Integer
        ' Counts rendered rows where at least one of the three comget values is not 1. The result
        ' label and the two error-selection buttons depend on it.
        Dim ii_wk As Integer
        ' Number shown in grid column 0. It increments for each row whose strKouBan parses as an
        ' integer and resets to 0 at each row that does not. For example, a text row, three
        ' numbered rows and another text row show text, 1, 2, 3, text, and the next numbered row
        ' shows 1 again.
        Dim KoBan_Label As Integer
        Dim KamTest_Title As String
        ' True when the current TestData row's strKouBan is not an integer. Such rows show that
        ' text in column 0 and get slate-blue selection colours, which override the other
        ' highlighting.
        Dim BxyFlg As Boolean
        ' Counts rows with an integer strKouBan. It ends up in lblTotalCnt with the 件 suffix.
        Dim iTotalCnt As Integer

        ' The grid is emptied before the first pass, so rows from an earlier run never sit beside
        ' the new list while it is being built.
        dgTestlist.Rows.Clear()

        ' A single cmnFnc instance serves the whole pass. Its udpExcptCnt property carries the
        ' exception counter from line to line, so creating a new instance mid-pass would lose that
        ' count.
        Dim cF As New cmnFnc

        InitFlg = False
        intDistFlg = 0
        lngGetCmn = False
        ' Row numbering starts at 1 for the first function row. Rows are taken from TestData
        ' starting at index 1 in the second pass.
        KoBan = 1
        lngCmtRow = 0

        'プログレスバー出力
        chkPrc = New frmPrcess

        ExcBkFlg = False
        ExcNstCnt = 0

        ' Everything after the progress form is created runs inside this Try. Any exception ends
        ' both passes, shows its message and disposes the progress form, and the grid keeps
        ' whatever rows were added until then.
        Try

            'TestData用配列にデータを格納していく（配列番号0は使用しない）
            ReDim TestData(-1)
            ' Stack of block frames. Each frame holds the examination text, condition text and
            ' item text, their rows and their flags. Frame 0 exists from the start, so ExmCd = 0
            ' always has a valid slot. ReDim Preserve grows and shrinks the array in step with
            ' ExmCd and keeps the parent frames that child frames copy from.
            Dim DataMake(0) As structDataMake

            chkPrc.udpminrange = 0
            chkPrc.udpPrcName = "単体試験項目の出力中"
            ' The bar spans 1.6 times the number of source lines. The parse pass uses the first
            ' share and rendering uses the remaining 0.6 share. With 100 lines, the maximum is
            ' CInt(100 + 60) = 160, and parsing moves the bar from 0 to 99.
            chkPrc.udpmaxrange = CInt(FileData.Length + (FileData.Length * 0.6))
            chkPrc.Show()

            ' Main parse loop. Each index ii is both the position in FileData and the row number
            ' that every lookup and every emitted row refers to.
            For ii = 0 To FileData.Length - 1

                ' During parsing the bar position equals the line index, so it never passes
                ' FileData.Length - 1, which stays below the maximum.
                chkPrc.udpNewRange = ii

                'Examを作る
                If Not InitFlg Then

                    ' Runs only between functions. When it recognises a start, it supplies the
                    ' function name and the rest of the line handling waits until InitFlg is set.
                    If cF.fncSubNGet(ii, FileData(ii).src, FileData(ii).strFileBuff_Ta, sFncName) Then

                        ' Per-function state is reset here instead of at the function end. A
                        ' function end clears only InitFlg, ExcBkFlg and ExcNstCnt, so a stack
                        ' depth or mode left over from the previous function stays until the next
                        ' start.
                        lngFilRow = 0
                        ExmCd = 0
                        ExamClm = 1
                        lngHpRsLpChk = 0
                        ExcBkFlg = False
                        ExcNstCnt = 0

                        ' Function row. Its label is 関数： instead of an ExamClm number, and its
                        ' text is the function name. All three rows point at the start line, depth
                        ' and exception count are 0, and every flag is 1.
                        MakeTestData(KoBan, "関数：", sFncName, "", "", _
                                ii, ii, ii, 0, 0, 1, 1, 1, 1)
                        KoBan = KoBan + 1

                        ' From the next line on, lines go through end detection and statement
                        ' dispatch instead of start detection.
                        InitFlg = True
                    End If
                Else
                    'examを作った後
                    If (InitFlg = True) And _
                        (FileData(ii).src.Trim.Length <> 0) And (ii > 1) And (ii > lngCmtRow) Then

                        'End判定
                        If cF.fncENDGet(FileData(ii).src) Then
                            ' Function end. The exception flags go back to their idle values, and
                            ' the next line is examined for a new function start.
                            InitFlg = False
                            ExcBkFlg = False
                            ExcNstCnt = 0

                            '外部関数
                        ElseIf cF.getExLbl(FileData(ii).src) Then

                            '出力対象外行
                        ElseIf cF.getNotOutput(FileData(ii).src) Then

                        Else
                            ' Mode 0 at the function-level frame handles ordinary code outside any
                            ' tracked block.
                            If (ExmCd = 0) And (lngHpRsLpChk = 0) Then
                                'if,case,for処理以外の時処理
                                intDistFlg = cF.SrcChk(FileData(ii).src)

                                ' Ordinary statements fill frame 0. Try start and end markers are
                                ' ignored. Every other kind pushes a frame first and then sets it
                                ' up by kind.
                                Select Case intDistFlg
                                    Case TblData.PgCntFlg '分岐処理(0)

                                        ' The comment lookup is tried first and may move
                                        ' lngCmtRow. GetBfrComLine1 is only a fallback. The fields
                                        ' passed in are read right after, so these calls are
                                        ' relied on to fill the frame's examination row, text and
                                        ' flag.
                                        lngGetCmn = cF.GetComLine1(ii, DataMake(ExmCd).intExamRow, _
                                        DataMake(ExmCd).strExam, _
                                        DataMake(ExmCd).intExamGFlg, lngCmtRow, FileData)

                                        If lngGetCmn = False Then
                                            lngGetCmn = cF.GetBfrComLine1(ii, _
                                            DataMake(ExmCd).intExamRow, _
                                            DataMake(ExmCd).strExam, _
                                            DataMake(ExmCd).intExamGFlg, _
                                            FileData)
                                        End If

                                        If lngGetCmn = True Then
                                            ' Skips the row when the found comment row equals the
                                            ' last statement row emitted.
                                            If DataMake(ExmCd).intExamRow <> lngFilRow Then
                                                ' Statement row at top level. The condition shows a
                                                ' dash, the item shows strKmMsg, and all three row
                                                ' numbers equal the comment row. Because of that,
                                                ' the comment-number columns match and no orange or
                                                ' green selection colour applies.
                                                MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                    "-", strKmMsg, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    0, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                    1, 1, FileData(ii).intAreaflg)

                                                lngFilRow = DataMake(ExmCd).intExamRow
                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1
                                            End If
                                        End If

                                    ' Try start and end markers have no effect outside exception
                                    ' mode. Mode 1 handles them and updates cF.udpExcptCnt.
                                    Case TblData.TryStFlg, TblData.TryEdFlg

                                    Case Else
                                        ' Every kind that reaches this Case Else pushes a frame. A
                                        ' kind the inner Select does not list still leaves a new
                                        ' empty frame on the stack.
                                        ExmCd = ExmCd + 1
                                        ReDim Preserve DataMake(ExmCd)
                                        Select Case intDistFlg

                                            ' Top-level If. The examination text comes from the
                                            ' comment before the line, and the condition from the
                                            ' comment lookup. The item is the fixed If message
                                            ' placed on the condition row.
                                            Case TblData.IfFlg 'if分岐処理(3)
                                                cF.GetBfrComLine2(ii, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).intExamGFlg, _
                                                    FileData)

                                                cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                    lngCmtRow, FileData)

                                                ' The item row equals the condition row. In the
                                                ' grid, the item number then matches the condition
                                                ' number, so the item cell never gets the lime-green
                                                ' selection colour from the first comparison.
                                                DataMake(ExmCd).strJgItm = cstrIfMsg
                                                DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                DataMake(ExmCd).intJgIGFlg = 1

                                                MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData(ii).intAreaflg)
                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1

                                            ' No row is emitted for this kind. The frame gets only
                                            ' its examination text. The first following line that
                                            ' contains " CASE " supplies the condition and emits
                                            ' the row.
                                            Case TblData.ForStFlg 'for分岐処理(6)
                                                lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).strExam, DataMake(ExmCd).intExamGFlg, _
                                                    lngCmtRow, FileData)

                                                If lngGetCmn = False Then
                                                    cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).intExamGFlg, _
                                                        FileData)
                                                End If
                                                ' Mode 5 makes the next lines bypass SrcChk and look
                                                ' only for " CASE " or " END SELECT ".
                                                lngHpRsLpChk = 5

                                            ' Loop openers share one pattern. The examination text
                                            ' is the comment before the line, and the item is the
                                            ' comment lookup. The condition is a fixed loop
                                            ' message placed on the item row, so condition and
                                            ' item share one comment number.
                                            Case TblData.ForLoopStFlg 'forループ処理(7)

                                                cF.GetBfrComLine2(ii, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).intExamGFlg, _
                                                    FileData)

                                                cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                    DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                    lngCmtRow, FileData)

                                                ' Fixed For-loop condition text. Its flag of 1 keeps
                                                ' the condition cell from being marked as a missing
                                                ' comment.
                                                DataMake(ExmCd).strJgCon = cstrForLoopMsg
                                                DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                DataMake(ExmCd).intJgCGFlg = 1

                                                MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData(ii).intAreaflg)
                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1

                                            ' Same pattern as the For loop above, with the fixed
                                            ' While-loop message as the condition.
                                            Case TblData.WhileStFlg 'while分岐処理(8)

                                                cF.GetBfrComLine2(ii, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).intExamGFlg, _
                                                    FileData)

                                                cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                    DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                    lngCmtRow, FileData)

                                                DataMake(ExmCd).strJgCon = cstrWhileLoopMsg
                                                DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                DataMake(ExmCd).intJgCGFlg = 1

                                                MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData(ii).intAreaflg)
                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1

                                            ' Same pattern again, with the fixed Do-loop message
                                            ' as the condition.
                                            Case TblData.DoLoopStFlg 'DoLoop分岐処理(9)
                                                cF.GetBfrComLine2(ii, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).intExamGFlg, _
                                                    FileData)

                                                cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                    DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                    lngCmtRow, FileData)

                                                DataMake(ExmCd).strJgCon = cstrDoLoopMsg
                                                DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                DataMake(ExmCd).intJgCGFlg = 1

                                                MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData(ii).intAreaflg)
                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1

                                            ' Top-level Try. The condition comes from the comment
                                            ' lookup, then the comment before the line. If neither
                                            ' finds one, it falls back to the Try line itself, so
                                            ' the row always has a valid row number.
                                            Case TblData.TryFlg 'Try分岐処理(30)

                                                lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                    lngCmtRow, FileData)

                                                If lngGetCmn = False Then
                                                    lngGetCmn = cF.GetBfrComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                        FileData)

                                                    If lngGetCmn = False Then
                                                        DataMake(ExmCd).intJgCRow = ii
                                                    End If
                                                End If

                                                ' The examination text copies the condition. The
                                                ' emitted row still shows cstrExceptionMsg as
                                                ' examination text with flag 1. The copied text is
                                                ' what later exception rows in this frame prefix
                                                ' onto their conditions.
                                                DataMake(ExmCd).strExam = DataMake(ExmCd).strJgCon

                                                DataMake(ExmCd).intExamGFlg = DataMake(ExmCd).intJgCGFlg
                                                DataMake(ExmCd).intExamRow = DataMake(ExmCd).intJgCRow

                                                DataMake(ExmCd).strJgItm = cstrCatchMsg

                                                DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                DataMake(ExmCd).intJgIGFlg = 1

                                                ExcNstCnt = ExcNstCnt + 1
                                                ' ExcNstCnt has already been raised, so a first Try
                                                ' in a function is stored with an exception count of
                                                ' 1. The grid then highlights it in teal.
                                                MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    ExmCd, ExcNstCnt, 1, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData(ii).intAreaflg)

                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1

                                                ' Enters exception mode with the counter at 1. A
                                                ' matching TryEdFlg brings it back to 0 and returns
                                                ' the dispatch to mode 0.
                                                lngHpRsLpChk = 1
                                                cF.udpExcptCnt = 1

                                            ' Top-level Catch. No comment lookup is made.
                                            ' Examination, condition and item are all fixed
                                            ' messages on the current line, and every flag is 1.
                                            Case TblData.CatchFlg 'Catch分岐処理(31)

                                                DataMake(ExmCd).strExam = cstrExceptionMsg
                                                DataMake(ExmCd).intExamGFlg = 1
                                                DataMake(ExmCd).intExamRow = ii

                                                DataMake(ExmCd).strJgCon = cstrExcFinallyMsg
                                                DataMake(ExmCd).intJgCRow = ii
                                                DataMake(ExmCd).intJgCGFlg = 1

                                                DataMake(ExmCd).strJgItm = cstrFinallyMsg
                                                DataMake(ExmCd).intJgIRow = ii
                                                DataMake(ExmCd).intJgIGFlg = 1

                                                ExcNstCnt = ExcNstCnt + 1

                                                MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData(ii).intAreaflg)
                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1
                                                lngHpRsLpChk = 1
                                                cF.udpExcptCnt = 1

                                            ' On Error is handled like Try, with the fixed On
                                            ' Error message as the item. Like Try and Catch, it
                                            ' switches to mode 1 and sets the counter to 1.
                                            Case TblData.OnErrFlg 'OnError分岐処理(34)

                                                lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                    lngCmtRow, FileData)

                                                If lngGetCmn = False Then
                                                    lngGetCmn = cF.GetBfrComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                        FileData)

                                                    ' If neither lookup finds a comment, the current
                                                    ' line becomes the condition row. The examination
                                                    ' and item rows copy it below.
                                                    If lngGetCmn = False Then
                                                        DataMake(ExmCd).intJgCRow = ii
                                                    End If
                                                End If

                                                DataMake(ExmCd).strExam = cstrExceptionMsg

                                                DataMake(ExmCd).intExamGFlg = 1
                                                DataMake(ExmCd).intExamRow = DataMake(ExmCd).intJgCRow

                                                DataMake(ExmCd).strJgItm = cstrOnErrGoToMsg
                                                DataMake(ExmCd).intJgIGFlg = 1
                                                DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow

                                                ExcNstCnt = ExcNstCnt + 1

                                                MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData(ii).intAreaflg)

                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1
                                                lngHpRsLpChk = 1
                                                cF.udpExcptCnt = 1

                                        End Select
                                End Select
                                'if,case,for処理以外の時処理終了
                            Else
                                ' Mode 0 inside at least one frame. Statements and further branch
                                ' keywords update the top frame in place. Block ends pop. Nested
                                ' openers first emit a row for the enclosing branch and then push.
                                If (ExmCd <> 0) And (lngHpRsLpChk = 0) Then
                                    'if,case,for処理の時処理 exm
                                    intDistFlg = cF.SrcChk(FileData(ii).src)
                                    Select Case intDistFlg
                                        ' An ordinary statement inside a branch supplies the item
                                        ' text of the current frame. The frame's examination and
                                        ' condition stay as the opener set them.
                                        Case TblData.PgCntFlg '分岐処理(0)
                                            lngGetCmn = cF.GetComLine1(ii, _
                                                DataMake(ExmCd).intJgIRow, _
                                                DataMake(ExmCd).strJgItm, _
                                                DataMake(ExmCd).intJgIGFlg, _
                                                lngCmtRow, FileData)

                                            If lngGetCmn = False Then
                                                lngGetCmn = cF.GetBfrComLine1(ii, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData)
                                            End If

                                            If lngGetCmn = True Then
                                                ' Duplicate check on the item row. Two statements
                                                ' under one comment inside the same branch give a
                                                ' single row.
                                                If DataMake(ExmCd).intJgIRow <> lngFilRow Then
                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)

                                                    lngFilRow = DataMake(ExmCd).intJgIRow

                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1
                                                End If
                                            End If

                                        ' ElseIf replaces the frame's condition with its own
                                        ' comment and uses the fixed ElseIf item. The examination
                                        ' text from the If stays, and no frame is pushed.
                                        Case TblData.ElseIfFlg
                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                lngCmtRow, FileData)

                                            DataMake(ExmCd).strJgItm = cstrElseIfMsg
                                            DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                            DataMake(ExmCd).intJgIGFlg = 1

                                            MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).strJgItm, _
                                                DataMake(ExmCd).intExamRow, _
                                                DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).intJgIRow, _
                                                ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                DataMake(ExmCd).intJgIGFlg, _
                                                FileData(ii).intAreaflg)

                                            ExamClm = ExamClm + 1

                                            KoBan = KoBan + 1
                                        ' A Case line met through SrcChk in mode 0 follows the
                                        ' same replace-and-emit pattern. After the first CASE of a
                                        ' block opened by ForStFlg, later branches arrive here
                                        ' because mode 5 returns to 0.
                                        Case TblData.CaseFlg
                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                lngCmtRow, FileData)

                                            DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow

                                            DataMake(ExmCd).strJgItm = cstrCaseMsg
                                            DataMake(ExmCd).intJgIGFlg = 1
                                            MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).strJgItm, _
                                                DataMake(ExmCd).intExamRow, _
                                                DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).intJgIRow, _
                                                ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                DataMake(ExmCd).intJgIGFlg, _
                                                FileData(ii).intAreaflg)

                                            ExamClm = ExamClm + 1

                                            KoBan = KoBan + 1
                                        ' Case Else follows the same pattern with its own fixed
                                        ' item text.
                                        Case TblData.CaseElse
                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                lngCmtRow, FileData)

                                            DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow

                                            DataMake(ExmCd).strJgItm = cstrCaseElseMsg
                                            DataMake(ExmCd).intJgIGFlg = 1
                                            MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).strJgItm, _
                                                DataMake(ExmCd).intExamRow, _
                                                DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).intJgIRow, _
                                                ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                DataMake(ExmCd).intJgIGFlg, _
                                                FileData(ii).intAreaflg)

                                            ExamClm = ExamClm + 1

                                            KoBan = KoBan + 1
                                        ' Else follows the same pattern with its own fixed item
                                        ' text.
                                        Case TblData.ElseFlg
                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                lngCmtRow, FileData)

                                            DataMake(ExmCd).strJgItm = cstrElseMsg
                                            DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                            DataMake(ExmCd).intJgIGFlg = 1

                                            MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).strJgItm, _
                                                DataMake(ExmCd).intExamRow, _
                                                DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).intJgIRow, _
                                                ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                DataMake(ExmCd).intJgIGFlg, _
                                                FileData(ii).intAreaflg)

                                            ExamClm = ExamClm + 1

                                            KoBan = KoBan + 1
                                        ' Block end pops one frame. If the stack is already empty
                                        ' the array is kept at one element, but the count itself
                                        ' is not clamped on this path.
                                        Case TblData.BlkEdFlg
                                            ExmCd = ExmCd - 1

                                            If ExmCd >= 0 Then
                                                ReDim Preserve DataMake(ExmCd)
                                            Else
                                                ReDim Preserve DataMake(0)
                                            End If

                                        ' A Try inside a branch pushes its own frame and then
                                        ' builds the same row as a top-level Try. It switches to
                                        ' mode 1 and sets the counter to 1.
                                        Case TblData.TryFlg 'Try分岐処理(30)
                                            ExmCd = ExmCd + 1
                                            ReDim Preserve DataMake(ExmCd)

                                            lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                lngCmtRow, FileData)

                                            If lngGetCmn = False Then
                                                lngGetCmn = cF.GetBfrComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                    FileData)

                                                If lngGetCmn = False Then
                                                    DataMake(ExmCd).intJgCRow = ii
                                                End If
                                            End If

                                            DataMake(ExmCd).strExam = DataMake(ExmCd).strJgCon

                                            DataMake(ExmCd).intExamGFlg = DataMake(ExmCd).intJgCGFlg
                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd).intJgCRow

                                            DataMake(ExmCd).strJgItm = cstrCatchMsg

                                            DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                            DataMake(ExmCd).intJgIGFlg = 1

                                            ExcNstCnt = ExcNstCnt + 1
                                            MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).strJgItm, _
                                                DataMake(ExmCd).intExamRow, _
                                                DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).intJgIRow, _
                                                ExmCd, ExcNstCnt, 1, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                DataMake(ExmCd).intJgIGFlg, _
                                                FileData(ii).intAreaflg)

                                            ExamClm = ExamClm + 1

                                            KoBan = KoBan + 1

                                            lngHpRsLpChk = 1
                                            cF.udpExcptCnt = 1
                                        ' A Catch inside a branch pushes a frame filled only with
                                        ' fixed messages on the current line and switches to mode
                                        ' 1.
                                        Case TblData.CatchFlg 'Catch分岐処理(31)
                                            ExmCd = ExmCd + 1
                                            ReDim Preserve DataMake(ExmCd)

                                            DataMake(ExmCd).strExam = cstrExceptionMsg
                                            DataMake(ExmCd).intExamGFlg = 1
                                            DataMake(ExmCd).intExamRow = ii

                                            DataMake(ExmCd).strJgCon = cstrExcFinallyMsg
                                            DataMake(ExmCd).intJgCRow = ii
                                            DataMake(ExmCd).intJgCGFlg = 1

                                            DataMake(ExmCd).strJgItm = cstrFinallyMsg
                                            DataMake(ExmCd).intJgIRow = ii
                                            DataMake(ExmCd).intJgIGFlg = 1

                                            ExcNstCnt = ExcNstCnt + 1

                                            MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).strJgItm, _
                                                DataMake(ExmCd).intExamRow, _
                                                DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).intJgIRow, _
                                                ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                DataMake(ExmCd).intJgIGFlg, _
                                                FileData(ii).intAreaflg)

                                            ExamClm = ExamClm + 1
                                            KoBan = KoBan + 1
                                            lngHpRsLpChk = 1
                                            cF.udpExcptCnt = 1

                                        ' Nested block openers. Any other kind reaching this
                                        ' branch, including OnErrFlg, emits nothing and leaves the
                                        ' stack as it is.
                                        Case Else

                                            Select Case intDistFlg
                                                ' A nested If produces two rows. First, the
                                                ' enclosing frame emits a row whose item is the
                                                ' comment before the If. Then a new frame is pushed
                                                ' and filled exactly like a top-level If.
                                                Case TblData.IfFlg 'if分岐処理(3)
                                                    lngGetCmn = cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData)

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                    ExmCd = ExmCd + 1
                                                    ReDim Preserve DataMake(ExmCd)

                                                    cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).intExamGFlg, _
                                                        FileData)

                                                    cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                        lngCmtRow, FileData)

                                                    DataMake(ExmCd).strJgItm = cstrIfMsg
                                                    DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                    DataMake(ExmCd).intJgIGFlg = 1

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                ' The enclosing frame's item comes from the comment
                                                ' lookup, with the comment before as a fallback, and
                                                ' is emitted. The pushed frame gets only its
                                                ' examination text and waits in mode 5 for its first
                                                ' CASE.
                                                Case TblData.ForStFlg 'for分岐処理(6)
                                                    lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                        lngCmtRow, FileData)

                                                    If lngGetCmn = False Then
                                                        lngGetCmn = cF.GetBfrComLine2(ii, _
                                                            DataMake(ExmCd).intJgIRow, _
                                                            DataMake(ExmCd).strJgItm, _
                                                            DataMake(ExmCd).intJgIGFlg, _
                                                            FileData)
                                                    End If

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                    ExmCd = ExmCd + 1
                                                    ReDim Preserve DataMake(ExmCd)

                                                    lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).strExam, DataMake(ExmCd).intExamGFlg, _
                                                        lngCmtRow, FileData)

                                                    If lngGetCmn = False Then
                                                        lngGetCmn = cF.GetBfrComLine2(ii, _
                                                            DataMake(ExmCd).intExamRow, _
                                                            DataMake(ExmCd).strExam, _
                                                            DataMake(ExmCd).intExamGFlg, _
                                                            FileData)
                                                    End If

                                                    lngHpRsLpChk = 5

                                                ' As with a nested If, the enclosing branch first
                                                ' gets a row for the comment before the loop. Then a
                                                ' loop frame is pushed with the fixed While-loop
                                                ' condition.
                                                Case TblData.WhileStFlg 'while分岐処理(8)
                                                    lngGetCmn = cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData)

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                    ExmCd = ExmCd + 1
                                                    ReDim Preserve DataMake(ExmCd)

                                                    cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).intExamGFlg, _
                                                        FileData)

                                                    cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                        lngCmtRow, FileData)

                                                    DataMake(ExmCd).strJgCon = cstrWhileLoopMsg
                                                    DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                    DataMake(ExmCd).intJgCGFlg = 1

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                ' Same two-row pattern, with the fixed For-loop
                                                ' condition on the pushed frame.
                                                Case TblData.ForLoopStFlg 'forループ処理(7)
                                                    lngGetCmn = cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData)

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                    ExmCd = ExmCd + 1
                                                    ReDim Preserve DataMake(ExmCd)

                                                    cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).intExamGFlg, _
                                                        FileData)

                                                    cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                        lngCmtRow, FileData)

                                                    DataMake(ExmCd).strJgCon = cstrForLoopMsg
                                                    DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                    DataMake(ExmCd).intJgCGFlg = 1

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                ' Same two-row pattern, with the fixed Do-loop
                                                ' condition on the pushed frame.
                                                Case TblData.DoLoopStFlg 'DoLoop分岐処理(9)
                                                    lngGetCmn = cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData)

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                    ExmCd = ExmCd + 1
                                                    ReDim Preserve DataMake(ExmCd)

                                                    cF.GetBfrComLine2(ii, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).intExamGFlg, _
                                                        FileData)

                                                    cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                        lngCmtRow, FileData)

                                                    DataMake(ExmCd).strJgCon = cstrDoLoopMsg
                                                    DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                    DataMake(ExmCd).intJgCGFlg = 1

                                                    MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                            End Select

                                    End Select

                                    'if,case,for処理の時処理終了

                                Else
                                    ' Mode 5 waits for the first branch of a ForStFlg block. Lines
                                    ' that contain neither keyword are ignored, even statements.
                                    If lngHpRsLpChk = 5 Then
                                        'for条件処理
                                        lngGetCmn = cF.srcKeyChk(FileData(ii).src, " CASE ")

                                        ' The check for " CASE " also matches " CASE ELSE ", so
                                        ' the Else form is checked separately below.
                                        If lngGetCmn = True Then

                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                lngCmtRow, FileData)

                                            DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow

                                            ' Picks the item text. The condition text comes from
                                            ' the comment lookup on this line, and the item shares
                                            ' its row.
                                            If cF.srcKeyChk(FileData(ii).src, " CASE ELSE ") Then
                                                DataMake(ExmCd).strJgItm = cstrCaseElseMsg
                                            Else
                                                DataMake(ExmCd).strJgItm = cstrCaseMsg
                                            End If

                                            DataMake(ExmCd).intJgIGFlg = 1

                                            MakeTestData(KoBan, CStr(ExamClm), DataMake(ExmCd).strExam, _
                                                DataMake(ExmCd).strJgCon, _
                                                DataMake(ExmCd).strJgItm, _
                                                DataMake(ExmCd).intExamRow, _
                                                DataMake(ExmCd).intJgCRow, _
                                                DataMake(ExmCd).intJgIRow, _
                                                ExmCd, ExcNstCnt, DataMake(ExmCd).intExamGFlg, _
                                                DataMake(ExmCd).intJgCGFlg, _
                                                DataMake(ExmCd).intJgIGFlg, _
                                                FileData(ii).intAreaflg)

                                            ExamClm = ExamClm + 1
                                            KoBan = KoBan + 1

                                            ' Only the first CASE is handled here. Returning to
                                            ' mode 0 sends later Case and Case Else lines through
                                            ' SrcChk and the handlers in mode 0, which update the
                                            ' same frame.
                                            lngHpRsLpChk = 0
                                        Else
                                            ' An END SELECT reached before any CASE pops the frame
                                            ' without emitting a row.
                                            lngGetCmn = cF.srcKeyChk(FileData(ii).src, " END SELECT ")

                                            If lngGetCmn = True Then

                                                ' The pop is clamped at the function-level frame, so
                                                ' ExmCd never goes below 0 on this path.
                                                ExmCd = ExmCd - 1

                                                If ExmCd >= 0 Then

                                                    ReDim Preserve DataMake(ExmCd)

                                                Else

                                                    ExmCd = 0
                                                    ReDim Preserve DataMake(0)

                                                End If

                                                lngHpRsLpChk = 0

                                            End If
                                        End If

                                    Else
                                        ' Mode 1, exception handling. Rows here always show
                                        ' cstrExceptionMsg as examination text with flag 1. Branch
                                        ' conditions are prefixed with the frame's examination
                                        ' text, so each row carries its context.
                                        If lngHpRsLpChk = 1 Then

                                            intDistFlg = cF.SrcChk(FileData(ii).src)

                                            Select Case intDistFlg
                                                ' Statements fill the item of the current frame like
                                                ' in mode 0. The row is still deduplicated on the
                                                ' item row through lngFilRow.
                                                Case TblData.PgCntFlg '分岐処理(0)
                                                    lngGetCmn = cF.GetComLine1(ii, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        lngCmtRow, FileData)

                                                    If lngGetCmn = False Then
                                                        lngGetCmn = cF.GetBfrComLine1(ii, _
                                                            DataMake(ExmCd).intJgIRow, _
                                                            DataMake(ExmCd).strJgItm, _
                                                            DataMake(ExmCd).intJgIGFlg, _
                                                            FileData)

                                                    End If

                                                    If lngGetCmn = True Then
                                                        If DataMake(ExmCd).intJgIRow <> lngFilRow Then
                                                            MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                                DataMake(ExmCd).strJgCon, _
                                                                DataMake(ExmCd).strJgItm, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).intJgCRow, _
                                                                DataMake(ExmCd).intJgIRow, _
                                                                ExmCd, ExcNstCnt, 1, _
                                                                DataMake(ExmCd).intJgCGFlg, _
                                                                DataMake(ExmCd).intJgIGFlg, _
                                                                FileData(ii).intAreaflg)

                                                            lngFilRow = DataMake(ExmCd).intJgIRow

                                                            ExamClm = ExamClm + 1
                                                            KoBan = KoBan + 1
                                                        End If

                                                    End If
                                                ' Condition becomes "<examination>:<comment>". For
                                                ' example, an examination text "A" and a found
                                                ' comment "B" give the condition "A:B", while the
                                                ' item is the fixed ElseIf message.
                                                Case TblData.ElseIfFlg
                                                    cF.GetComLine2(ii, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        lngCmtRow, FileData)

                                                    DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon
                                                    DataMake(ExmCd).strJgItm = cstrElseIfMsg
                                                    DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                    DataMake(ExmCd).intJgIGFlg = 1

                                                    MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, 1, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1

                                                    KoBan = KoBan + 1
                                                ' Case uses the same prefixing. The condition row is
                                                ' taken from the lookup and copied to the item row.
                                                Case TblData.CaseFlg
                                                    cF.GetComLine2(ii, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        lngCmtRow, FileData)

                                                    DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon
                                                    DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow

                                                    DataMake(ExmCd).strJgItm = cstrCaseMsg
                                                    DataMake(ExmCd).intJgIGFlg = 1

                                                    MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, 1, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                ' Case Else uses the same prefixing with its fixed
                                                ' item text.
                                                Case TblData.CaseElse
                                                    cF.GetComLine2(ii, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        lngCmtRow, FileData)

                                                    DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon
                                                    DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow

                                                    DataMake(ExmCd).strJgItm = cstrCaseElseMsg
                                                    DataMake(ExmCd).intJgIGFlg = 1

                                                    MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, 1, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                ' Else uses the same prefixing with its fixed item
                                                ' text.
                                                Case TblData.ElseFlg
                                                    cF.GetComLine2(ii, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        lngCmtRow, FileData)

                                                    DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon
                                                    DataMake(ExmCd).strJgItm = cstrElseMsg
                                                    DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                    DataMake(ExmCd).intJgIGFlg = 1

                                                    MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                        DataMake(ExmCd).strJgCon, _
                                                        DataMake(ExmCd).strJgItm, _
                                                        DataMake(ExmCd).intExamRow, _
                                                        DataMake(ExmCd).intJgCRow, _
                                                        DataMake(ExmCd).intJgIRow, _
                                                        ExmCd, ExcNstCnt, 1, _
                                                        DataMake(ExmCd).intJgCGFlg, _
                                                        DataMake(ExmCd).intJgIGFlg, _
                                                        FileData(ii).intAreaflg)
                                                    ExamClm = ExamClm + 1
                                                    KoBan = KoBan + 1

                                                ' Block end pops one frame, clamped at frame 0. The
                                                ' mode stays 1, so only TryEdFlg can end exception
                                                ' handling.
                                                Case TblData.BlkEdFlg
                                                    ExmCd = ExmCd - 1

                                                    If ExmCd >= 0 Then
                                                        ReDim Preserve DataMake(ExmCd)
                                                    Else
                                                        ExmCd = 0
                                                        ReDim Preserve DataMake(0)
                                                    End If

                                                ' Raises the exception counter and arms ExcBkFlg.
                                                ' The next Try or Catch then opens a child frame
                                                ' instead of reusing the current one.
                                                Case TblData.TryStFlg
                                                    cF.udpExcptCnt = cF.udpExcptCnt + 1
                                                    ExcBkFlg = True
                                                ' Ends one exception level. Starting at a counter of
                                                ' 1, one TryStFlg raises it to 2. Two TryEdFlg lines
                                                ' bring it to 1 and then 0, and the second one
                                                ' returns the dispatch to mode 0.
                                                Case TblData.TryEdFlg
                                                    cF.udpExcptCnt = cF.udpExcptCnt - 1
                                                    ExcBkFlg = False

                                                    ' Each TryEdFlg also pops one frame, clamped at
                                                    ' frame 0, and lowers ExcNstCnt. The depth and
                                                    ' exception count on later rows fall by one.
                                                    ExmCd = ExmCd - 1

                                                    If ExmCd >= 0 Then
                                                        ReDim Preserve DataMake(ExmCd)
                                                    Else
                                                        ExmCd = 0
                                                        ReDim Preserve DataMake(0)
                                                    End If

                                                    If cF.udpExcptCnt = 0 Then
                                                        lngHpRsLpChk = 0
                                                    End If

                                                    ExcNstCnt = ExcNstCnt - 1
                                                ' Try in mode 1. With ExcBkFlg armed it pushes a
                                                ' child frame. Otherwise it reuses the top frame and
                                                ' rewrites its condition and item.
                                                Case TblData.TryFlg 'Try分岐処理(30)
                                                    If ExcBkFlg Then
                                                        ExmCd = ExmCd + 1
                                                        ReDim Preserve DataMake(ExmCd)
                                                        lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                            DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                            lngCmtRow, FileData)

                                                        If lngGetCmn = False Then
                                                            lngGetCmn = cF.GetBfrComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                                DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                                FileData)

                                                            If lngGetCmn = False Then
                                                                DataMake(ExmCd).intJgCRow = ii
                                                            End If
                                                        End If

                                                        ' The child's examination text is the parent's
                                                        ' condition, a line break and 例外処理. The child's
                                                        ' condition is then prefixed with that text, so it
                                                        ' carries the full chain.
                                                        DataMake(ExmCd).strExam = DataMake(ExmCd - 1).strJgCon & vbCrLf & "例外処理"
                                                        DataMake(ExmCd).intExamGFlg = DataMake(ExmCd).intJgCGFlg
                                                        DataMake(ExmCd).intExamRow = DataMake(ExmCd).intJgCRow

                                                        DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon

                                                        DataMake(ExmCd).strJgItm = cstrCatchMsg

                                                        DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                        DataMake(ExmCd).intJgIGFlg = 1

                                                        ExcNstCnt = ExcNstCnt + 1
                                                        MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                            DataMake(ExmCd).strJgCon, _
                                                            DataMake(ExmCd).strJgItm, _
                                                            DataMake(ExmCd).intExamRow, _
                                                            DataMake(ExmCd).intJgCRow, _
                                                            DataMake(ExmCd).intJgIRow, _
                                                            ExmCd, ExcNstCnt, 1, _
                                                            DataMake(ExmCd).intJgCGFlg, _
                                                            DataMake(ExmCd).intJgIGFlg, _
                                                            FileData(ii).intAreaflg)

                                                        ExamClm = ExamClm + 1
                                                        KoBan = KoBan + 1
                                                        ' Clearing the flag here means a later Try or Catch
                                                        ' reuses this child frame until another TryStFlg
                                                        ' arms the flag again.
                                                        ExcBkFlg = False
                                                    Else

                                                        ' Reuse path. The lookup order and the fallback to
                                                        ' the current line match the top-level Try.
                                                        lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                            DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                            lngCmtRow, FileData)
                                                        If lngGetCmn = False Then
                                                            lngGetCmn = cF.GetBfrComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                                DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                                FileData)

                                                            If lngGetCmn = False Then
                                                                DataMake(ExmCd).intJgCRow = ii
                                                            End If
                                                        End If

                                                        ' At counter 1, the reused frame's examination text
                                                        ' becomes the bare condition, and the frame is
                                                        ' reused. At higher counts, the existing examination
                                                        ' text is prefixed onto the condition instead.
                                                        If cF.udpExcptCnt = 1 Then
                                                            DataMake(ExmCd).strJgCon = DataMake(ExmCd).strJgCon
                                                            DataMake(ExmCd).strExam = DataMake(ExmCd).strJgCon
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd).intJgCRow
                                                        Else
                                                            DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd).intJgCRow
                                                        End If

                                                        DataMake(ExmCd).strJgItm = cstrCatchMsg

                                                        DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                        DataMake(ExmCd).intJgIGFlg = 1
                                                        MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                            DataMake(ExmCd).strJgCon, _
                                                            DataMake(ExmCd).strJgItm, _
                                                            DataMake(ExmCd).intExamRow, _
                                                            DataMake(ExmCd).intJgCRow, _
                                                            DataMake(ExmCd).intJgIRow, _
                                                            ExmCd, ExcNstCnt, 1, _
                                                            DataMake(ExmCd).intJgCGFlg, _
                                                            DataMake(ExmCd).intJgIGFlg, _
                                                            FileData(ii).intAreaflg)

                                                        ExamClm = ExamClm + 1
                                                        KoBan = KoBan + 1

                                                        ' Keeps mode 1, so following lines continue through
                                                        ' the exception-mode dispatch.
                                                        lngHpRsLpChk = 1 '例外あり(1)
                                                    End If
                                                ' Catch in mode 1. With ExcBkFlg armed it pushes a
                                                ' child whose condition is the examination text plus
                                                ' :共通処理. Otherwise it rewrites the top frame with
                                                ' the fixed Finally messages.
                                                Case TblData.CatchFlg 'Catch分岐処理(31)
                                                    If ExcBkFlg Then

                                                        ExmCd = ExmCd + 1
                                                        ReDim Preserve DataMake(ExmCd)
                                                        DataMake(ExmCd).strExam = DataMake(ExmCd - 1).strJgCon & vbCrLf & "例外処理"
                                                        DataMake(ExmCd).intExamGFlg = 1
                                                        DataMake(ExmCd).intExamRow = ii

                                                        ' All three rows of the child point at the Catch
                                                        ' line. The emitted row therefore has equal comment
                                                        ' numbers in all columns and gets teal selection
                                                        ' colours.
                                                        DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":共通処理"
                                                        DataMake(ExmCd).intJgCRow = ii
                                                        DataMake(ExmCd).intJgCGFlg = 1

                                                        DataMake(ExmCd).strJgItm = cstrFinallyMsg

                                                        DataMake(ExmCd).intJgIRow = ii
                                                        DataMake(ExmCd).intJgIGFlg = 1

                                                        ExcNstCnt = ExcNstCnt + 1
                                                        MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                            DataMake(ExmCd).strJgCon, _
                                                            DataMake(ExmCd).strJgItm, _
                                                            DataMake(ExmCd).intExamRow, _
                                                            DataMake(ExmCd).intJgCRow, _
                                                            DataMake(ExmCd).intJgIRow, _
                                                            ExmCd, ExcNstCnt, 1, _
                                                            DataMake(ExmCd).intJgCGFlg, _
                                                            DataMake(ExmCd).intJgIGFlg, _
                                                            FileData(ii).intAreaflg)
                                                        ExamClm = ExamClm + 1
                                                        KoBan = KoBan + 1
                                                        ExcBkFlg = False
                                                    Else

                                                        ' Reuse path. Condition and item become fixed
                                                        ' messages on the current line before the
                                                        ' counter-dependent prefixing below.
                                                        DataMake(ExmCd).strJgCon = cstrExcFinallyMsg
                                                        DataMake(ExmCd).intJgCRow = ii
                                                        DataMake(ExmCd).intJgCGFlg = 1

                                                        DataMake(ExmCd).strJgItm = cstrFinallyMsg
                                                        DataMake(ExmCd).intJgIRow = ii
                                                        DataMake(ExmCd).intJgIGFlg = 1

                                                        ' Same rule as the Try reuse path. At counter 1 the
                                                        ' examination text takes the bare condition. At
                                                        ' higher counts the examination text is prefixed
                                                        ' onto the condition.
                                                        If cF.udpExcptCnt = 1 Then
                                                            DataMake(ExmCd).strJgCon = DataMake(ExmCd).strJgCon
                                                            DataMake(ExmCd).strExam = DataMake(ExmCd).strJgCon
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd).intJgCRow
                                                        Else
                                                            DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd).intJgCRow
                                                        End If

                                                        MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                            DataMake(ExmCd).strJgCon, _
                                                            DataMake(ExmCd).strJgItm, _
                                                            DataMake(ExmCd).intExamRow, _
                                                            DataMake(ExmCd).intJgCRow, _
                                                            DataMake(ExmCd).intJgIRow, _
                                                            ExmCd, ExcNstCnt, 1, _
                                                            DataMake(ExmCd).intJgCGFlg, _
                                                            DataMake(ExmCd).intJgIGFlg, _
                                                            FileData(ii).intAreaflg)

                                                        ExamClm = ExamClm + 1
                                                        KoBan = KoBan + 1

                                                        lngHpRsLpChk = 1 '例外あり(1)

                                                    End If

                                                ' Nested openers in mode 1 always push. They emit no
                                                ' row for the enclosing frame, unlike mode 0, and
                                                ' chain the parent's condition into the new
                                                ' examination text.
                                                Case Else

                                                    Select Case intDistFlg
                                                        Case TblData.IfFlg 'if分岐処理(3)
                                                            ExmCd = ExmCd + 1
                                                            ReDim Preserve DataMake(ExmCd)

                                                            cF.GetBfrComLine2(ii, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).strExam, _
                                                                DataMake(ExmCd).intExamGFlg, _
                                                                FileData)

                                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                                DataMake(ExmCd).strJgCon, DataMake(ExmCd).intJgCGFlg, _
                                                                lngCmtRow, FileData)

                                                            ' The chain grows at each level. For example, a
                                                            ' parent condition "P" and a comment before "Q" give
                                                            ' the examination "P", a line break and "Q". The
                                                            ' condition then reads that examination text
                                                            ' followed by ":" and the found comment.
                                                            DataMake(ExmCd).strExam = DataMake(ExmCd - 1).strJgCon & vbCrLf & DataMake(ExmCd).strExam
                                                            ' The examination row is inherited from the parent
                                                            ' instead of using the row the lookup found. The
                                                            ' examination comment number matches the enclosing
                                                            ' frame.
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd - 1).intExamRow

                                                            DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon

                                                            DataMake(ExmCd).strJgItm = cstrIfMsg
                                                            DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                            DataMake(ExmCd).intJgIGFlg = 1

                                                            MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                                DataMake(ExmCd).strJgCon, _
                                                                DataMake(ExmCd).strJgItm, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).intJgCRow, _
                                                                DataMake(ExmCd).intJgIRow, _
                                                                ExmCd, ExcNstCnt, 1, _
                                                                DataMake(ExmCd).intJgCGFlg, _
                                                                DataMake(ExmCd).intJgIGFlg, _
                                                                FileData(ii).intAreaflg)
                                                            ExamClm = ExamClm + 1
                                                            KoBan = KoBan + 1

                                                        ' A ForStFlg line in mode 1 pushes a frame with a
                                                        ' chained examination text and emits nothing. Mode 6
                                                        ' then waits for its first CASE.
                                                        Case TblData.ForStFlg 'for分岐処理(6)
                                                            ExmCd = ExmCd + 1
                                                            ReDim Preserve DataMake(ExmCd)
                                                            lngGetCmn = cF.GetComLine2(ii, DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).strExam, DataMake(ExmCd).intExamGFlg, _
                                                                lngCmtRow, FileData)

                                                            If lngGetCmn = False Then
                                                                lngGetCmn = cF.GetBfrComLine2(ii, _
                                                                    DataMake(ExmCd).intExamRow, _
                                                                    DataMake(ExmCd).strExam, _
                                                                    DataMake(ExmCd).intExamGFlg, _
                                                                    FileData)
                                                            End If

                                                            DataMake(ExmCd).strExam = DataMake(ExmCd - 1).strJgCon & vbCrLf & DataMake(ExmCd).strExam
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd - 1).intExamRow

                                                            lngHpRsLpChk = 6
                                                        Case TblData.WhileStFlg 'while分岐処理(8)
                                                            ExmCd = ExmCd + 1
                                                            ReDim Preserve DataMake(ExmCd)

                                                            cF.GetBfrComLine2(ii, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).strExam, _
                                                                DataMake(ExmCd).intExamGFlg, _
                                                                FileData)

                                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                                DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                                lngCmtRow, FileData)

                                                            DataMake(ExmCd).strExam = DataMake(ExmCd - 1).strJgCon & vbCrLf & DataMake(ExmCd).strExam
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd - 1).intExamRow

                                                            ' The fixed boundary-condition suffix is appended to
                                                            ' the chained examination text and becomes the
                                                            ' condition on the item row.
                                                            DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":Whileループの境界条件"
                                                            DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                            DataMake(ExmCd).intJgCGFlg = 1

                                                            MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                                DataMake(ExmCd).strJgCon, _
                                                                DataMake(ExmCd).strJgItm, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).intJgCRow, _
                                                                DataMake(ExmCd).intJgIRow, _
                                                                ExmCd, ExcNstCnt, 1, _
                                                                DataMake(ExmCd).intJgCGFlg, _
                                                                DataMake(ExmCd).intJgIGFlg, _
                                                                FileData(ii).intAreaflg)
                                                            ExamClm = ExamClm + 1
                                                            KoBan = KoBan + 1

                                                        Case TblData.ForLoopStFlg 'forループ処理(7)
                                                            ExmCd = ExmCd + 1
                                                            ReDim Preserve DataMake(ExmCd)

                                                            cF.GetBfrComLine2(ii, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).strExam, _
                                                                DataMake(ExmCd).intExamGFlg, _
                                                                FileData)

                                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                                DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                                lngCmtRow, FileData)

                                                            DataMake(ExmCd).strExam = DataMake(ExmCd - 1).strJgCon & vbCrLf & DataMake(ExmCd).strExam
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd - 1).intExamRow

                                                            ' Same pattern as the While case, with the For-loop
                                                            ' boundary suffix.
                                                            DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":FORループの境界条件"
                                                            DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                            DataMake(ExmCd).intJgCGFlg = 1

                                                            MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                                DataMake(ExmCd).strJgCon, _
                                                                DataMake(ExmCd).strJgItm, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).intJgCRow, _
                                                                DataMake(ExmCd).intJgIRow, _
                                                                ExmCd, ExcNstCnt, 1, _
                                                                DataMake(ExmCd).intJgCGFlg, _
                                                                DataMake(ExmCd).intJgIGFlg, _
                                                                FileData(ii).intAreaflg)
                                                            ExamClm = ExamClm + 1
                                                            KoBan = KoBan + 1

                                                        Case TblData.DoLoopStFlg 'DoLoop分岐処理(9)
                                                            ExmCd = ExmCd + 1
                                                            ReDim Preserve DataMake(ExmCd)

                                                            cF.GetBfrComLine2(ii, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).strExam, _
                                                                DataMake(ExmCd).intExamGFlg, _
                                                                FileData)

                                                            cF.GetComLine2(ii, DataMake(ExmCd).intJgIRow, _
                                                                DataMake(ExmCd).strJgItm, DataMake(ExmCd).intJgIGFlg, _
                                                                lngCmtRow, FileData)

                                                            DataMake(ExmCd).strExam = DataMake(ExmCd - 1).strJgCon & vbCrLf & DataMake(ExmCd).strExam
                                                            DataMake(ExmCd).intExamRow = DataMake(ExmCd - 1).intExamRow

                                                            ' Same pattern again, with the Do-loop boundary
                                                            ' suffix.
                                                            DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":Doループの境界条件"
                                                            DataMake(ExmCd).intJgCRow = DataMake(ExmCd).intJgIRow
                                                            DataMake(ExmCd).intJgCGFlg = 1

                                                            MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                                DataMake(ExmCd).strJgCon, _
                                                                DataMake(ExmCd).strJgItm, _
                                                                DataMake(ExmCd).intExamRow, _
                                                                DataMake(ExmCd).intJgCRow, _
                                                                DataMake(ExmCd).intJgIRow, _
                                                                ExmCd, ExcNstCnt, 1, _
                                                                DataMake(ExmCd).intJgCGFlg, _
                                                                DataMake(ExmCd).intJgIGFlg, _
                                                                FileData(ii).intAreaflg)
                                                            ExamClm = ExamClm + 1
                                                            KoBan = KoBan + 1

                                                    End Select

                                            End Select
                                            'for while doloop ifのforループ終了

                                        ElseIf lngHpRsLpChk = 6 Then
                                            ' Mode 6 mirrors mode 5 inside exception handling. The
                                            ' condition gets the examination prefix, and both
                                            ' outcomes return to mode 1 instead of 0.
                                            lngGetCmn = cF.srcKeyChk(FileData(ii).src, " CASE ")

                                            If lngGetCmn = True Then
                                                cF.GetComLine2(ii, DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    lngCmtRow, FileData)

                                                DataMake(ExmCd).intJgIRow = DataMake(ExmCd).intJgCRow
                                                If cF.srcKeyChk(FileData(ii).src, " CASE ELSE ") Then
                                                    DataMake(ExmCd).strJgItm = cstrCaseElseMsg
                                                Else
                                                    DataMake(ExmCd).strJgItm = cstrCaseMsg
                                                End If
                                                DataMake(ExmCd).intJgIGFlg = 1
                                                ' The prefix is added after the item is chosen. Both
                                                ' the CASE and CASE ELSE rows carry the chained
                                                ' examination text.
                                                DataMake(ExmCd).strJgCon = DataMake(ExmCd).strExam & ":" & DataMake(ExmCd).strJgCon
                                                MakeTestData(KoBan, CStr(ExamClm), cstrExceptionMsg, _
                                                    DataMake(ExmCd).strJgCon, _
                                                    DataMake(ExmCd).strJgItm, _
                                                    DataMake(ExmCd).intExamRow, _
                                                    DataMake(ExmCd).intJgCRow, _
                                                    DataMake(ExmCd).intJgIRow, _
                                                    ExmCd, ExcNstCnt, 1, _
                                                    DataMake(ExmCd).intJgCGFlg, _
                                                    DataMake(ExmCd).intJgIGFlg, _
                                                    FileData(ii).intAreaflg)
                                                ExamClm = ExamClm + 1
                                                KoBan = KoBan + 1
                                                ' Later Case lines go through SrcChk in mode 1,
                                                ' where CaseFlg and CaseElse rows get the same
                                                ' prefix.
                                                lngHpRsLpChk = 1
                                            Else
                                                lngGetCmn = cF.srcKeyChk(FileData(ii).src, " END SELECT ")

                                                If lngGetCmn = True Then

                                                    ExmCd = ExmCd - 1

                                                    If ExmCd >= 0 Then

                                                        ReDim Preserve DataMake(ExmCd)

                                                    Else

                                                        ExmCd = 0
                                                        ReDim Preserve DataMake(0)

                                                    End If

                                                    ' END SELECT before any CASE pops the frame, clamped
                                                    ' at 0, and stays in exception mode.
                                                    lngHpRsLpChk = 1

                                                End If
                                            End If

                                        End If

                                    End If
                                End If
                            End If
                            'End判定-外部関数-出力対象外行-分岐中
                        End If
                    End If
                End If

            Next ii

            ' Rendering counters start fresh. ii_wk and iTotalCnt come only from this rendering
            ' pass, not from parsing.
            ii_wk = 0
            RowsCnt = 0
            KamTest_Title = ""
            KoBan_Label = 0
            iTotalCnt = 0
            BxyFlg = False

            ' Layout is suspended and the RowEnter handler is detached while rows are added and
            ' filled. Each Rows.Add and cell write then does not run the handler or trigger a
            ' relayout. Both are restored near the end.
            dgTestlist.SuspendLayout()
            RemoveHandler dgTestlist.RowEnter, AddressOf dgTestlist_RowEnter
            dgTestlist.Rows.Clear()

            ' Shows every row when no partial area is selected or KANRIFLG is set. Otherwise only
            ' rows whose Areaflg is 1 are shown, packed together.
            If lngPartAreaKbn = 0 Or KANRIFLG Then

                ' TestData element 0 is never shown, so grid row n holds TestData(n + 1). With 51
                ' elements, lngRow runs from 0 to 49 and fills 50 grid rows.
                For lngRow As Integer = 0 To TestData.Length - 2
                    ' Rendering uses the remaining 0.6 share of the bar. With 100 source lines and
                    ' 51 TestData elements, lngRow 25 gives CInt(100 + 25 * 60 / 51) = CInt(129.4)
                    ' = 129.
                    chkPrc.udpNewRange = CInt(FileData.Length + (lngRow * FileData.Length * 0.6 / TestData.Length))

                    dgTestlist.Rows.Add()

                    ' Numbered rows get the next KoBan_Label. Rows with non-integer strKouBan show
                    ' that text instead and reset the numbering.
                    If Integer.TryParse(TestData(lngRow + 1).strKouBan, KBErr) Then
                        KoBan_Label = KoBan_Label + 1
                        dgTestlist.Item(0, lngRow).Value = KoBan_Label

                        iTotalCnt = iTotalCnt + 1
                        BxyFlg = False
                    Else
                        KoBan_Label = 0
                        dgTestlist.Item(0, lngRow).Value = TestData(lngRow + 1).strKouBan
                        BxyFlg = True
                    End If

                    ' Columns 1 to 3 hold the three texts. Columns 4 to 6 hold their comment
                    ' numbers, column 7 the depth, column 8 the exception count, and columns 9 to
                    ' 12 the found flags and area flag.
                    dgTestlist.Item(1, lngRow).Value = TestData(lngRow + 1).strExam
                    dgTestlist.Item(2, lngRow).Value = TestData(lngRow + 1).strJgCon
                    dgTestlist.Item(3, lngRow).Value = TestData(lngRow + 1).strJgItm
                    dgTestlist.Item(4, lngRow).Value = TestData(lngRow + 1).lngExam_ComNo

                    dgTestlist.Item(5, lngRow).Value = TestData(lngRow + 1).lngJgCon_ComNo
                    dgTestlist.Item(6, lngRow).Value = TestData(lngRow + 1).lngJgItm_ComNo

                    dgTestlist.Item(7, lngRow).Value = TestData(lngRow + 1).lngNstCnt
                    dgTestlist.Item(8, lngRow).Value = TestData(lngRow + 1).lngExcNstCnt

                    dgTestlist.Item(9, lngRow).Value = TestData(lngRow + 1).lngExam_comget

                    ' DodgerBlue is the default selection colour. The comparisons below override
                    ' it when the comment numbers differ.
                    dgTestlist.Item(0, lngRow).Style.SelectionBackColor = System.Drawing.Color.DodgerBlue
                    dgTestlist.Item(1, lngRow).Style.SelectionBackColor = System.Drawing.Color.DodgerBlue
                    dgTestlist.Item(2, lngRow).Style.SelectionBackColor = System.Drawing.Color.DodgerBlue
                    dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.DodgerBlue

                    ' When the condition's comment number differs from the examination's, the
                    ' condition and item cells turn DarkOrange. When the item's number also
                    ' differs from the condition's, the item cell turns LimeGreen.
                    If dgTestlist.Item(4, lngRow).Value <> dgTestlist.Item(5, lngRow).Value Then

                        dgTestlist.Item(2, lngRow).Style.SelectionBackColor = System.Drawing.Color.DarkOrange
                        dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.DarkOrange

                        If dgTestlist.Item(5, lngRow).Value <> dgTestlist.Item(6, lngRow).Value Then

                            dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.LimeGreen
                        End If
                    End If

                    dgTestlist.Item(10, lngRow).Value = TestData(lngRow + 1).lngJgc_comget
                    dgTestlist.Item(11, lngRow).Value = TestData(lngRow + 1).lngJgI_comget

                    ' Non-numbered rows get SlateBlue in all four text columns. This replaces the
                    ' colours set above, so the teal rules are skipped for them.
                    If BxyFlg Then
                        dgTestlist.Item(0, lngRow).Style.SelectionBackColor = System.Drawing.Color.SlateBlue
                        dgTestlist.Item(1, lngRow).Style.SelectionBackColor = System.Drawing.Color.SlateBlue
                        dgTestlist.Item(2, lngRow).Style.SelectionBackColor = System.Drawing.Color.SlateBlue
                        dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.SlateBlue
                    ElseIf TestData(lngRow + 1).lngExcNstCnt <> 0 Then

                        ' Rows inside exception handling use Teal for matching comment numbers.
                        ' Orange and green mark where condition or item moves to a different
                        ' comment.
                        dgTestlist.Item(0, lngRow).Style.SelectionBackColor = System.Drawing.Color.Teal
                        dgTestlist.Item(1, lngRow).Style.SelectionBackColor = System.Drawing.Color.Teal
                        ' Here the condition is compared with the examination, and the item with
                        ' the examination. The earlier rule compared the item with the condition.
                        If TestData(lngRow + 1).lngExam_ComNo = TestData(lngRow + 1).lngJgCon_ComNo Then

                            dgTestlist.Item(2, lngRow).Style.SelectionBackColor = System.Drawing.Color.Teal

                            If TestData(lngRow + 1).lngExam_ComNo = TestData(lngRow + 1).lngJgItm_ComNo Then

                                dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.Teal
                            Else
                                dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.LimeGreen

                            End If
                        Else

                            dgTestlist.Item(2, lngRow).Style.SelectionBackColor = System.Drawing.Color.DarkOrange
                            dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.DarkOrange

                            ' A differing item shows green on top of the orange pair. For example,
                            ' numbers 10, 12 and 15 give an orange condition and a green item.
                            If TestData(lngRow + 1).lngJgItm_ComNo <> TestData(lngRow + 1).lngJgCon_ComNo Then
                                dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.LimeGreen
                            End If
                        End If
                    End If

                    ' Column 12 keeps the area flag for the RowEnter handler and other code that
                    ' reads the grid.
                    dgTestlist.Item(12, lngRow).Value = TestData(lngRow + 1).Areaflg

                    ' Only rows with all three comget values equal to 1 skip the marking. Any
                    ' other row is counted in ii_wk, even when no value is exactly 0. Each 0
                    ' paints that text cell red, with a crimson selection colour.
                    If TestData(lngRow + 1).lngExam_comget = 1 And TestData(lngRow + 1).lngJgc_comget = 1 And TestData(lngRow + 1).lngJgI_comget = 1 Then
                    Else

                        If TestData(lngRow + 1).lngExam_comget = 0 Then
                            dgTestlist.Item(1, lngRow).Style.BackColor = System.Drawing.Color.Red
                            dgTestlist.Item(1, lngRow).Style.SelectionBackColor = System.Drawing.Color.Crimson
                        End If

                        If TestData(lngRow + 1).lngJgc_comget = 0 Then
                            dgTestlist.Item(2, lngRow).Style.BackColor = System.Drawing.Color.Red
                            dgTestlist.Item(2, lngRow).Style.SelectionBackColor = System.Drawing.Color.Crimson
                        End If

                        If TestData(lngRow + 1).lngJgI_comget = 0 Then
                            dgTestlist.Item(3, lngRow).Style.BackColor = System.Drawing.Color.Red
                            dgTestlist.Item(3, lngRow).Style.SelectionBackColor = System.Drawing.Color.Crimson
                        End If
                        ' This counts rows, not cells. A row with two missing comments adds one.
                        ii_wk = ii_wk + 1

                    End If

                Next
            Else

                ' Grid row 0 exists before the loop. A leading non-numbered row is written there,
                ' while a leading numbered row opens row 1 first.
                dgTestlist.Rows.Add()

                For lngRow As Integer = 0 To TestData.Length - 2
                    chkPrc.udpNewRange = CInt(FileData.Length + (lngRow * FileData.Length * 0.6 / TestData.Length))

                    ' Reset for every element, so a skipped element with Areaflg other than 1
                    ' never leaves the flag set for the next one.
                    BxyFlg = False

                    If TestData(lngRow + 1).Areaflg = 1 Then
                        ' A non-numbered row gets a new grid row only after a numbered one.
                        ' Consecutive non-numbered rows overwrite the same grid row, and only the
                        ' last one stays. Parsing column 0 tells which kind of row the current
                        ' grid line holds.
                        If RowsCnt <> 0 Then
                            If Integer.TryParse(TestData(lngRow + 1).strKouBan, KBErr) Then

                            Else
                                If Integer.TryParse(CStr(dgTestlist.Item(0, RowsCnt).Value), KBErr) Then
                                    RowsCnt = RowsCnt + 1
                                    dgTestlist.Rows.Add()
                                End If
                            End If
                        End If

                        ' Every numbered row opens a new grid row. RowsCnt always points at the
                        ' row being written, and the number sequence stays dense.
                        If Integer.TryParse(TestData(lngRow + 1).strKouBan, KBErr) Then
                            RowsCnt = RowsCnt + 1
                            dgTestlist.Rows.Add()
                        End If

                        ' Same numbering rule as the full rendering. Here KoBan_Label counts only
                        ' rows that pass the area filter.
                        If Integer.TryParse(TestData(lngRow + 1).strKouBan, KBErr) Then
                            KoBan_Label = KoBan_Label + 1
                            dgTestlist.Item(0, RowsCnt).Value = KoBan_Label

                            iTotalCnt = iTotalCnt + 1
                            BxyFlg = False
                        Else
                            KoBan_Label = 0
                            dgTestlist.Item(0, RowsCnt).Value = TestData(lngRow + 1).strKouBan
                            BxyFlg = True
                        End If

                        dgTestlist.Item(1, RowsCnt).Value = TestData(lngRow + 1).strExam
                        dgTestlist.Item(2, RowsCnt).Value = TestData(lngRow + 1).strJgCon
                        dgTestlist.Item(3, RowsCnt).Value = TestData(lngRow + 1).strJgItm
                        dgTestlist.Item(4, RowsCnt).Value = TestData(lngRow + 1).lngExam_ComNo

                        dgTestlist.Item(5, RowsCnt).Value = TestData(lngRow + 1).lngJgCon_ComNo
                        dgTestlist.Item(6, RowsCnt).Value = TestData(lngRow + 1).lngJgItm_ComNo

                        dgTestlist.Item(7, RowsCnt).Value = TestData(lngRow + 1).lngNstCnt
                        dgTestlist.Item(8, RowsCnt).Value = TestData(lngRow + 1).lngExcNstCnt

                        dgTestlist.Item(9, RowsCnt).Value = TestData(lngRow + 1).lngExam_comget

                        ' Colouring below follows the full rendering, applied to grid row RowsCnt
                        ' instead of lngRow.
                        dgTestlist.Item(0, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.DodgerBlue
                        dgTestlist.Item(1, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.DodgerBlue
                        dgTestlist.Item(2, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.DodgerBlue
                        dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.DodgerBlue

                        If dgTestlist.Item(4, RowsCnt).Value <> dgTestlist.Item(5, RowsCnt).Value Then

                            dgTestlist.Item(2, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.DarkOrange
                            dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.DarkOrange

                            If dgTestlist.Item(5, RowsCnt).Value <> dgTestlist.Item(6, RowsCnt).Value Then

                                dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.LimeGreen
                            End If
                        End If

                        dgTestlist.Item(10, RowsCnt).Value = TestData(lngRow + 1).lngJgc_comget
                        dgTestlist.Item(11, RowsCnt).Value = TestData(lngRow + 1).lngJgI_comget

                        dgTestlist.Item(12, RowsCnt).Value = TestData(lngRow + 1).Areaflg

                        If BxyFlg Then
                            dgTestlist.Item(0, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.SlateBlue
                            dgTestlist.Item(1, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.SlateBlue
                            dgTestlist.Item(2, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.SlateBlue
                            dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.SlateBlue
                        ElseIf TestData(lngRow + 1).lngExcNstCnt <> 0 Then

                            dgTestlist.Item(0, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.Teal
                            dgTestlist.Item(1, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.Teal
                            If TestData(lngRow + 1).lngExam_ComNo = TestData(lngRow + 1).lngJgCon_ComNo Then

                                dgTestlist.Item(2, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.Teal

                                If TestData(lngRow + 1).lngExam_ComNo = TestData(lngRow + 1).lngJgItm_ComNo Then

                                    dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.Teal
                                Else
                                    dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.LimeGreen

                                End If
                            Else

                                dgTestlist.Item(2, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.DarkOrange
                                dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.DarkOrange

                                If TestData(lngRow + 1).lngJgItm_ComNo <> TestData(lngRow + 1).lngJgCon_ComNo Then
                                    dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.LimeGreen
                                End If
                            End If
                        End If
                        ' Missing-comment marking and ii_wk counting match the full rendering.
                        ' Only filtered rows count toward the label and buttons.
                        If TestData(lngRow + 1).lngExam_comget = 1 And TestData(lngRow + 1).lngJgc_comget = 1 And TestData(lngRow + 1).lngJgI_comget = 1 Then
                        Else

                            If TestData(lngRow + 1).lngExam_comget = 0 Then
                                dgTestlist.Item(1, RowsCnt).Style.BackColor = System.Drawing.Color.Red
                                dgTestlist.Item(1, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.Crimson
                            End If

                            If TestData(lngRow + 1).lngJgc_comget = 0 Then
                                dgTestlist.Item(2, RowsCnt).Style.BackColor = System.Drawing.Color.Red
                                dgTestlist.Item(2, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.Crimson
                            End If

                            If TestData(lngRow + 1).lngJgI_comget = 0 Then
                                dgTestlist.Item(3, RowsCnt).Style.BackColor = System.Drawing.Color.Red
                                dgTestlist.Item(3, RowsCnt).Style.SelectionBackColor = System.Drawing.Color.Crimson
                            End If
                            ii_wk = ii_wk + 1

                        End If

                    End If

                Next
                ' When the last grid row holds a non-numbered row, it is removed, so the filtered
                ' list ends on a numbered row.
                If Integer.TryParse(CStr(dgTestlist.Item(0, RowsCnt).Value), KBErr) Then

                Else
                    dgTestlist.Rows.RemoveAt(RowsCnt)
                End If
            End If

            ' Counts of 100 or more show as 99行以上. For example, 42 shows 42行, and 100 or 250 show
            ' 99行以上.
            If ii_wk < 100 Then
                Label11.Text = CStr(ii_wk) & "行"
            Else
                Label11.Text = "99行以上"
            End If

            ' The two error-selection buttons are enabled only when at least one row was marked
            ' for a missing comment.
            If ii_wk = 0 Then
                btnErrSelect1.Enabled = False
                btnErrSelectup1.Enabled = False
            Else
                btnErrSelect1.Enabled = True
                btnErrSelectup1.Enabled = True
            End If

            ' Wrapping is turned on for the three text columns. Multi-line examination texts built
            ' with vbCrLf in exception mode show on separate lines.
            dgTestlist.Columns(1).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgTestlist.Columns(2).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgTestlist.Columns(3).DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Counts only rows with an integer strKouBan. Non-numbered rows are left out, and so
            ' are rows the area filter skipped.
            lblTotalCnt.Text = CStr(iTotalCnt) & "件"

            ' The handler is reattached only after every row is filled, so it sees the finished
            ' grid.
            AddHandler dgTestlist.RowEnter, AddressOf dgTestlist_RowEnter

            dgTestlist.ResumeLayout()

            ' The progress form is closed only after rendering completes. The Catch disposes it as
            ' well on failure.
            chkPrc.Dispose()

            ' Forces an immediate repaint so the new grid and labels show before control returns.
            Me.Update()

        Catch ex As Exception
            ' The error is only shown to the user. Rows already added stay in the grid, and layout
            ' and the RowEnter handler are not restored on this path.
            MsgBox(ex.Message)
            chkPrc.Dispose()
        End Try
    End Sub

End Class
