''' <summary>
''' Returns the directory that contains the file of the currently executing assembly.
''' </summary>
Public Class CmnPath
    Public Sub New()

    End Sub

    Public Function GetRootDir() As String
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

    End Function
End Class
