' Toolbar and button handlers for the posting form: summing the selected grid rows into debit,
' credit and balance labels, opening the edit popup for the chosen line, passing search and filter
' to other handlers, and starting an FTP download. The edit handler reads Nalog_Stavka_Index,
' which is either -1 or a grid row index. After filling the popup it sets Uredjivanje_Stavke to 1.
' The wait cursor set before the FTP download is not reset in that handler, while Timer8's tick
' restores the default cursor and shows the grid again. Closing the form calls a handler on
' frmMain.
Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ' ZBROJI ODABRANE STAVKE (DUGUJE / POTRAŽUJE / SALDO)
    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click

        GroupBox3.Text = "ZBIR IZABRANIH STAVKI"

        ' Both totals start at zero, so no selection gives 0.00 everywhere. Cells 19 and 20 of
        ' each selected row must convert with CDec, and a DBNull there raises
        ' InvalidCastException.
        Dim ukDug, ukPot As Decimal

        For Each row As DataGridViewRow In DataGridView2.SelectedRows()

            ' Example: debits of 100.00 and 40.00 with one credit of 140.00 give ukDug 140 and
            ' ukPot 140, so the balance is 0.00.
            ukDug = ukDug + CDec(row.Cells(19).Value)
            ukPot = ukPot + CDec(row.Cells(20).Value)

        Next

        Label18.Text = Format(ukDug, "0.00")
        Label19.Text = Format(ukPot, "0.00")
        Label39.Text = Format(ukDug - ukPot, "0.00")

        ' The test is for an exact zero, so a difference of 0.01 already gives the red colours.
        If ukDug - ukPot = 0 Then
            GroupBox3.BackColor = Color.FromArgb(192, 255, 192)
            Label39.BackColor = Color.FromArgb(126, 164, 123)
            Label39.ForeColor = Color.White
            Label56.BackColor = Color.FromArgb(126, 164, 123)
            Label56.ForeColor = Color.White
        Else
            GroupBox3.BackColor = Color.FromArgb(255, 128, 128)
            Label39.BackColor = Color.FromArgb(255, 128, 128)
            Label39.ForeColor = Color.Black
            Label56.BackColor = Color.FromArgb(255, 128, 128)
            Label56.ForeColor = Color.Black
        End If

    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    ' IZMJENI STAVKU U GORNJEM MENIU
    Private Sub ToolStripButton25_Click(sender As Object, e As EventArgs) Handles ToolStripButton25.Click

        ' When NALOG_AFIK is 1 the user must answer Yes to go on, and No leaves the handler before
        ' any editing.
        If NALOG_AFIK = 1 Then
            Dim msg As Integer = MsgBox("Ovaj nalog je knjižen automatski" & vbNewLine & "Nije preporučljivo ispravljati ove stavke" & vbNewLine & "ISPRAVNIJE JE IZVRŠITI ISPRAVKE U ROBNOMATERIJALNOM KNJIGOVODSTVU," & vbNewLine & "PA ONDA PONOVITI UVOZ NALOGA" + vbNewLine + vbNewLine + "Da li želite nastaviti iako to nije preporučljivo ?", MsgBoxStyle.YesNo)
            If msg = vbNo Then Exit Sub
        End If

        ' -1 means no line is chosen, and the hint appears only when the grid has rows.
        If Nalog_Stavka_Index = -1 Then
            If DataGridView2.Rows.Count > 0 Then MsgBox("Kliknite na red stavke koju želite urediti")

        Else

            ' The popup is shown with frmMain as owner, and PopuniObrazac runs only after ID and
            ' TipDok are copied from cells 0 and 5.
            frmKnjizenjPOPUP.Show(frmMain)

            ' UČITAJ PROMJENJIVE IZ GLAVNOG PROZORA U POPUP
            frmKnjizenjPOPUP.ID = DataGridView2.Rows(Nalog_Stavka_Index).Cells(0).Value
            frmKnjizenjPOPUP.TipDok = DataGridView2.Rows(Nalog_Stavka_Index).Cells(5).Value
            frmKnjizenjPOPUP.PopuniObrazac()

            ' IZMJENI NACIN SNIMANJA
            frmKnjizenjPOPUP.Button17.Text = "Spremi promjene"
            Uredjivanje_Stavke = 1

        End If

    End Sub

    ' TRAŽI STAVKU U GORNJEM MENIU
    Private Sub ToolStripButton26_Click(sender As Object, e As EventArgs) Handles ToolStripButton26.Click
        ' Reuses the search button's handler, passing Nothing for sender and arguments.
        Button9_Click(Nothing, Nothing)
    End Sub

    ' KADA SE ZATVORI FORMA refreshaj STANJE ODABRANOG SUBJEKTA NA GLAVNOM PROZORU
    Private Sub frmKnjizenje_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        frmMain.Label5_Click(Nothing, Nothing)
    End Sub

    ' KADA SE TIMER AKTIVIRA DOSTUPAN JE PRISTUP DATAGRIDU TE SE VRAĆA OBIČAN KURSOR
    Private Sub Timer8_Tick_1(sender As Object, e As EventArgs) Handles Timer8.Tick

        ' Disabling the timer first makes each start of it act only once.
        Timer8.Enabled = False
        DataGridView2.Visible = True
        Cursor = Cursors.Default

    End Sub

    ' NADOPUNA FILTERA
    Private Sub Button5_Click_2(sender As Object, e As EventArgs) Handles Button5.Click

        Datagrid2REFRESH()

    End Sub

    ' IZVRŠI FTP SKIDANJE NA KLIK DOWNLOADA
    Private Sub ToolStripButton27_Click(sender As Object, e As EventArgs) Handles ToolStripButton27.Click

        ' A PJ_UDALJENA of 0 stops the handler before the cursor changes.
        If PJ_UDALJENA = 0 Then MsgBox("Odaberite udaljenu poslovnu jedinicu") : Exit Sub

        Cursor = Cursors.WaitCursor

        ' FTP DOWNLOAD
        FTPDownloadFile(FTPRemotePath, FTPUser, FTPPassword, FTPLocalPath)

    End Sub

    Private Sub DataGridView2_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseMove

    End Sub

End Class
