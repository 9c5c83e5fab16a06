''' <summary>
''' Stand-in for the Windows Scripting Runtime's FileSystemObject, which this machine lacks; the
''' program creates it with CreateObject("Scripting.FileSystemObject").
''' </summary>
<Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    ''' <summary>
    ''' The extension of the last name in path, without its dot; "" when there is none.
    ''' </summary>
    Public Function GetExtensionName(ByVal path As String) As String
        Return IO.Path.GetExtension(path.Replace("\"c, "/"c)).TrimStart("."c)
    End Function

End Class
