Imports UT.Browser

Public Class ExcelTests

    ''' <summary>
    ''' The first element is the VB_Name attribute, which the listing drops; the shown lines are
    ''' therefore compared with Module1 minus its first line.
    ''' </summary>
    Private Shared ReadOnly Module1 As String() = {"Attribute VB_Name = ""Module1""", "Option Explicit", "",
        "Public Sub Hello(ByVal n As Integer)", "    If n > 0 Then ' 正の数", "        MsgBox ""plus""", "    End If", "End Sub"}

    Private Shared Function Lines(f As frmMain) As String()
        Return f.srclist.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    <Fact>
    Public Sub WorkbookModulesAreListedShownAndGenerateItems()
        Dim dir = TempDir()
        Dim book = IO.Path.Combine(dir, "Book.xlsm")
        ' Setting the path lists both modules and shows the first one at once, with no selection
        ' needed.
        MakeXlsm(book, New Dictionary(Of String, Byte()) From {{"Module1", Source(Module1)}, {"Module2", SpecExample}})
        Dim f = StartMain()
        f.UsrPath.Text = book
        Assert.Equal({"Module1", "Module2"}, f.cmbObj.Items.Cast(Of String))
        Assert.Equal(Module1.Skip(1), Lines(f))
        f.btnRead.PerformClick()
        ' Column 0 holds a header and then the item number "1".
        Assert.Equal({"関数：", "1"}, Column(f, 0))
        ' Column 2 of the second item holds the text after the quote of the If line.
        Assert.Equal({"Hello", " 正の数"}, {Column(f, 1)(0), Column(f, 2)(1)})
        f.cmbObj.SelectedIndex = 1
        Assert.Equal({SpecExampleText}, Lines(f))
        ' A module that could not be read (the workbook was locked) is read on the next try.
        Using locked As New IO.FileStream(book, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
            ' With the workbook open with FileShare.None, selecting Module1 yields one entry;
            ' after release, generating yields none and gives Hello again.
            Assert.Single(Answering(Sub() f.cmbObj.SelectedIndex = 0))
        End Using
        Assert.Empty(Answering(Sub() f.btnRead.PerformClick()))
        Assert.Equal("Hello", Column(f, 1)(0))

        ' A .xls keeps the project under _VBA_PROJECT_CUR; a workbook without one has no modules.
        MakeXls(IO.Path.Combine(dir, "Old.xls"), New Dictionary(Of String, Byte()) From {{"Sheet1", Source("Sub A()", "End Sub")}})
        f.UsrPath.Text = IO.Path.Combine(dir, "Old.xls")
        Assert.Equal({"Sheet1"}, f.cmbObj.Items.Cast(Of String))
        Assert.Equal({"Sub A()", "End Sub"}, Lines(f))
        ' An .xlsm made without a project lists no modules.
        MakeXlsm(IO.Path.Combine(dir, "Plain.xlsm"), Nothing)
        f.UsrPath.Text = IO.Path.Combine(dir, "Plain.xlsm")
        Assert.Empty(f.cmbObj.Items)
        IO.File.WriteAllText(IO.Path.Combine(dir, "Broken.xlsm"), "not a workbook")
        ' A file that is not a workbook yields C012 as soon as the path is set.
        Assert.Equal({CmnConst.msg.C012}, Answering(Sub() f.UsrPath.Text = IO.Path.Combine(dir, "Broken.xlsm")))
        f.Close()
    End Sub

End Class
