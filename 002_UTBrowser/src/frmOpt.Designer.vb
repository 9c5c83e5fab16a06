<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpt
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpt))
        Me.gpShow = New System.Windows.Forms.GroupBox()
        Me.rdbShow_VBEdit = New System.Windows.Forms.RadioButton()
        Me.rdbShow_All = New System.Windows.Forms.RadioButton()
        Me.gpEncode = New System.Windows.Forms.GroupBox()
        Me.rdbEncd_utf8 = New System.Windows.Forms.RadioButton()
        Me.rdbEncd_utf16 = New System.Windows.Forms.RadioButton()
        Me.rdbEncd_jis = New System.Windows.Forms.RadioButton()
        Me.rdbEncd_euc = New System.Windows.Forms.RadioButton()
        Me.rdbEncd_Sjis = New System.Windows.Forms.RadioButton()
        Me.rdbEncd_def = New System.Windows.Forms.RadioButton()
        Me.gpCmt = New System.Windows.Forms.GroupBox()
        Me.chkCmtOut = New System.Windows.Forms.CheckBox()
        Me.rdbCmt_All = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCmt = New System.Windows.Forms.TextBox()
        Me.rdbCmt_Prt = New System.Windows.Forms.RadioButton()
        Me.rdbCmt_Def = New System.Windows.Forms.RadioButton()
        Me.gpNoget = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdbExc_Grp = New System.Windows.Forms.RadioButton()
        Me.rdbExc_ALL = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gpShow.SuspendLayout()
        Me.gpEncode.SuspendLayout()
        Me.gpCmt.SuspendLayout()
        Me.gpNoget.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpShow
        '
        Me.gpShow.BackColor = System.Drawing.Color.Transparent
        Me.gpShow.Controls.Add(Me.rdbShow_VBEdit)
        Me.gpShow.Controls.Add(Me.rdbShow_All)
        Me.gpShow.Location = New System.Drawing.Point(12, 12)
        Me.gpShow.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gpShow.Name = "gpShow"
        Me.gpShow.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gpShow.Size = New System.Drawing.Size(612, 58)
        Me.gpShow.TabIndex = 0
        Me.gpShow.TabStop = False
        Me.gpShow.Text = "ソース対応行指定"
        '
        'rdbShow_VBEdit
        '
        Me.rdbShow_VBEdit.AutoSize = True
        Me.rdbShow_VBEdit.BackColor = System.Drawing.Color.Transparent
        Me.rdbShow_VBEdit.Checked = True
        Me.rdbShow_VBEdit.Location = New System.Drawing.Point(32, 26)
        Me.rdbShow_VBEdit.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbShow_VBEdit.Name = "rdbShow_VBEdit"
        Me.rdbShow_VBEdit.Size = New System.Drawing.Size(219, 22)
        Me.rdbShow_VBEdit.TabIndex = 0
        Me.rdbShow_VBEdit.TabStop = True
        Me.rdbShow_VBEdit.Text = "VBエディタでの表示と一致"
        Me.rdbShow_VBEdit.UseVisualStyleBackColor = False
        '
        'rdbShow_All
        '
        Me.rdbShow_All.AutoSize = True
        Me.rdbShow_All.BackColor = System.Drawing.Color.Transparent
        Me.rdbShow_All.Location = New System.Drawing.Point(343, 26)
        Me.rdbShow_All.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbShow_All.Name = "rdbShow_All"
        Me.rdbShow_All.Size = New System.Drawing.Size(105, 22)
        Me.rdbShow_All.TabIndex = 1
        Me.rdbShow_All.Text = "全行出力"
        Me.rdbShow_All.UseVisualStyleBackColor = False
        '
        'gpEncode
        '
        Me.gpEncode.BackColor = System.Drawing.Color.Transparent
        Me.gpEncode.Controls.Add(Me.rdbEncd_utf8)
        Me.gpEncode.Controls.Add(Me.rdbEncd_utf16)
        Me.gpEncode.Controls.Add(Me.rdbEncd_jis)
        Me.gpEncode.Controls.Add(Me.rdbEncd_euc)
        Me.gpEncode.Controls.Add(Me.rdbEncd_Sjis)
        Me.gpEncode.Controls.Add(Me.rdbEncd_def)
        Me.gpEncode.Location = New System.Drawing.Point(13, 80)
        Me.gpEncode.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gpEncode.Name = "gpEncode"
        Me.gpEncode.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gpEncode.Size = New System.Drawing.Size(610, 156)
        Me.gpEncode.TabIndex = 1
        Me.gpEncode.TabStop = False
        Me.gpEncode.Text = "ソースファイル読込エンコード(VBAは除く)"
        '
        'rdbEncd_utf8
        '
        Me.rdbEncd_utf8.AutoSize = True
        Me.rdbEncd_utf8.Location = New System.Drawing.Point(343, 51)
        Me.rdbEncd_utf8.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbEncd_utf8.Name = "rdbEncd_utf8"
        Me.rdbEncd_utf8.Size = New System.Drawing.Size(84, 22)
        Me.rdbEncd_utf8.TabIndex = 4
        Me.rdbEncd_utf8.Text = "UTF-8"
        Me.rdbEncd_utf8.UseVisualStyleBackColor = True
        '
        'rdbEncd_utf16
        '
        Me.rdbEncd_utf16.AutoSize = True
        Me.rdbEncd_utf16.Location = New System.Drawing.Point(343, 76)
        Me.rdbEncd_utf16.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbEncd_utf16.Name = "rdbEncd_utf16"
        Me.rdbEncd_utf16.Size = New System.Drawing.Size(93, 22)
        Me.rdbEncd_utf16.TabIndex = 5
        Me.rdbEncd_utf16.Text = "UTF-16"
        Me.rdbEncd_utf16.UseVisualStyleBackColor = True
        '
        'rdbEncd_jis
        '
        Me.rdbEncd_jis.AutoSize = True
        Me.rdbEncd_jis.Location = New System.Drawing.Point(343, 100)
        Me.rdbEncd_jis.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbEncd_jis.Name = "rdbEncd_jis"
        Me.rdbEncd_jis.Size = New System.Drawing.Size(58, 22)
        Me.rdbEncd_jis.TabIndex = 6
        Me.rdbEncd_jis.Text = "JIS"
        Me.rdbEncd_jis.UseVisualStyleBackColor = True
        '
        'rdbEncd_euc
        '
        Me.rdbEncd_euc.AutoSize = True
        Me.rdbEncd_euc.Location = New System.Drawing.Point(343, 124)
        Me.rdbEncd_euc.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbEncd_euc.Name = "rdbEncd_euc"
        Me.rdbEncd_euc.Size = New System.Drawing.Size(97, 22)
        Me.rdbEncd_euc.TabIndex = 7
        Me.rdbEncd_euc.Text = "EUC-JP"
        Me.rdbEncd_euc.UseVisualStyleBackColor = True
        '
        'rdbEncd_Sjis
        '
        Me.rdbEncd_Sjis.AutoSize = True
        Me.rdbEncd_Sjis.Location = New System.Drawing.Point(343, 26)
        Me.rdbEncd_Sjis.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbEncd_Sjis.Name = "rdbEncd_Sjis"
        Me.rdbEncd_Sjis.Size = New System.Drawing.Size(102, 22)
        Me.rdbEncd_Sjis.TabIndex = 3
        Me.rdbEncd_Sjis.TabStop = True
        Me.rdbEncd_Sjis.Text = "Shift-JIS"
        Me.rdbEncd_Sjis.UseVisualStyleBackColor = True
        '
        'rdbEncd_def
        '
        Me.rdbEncd_def.AutoSize = True
        Me.rdbEncd_def.Checked = True
        Me.rdbEncd_def.Location = New System.Drawing.Point(30, 26)
        Me.rdbEncd_def.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbEncd_def.Name = "rdbEncd_def"
        Me.rdbEncd_def.Size = New System.Drawing.Size(100, 22)
        Me.rdbEncd_def.TabIndex = 2
        Me.rdbEncd_def.TabStop = True
        Me.rdbEncd_def.Text = "デフォルト"
        Me.rdbEncd_def.UseVisualStyleBackColor = True
        '
        'gpCmt
        '
        Me.gpCmt.BackColor = System.Drawing.Color.Transparent
        Me.gpCmt.Controls.Add(Me.chkCmtOut)
        Me.gpCmt.Controls.Add(Me.rdbCmt_All)
        Me.gpCmt.Controls.Add(Me.Label1)
        Me.gpCmt.Controls.Add(Me.txtCmt)
        Me.gpCmt.Controls.Add(Me.rdbCmt_Prt)
        Me.gpCmt.Location = New System.Drawing.Point(12, 248)
        Me.gpCmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gpCmt.Name = "gpCmt"
        Me.gpCmt.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gpCmt.Size = New System.Drawing.Size(610, 153)
        Me.gpCmt.TabIndex = 2
        Me.gpCmt.TabStop = False
        Me.gpCmt.Text = "試験項目対象コメント記号設定"
        '
        'chkCmtOut
        '
        Me.chkCmtOut.AutoSize = True
        Me.chkCmtOut.Location = New System.Drawing.Point(347, 30)
        Me.chkCmtOut.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.chkCmtOut.Name = "chkCmtOut"
        Me.chkCmtOut.Size = New System.Drawing.Size(163, 22)
        Me.chkCmtOut.TabIndex = 9
        Me.chkCmtOut.Text = "'' のコメントは除外"
        Me.chkCmtOut.UseVisualStyleBackColor = True
        '
        'rdbCmt_All
        '
        Me.rdbCmt_All.AutoSize = True
        Me.rdbCmt_All.Checked = True
        Me.rdbCmt_All.Location = New System.Drawing.Point(28, 30)
        Me.rdbCmt_All.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbCmt_All.Name = "rdbCmt_All"
        Me.rdbCmt_All.Size = New System.Drawing.Size(130, 22)
        Me.rdbCmt_All.TabIndex = 8
        Me.rdbCmt_All.TabStop = True
        Me.rdbCmt_All.Text = "全てのコメント"
        Me.rdbCmt_All.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 120)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(377, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "例）　▲と□と※で始まるコメント場合：['▲,'□,'※]　"
        '
        'txtCmt
        '
        Me.txtCmt.Location = New System.Drawing.Point(63, 87)
        Me.txtCmt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.txtCmt.Name = "txtCmt"
        Me.txtCmt.Size = New System.Drawing.Size(529, 25)
        Me.txtCmt.TabIndex = 12
        '
        'rdbCmt_Prt
        '
        Me.rdbCmt_Prt.AutoSize = True
        Me.rdbCmt_Prt.Location = New System.Drawing.Point(28, 60)
        Me.rdbCmt_Prt.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbCmt_Prt.Name = "rdbCmt_Prt"
        Me.rdbCmt_Prt.Size = New System.Drawing.Size(418, 22)
        Me.rdbCmt_Prt.TabIndex = 11
        Me.rdbCmt_Prt.Text = "ユーザー指定(カンマ区切りで入力してください)(左優先)"
        Me.rdbCmt_Prt.UseVisualStyleBackColor = True
        '
        'rdbCmt_Def
        '
        Me.rdbCmt_Def.AutoSize = True
        Me.rdbCmt_Def.Location = New System.Drawing.Point(56, 369)
        Me.rdbCmt_Def.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbCmt_Def.Name = "rdbCmt_Def"
        Me.rdbCmt_Def.Size = New System.Drawing.Size(491, 22)
        Me.rdbCmt_Def.TabIndex = 10
        Me.rdbCmt_Def.Text = "デフォルト指定( '◇で始まるコメントを試験項目の対象とします。 )"
        Me.rdbCmt_Def.UseVisualStyleBackColor = True
        Me.rdbCmt_Def.Visible = False
        '
        'gpNoget
        '
        Me.gpNoget.BackColor = System.Drawing.Color.Transparent
        Me.gpNoget.Controls.Add(Me.Label2)
        Me.gpNoget.Controls.Add(Me.rdbExc_Grp)
        Me.gpNoget.Controls.Add(Me.rdbExc_ALL)
        Me.gpNoget.Location = New System.Drawing.Point(12, 411)
        Me.gpNoget.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gpNoget.Name = "gpNoget"
        Me.gpNoget.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.gpNoget.Size = New System.Drawing.Size(610, 110)
        Me.gpNoget.TabIndex = 3
        Me.gpNoget.TabStop = False
        Me.gpNoget.Text = "Excel出力ついて"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(23, 58)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(295, 39)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "試験項目・確認条件ごとで重複する項目は空白で出力します"
        '
        'rdbExc_Grp
        '
        Me.rdbExc_Grp.AutoSize = True
        Me.rdbExc_Grp.Checked = True
        Me.rdbExc_Grp.Location = New System.Drawing.Point(30, 28)
        Me.rdbExc_Grp.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbExc_Grp.Name = "rdbExc_Grp"
        Me.rdbExc_Grp.Size = New System.Drawing.Size(105, 22)
        Me.rdbExc_Grp.TabIndex = 13
        Me.rdbExc_Grp.TabStop = True
        Me.rdbExc_Grp.Text = "通常出力"
        Me.rdbExc_Grp.UseVisualStyleBackColor = True
        '
        'rdbExc_ALL
        '
        Me.rdbExc_ALL.AutoSize = True
        Me.rdbExc_ALL.Location = New System.Drawing.Point(345, 27)
        Me.rdbExc_ALL.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.rdbExc_ALL.Name = "rdbExc_ALL"
        Me.rdbExc_ALL.Size = New System.Drawing.Size(123, 22)
        Me.rdbExc_ALL.TabIndex = 14
        Me.rdbExc_ALL.Text = "全項目出力"
        Me.rdbExc_ALL.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(322, 535)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(128, 36)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "適用"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(463, 535)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(128, 36)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(638, 585)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gpNoget)
        Me.Controls.Add(Me.gpCmt)
        Me.Controls.Add(Me.gpEncode)
        Me.Controls.Add(Me.gpShow)
        Me.Controls.Add(Me.rdbCmt_Def)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "UT.Browser オプション"
        Me.gpShow.ResumeLayout(False)
        Me.gpShow.PerformLayout()
        Me.gpEncode.ResumeLayout(False)
        Me.gpEncode.PerformLayout()
        Me.gpCmt.ResumeLayout(False)
        Me.gpCmt.PerformLayout()
        Me.gpNoget.ResumeLayout(False)
        Me.gpNoget.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gpEncode As System.Windows.Forms.GroupBox
    Friend WithEvents rdbEncd_utf8 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEncd_utf16 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEncd_jis As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEncd_euc As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEncd_Sjis As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEncd_def As System.Windows.Forms.RadioButton
    Friend WithEvents gpShow As System.Windows.Forms.GroupBox
    Friend WithEvents rdbShow_VBEdit As System.Windows.Forms.RadioButton
    Friend WithEvents rdbShow_All As System.Windows.Forms.RadioButton
    Friend WithEvents gpCmt As System.Windows.Forms.GroupBox
    Friend WithEvents txtCmt As System.Windows.Forms.TextBox
    Friend WithEvents rdbCmt_Prt As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCmt_Def As System.Windows.Forms.RadioButton
    Friend WithEvents gpNoget As System.Windows.Forms.GroupBox
    Friend WithEvents rdbExc_Grp As System.Windows.Forms.RadioButton
    Friend WithEvents rdbExc_ALL As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdbCmt_All As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkCmtOut As System.Windows.Forms.CheckBox
End Class
