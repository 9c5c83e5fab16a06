''' <summary>
''' The VBA project of a host's document, as Excel's and Access's VBE object model shows it to
''' the program: VBComponents (each with Name and CodeModule), CodeModule.CountOfLines and
''' CodeModule.Lines(start, count). Part of the stand-ins for Excel and Access.
''' </summary>
Public Class VbaProject
    Public ReadOnly Property VBComponents As New VbaComponents
End Class

Public Class VbaComponents
    Implements IEnumerable

    Friend ReadOnly Items As New List(Of VbaComponent)

    Default Public ReadOnly Property Item(ByVal name As Object) As VbaComponent
        Get
            Dim found = Items.FirstOrDefault(Function(c) String.Equals(c.Name, CStr(name), StringComparison.OrdinalIgnoreCase))
            If found Is Nothing Then Throw New ArgumentException("No module named " & CStr(name))
            Return found
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.GetEnumerator()
    End Function
End Class

Public Class VbaComponent
    Public ReadOnly Property Name As String
    Public ReadOnly Property CodeModule As VbaCodeModule

    Friend Sub New(ByVal name As String, ByVal source As String)
        Me.Name = name
        CodeModule = New VbaCodeModule(source)
    End Sub
End Class

Public Class VbaCodeModule
    Private ReadOnly codeLines As String()

    Friend Sub New(ByVal source As String)
        codeLines = source.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
        If codeLines.Length > 0 AndAlso codeLines(codeLines.Length - 1) = "" Then ReDim Preserve codeLines(codeLines.Length - 2)
    End Sub

    Public ReadOnly Property CountOfLines As Integer
        Get
            Return codeLines.Length
        End Get
    End Property

    ''' <summary>count lines from the 1-based line start, joined by CRLF.</summary>
    Public Function Lines(ByVal start As Integer, ByVal count As Integer) As String
        Return String.Join(vbCrLf, codeLines.Skip(start - 1).Take(count))
    End Function
End Class
