Imports System.Text
Imports System.Security.Cryptography
Namespace ClassLibrary1
Partial Public Class chkout

    ''' <summary>
    ''' Hashes a password's UTF-8 bytes with SHA-1 and stores the digest as lowercase hex in this
    ''' field, replacing the value from any earlier call.
    ''' </summary>
    Private al As String

    Sub HashPassword(ByVal inPassWd As String)

        Dim bluebytes As Byte()
        Dim greenbytes As Byte()
        Dim orangebytes As StringBuilder
        Dim blackbytes As Byte
        Dim strIn As String
        strIn = inPassWd
        greenbytes = Encoding.UTF8.GetBytes(strIn)

        Dim sha1 As SHA1Managed = New SHA1Managed()
        bluebytes = sha1.ComputeHash(greenbytes)

        orangebytes = New StringBuilder
        For Each blackbytes In bluebytes
            ' Format x2 writes two lowercase hex digits per byte, zero-padded, so 10 becomes 0a
            ' and the 20-byte digest becomes 40 characters.
            orangebytes.Append(blackbytes.ToString("x2"))
        Next
        al = orangebytes.ToString
    End Sub

End Class
End Namespace
