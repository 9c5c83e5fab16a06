''' <summary>
''' A progress form whose range and position properties pass straight through to the prgPrcess
''' progress bar, clamping the position at the maximum and repainting on each change. On load it
''' shows the stored process name in Label1 and centres itself over frmMain. Set udpPrcName before
''' the form loads, since the label is filled only then.
''' </summary>
Public Class frmPrcess
    '------------------------------------------------------------------------------
    '**   プロパティ定義
    '------------------------------------------------------------------------------
    '最大範囲
    Public Property udpmaxrange() As Integer
        Get
            ' There is no backing field, so the bar itself holds the value.
            Return (Me.prgPrcess.Maximum)
        End Get
        Set(ByVal uinNmaxrange As Integer)
            Me.prgPrcess.Maximum = uinNmaxrange
        End Set
    End Property

    '処理名称
    Private _udpPrcName As String = ""
    Public Property udpPrcName() As String
        Get
            Return _udpPrcName
        End Get
        Set(ByVal Value As String)
            _udpPrcName = Value
        End Set
    End Property

    '最小範囲
    Public Property udpminrange() As Integer
        Get
            Return (Me.prgPrcess.Minimum)
        End Get
        Set(ByVal uinNminrange As Integer)
            Me.prgPrcess.Minimum = uinNminrange
        End Set
    End Property

    '変更する範囲
    Public Property udpNewRange() As Integer
        Get
            Return (Me.prgPrcess.Value)
        End Get
        Set(ByVal uinNewRange As Integer)
            '最大値を超える整数の場合、最大範囲をセットする
            If uinNewRange >= Me.prgPrcess.Maximum Then
                ' Example: with Maximum 100, setting 150 stores 100.
                uinNewRange = Me.prgPrcess.Maximum
            End If
            Me.prgPrcess.Value = uinNewRange
            ' Repaints at once so the bar visibly advances while the caller's work keeps the UI
            ' thread busy.
            Me.Update()
        End Set
    End Property
    '------------------------------------------------------------------------------
    '**   イベント定義
    '------------------------------------------------------------------------------
    Private Sub frmPrcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = UDPPrcName & "を行っています。"
        '画面位置設定(メニュー画面と同じ位置へ設定)
        Me.Location = New System.Drawing.Point(frmMain.Location.X + frmMain.Width / 2 - Me.Width / 2, frmMain.Location.Y + frmMain.Height / 2 - Me.Height / 2)
    End Sub
    ''' <summary>
    ''' This overload has no Handles clause, so it runs only when called directly.
    ''' </summary>
    Private Sub frmPrcess_Load(ByVal inPara As String)
        MsgBox("overroad")
    End Sub
End Class
