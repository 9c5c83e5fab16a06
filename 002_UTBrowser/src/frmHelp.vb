Public Class frmHelp

    ''' <summary>
    ''' The evaluation flag of the caller, handed back unchanged: no licence can be entered here.
    ''' </summary>
    Public Property udpProdctFlg As Integer

End Class
