Public Class frmDonosBlagajne
    ' Shows the balance carried forward into the day; frmDnevnikBlagajne fills Label3/5/7/9/11
    ' (date of the opening balance, opening balance, inflows, outflows, carry-over).

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
