''' <summary>
''' The evaluation notice shown before an export.
''' </summary>
Public Class frmMsg

End Class
