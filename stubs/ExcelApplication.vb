''' <summary>
''' Stand-in for Excel, a host program that does not run here; the program creates it with
''' CreateObject("Excel.Application"). Opening a workbook reads its VBA project (a .xlsm's
''' xl/vbaProject.bin, a .xls's _VBA_PROJECT_CUR/VBA storage) with OvbaReader. A workbook added
''' with Workbooks.Add is built with ClosedXML (ExcelSheet.vb); where Excel would show it
''' (Visible = True), it is saved as a .xlsx file in the folder UTBROWSER_EXCEL_DIR names (the
''' system's temp folder when unset), and its path is printed on standard output.
''' </summary>
<Runtime.InteropServices.ProgId("Excel.Application")>
Public Class ExcelApplication
    Private shown As Boolean
    Public Property EnableEvents As Boolean = True
    Public Property ScreenUpdating As Boolean = True
    Public Property DisplayAlerts As Boolean = True
    Public ReadOnly Property Workbooks As New ExcelWorkbooks

    Public Property Visible As Boolean
        Get
            Return shown
        End Get
        Set(ByVal value As Boolean)
            shown = value
            If value AndAlso Workbooks.Added IsNot Nothing Then
                Dim folder = Environment.GetEnvironmentVariable("UTBROWSER_EXCEL_DIR")
                If String.IsNullOrEmpty(folder) Then folder = IO.Path.GetTempPath()
                Dim path = IO.Path.Combine(folder, "UTBrowser-" & DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & ".xlsx")
                Workbooks.Added.Book.SaveAs(path)
                Console.WriteLine(path)
            End If
        End Set
    End Property

    Public ReadOnly Property Application As ExcelApplication
        Get
            Return Me
        End Get
    End Property

    ''' <summary>The window of the workbook added last; its Zoom is that of its first sheet.</summary>
    Public ReadOnly Property ActiveWindow As ExcelWindow
        Get
            Return New ExcelWindow(Workbooks.Added.Book.Worksheet(1))
        End Get
    End Property

    Public Sub Quit()
    End Sub
End Class

Public Class ExcelWindow
    Private ReadOnly sheet As ClosedXML.Excel.IXLWorksheet

    Friend Sub New(ByVal sheet As ClosedXML.Excel.IXLWorksheet)
        Me.sheet = sheet
    End Sub

    Public Property Zoom As Integer
        Get
            Return sheet.SheetView.ZoomScale
        End Get
        Set(ByVal value As Integer)
            sheet.SheetView.ZoomScale = value
        End Set
    End Property
End Class

Public Class ExcelWorkbooks
    Friend Added As ExcelWorkbook

    ''' <summary>A new workbook with one sheet.</summary>
    Public Function Add() As ExcelWorkbook
        Added = New ExcelWorkbook With {.Book = New ClosedXML.Excel.XLWorkbook()}
        Added.Book.AddWorksheet("Sheet1")
        Return Added
    End Function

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
    Friend Book As ClosedXML.Excel.XLWorkbook
    Public Property VBProject As New VbaProject

    Public ReadOnly Property Worksheets As ExcelSheets
        Get
            Return New ExcelSheets(Book)
        End Get
    End Property

    Public Sub Close(Optional ByVal saveChanges As Boolean = False)
    End Sub
End Class
