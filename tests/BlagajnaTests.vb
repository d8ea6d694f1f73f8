''' <summary>
''' The cash book (Dokumenti › Dnevnik blagajne): entries of a day, saving and opening days, the
''' proposed ledger voucher and its posting, the periodic report's data, numbering, the balance
''' carried forward and the settings; then the rules they rest on.
''' </summary>
Public Class BlagajnaTests
    ''' <summary>
    ''' This is the working database of the day shown, named by app path, company code and business
    ''' year. The tests read the day's entries (dnevnikblagajne), the proposed voucher
    ''' (dnevniktmpbl) and the voucher in progress from it.
    ''' </summary>
    Private Shared Function Tmp() As String
        Return appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
    End Function

    ''' <summary>
    ''' This is the year's ledger under the company folder. Saved days (dnevnikblagajne) and posted
    ''' vouchers (dnevnik, nalozi) are checked here.
    ''' </summary>
    Private Shared Function Knj() As String
        Return FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"
    End Function

    ' konto, duguje, potrazuje of voucher lines.
    Private Shared Function Lines(db As String, table As String, Optional where As String = "") As List(Of String)
        ' The where text goes in front of "order by id", so callers pass a whole clause that
        ' starts with "where". Going by the expected values, each row comes back as its fields
        ' joined with "|", in id order.
        Return Rows(db, "select konto, duguje, potrazuje from " & table & " " & where & " order by id")
    End Function

    ' The cash book's settings (Podešavanja), opened from its toolbar, after their first tick.
    Private Shared Function Podesavanja(f As frmDnevnikBlagajne) As frmDokumentiBL
        f.ToolStripButton11.PerformClick()
        Pump()
        ' The window is taken from Forms after the pump, so it is the instance the toolbar button
        ' opened.
        Return Forms.frmDokumentiBL
    End Function

    ' A company at the start (its tables made as the start makes them), with the cash book's
    ' settings (blagajna.ini), a receipt type and two payment types (a deposit to the bank, a
    ' supplier payment), a supplier from the Federation, and the cash book opened from Dokumenti ›
    ' Dnevnik blagajne in the main window. Without tipovi the document types stay as a new company's:
    ' none.
    Private Shared Function CashBook(Optional tipovi As Boolean = True) As frmDnevnikBlagajne
        ' The folder comes first, then the year's tables, then their updates; the inserts below
        ' need those tables.
        NewData()
        KreirajTabele(FIRMA_SIFRA, FIRMA_PATH, PUTANJA_SEME_KNIZENJA, POSLOVNA_GODINA)
        AzurirajBaze(FIRMA_SIFRA, FIRMA_PATH, PUTANJA_SEME_KNIZENJA, POSLOVNA_GODINA)
        Dim ini As New IniFile(FIRMA_PATH & "\blagajna.ini")
        ' These accounts feed the proposed voucher. The last four lines of Voucher are 6010
        ' (sales), 5010 (cost), 1340 (stock) and 1349 (PDV in stock), and card receipts land on
        ' KONTOBL_KARTICE 2433.
        For Each kv In {"KONTOBL_PVR=6010", "KONTOBL_NVR=5010", "KONTOBL_PPVR=1340", "KONTOBL_UKPDV=1349", "KONTOBL_PRP=6110",
                        "KONTOBL_PRU=6120", "KONTOBL_KARTICE=2433", "KONTOBL_VIRMAN=2434", "KONTOBL_SKLPR=1200", "KONTOBL_TRPR=5110", "KONTOBL_PDVPR=4709"}
            ini.PutINISetting("KONTA", kv.Split("="c)(0), kv.Split("="c)(1))
        Next
        ' Cash desk code and number 1, PDV off and no carry-over. The tests that need a carry-over
        ' turn BLAGAJNA_DONOS_DA on themselves.
        ini.PutINISetting("BLAGAJNA", "BLAGAJNA_SIFRA", "1")
        ini.PutINISetting("BLAGAJNA", "BLAGAJNA_BROJ", "1")
        ini.PutINISetting("BLAGAJNA", "BLAGAJNA_PDV", "0")
        ini.PutINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA", "0")
        Dim db = New DAO.DBEngine().OpenDatabase(PUTANJA_SEME_KNIZENJA)
        If tipovi Then
            ' Grupa 0 types are receipts, debiting kontod 2430; grupa 1 types are payments,
            ' crediting kontop 2430. Entry picks the receipt or payment button from the type's
            ' first digit, which matches these groups.
            db.Execute("insert into dokumentiblagajne (tip, opis, grupa, kontod, kontop, artikl) values ('001', 'Uplatnica', 0, '2430', '', 1)")
            db.Execute("insert into dokumentiblagajne (tip, opis, grupa, kontod, kontop, artikl) values ('101', 'Polog pazara', 1, '', '2430', 0)")
            db.Execute("insert into dokumentiblagajne (tip, opis, grupa, kontod, kontop, artikl) values ('102', 'Isplata dobavljacu', 1, '', '2430', 0)")
        End If
        db.Close()
        db = New DAO.DBEngine().OpenDatabase(PARTNERI_A)
        ' Supplier 77's entity, Federacija BIH, is what puts its side of a payment on 4330 in
        ' Voucher.
        db.Execute("insert into partneri (sifra, naziv, mjesto, entitet, tippartnera, jib, pdv) values ('77', 'Dobavljac FB', 'Sarajevo', 'Federacija BIH', '0 - Registrovani PDV obveznik', '4200000000007', '200000000007')")
        db.Close()
        TestData.MainWindow().DnevnikBlagajneToolStripMenuItem.PerformClick()
        Pump()
        Return Forms.frmDnevnikBlagajne
    End Function

    ' One entry through Nova stavka (or Izmjena stavke of the current row): document type, number
    ' (proposed when empty), description, partner and the cash, card and PDV amounts.
    Private Shared Sub Entry(button As ToolStripButton, tip As String, opis As String, gotovina As Decimal,
                             Optional partner As String = "", Optional broj As String = Nothing, Optional kartica As Decimal = 0, Optional pdv As Decimal = 0)
        ' The button is ToolStripButton1 for a new entry, or ToolStripButton2 to edit the current
        ' row of the day's grid.
        button.PerformClick()
        Dim s As frmStavkaBlagajne = Forms.frmStavkaBlagajne
        If tip.StartsWith("1") Then s.RadioButton2.Checked = True Else s.RadioButton1.Checked = True
        ' The type is found by its code prefix among the combo's items. FindIndex gives -1 when no
        ' item starts with the code, which leaves nothing selected.
        s.ComboBox1.SelectedIndex = s.ComboBox1.Items.Cast(Of String).ToList().FindIndex(Function(i) i.StartsWith(tip))
        If broj IsNot Nothing Then s.TextBox1.Text = broj
        s.TextBox2.Text = opis
        s.TextBox4.Text = partner
        ' Focus moves into the partner box and then out of it, so its focus and leave events run
        ' before Button1 saves the entry.
        s.TextBox4.Focus() : s.TextBox2.Focus()
        ' In the entry grid, row 0 holds cash (column 1) and PDV (column 4), and row 1 column 1
        ' holds the card amount. All amounts are written as "0.00".
        EditCell(s.DataGridView1, 0, 1, Format(gotovina, "0.00"))
        EditCell(s.DataGridView1, 0, 4, Format(pdv, "0.00"))
        EditCell(s.DataGridView1, 1, 1, Format(kartica, "0.00"))
        s.Button1.PerformClick()
        Pump()
    End Sub

    ' A day: a cash and card receipt of goods with its PDV, and a payment to the supplier.
    Private Shared Sub TypicalDay(f As frmDnevnikBlagajne)
        ' The receipt is 117 cash plus 58.50 by card, 175.50 in all, of which 25.50 is PDV. With
        ' the 40 paid out, the cash balance is 117 − 40 = 77, the figure the saved-day list and
        ' Saldo_Blagajne show later.
        Entry(f.ToolStripButton1, "001", "Pazar", 117, kartica:=58.5, pdv:=25.5)
        Entry(f.ToolStripButton1, "102", "Roba", 40, "77")
    End Sub

    ' The voucher the typical day proposes: the cash lines, the supplier's side on the Federation's
    ' supplier account, the card receipts, the output PDV, then the goods sold (sales, cost, stock,
    ' PDV in stock).
    Private Shared ReadOnly Voucher As String() = {"2430|117.00|0.00", "2430|0.00|40.00", "4330|40.00|0.00", "2433|58.50|0.00", "4700|0.00|25.50",
                                                    "6010|0.00|175.50", "5010|150.00|0.00", "1340|0.00|150.00", "1349|25.50|0.00"}

    Private Shared Function Dan(f As frmDnevnikBlagajne) As String
        ' This is the day in the dd.MM.yyyy form the program stores in datum.
        Return Format(f.DateTimePicker1.Value, "dd.MM.yyyy")
    End Function

    <Fact>
    Public Sub EntryIsEnteredAndEdited()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   Entry(f.ToolStripButton1, "001", "Pazar", 234.5)
                   Entry(f.ToolStripButton1, "102", "Gorivo", 30, "77")
                   ' Making row 1 current is what tells ToolStripButton2 which entry to edit. The
                   ' edited entry keeps its rbr 2 and its payment number tem2 1.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(3)
                   Entry(f.ToolStripButton2, "102", "Gorivo i ulje", 35, "77")
                   Assert.Equal({"1|1||Pazar|234.50|0.00|001|Uplatnica||2430|", "2||1|Gorivo i ulje|0.00|35.00|102|Isplata dobavljacu|Dobavljac FB||2430"},
                                Rows(Tmp, "select rbr, tem1, tem2, opis, ulaz, izlaz, tipdok, opisd, partnernaziv, kontod, kontop from dnevnikblagajne order by id"))
                   Assert.Equal(2, f.DataGridView1.Rows.Count)
                   ' The day's balance is 234.50 − 35 = 199.50.
                   Assert.Equal(199.5D, CDec(f.Label6.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletedEntryLeavesTheOthersRenumbered()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   Entry(f.ToolStripButton1, "001", "A", 10)
                   Entry(f.ToolStripButton1, "001", "B", 20)
                   Entry(f.ToolStripButton1, "001", "C", 30)
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(3)
                   f.ToolStripButton5.PerformClick()
                   ' Deleting B, the second of three rows, closes the gap: C moves from rbr 3 to
                   ' 2.
                   Assert.Equal({"1|A", "2|C"}, Rows(Tmp, "select rbr, opis from dnevnikblagajne order by id"))
                   Assert.Equal(2, f.DataGridView1.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub DayIsSavedIntoTheYearsLedger()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   TypicalDay(f)
                   f.ToolStripButton7.PerformClick()
                   ' The day is saved twice on purpose; the ledger still holds one copy of each
                   ' entry.
                   f.ToolStripButton7.PerformClick()
                   Assert.Equal({Dan(f) & "|1|Pazar|117.00|0.00", Dan(f) & "|2|Roba|0.00|40.00"},
                                Rows(Knj, "select datum, rbr, opis, ulaz, izlaz from dnevnikblagajne order by id"))
                   Assert.Contains(Ui.Seen, Function(m) m.Contains("uspjesno spremljen"))
               End Sub)
    End Sub

    <Fact>
    Public Sub NewDayIsStartedAndTheSavedDayOpened()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 10)
                   TypicalDay(f)
                   f.ToolStripButton7.PerformClick()
                   Ui.Seen.Clear()
                   ' ToolStripButton8 starts a new day, and no "not saved" warning appears because
                   ' the day was saved just before.
                   f.ToolStripButton8.PerformClick()
                   Pump()
                   Assert.DoesNotContain(Ui.Seen, Function(m) m.Contains("nije spremljen"))
                   Assert.Equal(0, f.DataGridView1.Rows.Count)
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 11)
                   f.ToolStripButton9.PerformClick()
                   Dim o As frmOpenDB = Forms.frmOpenDB
                   ' The saved-day list shows the date, receipts, payments and balance (117 − 40 =
                   ' 77), formatted with decimal commas.
                   Assert.Equal({"10.03." & Godina & "|117,00|40,00|77,00"}, o.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))))
                   o.Button1.PerformClick()
                   Pump()
                   Assert.Equal({"Pazar", "Roba"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(6).Value))
                   ' The day opened shows its own date, and saving it again keeps one copy.
                   Assert.Equal("10.03." & Godina, Dan(f))
                   f.ToolStripButton7.PerformClick()
                   Assert.Equal({"10.03." & Godina & "|Pazar", "10.03." & Godina & "|Roba"}, Rows(Knj, "select datum, opis from dnevnikblagajne order by id"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ProposedVoucherOfTheDayIsShown()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   TypicalDay(f)
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   Assert.Equal(Voucher, Lines(Tmp, "dnevniktmpbl"))
                   Assert.Equal(Voucher.Count, f.DataGridView2.Rows.Count)
                   ' Label18 and Label19 are the debit and credit totals, and Label39 is their
                   ' difference. The posting button is offered only at a difference of 0; compare
                   ' the out-of-balance case further down.
                   Assert.Equal({391D, 391D, 0D}, {CDec(f.Label18.Text), CDec(f.Label19.Text), CDec(f.Label39.Text)})
                   Assert.True(f.ToolStripButton13.Available)
                   Assert.Equal("Blagajna " & Dan(f), f.TextBox6.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DayIsPostedToTheLedger()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   TypicalDay(f)
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   f.ToolStripButton13.PerformClick()
                   ' Label3 shows the number the posting took, and the day's entries are stamped
                   ' with it in brojnaloga.
                   Assert.Equal("2", f.Label3.Text)
                   Assert.Equal(Voucher, Lines(Knj, "dnevnik", "where brojnaloga = '2'"))
                   Assert.Equal({"2|Blagajna " & Dan(f) & "|391.00|391.00"}, Rows(Knj, "select brojnaloga, opisnaloga, duguje, potrazuje from nalozi"))
                   Assert.Equal({"2", "2"}, Rows(Tmp, "select brojnaloga from dnevnikblagajne"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DayGoesIntoTheVoucherInProgress()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   TypicalDay(f)
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   ' Ui.Answer is the reply given to the question ToolStripButton4 asks. With No,
                   ' the voucher stays in the working database as "U PRIPREMI", while the day
                   ' itself still reaches the ledger (two rows).
                   Ui.Answer = DialogResult.No
                   f.ToolStripButton4.PerformClick()
                   Assert.Equal(Voucher, Lines(Tmp, "dnevnik", "where brojnaloga = 'U PRIPREMI'"))
                   Assert.Equal({"U PRIPREMI|391.00|391.00"}, Rows(Tmp, "select brojnaloga, duguje, potrazuje from nalozi"))
                   Assert.Equal(2, Rows(Knj, "select id from dnevnikblagajne").Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub DayIsDeletedWithItsLedgerVoucher()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   TypicalDay(f)
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   f.ToolStripButton13.PerformClick()
                   f.TabControl1.SelectedIndex = 0
                   ' The day is saved after posting, so the delete below must clear the ledger's
                   ' copy of the day and its posted voucher lines as well.
                   f.ToolStripButton7.PerformClick()
                   f.ToolStripButton12.PerformClick()
                   Pump()
                   Assert.Empty(Rows(Tmp, "select id from dnevnikblagajne"))
                   Assert.Empty(Rows(Knj, "select id from dnevnikblagajne"))
                   Assert.Empty(Rows(Knj, "select id from dnevnik"))
                   Assert.Equal(0, f.DataGridView1.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub PeriodicReportGetsTheEntriesOfThePeriod()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   Dim d1 = New Date(CInt(Godina), 3, 10)
                   f.DateTimePicker1.Value = d1
                   TypicalDay(f)
                   f.ToolStripButton7.PerformClick()
                   f.ToolStripButton8.PerformClick()
                   ' April's entry of 5 lies outside the March report. So the report balance is
                   ' only 117 − 40 = 77.
                   f.DateTimePicker1.Value = d1.AddMonths(1)
                   Entry(f.ToolStripButton1, "001", "Kasnije", 5)
                   f.ToolStripButton7.PerformClick()
                   f.ToolStripButton15.PerformClick()
                   Dim p As frmPeriodivniBlagajna = Forms.frmPeriodivniBlagajna
                   p.DateTimePicker1.Value = New Date(CInt(Godina), 3, 1)
                   p.DateTimePicker2.Value = New Date(CInt(Godina), 3, 31)
                   p.Button2.PerformClick()
                   ' The report's opis joins the document type's name and the entry's text, for
                   ' example "Uplatnica - Pazar".
                   Assert.Equal({"1|10.03." & Godina & "|1||Uplatnica - Pazar|117.00|0.00", "2|10.03." & Godina & "||1|Isplata dobavljacu - Roba|0.00|40.00"},
                                Rows(Tmp, "select rbr, datum, tem1, tem2, opis, ulaz, izlaz from PeriodicniBlagajna order by id"))
                   Assert.Equal(77D, CDec(Saldo_Blagajne))
               End Sub)
    End Sub

    ' Rows saved before the cash book kept the document name (opisd Null) still go into the report.
    <Fact>
    Public Sub PeriodicReportTakesEntriesWithoutDocumentName()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 10)
                   TypicalDay(f)
                   f.ToolStripButton7.PerformClick()
                   Dim db = New DAO.DBEngine().OpenDatabase(Knj)
                   ' This clears the document name on every saved row. The report must still list
                   ' both entries and reach the same balance of 77.
                   db.Execute("update dnevnikblagajne set opisd = null")
                   db.Close()
                   f.ToolStripButton15.PerformClick()
                   Dim p As frmPeriodivniBlagajna = Forms.frmPeriodivniBlagajna
                   p.DateTimePicker1.Value = New Date(CInt(Godina), 3, 1)
                   p.DateTimePicker2.Value = New Date(CInt(Godina), 3, 31)
                   p.Button2.PerformClick()
                   Assert.Equal({"1|117.00|0.00", "2|0.00|40.00"}, Rows(Tmp, "select rbr, ulaz, izlaz from PeriodicniBlagajna order by id"))
                   Assert.Equal(77D, CDec(Saldo_Blagajne))
               End Sub)
    End Sub

    ' Saves the day shown and starts the next one on the date given.
    Private Shared Sub NextDay(f As frmDnevnikBlagajne, d As Date)
        ' Saving before the new day starts keeps the shown day's entries in the ledger; without
        ' it, ToolStripButton8 finds the day unsaved.
        f.ToolStripButton7.PerformClick()
        f.ToolStripButton8.PerformClick()
        Pump()
        f.DateTimePicker1.Value = d
    End Sub

    <Fact>
    Public Sub YearsCashDocumentsAreRenumbered()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 10)
                   Entry(f.ToolStripButton1, "001", "Kasniji dan", 10)
                   ' The later date, March 10, is saved first and so takes receipt number 1; the
                   ' March 5 receipt continues with 2.
                   NextDay(f, New Date(CInt(Godina), 3, 5))
                   Entry(f.ToolStripButton1, "001", "Raniji dan", 20)
                   Entry(f.ToolStripButton1, "102", "Isplata", 5, "77")
                   f.ToolStripButton7.PerformClick()
                   Assert.Equal({"Kasniji dan|1|", "Raniji dan|2|", "Isplata||1"}, Rows(Knj, "select opis, tem1, tem2 from dnevnikblagajne order by id"))
                   f.ToolStripButton14.PerformClick()
                   ' ToolStripButton14 renumbers the year's receipts by date. March 5 becomes 1
                   ' and March 10 becomes 2, and the payment keeps its own tem2 number 1.
                   Assert.Equal({"Kasniji dan|2|", "Raniji dan|1|", "Isplata||1"}, Rows(Knj, "select opis, tem1, tem2 from dnevnikblagajne order by id"))
               End Sub)
    End Sub

    <Fact>
    Public Sub BalanceCarriedForwardIsShown()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 1)
                   Entry(f.ToolStripButton1, "001", "Pocetno stanje", 100)
                   Entry(f.ToolStripButton1, "102", "Roba", 30, "77")
                   NextDay(f, New Date(CInt(Godina), 3, 2))
                   Entry(f.ToolStripButton1, "001", "Pazar", 50)
                   NextDay(f, New Date(CInt(Godina), 3, 3))
                   Entry(f.ToolStripButton1, "001", "Danas", 7)
                   f.ToolStripButton7.PerformClick()
                   f.ToolStripButton16.PerformClick()
                   Dim d As frmDonosBlagajne = Forms.frmDonosBlagajne
                   ' Po obrascu sum(Ulazi) - sum(Izlazi) + Pocetno stanje, of the days before the one shown.
                   Assert.Equal({"01.03." & Godina, "100,00", "150,00", "30,00", "220,00"}, {d.Label3.Text, d.Label5.Text, d.Label7.Text, d.Label9.Text, d.Label11.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAreSavedForTheCompany()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   f.ToolStripButton11.PerformClick()
                   Dim s As frmDokumentiBL = Forms.frmDokumentiBL
                   Assert.Equal({"001", "Uplatnica"}, {s.DataGridView1.Rows(0).Cells(0).Value, s.DataGridView1.Rows(0).Cells(1).Value})
                   Assert.Equal("2433", s.TextBox8.Text)
                   ' A type added in the grid is saved with the others, in tip order 001, 002,
                   ' 101, 102, as the assertion below shows.
                   s.DataGridView1.Rows.Add("002", "Pazar karticom", "0", "2433", "", "1")
                   s.TextBox8.Text = "2439"
                   s.TextBox4.Text = "9"
                   s.CheckBox2.Checked = False
                   ' Going by the assertions, unchecking CheckBox2 saves BLAGAJNA_BROJ 0 and
                   ' checking CheckBox3 saves BLAGAJNA_DONOS_DA 1. The globals are updated along
                   ' with the ini file.
                   s.CheckBox3.Checked = True
                   s.Button1.PerformClick()
                   Dim ini As New IniFile(FIRMA_PATH & "\blagajna.ini")
                   Assert.Equal({"2439", "9", "0", "1"}, {ini.GetINISetting("KONTA", "KONTOBL_KARTICE"), ini.GetINISetting("BLAGAJNA", "BLAGAJNA_SIFRA"),
                                 ini.GetINISetting("BLAGAJNA", "BLAGAJNA_BROJ"), ini.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA")})
                   Assert.Equal({"001|Uplatnica|0", "002|Pazar karticom|0", "101|Polog pazara|1", "102|Isplata dobavljacu|1"},
                                Rows(PUTANJA_SEME_KNIZENJA, "select tip, opis, grupa from dokumentiblagajne order by id"))
                   Assert.Equal({"2439", "9"}, {KONTOBL_KARTICE, BLAGAJNA_SIFRA})
                   Assert.Equal(0, BLAGAJNA_BROJ)
               End Sub)
    End Sub

    ' A new company's settings window: its grids hold only the new row; the types are typed in.
    <Fact>
    Public Sub NewCompanyGetsItsFirstDocumentTypes()
        Ui.Run(Sub()
                   Dim f = CashBook(tipovi:=False)
                   Dim s = Podesavanja(f)
                   For Each t In {"Uplatnica|2430|1", "Pazar karticom|2433|3"}
                       ' The window gives receipts the codes 001 and 002 and payments 101 and 102,
                       ' in the order they are typed. ComboBox1 holds the item type of the current
                       ' row, which saves as artikl 1, 3, 8 and 1.
                       Dim r = s.DataGridView1.NewRowIndex
                       EditCell(s.DataGridView1, r, 1, t.Split("|"c)(0))
                       EditCell(s.DataGridView1, r, 3, t.Split("|"c)(1))
                       s.ComboBox1.SelectedIndex = CInt(t.Split("|"c)(2))
                   Next
                   ' The current cell moves to the new row before the tab or the form changes, so
                   ' the last typed row is ended before saving.
                   s.DataGridView1.CurrentCell = s.DataGridView1.Rows(s.DataGridView1.NewRowIndex).Cells(1)
                   s.TabControl1.SelectedIndex = 1
                   Pump()
                   For Each t In {"Polog pazara|8", "Isplata dobavljacu|1"}
                       Dim r = s.DataGridView2.NewRowIndex
                       EditCell(s.DataGridView2, r, 1, t.Split("|"c)(0))
                       EditCell(s.DataGridView2, r, 4, "2430")
                       s.ComboBox1.SelectedIndex = CInt(t.Split("|"c)(1))
                   Next
                   s.DataGridView2.CurrentCell = s.DataGridView2.Rows(s.DataGridView2.NewRowIndex).Cells(1)
                   s.Button1.PerformClick()
                   s.Close()
                   Assert.Equal({"001|Uplatnica|0|2430||1", "002|Pazar karticom|0|2433||3", "101|Polog pazara|1||2430|8", "102|Isplata dobavljacu|1||2430|1"},
                                Rows(PUTANJA_SEME_KNIZENJA, "select tip, opis, grupa, kontod, kontop, artikl from dokumentiblagajne order by id"))
                   s = Podesavanja(f)
                   ' On reopening, each grid shows the saved types followed by its empty new row,
                   ' whose value is Nothing.
                   Assert.Equal({"Uplatnica", "Pazar karticom", Nothing}, s.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
                   Assert.Equal({"Polog pazara", "Isplata dobavljacu", Nothing}, s.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
               End Sub)
    End Sub

    ' Types typed in with "Tip ARTIKLA" left as it shows: saved with it, the window opens them again.
    <Fact>
    Public Sub TypesKeepTheItemTypeShown()
        Ui.Run(Sub()
                   Dim f = CashBook(tipovi:=False)
                   Dim s = Podesavanja(f)
                   For Each g In {s.DataGridView1, s.DataGridView2}
                       s.TabControl1.SelectedIndex = If(g Is s.DataGridView1, 0, 1)
                       Pump()
                       For Each opis In {"Pazar", "Isplata akontacije"}
                           EditCell(g, g.NewRowIndex, 1, opis)
                       Next
                       g.CurrentCell = g.Rows(g.NewRowIndex).Cells(1)
                   Next
                   s.Button1.PerformClick()
                   s.Close()
                   ' Types whose item type was never chosen are saved with artikl 0, and the combo
                   ' shows that value as "0 - NIŠTA".
                   Assert.Equal({"001|0", "002|0", "101|0", "102|0"}, Rows(PUTANJA_SEME_KNIZENJA, "select tip, artikl from dokumentiblagajne order by id"))
                   s = Podesavanja(f)
                   s.DataGridView1.CurrentCell = s.DataGridView1.Rows(1).Cells(1)
                   s.TabControl1.SelectedIndex = 1
                   Pump()
                   Assert.Equal("0 - NIŠTA", s.ComboBox1.Text)
               End Sub)
    End Sub

    ' The foreign-currency book beside a saved domestic day, its carry-over taken from the cash book:
    ' its first entry brings none of the domestic balance, and its day is saved once, as its own.
    <Fact>
    Public Sub ForeignCurrencyDayKeepsToItsOwnBalance()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   Dim main As frmMain = Forms.frmMain
                   ' The main window's business-unit combo gets an entry and a selection, which
                   ' the foreign-currency book is opened with.
                   main.ComboBox3.Items.Add(PjJib & " - " & PjNaziv)
                   main.ComboBox3.SelectedIndex = 0
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 4)
                   Entry(f.ToolStripButton1, "001", "Pazar", 330.27D)
                   NextDay(f, New Date(CInt(Godina), 3, 5))
                   Dim ini As New IniFile(FIRMA_PATH & "\blagajna.ini")
                   ini.PutINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA", "1")
                   ini.PutINISetting("BLAGAJNA", "BLAGAJNA_DONOS_FIK", "0")
                   main.StranaValuatToolStripMenuItem.PerformClick()
                   Try
                       f = Forms.frmDnevnikBlagajne
                       f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 5)
                       Entry(f.ToolStripButton1, "001", "Uplata EUR", 100.5D)
                       Entry(f.ToolStripButton1, "102", "Isplata EUR", 40.25D, "77")
                       f.ToolStripButton7.PerformClick()
                       ' The domestic day keeps vrsta 0 and the foreign entries get vrsta 1. The
                       ' foreign day has no carry-over row from the domestic 330.27, and the
                       ' ledger holds each entry once.
                       Assert.Equal({"04.03." & Godina & "|0|Pazar|330.27|0.00", "05.03." & Godina & "|1|Uplata EUR|100.50|0.00", "05.03." & Godina & "|1|Isplata EUR|0.00|40.25"},
                                    Rows(Knj, "select datum, vrsta, opis, ulaz, izlaz from dnevnikblagajne order by id"))
                   Finally
                       ' BLAGAJNAD is a shared global that the foreign-currency book leaves set.
                       ' Resetting it in Finally restores the domestic book for later tests, even
                       ' when an assertion fails.
                       BLAGAJNAD = 0
                   End Try
               End Sub)
    End Sub

    ' An empty day: editing, deleting and printing an entry do nothing and its proposed voucher is
    ' empty; a day of payments only proposes the payments' voucher.
    <Fact>
    Public Sub EmptyAndPaymentsOnlyDaysAreShown()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   f.ToolStripButton2.PerformClick()
                   f.ToolStripButton5.PerformClick()
                   ' Edit, delete and print on an empty day must complete without an exception.
                   f.ToolStripButton10.PerformClick()
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   Assert.Empty(Lines(Tmp, "dnevniktmpbl"))
                   f.TabControl1.SelectedIndex = 0
                   Entry(f.ToolStripButton1, "102", "Roba", 40, "77")
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   ' With no receipt there are no goods lines. The 40 payment books only cash
                   ' (credit 2430) and supplier 77's account (debit 4330).
                   Assert.Equal({"2430|0.00|40.00", "4330|40.00|0.00"}, Lines(Tmp, "dnevniktmpbl"))
               End Sub)
    End Sub

    ' Rules: the balances (the day's carry-over, the voucher's balance that posting needs).
    <Fact>
    Public Sub BalancesCarryIntoTheNextDayAndBindThePosting()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   Dim ini As New IniFile(FIRMA_PATH & "\blagajna.ini")
                   ini.PutINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA", "1")
                   ini.PutINISetting("BLAGAJNA", "BLAGAJNA_DONOS_FIK", "1")
                   ' The form is closed and reopened after the carry-over settings change, so the
                   ' new cash book starts with BLAGAJNA_DONOS_DA and BLAGAJNA_DONOS_FIK at 1.
                   f.Close()
                   CType(Forms.frmMain, frmMain).DnevnikBlagajneToolStripMenuItem.PerformClick()
                   f = Forms.frmDnevnikBlagajne
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 1)
                   Entry(f.ToolStripButton1, "001", "Pazar", 100)
                   Entry(f.ToolStripButton1, "102", "Roba", 30, "77")
                   NextDay(f, New Date(CInt(Godina), 3, 2))
                   ' The first entry of an empty day brings the balance of the last saved day; the
                   ' receipt continues the year's numbers.
                   Entry(f.ToolStripButton1, "001", "Pazar", 50)
                   ' The carry-over row is type 000 with 100 − 30 = 70. The receipt after it takes
                   ' tem1 2, continuing March 1's receipt 1, and the balance is 70 + 50 = 120.
                   Assert.Equal({"1|Donos|70.00|000|", "2|Pazar|50.00|001|2"}, Rows(Tmp, "select rbr, opis, ulaz, tipdok, tem1 from dnevnikblagajne order by id"))
                   Assert.Equal(120D, CDec(f.Label6.Text))
                   ' Its voucher is still a proposal; without the cash desk as partner a deposit to the
                   ' bank also books the supplier, the voucher is out of balance and is not posted.
                   Entry(f.ToolStripButton1, "101", "Polog", 40)
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   Assert.Equal("Predlog naloga za knjizenje u FIK", f.TabControl1.TabPages(1).Text)
                   ' The 40 out of balance is the deposit's supplier booking with no matching
                   ' line, so the posting button is hidden. Clicking it anyway only warns and
                   ' posts nothing.
                   Assert.Equal(40D, CDec(f.Label39.Text))
                   Assert.False(f.ToolStripButton13.Available)
                   f.ToolStripButton13.PerformClick()
                   Assert.Contains(Ui.Seen, Function(m) m.Contains("nema ravnoteze"))
                   Assert.Empty(Rows(Knj, "select id from dnevnik"))
                   f.TabControl1.SelectedIndex = 0
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(2).Cells(3)
                   ' Giving the deposit the cash desk's partner code 1 brings the difference to 0
                   ' and the posting button back.
                   Entry(f.ToolStripButton2, "101", "Polog", 40, "1")
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   Assert.Equal(0D, CDec(f.Label39.Text))
                   Assert.True(f.ToolStripButton13.Available)
               End Sub)
    End Sub

    ' Rules: the proposed voucher's accounts (supplier account by the partner's entity, none for the
    ' cash desk itself, deposits to the bank through the transit account, card and transfer receipts).
    <Fact>
    Public Sub ProposedVoucherTakesItsAccountsFromTheEntriesAndSettings()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   Dim db = New DAO.DBEngine().OpenDatabase(PARTNERI_A)
                   For Each p In {"78|Brcko Distrikt", "79|Republika Srpska", "80|OSTALO", "81|"}
                       ' These partners have entities Brcko Distrikt, Republika Srpska, OSTALO and
                       ' none. Supplier accounts follow the entity: 4340, 4320, 4350, and 4320
                       ' when empty, while 77 from the Federation stays on 4330.
                       db.Execute("insert into partneri (sifra, naziv, mjesto, entitet, tippartnera, jib, pdv) values ('" & p.Split("|"c)(0) & "', 'P', 'M', '" & p.Split("|"c)(1) & "', '0', '', '')")
                   Next
                   db.Close()
                   For Each p In {"77", "78", "79", "80", "81"}
                       Entry(f.ToolStripButton1, "102", "Roba " & p, 1, p)
                   Next
                   Entry(f.ToolStripButton1, "101", "Polog", 2, "1")
                   Dim r As frmStavkaBlagajne
                   f.ToolStripButton1.PerformClick()
                   r = Forms.frmStavkaBlagajne
                   r.TextBox2.Text = "Pazar"
                   ' A receipt with no cash: 3 by card (grid row 1) and 4 by transfer (row 2).
                   ' They book 2433 and 2434, and goods of 7 = 3 + 4 on 6010, 5010 and 1340, with
                   ' no PDV lines since PDV is 0.
                   EditCell(r.DataGridView1, 1, 1, "3,00")
                   EditCell(r.DataGridView1, 2, 1, "4,00")
                   r.Button1.PerformClick()
                   Pump()
                   f.TabControl1.SelectedIndex = 1
                   Pump()
                   ' The deposit of 2 to the cash desk credits 2430 and goes to 2490 at the end.
                   ' The receipt's empty cash line still appears as 2430 with 0.00 on both sides.
                   Assert.Equal({"2430|0.00|1.00", "4330|1.00|0.00", "2430|0.00|1.00", "4340|1.00|0.00", "2430|0.00|1.00", "4320|1.00|0.00",
                                 "2430|0.00|1.00", "4350|1.00|0.00", "2430|0.00|1.00", "4320|1.00|0.00", "2430|0.00|2.00", "2430|0.00|0.00",
                                 "2433|3.00|0.00", "2434|4.00|0.00", "6010|0.00|7.00", "5010|7.00|0.00", "1340|0.00|7.00", "2490|2.00|0.00"}, Lines(Tmp, "dnevniktmpbl"))
               End Sub)
    End Sub

    ' Rules: numbering (receipts in tem1 and payments in tem2, each continuing from the year's saved
    ' days when the day is new, a typed number kept as its digits).
    <Fact>
    Public Sub ReceiptsAndPaymentsAreNumberedApart()
        Ui.Run(Sub()
                   Dim f = CashBook()
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 1)
                   Entry(f.ToolStripButton1, "001", "U1", 1)
                   Entry(f.ToolStripButton1, "001", "U2", 1)
                   Entry(f.ToolStripButton1, "102", "I1", 1, "77")
                   NextDay(f, New Date(CInt(Godina), 3, 2))
                   Entry(f.ToolStripButton1, "102", "I2", 1, "77")
                   Entry(f.ToolStripButton1, "001", "U3", 1)
                   ' A typed number is kept as its digits, so "U-15" gives 15. The next receipt
                   ' continues from it as 16, while payments keep their own count: I1 is 1 and I2
                   ' is 2.
                   Entry(f.ToolStripButton1, "001", "U15", 1, broj:="U-15")
                   Entry(f.ToolStripButton1, "001", "U16", 1)
                   Assert.Equal({"I2||2", "U3|3|", "U15|15|", "U16|16|"}, Rows(Tmp, "select opis, tem1, tem2 from dnevnikblagajne order by id"))
               End Sub)
    End Sub
End Class
