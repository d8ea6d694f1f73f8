' These handlers work on two Access databases through DAO. One is a temporary journal file under
' appPath, named from FIRMA_SIFRA and POSLOVNA_GODINA, which holds the voucher being edited; the
' other is the year's knjizenja.mdb under FIRMA_PATH. Each handler opens the file it needs, runs
' SQL against the dnevnik and nalozi tables, and then refreshes the totals through ZBIR or the
' grid through Datagrid2REFRESH. LoadAlati sets toolbar visibility from the NACINRADA flags in
' quaviria.ini, and the same flags later decide which correction window a row double-click opens.
Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gets the earliest datumprijema in the temporary journal by reading the first row of an
    ''' ascending sort, falling back to today's date when the table is empty. For rows dated 3, 10
    ''' and 7 January it returns 3 January. RecordCount is only compared with zero, which is enough
    ''' because only the first row is read.
    ''' </summary>
    Private Function PrviDatum() As Date
        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database
        Dim rsTemp As DAO.Recordset
        Dim PrijemDatum As Date

        dbs = db.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rsTemp = dbs.OpenRecordset("SELECT * from  dnevnik order by datumprijema asc")
        If rsTemp.RecordCount > 0 Then
            PrijemDatum = rsTemp.Fields("datumprijema").Value
        Else
            PrijemDatum = Date.Today
        End If
        dbs.Close()
        Return PrijemDatum

    End Function

    ''' <summary>
    ''' Mirror of PrviDatum that sorts descending, so the first row holds the latest datumprijema;
    ''' for rows dated 3, 10 and 7 January it returns 10 January. An empty table also gives today's
    ''' date.
    ''' </summary>
    Private Function ZadnjiDatum() As Date
        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database
        Dim rsTemp As DAO.Recordset
        Dim PrijemDatum As Date

        dbs = db.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rsTemp = dbs.OpenRecordset("SELECT * from  dnevnik order by datumprijema desc")
        If rsTemp.RecordCount > 0 Then
            PrijemDatum = rsTemp.Fields("datumprijema").Value
        Else
            PrijemDatum = Date.Today
        End If
        dbs.Close()
        Return PrijemDatum

    End Function

    ''' <summary>
    ''' Renumbers voucher "2" to "1" in both dnevnik and nalozi, first in the year database and then
    ''' in the temporary file, so the two files agree on the number. The match is on the text value
    ''' '2', not on a number. Afterwards the label shows the new number and the button is hidden, so
    ''' the step cannot be repeated from this form.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database

        dbs = db.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        dbs.Execute("update dnevnik set brojnaloga = '1' where brojnaloga = '2'")
        dbs.Execute("update nalozi set brojnaloga = '1' where brojnaloga = '2'")
        dbs.Close()

        dbs = db.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        dbs.Execute("update dnevnik set brojnaloga = '1' where brojnaloga = '2'")
        dbs.Execute("update nalozi set brojnaloga = '1' where brojnaloga = '2'")
        dbs.Close()

        Label3.Text = "1"
        ToolStripButton4.Visible = False
    End Sub

    ''' <summary>
    ''' While either entry panel is open, KONTIRANJE chooses the path: 0 applies partner settings by
    ''' the clicked row index, and any other value looks the partner up by column 1. With both
    ''' panels hidden, the partner is changed using column 2. The two lookup paths read the grid's
    ''' current row rather than RW.
    ''' </summary>
    Private Sub DataGridPart_RowHeaderMouseClick(ByVal sender As Object, e As  _
 System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles  _
DataGridPart.RowHeaderMouseClick

        Dim RW As Integer
        RW = e.RowIndex
        If Panel1.Visible Or Panel2.Visible Then
            If KONTIRANJE = 0 Then
                Call PostavkePartnerske(RW)
            Else
                Call NadjiPartnera(DataGridPart.CurrentRow.Cells(1).Value)
            End If

        Else
            PromijeniPartnera(DataGridPart.CurrentRow.Cells(2).Value)
        End If
    End Sub

    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        frmPrijavaPDV.Show(frmMain)
    End Sub

    Private Sub DataGridView2_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridView2.UserDeletedRow

    End Sub

    ''' <summary>
    ''' Answering No cancels the grid's own deletion, so the row and its record both stay. On Yes
    ''' the record whose id is in cell 0 is deleted from the temporary journal, and ZBIR recomputes
    ''' the totals before the grid removes the row.
    ''' </summary>
    Private Sub DataGridView2_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DataGridView2.UserDeletingRow
        Dim aaa As Integer

        aaa = MsgBox("Dali ste sigurni da želite izbrisati ovu stavku knjiženja", vbYesNo)
        If aaa = vbNo Then
            e.Cancel = True
            Exit Sub
        End If

        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database

        dbs = db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        dbs.Execute("delete * from dnevnik where id = " & CLng(e.Row.Cells(0).Value))
        Call ZBIR()
    End Sub


    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        ' The wait cursor is set before the other form opens and is not reset in this handler.
        Cursor = Cursors.WaitCursor
        frmOtvaranjeNaloga.Show(frmMain)
    End Sub

    Private Sub ToolStripButton17_Click(sender As Object, e As EventArgs) Handles ToolStripButton17.Click
        ' The current voucher number is copied into BROJ_NALOGAST before frmReplaceStavke opens,
        ' so that form works on the voucher shown in Label3.
        BROJ_NALOGAST = Label3.Text
        frmReplaceStavke.Show(frmMain)
    End Sub

    Private Sub ToolStripButton18_Click(sender As Object, e As EventArgs) Handles ToolStripButton18.Click
        Dim brojnaloga As String

        ' InputBox returns an empty string both for Cancel and for an empty entry, and either one
        ' leaves the voucher unchanged.
        brojnaloga = InputBox("Unesite brojnaloga", "Promjena broja naloga")
        If brojnaloga = "" Then Exit Sub

        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database
        Dim qdf As DAO.QueryDef

        ' Only the year database is renumbered here, dnevnik first and then nalozi, with the
        ' number in Label3 as the old value. Afterwards the form closes and OtvoriNalog reopens
        ' the voucher under its new number.
        dbs = db.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' Both numbers are passed as query parameters, so the typed text never becomes part of the
        ' SQL string.
        qdf = dbs.CreateQueryDef("", "PARAMETERS pNovi Text ( 255 ), pStari Text ( 255 ); update dnevnik set brojnaloga = pNovi where brojnaloga = pStari")
        qdf.Parameters("pNovi").Value = brojnaloga
        qdf.Parameters("pStari").Value = Label3.Text
        qdf.Execute()
        qdf = dbs.CreateQueryDef("", "PARAMETERS pNovi Text ( 255 ), pStari Text ( 255 ); update nalozi set brojnaloga = pNovi where brojnaloga = pStari")
        qdf.Parameters("pNovi").Value = brojnaloga
        qdf.Parameters("pStari").Value = Label3.Text
        qdf.Execute()
        Me.Close()
        Call OtvoriNalog(brojnaloga)

    End Sub

    Private Sub LabelStatus_Click(sender As Object, e As EventArgs) Handles LabelStatus.Click

    End Sub

    Private Sub LabelStatus_TextChanged(sender As Object, e As EventArgs) Handles LabelStatus.TextChanged
        ' The comparison is exact, including the Č. A closed voucher shows the renumber and
        ' correction-popup buttons only while GODINA_ZAKLJUCANA is 0. Any other status hides the
        ' renumber button but leaves ToolStripButton25 as it was.
        If LabelStatus.Text = "NALOG JE ZAKLJUČEN" Then
            If GODINA_ZAKLJUCANA = 0 Then
                ToolStripButton18.Visible = True
                ToolStripButton25.Visible = True
            End If
        Else
            ToolStripButton18.Visible = False
        End If
    End Sub

    Private Sub DataGridView2_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView2.CellFormatting
    End Sub

    ''' <summary>
    ''' Shows a document's base, VAT and total. It sums duguje minus potrazuje over the eight
    ''' supplier and customer accounts, and separately over the input and output VAT accounts. With
    ''' On Error Resume Next a failing statement is skipped and the labels keep whatever the later
    ''' lines set.
    ''' </summary>
    Private Function ZBIRFAKTURA()
        On Error Resume Next
        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database
        Dim rsTemp As DAO.Recordset
        Dim rsTemp2 As DAO.Recordset
        Dim strSQL As String
        Dim strSQL2 As String
        Dim Iznos As Decimal
        Dim PDV As Decimal
        Dim Razlika As Decimal

        dbs = db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")


        strSQL = "select sum(duguje - potrazuje), sum(pdvkojisemozeodbiti) from dnevnik where konto = '" & KONTO_DOBAVLJACI & "' or konto = '" & KONTO_DOBAVLJACI_BD & "' OR konto = '" & KONTO_DOBAVLJACI_FBIH & "'OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "' or konto = '" & KONTO_KUPCI & "' or konto = '" & KONTO_KUPCI_BD & "' OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "'"
        rsTemp = dbs.OpenRecordset(strSQL)

        strSQL2 = "select sum(duguje - potrazuje) from dnevnik where konto = '" & KONTO_PDV_ULAZNI & "' or konto = '" & KONTO_PDV_IZLAZNI & "'"
        rsTemp2 = dbs.OpenRecordset(strSQL2)

        Dim ipdv As Decimal
        Dim iznospdv As Decimal
        Dim ukupno As Decimal
        ' ipdv is read before the Null check, which only tests the supplier and customer sum.
        ipdv = rsTemp2.Fields(0).Value

        If IsDBNull(rsTemp.Fields(0).Value) = False Then

            ukupno = rsTemp.Fields(0).Value
            ' The supplier and customer balance and the VAT are used as positive amounts. For a
            ' supplier invoice with 117 on the credit side and 17 input VAT on the debit side, as
            ' for a customer invoice with them the other way round, ukupno is 117, ipdv 17 and the
            ' base shown is 100.
            If ukupno < 0 Then ukupno = 0 - rsTemp.Fields(0).Value
            If ipdv < 0 Then ipdv = 0 - ipdv
            iznospdv = ukupno - ipdv
            Label62.Text = Format(iznospdv, "0.00")
            Label55.Text = Format(ipdv, "0.00")
            Label61.Text = Format(ukupno, "0.00")
        Else
            Label62.Text = Format(0, "0.00")
            Label55.Text = Format(0, "0.00")
            Label61.Text = Format(0, "0.00")
        End If


        dbs.Close()



    End Function

    Private Sub DataGridPart_ParentChanged(sender As Object, e As EventArgs) Handles DataGridPart.ParentChanged


    End Sub

    Private Sub DataGridPart_RowDividerDoubleClick(sender As Object, e As DataGridViewRowDividerDoubleClickEventArgs) Handles DataGridPart.RowDividerDoubleClick

    End Sub

    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click
        frmKnjizenjeIzvoda.Show(frmMain)
    End Sub

    ''' <summary>
    ''' After confirmation, each selected row's id from cell 0 is deleted from the temporary
    ''' journal. The grid is then reloaded with Datagrid2REFRESH rather than having rows removed one
    ''' by one, and the delete button is hidden again.
    ''' </summary>
    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click
        Dim aaa As Integer

        aaa = MsgBox("Dali ste sigurni da želite izbrisati izabrane stavke", vbYesNo)
        If aaa = vbNo Then Exit Sub

        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database
        Dim i As Integer
        Dim redod As DataGridViewRow

        dbs = db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        For Each redod In DataGridView2.SelectedRows
            i = redod.Cells(0).Value
            dbs.Execute("delete * from dnevnik where id = " & i)
        Next

        ToolStripButton21.Visible = False
        Datagrid2REFRESH()
    End Sub

    Private Sub Button511_Click(sender As Object, e As EventArgs) Handles Button511.Click
        ' Shows NalogSpremljenPrivremeno first and then the value NalogProknjizen returns, one
        ' message box each.
        MsgBox(NalogSpremljenPrivremeno)

        MsgBox(NalogProknjizen())
    End Sub

    Private Sub ComboVrijednost_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboVrijednost.KeyDown
        ' Pressing Enter runs Button16's click handler directly with Nothing for both arguments,
        ' so that handler must not use sender or e.
        If e.KeyCode = Keys.Enter Then Button16_Click(Nothing, Nothing)
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        ' Checked hides the two group boxes and moves the grid up from 281 to 129 while stretching
        ' it from 250 to 402. The bottom edge stays at 531 either way, since 129 + 402 = 281 +
        ' 250. The two buttons keep their 38-pixel spacing in both layouts.
        If CheckBox7.Checked = True Then
            GroupBox11.Visible = False
            GroupBox12.Visible = False

            DataGridView4.Top = 129
            DataGridView4.Height = 402

            Button23.Top = 135
            Button24.Top = 173

        Else
            GroupBox11.Visible = True
            GroupBox12.Visible = True
            Button23.Top = 284
            Button24.Top = 322
            DataGridView4.Top = 281
            DataGridView4.Height = 250

        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged
        ' Checked switches the amount labels to margin wording, hides four group boxes and clears
        ' both combo selections. Unchecking selects index 0 again, which needs at least one item
        ' in each combo.
        If CheckBox8.Checked = True Then
            GroupBox15.Visible = False
            ComboBox2.SelectedIndex = -1
            ComboBox3.SelectedIndex = -1
            GroupBox5.Visible = False
            GroupBox7.Visible = False
            GroupBox2.Visible = False

            Label7.Text = "Razlika u cijeni"
            Label8.Text = "Ukalkulisani PDV"
            Label9.Text = "Prodajna vr. sa PDV"
        Else
            GroupBox15.Visible = True
            ComboBox2.SelectedIndex = 0
            ComboBox3.SelectedIndex = 0
            GroupBox5.Visible = True
            GroupBox7.Visible = True
            GroupBox2.Visible = True

            Label7.Text = "Iznos bez PDV"
            Label8.Text = "Iznos PDV"
            Label9.Text = "Iznos sa PDV"
        End If
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub ToolStripButton22_Click(sender As Object, e As EventArgs) Handles ToolStripButton22.Click
        frmFindReplace.Show(frmMain)
    End Sub

    Private Sub DataGridView2_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        Dim d As Integer
        Dim rlive As Integer
        ' Uredjivanje stays at 1 only for the length of this handler, and KolonaTrazenje keeps the
        ' clicked column's header text for later searches.
        Uredjivanje = 1
        Sort = 1
        KolonaTrazenje = DataGridView2.Columns(e.ColumnIndex).HeaderText
        If e.Button = MouseButtons.Right Then
            ' e.X is relative to the clicked cell, so the menu's x position adds the row-header
            ' width and the widths of the visible columns to its left. With headers 40 wide,
            ' visible columns of 100 and 80 before it, and a click at X 15, the menu opens at 235.
            ' Sakriti records the column for the hide command.
            rlive = DataGridView2.RowHeadersWidth
            For d = 0 To e.ColumnIndex - 1
                If DataGridView2.Columns(d).Visible = True Then
                    rlive = rlive + DataGridView2.Columns(d).Width
                End If
            Next


            ContextMenuStrip1.Show(DataGridView2, New Point(rlive + e.X, e.Y))
            Sakriti = e.ColumnIndex
        End If
        Uredjivanje = 0

    End Sub

    Public Sub ToolStripButton23_Click(sender As Object, e As EventArgs) Handles ToolStripButton23.Click
        ' Thirteen zeros at the start of frmMain's business-unit combo means no unit is selected,
        ' and the import form is not opened.
        If Strings.Left(frmMain.ComboBox3.Text, 13) = "0000000000000" Then
            MsgBox("Odaberite poslovnu jednicu")
            Exit Sub
        End If
        frmWelnerio.Show(frmMain)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' ComboBox1 and ComboBox4 both write the same Poreski, so whichever changed last wins.
        Poreski = ComboBox1.Text
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Poreski = ComboBox4.Text
    End Sub

    Private Sub ToolStripButton19_Click(sender As Object, e As EventArgs) Handles ToolStripButton19.Click
        frmFindReplace.Show(frmMain)
    End Sub

    Private Sub DataGridView2_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseClick

        Dim Direktan As Boolean
        Dim DatumIzvoda As Integer
        Dim brojIzvoda As Integer
        Dim Datum As Integer
        Dim PlatniBroj As Integer
    End Sub

    ''' <summary>
    ''' Adds "U PRIPREMI" first and then every voucher as "number - description". Val sorts the
    ''' numbers by value, so "10" comes before "9". Items are added without clearing, so each call
    ''' appends a full set.
    ''' </summary>
    Private Sub LoadCombo5()
        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database
        Dim rsTemp As DAO.Recordset

        dbs = db.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        rsTemp = dbs.OpenRecordset("select * from nalozi order by val(brojnaloga) desc")
        ComboBox5.Items.Add("U PRIPREMI")
        Do While rsTemp.EOF = False
            ComboBox5.Items.Add(rsTemp.Fields("brojnaloga").Value & " - " & rsTemp.Fields("opisnaloga").Value)
            rsTemp.MoveNext()
        Loop
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged

        ' The prefix is cut at the first hyphen minus the space before it. For "15 - Ulazne" InStr
        ' gives 4 and Left keeps 2 characters, "15". A hyphen inside the number itself would cut
        ' the number there.
        If ComboBox5.Items(ComboBox5.SelectedIndex) = "U PRIPREMI" Then
            Label3.Text = ComboBox5.Text
        Else
            Dim crtica As Integer
            crtica = InStr(ComboBox5.Items(ComboBox5.SelectedIndex), "-")
            Label3.Text = Strings.Left(ComboBox5.Items(ComboBox5.SelectedIndex), crtica - 2)
        End If
    End Sub
    ''' <summary>
    ''' For each NACINRADA key, a non-empty INI value replaces the flag and an empty or absent one
    ''' keeps its current value. Each flag is then assigned straight to a toolbar button's Visible
    ''' property.
    ''' </summary>
    Public Sub LoadAlati()
        Dim iniF As IniFile
        iniF = New IniFile(appPath & "\quaviria.ini")
        If iniF.GetINISetting("NACINRADA", "ALAT_INPORT_ROBNO") <> "" Then ALAT_INPORT_ROBNO = iniF.GetINISetting("NACINRADA", "ALAT_INPORT_ROBNO")
        ToolStripButton23.Visible = ALAT_INPORT_ROBNO

        If iniF.GetINISetting("NACINRADA", "ALAT_AUTOMATSKO") <> "" Then ALAT_AUTOMATSKO = iniF.GetINISetting("NACINRADA", "ALAT_AUTOMATSKO")
        ToolStripButton1.Visible = ALAT_AUTOMATSKO

        If iniF.GetINISetting("NACINRADA", "ALAT_POLUAUTOMATSKO") <> "" Then ALAT_POLUAUTOMATSKO = iniF.GetINISetting("NACINRADA", "ALAT_POLUAUTOMATSKO")
        ToolStripButton3.Visible = ALAT_POLUAUTOMATSKO

        If iniF.GetINISetting("NACINRADA", "ALAT_RUCNO") <> "" Then ALAT_RUCNO = iniF.GetINISetting("NACINRADA", "ALAT_RUCNO")
        ToolStripButton2.Visible = ALAT_RUCNO

        If iniF.GetINISetting("NACINRADA", "ALAT_POLUAUTOMATSKO_IZVODI") <> "" Then ALAT_POLUAUTOMATSKO_IZVODI = iniF.GetINISetting("NACINRADA", "ALAT_POLUAUTOMATSKO_IZVODI")
        ToolStripButton20.Visible = ALAT_POLUAUTOMATSKO_IZVODI

        If iniF.GetINISetting("NACINRADA", "ALAT_INPORT_DATOTEKE") <> "" Then ALAT_INPORT_DATOTEKE = iniF.GetINISetting("NACINRADA", "ALAT_INPORT_DATOTEKE")
        ToolStripDropDownButton1.Visible = ALAT_INPORT_DATOTEKE

        If iniF.GetINISetting("NACINRADA", "ALAT_ISPRAVKE_POPUP") <> "" Then ALAT_ISPRAVKE_POPUP = iniF.GetINISetting("NACINRADA", "ALAT_ISPRAVKE_POPUP")
        ToolStripButton25.Visible = ALAT_ISPRAVKE_POPUP


        If iniF.GetINISetting("NACINRADA", "ALAT_ISPRAVKE_TABELA") <> "" Then ALAT_ISPRAVKE_TABELA = iniF.GetINISetting("NACINRADA", "ALAT_ISPRAVKE_TABELA")
        ToolStripButton26.Visible = ALAT_ISPRAVKE_TABELA

        If iniF.GetINISetting("NACINRADA", "ALAT_PDV_PRIJAVA") <> "" Then ALAT_PDV_PRIJAVA = iniF.GetINISetting("NACINRADA", "ALAT_PDV_PRIJAVA")
        ToolStripButton15.Visible = ALAT_PDV_PRIJAVA
    End Sub

    Private Sub DataGridView2_RowHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.RowHeaderMouseDoubleClick
        ' A popup flag of 0 opens the popup correction handler. Otherwise the table handler runs
        ' only when its flag is 0, so with both flags non-zero a double-click does nothing.
        If ALAT_ISPRAVKE_POPUP = 0 Then
            Call ToolStripButton25_Click(Nothing, Nothing)
        Else
            If ALAT_ISPRAVKE_TABELA = 0 Then Call ToolStripButton26_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub DataGridView2_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown

    End Sub

    Private Sub ContextMenuStrip1_Opening_1(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening


    End Sub

    Private Sub SakrijKolonuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SakrijKolonuToolStripMenuItem.Click
        ' Sakriti holds the column set by the last right-click on a header.
        DataGridView2.Columns(Sakriti).Visible = False
    End Sub

    Private Sub PrikažiKoloneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrikažiKoloneToolStripMenuItem.Click
        frmKolone.Show(frmMain)
    End Sub
End Class
