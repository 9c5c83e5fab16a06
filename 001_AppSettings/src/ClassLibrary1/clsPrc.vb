Namespace ClassLibrary1
''' <summary>
''' Start-up check. The start data live under HKCU\Software\&lt;app&gt;\env: parm1 is the unique key
''' of this installation, parm2 the first-run date (yyyyMMdd) and parm3 the checksum of both.
''' </summary>
Public Class clsPrc

    Friend Shared Function EnvPath(ByVal app As String) As String
        Return "Software\" & app & "\env"
    End Function

    ''' <summary>
    ''' 1: the start data exist and check out (written here on the first run), 0: they could not
    ''' be written, 2: they exist but do not check out.
    ''' </summary>
    Public Function initChk(ByVal app As String) As Integer
        Dim key As String = ""
        Dim objchk As New chkout

        Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(EnvPath(app))
            If regKey Is Nothing Then
                '初回起動
                If initUp(app) Then Return 1
                Return 0
            End If
        End Using

        If licChk(app, key) Then
            objchk.add(key)
            If objchk.chkrst = 0 Then Return 1
        End If
        Return 2
    End Function

    ''' <summary>
    ''' Builds the licence information (application, unique key, first-run date) into key.
    ''' </summary>
    Public Function licChk(ByVal app As String, ByRef key As String) As Boolean
        Try
            Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(EnvPath(app))
                key = app & "," & regKey.GetValue("parm1").ToString() & "," & regKey.GetValue("parm2").ToString()
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the start data anew, with today as the first-run date.
    ''' </summary>
    Public Function initUp(ByVal app As String) As Boolean
        Dim key As String = ""
        Try
            Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(EnvPath(app))
                regKey.SetValue("parm1", Guid.NewGuid().ToString("N"))
                regKey.SetValue("parm2", Today.ToString("yyyyMMdd"))
                If Not licChk(app, key) Then Return False
                regKey.SetValue("parm3", New chkout().sum(key))
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 0: refused (the checksum did not match, or today is before the first-run date), 2: the
    ''' evaluation version, since no product licence is registered.
    ''' </summary>
    Public Function dateChk(ByVal app As String, ByVal chkrst As Integer) As Integer
        If chkrst <> 0 Then Return 0
        Try
            Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(EnvPath(app))
                If Today < Date.ParseExact(regKey.GetValue("parm2").ToString(), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture) Then
                    Return 0
                End If
            End Using
        Catch ex As Exception
            Return 0
        End Try
        Return 2
    End Function

End Class
End Namespace
