''' <summary>
''' Classifies source lines of a Visual Basic file and pulls out the comments tied to them, matching
''' case-sensitively against uppercase keywords set off by spaces, such as " IF " or " END SUB ".
''' Block structure is reported by SrcChk as CmnConst.State codes. It and the procedure checks rely
''' on srcKeyChk, which ignores keywords inside string literals. Comment extraction reads rows
''' through a late-bound FileData object whose items expose src and comment, and takes its marker
''' settings from frmMain. GetBfrComLine1/2 look upward from a row, while GetComLine1/2 follow
''' continuation rows, judged by toNextRow and overNextRow, to a statement's last row and read its
''' inline comment. udpOnErrLbl is shared state: getExLbl fills it, SrcChk and GetBfrComLine1 treat
''' its labels as keywords, and fncSubNGet and fncENDGet clear it at procedure boundaries.
''' </summary>
Class cmnFnc
    ''' <summary>
    ''' Values written to outGetComFlg: 0 when no comment was taken, 1 when one was.
    ''' </summary>
    Private Const clostcomflg As Integer = 0
    Private Const cgetcomflg As Integer = 1
    'ON ERROR GOTO文のラベル
    Public Property udpOnErrLbl As String = ""

    ''' <summary>
    ''' Reset to 0 together with udpOnErrLbl whenever a procedure start or end is recognised.
    ''' </summary>
    Public Property udpExcptCnt As Integer = 0

    '*書式
    '　Function fncSubNGet() As Boolean
    '*戻り値
    '　正常終了:True
    '*備考
    '　"PRIVATE SUB","PUBLIC SUB","PRIVATE FUNCTION","PUBLIC FUNCTION"
    '　以外は失敗
    '
    Public Function fncSubNGet(inRowCnt As Integer, inSrc As String, instrFileBuff_Ta As String, ByRef outSubName As String) As Boolean

        '戻り値初期化
        fncSubNGet = False
        ' inSrc decides whether the line is a procedure header. The name is cut from
        ' instrFileBuff_Ta, the same line in its own casing, by locating the keyword in an
        ' upper-cased copy of it.
        outSubName = ""

        Dim ssubchk As String()
        Dim sendsubchk As String()

        Dim k As Integer = -1
        Dim i As Integer

        Try
            '対象データチェック
            If inSrc Is Nothing Then
                fncSubNGet = False
                Exit Function
            End If

            ' Any line containing " SUB " or " FUNCTION " is accepted, whatever word comes before
            ' it, except END and EXIT. Split keeps the spaces, so " SUBTOTAL" does not match.
            ssubchk = Split(" SUB , FUNCTION ", ",")
            sendsubchk = Split(" END SUB , END FUNCTION , EXIT SUB , EXIT FUNCTION ", ",")
            For i = 0 To ssubchk.Length - 1
                If inSrc.LastIndexOf(ssubchk(i)) >= 0 Then
                    ' " END SUB " and " EXIT SUB " contain " SUB ", so end and exit lines would
                    ' otherwise be read as a procedure start. They return False with an empty name.
                    For j As Integer = 0 To sendsubchk.Length - 1
                        If inSrc.Contains(sendsubchk(j)) Then
                            return False
                        End If
                    Next

                    k = i
                    Exit For
                End If
            Next

            If k <> -1 Then
                ' The name starts right after the keyword and ends before the first "(". Example:
                ' for "Private Sub Foo(x)", " SUB " is at 8, the text from 13 is "Foo(x)", and
                ' keeping InStr("(") - 1 = 3 characters gives "Foo".
                outSubName = Mid(instrFileBuff_Ta, InStr(instrFileBuff_Ta.ToUpper, ssubchk(k)) + ssubchk(k).Length)
                If outSubName.Contains("(")
                    outSubName = Mid(outSubName, 1, InStr(outSubName, "(") - Len("("))
                End If
            Else
                outSubName = ""
                Return False
            End If

            'エラー発生時のラベル名、例外のカウントの初期化
            udpOnErrLbl = ""
            udpExcptCnt = 0

            '戻り値セット
            fncSubNGet = True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when END SUB or END FUNCTION appears outside a string literal; EXIT SUB/FUNCTION do not
    ''' count here. On a match it clears the handler labels and the exception count, just as
    ''' fncSubNGet does at a start.
    ''' </summary>
    Public Function fncENDGet(inSrc) As Boolean

        '戻り値初期化
        fncENDGet = False

        Dim sendsubchk As String()

        Dim k As Integer = -1
        Dim i As Integer
        Try
            sendsubchk = Split(" END SUB , END FUNCTION ", ",")
            For i = 0 To sendsubchk.Length - 1
                If srcKeyChk(inSrc, sendsubchk(i)) Then
                    k = i
                    Exit For
                End If
            Next

            '対象文字でなければ False を返し終了
            If k = -1 Then
                fncENDGet = False
                Exit Function
            End If

            fncENDGet = True

            'エラー発生時のラベル名、例外のカウントの初期化
            udpOnErrLbl = ""
            udpExcptCnt = 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks upward from the row above lngRowCnt down to row 1, so row 0 is never read. It returns
    ''' the first comment that begins with a configured marker, with the marker cut off. Rows whose
    ''' source lacks such a comment are passed over. It gives up with False at the first row whose
    ''' source starts with a block keyword, a procedure header or a recorded handler label, and that
    ''' row's own comment is not read. outGetLine is the row the comment came from, or lngRowCnt - 1
    ''' when none is found.
    ''' </summary>
    Public Function GetBfrComLine1(lngRowCnt As Integer, ByRef outGetLine As Integer, ByRef outGetCom As String, ByRef outGetComFlg As Integer, FileData As Object) As Boolean
        Dim wlngRowCnt As Long = 0
        Dim wStrItem As String = ""
        Dim wintStrLen As Integer = 0
        Dim wstrChar As String = ""
        Dim wcnt As Integer = 0
        Dim wsExtraction As String()
        Dim wsShiteiOut As String()
        Dim wsSrcComSts As Boolean
        Dim wsComLine As String()
        wsShiteiOut = Split("", ",")  '除外条件なし
        wsSrcComSts = True
        GetBfrComLine1 = False

        'セット
        outGetLine = lngRowCnt - 1
        wlngRowCnt = lngRowCnt - 1
        outGetCom = ""
        outGetComFlg = 0
        'コメント不要項目
        wsComLine = Split(" IF , SELECT , FOR , WHILE , DO , END IF , END SELECT , NEXT , WEND , END WHILE , LOOP , ELSEIF , CASE , ELSE , PRIVATE SUB , PUBLIC SUB , PRIVATE FUNCTION , PUBLIC FUNCTION , SUB , FUNCTION , CATCH , FINALLY , END TRY , TRY , ON ERROR GOTO ," & udpOnErrLbl, ",")

        ''コメント記号
        If frmMain.udpCmtKbn = 1 Then
            wsExtraction = Split("'◇", ",")  'コメント指定method
        ElseIf frmMain.udpCmtKbn = 2 Then
            wsExtraction = Split(frmMain.udpCmtStr, ",")  'コメント指定method
        Else
            wsExtraction = Split("'", ",")  'コメント指定method
            'コメント除外指定文字列があればセット
            If frmMain.udpCmtOutKbn = 1 Then
                wsShiteiOut = Split("''", ",")
            Else
                wsShiteiOut = Split("", ",")  '除外条件なし
            End If
        End If

        While (wlngRowCnt > 0)
            'コメント不要項目の場合、終了
            If Trim(FileData(wlngRowCnt).src).Length Then
                For i As Integer = 0 To wsComLine.Length - 1
                    If FileData(wlngRowCnt).src.StartsWith(wsComLine(i)) Then
                        outGetCom = ""
                        outGetComFlg = clostcomflg
                        GetBfrComLine1 = False
                        Exit Function
                    End If
                Next
            End If
            wStrItem = Trim(FileData(wlngRowCnt).comment)

            wsSrcComSts = True

            ' Empty entries are skipped because StartsWith("") is true for every string and would
            ' exclude every comment.
            For wcnt = 0 To wsShiteiOut.Count - 1
                If wsShiteiOut(wcnt) <> "" Then
                    If wStrItem.StartsWith(wsShiteiOut(wcnt)) Then
                        wsSrcComSts = False
                        Exit For
                    End If
                End If
            Next
            If wStrItem.Length <> 0 And wsSrcComSts = True Then
                For j As Integer = 0 To wsExtraction.Length - 1
                    ' Markers are trimmed, so spaces around entries in udpCmtStr do not matter,
                    ' and the first marker that matches wins. Example: with "'◇", the comment "'◇
                    ' Load data" yields " Load data", leading space kept.
                    If wStrItem.StartsWith(wsExtraction(j).Trim) Then
                        outGetLine = wlngRowCnt
                        outGetCom = Mid(wStrItem, wsExtraction(j).Trim.Length + 1)
                        outGetComFlg = cgetcomflg
                        GetBfrComLine1 = True
                        Exit Function
                    End If
                Next
            End If
            wlngRowCnt = wlngRowCnt - 1
        End While

    End Function

    ''' <summary>
    ''' Unlike GetBfrComLine1, only the unbroken run of rows with blank source directly above
    ''' lngRowCnt is read, from lngRowCnt - 1 down to row 0. It stops with False at the first row
    ''' that has source. When lngRowCnt is 0, nothing is read.
    ''' </summary>
    Public Function GetBfrComLine2(lngRowCnt As Integer, ByRef outGetLine As Integer, ByRef outGetCom As String, ByRef outGetComFlg As Integer, FileData As Object) As Boolean
        Dim wlngRowCnt As Long = 0
        Dim wStrItem As String = ""
        Dim wintStrLen As Integer = 0
        Dim wstrChar As String = ""
        Dim wcnt As Integer = 0
        Dim wsExtraction As String()
        Dim wsShiteiOut As String()
        Dim wsSrcComSts As Boolean
        wsShiteiOut = Split("", ",")  '除外条件なし
        wsSrcComSts = True
        GetBfrComLine2 = False

        'セット
        wlngRowCnt = lngRowCnt - 1
        outGetLine = lngRowCnt - 1
        outGetCom = ""
        outGetComFlg = 0
        If wlngRowCnt < 0 Then
            Return False
        End If
        ''コメント記号
        If frmMain.udpCmtKbn = 1 Then
            ' "'◇" is listed before the plain "'" so a "'◇" comment loses its whole marker; the
            ' other order would leave "◇" at the front. In modes 1 and 2, any plain "'" comment
            ' also qualifies here.
            wsExtraction = Split("'◇,'", ",")  'コメント指定method
        ElseIf frmMain.udpCmtKbn = 2 Then
            wsExtraction = Split(frmMain.udpCmtStr & ",'", ",")  'コメント指定method
        Else
            wsExtraction = Split("'", ",")  'コメント指定method
            'コメント除外指定文字列があればセット
            If frmMain.udpCmtOutKbn = 1 Then
                wsShiteiOut = Split("''", ",")
            Else
                wsShiteiOut = Split("", ",")  '除外条件なし
            End If
        End If

        While (Trim(FileData(wlngRowCnt).src).Length = 0)
            If Trim(FileData(wlngRowCnt).comment).Length Then
                wStrItem = Trim(FileData(wlngRowCnt).comment)

                wsSrcComSts = True

                For wcnt = 0 To wsShiteiOut.Count - 1
                    If wsShiteiOut(wcnt) <> "" Then
                        If wStrItem.StartsWith(wsShiteiOut(wcnt)) Then
                            wsSrcComSts = False
                            Exit For
                        End If
                    End If
                Next
                If wStrItem.Length <> 0 And wsSrcComSts = True Then
                    For j As Integer = 0 To wsExtraction.Length - 1
                        If wStrItem.StartsWith(wsExtraction(j).Trim) Then
                            outGetLine = wlngRowCnt
                            outGetCom = Mid(wStrItem, wsExtraction(j).Trim.Length + 1)
                            outGetComFlg = cgetcomflg
                            GetBfrComLine2 = True
                            Exit Function
                        End If
                    Next
                End If
            End If
            wlngRowCnt = wlngRowCnt - 1
            If wlngRowCnt < 0 Then
                Return False
            End If
        End While

    End Function

    'GetComLine1,GetcomLine2でコメントの取りすぎを回避するため
    Public Function GetComLine1(inRowCnt As Integer, ByRef outRowCnt As Integer, ByRef outGetCom As String, ByRef outGetComFlg As Integer, ByRef outrunningcnt As Integer, FileData As Object) As Boolean
        ' Returns the inline comment of the last physical row of the statement that starts at
        ' inRowCnt. outRowCnt and outrunningcnt both receive that last row even when no comment
        ' qualifies. An exception during the walk, such as reading past the final row, is caught
        ' and gives False, with outRowCnt still at inRowCnt and outrunningcnt unchanged.
        Dim wsRowData As String = ""
        Dim wbBreakLine As Boolean = False
        Dim wnCount As Integer
        Dim wcnt As Integer
        Dim wsExtraction As String()
        Dim wsShiteiOut As String() = Split("", ",")  '除外条件なし
        Dim wbOneline As Boolean = True

        GetComLine1 = False

        'セット
        outRowCnt = inRowCnt
        outGetCom = ""
        outGetComFlg = clostcomflg

        'EOFまたは行末まで取得
        wnCount = inRowCnt
        Try
            ' Example: take rows " CALL F(A,", " B", " )" and a fourth row starting with neither
            ' ")" nor "}". The first row ends with ",", so the walk moves to row 2. Row 3 starts
            ' with ")", so it moves to row 3. Row 4 matches nothing, so the statement ends at row
            ' 3.
            While (wbBreakLine = False)
                While (toNextRow(FileData(wnCount).src))
                    wnCount = wnCount + 1
                End While
                If overNextRow(FileData(wnCount + 1).src) Then
                    wnCount = wnCount + 1
                Else
                    wbBreakLine = True
                End If
            End While

            outRowCnt = wnCount
            outrunningcnt = wnCount
            '行内コメントがあるか？
            wsRowData = Trim(FileData(wnCount).comment)
            ' Only the final row's comment is read; comments on earlier continuation rows are
            ' ignored.
            If (Not (wsRowData.Length = 0)) Then

                ''コメント記号
                If frmMain.udpCmtKbn = 1 Then
                    wsExtraction = Split("'◇", ",")  'コメント指定method
                ElseIf frmMain.udpCmtKbn = 2 Then
                    wsExtraction = Split(frmMain.udpCmtStr, ",")  'コメント指定method
                Else
                    wsExtraction = Split("'", ",")  'コメント指定method
                    'コメント除外指定文字列があればセット
                    If frmMain.udpCmtOutKbn = 1 Then
                        wsShiteiOut = Split("''", ",")
                    Else
                        wsShiteiOut = Split("", ",")  '除外条件なし
                    End If
                End If

                wbOneline = True

                For wcnt = 0 To wsShiteiOut.Count - 1
                    If wsShiteiOut(wcnt) <> "" Then
                        If wsRowData.StartsWith(wsShiteiOut(wcnt)) Then
                            wbOneline = False
                            Exit For
                        End If
                    End If
                Next
                If wbOneline = True Then
                    For j As Integer = 0 To wsExtraction.Length - 1
                        If wsRowData.StartsWith(wsExtraction(j).Trim) Then
                            outGetCom = Mid(wsRowData, wsExtraction(j).Trim.Length + 1)
                            outGetComFlg = cgetcomflg
                            GetComLine1 = True
                            Exit Try
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            GetComLine1 = False
        End Try

    End Function

    ''' <summary>
    ''' Same walk and outputs as GetComLine1. The only difference is that modes 1 and 2 also accept
    ''' a plain "'" comment after the configured markers.
    ''' </summary>
    Public Function GetComLine2(inRowCnt As Integer, ByRef outRowCnt As Integer, ByRef outGetCom As String, ByRef outGetComFlg As Integer, ByRef outrunningcnt As Integer, FileData As Object) As Boolean
        Dim wsRowData As String = ""
        Dim wbBreakLine As Boolean = False
        Dim wnCount As Integer
        Dim wcnt As Integer
        Dim wsExtraction As String()
        Dim wsShiteiOut As String() = Split("", ",")  '除外条件なし
        Dim wbOneline As Boolean = True

        GetComLine2 = False

        'セット
        outRowCnt = inRowCnt
        outGetCom = ""
        outGetComFlg = clostcomflg

        'EOFまたは行末まで取得
        wnCount = inRowCnt
        Try
            While (wbBreakLine = False)
                While (toNextRow(FileData(wnCount).src))
                    wnCount = wnCount + 1
                End While
                If overNextRow(FileData(wnCount + 1).src) Then
                    wnCount = wnCount + 1
                Else
                    wbBreakLine = True
                End If
            End While

            outRowCnt = wnCount

            outrunningcnt = wnCount
            '行内コメントがあるか？
            wsRowData = Trim(FileData(wnCount).comment)
            If (Not (wsRowData.Length = 0)) Then

                ''コメント記号
                If frmMain.udpCmtKbn = 1 Then
                    wsExtraction = Split("'◇,'", ",")  'コメント指定method
                ElseIf frmMain.udpCmtKbn = 2 Then
                    wsExtraction = Split(frmMain.udpCmtStr & ",'", ",")  'コメント指定method
                Else
                    wsExtraction = Split("'", ",")  'コメント指定method
                    'コメント除外指定文字列があればセット
                    If frmMain.udpCmtOutKbn = 1 Then
                        wsShiteiOut = Split("''", ",")
                    Else
                        wsShiteiOut = Split("", ",")  '除外条件なし
                    End If
                End If

                wbOneline = True

                For wcnt = 0 To wsShiteiOut.Count - 1
                    If wsShiteiOut(wcnt) <> "" Then
                        If wsRowData.StartsWith(wsShiteiOut(wcnt)) Then
                            wbOneline = False
                            Exit For
                        End If
                    End If
                Next
                If wbOneline = True Then
                    For j As Integer = 0 To wsExtraction.Length - 1
                        If wsRowData.StartsWith(wsExtraction(j).Trim) Then
                            outGetCom = Mid(wsRowData, wsExtraction(j).Trim.Length + 1)
                            outGetComFlg = cgetcomflg
                            GetComLine2 = True
                            Exit Try
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            GetComLine2 = False
        End Try
    End Function

    ''' <summary>
    ''' True when the trimmed row ends with " _", a comma, a dot, "(", "{", one of "=", "&amp;",
    ''' "&lt;", "&gt;", or " AND"/" OR", meaning the statement continues on the next row. The
    ''' leading space in " AND" and " OR" keeps endings such as "BRAND" or "FLOOR" from matching.
    ''' </summary>
    Public Function toNextRow(insrc As String) As Boolean
        Dim sendchk As String()
        sendchk = Split(" _|,|.|(| AND| OR|=|&|<|>|{", "|")
        toNextRow = False

        For Each row In sendchk
            If Trim(insrc).EndsWith(row) Then
                toNextRow = True
                Exit For
            End If
        Next
        Return toNextRow
    End Function

    ''' <summary>
    ''' A next row that, once trimmed, opens with ")" or "}" closes a bracket left open above, so
    ''' GetComLine1/2 treat it as part of the same statement.
    ''' </summary>
    Public Function overNextRow(innextsrc As String) As Boolean
        Dim stnchk As String()
        stnchk = Split(")|}", "|")

        overNextRow = False
        For Each row In stnchk
            If Trim(innextsrc).StartsWith(row) Then
                overNextRow = True
                Exit For
            End If
        Next
        Return overNextRow
    End Function

    ''' <summary>
    ''' Return codes: 0 none or single-line IF, 3 block IF, 6 SELECT, 7 FOR, 8 WHILE, 9 DO, 10 block
    ''' end, 22 ELSEIF, 23 CASE, 24 CASE ELSE, 20 ELSE, 30 CATCH, 31 FINALLY, 32 END TRY, 33 TRY, 34
    ''' ON ERROR GOTO or a handler label. Block openers must start the line. The other keywords
    ''' may appear anywhere outside quotes.
    ''' </summary>
    Public Function SrcChk(inSrc As String) As Integer
        ' Checks run in a fixed order and the first hit wins: block openers, then block ends, then
        ' ELSEIF/CASE/ELSE, then TRY-related keywords and handler labels. A line matching none
        ' returns 0. The order matters because " SELECT CASE X " also contains " CASE " and would
        ' otherwise be read as a CASE branch.
        Dim wbEndChk As Boolean
        Dim sIFchk As String()
        Dim sNexchk As String()
        Dim selsechk As String()
        Dim wChk As Integer = 0
        Dim ThenPos As Integer
        Dim ThenPos2 As Integer = -1
        Dim i As Integer = -1
        Dim sCodechk As String()

        SrcChk = -1

        '●処理分岐
        'IFブロックで使用される要素か？
        sIFchk = Split(" IF , SELECT , FOR , WHILE , DO ", ",")
        '終端ブロックで使用される要素か？
        sNexchk = Split(" END IF , END SELECT , NEXT , WEND , END WHILE , LOOP ", ",")
        'elseifブロックで使用される要素か？
        selsechk = Split(" ELSEIF , CASE , ELSE ", ",")
        'その他サーチ文字列の検索
        wbEndChk = False
        ' With no labels recorded, the last entry is empty; srcKeyChk returns False for an empty
        ' key, so it never matches.
        sCodechk = Split(" CATCH , FINALLY , END TRY , TRY , ON ERROR GOTO ," & udpOnErrLbl, ",")

        SrcChk = 0

        '処理分岐チェック
        For wChk = 0 To sIFchk.Length - 1
            ' Openers are tested with StartsWith on the untrimmed line, so only a line beginning
            ' with the padded keyword counts; " EXIT FOR " or " END IF " never do.
            If inSrc.StartsWith(sIFchk(wChk)) Then
                Select Case wChk
                    Case 0  'IF
                        ' Text after THEN makes a single-line IF that opens no block (0). A THEN
                        ' at the end, or no " THEN " at all as when the condition runs onto later
                        ' rows, counts as a block IF. Example: " IF A THEN B = 1 " gives 0, while
                        ' " IF A THEN " gives IF_THEN.
                        ThenPos = InStr(inSrc, " THEN ")
                        If ThenPos < 1 Then

                            SrcChk = CmnConst.State.IF_THEN
                            Exit Function
                        Else
                            '次の文字列検索
                            If (Mid(inSrc, ThenPos + " THEN ".Length)).Trim.Length > 0 Then
                                'inSrc,(" IF 'comment"で始まる文字列）
                                SrcChk = 0
                                Exit Function
                            Else
                                SrcChk = CmnConst.State.IF_THEN
                                Exit Function
                            End If
                        End If
                    Case 1
                        SrcChk = CmnConst.State.SELECT_CASE
                        Exit Function

                    Case 2
                        SrcChk = CmnConst.State.cForLOOP
                        Exit Function

                    Case 3
                        SrcChk = CmnConst.State.cWhileLOOP
                        Exit Function

                    Case 4
                        SrcChk = CmnConst.State.cDoLOOP
                        Exit Function
                End Select

            End If
        Next

        '終端文字のチェック
        ' " RESUME NEXT " contains " NEXT " but ends no block.
        For wChk = 0 To sNexchk.Length - 1
            wbEndChk = srcKeyChk(inSrc, sNexchk(wChk))

            If wbEndChk = True AndAlso Not srcKeyChk(inSrc, " RESUME NEXT ") Then
                SrcChk = CmnConst.State.cNstDown
                Exit Function
            End If
        Next

        For wChk = 0 To selsechk.Length - 1
            wbEndChk = srcKeyChk(inSrc, selsechk(wChk))
            If wbEndChk = True Then
                Select Case wChk
                    Case 0
                        SrcChk = CmnConst.State.pElseif_then
                        Exit Function
                    Case 1
                        ' The tail starts one character early, on the space that ends " CASE ", so
                        ' " ELSE " can match right after it. Example: in " CASE ELSE ", " CASE "
                        ' is at 1, and the tail from 6 is " ELSE ", giving pCase_else.
                        wbEndChk = srcKeyChk(Mid(inSrc, InStr(inSrc, selsechk(wChk)) + selsechk(wChk).Length - 1), " ELSE ")
                        If wbEndChk = True Then
                            SrcChk = CmnConst.State.pCase_else
                            Exit Function
                        Else
                            SrcChk = CmnConst.State.pCase_only
                            Exit Function
                        End If
                    Case 2
                        SrcChk = CmnConst.State.pElse
                        Exit Function
                End Select
            End If

        Next

        ' " END TRY " is listed before " TRY " because an END TRY line contains " TRY ". Every
        ' entry after the fourth (ON ERROR GOTO and each recorded label) maps to erronErrGoToLbl.
        For wChk = 0 To sCodechk.Length - 1
            wbEndChk = srcKeyChk(inSrc, sCodechk(wChk))
            If wbEndChk = True Then
                Select Case wChk
                    Case 0
                        SrcChk = CmnConst.State.errCatch
                        Exit Function
                    Case 1
                        SrcChk = CmnConst.State.errFinally
                        Exit Function
                    Case 2
                        SrcChk = CmnConst.State.errEndtry
                        Exit Function
                    Case 3
                        SrcChk = CmnConst.State.errTry
                        Exit Function
                    Case Else
                        SrcChk = CmnConst.State.erronErrGoToLbl
                        Exit Function
                End Select

            End If
        Next

    End Function

    '除外条件以外の文字列に指定された文字が含まれているか？
    'IF KEY は含むが　IF 'KEY'は含まない,
    'IF "KEY"は含まない。－－ただし文字列"は偶数個なら含む
    'IF "aaa" = x.Substring(5)THEN は含む　※"が左右にある関数をチェックする時に利用
    Public Function srcKeyChk(insrc As String, inkey As String) As Boolean
        ' For each occurrence of inkey, counts the double quotes from the line start through the
        ' key's first character; the first occurrence with an even count returns True. An odd
        ' count resumes the search one character further on. Example: in ' X = "A IF B" ' the only
        ' " IF " follows one quote, so the result is False. A doubled quote inside a literal adds
        ' two and leaves the parity unchanged.
        Dim wStrLen As Integer
        Dim wbEndChk As Boolean = False
        Dim srcstr As String
        srcstr = insrc
        Dim cntw As Integer
        Dim wStart As Integer = 1
        ' SrcChk passes an empty key when no handler label is recorded; leaving here with the
        ' default False keeps it from matching.
        If inkey = "" Then '抜けてしまうため
            Exit Function
        End If
        ' Each occurrence is looked for in insrc itself, after the one before, so its position
        ' and the quotes counted before it refer to the same line.
        While (InStr(wStart, insrc, inkey))
            wStrLen = InStr(wStart, insrc, inkey)
            srcstr = Mid(insrc, 1, wStrLen)    '文字列先頭から目的キーワードの位置まで
            cntw = srcstr.Length - srcstr.Replace("""", "").Length

            If (cntw / 2 = Fix(cntw / 2)) Then
                wbEndChk = True
                Exit While
            Else
                wbEndChk = False
                wStart = wStrLen + 1

            End If
        End While
        Return wbEndChk

    End Function

    ''' <summary>
    ''' Records the word after " ON ERROR GOTO " as " LABEL:", with later labels appended after a
    ''' comma. Example: " ON ERROR GOTO ERRH " then " ON ERROR GOTO ERRH2 " build " ERRH:, ERRH2:",
    ''' which SrcChk and GetBfrComLine1 split into " ERRH:" and " ERRH2:". The list grows until
    ''' fncSubNGet or fncENDGet clears it.
    ''' </summary>
    Public Function getExLbl(insrc As String) As Boolean
        Dim wbEndChk As Boolean

        getExLbl = False

        '終端文字のチェック
        wbEndChk = srcKeyChk(insrc, " ON ERROR GOTO ")

        If wbEndChk = False Then
            Exit Function
        End If

        If udpOnErrLbl = "" Then
            udpOnErrLbl = Space(1) & Mid(insrc, InStr(insrc, " ON ERROR GOTO ") + " ON ERROR GOTO ".Length).Trim & ":"
        Else
            udpOnErrLbl = udpOnErrLbl & "," & Space(1)
            udpOnErrLbl = udpOnErrLbl & Mid(insrc, InStr(insrc, " ON ERROR GOTO ") + " ON ERROR GOTO ".Length).Trim
            udpOnErrLbl = udpOnErrLbl & ":"
        End If
        Return True
    End Function
    '*機能   
    '　メソッド内のNotOutPut
    '*戻り値  
    '　True：Dim
    '　False:*Dimでない文字列
    '*備考　　　　
    '　 Dim xxx as xxx,123
    '
    Public Function getNotOutput(insrc As String) As Boolean
        ' True when " DIM " appears anywhere in the line, including inside string literals, since
        ' no quote check is made; otherwise it falls through with False.
        getNotOutput = False
        Dim sExlst() As String = Split(" DIM ", ",")

        For i As Long = 0 To sExlst.Length - 1
            If insrc.IndexOf(sExlst(i)) >= 0 Then
                Return True
            End If
        Next

    End Function

End Class
