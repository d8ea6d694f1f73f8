' Two main-form handlers each open another form owned by this one, one of them filled with the
' current firm's code and name.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        PJIZMAIN = 1
        frmPJ.Label17.Text = FIRMA_SIFRA
        frmPJ.Label19.Text = FIRMA_NAZIV
        ' Shown before its button caption is set and its data loaded.
        frmPJ.Show(Me)
        frmPJ.Button1.Text = "Spremi"
        frmPJ.LoadData()
    End Sub

    Private Sub ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZamijeniKontoSaKontomUDnevnikuKnjizenjaToolStripMenuItem.Click
        frmZamijeniKonto.Show(Me)
    End Sub

End Class
