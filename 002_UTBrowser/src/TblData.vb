''' <summary>
''' Line kinds returned by cmnFnc.SrcChk, under the names MakeTestView compares them with.
''' </summary>
Public Class TblData
    Public Const PgCntFlg As Integer = CmnConst.State.nomal            '通常(0)
    Public Const IfFlg As Integer = CmnConst.State.IF_THEN             'IF(3)
    Public Const ForStFlg As Integer = CmnConst.State.SELECT_CASE      'SELECT(6)
    Public Const ForLoopStFlg As Integer = CmnConst.State.cForLOOP     'FOR(7)
    Public Const WhileStFlg As Integer = CmnConst.State.cWhileLOOP     'WHILE(8)
    Public Const DoLoopStFlg As Integer = CmnConst.State.cDoLOOP       'DO(9)
    Public Const BlkEdFlg As Integer = CmnConst.State.cNstDown         'ブロック終端(10)
    Public Const ElseFlg As Integer = CmnConst.State.pElse             'ELSE(20)
    Public Const ElseIfFlg As Integer = CmnConst.State.pElseif_then    'ELSEIF(22)
    Public Const CaseFlg As Integer = CmnConst.State.pCase_only        'CASE(23)
    Public Const CaseElse As Integer = CmnConst.State.pCase_else       'CASE ELSE(24)
    Public Const TryFlg As Integer = CmnConst.State.errCatch           'CATCH(30)
    Public Const CatchFlg As Integer = CmnConst.State.errFinally       'FINALLY(31)
    Public Const TryEdFlg As Integer = CmnConst.State.errEndtry        'END TRY(32)
    Public Const TryStFlg As Integer = CmnConst.State.errTry           'TRY(33)
    Public Const OnErrFlg As Integer = CmnConst.State.erronErrGoToLbl  'ON ERROR GOTO(34)
End Class
