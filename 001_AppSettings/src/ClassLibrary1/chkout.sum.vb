Namespace ClassLibrary1
Partial Public Class chkout

    ''' <summary>
    ''' 0 when the checksum of the last key given to add matches the one kept with the start data.
    ''' </summary>
    Public Property chkrst As Integer = 1

    ''' <summary>
    ''' Checks key against the checksum kept with the start data of the application that key
    ''' names in its first field (see clsPrc.licChk).
    ''' </summary>
    Sub add(ByVal key As String)
        Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(clsPrc.EnvPath(Split(key, ",")(0)))
            If regKey IsNot Nothing AndAlso sum(key) = CStr(regKey.GetValue("parm3", "")) Then
                chkrst = 0
            Else
                chkrst = 1
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The checksum of key, as kept with the start data.
    ''' </summary>
    Friend Function sum(ByVal key As String) As String
        HashPassword(key)
        Return al
    End Function

End Class
End Namespace
