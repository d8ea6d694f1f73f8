' A Windows form whose buttons each call one module routine: Button3 calls IzradiFIABSA, Button4
' IzradiFIABSP, Button5 IzradiFIABU and Button1 IzradiFIAA1.
Imports System.Data.EntityClient
Imports System.Data.SqlClient
Public Class frmFinansijski


    Private Sub Button1_Click(sender As Object, e As EventArgs)

        PopuniObrasce()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        IzradiFIABSA()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        IzradiFIABSP()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        IzradiFIABU()
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        IzradiFIAA1()
    End Sub
End Class
