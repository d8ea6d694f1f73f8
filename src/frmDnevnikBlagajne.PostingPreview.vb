' Shows a cash journal and previews its ledger posting order on a second tab, and also opens the
' print and documents forms. Switching tabs drives the work: on tab 1, a "U PRIPREMI" status calls
' KnjizenjePrivremeno then ZBIR, and any other status calls Datagrid2REFRESH then ZBIR and copies
' the journal date into the posting date fields. Datagrid2REFRESH reads DnevnikTMPBL from a
' temporary Access file named per company and business year into DataGridView2. The print button
' sets the shared NALOGB and TEMELJNICA values before it opens frmStampanje.
Imports System.Data.OleDb

Partial Public Class frmDnevnikBlagajne
    Inherits System.Windows.Forms.Form

    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Column 7 and column 8 of the current row select the document kind: column 7 gives NALOGB 1
    ''' with the number from column 4, and column 8 gives NALOGB 2 with column 5. When both are
    ''' nonzero, the second test runs last and wins. When both are zero, the earlier NALOGB and
    ''' TEMELJNICA values stay.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click

        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        If DataGridView1.CurrentRow.Cells(7).Value <> 0 Then
            NALOGB = 1
            TEMELJNICA = DataGridView1.CurrentRow.Cells(4).Value
        End If
        If DataGridView1.CurrentRow.Cells(8).Value <> 0 Then
            NALOGB = 2
            TEMELJNICA = DataGridView1.CurrentRow.Cells(5).Value
        End If
        PRIKAZ_PDF = 0
        ' The default frmStampanje instance is closed, and a fresh instance owned by frmMain is
        ' then shown maximized.
        frmStampanje.Close()

        Dim stampaj As New frmStampanje
        stampaj.WindowState = FormWindowState.Maximized
        stampaj.Show(frmMain)
    End Sub

    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click

        frmDokumentiBL.Show(frmMain)

    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    Private Sub Datagrid2REFRESH()

        Me.Cursor = Cursors.WaitCursor
        ' Errors stay suppressed for the whole method, so a failed Open leaves Err set and is
        ' reported by the check after Fill. Later column indexes past the table's width are
        ' skipped silently.
        On Error Resume Next

        ' Jet 4.0 path pattern: appPath\FIRMA_SIFRA_POSLOVNA_GODINA_knjizenjaTMP.mdb, so each
        ' company and year has its own temporary file.
        Dim cs As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        Dim sSQL As String = "SELECT * FROM DnevnikTMPBL ORDER BY id"
        Dim dbConnection As New OleDbConnection(cs)
        Dim ds As New DataSet
        Dim da As New OleDbDataAdapter(sSQL, dbConnection)

        dbConnection.Open()

        da.Fill(ds, "dnevnik")
        If Err.Number <> 0 Then
            Me.Cursor = Cursors.Default
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            dbConnection.Close()
            Exit Sub
        End If
        DataGridView2.DataSource = ds.Tables("dnevnik")


        dbConnection.Close()

        ds = Nothing
        da = Nothing

        ' Columns 0 through 17 are hidden first, and then only 5 to 9 and 15 to 17 are shown
        ' again. Columns 18 and later stay visible by default, except 21 and everything from 26
        ' on.
        For zk = 0 To 17
            DataGridView2.Columns(zk).Visible = False
        Next


        DataGridView2.Columns(9).HeaderCell.ToolTipText = "Promijenite ili azurirajte partnera"

        DataGridView2.Columns(0).Visible = False
        DataGridView2.Columns(0).HeaderText = "RB"
        DataGridView2.Columns(5).HeaderText = "Tip dokumenta"
        DataGridView2.Columns(6).HeaderText = "Broj dokumenta"
        DataGridView2.Columns(7).HeaderText = "Tip dokumenta UINO"
        DataGridView2.Columns(9).HeaderText = "Naziv partnera"
        DataGridView2.Columns(15).HeaderText = "Datum knjizenja"
        DataGridView2.Columns(16).HeaderText = "Datum dokumenta"
        DataGridView2.Columns(17).HeaderText = "Datum prijema dokumenta"
        DataGridView2.Columns(15).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView2.Columns(16).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView2.Columns(17).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView2.Columns(5).Visible = True
        DataGridView2.Columns(6).Visible = True
        DataGridView2.Columns(7).Visible = True
        DataGridView2.Columns(15).Visible = True
        DataGridView2.Columns(16).Visible = True
        DataGridView2.Columns(17).Visible = True
        DataGridView2.Columns(9).Visible = True


        DataGridView2.Columns(8).Visible = True
        DataGridView2.Columns(8).HeaderText = "Sifra partnera"
        DataGridView2.Columns(9).Visible = True
        DataGridView2.Columns(9).HeaderText = "Naziv partnera"
        DataGridView2.Columns(18).HeaderText = "KONTO"
        DataGridView2.Columns(19).HeaderText = "DUGUJE"
        DataGridView2.Columns(20).HeaderText = "POTRAZUJE"
        DataGridView2.Columns(21).Visible = False
        DataGridView2.Columns(22).HeaderText = "IZNOS PDV (ZA KUF: KOJI SE MOZE ODBITI)"
        DataGridView2.Columns(23).HeaderText = "PDV KOJI SE NEMOZE ODBITI"
        DataGridView2.Columns(24).HeaderText = "IZNOS KOJI NE PODLIJEŽE PDV-u"
        DataGridView2.Columns(25).HeaderText = "Naziv dokumenta za opis knjizenja"


        For zk = 26 To DataGridView2.Columns.Count - 1
            DataGridView2.Columns(zk).Visible = False

        Next

        ' Columns 18 to 24 use Verdana 10. Columns 19 to 24 are amounts, right-aligned with two
        ' decimals, while column 18 keeps its default alignment and format.
        For zk = 18 To 24
            DataGridView2.Columns(zk).HeaderCell.Style.Font = New Font("Verdana", 10, FontStyle.Regular)
            DataGridView2.Columns(zk).DefaultCellStyle.Font = New Font("Verdana", 10, FontStyle.Regular)
            If zk = 18 Then
            Else
                DataGridView2.Columns(zk).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView2.Columns(zk).DefaultCellStyle.Format = "0.00"
            End If
        Next


        ' Account, debit and credit columns get distinct background colours.
        DataGridView2.Columns(18).DefaultCellStyle.BackColor = Color.FromArgb(184, 209, 228)
        DataGridView2.Columns(19).DefaultCellStyle.BackColor = Color.FromArgb(158, 218, 152)
        DataGridView2.Columns(20).DefaultCellStyle.BackColor = Color.FromArgb(255, 204, 204)

        ' Every column is read-only, so this grid is for display only.
        For zk = 0 To DataGridView2.Columns.Count - 1
            DataGridView2.Columns(zk).ReadOnly = True
        Next

        SirineKolonaDG2()

        Me.Cursor = Cursors.Default
        dbConnection.Close()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Tab 1 hides the journal's toolbar label and panel while the posting is shown.
        If TabControl1.SelectedIndex = 1 Then

            ToolStripLabel3.Visible = False
            Panel1.Visible = False

            Me.Cursor = Cursors.WaitCursor

            ' DoEvents lets the wait cursor and hidden controls repaint before the slower loading
            ' starts.
            Application.DoEvents()

            ' The status text in Label3 chooses between building a proposed posting and loading
            ' the posting already stored in the temporary database.
            If Label3.Text = "U PRIPREMI" Then

                TabControl1.TabPages(1).Text = "Predlog naloga za knjizenje u FIK"
                Call KnjizenjePrivremeno()
                Call ZBIR()

            Else

                Datagrid2REFRESH()
                Call ZBIR()
                ' Both posting date pickers take the journal date, and the description reads
                ' "Blagajna" followed by that date in day.month.year form.
                DateTimePicker2.Value = DateTimePicker1.Value
                DateTimePicker3.Value = DateTimePicker1.Value
                Me.TextBox6.Text = "Blagajna " & Format(DateTimePicker1.Value, "dd.MM.yyyy")

                Me.Cursor = Cursors.Default
            End If

        End If

        ' Returning to tab 0 restores the label and panel and hides button 13, button 4 and
        ' separator 5. It also resets the tab 1 caption from the same status test.
        If TabControl1.SelectedIndex = 0 Then

            ToolStripLabel3.Visible = True
            Panel1.Visible = True

            ToolStripButton13.Visible = False
            ToolStripButton4.Visible = False
            ToolStripSeparator5.Visible = False

            If Label3.Text = "U PRIPREMI" Then
                TabControl1.TabPages(1).Text = "Predlog naloga za knjizenje u FIK"
            Else
                TabControl1.TabPages(1).Text = "Pregled naloga u FIK"
            End If

        End If

    End Sub

End Class
