Imports UT.Browser
Imports Microsoft.Win32

Public Class StartTests

    ''' <summary>
    ''' Opens the per-user registry key holding the start data, creating it if absent; parm2 holds
    ''' the first-run date as yyyyMMdd.
    ''' </summary>
    Private Shared Function Env() As RegistryKey
        Return Registry.CurrentUser.CreateSubKey("Software\UTBrowser\env")
    End Function

    <Fact>
    Public Sub FirstRunStartsAsEvaluationAndWritesStartData()
        ' Passing False makes a missing tree no error, so this start is always a first run.
        Registry.CurrentUser.DeleteSubKeyTree("Software\UTBrowser", False)
        Dim f = StartMain()
        Assert.Equal(CmnConst.msg.M002, f.Text)
        Assert.Equal("-- ソースファイルのパスを指定してください。", f.UsrPath.Text)
        Assert.Equal("--", f.txtProNm.Text)
        Assert.Equal(Today.ToString("yyyyMMdd"), Env().GetValue("parm2"))
        Dim ini = IO.Path.Combine(Application.UserAppDataPath, "INI")
        Assert.True(IO.File.Exists(IO.Path.Combine(ini, "INI.xml")))
        Assert.True(IO.File.Exists(IO.Path.Combine(ini, "INIAREA.xml")))
        Assert.Equal(21, f.lstArea.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub StartDataThatDoNotCheckOutAreRegenerated()
        StartMain().Close()
        ' A first-run date of 20000101 does not check out, so the next start rewrites parm2 with
        ' today's date.
        Env().SetValue("parm2", "20000101")
        Dim f = StartMain()
        Assert.Equal(CmnConst.msg.M002, f.Text)
        Assert.Equal(Today.ToString("yyyyMMdd"), Env().GetValue("parm2"))
        Assert.Equal(1, New ClassLibrary1.clsPrc().initChk("UTBrowser"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClockBeforeFirstRunDateIsRefused()
        StartMain().Close()
        Dim key As String = ""
        ' A first-run date of tomorrow makes today's clock read earlier than the first run.
        Env().SetValue("parm2", Today.AddDays(1).ToString("yyyyMMdd"))
        Dim prc As New ClassLibrary1.clsPrc
        Assert.True(prc.licChk("UTBrowser", key))
        Using sha As New Security.Cryptography.SHA1Managed
            ' parm3 gets the lowercase hex SHA-1 of the key licChk returned, so initChk passes and
            ' only dateChk fails.
            Env().SetValue("parm3", String.Concat(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(key)).Select(Function(b) b.ToString("x2"))))
        End Using
        Assert.Equal(1, prc.initChk("UTBrowser"))
        Assert.Equal(0, prc.dateChk("UTBrowser", 0))
        Dim f As frmMain = Nothing
        ' f is assigned inside the job so the hidden form can be checked once the refusal is
        ' answered.
        Dim msgs = Answering(Sub() f = StartMain())
        Assert.Equal({"起動情報が正しく確認できませんでした。"}, msgs)
        Assert.False(f.Visible)
        Registry.CurrentUser.DeleteSubKeyTree("Software\UTBrowser", False)
    End Sub

End Class
