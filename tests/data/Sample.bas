Attribute VB_Name = "Sample"
Option Explicit

'◇ 合計を計算する
Public Function Calc(ByVal n As Integer) As Integer
    Dim i As Integer
    Dim total As Integer
    On Error GoTo ErrH
    '◇ 初期化する
    total = 0
    If n > 10 Then ' n が 10 を超える
        total = 10
    ElseIf n > 5 Then ' n が 5 を超える
        total = 5
    Else ' それ以外
        total = 1
    End If
    Select Case n
        Case 1 ' 1 の場合
            total = total + 1
        Case Else ' その他
            total = total + 2
    End Select
    For i = 1 To n ' n 回繰り返す
        total = total + i
    Next i
    Do While total > 100 ' 100 を超える間
        total = total - 100
    Loop
    Calc = total
    Exit Function
ErrH:
    '' 除外されるコメント
    Calc = -1
End Function

Private Sub Run()
    Try ' 例外を捕まえる
        Calc(3) ' 計算する
    Catch ex As Exception ' 失敗した
        MsgBox(ex.Message)
    Finally ' 後始末
        Debug.Print "end"
    End Try
    While True ' 無限
        Exit Sub
    Wend
End Sub
