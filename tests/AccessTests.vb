Imports UT.Browser

Public Class AccessTests

    <Fact>
    Public Sub DatabaseModulesAreListedShownAndGenerateItems()
        ' The database file itself stays empty; the modules come from the folder named after it
        ' beside it, and the listing shows Customer before Orders although Orders was written
        ' first, with readme.txt left out.
        Dim dir = TempDir()
        Dim db = IO.Path.Combine(dir, "Sales.accdb")
        IO.File.WriteAllText(db, "")
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "Sales"))
        IO.File.WriteAllLines(IO.Path.Combine(dir, "Sales", "Orders.bas"), {"Attribute VB_Name = ""Orders""", "Option Compare Database", "Sub Save()", "    Do While x ' 繰り返す", "    Loop", "End Sub"})
        IO.File.WriteAllLines(IO.Path.Combine(dir, "Sales", "Customer.cls"), {"Sub Load()", "End Sub"})
        IO.File.WriteAllText(IO.Path.Combine(dir, "Sales", "readme.txt"), "not a module")
        Dim f = StartMain()
        f.UsrPath.Text = db
        Assert.Equal({"Customer", "Orders"}, f.cmbObj.Items.Cast(Of String))
        f.cmbObj.SelectedIndex = 1
        ' Column 1 of each source row holds the text; the Attribute VB_Name line is dropped, so
        ' the listing starts at Option Compare Database.
        Assert.Equal({"Option Compare Database", "Sub Save()", "    Do While x ' 繰り返す", "    Loop", "End Sub"}, f.srclist.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        f.btnRead.PerformClick()
        ' Column 3 of the second item holds what follows the quote on the Do While line, with its
        ' leading space kept.
        Assert.Equal({"Save", " 繰り返す"}, {Column(f, 1)(0), Column(f, 3)(1)})
        ' A module that could not be read (a module file was locked) is read on the next try.
        Using locked As New IO.FileStream(IO.Path.Combine(dir, "Sales", "Orders.bas"), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
            ' Selecting Customer while Orders.bas is open with FileShare.None yields exactly one
            ' entry from Answering.
            Assert.Single(Answering(Sub() f.cmbObj.SelectedIndex = 0))
        End Using
        ' Once the lock is released, generating raises nothing and gives Customer's Load, so the
        ' failed read was not kept.
        Assert.Empty(Answering(Sub() f.btnRead.PerformClick()))
        Assert.Equal("Load", Column(f, 1)(0))
        ' A database that cannot be opened.
        IO.File.Delete(db)
        Dim other = IO.Path.Combine(dir, "Gone.mdb")
        IO.File.WriteAllText(other, "")
        ' The path is accepted while the file exists and deleted only afterwards, so the failure
        ' comes at btnShow as C013.
        f.UsrPath.Text = other
        IO.File.Delete(other)
        Assert.Equal({CmnConst.msg.C013}, Answering(Sub() f.btnShow.PerformClick()))
        f.Close()
    End Sub

End Class
