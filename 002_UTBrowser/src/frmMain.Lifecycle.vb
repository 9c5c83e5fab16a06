' Startup, shutdown and reset logic for the main form. On load it creates default INI.xml and
' INIAREA.xml under the user's application-data folder if they are missing, and runs a licence
' sequence through ClassLibrary1 that sets udpProdctFlg. It then reads the settings into the udp*
' properties and lays out and resets the controls. A failure or exception at any startup step
' shows a message and closes or disposes the form. bClear resets the screen, KeyDown maps F3, F7
' and F8 onto buttons, FormClosing writes the company and project names back to INI.xml, and the
' help dialog can change udpProdctFlg and the title.
Option Strict On

Imports Microsoft.Win32
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Display setting read from the udpShowKbn node of INI.xml during Load; it is 0 when the node
    ''' is blank or not a whole number, and the same fallback applies to the other udp*Kbn
    ''' properties.
    ''' </summary>
    Public Property udpShowKbn() As Long

    Public Property udpEncdKbn() As Long

    Public Property udpCmtKbn() As Long

    ''' <summary>
    ''' Loaded from udpCmtOutKbn, whose default in a new INI.xml is 1, but a blank or non-numeric
    ''' value still falls back to 0 rather than 1.
    ''' </summary>
    Public Property udpCmtOutKbn() As Long

    ''' <summary>
    ''' Raw udpCmtStr text from INI.xml, stored without conversion, so it can be an empty string.
    ''' </summary>
    Public Property udpCmtStr() As String

    Public Property udpExcGrpKbn() As Long

    ''' <summary>
    ''' Set to False on every Load, before any user action.
    ''' </summary>
    Public Property udpUpdateFlg() As Boolean

    '評価版チェック用フラグ
    Private Property udpProdctFlg() As Integer

    ''' <summary>
    ''' Runs once when the form opens. Order matters: the settings files must exist before the
    ''' licence step reads the appoint node, and the settings must be read before the udp properties
    ''' are parsed. Any exception ends in the Catch block, which disposes the form.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bLicFlg As Boolean  'clsInitPr用

        Dim objCmnPath As New CmnPath
        Dim CmnXml As New CmnXml
        Dim upStartKbn, upComboKbn As String
        Dim upCmtKbn, upCmtOutKbn, upExcGrpKbn As String
        Dim vntLicKey As String

        ' Starts empty; both licChk calls below receive this variable, and its contents are passed
        ' to objchk.add afterwards.
        vntLicKey = ""
        bLicFlg = False

        Try
            '　ロードの最初でデータ作成します
            Dim strPath As String = Application.UserAppDataPath

            'ルートパス格まぁ異くする
            mstrRootPath = strPath
            'iniが存在しないならば、新規コピーする。
            If File.Exists(strPath + "\INI\INI.xml") = False Then
                ' StreamWriter does not create missing folders, so the INI folder must exist
                ' before the file is opened.
                If Directory.Exists(strPath + "\INI\") = False Then
                    ' フォルダ作成（セキュリティ）
                    Directory.CreateDirectory(strPath + "\INI\")
                    ' フォルダー作成　パスの指定は任意です
                End If
                ' Runs only when INI.xml is absent, so existing user settings are never
                ' overwritten. Append is False, which creates the file. Every udp*Kbn node starts
                ' at 0 except udpCmtOutKbn at 1, and appoint starts empty.
                Dim objDirWrite As New StreamWriter(strPath + "\INI\INI.xml", False, System.Text.Encoding.GetEncoding("utf-8"))
                Dim strDirBui As String
                strDirBui = "<?xml version=""1.0""?>" + vbCrLf + _
                   "<SYSTEM>"
                strDirBui = strDirBui + vbCrLf + _
                  "  <OFFICE_NM></OFFICE_NM>" + vbCrLf + _
                  "  <PROJECT_NM></PROJECT_NM>" + vbCrLf + _
                  "  <udpShowKbn>0</udpShowKbn>" + vbCrLf + _
                  "  <udpEncdKbn>0</udpEncdKbn>" + vbCrLf + _
                  "  <udpCmtKbn>0</udpCmtKbn>" + vbCrLf + _
                  "  <udpCmtOutKbn>1</udpCmtOutKbn>" + vbCrLf + _
                  "  <udpCmtStr></udpCmtStr>" + vbCrLf + _
                  "  <udpExcGrpKbn>0</udpExcGrpKbn>" + vbCrLf + _
                  "  <appoint></appoint>" + vbCrLf + _
                    "</SYSTEM>"

                objDirWrite.Write(strDirBui)
                objDirWrite.Close()
                '閉じる
                objDirWrite = Nothing
            End If

            ' Same create-if-missing step for the range file; the INI folder check repeats because
            ' INI.xml may already have existed without this file.
            If File.Exists(strPath + "\INI\INIAREA.xml") = False Then
                If Directory.Exists(strPath + "\INI\") = False Then
                    ' フォルダ作成（セキュリティ）
                    Directory.CreateDirectory(strPath + "\INI\")
                    ' フォルダー作成　パスの指定は任意です
                End If
                ' Written in DataSet XML form with an inline schema of dstArea rows holding
                ' fromAreaSet and endAreaSet. The first row's fromAreaSet is 全件出力 and every other
                ' row is empty.
                Dim objAreaWrite As New StreamWriter(strPath + "\INI\INIAREA.xml", False, System.Text.Encoding.GetEncoding("utf-8"))
                Dim strAreaBui As String
                strAreaBui = "<NewDataSet>" + vbCrLf + _
                    "  <xs:schema id=""NewDataSet"" xmlns="""" xmlns:xs=""http://www.w3.org/2001/XMLSchema"" xmlns:msdata=""urn:schemas-microsoft-com:xml-msdata"">" + vbCrLf + _
                    "    <xs:element name=""NewDataSet"" msdata:IsDataSet=""true"" msdata:MainDataTable=""dstArea"" msdata:UseCurrentLocale=""true"">" + vbCrLf + _
                    "      <xs:complexType>" + vbCrLf + _
                    "        <xs:choice minOccurs=""0"" maxOccurs=""unbounded"">" + vbCrLf + _
                    "          <xs:element name=""dstArea"">" + vbCrLf + _
                    "            <xs:complexType>" + vbCrLf + _
                    "              <xs:sequence>" + vbCrLf + _
                    "                <xs:element name=""fromAreaSet"" type=""xs:string"" minOccurs=""0"" />" + vbCrLf + _
                    "                <xs:element name=""endAreaSet"" type=""xs:string"" minOccurs=""0"" />" + vbCrLf + _
                    "              </xs:sequence>" + vbCrLf + _
                    "            </xs:complexType>" + vbCrLf + _
                    "          </xs:element>" + vbCrLf + _
                    "        </xs:choice>" + vbCrLf + _
                    "      </xs:complexType>" + vbCrLf + _
                    "    </xs:element>" + vbCrLf + _
                    "  </xs:schema>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet>全件出力</fromAreaSet>" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "  <dstArea>" + vbCrLf + _
                    "    <fromAreaSet />" + vbCrLf + _
                    "    <endAreaSet />" + vbCrLf + _
                    "  </dstArea>" + vbCrLf + _
                    "</NewDataSet>"
                objAreaWrite.Write(strAreaBui)
                objAreaWrite.Close()
                '閉じる
                objAreaWrite = Nothing
            End If


            '課金対応用
            Dim upAppoint As String
            upAppoint = ""
            ' objchk is reused: each add call feeds it a key, and chkrst is read right after.
            Dim objchk As New ClassLibrary1.chkout
            Dim objchecks As New ClassLibrary1.clsPrc

            ' initチェック
            Select Case objchecks.initChk("UTBrowser")
                Case 0    ' データなし
                    MsgBox("起動情報が正しく設定できませんでした。")
                    Me.Close()
                    Exit Sub
                Case 1    ' データあり
                    Exit Select
                Case 2    ' データ異常
                    ' Repeats until the checksum result chkrst is 0. Each failed round calls
                    ' initUp and tries again; a False from licChk or initUp closes the form and
                    ' leaves Load.
                    Do While bLicFlg = False
                        'Initのライセンス情報とユニークキーをキーにライセンス情報を作成(login)
                        If objchecks.licChk("UTBrowser", vntLicKey) = False Then
                            MsgBox("起動情報が正しく確認できませんでした。")
                            Me.Close()
                            Exit Sub
                        End If
                        'チェックサム
                        objchk.add(vntLicKey)
                        If objchk.chkrst = 0 Then
                            bLicFlg = True
                        Else
                            bLicFlg = False
                            'Initを再生成する(logout)
                            If objchecks.initUp("UTBrowser") = False Then
                                'ダメならエラー吐いて終了
                                MsgBox("起動情報が正しく確認できませんでした。")
                                Me.Close()
                                Exit Sub
                            End If
                        End If
                    Loop
            End Select
            'Viewに表示する用にログイン　加工後のVIewキー作成
            If objchecks.licChk("UTBrowser", vntLicKey) = False Then
                MsgBox("起動情報が正しく確認できませんでした。")
                Me.Close()
                Exit Sub
            End If
            '表示する情報を作ったきーから取得する後に加工値を兄むべき
            'チェックサムからのVIew用キー
            objchk.add(vntLicKey)
            ' The dateChk result picks the value of udpProdctFlg. A result outside 1 to 3 closes
            ' the form, and the title chosen later depends on whether the flag equals 79394.
            Select Case objchecks.dateChk("UTBrowser", objchk.chkrst)
                Case 1  ''試用版

                    udpProdctFlg = 79394

                Case 2  '有効期間内＞oK

                    Dim regKey As RegistryKey
                    ' If this HKEY_CURRENT_USER subkey is missing, OpenSubKey returns Nothing and
                    ' the next line throws; a parm2 value that is blank or not numeric makes CInt
                    ' throw. Either way control reaches the Catch block.
                    regKey = Registry.CurrentUser.OpenSubKey("Software\UTBrowser\env\")
                    Dim data1 As String = "parm2"
                    Dim Datakey As Integer = CInt(regKey.GetValue(data1, "").ToString())
                    ' On the first pass appoint is empty, so the registry value is saved into
                    ' INI.xml. Later runs compare against the saved value, and CDbl throws if it
                    ' is not numeric.
                    upAppoint = CmnXml.GetXmlData(strPath & "\INI\INI.xml", "SYSTEM", "appoint")
                    If (upAppoint = "") Then
                        CmnXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "appoint", CStr(Datakey))
                        udpProdctFlg = 94343
                    Else
                        If Datakey = CDbl(upAppoint) Then
                            udpProdctFlg = 94343
                        Else
                            udpProdctFlg = 94343
                        End If
                    End If
                Case 3  '製品版OK

                    udpProdctFlg = 94343
                Case Else
                    MsgBox("起動情報が正しく確認できませんでした。")
                    Me.Close()
                    Exit Sub
            End Select


            '行クリップ作成
            mstrSetSpace = ""
            mstrOfficeNm = ""
            mstrProjectNm = ""
            mintEncd = 0

            '画面クリア
            Call bClear()

            'タイトル
            Me.UsrPath.Text = DEF_FILEPATH
            ' The title differs only in the 【評価版】 suffix, chosen by comparing udpProdctFlg with
            ' 79394; btnHelp_Click can later switch it to the plain title.
            If udpProdctFlg = 79394 Then
                Me.Text = "UT.Browser  - VB VBA 単体試験項目表作成支援ツール -"
            Else
                Me.Text = "UT.Browser  - VB VBA 単体試験項目表作成支援ツール【評価版】-"
            End If

            ' KANRIFLG shows grid columns 4 to 12. Otherwise those columns are hidden, and srclist
            ' columns 2 to 4 are removed outright rather than hidden.
            If KANRIFLG Then
                Me.dgTestlist.Columns(4).Visible = True
                Me.dgTestlist.Columns(5).Visible = True
                Me.dgTestlist.Columns(6).Visible = True
                Me.dgTestlist.Columns(7).Visible = True
                Me.dgTestlist.Columns(8).Visible = True

                Me.dgTestlist.Columns(9).Visible = True
                Me.dgTestlist.Columns(10).Visible = True
                Me.dgTestlist.Columns(11).Visible = True
                Me.dgTestlist.Columns(12).Visible = True
            Else
                ' Removal goes from the highest index down; removing index 2 first would shift the
                ' later columns left, and RemoveAt(4) would then hit a different column or fail.
                Me.srclist.Columns.RemoveAt(4)
                Me.srclist.Columns.RemoveAt(3)
                Me.srclist.Columns.RemoveAt(2)

                Me.dgTestlist.Columns(4).Visible = False
                Me.dgTestlist.Columns(5).Visible = False
                Me.dgTestlist.Columns(6).Visible = False
                Me.dgTestlist.Columns(7).Visible = False
                Me.dgTestlist.Columns(8).Visible = False

                Me.dgTestlist.Columns(9).Visible = False
                Me.dgTestlist.Columns(10).Visible = False
                Me.dgTestlist.Columns(11).Visible = False
                Me.dgTestlist.Columns(12).Visible = False
            End If

            ' Each setting is read from INI.xml, which the steps above created if it was missing;
            ' the values are still parsed defensively below.
            mstrOfficeNm = CmnXml.GetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "OFFICE_NM")
            mstrProjectNm = CmnXml.GetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "PROJECT_NM")
            upStartKbn = CmnXml.GetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpShowKbn")
            upComboKbn = CmnXml.GetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpEncdKbn")
            upCmtKbn = CmnXml.GetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpCmtKbn")
            upCmtOutKbn = CmnXml.GetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpCmtOutKbn")
            udpCmtStr = CmnXml.GetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpCmtStr")
            upExcGrpKbn = CmnXml.GetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "udpExcGrpKbn")
            udpUpdateFlg = False

            ' A blank name is shown as the placeholder "--"; FormClosing turns "--" back into an
            ' empty string, so the stored value stays blank.
            If mstrOfficeNm = "" Then
                Me.txtComNm.Text = "--"
            Else
                Me.txtComNm.Text = mstrOfficeNm
            End If

            If mstrProjectNm = "" Then
                Me.txtProNm.Text = "--"
            Else
                Me.txtProNm.Text = mstrProjectNm
            End If

            Dim num As Integer 'ダミー

            ' TryParse guards Convert.ToInt32 so bad text cannot throw. For example, "1" gives 1,
            ' while "" or "abc" gives 0. A value that parses as an Integer is then widened into
            ' the Long property.
            If Integer.TryParse(upStartKbn, num) Then
                udpShowKbn = Convert.ToInt32(upStartKbn)
            Else
                udpShowKbn = 0
            End If

            If Integer.TryParse(upComboKbn, num) Then
                udpEncdKbn = Convert.ToInt32(upComboKbn)
            Else
                udpEncdKbn = 0
            End If

            If Integer.TryParse(upCmtKbn, num) Then
                udpCmtKbn = Convert.ToInt32(upCmtKbn)
            Else
                udpCmtKbn = 0
            End If

            If Integer.TryParse(upCmtOutKbn, num) Then
                udpCmtOutKbn = Convert.ToInt32(upCmtOutKbn)
            Else
                udpCmtOutKbn = 0
            End If

            If Integer.TryParse(upExcGrpKbn, num) Then
                udpExcGrpKbn = Convert.ToInt32(upExcGrpKbn)
            Else
                udpExcGrpKbn = 0
            End If


            ' The split container is placed right under the path toolbar and runs to 35 pixels
            ' short of the form height. For example, with Height 600 and Top 25, it gets height
            ' 540.
            SplitContainer1.Top = tsFilePass.Location.Y + tsFilePass.Height
            SplitContainer1.Height = (Me.Height - SplitContainer1.Top) - 35

            ' Panel1 sits 4 pixels above the splitter and srclist ends 5 pixels above Panel1. For
            ' example, with SplitterDistance 300 and Panel1 height 40, Panel1.Top is 256 and
            ' srclist is 251 high.
            Panel1.Top = SplitContainer1.SplitterDistance - Panel1.Height - 4

            srclist.Height = Panel1.Top - 5

            ' Excel output stays disabled until there is data to export.
            btnExcel1.Enabled = False
            txExcel.Enabled = False

            ' lstArea must hold at least one item after these two calls, or Items(0) below throws
            ' and startup ends in the Catch block.
            Call initlstArea()
            Call showlstArea()

            Me.lstArea.Items(0).Checked = True
            lstArea.Items(0).Selected = True

            Label11.Text = "行"
            lblTotalCnt.Text = "件"

            ' These buttons start disabled; KeyDown checks Enabled before calling their handlers,
            ' so the F3, F7 and F8 shortcuts are inert too.
            Me.btnAreaSeek.Enabled = False
            Me.btnCmt.Enabled = False
            btnErrSelect1.Enabled = False
            btnErrSelectup1.Enabled = False
            ToolTip1.SetToolTip(Me.btnCmt, "編集ボタン(F8)")
            ToolTip1.SetToolTip(Me.btnAreaSeek, "抽出確認ボタン：VBソースで抽出範囲を確認します。(F7)")
            ToolTip1.SetToolTip(Me.btnErrSelect1, "コメント未取得項目がある下の行に移動します(F3)")
            ToolTip1.SetToolTip(Me.btnErrSelectup1, "コメント未取得の項目がある上の行に移動します(Shift+F3)")
            ' Mono raises Click on the TextBox that a ToolStripTextBox hosts, not on the item.
            AddHandler UsrPath.TextBox.Click, AddressOf UsrPath_Click
            AddHandler txtProNm.TextBox.Click, AddressOf txtProNm_Click
            AddHandler txtComNm.TextBox.Click, AddressOf txtComNm_Click
            ' The resize handler is called directly once so the toolbar items are sized before the
            ' form is first shown.
            Call Me.tsFilePass_SizeChanged(sender, e)

            TabCnt.SelectedIndex = 0

            Me.cmbObj.Items.Clear()
            Me.cmbObj.Enabled = False
            ' Focus and selection on the path box let the user type or paste a path immediately.
            UsrPath.Focus()
            UsrPath.SelectAll()
        Catch ex As Exception
            MsgBox("起動情報が正しく確認できませんでした。", MsgBoxStyle.OkOnly, "UT.Browser")
            ' Dispose is used instead of Close here, so the form is torn down without going
            ' through the normal closing sequence.
            Me.Dispose()
            Exit Sub
        End Try
    End Sub

    '閉じるボタン
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Close raises FormClosing, which saves the names to INI.xml.
        Me.Close()

    End Sub

    '良く分かりませんが、おそらく、問題は解決しました。
    'この原因としては、Form のFormClosing イベント内の処理でレジストリの書込処理を行っていました。
    'FormClosing の処理内で、処理時間の掛かる処理（今回の問題はレジストリを利用しています）を行っている場合（
    'レジストリの読込み、書込みなどは比較的時間がかかる処理となります）、アプリケーションは正常に終了するものの、
    'Process クラスの WaitForExit() が戻らないという問題があるようです。

    'だが コード的にはここに書いたほうより早いのか？
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves only the company and project names. The "--" placeholder is stored as an empty
        ' string so the next Load shows "--" again rather than saving the placeholder as a real
        ' name.
        Try
            Dim CmnXml As New CmnXml

            '十分に殺して置かないと次回直ぐ起動したときに、パスが二重に表示されるかも。

            If txtComNm.Text = "--" Then
                CmnXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "OFFICE_NM", "")
            Else
                CmnXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "OFFICE_NM", txtComNm.Text)
            End If

            If txtProNm.Text = "--" Then
                CmnXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "PROJECT_NM", "")
            Else
                CmnXml.SetXmlData(mstrRootPath & "\INI\INI.xml", "SYSTEM", "PROJECT_NM", txtProNm.Text)
            End If

        Catch
            ' The exception is rethrown unchanged; the Catch adds no handling of its own.
            Throw
        End Try

    End Sub

    '最初に全てクリア
    Private Sub bClear()

        ' Clears the test grid and source list, resets counters and labels, and disables buttons
        ' that need loaded data. Load calls it once, before the settings are read.
        Me.dgTestlist.Rows.Clear()

        Me.dgTestlist.ColumnHeadersVisible = False

        '状態によっては使えないボタンは閉じておく
        Me.lblTotalCnt.Text = "件"
        Me.Label11.Text = "行"
        Me.btnErrSelect1.Enabled = False
        btnErrSelectup1.Enabled = False
        Me.btnExcel1.Enabled = False
        txExcel.Enabled = False

        lblArea.Text = ""

        '画面のVBファイル、行数、VBソースはクリア
        Me.srclist.Items.Clear()
        ' The source list's second column header is restored to its default text, whatever text
        ' was set on it earlier.
        Me.srclist.Columns.Item(1).Text = DEF_ColHead1
        Me.txtSrc.Text = ""
        Me.txtRow.Text = ""
        mstrFileChk = ""
        ' Resets the stored file index to -1, which is not a valid list position.
        mstrFileIndex = -1

        '画面ボタンは非活性＋参照用注視も破棄
        Me.btnAreaSeek.Enabled = False
    End Sub

    ''' <summary>
    ''' F7 and F8 do nothing on tab 0, while F3 works on any tab. Every shortcut first checks that
    ''' its button is Enabled, so a key never runs an action the screen has disabled.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyData
            Case Keys.F7 '抽出範囲確認ボタン相当
                If TabCnt.SelectedIndex = 0 Then
                    Return
                End If
                If btnAreaSeek.Enabled Then
                    Call btnAreaSeek_Click(sender, e)
                End If
            Case Keys.F8 '編集ボタン相当
                If TabCnt.SelectedIndex = 0 Then
                    Return
                End If
                If btnCmt.Enabled Then
                    Call btnCmt_Click(sender, e)
                End If
            Case Keys.F3 'コメント未取得の下の行へ
                If btnErrSelect1.Enabled Then
                    Call btnErrSelect1_Click(sender, e)
                End If
            ' KeyData includes the modifier keys, so Shift+F3 matches only this case and never the
            ' plain F3 case above.
            Case Keys.Shift Or Keys.F3 'コメント未取得の上の行へ
                If btnErrSelectup1.Enabled Then
                    Call btnErrSelectup1_Click(sender, e)
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Passes the current udpProdctFlg to the help form and shows it modally. Only after the dialog
    ''' closes is the flag read back: if the help form set 79394 while this form's value was
    ''' different, the flag is adopted and the title loses the 【評价版】 suffix. Any other change is
    ''' ignored.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            'ヘルプ表示
            Dim frm As New frmHelp
            '子ウィンドウ起動
            frm.Owner = Me.Owner
            ' 評価版内部フラグを追加
            frm.udpProdctFlg = udpProdctFlg

            '呼び出し元に戻る
            frm.ShowDialog()

            ' タイトルの表示を切替
            If udpProdctFlg <> 79394 And frm.udpProdctFlg = 79394 Then
                udpProdctFlg = frm.udpProdctFlg
                Me.Text = "UT.Browser  - VB VBA 単体試験項目表作成支援ツール -"
            End If
            ' Dispose is required because ShowDialog does not dispose the form when the dialog
            ' closes.
            frm.Dispose()

        Catch
            Throw
        End Try
    End Sub

  End Class
