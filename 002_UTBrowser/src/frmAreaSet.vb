''' <summary>
''' Dialog for a start word and an end word: the caller sets both properties, which fill the text
''' boxes on load, and the commit button copies edits back, while the close button keeps the earlier
''' values.
''' </summary>
Public Class frmAreaSet

    Public Property fromWord As String
    Public Property endWord As String

    Private Sub frmAreaSet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtFrom.Text = fromWord
        txtEND.Text = endWord
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnCmt_Click(sender As System.Object, e As System.EventArgs) Handles btnCmt.Click
        fromWord = txtFrom.Text
        endWord = txtEND.Text
        Me.Close()
    End Sub
End Class
