Imports UT.Browser
Imports ClosedXML.Excel

Public Class ExportTests

    ''' <summary>Exports the Sample items with the given Excel option; returns the sheet and the grid.</summary>
    Private Shared Function Export(kind As Long, ByRef f As frmMain, Optional source As String = Nothing) As IXLWorksheet
        ' Each export gets a fresh directory through UTBROWSER_EXCEL_DIR, so the single .xlsx
        ' found there is the one this call wrote.
        Dim dir = TempDir()
        Environment.SetEnvironmentVariable("UTBROWSER_EXCEL_DIR", dir)
        ' The form is kept in a local as well because a ByRef parameter cannot be used inside a
        ' lambda.
        Dim main = StartMain()
        f = main
        f.UsrPath.Text = If(source, DataFile("Sample.bas"))
        f.txtProNm.Text = "Proj"
        f.btnRead.PerformClick()
        ' kind becomes udpExcGrpKbn: 0 for normal output, 1 for all items.
        f.udpExcGrpKbn = kind
        ' The evaluation version shows frmMsg first.
        Assert.Equal({"UT.Browser"}, Answering(Sub() main.btnExcel1.PerformClick()))
        ' The sheet named 単体試験 is the one checked.
        Return New XLWorkbook(IO.Directory.GetFiles(dir, "*.xlsx").Single()).Worksheet("単体試験")
    End Function

    Private Shared Sub AssertCommon(sheet As IXLWorksheet, f As frmMain)
        ' D2 takes the file name, F2 the project name, and H2 stays empty.
        Assert.Equal({"Sample.bas", "Proj", ""}, {"D2", "F2", "H2"}.Select(Function(a) sheet.Cell(a).GetString()))
        ' Evaluation: 12 rows, the last one the notice.
        Assert.Equal(CmnConst.msg.C009, sheet.Cell(17, 1).GetString())
        Assert.Equal("", sheet.Cell(18, 1).GetString())
        For r = 0 To 10
            ' Grid column 0 goes to sheet column A and grid column 3 to column E.
            Assert.Equal(CStr(f.dgTestlist.Item(0, r).Value), sheet.Cell(6 + r, 1).GetFormattedString())
            Assert.Equal(CStr(f.dgTestlist.Item(3, r).Value), sheet.Cell(6 + r, 5).GetString())
        Next
        ' E and F are merged per row; the header's top border is medium and the right edge of the
        ' grid thin.
        Assert.True(sheet.Cell("E6").IsMerged() AndAlso sheet.Cell("F6").IsMerged())
        Assert.Equal(XLBorderStyleValues.Medium, sheet.Cell("A4").Style.Border.TopBorder)
        Assert.Equal(XLBorderStyleValues.Thin, sheet.Cell("J6").Style.Border.RightBorder)
    End Sub

    <Fact>
    Public Sub NormalOutputWritesTheSheet()
        Dim f As frmMain = Nothing
        Dim sheet = Export(0, f)
        AssertCommon(sheet, f)
        ' Repeated conditions are left blank.
        Assert.Equal({"", "", ""}, {8, 9, 10}.Select(Function(r) sheet.Cell(r, 2).GetString()))
        f.Close()

        ' A test item and condition that repeat the row above are blanked, with no line between.
        Dim nested = IO.Path.Combine(TempDir(), "Nested.bas")
        IO.File.WriteAllLines(nested, {"Sub A(n)", "    Dim x", "    '◇ 手順", "    If n > 1 Then ' 大きい", "        '◇ 内側",
            "        If n > 2 Then ' さらに", "            x = 1", "        Else ' 他", "            x = 3", "        End If", "    End If", "End Sub"})
        sheet = Export(0, f, nested)
        ' Row 8 repeats both the item and the condition of row 7, so B8 and C8 are blank, while
        ' the inner ◇ marker starts a new item in B9.
        Assert.Equal({"◇ 手順", "", "", "◇ 内側", ""}, {"B7", "B8", "C8", "B9", "B10"}.Select(Function(a) sheet.Cell(a).GetString()))
        ' Cells that are blanked against the row below get no bottom border, as under B7, C7, D7
        ' and B9; B8 closes its group with a thin line.
        Assert.Equal({XLBorderStyleValues.None, XLBorderStyleValues.None, XLBorderStyleValues.None, XLBorderStyleValues.Thin, XLBorderStyleValues.None},
                     {"B7", "C7", "D7", "B8", "B9"}.Select(Function(a) sheet.Cell(a).Style.Border.BottomBorder).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub AllItemsOutputWritesTheSheet()
        Dim f As frmMain = Nothing
        Dim sheet = Export(1, f)
        AssertCommon(sheet, f)
        ' With kind 1 the condition in C8 is written out as in the grid instead of being blanked.
        Assert.Equal(CStr(f.dgTestlist.Item(2, 2).Value), sheet.Cell(8, 3).GetString())
        f.Close()
    End Sub

End Class
