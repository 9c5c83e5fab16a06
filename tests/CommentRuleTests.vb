Imports UT.Browser

Public Class CommentRuleTests

    ''' <summary>
    ''' Each row pairs an upper-cased, space-padded line with the code SrcChk returns: a block If
    ''' gives 3 but a one-line If gives 0, NEXT inside quotes gives 0, WEND, LOOP and END SELECT
    ''' share 10, and only the GOTO form of ON ERROR gives a code.
    ''' </summary>
    <Theory>
    <InlineData(" IF A THEN ", 3)>
    <InlineData(" IF A THEN B = 1 ", 0)>
    <InlineData(" SELECT CASE X ", 6)>
    <InlineData(" FOR I = 1 TO 3 ", 7)>
    <InlineData(" WHILE X ", 8)>
    <InlineData(" DO WHILE X ", 9)>
    <InlineData(" END SELECT ", 10)>
    <InlineData(" LOOP ", 10)>
    <InlineData(" ELSEIF X THEN ", 22)>
    <InlineData(" CASE 1 ", 23)>
    <InlineData(" CASE ELSE ", 24)>
    <InlineData(" ELSE ", 20)>
    <InlineData(" CATCH EX AS EXCEPTION ", 30)>
    <InlineData(" FINALLY ", 31)>
    <InlineData(" END TRY ", 32)>
    <InlineData(" TRY ", 33)>
    <InlineData(" MSGBOX "" NEXT "" ", 0)>
    <InlineData(" MSGBOX "" NEXT "" & "" NEXT "" ", 0)>
    <InlineData(" WEND ", 10)>
    <InlineData(" ON ERROR RESUME NEXT ", 0)>
    <InlineData(" ON ERROR GOTO ERRH ", 34)>
    Public Sub SrcChkCodes(src As String, code As Integer)
        Assert.Equal(code, New cmnFnc().SrcChk(src))
    End Sub

    <Fact>
    Public Sub AnExitLineStartsNoProcedure()
        Dim name As String = Nothing
        ' An Exit Sub line starts no procedure, and name is set to "".
        Assert.False(New cmnFnc().fncSubNGet(5, " EXIT SUB ", "    Exit Sub", name))
        Assert.Equal("", name)
    End Sub

    <Fact>
    Public Sub CommentAboveIsFoundByMarkerSkippingExcludedAndStoppingAtBlocks()
        Dim f = StartMain()
        ' Indexes into data are 0-based: row 2 is the ◇ line, row 4 is x = 1 and row 8 is z = 3.
        Dim data = LoadLines(f, "Sub A()", "    ' plain", "    '◇ marked", "    '' hidden", "    x = 1",
                             "    If x Then", "        y = 2", "    End If", "    z = 3")
        Dim fnc As New cmnFnc
        Dim row As Integer, com As String = "", flg As Integer
        ' With udpCmtOutKbn 1 the '' line is passed over, so the search up from x = 1 returns the
        ' ◇ line at row 2 with flg 1.
        f.udpCmtKbn = 0 : f.udpCmtOutKbn = 1
        Assert.True(fnc.GetBfrComLine1(4, row, com, flg, data))
        Assert.Equal({"2", "◇ marked", "1"}, {CStr(row), com, CStr(flg)})
        ' With udpCmtOutKbn 0 the '' line is taken, and its text after the first quote is
        ' returned.
        f.udpCmtOutKbn = 0
        Assert.True(fnc.GetBfrComLine1(4, row, com, flg, data))
        Assert.Equal("' hidden", com)
        ' With udpCmtKbn 2, udpCmtStr holds comma-separated markers; rows 3 and 2 match neither '#
        ' nor ' pl, so row 1 is found and the text after the marker, "ain", is returned.
        f.udpCmtKbn = 2 : f.udpCmtStr = "'#,' pl"
        Assert.True(fnc.GetBfrComLine1(4, row, com, flg, data))
        Assert.Equal({"1", "ain"}, {CStr(row), com})
        ' Kind 1 takes the ◇ line and cuts the marker, leaving " marked".
        f.udpCmtKbn = 1
        Assert.True(fnc.GetBfrComLine1(4, row, com, flg, data))
        Assert.Equal(" marked", com)
        ' The End If above z stops the search.
        Assert.False(fnc.GetBfrComLine1(8, row, com, flg, data))
        ' A failed search resets com and flg, so the previous call's " marked" does not remain.
        Assert.Equal({"", "0"}, {com, CStr(flg)})
        f.Close()
    End Sub

    <Fact>
    Public Sub CommentOfAContinuedStatementIsOnItsLastLine()
        Dim f = StartMain()
        Dim data = LoadLines(f, "Sub A()", "    Call Foo(a, _", "        b) ' after underscore",
                             "    x = Foo(a", "    ) ' after bracket", "End Sub")
        Dim fnc As New cmnFnc
        Dim row As Integer, com As String = "", flg As Integer, running As Integer
        ' A statement continued by " _" gets its comment from its last physical line, so a start
        ' at row 1 yields row 2.
        Assert.True(fnc.GetComLine1(1, row, com, flg, running, data))
        Assert.Equal({"2", " after underscore"}, {CStr(row), com})
        ' An unclosed bracket also continues the statement: a start at row 3 yields row 4.
        Assert.True(fnc.GetComLine1(3, row, com, flg, running, data))
        Assert.Equal({"4", " after bracket"}, {CStr(row), com})
        f.Close()
    End Sub

End Class
