' Holds the program's shared constants, grouped in nested classes so callers reach them by a
' qualified name such as CmnConst.Kbns.UpNest. The groups cover folder and XML setting names,
' keyword lists for recognising Visual Basic statements, numeric parser state codes, user messages
' and product numbers. Nothing here holds state or runs code, and every member is a Const fixed at
' compile time.
Option Strict On
Option Explicit On
Option Infer Off
Imports System
Public Class CmnConst

    Public Const sys_reg As String = "UTBrowser"
    ''' <summary>
    ''' Both comment markers begin with the Visual Basic apostrophe, so a line that starts with
    ''' either one is already a comment to the language; OutCmt is simply two apostrophes.
    ''' </summary>
    Public Const DefAdvComment As String = "'◇"
    Public Const OutCmt As String = "''"
    Public Const CATEGORY_FUNCTION As String = "関数："

    ''' <summary>
    ''' システム情報
    ''' </summary>
    Public Class CmnSysInf

        '環境フォルダ室名
        Public Const SYS_DIR_INI As String = "\INI\"
        ''' <summary>
        ''' Folder names carry a backslash at both ends, so they join directly onto a base path that
        ''' has no trailing separator, giving base\LOG\ for example, and a file name can follow with
        ''' no extra separator.
        ''' </summary>
        Public Const SYS_DIR_LOG As String = "\LOG\"
        Public Const SYS_DIR_OUT As String = "\OUT\"

        ''INI接続情報ファイル名
        Public Const XML_INI_FILE As String = "\INI\INI.xml"
        'XMLデバッグ情報項目名
        Public Const XML_INI_HEAD As String = "SYSTEM"
        'XMLデバッグ情報項目名
        Public Const XML_INI_OFFICE As String = "OFFICE_NM"
        'XMLデバッグ情報項目名
        Public Const XML_INI_PROJECT As String = "PROJECT_NM"


        'XML起動オプション情報項目名 表示行種別
        Public Const XML_udpShowKbn As String = "udpShowKbn"
        'XML起動オプション情報項目名 表示エンコード
        Public Const XML_udpEncdKbn As String = "udpEncdKbn"
        'XML起動オプション情報項目名 表示OutComment
        Public Const XML_udpCmtKbn As String = "udpCmtKbn"
        'XML起動オプション情報項目名 表示OutComment
        Public Const XML_udpCmtOutKbn As String = "udpCmtOutKbn"
        'XML起動オプション情報項目名 独自コメント記号
        Public Const XML_udpCmtStr As String = "udpCmtStr"
        'XML起動オプション情報項目名 排他処理OP
        Public Const XML_udpExcGrpKbn As String = "udpExcGrpKbn"
        '契約期限
        Public Const XML_insdate As String = "appoint"
        '起動オプション設定番号(クラス値)
        Public Const XML_RUN_NoProc As String = "0"         '処理無し
        ''' <summary>
        ''' Run option values are the strings "0" and "1", not integers, so a comparison against
        ''' them needs a string value.
        ''' </summary>
        Public Const XML_RUN_Proc As String = "1"           '更新後、処理を行う

        'ｴﾘｱX情報ファイル名
        Public Const XML_INI_AREA As String = "\INI\INIAREA.xml"
    End Class


    ''' <summary>
    ''' 試験項目生成用種別区分
    ''' </summary>
    Public Class Kbns
        ''条件文展開種別（IF から順に、FOR NEXT まで）入れ子ICON対象外
        Public Const UpNest As String = " IF , SELECT , FOR , WHILE , DO "

        ''条件文展開種別（END IF から順に、NEXT まで）
        Public Const DownNest As String = " END IF , END SELECT , NEXT , WEND , END WHILE , LOOP "

        ''開始から終了まで存在する中間処理
        Public Const PART As String = " ELSEIF , CASE , ELSE "

        ''エラー処理文種別
        Public Const [Exception] As String = " CATCH , FINALLY , END TRY , TRY , ON ERROR GOTO "

        '単位の制御文種別
        Public Const UnitTHEN As String = " THEN "
        Public Const UnitCASE As String = " CASE "
        Public Const UnitELSE As String = " ELSE "
        ''' <summary>
        ''' " CASE ELSE " contains both " CASE " and " ELSE " as substrings, so a plain substring
        ''' test for either of those also matches a CASE ELSE line.
        ''' </summary>
        Public Const UnitCASEELSE As String = " CASE ELSE "

        ''OnErrGoto:
        Public Const onErrGoto As String = " ON ERROR GOTO "

        '関数宣言種別
        Public Const FNC As String = " PRIVATE SUB , PUBLIC SUB , PRIVATE FUNCTION , PUBLIC FUNCTION , SUB , FUNCTION "
        ''' <summary>
        ''' These lists share one layout: each keyword is padded with one space on each side and
        ''' entries are joined by commas, so " SUB " is found in AllFNC and also inside " END SUB "
        ''' in FNCEND.
        ''' </summary>
        Public Const AllFNC As String = " SUB , FUNCTION " '関数
        ''' <summary>
        ''' Holds a single padded keyword rather than a comma list.
        ''' </summary>
        Public Const NO_OUTPUT As String = " DIM " '除外項目
        Public Const FNCEND As String = " END SUB , END FUNCTION "

        '単位の制御文種別
        Public Const UnitEndSelect As String = " END SELECT "

        ''NEXTにて被る記号
        Public Const NextEndKey As String = " _|,|.|(| AND| OR|=|&|<|>|{"
        ''NEXTにて被る開始記号
        Public Const NextStartKey As String = ")|}"

    End Class

    ''' <summary>
    ''' State codes sit in bands: 0 to 6 for plain and branching statements, 7 to 10 for loops, 20
    ''' to 24 for middle parts and 30 to 34 for error handling.
    ''' </summary>
    Public Class State
        ''状態
        Public Const nomal As Integer = 0 '通常
        Public Const IF_THEN As Integer = 3 '条件分岐
        ''' <summary>
        ''' Shares the value 0 with nomal, so a state holding 0 cannot be told apart as one or the
        ''' other by value alone.
        ''' </summary>
        Public Const IF_UNIT As Integer = 0 '単位のIF/End IF
        Public Const SELECT_CASE As Integer = 6 'Select
        ''Loop系
        Public Const cForLOOP As Integer = 7 'ForNextLoop
        Public Const cWhileLOOP As Integer = 8 'While～End While Loop
        Public Const cDoLOOP As Integer = 9   'Do While ～ Loop
        ''' <summary>
        ''' Follows directly after the three loop codes 7, 8 and 9.
        ''' </summary>
        Public Const cNstDown As Integer = 10 'Do/While/For

        Public Const pElse As Integer = 20 'Else
        ''' <summary>
        ''' Middle-part codes are 20, 22, 23 and 24, kept apart from the codes for opening
        ''' statements.
        ''' </summary>
        Public Const pElseif_then As Integer = 22 'Elseif~then
        Public Const pCase_only As Integer = 23 'Case
        Public Const pCase_else As Integer = 24 'Case Else

        'Exception 処理++++++++++++++++++++++++++++++++++++++++
        Public Const errCatch As Integer = 30     'Catch
        Public Const errFinally As Integer = 31  'Finally
        Public Const errEndtry As Integer = 32   'END TRY
        Public Const errTry As Integer = 33      'Try Starter 
        ''' <summary>
        ''' Error-handling codes run without a gap from 30 to 34.
        ''' </summary>
        Public Const erronErrGoToLbl As Integer = 34  'OnErrGoTo XXXが有効 
    End Class

    ''' <summary>
    ''' メッセージクラス
    ''' </summary>
    Public Class msg
        ''' <summary>
        ''' Multi-line messages join their pieces with vbCrLf, which is itself a constant, so the
        ''' joined value is still a valid Const.
        ''' </summary>
        Public Const C001 As String = "入力された開始文字列と終了文字列で抽出範囲は検索できませんでした。" & vbCrLf &
                                         "スペース、タブ等がソースの内容と一致するか確認してください"
        Public Const C002 As String = "変更するデータをリストから選択してください。"
        Public Const C003 As String = "指定したファイルは存在しません。ファイルパスを確認してください。"
        Public Const C004 As String = "試験項目を作成できませんでした。"
        Public Const C005 As String = "コメント記号項目に入力がありません。"
        Public Const C006 As String = "コメント記号が正しく設定されていないものがあります。''(シングルコーテーション)で指定してください。" & vbCrLf &
                                         "複数指定する場合は、カンマ(,)で区切り入力してください。"
        Public Const C007 As String = "起動情報が正しく設定できませんでした。"
        Public Const C008 As String = "起動情報が正しく確認できませんでした。"
        Public Const C009 As String = "評価版の為、以降の試験項目は出力されません。"
        Public Const C010 As String = "ライセンス情報が正しく更新できませんでした。"
        Public Const C012 As String = " エクセルファイルを開くことができませんでした。" & vbCrLf & _
                                      " 下記のような原因が考えられます。" & vbCrLf & _
                                      "　　・エクセルがインストールされていない" & vbCrLf & _
                                      "　　・エクセルファイルにパスワードが設定されている" & vbCrLf & _
                                      "　　・エクセルファイルのセキュリティレベルが高く設定されている" & vbCrLf & _
                                      "　　・上記以外の理由で起動時にエラーがある"
        Public Const C013 As String = " アクセスファイルを開くことができませんでした。" & vbCrLf & _
                                      " 下記のような原因が考えられます。" & vbCrLf & _
                                      "　　・アクセスがインストールされていない" & vbCrLf & _
                                      "　　・アクセスファイルにパスワードが設定されている" & vbCrLf & _
                                      "　　・アクセスファイルのセキュリティレベルが高く設定されている" & vbCrLf & _
                                      "　　・上記以外の理由で起動時にエラーがある"

        'm==固定メッセージ
        Public Const M001 As String = "UT.Browser  - VB VBA 単体試験項目表作成支援ツール -"
        ''' <summary>
        ''' Same title as M001 with the evaluation-edition mark added.
        ''' </summary>
        Public Const M002 As String = "UT.Browser  - VB VBA 単体試験項目表作成支援ツール【評価版】-"
    End Class

    ''' <summary>
    ''' 製品情報
    ''' </summary>
    Public Class Prdct

        Public Const LimOut As Integer = 94343
        Public Const Onlic As Integer = 79394


    End Class
End Class
