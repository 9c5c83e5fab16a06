Imports UT.Browser

Public Class RangeOptionTests

    ''' <summary>
    ''' Switches to the range tab, selects the row, opens frmAreaSet with btnCmt, fills the start
    ''' and end words and commits with the dialog's own btnCmt.
    ''' </summary>
    Private Shared Sub EditRange(f As frmMain, row As Integer, fromWord As String, endWord As String)
        f.btnRangeDirect.PerformClick()
        f.lstArea.Items(row).Selected = True
        Answering(Sub() f.btnCmt.PerformClick(),
                  Sub(frm)
                      Dim dlg = DirectCast(frm, frmAreaSet)
                      dlg.txtFrom.Text = fromWord
                      dlg.txtEND.Text = endWord
                      dlg.btnCmt.PerformClick()
                  End Sub)
    End Sub

    <Fact>
    Public Sub RangeRowsAreEditedSavedSeekedAndLimitTheItems()
        Dim f = StartMain()
        f.UsrPath.Text = DataFile("Sample.bas")
        f.btnRangeDirect.PerformClick()
        ' btnRangeDirect moves to tab 1, whose list has 21 rows: row 0 and 20 range rows.
        Assert.Equal(1, f.TabCnt.SelectedIndex)
        Assert.Equal(21, f.lstArea.Items.Count)
        ' No selection: C002. Row 0 (全件出力) opens no editor.
        f.lstArea.SelectedItems.Clear()
        ' CallPrivate calls the private handler directly; with no row selected, the double-click
        ' yields only C002.
        Assert.Equal({CmnConst.msg.C002}, Answering(Sub() CallPrivate(f, "lstArea_DoubleClick", f.lstArea, EventArgs.Empty)))
        f.lstArea.Items(0).Selected = True
        ' Row 0 opens no editor, so Answering collects nothing.
        Assert.Empty(Answering(Sub() CallPrivate(f, "btnCmt_Click", f.btnCmt, EventArgs.Empty)))

        ' The last row is edited, saved and used.
        EditRange(f, 20, "Select Case n", "End Select")
        ' The edited row shows the start word in subitem 1, the end word is saved in INIAREA.xml
        ' under the user's INI folder, and the edited row becomes the only checked one.
        Assert.Equal("Select Case n", f.lstArea.Items(20).SubItems(1).Text)
        Assert.Contains("<endAreaSet>End Select</endAreaSet>", IO.File.ReadAllText(IO.Path.Combine(Application.UserAppDataPath, "INI", "INIAREA.xml")))
        Assert.Equal({20}, f.lstArea.CheckedIndices.Cast(Of Integer))
        ' Cancel changes nothing.
        Answering(Sub() f.btnCmt.PerformClick(),
                  Sub(frm)
                      DirectCast(frm, frmAreaSet).txtFrom.Text = "other"
                      DirectCast(frm, frmAreaSet).btnClose.PerformClick()
                  End Sub)
        Assert.Equal("Select Case n", f.lstArea.Items(20).SubItems(1).Text)

        ' 抽出確認 colours the range: from the start line up to, not including, the end line.
        f.btnAreaSeek.PerformClick()
        ' Rows 16 to 20 are yellow and rows 15 and 21 white, so the start line is row 16 and the
        ' end line, row 21, is left out.
        Assert.Equal({Color.White, Color.Yellow, Color.Yellow, Color.White}, {15, 16, 20, 21}.Select(Function(i) f.srclist.Items(i).BackColor))

        ' Generating with the row checked keeps the items of the range only.
        f.btnRead.PerformClick()
        ' The label joins the start and end words with a full-width slash.
        Assert.Equal("Select Case n／End Select", f.lblArea.Text)
        ' Column 3 keeps only the items inside the range: a blank first item, then the Case and
        ' Case Else items.
        Assert.Equal({"", "Case文に入り処理を継続すること", "Case Else文に入り処理を継続すること"}, Column(f, 3))
        Dim data = FileDataOf(f)
        ' intAreaflg marks the same rows, 16 to 20, with 1.
        Assert.Equal({0, 1, 1, 0}, {15, 16, 20, 21}.Select(Function(i) CInt(data(i).intAreaflg)))

        ' A start string that is not in the source: C001.
        EditRange(f, 2, "NoSuchText", "End")
        ' Pressing F7 on the form yields one entry, which contains C001.
        Dim msgs = Answering(Sub() CallPrivate(f, "frmMain_KeyDown", f, New KeyEventArgs(Keys.F7)))
        Assert.Contains(CmnConst.msg.C001, msgs.Single())
        f.Close()
    End Sub

    <Fact>
    Public Sub OptionsCheckTheMarkersThenSaveAndApply()
        Dim f = StartMain()
        Dim shown As New List(Of String)
        ' Forms other than frmOpt are closed unanswered; the defaults are read once, then three OK
        ' clicks are tried in turn.
        Dim msgs = Answering(Sub() f.btnOpt2.PerformClick(),
            Sub(frm)
                If TypeOf frm IsNot frmOpt Then frm.Close() : Return
                Dim dlg = DirectCast(frm, frmOpt)
                shown.Add(dlg.rdbCmt_All.Checked & " " & dlg.chkCmtOut.Checked & " " & dlg.rdbExc_Grp.Checked)
                dlg.rdbCmt_Prt.Checked = True
                ' An empty marker list with the partial comment option yields C005, and "'#, x"
                ' yields C006; only the third OK, with "'#, ,'*", is accepted.
                dlg.txtCmt.Text = ""
                dlg.btnOK.PerformClick()
                dlg.txtCmt.Text = "'#, x"
                dlg.btnOK.PerformClick()
                dlg.txtCmt.Text = "'#, ,'*"
                dlg.rdbEncd_utf8.Checked = True
                dlg.rdbExc_ALL.Checked = True
                dlg.btnOK.PerformClick()
            End Sub)
        Assert.Equal({"True True True"}, shown)
        Assert.Equal({"UT.Browser オプション", CmnConst.msg.C005, CmnConst.msg.C006}, msgs)
        ' The third OK stores the partial comment option as udpCmtKbn 2, UTF-8 as udpEncdKbn 2 and
        ' all items as udpExcGrpKbn 1.
        Assert.Equal({2L, 2L, 1L}, {f.udpCmtKbn, f.udpEncdKbn, f.udpExcGrpKbn})
        Assert.Equal("'#, ,'*", f.udpCmtStr)
        ' Cancel changes nothing.
        Answering(Sub() f.btnOpt2.PerformClick(),
            Sub(frm)
                DirectCast(frm, frmOpt).rdbCmt_All.Checked = True
                ' btnCancel drops the change to rdbCmt_All, so udpCmtKbn stays 2.
                DirectCast(frm, frmOpt).btnCancel.PerformClick()
            End Sub)
        Assert.Equal(2L, f.udpCmtKbn)
        f.Close()
        ' The next start reads them back.
        f = StartMain()
        ' The settings saved in INI.xml are read back at the next start.
        Assert.Equal({2L, 2L, 1L}, {f.udpCmtKbn, f.udpEncdKbn, f.udpExcGrpKbn})
        Assert.Equal("'#, ,'*", f.udpCmtStr)
        f.Close()
        ' Deleting INI.xml stops these settings from carrying into later starts.
        IO.File.Delete(IO.Path.Combine(Application.UserAppDataPath, "INI", "INI.xml"))
    End Sub

    <Fact>
    Public Sub NamesAreSavedOnCloseAndShownAtTheNextStart()
        Dim f = StartMain()
        ' Both boxes are drawn at the width the strip gives them, and a wider window widens them.
        Dim widths = Function() {f.txtProNm.TextBox.Width, f.txtComNm.TextBox.Width}
        Dim atStart = widths()
        ' Each box starts between 150 and 1000 pixels wide.
        Assert.All(atStart, Sub(w) Assert.InRange(w, 150, 1000))
        f.Width += 200
        Application.DoEvents()
        ' Widening the window by 200 widens each box by 100, so the extra width is shared equally.
        Assert.Equal({atStart(0) + 100, atStart(1) + 100}, widths())
        ' A click into a box selects its placeholder, so what is typed replaces it.
        For Each box In {f.txtProNm, f.txtComNm}
            box.Text = "--"
            ' The caret is put after "--" so that the click, not a leftover selection, must select
            ' the placeholder.
            box.TextBox.Select(2, 0)
            CallPrivate(box.TextBox, "OnClick", EventArgs.Empty)
            ' The typed text replaces the whole placeholder: "Pro" for txtProNm and "Com" for
            ' txtComNm, taken from the name.
            box.TextBox.SelectedText = box.Name.Substring(3, 3)
        Next
        ' Closing the form writes both names to INI.xml under SYSTEM as PROJECT_NM and OFFICE_NM.
        f.Close()
        Dim ini As New CmnXml
        Dim path = IO.Path.Combine(Application.UserAppDataPath, "INI", "INI.xml")
        Dim saved = Function() {ini.GetXmlData(path, "SYSTEM", "PROJECT_NM"), ini.GetXmlData(path, "SYSTEM", "OFFICE_NM")}
        Assert.Equal({"Pro", "Com"}, saved())
        f = StartMain()
        Assert.Equal({"Pro", "Com"}, {f.txtProNm.Text, f.txtComNm.Text})
        ' The placeholder is saved as no name.
        f.txtProNm.Text = "--"
        f.txtComNm.Text = "--"
        f.Close()
        Assert.Equal({"", ""}, saved())
    End Sub

    <Fact>
    Public Sub ViewMenuKeepsTheLayoutHelpKeepsTheTitleAndCloseEnds()
        Dim f = StartMain()
        Dim split = f.SplitContainer1
        Dim before = {split.Top, split.Top + split.SplitterDistance, split.Bottom}
        ' Hiding the toolbar moves the split container up by the toolbar's height, while the
        ' splitter and the bottom stay where they were.
        f.ツールバーToolStripMenuItem.Checked = False
        Assert.False(f.tsMenu.Visible)
        Assert.Equal({before(0) - f.tsMenu.Height, before(1), before(2)}, {split.Top, split.Top + split.SplitterDistance, split.Bottom})
        ' Hiding the file path leaves the splitter and the bottom in place.
        f.ファイルパスToolStripMenuItem.Checked = False
        Assert.Equal({before(1), before(2)}, {split.Top + split.SplitterDistance, split.Bottom})
        f.ファイルパスToolStripMenuItem.Checked = True
        ' Showing both again restores all three positions.
        f.ツールバーToolStripMenuItem.Checked = True
        Assert.Equal(before, {split.Top, split.Top + split.SplitterDistance, split.Bottom})

        ' Help yields one entry, "ヘルプ", and the title stays M002.
        Assert.Equal({"ヘルプ"}, Answering(Sub() f.btnHelp.PerformClick()))
        Assert.Equal(CmnConst.msg.M002, f.Text)
        ' btnClose disposes the form.
        f.btnClose.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

End Class
