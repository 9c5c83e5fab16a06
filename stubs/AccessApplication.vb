''' <summary>
''' Stand-in for Access, a host program that does not run here, and no package reads the modules an
''' Access database keeps; the program creates it with CreateObject("Access.Application"). A
''' database's modules are the module text files exported beside it as Access's SaveAsText writes
''' them: every *.bas and *.cls file in the folder that bears the database file's name without its
''' extension (Sales.accdb, Sales/), each one module named after its file.
''' </summary>
<Runtime.InteropServices.ProgId("Access.Application")>
Public Class AccessApplication
    Public Property Visible As Boolean
    Public Property EnableEvents As Boolean = True
    Public ReadOnly Property VBE As New AccessVbe

    Public Sub OpenCurrentDatabase(ByVal path As String)
        If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("No database at " & path, path)
        Dim folder = IO.Path.Combine(IO.Path.GetDirectoryName(path), IO.Path.GetFileNameWithoutExtension(path))
        VBE.ActiveVBProject = New VbaProject
        If Not IO.Directory.Exists(folder) Then Return
        For Each file In IO.Directory.GetFiles(folder).Where(Function(p) {".bas", ".cls"}.Contains(IO.Path.GetExtension(p).ToLowerInvariant())).OrderBy(Function(p) p, StringComparer.Ordinal)
            VBE.ActiveVBProject.VBComponents.Items.Add(New VbaComponent(IO.Path.GetFileNameWithoutExtension(file), IO.File.ReadAllText(file, Text.Encoding.Default)))
        Next
    End Sub

    ''' <summary>Menu commands of Access's window; nothing to do without one.</summary>
    Public Sub RunCommand(ByVal command As Integer)
    End Sub

    Public Sub Quit()
    End Sub
End Class

Public Class AccessVbe
    Public Property ActiveVBProject As New VbaProject
End Class
