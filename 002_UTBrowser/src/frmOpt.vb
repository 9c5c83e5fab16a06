' A Windows Forms options dialog that trades settings with its caller through public properties
' holding numeric codes, a comment-marker string and an update flag. The properties must be set
' before the form loads, because the Load handler turns each code into a checked radio button or
' check box. The OK button validates the input, writes the controls back into the codes, sets
' udpUpdateFlg to True and closes the form, while Cancel closes it with the flag False. After the
' form closes, the caller should use the codes only when udpUpdateFlg is True.
Imports clsInitPr.clsInitPr
Imports clsChkout.clsChkOut

Public Class frmOpt

    ''' <summary>
    ''' Source-line display code: 0 matches the VB editor view and 1 outputs all lines. Load treats
    ''' any other value as 0, and OK writes back only 0 or 1.
    ''' </summary>
    Private _udpShowKbn As Long
    Public Property udpShowKbn() As Long
        Get
            Return _udpShowKbn
        End Get
        Set(value As Long)
            _udpShowKbn = value
        End Set
    End Property
    ''' <summary>
    ''' Encoding code from 0 to 5, one per rdbEncd button. An out-of-range value loads as the
    ''' default button, so OK then saves 0.
    ''' </summary>
    Private _udpEncdKbn As Long
    Public Property udpEncdKbn() As Long
        Get
            Return _udpEncdKbn
        End Get
        Set(value As Long)
            _udpEncdKbn = value
        End Set
    End Property
    ''' <summary>
    ''' Zero leaves chkCmtOut unchecked and any other value checks it. OK writes back only 0 or 1.
    ''' </summary>
    Private _udpCmtOutKbn As Long
    Public Property udpCmtOutKbn() As Long
        Get
            Return _udpCmtOutKbn
        End Get
        Set(value As Long)
            _udpCmtOutKbn = value
        End Set
    End Property
    ''' <summary>
    ''' Comment mode: 0 is rdbCmt_All and 2 is rdbCmt_Prt, while any other value selects rdbCmt_Def.
    ''' For example, a stored 7 loads as Def and OK saves it as 1.
    ''' </summary>
    Private _udpCmtKbn As Long
    Public Property udpCmtKbn() As Long
        Get
            Return _udpCmtKbn
        End Get
        Set(value As Long)
            _udpCmtKbn = value
        End Set
    End Property
    ''' <summary>
    ''' Comma-separated list of comment markers shown in txtCmt. It is validated only in the
    ''' rdbCmt_Prt mode.
    ''' </summary>
    Private _udpCmtStr As String
    Public Property udpCmtStr() As String
        Get
            Return _udpCmtStr
        End Get
        Set(value As String)
            _udpCmtStr = value
        End Set
    End Property
    ''' <summary>
    ''' Zero selects rdbExc_Grp and any other value selects rdbExc_ALL, so OK saves only 0 or 1.
    ''' </summary>
    Private _udpExcGrpKbn As Long
    Public Property udpExcGrpKbn() As Long
        Get
            Return _udpExcGrpKbn
        End Get
        Set(value As Long)
            _udpExcGrpKbn = value
        End Set
    End Property
    ''' <summary>
    ''' This flag is True only after OK passes validation. Load and Cancel reset it to False.
    ''' </summary>
    Private _udpUpdateFlg As Boolean
    Public Property udpUpdateFlg() As Boolean
        Get
            Return _udpUpdateFlg
        End Get
        Set(value As Boolean)
            _udpUpdateFlg = value
        End Set
    End Property

    ' ----------------------------------------------------------------------
    '   ロード処理（画面項目の初期値を設定する）
    ' ----------------------------------------------------------------------
    Private Sub frmOpt_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '   ソース対応行指定の処理
        Select Case udpShowKbn
            Case 0 : rdbShow_VBEdit.Checked = True                                  ' VBエディタでの表示と一致
            Case 1 : rdbShow_All.Checked = True                                ' 全行出力
            Case Else : rdbShow_VBEdit.Checked = True
        End Select

        '   文字コード指定の処理
        Select Case udpEncdKbn
            Case 0 : rdbEncd_def.Checked = True
            Case 1 : rdbEncd_Sjis.Checked = True
            Case 2 : rdbEncd_utf8.Checked = True
            Case 3 : rdbEncd_utf16.Checked = True
            Case 4 : rdbEncd_jis.Checked = True
            Case 5 : rdbEncd_euc.Checked = True
            Case Else : rdbEncd_def.Checked = True
        End Select

        '   コメント設定の処理
        Select Case udpCmtKbn
            ' The enabled states are set here as well as in the CheckedChanged handlers. Those
            ' handlers run only when Checked actually changes, so a button that is already checked
            ' would skip them.
            Case 0
                rdbCmt_All.Checked = True
                txtCmt.Text = udpCmtStr
                txtCmt.Enabled = False
                chkCmtOut.Enabled = True
            Case 2
                rdbCmt_Prt.Checked = True
                txtCmt.Text = udpCmtStr
                txtCmt.Enabled = True
                chkCmtOut.Enabled = False
            Case Else
                rdbCmt_Def.Checked = True
                txtCmt.Text = udpCmtStr
                txtCmt.Enabled = False
                chkCmtOut.Enabled = False
        End Select
        '   コメント"'"除外設定の処理
        Select Case udpCmtOutKbn
            ' This runs even when the mode leaves chkCmtOut disabled. The box keeps its checked
            ' state, and OK saves that state in every mode.
            Case 0 : chkCmtOut.Checked = False
            Case Else : chkCmtOut.Checked = True
        End Select

        '   Excel出力設定の処理
        Select Case udpExcGrpKbn
            Case 0 : rdbExc_Grp.Checked = True
            Case 1 : rdbExc_ALL.Checked = True
            Case Else : rdbExc_ALL.Checked = True
        End Select

        ' 更新フラグ設定
        udpUpdateFlg = False

    End Sub

    ' ----------------------------------------------------------------------
    '   複数コメント入力指定の処理
    ' ----------------------------------------------------------------------
    Private Sub rdbCmt_All_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbCmt_All.CheckedChanged
        ' In All mode the marker list is locked, but the quote-exclusion box can still be changed.
        txtCmt.Enabled = False
        chkCmtOut.Enabled = True
    End Sub

    ' ----------------------------------------------------------------------
    '   デフォルトコメント入力指定の処理
    ' ----------------------------------------------------------------------
    Private Sub rdbCmt_Def_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbCmt_Def.CheckedChanged
        txtCmt.Enabled = False
        chkCmtOut.Enabled = False
    End Sub

    ' ----------------------------------------------------------------------
    '   ユーザー指定コメント入力指定の処理
    ' ----------------------------------------------------------------------
    Private Sub rdbCmt_Prt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbCmt_Prt.CheckedChanged
        txtCmt.Enabled = True
        chkCmtOut.Enabled = False
    End Sub

    ' ----------------------------------------------------------------------
    '   キャンセルボタンの処理
    ' ----------------------------------------------------------------------
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Cancel writes nothing back, so the properties keep the values they had when the form was
        ' shown.
        udpUpdateFlg = False
        Me.Close()
    End Sub

    ' ----------------------------------------------------------------------
    '   適用ボタンの処理
    ' ----------------------------------------------------------------------
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' If validation fails, the form stays open and no property changes.
        If fncUpdateCheck() = False Then Exit Sub

        '   ソース対応行指定の処理
        If rdbShow_All.Checked Then
            udpShowKbn = 1
        Else
            udpShowKbn = 0
        End If

        '   文字コードの処理
        If rdbEncd_Sjis.Checked Then
            udpEncdKbn = 1
        ElseIf rdbEncd_utf8.Checked Then
            udpEncdKbn = 2
        ElseIf rdbEncd_utf16.Checked Then
            udpEncdKbn = 3
        ElseIf rdbEncd_jis.Checked Then
            udpEncdKbn = 4
        ElseIf rdbEncd_euc.Checked Then
            udpEncdKbn = 5
        Else
            udpEncdKbn = 0
        End If

        '   コメント設定の処理
        If rdbCmt_Prt.Checked Then
            udpCmtKbn = 2
        ElseIf rdbCmt_Def.Checked Then
            udpCmtKbn = 1
        Else
            udpCmtKbn = 0
        End If
        '   コメント"'"除外設定の処理
        If chkCmtOut.Checked Then
            udpCmtOutKbn = 1
        Else
            udpCmtOutKbn = 0
        End If
        ' The text is saved in every mode, even when txtCmt is disabled, so a previously typed
        ' marker list is kept when the user switches modes.
        udpCmtStr = txtCmt.Text
        udpCmtStr = txtCmt.Text

        '   Excel出力設定の処理
        If rdbExc_ALL.Checked Then
            udpExcGrpKbn = 1
        Else
            udpExcGrpKbn = 0
        End If
        ' 更新フラグ設定
        udpUpdateFlg = True
        Me.Close()

    End Sub

    ' ----------------------------------------------------------------------
    '   入力チェック
    ' ----------------------------------------------------------------------
    Private Function fncUpdateCheck() As Boolean
        Dim strCmtArray() As String
        Dim bolCmtChk As Boolean = False

        ' The default is True, so only the rdbCmt_Prt mode can make this check fail.
        fncUpdateCheck = True
        If rdbCmt_Prt.Checked Then
            If txtCmt.Text = "" Then
                MsgBox("コメント記号項目に入力がありません。")
                fncUpdateCheck = False
                ' Selecting the text lets the user overwrite the rejected input at once.
                txtCmt.SelectAll()
            Else
                ' Each comma-separated piece is trimmed, and empty pieces are ignored. For
                ' example, "' , REM" gives "'" and "REM", and "REM" fails because it does not
                ' start with a quote. The input "',," passes.
                strCmtArray = Split(txtCmt.Text, ",")
                bolCmtChk = False
                For i As Integer = 0 To strCmtArray.Count - 1
                    If Trim(strCmtArray(i)) <> "" And Not Trim(strCmtArray(i)).StartsWith("'") Then
                        bolCmtChk = True
                    End If
                Next
                If bolCmtChk = True Then
                    ' Both validation failures keep the dialog open and highlight the text box.
                    MsgBox("コメント記号が正しく設定されていないものがあります。'" & "'(シングルコーテーション)で指定してください。" & Chr(13) & Chr(10) & _
                           "複数指定する場合は、カンマ(,)で区切り入力してください。")
                    fncUpdateCheck = False
                    txtCmt.SelectAll()
                End If
            End If
        End If

    End Function

End Class
