Imports UT.Browser

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main form as the program does (its default instance) and answers the
''' modal dialogs that a job opens.
''' </summary>
Friend Module UiHelper

    ''' <summary>A fresh default instance of frmMain, shown, so Load has run.</summary>
    Function StartMain() As frmMain
        UT.Browser.My.MyProject.Forms.frmMain = Nothing
        Dim f As frmMain = UT.Browser.My.MyProject.Forms.frmMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Calls a private member of obj, as its event would.</summary>
    Function CallPrivate(obj As Object, name As String, ParamArray args As Object()) As Object
        Return obj.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(obj, args)
    End Function

    ''' <summary>
    ''' Runs job; each modal form it opens is answered by answer (default: closed) and its text
    ''' (a message box's message, or the form's caption) is returned in order.
    ''' </summary>
    Function Answering(job As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If frm.Modal AndAlso frm.Visible AndAlso frm.Tag IsNot "answered" Then
                                           frm.Tag = "answered"
                                           Dim field = frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           seen.Add(If(field Is Nothing, frm.Text, CStr(field.GetValue(frm))))
                                           If answer Is Nothing Then frm.Close() Else frm.BeginInvoke(answer, frm)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            job()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>The full path of a file in tests/data.</summary>
    Function DataFile(name As String) As String
        Return IO.Path.GetFullPath(IO.Path.Combine("../../../data", name))
    End Function

    ''' <summary>Writes lines to a new source file, loads it into f as its path box does, and returns f's FileData.</summary>
    Function LoadLines(f As frmMain, ParamArray lines As String()) As Object
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".vb")
        IO.File.WriteAllLines(path, lines)
        f.UsrPath.Text = path
        Return FileDataOf(f)
    End Function

    ''' <summary>The lines f has read (its FileData).</summary>
    Function FileDataOf(f As frmMain) As Object
        Return f.GetType().GetField("FileData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>A new empty folder.</summary>
    Function TempDir() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>Column c of every grid row.</summary>
    Function Column(f As frmMain, c As Integer) As String()
        Return f.dgTestlist.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(c).Value)).ToArray()
    End Function

End Module
