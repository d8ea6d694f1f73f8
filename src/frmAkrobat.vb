' Loading enables Timer1, whose first tick sets Acrobat.src to PDF_IZVOR, so the document is
' assigned after the Load handler has returned rather than inside it.
Imports System.Drawing.Printing
Public Class frmAkrobat
    Private Sub frmAkrobat_Load(sender As Object, e As EventArgs) Handles Me.Load
        Timer1.Enabled = True
    End Sub

    Private Sub frmAkrobat_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Switching the timer off first makes this a one-shot tick, so the source is assigned only
        ' once.
        Timer1.Enabled = False

        Acrobat.src = PDF_IZVOR


    End Sub


    Private Sub frmAkrobat_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

    End Sub

    Private Sub Acrobat_Enter(sender As Object, e As EventArgs) Handles Acrobat.Enter

    End Sub
End Class
