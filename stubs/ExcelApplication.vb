''' <summary>
''' Stand-in for Excel, a host program that does not run here; the program creates it with
''' CreateObject("Excel.Application"). Opening a workbook reads its VBA project (a .xlsm's
''' xl/vbaProject.bin, a .xls's _VBA_PROJECT_CUR/VBA storage) with OvbaReader.
''' </summary>
<Runtime.InteropServices.ProgId("Excel.Application")>
Public Class ExcelApplication
    Public Property Visible As Boolean
    Public Property EnableEvents As Boolean = True
    Public ReadOnly Property Workbooks As New ExcelWorkbooks

    Public Sub Quit()
    End Sub
End Class

Public Class ExcelWorkbooks

    ''' <summary>The workbook at path, with the modules of its VBA project (none without one).</summary>
    Public Function Open(ByVal path As String) As ExcelWorkbook
        Dim book As New ExcelWorkbook
        If IO.Path.GetExtension(path).ToLowerInvariant() = ".xls" Then
            Using root = OpenMcdf.RootStorage.OpenRead(path)
                Dim cur As OpenMcdf.Storage = Nothing
                If root.TryOpenStorage("_VBA_PROJECT_CUR", cur) Then book.VBProject = OvbaReader.ReadModules(cur.OpenStorage("VBA"))
            End Using
        Else
            Using zip As New IO.Compression.ZipArchive(IO.File.OpenRead(path))
                Dim entry = zip.GetEntry("xl/vbaProject.bin")
                If entry IsNot Nothing Then
                    Using bin As New IO.MemoryStream
                        entry.Open().CopyTo(bin)
                        Using root = OpenMcdf.RootStorage.Open(bin)
                            book.VBProject = OvbaReader.ReadModules(root.OpenStorage("VBA"))
                        End Using
                    End Using
                End If
            End Using
        End If
        Return book
    End Function
End Class

Public Class ExcelWorkbook
    Public Property VBProject As New VbaProject

    Public Sub Close(Optional ByVal saveChanges As Boolean = False)
    End Sub
End Class
