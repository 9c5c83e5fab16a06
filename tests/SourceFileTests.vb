Imports UT.Browser

Public Class SourceFileTests

    Private Const Placeholder As String = "-- ソースファイルのパスを指定してください。"

    <Fact>
    Public Sub OpeningASourceFileListsItsLines()
        Dim f = StartMain()
        Dim drop As New DataObject(DataFormats.FileDrop, New String() {DataFile("Sample.bas")})
        CallPrivate(f, "srclist_DragDrop", f.srclist, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal(47, f.srclist.Items.Count)
        Assert.Equal("Option Explicit", f.srclist.Items(0).SubItems(1).Text)
        Assert.Contains("Sample.bas [更新日: ", f.srclist.Columns(1).Text)

        ' Enter on a path that does not exist clears the view; on an empty box, the placeholder returns.
        f.UsrPath.Text = DataFile("missing.bas")
        CallPrivate(f, "UsrPath_KeyPress", f.UsrPath, New KeyPressEventArgs(ControlChars.Cr))
        Assert.Equal(0, f.srclist.Items.Count)
        f.UsrPath.Text = ""
        CallPrivate(f, "UsrPath_KeyPress", f.UsrPath, New KeyPressEventArgs(ControlChars.Cr))
        Assert.Equal(Placeholder, f.UsrPath.Text)
        ' A click into the box selects the placeholder, so a typed path replaces it and loads.
        f.UsrPath.TextBox.Select(Placeholder.Length, 0)
        CallPrivate(f.UsrPath.TextBox, "OnClick", EventArgs.Empty)
        f.UsrPath.TextBox.SelectedText = DataFile("Sample.bas")
        Assert.Equal(47, f.srclist.Items.Count)

        ' On the path bar a drag that only enters loads nothing; the drop loads the file.
        Dim other = IO.Path.Combine(TempDir(), "Other.bas")
        IO.File.WriteAllLines(other, {"Sub A()", "End Sub"})
        Dim bar As New DragEventArgs(New DataObject(DataFormats.FileDrop, {other}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        CallPrivate(f, "tsFilePass_DragEnter", f.tsFilePass, bar)
        Assert.Equal({DragDropEffects.Copy, 47}, {bar.Effect, f.srclist.Items.Count})
        CallPrivate(f, "tsFilePass_DragDrop", f.tsFilePass, bar)
        Assert.Equal(2, f.srclist.Items.Count)

        ' Display mode 1 keeps the ATTRIBUTE lines; encoding 1 reads Shift-JIS.
        Dim sjis = IO.Path.Combine(IO.Path.GetTempPath(), "sjis.bas")
        IO.File.WriteAllText(sjis, "Attribute VB_Name = ""S""" & vbCrLf & "'◇ 日本語" & vbCrLf, Text.Encoding.GetEncoding("shift-jis"))
        f.udpShowKbn = 1
        f.udpEncdKbn = 1
        f.UsrPath.Text = sjis
        CallPrivate(f, "UsrPath_KeyPress", f.UsrPath, New KeyPressEventArgs(ControlChars.Cr))
        Assert.Equal({"Attribute VB_Name = ""S""", "'◇ 日本語"}, f.srclist.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))

        ' A file that cannot be read is reported and leaves the list released (Mono keeps
        ' BeginUpdate's state in ListView's field updating).
        Using locked As New IO.FileStream(other, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
            Assert.Single(Answering(Sub() f.UsrPath.Text = other))
        End Using
        Assert.False(CBool(GetType(ListView).GetField("updating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.srclist)))
        ' Show with an empty path box opens the file dialog.
        f.UsrPath.Text = ""
        Assert.Equal({"ファイルを選択してください"}, Answering(Sub() f.btnShow.PerformClick()))
        f.Close()
    End Sub

    <Fact>
    Public Sub GeneratingItemsListsEachProcedureBranchLoopAndHandler()
        Dim f = StartMain()
        f.UsrPath.Text = DataFile("Sample.bas")
        Assert.Empty(Answering(Sub() f.btnRead.PerformClick()))
        Assert.Equal({"関数：", "1", "2", "3", "4", "5", "6", "7", "8", "9", "関数：", "1", "2", "3", "4"}, Column(f, 0))
        Assert.Equal({"", "処理が正常に完了すること", "IF文に入り処理を継続すること", "ElSEIF文に入り処理を継続すること",
                      "ELSE文に入り処理を継続すること", "Case文に入り処理を継続すること", "Case Else文に入り処理を継続すること",
                      " n 回繰り返す", " 100 を超える間", "例外処理文に入り処理を継続すること", "",
                      "処理が正常に完了すること", "Catch文に入り処理を継続すること", "Finally文に入り処理を継続すること", " 無限"}, Column(f, 3))
        Assert.Equal({"Calc", "◇ 初期化する"}, Column(f, 1).Take(2))
        Assert.Equal(" n が 10 を超える", Column(f, 2)(2))
        Assert.Equal("13件", f.lblTotalCnt.Text)
        Assert.Equal("9行", f.Label11.Text)
        Assert.True(f.btnExcel1.Enabled)

        ' Wend closes its loop; Resume Next and a quoted " next " close no block.
        LoadLines(f, "Option Explicit", "", "Sub B(n)", "    On Error GoTo ErrH", "    If n > 0 Then ' 正",
                  "        On Error Resume Next", "    End If", "    While n > 5 ' 超える間", "    Wend",
                  "    MsgBox "" next "" & "" next """, "ErrH:", "    If n Then ' 残る", "    End If", "End Sub")
        f.btnRead.PerformClick()
        Assert.Equal({"", "IF文に入り処理を継続すること", " 超える間", "例外処理文に入り処理を継続すること",
                      "IF文に入り処理を継続すること"}, Column(f, 3))

        ' No procedure: C004; a path that does not exist: C003.
        LoadLines(f, "Option Explicit", "Dim x As Integer")
        Assert.Equal({CmnConst.msg.C004}, Answering(Sub() f.btnRead.PerformClick()))
        Assert.False(f.btnExcel1.Enabled)
        f.UsrPath.Text = DataFile("missing.bas")
        Assert.Equal({CmnConst.msg.C003}, Answering(Sub() f.btnRead.PerformClick()))
        f.Close()
    End Sub

    <Fact>
    Public Sub NavigatingBetweenItemsAndSource()
        Dim f = StartMain()
        f.UsrPath.Text = DataFile("Sample.bas")
        f.btnRead.PerformClick()
        ' Entering a row colours its own source lines (step, condition) and resets the row left's.
        f.dgTestlist.CurrentCell = f.dgTestlist.Rows(2).Cells(0)
        Assert.Equal({Color.DodgerBlue, Color.DarkOrange}, {f.srclist.Items(8).BackColor, f.srclist.Items(9).BackColor})
        f.dgTestlist.CurrentCell = f.dgTestlist.Rows(5).Cells(0)
        Assert.Equal({Color.Honeydew, Color.Honeydew, Color.DodgerBlue, Color.DarkOrange}, {8, 9, 15, 17}.Select(Function(i) f.srclist.Items(i).BackColor).ToArray())
        ' A click on the condition column shows that source line.
        f.dgTestlist.CurrentCell = f.dgTestlist.Rows(5).Cells(2)
        CallPrivate(f, "dgTestlist_CellClick", f.dgTestlist, New DataGridViewCellEventArgs(2, 5))
        Assert.Equal("18", f.txtRow.Text)
        Assert.Equal("        Case 1 ' 1 の場合", f.txtSrc.Text)
        ' A double-click on a source line moves to its item.
        f.srclist.FocusedItem = f.srclist.Items(22)
        CallPrivate(f, "srclist_DoubleClick", f.srclist, EventArgs.Empty)
        Assert.Equal(7, f.dgTestlist.CurrentRow.Index)
        ' F3 and Shift+F3: the next and previous items without a comment.
        CallPrivate(f, "frmMain_KeyDown", f, New KeyEventArgs(Keys.F3))
        Assert.Equal(8, f.dgTestlist.CurrentRow.Index)
        CallPrivate(f, "frmMain_KeyDown", f, New KeyEventArgs(Keys.Shift Or Keys.F3))
        Assert.Equal(7, f.dgTestlist.CurrentRow.Index)
        f.Close()
    End Sub

End Class
