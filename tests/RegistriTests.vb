''' <summary>
''' Registers, posting schemes, year-end and the Alati tools: business units (frmPJ), the chart of
''' accounts (frmKontniPlan), schemes (frmSema, frmInportseme), closing entries, opening balances,
''' the year lock, the financial statements' tables, the Ažuriranja tools, backup and restore, and the
''' Prikaz menu, each on data typed in.
''' </summary>
Public Class RegistriTests
    ' The program's default form instances (frmFirme, frmMain …), as its own code reaches them.
    Private Shared ReadOnly Property Knjizenja As String
        Get
            ' Rebuilt on every read from FIRMA_PATH and POSLOVNA_GODINA, so it follows whatever
            ' company folder and year NewData has just set up: the company folder, then a
            ' subfolder named by the year, then knjizenja.mdb.
            Return FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"
        End Get
    End Property

    ' Works a window that the code opens without waiting for it (Show), once it is up.
    Private Shared Sub KadSeOtvori(Of T As Form)(work As Action(Of T))
        ' A Windows Forms timer raises Tick on the UI thread, and only while messages are being
        ' pumped. The check therefore runs inside whatever message loop is active once the window
        ' is up, polling every 50 ms.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                ' Only a visible instance counts, so a default instance that
                                ' exists but is not shown yet is passed over until a later tick
                                ' finds it on screen.
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                ' The window is not up yet, so this tick does nothing and the next
                                ' one checks again.
                                If f Is Nothing Then Exit Sub
                                ' The timer is stopped before the work runs, so the work is done
                                ' once. Without this, a work that pumps messages or takes longer
                                ' than 50 ms could start again on the same window.
                                tm.Stop()
                                work(f)
                            End Sub
        ' Polling starts before the window exists, so callers must arrange the work before the
        ' click that opens the window, as the tests below do.
        tm.Start()
    End Sub

    ' Journal rows as a posted voucher leaves them: order, account, partner, debit, credit.
    Private Shared Sub Proknjizi(baza As String, godina As String, ParamArray r As Object()())
        ' Opens the given database through DAO and appends one dnevnik row for each array passed.
        ' Each array holds, in order: order number, account, partner code, debit and credit.
        Dim db = New DAO.DBEngine().OpenDatabase(baza)
        Dim rs = db.OpenRecordset("dnevnik")
        For Each l In r
            rs.AddNew()
            ' The order number is also used as the document number, and the company code fills
            ' both sifrafirme and sifrapj.
            rs.Fields("brojnaloga").Value = l(0) : rs.Fields("sifrafirme").Value = FIRMA_SIFRA : rs.Fields("sifrapj").Value = FIRMA_SIFRA
            rs.Fields("poslovnagodina").Value = godina : rs.Fields("tipdok").Value = "01" : rs.Fields("brojdok").Value = l(0)
            rs.Fields("konto").Value = l(1) : rs.Fields("partnersifra").Value = l(2)
            ' The balance is debit minus credit. For example, {"2", "2010", "7", 1170D, 0D} stores
            ' a balance of 1170, and a credit-only line stores a negative one. Both amounts must
            ' convert to Decimal.
            rs.Fields("duguje").Value = l(3) : rs.Fields("potrazuje").Value = l(4) : rs.Fields("saldo").Value = CDec(l(3)) - CDec(l(4))
            ' Dates are written as dd.MM.yyyy text for mid-June of the given year. The
            ' account-swap test depends on this, because its period is June 1 to June 30.
            rs.Fields("datumknjizenja").Value = "15.06." & godina : rs.Fields("datumdokumenta").Value = "15.06." & godina
            rs.Fields("nazivdok").Value = "Faktura"
            rs.Update()
        Next
        ' The database is closed so that the program's own code, which runs next, reads the rows
        ' just written.
        db.Close()
    End Sub

    ''' <summary>
    ''' Adds a business unit to the company through frmPJ, reopens it for editing, renames it, and
    ''' then deletes it, checking poslovnejedinice after each step.
    ''' </summary>
    <Fact>
    Public Sub PoslovnaJedinica_DodajUrediIzbrisi()
        Ui.Run(Sub()
                   NewData()
                   Dim firme As frmFirme = Forms.frmFirme
                   firme.Show()
                   ' The company's JIB and name go into the shared fields after the window is
                   ' shown. The unit window shows that JIB in Label17, as asserted below.
                   frmFirme.JIB = FirmaJib : frmFirme.FIRMANAZIV = FirmaNaziv

                   ' Arranged before Button6 is clicked, so the fields are filled and Button1
                   ' saves while the unit window is open.
                   KadSeOtvori(Of frmPJ)(Sub(f)
                                             Assert.Equal(FirmaJib, f.Label17.Text)
                                             f.TextBox1.Text = "4400000000003" : f.TextBox2.Text = "Prodavnica 2"
                                             f.TextBox4.Text = "Doboj" : f.ComboBox1.Text = "Republika Srpska" : f.ComboBox2.Text = "Maloprodaja"
                                             ' The margin is typed as CStr(12.5D), so its decimal
                                             ' separator follows the current culture, the same
                                             ' culture the form parses with. It reads back as the
                                             ' number 12.5 in prmarza.
                                             f.TextBox7.Text = "02" : f.TextBox8.Text = CStr(12.5D) : f.CheckBox1.Checked = True : f.TextBox9.Text = "ftp://127.0.0.1"
                                             f.Button1.PerformClick()
                                         End Sub)
                   ' The unit is queried right after this click returns, so the save from the
                   ' window above has already happened by then.
                   firme.Button6.PerformClick()
                   ' Filtering on both the company JIB and the unit JIB checks that exactly one
                   ' row was written for the new unit.
                   Dim rs = Query(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jibfirme = '" & FirmaJib & "' and jib = '4400000000003'")
                   Assert.Equal(1, rs.RecordCount)
                   Assert.Equal("Prodavnica 2", rs("naziv").Value)
                   Assert.Equal("Maloprodaja", rs("TipPoslovneJedinica").Value)
                   Assert.Equal("02", rs("analitika").Value)
                   ' The checked CheckBox1 is stored as the number 1 in udaljena.
                   Assert.Equal(1, CInt(rs("udaljena").Value))
                   Assert.Equal(12.5D, CDec(rs("prmarza").Value))
                   Assert.Equal("ftp://127.0.0.1", rs("websajt").Value)

                   ' JIBPJ names the unit that the edit window opened by Button5 loads.
                   frmFirme.JIBPJ = "4400000000003"
                   ' Checking the loaded name, checkbox and margin before renaming proves that the
                   ' saved values make the round trip back into the form.
                   KadSeOtvori(Of frmPJ)(Sub(f)
                                             Assert.Equal("Prodavnica 2", f.TextBox2.Text)
                                             Assert.True(f.CheckBox1.Checked)
                                             Assert.Equal(CStr(12.5D), f.TextBox8.Text)
                                             f.TextBox2.Text = "Skladiste"
                                             f.Button1.PerformClick()
                                         End Sub)
                   firme.Button5.PerformClick()
                   rs = Query(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jibfirme = '" & FirmaJib & "'")
                   ' Two rows: the unit NewData creates (PjJib, checked at the end) plus the
                   ' renamed one. The edit therefore updated the row rather than adding a third.
                   Assert.Equal(2, rs.RecordCount)
                   ' The rename changed naziv but kept the margin of 12.5 stored with the same
                   ' JIB.
                   Assert.Equal(1, Query(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '4400000000003' and naziv = 'Skladiste' and prmarza = 12.5").RecordCount)

                   firme.Button4.PerformClick()
                   ' Button4 removes only the unit named in JIBPJ; the unit created by NewData
                   ' stays.
                   Assert.Equal(0, Query(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '4400000000003'").RecordCount)
                   Assert.Equal(1, Query(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '" & PjJib & "'").RecordCount)
               End Sub)
    End Sub

    ''' <summary>
    ''' Adds, filters, edits and deletes account 5999 in frmKontniPlan, checking kontniplan in
    ''' KONTA_A each time.
    ''' </summary>
    <Fact>
    Public Sub KontniPlan_DodajUrediIzbrisi()
        Ui.Run(Sub()
                   NewData()
                   ' Uredjivanje › Kontni plan opens it as the main window's child; here that window stays
                   ' behind the licence check.
                   Dim f As New frmKontniPlan()
                   f.Show()
                   ' The unfiltered row count is kept so the end can check that deleting 5999 left
                   ' every other account in place.
                   Dim svi = f.DataGridView1.Rows.Count
                   Assert.True(svi > 10)

                   ' Button1 starts a new account and Button4 saves it. The checked CheckBox1 is
                   ' stored as 1 in the partner column.
                   f.Button1.PerformClick()
                   f.TextBox2.Text = "5999" : f.TextBox3.Text = "Ostali rashodi" : f.CheckBox1.Checked = True
                   f.Button4.PerformClick()
                   Dim rs = Query(KONTA_A, "select * from kontniplan where konto = '5999'")
                   Assert.Equal("Ostali rashodi", rs("nazivkonta").Value)
                   Assert.Equal(1, CInt(rs("partner").Value))

                   ' Typing into TextBox1 filters the grid; the code 5999 leaves only the new
                   ' account.
                   f.TextBox1.Text = "5999"
                   Assert.Equal(1, f.DataGridView1.Rows.Count)
                   ' Button2 edits the selected account. After saving, kontniplan still holds one
                   ' 5999 row, with the new name and partner 0.
                   f.Button2.PerformClick()
                   f.TextBox3.Text = "Rashodi iz ranijih godina" : f.CheckBox1.Checked = False
                   f.Button4.PerformClick()
                   rs = Query(KONTA_A, "select * from kontniplan where konto = '5999'")
                   Assert.Equal(1, rs.RecordCount)
                   Assert.Equal("Rashodi iz ranijih godina", rs("nazivkonta").Value)
                   Assert.Equal(0, CInt(rs("partner").Value))

                   ' Button3 deletes the account. Clearing the filter then shows the original
                   ' count, so nothing else was removed.
                   f.Button3.PerformClick()
                   Assert.Equal(0, Query(KONTA_A, "select * from kontniplan where konto = '5999'").RecordCount)
                   f.TextBox1.Text = ""
                   Assert.Equal(svi, f.DataGridView1.Rows.Count)
               End Sub)
    End Sub

    ' A new scheme for incoming invoices: the kind of document and unit, then its lines (none when not
    ' given), saved.
    Private Shared Sub NovaSema(s As frmSema, Optional redovi As Boolean = True)
        ' Starts a new scheme and picks its properties. The index and item texts must match the
        ' lists in frmSema, otherwise the selection does not change.
        s.NovaToolStripMenuItem.PerformClick()
        ' Index 2 in the document-kind list is stored as dokument "01 ", with the trailing space,
        ' as the next test checks.
        s.ComboVrstaDok.SelectedIndex = 2
        s.ComboBox2.SelectedItem = "Veleprodaja" : s.ComboBox3.SelectedItem = "Bosna i Hercegovina"
        s.ComboBox4.SelectedItem = "Republika Srpska" : s.ComboBox5.SelectedItem = "Privredna organizacija"
        ' Button8 confirms the properties. When a scheme with these properties already exists, it
        ' loads that scheme instead, as Sema_DaljeNaPostojecuIZaglavlje shows.
        s.Button8.PerformClick()
        ' Without lines, the grid is left for the caller to fill.
        If Not redovi Then Exit Sub
        ' Column 0 is the account, column 1 the amount text read back as iznosd, column 3 the
        ' short document name. The second line fills column 2 instead of column 1 and also has
        ' three further accounts.
        s.DataGridView1.Rows.Add("1330", "Iznos bez PDV sa fakture", "0", "UFR", "", "", "")
        s.DataGridView1.Rows.Add("4320", "0", "Iznos sa PDV sa fakture", "UFR", "4340", "4330", "4320")
        ' Saving writes one sema row per grid line, so two rows here.
        s.SpremiToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Creates a scheme, reopens it from the saved list, changes one account and saves again, then
    ''' deletes it.
    ''' </summary>
    <Fact>
    Public Sub Sema_NovaOtvoriSpremiIzbrisi()
        Ui.Run(Sub()
                   NewData()
                   Dim s As frmSema = Forms.frmSema
                   s.Show()
                   NovaSema(s)
                   ' Ordered by id, so the first record is the first grid line.
                   Dim rs = Query(PUTANJA_SEME_KNIZENJA, "select * from sema order by id")
                   Assert.Equal(2, rs.RecordCount)
                   Assert.Equal("01 ", rs("dokument").Value)
                   Assert.Equal("Veleprodaja", rs("vrstapj").Value)
                   Assert.Equal("1330", rs("konto").Value)
                   Assert.Equal("Iznos bez PDV sa fakture", rs("iznosd").Value)
                   Assert.Equal("UFR", rs("nazivdok").Value)

                   ' The grid is emptied first, so the values checked after Otvori can only have
                   ' come from the database.
                   s.DataGridView1.Rows.Clear()
                   s.OtvoriToolStripMenuItem.PerformClick()
                   Assert.Equal(1, s.DataGridView2.Rows.Count)
                   ' Setting CurrentCell selects the first listed scheme, and Button2 loads it
                   ' into DataGridView1.
                   s.DataGridView2.CurrentCell = s.DataGridView2.Rows(0).Cells(1)
                   s.Button2.PerformClick()
                   Assert.Equal("4320", s.DataGridView1.Rows(1).Cells(0).Value)
                   Assert.Equal("Iznos sa PDV sa fakture", s.DataGridView1.Rows(1).Cells(2).Value)
                   Assert.Equal("4340", s.DataGridView1.Rows(1).Cells(4).Value)

                   s.DataGridView1.Rows(1).Cells(0).Value = "4321"
                   s.SpremiToolStripMenuItem.PerformClick()
                   ' After saving, one row has 4321 and there are still two rows in total. Saving
                   ' therefore replaced the scheme's rows instead of appending to them.
                   Assert.Equal(1, Query(PUTANJA_SEME_KNIZENJA, "select * from sema where konto = '4321'").RecordCount)
                   Assert.Equal(2, Query(PUTANJA_SEME_KNIZENJA, "select * from sema").RecordCount)

                   ' Deleting this scheme, the only one, leaves sema empty.
                   s.IzbrisiOvuSemuToolStripMenuItem.PerformClick()
                   Assert.Equal(0, Query(PUTANJA_SEME_KNIZENJA, "select * from sema").RecordCount)
               End Sub)
    End Sub

    ' Dalje on a scheme that exists loads it with its short names, so it can be saved again; the
    ' header line of the document list is not taken for a document.
    <Fact>
    Public Sub Sema_DaljeNaPostojecuIZaglavlje()
        Ui.Run(Sub()
                   NewData()
                   Dim s As frmSema = Forms.frmSema
                   s.Show()
                   NovaSema(s)
                   ' A second scheme with the same properties shows the "already exists" message
                   ' and loads the saved lines instead of starting an empty one.
                   NovaSema(s, False)
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("Takav dokument vec postoji"))
                   ' Both loaded lines keep UFR in column 3. The grid's new-row placeholder is
                   ' skipped because it holds no value.
                   Assert.Equal({"UFR", "UFR"}, s.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(3).Value)))
                   s.DataGridView1.Rows(1).Cells(0).Value = "4321"
                   s.SpremiToolStripMenuItem.PerformClick()
                   ' The Rows helper returns one text per record, with columns joined by "|".
                   ' After the edit, the saved scheme still has two lines, and only the second
                   ' line's account has changed.
                   Assert.Equal({"1330|UFR", "4321|UFR"}, Rows(PUTANJA_SEME_KNIZENJA, "select konto, nazivdok from sema order by id"))

                   s.NovaToolStripMenuItem.PerformClick()
                   ' With index 0 and nothing else chosen, Button8 refuses with "Morate odrediti
                   ' sve osobine" and GroupBox2 stays visible.
                   s.ComboVrstaDok.SelectedIndex = 0
                   s.Button8.PerformClick()
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("Morate odrediti sve osobine"))
                   Assert.True(s.GroupBox2.Visible)
               End Sub)
    End Sub

    ' A scheme's accounts typed into the grid's new line with real key presses and clicks, as Mono hands
    ' them on, and picked from the look-up with a click on the row's header (column -1), or on the row
    ' and Enter: each lands in its own line and is saved.
    <Theory>
    <InlineData(-1)>
    <InlineData(0)>
    Public Sub Sema_KontaUkucanaUNoviRedIIzabrana(kolona As Integer)
        Ui.Run(Sub()
                   NewData()
                   Dim s As frmSema = Forms.frmSema
                   s.Show()
                   NovaSema(s, False)
                   Dim g = s.DataGridView1
                   ' Each three-digit prefix is typed into the new row. The look-up row picked is
                   ' the one whose first cell is the prefix plus "0"; for example, "133" picks
                   ' "1330".
                   For Each konto In {"133", "270", "432"}
                       ClickCellWindow(g, g.NewRowIndex, 0) : TypeKeys(s, konto)
                       ' kolona -1 clicks the row header and picks at once; kolona 0 clicks the
                       ' cell, and Enter then picks it.
                       ClickCellWindow(s.DataGridKonto, s.DataGridKonto.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = konto & "0").Index, kolona)
                       If kolona = 0 Then TypeKeys(s, vbCr)
                       ' After a pick, CurrentRow is the line just filled, so the short name lands
                       ' on that same line.
                       g.CurrentRow.Cells(3).Value = "UFR"
                   Next
                   ' Three filled lines followed by the placeholder, whose cell is Nothing. Each
                   ' pick therefore went into its own line instead of overwriting the previous
                   ' one.
                   Assert.Equal({"1330", "2700", "4320", Nothing}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value))
                   s.SpremiToolStripMenuItem.PerformClick()
                   Assert.Equal({"1330", "2700", "4320"}, Rows(PUTANJA_SEME_KNIZENJA, "select konto from sema order by id"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Exports a scheme to a second company's seme.mdb, changes it there, and imports it back into
    ''' the current company.
    ''' </summary>
    <Fact>
    Public Sub Sema_ExportIImportIzmedjuFirmi()
        Ui.Run(Sub()
                   NewData()
                   ' A second company with a scheme file of its own.
                   Dim druga = IO.Path.Combine(IO.Path.GetDirectoryName(FIRMA_PATH), "4400000000009")
                   IO.Directory.CreateDirectory(druga)
                   ' It gets a fresh copy of the template scheme database.
                   IO.File.Copy(IO.Path.Combine(DIR_TEMPLATE_BAZA, "seme.mdb"), IO.Path.Combine(druga, "seme.mdb"))
                   Dim db = New DAO.DBEngine().OpenDatabase(PATH_GLAVNA_BAZA)
                   ' The firme row points BazaSema and DirektorijumFirma at the new files; the
                   ' export and import windows use these to offer the company.
                   db.Execute("insert into firme (jib, naziv, BazaSema, DirektorijumFirma) values ('4400000000009', 'Druga d.o.o.', '" & IO.Path.Combine(druga, "seme.mdb") & "', '" & druga & "')")
                   db.Close()

                   Dim s As frmSema = Forms.frmSema
                   s.Show()
                   NovaSema(s)
                   s.EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem.PerformClick()
                   Dim i As frmInportseme = Forms.frmInportseme
                   ' With two companies in firme, the list offers exactly one entry here.
                   Assert.Equal(1, i.ComboBox1.Items.Count)
                   i.ComboBox1.SelectedIndex = 0
                   i.Button2.PerformClick()
                   ' Both lines of the scheme arrive in the other company's database.
                   Assert.Equal(2, Query(IO.Path.Combine(druga, "seme.mdb"), "select * from sema where vrstapj = 'Veleprodaja'").RecordCount)

                   db = New DAO.DBEngine().OpenDatabase(IO.Path.Combine(druga, "seme.mdb"))
                   ' Changing 1330 to 1320 in the other company gives the import a value that only
                   ' the copied rows can carry back.
                   db.Execute("update sema set konto = '1320' where konto = '1330'")
                   db.Close()
                   s = Forms.frmSema
                   s.Show()
                   s.ImportujŠemuIzDrugeFirmeToolStripMenuItem.PerformClick()
                   i = Forms.frmInportseme
                   i.ComboBox1.SelectedIndex = 0
                   i.Button2.PerformClick()
                   ' The row with 1320 now exists in the current company's scheme database, so the
                   ' import copied from the other company.
                   Assert.Equal(1, Query(PUTANJA_SEME_KNIZENJA, "select * from sema where konto = '1320'").RecordCount)
               End Sub)
    End Sub

    ''' <summary>
    ''' Debit total minus credit total for one account. When the account has no rows, the SQL sums
    ''' are NULL and the result is 0.
    ''' </summary>
    Private Shared Function Saldo(baza As String, konto As String) As Decimal
        Dim rs = Query(baza, "select sum(duguje) - sum(potrazuje) from dnevnik where konto = '" & konto & "'")
        Return If(IsDBNull(rs.Fields(0).Value), 0D, CDec(rs.Fields(0).Value))
    End Function

    ' Purchases of 800 and 100, a sale of 1000 + 170 VAT.
    Private Shared Sub GodinaPoslovanja()
        ' Three balanced orders. Expenses are 5500 800 plus 5400 100, which is 900, against
        ' revenue of 1000 on 6120. The result is 100, and partner 7's customer balance on 2010 is
        ' 1170.
        Proknjizi(Knjizenja, POSLOVNA_GODINA,
                  {"1", "5500", "", 800D, 0D}, {"1", "4320", "7", 0D, 800D},
                  {"2", "2010", "7", 1170D, 0D}, {"2", "6120", "", 0D, 1000D}, {"2", "4700", "", 0D, 170D},
                  {"3", "5400", "", 100D, 0D}, {"3", "2430", "", 0D, 100D})
        Dim db = New DAO.DBEngine().OpenDatabase(Knjizenja)
        ' Only order 3 gets a header in nalozi, and the closing order created next is numbered 4,
        ' as the next test checks.
        db.Execute("insert into nalozi (brojnaloga, opisnaloga) values ('3', 'Faktura')")
        db.Close()
    End Sub

    ''' <summary>
    ''' Runs the closing from the main window's menu. The date defaults to 31.12. of the year, and
    ''' the lines are written as document type 999 on that date.
    ''' </summary>
    <Fact>
    Public Sub ZakljucnaKnjizenja_IzGlavnogProzora()
        Ui.Run(Sub()
                              NewData()
                              GodinaPoslovanja()
                              Dim main As frmMain = Forms.frmMain
                              main.ZakljucnaKnjizenjaToolStripMenuItem.PerformClick()
                              Dim z As frmZakljucnaKnjizenjaPro = Forms.frmZakljucnaKnjizenjaPro
                              Assert.Equal(New Date(CInt(Godina), 12, 31), z.DateTimePicker1.Value.Date)
                              z.Button1.PerformClick()
                              Dim rs = Query(Knjizenja, "select * from nalozi where opisnaloga = 'Zakljucno knjizenje'")
                              Assert.Equal("4", rs("brojnaloga").Value)
                              rs = Query(Knjizenja, "select * from dnevnik where konto = '3410'")
                              Assert.Equal("999", rs("tipdok").Value)
                              Assert.Equal("31.12." & Godina, rs("datumknjizenja").Value)
                              ' 3410 is credited 100, which is revenue 1000 less expenses 900.
                              Assert.Equal(100D, CDec(rs("potrazuje").Value))
                          End Sub)
    End Sub

    ''' <summary>
    ''' Closing moves classes 5 and 6 through 5990/6990 and 7110/7100/7120/7200 into 3410: each of those
    ''' accounts ends at zero, 3410 holds the result (a loss as a negative credit), and a second run
    ''' replaces the first.
    ''' </summary>
    <Fact>
    Public Sub ZakljucnaKnjizenja_ZatvaraKlase5i6URezultat()
        Ui.Run(Sub()
                              NewData()
                              GodinaPoslovanja()
                              ' An extra expense of 400 raises expenses to 1300 against revenue of
                              ' 1000. That is a loss of 300, so the Saldo of 3410 below is +300.
                              Proknjizi(Knjizenja, POSLOVNA_GODINA, {"5", "5500", "", 400D, 0D}, {"5", "2430", "", 0D, 400D})
                              ' Runs twice, each time on the default window instance, to check
                              ' that the second run replaces the first.
                              For i = 1 To 2
                                  Dim z As frmZakljucnaKnjizenjaPro = Forms.frmZakljucnaKnjizenjaPro
                                  z.Show()
                                  z.Button1.PerformClick()
                              Next
                              For Each konto In {"5500", "5400", "6120", "5990", "6990", "7110", "7100", "7120", "7200"}
                                  Assert.Equal(0D, Saldo(Knjizenja, konto))
                              Next
                              ' Revenue 1000 against expenses 1300.
                              Assert.Equal(300D, Saldo(Knjizenja, "3410"))
                              ' One closing order after two runs, and the whole journal still
                              ' balances to zero.
                              Assert.Equal(1, Query(Knjizenja, "select * from nalozi where opisnaloga = 'Zakljucno knjizenje'").RecordCount)
                              Assert.Equal(0D, CDec(Query(Knjizenja, "select sum(duguje) - sum(potrazuje) from dnevnik").Fields(0).Value))
                          End Sub)
    End Sub

    ' A revenue account with more debit than credit is closed by its difference on the credit side.
    <Fact>
    Public Sub ZakljucnaKnjizenja_ZatvaraPrihodSaDugovnimSaldom()
        Ui.Run(Sub()
                              NewData()
                              GodinaPoslovanja()
                              ' 6500 gets 300 debit and 50 credit, a debit balance of 250. Revenue
                              ' becomes 1000 - 250 = 750 against expenses of 900, so the loss is
                              ' 150 on the debit side of 3410.
                              Proknjizi(Knjizenja, POSLOVNA_GODINA, {"5", "6500", "", 300D, 0D}, {"5", "6500", "", 0D, 50D}, {"5", "2430", "", 0D, 250D})
                              Dim z As frmZakljucnaKnjizenjaPro = Forms.frmZakljucnaKnjizenjaPro
                              z.Show()
                              z.Button1.PerformClick()
                              For Each konto In {"6500", "6120", "6990", "7110", "7100", "7120", "7200"}
                                  Assert.Equal(0D, Saldo(Knjizenja, konto))
                              Next
                              ' Revenue 1000 - 250 against expenses 900.
                              Assert.Equal(150D, Saldo(Knjizenja, "3410"))
                          End Sub)
    End Sub

    ''' <summary>
    ''' Appends partners to the partner register. Each array holds, in order: code, name, place,
    ''' entity, partner type, JIB and VAT number.
    ''' </summary>
    Private Shared Sub Partneri(ParamArray p As String()())
        Dim db = New DAO.DBEngine().OpenDatabase(PARTNERI_A)
        Dim rs = db.OpenRecordset("partneri")
        For Each r In p
            rs.AddNew()
            rs("sifra").Value = r(0) : rs("naziv").Value = r(1) : rs("mjesto").Value = r(2) : rs("entitet").Value = r(3)
            rs("tippartnera").Value = r(4) : rs("jib").Value = r(5) : rs("pdv").Value = r(6)
            rs.Update()
        Next
        db.Close()
    End Sub

    Private Shared ReadOnly Property NovaGodina As String
        Get
            ' The year after Godina, as text.
            Return CStr(CInt(Godina) + 1)
        End Get
    End Property

    Private Shared ReadOnly Property KnjizenjaNova As String
        Get
            ' The journal of the next year, in its own subfolder under the company folder.
            Return FIRMA_PATH & "\" & NovaGodina & "\knjizenja.mdb"
        End Get
    End Property

    ''' <summary>
    ''' Transfers opening balances into the next year from the main window. The year defaults to
    ''' Godina + 1, and the account plan is copied into the new year folder.
    ''' </summary>
    <Fact>
    Public Sub PrenosPocetnogStanja_IzGlavnogProzora()
        Ui.Run(Sub()
                   NewData()
                   GodinaPoslovanja()
                   Dim main As frmMain = Forms.frmMain
                   main.PrenosPocetnogStanjaToolStripMenuItem.PerformClick()
                   Dim p As frmPrenosPs = Forms.frmPrenosPs
                   Assert.Equal(NovaGodina, p.TextBox2.Text)
                   p.Button1.PerformClick()
                   Assert.True(IO.File.Exists(FIRMA_PATH & "/" & NovaGodina & "/kontniplan.mdb"))
                   Dim rs = Query(KnjizenjaNova, "select * from nalozi where brojnaloga = '1'")
                   Assert.Equal("Pocetno stanje", rs("opisnaloga").Value)
                   Assert.Equal(NovaGodina, rs("poslovnagodina").Value)
                   ' Order 1 balances. Partner 7's 1170 on 2010 carries over as a debit, and the
                   ' 800 on 4320 as a credit, shown here as a Saldo of -800.
                   Assert.Equal(CDec(rs("duguje").Value), CDec(rs("potrazuje").Value))
                   Assert.Equal(1170D, Saldo(KnjizenjaNova, "2010"))
                   Assert.Equal(-800D, Saldo(KnjizenjaNova, "4320"))
               End Sub)
    End Sub

    ' A year without postings opens the new one with an empty order 1.
    <Fact>
    Public Sub PrenosPocetnogStanja_PraznaGodina()
        Ui.Run(Sub()
                   NewData()
                   Dim main As frmMain = Forms.frmMain
                   main.PrenosPocetnogStanjaToolStripMenuItem.PerformClick()
                   Dim p As frmPrenosPs = Forms.frmPrenosPs
                   p.Button1.PerformClick()
                   Dim rs = Query(KnjizenjaNova, "select * from nalozi where brojnaloga = '1'")
                   Assert.Equal("Pocetno stanje", rs("opisnaloga").Value)
                   Assert.Equal({0D, 0D}, {CDec(rs("duguje").Value), CDec(rs("potrazuje").Value)})
               End Sub)
    End Sub

    ''' <summary>
    ''' Customer and supplier accounts open per partner with the partner's data from the register and
    ''' the net balance on its own side; a partner whose account nets to zero gets no line; every other
    ''' account opens once, without a partner; a second transfer replaces the first.
    ''' </summary>
    <Fact>
    Public Sub PrenosPocetnogStanja_SaldoPoPartneru()
        ' Partner 7 on 2010: 1170 - 500 = 670 debit. Partner 8 on 2010: 300 - 300 = 0. Partner 7
        ' on 4320: 200 - 800 = 600 credit. 2430: 500 + 300 - 200 = 600 debit.
        Ui.Run(Sub()
                   NewData()
                   Partneri({"7", "Partner d.o.o.", "Doboj", "Republika Srpska", "0 - Registrovani PDV obveznik", "4400000000007", "400000000007"},
                            {"8", "Kupac d.o.o.", "Bijeljina", "Republika Srpska", "0 - Registrovani PDV obveznik", "4400000000008", "400000000008"})
                   Proknjizi(Knjizenja, POSLOVNA_GODINA,
                             {"1", "2010", "7", 1170D, 0D}, {"1", "2010", "8", 300D, 0D}, {"1", "6120", "", 0D, 1470D},
                             {"2", "2430", "", 500D, 0D}, {"2", "2010", "7", 0D, 500D},
                             {"3", "2430", "", 300D, 0D}, {"3", "2010", "8", 0D, 300D},
                             {"4", "5500", "", 800D, 0D}, {"4", "4320", "7", 0D, 800D},
                             {"5", "4320", "7", 200D, 0D}, {"5", "2430", "", 0D, 200D})
                   ' Runs the transfer twice on the default instance; the counts below show no
                   ' duplicated lines.
                   For i = 1 To 2
                       Dim p As frmPrenosPs = Forms.frmPrenosPs
                       p.Show()
                       p.Button1.PerformClick()
                   Next

                   Dim rs = Query(KnjizenjaNova, "select * from dnevnik where nazivdok like 'PS Partner%' order by konto")
                   ' Only two partner lines, because partner 8 nets to zero on 2010 and gets none.
                   Assert.Equal(2, rs.RecordCount)
                   Assert.Equal("2010", rs("konto").Value)
                   Assert.Equal("PS Partner: 7", rs("nazivdok").Value)
                   Assert.Equal("Partner d.o.o.", rs("partnernaziv").Value)
                   ' The partner's name and JIB come from the register inserted above; the column
                   ' is named partenrjib in the table.
                   Assert.Equal("4400000000007", rs("partenrjib").Value)
                   Assert.Equal(670D, CDec(rs("duguje").Value))
                   Assert.Equal(0D, CDec(rs("potrazuje").Value))
                   rs.MoveNext()
                   Assert.Equal("4320", rs("konto").Value)
                   Assert.Equal("7", rs("partnersifra").Value)
                   Assert.Equal(0D, CDec(rs("duguje").Value))
                   Assert.Equal(600D, CDec(rs("potrazuje").Value))

                   rs = Query(KnjizenjaNova, "select * from dnevnik where nazivdok = 'PS' order by konto")
                   ' The three non-partner lines are 2430, 5500 and 6120, one per account. Ordered
                   ' by account, 2430 comes first, with 600 debit, an empty partner code and the
                   ' first day of the new year.
                   Assert.Equal(3, rs.RecordCount)
                   Assert.Equal("2430", rs("konto").Value)
                   Assert.Equal(600D, CDec(rs("duguje").Value))
                   Assert.Equal("", rs("partnersifra").Value)
                   Assert.Equal("01.01." & NovaGodina, rs("datumknjizenja").Value)
               End Sub)
    End Sub

    ' The business year chosen in the main window's year list.
    Private Shared Function GlavniProzor() As frmMain
        ' A fresh main window, so the year is chosen anew for this data.
        CType(Forms.frmMain, frmMain).Dispose()
        ' Reading the default instance again after Dispose gives a new window.
        Dim main As frmMain = Forms.frmMain
        main.ComboBox1.Items.Add(Godina)
        ' Godina is added to the year list and the first item is selected.
        main.ComboBox1.SelectedIndex = 0
        Return main
    End Function

    ''' <summary>
    ''' Locks the year and unlocks it again from the main window. The state is stored as "1" or "0"
    ''' under the year's section, key zakljucana, in quaviria.ini, and also in GODINA_ZAKLJUCANA.
    ''' </summary>
    <Fact>
    Public Sub Godina_ZakljucajIOtkljucaj()
        Ui.Run(Sub()
                   NewData()
                   Dim main = GlavniProzor()
                   Dim stavka = main.ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem
                   stavka.PerformClick()
                   Assert.Equal("1", New IniFile(appPath & "\quaviria.ini").GetINISetting(Godina, "zakljucana"))
                   Assert.Equal(1, GODINA_ZAKLJUCANA)
                   ' The same menu item toggles. Its text switches to unlocking, and posting and
                   ' closing are disabled while the year is locked.
                   Assert.Equal("Otključaj poslovnu godinu", stavka.Text)
                   Assert.False(main.NalogToolStripMenuItem.Enabled)
                   Assert.False(main.ZakljucnaKnjizenjaToolStripMenuItem.Enabled)
                   stavka.PerformClick()
                   Assert.Equal("0", New IniFile(appPath & "\quaviria.ini").GetINISetting(Godina, "zakljucana"))
                   Assert.Equal("Zaključaj poslovnu godinu", stavka.Text)
                   Assert.True(main.ZakljucnaKnjizenjaToolStripMenuItem.Enabled)
               End Sub)
    End Sub

    ''' <summary>
    ''' Fills the financial statements' tables from the three orders of GodinaPoslovanja and reads
    ''' them from the temporary database.
    ''' </summary>
    <Fact>
    Public Sub FinansijskiIzvjestaj_PuniTabeleObrazaca()
        Ui.Run(Sub()
                   NewData()
                   GodinaPoslovanja()
                   Dim main = GlavniProzor()
                   ' KreirajTabele is called first, with the company code, folder, scheme database
                   ' and year, before the statements window is opened.
                   KreirajTabele(FIRMA_SIFRA, FIRMA_PATH, PUTANJA_SEME_KNIZENJA, POSLOVNA_GODINA)
                   main.FinansijskiIzvještajToolStripMenuItem.PerformClick()
                   Dim f As frmFinansijski = Forms.frmFinansijski
                   ' Each statement is on its own tab, as the user reaches it.
                   For Each b In {f.Button3, f.Button4, f.Button5, f.Button1}
                       ' The button's tab is selected before clicking, as a user reaches it.
                       f.TabControl1.SelectedTab = CType(b.Parent, TabPage)
                       b.PerformClick()
                   Next
                   ' The temporary database lives in the program folder and is named by the
                   ' company code and the year.
                   Dim tmp = appPath & "\" & FIRMA_SIFRA & "_" & Godina & "_knjizenjaTMP.mdb"
                   ' Values are stored as text formatted "#,0". Assets in group 2: 2010 at 1170
                   ' plus 2430 at -100 gives 1070.
                   Assert.Equal(Format(1070D, "#,0"), Query(tmp, "select neto from fiabsa where gruparacuna = '2'").Fields(0).Value)
                   Assert.Equal(Format(1170D, "#,0"), Query(tmp, "select neto from fiabsa where gruparacuna = '201'").Fields(0).Value)
                   ' Liabilities in group 4: 4320 at 800 plus 4700 at 170 gives 970. Revenue in
                   ' group 6 is 1000, and expenses in group 5 are 900.
                   Assert.Equal(Format(970D, "#,0"), Query(tmp, "select tekuca from fiabsp where gruparacuna = '4'").Fields(0).Value)
                   Assert.Equal(Format(1000D, "#,0"), Query(tmp, "select tekuca from fiabu where gruparacuna = '6'").Fields(0).Value)
                   Assert.Equal(Format(900D, "#,0"), Query(tmp, "select tekuca from fiabu where gruparacuna = '5'").Fields(0).Value)
                   Assert.True(Query(tmp, "select * from fiaa1").RecordCount > 0)
                   ' Alati › Finansijski kalkulator opens the same window as the main window's child.
                   main.FinasijskiKalkulatorToolStripMenuItem.PerformClick()
                   ' Exactly one frmBilansStanja is among the main window's MDI children.
                   Assert.Single(main.MdiChildren.OfType(Of frmBilansStanja)())
               End Sub)
    End Sub

    ''' <summary>
    ''' One partner each from Republika Srpska, Federacija BiH and abroad (type 5), used by the
    ''' Ažuriranja tests.
    ''' </summary>
    Private Shared Sub PartneriTri()
        Partneri({"7", "Partner d.o.o.", "Doboj", "Republika Srpska", "0 - Registrovani PDV obveznik", "4400000000007", "400000000007"},
                 {"9", "Sarajka d.o.o.", "Sarajevo", "Federacija BiH", "0 - Registrovani PDV obveznik", "4200000000009", "200000000009"},
                 {"5", "Import GmbH", "Bec", "Ostalo", "5 - Strano lice", "0000000000005", ""})
    End Sub

    ''' <summary>
    ''' The account check moves each partner's line to match the register: 2010 becomes 2020 for the
    ''' Federacija partner 9, stays 2010 for partner 7, and 4320 becomes 4350 for the foreign
    ''' partner 5.
    ''' </summary>
    <Fact>
    Public Sub Azuriranja_KontaPartneraPremaRegistru()
        Ui.Run(Sub()
                   NewData()
                   PartneriTri()
                   Proknjizi(Knjizenja, Godina, {"1", "2010", "9", 100D, 0D}, {"1", "2010", "7", 50D, 0D}, {"1", "4320", "5", 0D, 150D})
                   Dim main = GlavniProzor()
                   main.ProvjerritiIIspravitiKontaPartneraToolStripMenuItem.PerformClick()
                   Assert.Equal("2020", Query(Knjizenja, "select konto from dnevnik where partnersifra = '9'").Fields(0).Value)
                   Assert.Equal("2010", Query(Knjizenja, "select konto from dnevnik where partnersifra = '7'").Fields(0).Value)
                   Assert.Equal("4350", Query(Knjizenja, "select konto from dnevnik where partnersifra = '5'").Fields(0).Value)
               End Sub)
    End Sub

    ''' <summary>
    ''' Copies name, entity and JIB from the register into the partner's journal lines. A line
    ''' without a partner keeps NULL.
    ''' </summary>
    <Fact>
    Public Sub Azuriranja_PodaciOPartnerimaUDnevnik()
        Ui.Run(Sub()
                   NewData()
                   PartneriTri()
                   Proknjizi(Knjizenja, Godina, {"1", "2010", "9", 100D, 0D}, {"1", "6120", "", 0D, 100D})
                   Dim main = GlavniProzor()
                   main.AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem.PerformClick()
                   Dim rs = Query(Knjizenja, "select * from dnevnik where partnersifra = '9'")
                   Assert.Equal("Sarajka d.o.o.", rs("partnernaziv").Value)
                   Assert.Equal("Federacija BiH", rs("partnerentitet").Value)
                   Assert.Equal("4200000000009", rs("partenrjib").Value)
                   Assert.True(IsDBNull(Query(Knjizenja, "select partnernaziv from dnevnik where konto = '6120'").Fields(0).Value))
               End Sub)
    End Sub

    <Fact>
    Public Sub Azuriranja_4700SaPartneromIOsnovicom()
        Ui.Run(Sub()
                   NewData()
                   Proknjizi(Knjizenja, Godina, {"2", "2010", "7", 1170D, 0D}, {"2", "6120", "", 0D, 1000D}, {"2", "4700", "", 0D, 170D})
                   Dim db = New DAO.DBEngine().OpenDatabase(Knjizenja)
                   ' Proknjizi writes no partner data, so it is set here on partner 7's line only;
                   ' the 4700 line starts with an empty partner code.
                   db.Execute("update dnevnik set partnernaziv = 'Partner d.o.o.', tipdokuino = '01', partnerentitet = 'Republika Srpska', partnermjesto = 'Doboj', partnertip = '0 - Registrovani PDV obveznik', partnerpdv = '400000000007', partenrjib = '4400000000007' where partnersifra = '7'")
                   db.Close()
                   Dim main = GlavniProzor()
                   main.Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem.PerformClick()
                   Dim rs = Query(Knjizenja, "select * from dnevnik where konto = '4700'")
                   Assert.Equal("7", rs("partnersifra").Value)
                   Assert.Equal("Partner d.o.o.", rs("partnernaziv").Value)
                   Assert.Equal("4400000000007", rs("partenrjib").Value)
                   Assert.Equal(1000D, CDec(rs("osnovicapdv").Value))
               End Sub)
    End Sub

    <Fact>
    Public Sub Azuriranja_KontaKupacaBezAnalitikePoJedinicama()
        Ui.Run(Sub()
                   NewData()
                   ' Short accounts 432 and 133, and the per-unit customer account 20102. The 133
                   ' line has zero amounts.
                   Proknjizi(Knjizenja, Godina, {"1", "20102", "7", 100D, 0D}, {"1", "432", "7", 0D, 100D}, {"1", "133", "", 0D, 0D})
                   Dim db = New DAO.DBEngine().OpenDatabase(KONTA_A)
                   db.Execute("insert into kontniplan (konto, nazivkonta, partner) values ('20102', 'Kupci - Prodavnica 2', 1)")
                   db.Close()
                   Dim main = GlavniProzor()
                   main.IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem.PerformClick()
                   ' Before changing anything, the tool leaves exactly one zip in the company
                   ' folder, and that zip holds knjizenja.mdb.
                   Dim zip = IO.Directory.GetFiles(FIRMA_PATH, "quaviria_kopija_*.zip").Single()
                   Using z = IO.Compression.ZipFile.OpenRead(zip)
                       Assert.Contains(z.Entries, Function(x) x.FullName = "knjizenja.mdb")
                   End Using
                   ' 20102 became 2010 and 432 became 4320.
                   Assert.Equal(2, Query(Knjizenja, "select * from dnevnik where konto = '2010' or konto = '4320'").RecordCount)
                   ' Only customer and supplier accounts are padded: the stock account 133 stays.
                   Assert.Equal(1, Query(Knjizenja, "select * from dnevnik where konto = '133'").RecordCount)
                   ' The per-unit account is removed from the plan and 2010 remains.
                   Assert.Equal(0, Query(KONTA_A, "select * from kontniplan where konto = '20102'").RecordCount)
                   Assert.Equal(1, Query(KONTA_A, "select * from kontniplan where konto = '2010'").RecordCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub Azuriranja_ZamjenaKontaUPerioduIVracanje()
        Ui.Run(Sub()
                   NewData()
                   ' Both orders start in June; order 2 is then moved to July, outside the swap
                   ' period.
                   Proknjizi(Knjizenja, Godina, {"1", "5500", "", 100D, 0D}, {"2", "5500", "", 200D, 0D})
                   Dim db = New DAO.DBEngine().OpenDatabase(Knjizenja)
                   db.Execute("update dnevnik set datumknjizenja = '15.07." & Godina & "' where brojnaloga = '2'")
                   db.Close()
                   Dim main = GlavniProzor()
                   main.ZamjenaStarihKontaSaNovimToolStripMenuItem.PerformClick()
                   Dim z As frmZamjenakonta = Forms.frmZamjenakonta
                   Assert.True(z.Visible)
                   z.TextBox1.Text = "5500" : z.TextBox2.Text = "5510"
                   z.DateTimePicker1.Value = New Date(CInt(Godina), 6, 1) : z.DateTimePicker2.Value = New Date(CInt(Godina), 6, 30)
                   ' Button2 swaps 5500 for 5510 only in lines whose posting date falls between
                   ' June 1 and June 30, so order 2 in July keeps 5500.
                   z.Button2.PerformClick()
                   Assert.Equal("5510", Query(Knjizenja, "select konto from dnevnik where brojnaloga = '1'").Fields(0).Value)
                   Assert.Equal("5500", Query(Knjizenja, "select konto from dnevnik where brojnaloga = '2'").Fields(0).Value)
                   ' Button3 reverses the swap, leaving both lines on 5500 again.
                   z.Button3.PerformClick()
                   Assert.Equal(2, Query(Knjizenja, "select * from dnevnik where konto = '5500'").RecordCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub Azuriranja_DnevnikNaDvijeDecimale()
        Ui.Run(Sub()
                   NewData()
                   ' Four decimals: after rounding, 10.3333 becomes 10.33 on both sides.
                   Proknjizi(Knjizenja, Godina, {"1", "5500", "", 10.3333D, 0D}, {"1", "2430", "", 0D, 10.3333D})
                   Dim main = GlavniProzor()
                   main.SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem.PerformClick()
                   Assert.Equal(10.33D, CDec(Query(Knjizenja, "select duguje from dnevnik where konto = '5500'").Fields(0).Value))
                   Assert.Equal(10.33D, CDec(Query(Knjizenja, "select potrazuje from dnevnik where konto = '2430'").Fields(0).Value))
               End Sub)
    End Sub

    ''' <summary>
    ''' Renumbers partner codes from 1 in ascending JIB order: 0000000000005 gets 1, 4200000000009
    ''' gets 2, and 4400000000007 gets 3. The journal lines follow through partenrjib.
    ''' </summary>
    <Fact>
    Public Sub PopraviSifrePartnera_PoJIBu()
        Ui.Run(Sub()
                   NewData()
                   PartneriTri()
                   Proknjizi(Knjizenja, Godina, {"1", "2010", "7", 100D, 0D}, {"1", "2020", "9", 100D, 0D})
                   Dim db = New DAO.DBEngine().OpenDatabase(Knjizenja)
                   ' Proknjizi leaves partenrjib empty, so the journal JIBs that the renumbering
                   ' matches on are written here.
                   db.Execute("update dnevnik set partenrjib = '4400000000007' where partnersifra = '7'")
                   db.Execute("update dnevnik set partenrjib = '4200000000009' where partnersifra = '9'")
                   db.Close()
                   Dim main = GlavniProzor()
                   main.PopraviSifrePartenaraToolStripMenuItem.PerformClick()
                   Assert.Equal("1", Query(PARTNERI_A, "select sifra from partneri where jib = '0000000000005'").Fields(0).Value)
                   Assert.Equal("2", Query(PARTNERI_A, "select sifra from partneri where jib = '4200000000009'").Fields(0).Value)
                   Assert.Equal("3", Query(PARTNERI_A, "select sifra from partneri where jib = '4400000000007'").Fields(0).Value)
                   Assert.Equal("3", Query(Knjizenja, "select partnersifra from dnevnik where konto = '2010'").Fields(0).Value)
                   Assert.Equal("2", Query(Knjizenja, "select partnersifra from dnevnik where konto = '2020'").Fields(0).Value)
               End Sub)
    End Sub

    ''' <summary>
    ''' Makes a backup into a kopije folder, restores it after emptying the account plan, and then
    ''' tries to restore from a broken file.
    ''' </summary>
    <Fact>
    Public Sub RezervnaKopija_IzradaIVracanje()
        InProgramFolder(Sub()
                                       NewData()
                                       Dim kopije = IO.Path.Combine(appPath, "kopije")
                                       IO.Directory.CreateDirectory(kopije)
                                       Dim main As frmMain = Forms.frmMain
                                       main.IzradaReyervneKopijeBazaPodatakaToolStripMenuItem.PerformClick()
                                       Dim b As frmBackup = Forms.frmBackup
                                       b.TextBox4.Text = kopije
                                       b.Button1.PerformClick()
                                       ' Exactly one backup zip is expected in the folder.
                                       Dim zip = IO.Directory.GetFiles(kopije, "quaviria_kopija*.zip").Single()

                                       Dim db = New DAO.DBEngine().OpenDatabase(KONTA_A)
                                       db.Execute("delete from kontniplan")
                                       db.Close()
                                       main.VraćanjePodatakaIzRezervneKopijeToolStripMenuItem.PerformClick()
                                       b = Forms.frmBackup
                                       ' Opened from the restore item, the same window labels
                                       ' Button1 "Vrati".
                                       Assert.Equal("Vrati", b.Button1.Text)
                                       b.TextBox5.Text = zip
                                       b.Button1.PerformClick()
                                       Assert.Equal(1, Query(KONTA_A, "select * from kontniplan where konto = '2010'").RecordCount)
                                       ' A damaged backup restores nothing and leaves the data as it was.
                                       IO.File.WriteAllText(zip, "nije zip")
                                       main.VraćanjePodatakaIzRezervneKopijeToolStripMenuItem.PerformClick()
                                       b = Forms.frmBackup
                                       b.TextBox5.Text = zip
                                       b.Button1.PerformClick()
                                       Assert.Contains(Ui.Seen, Function(s) s.Contains("nije uspjelo"))
                                       ' The failure is reported, and the account plan restored
                                       ' before is still there.
                                       Assert.Equal(1, Query(KONTA_A, "select * from kontniplan where konto = '2010'").RecordCount)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub Prikaz_TrakeIBrziPristup()
        ' Toggles the toolbar, status bar and quick-access panel from the Prikaz menu, and
        ' collapses and expands the panel.
        InProgramFolder(Sub()
                                       ' UVOZ_UTOKU is set to 0 before the main window is shown.
                                       UVOZ_UTOKU = 0
                                       Dim main As frmMain = Forms.frmMain
                                       main.Show()
                                       ' DoEvents lets the window finish showing before the menu
                                       ' items are clicked.
                                       Application.DoEvents()
                                       main.ToolBarToolStripMenuItem.PerformClick()
                                       Assert.False(main.ToolStrip.Visible)
                                       main.ToolBarToolStripMenuItem.PerformClick()
                                       Assert.True(main.ToolStrip.Visible)
                                       main.StatusBarToolStripMenuItem.PerformClick()
                                       Assert.False(main.StatusStrip.Visible)
                                       main.BrziPristupToolStripMenuItem.PerformClick()
                                       Assert.False(main.GroupBox1.Visible)
                                       main.BrziPristupToolStripMenuItem.PerformClick()
                                       Assert.True(main.GroupBox1.Visible)
                                       ' Label5_Click collapses the quick-access panel to 50
                                       ' pixels and blanks the button texts; a second call
                                       ' restores "Kontni plan" on Button16.
                                       main.Label5_Click(Nothing, Nothing)
                                       Assert.Equal(50, main.GroupBox1.Width)
                                       Assert.Equal("", main.Button16.Text)
                                       main.Label5_Click(Nothing, Nothing)
                                       Assert.Equal("Kontni plan", main.Button16.Text)
                                   End Sub)
    End Sub

End Class
