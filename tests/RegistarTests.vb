''' <summary>
''' Companies and registers: choosing the company, unit and year in the main window, the company
''' register, partners (with their import), postings without a partner, posting document types,
''' program users.
''' </summary>
Public Class RegistarTests
    ''' <summary>
    ''' Opens the Access database with DAO, runs one statement and closes it, so this connection
    ''' does not keep the file open.
    ''' </summary>
    Private Shared Sub Execute(path As String, sql As String)
        Dim db = New DAO.DBEngine().OpenDatabase(path)
        db.Execute(sql)
        db.Close()
    End Sub

    ' A second company as frmFirma saves one (the first one's settings), its folder not made yet.
    Private Shared Sub AddCompany(jib As String, naziv As String, dir As String)
        ' The new row copies the first company read from firme, then overrides JIB, name, schema
        ' path and folder; firme must already hold a company.
        Dim db = New DAO.DBEngine().OpenDatabase(PATH_GLAVNA_BAZA)
        Dim first = db.OpenRecordset("select * from firme")
        Dim values = Enumerable.Range(0, first.Fields.Count).Select(Function(i) first.Fields(i).Value).ToArray()
        Dim rs = db.OpenRecordset("firme")
        rs.AddNew()
        ' Starting at 1 leaves field 0 to the new row itself.
        For i = 1 To values.Length - 1
            rs.Fields(i).Value = values(i)
        Next
        rs.Fields("jib").Value = jib : rs.Fields("naziv").Value = naziv
        ' The schema path and folder are stored as given; the folder itself is not created here.
        rs.Fields("BazaSema").Value = dir & "\seme.mdb" : rs.Fields("DirektorijumFirma").Value = dir
        rs.Update()
        db.Close()
    End Sub

    ' The main window shown, so that the windows it opens as its children open: showing it runs the start,
    ' which stops at the licence check and leaves the data folder's settings as they were (inside InProgramFolder).
    Private Shared Function ShownMain(folder As String) As frmMain
        Dim main As frmMain = Forms.frmMain
        ' PROGRAM_VISEPUTA is cleared before Show, so the start runs with it at 0.
        PROGRAM_VISEPUTA = 0
        main.Show()
        ' appPath is set only after Show, replacing whatever the start left there, so paths later
        ' built from appPath point into the test's data folder.
        appPath = folder
        Return main
    End Function

    ' Works the window of type T once the program shows it and waits for it in a loop of its own.
    Private Shared Sub WhenShown(Of T As Form)(work As Action(Of T))
        ' A WinForms timer ticks on the UI thread, so it keeps firing inside the waiting window's
        ' own message loop; call this before the click that opens the window, because that click
        ' returns only once the window closes.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                ' Nothing is done until the window exists and is visible, so work
                                ' never meets a half-built window.
                                If f Is Nothing OrElse Not f.Visible Then Return
                                ' Stopping first makes work run once, even while it keeps the loop
                                ' busy.
                                tm.Stop()
                                work(f)
                            End Sub
        tm.Start()
    End Sub

    ' An event the user's mouse or keyboard raises on a control (its protected On... method).
    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        ' Finds the non-public instance method of that name on the control's runtime type and
        ' invokes it with the event arguments, raising the event without a real mouse or keyboard.
        c.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ' Pumps the window messages until the condition holds (the program refreshes some grids from timers).
    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        ' Checks every 20 ms for up to ten seconds, letting timer ticks run in between; the
        ' closing assertion fails the test if the condition still does not hold.
        Dim till = Now.AddSeconds(10)
        While Not condition() AndAlso Now < till
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(condition())
    End Sub

    ' A ledger from before vouchers had a type: each voucher gets the type of its own lines.
    <Fact>
    Public Sub OldLedgerGetsEachVoucherTypeFromItsOwnLines()
        Ui.Run(Sub()
                   TestData.NewData()
                   Dim knj = FIRMA_PATH & "/" & POSLOVNA_GODINA & "/knjizenja.mdb"
                   ' Without tipknj, nalozi looks like the old ledger until AzurirajBaze adds the
                   ' column back.
                   Execute(knj, "ALTER TABLE nalozi DROP COLUMN tipknj")
                   Execute(knj, "insert into nalozi (brojnaloga) values ('1')")
                   Execute(knj, "insert into nalozi (brojnaloga) values ('2')")
                   ' Each voucher's single line has a different type, so a mix-up between vouchers
                   ' would show in the result.
                   Execute(knj, "insert into dnevnik (brojnaloga, konto, tipknj) values ('1', '1200', 'AFIK')")
                   Execute(knj, "insert into dnevnik (brojnaloga, konto, tipknj) values ('2', '1200', 'RFIK')")
                   AzurirajBaze(FIRMA_SIFRA, FIRMA_PATH, PUTANJA_SEME_KNIZENJA, POSLOVNA_GODINA)
                   ' Expected rows are the selected fields joined by "|": voucher 1 gets its
                   ' line's AFIK and voucher 2 RFIK.
                   Assert.Equal({"1|AFIK", "2|RFIK"}, Rows(knj, "select brojnaloga, tipknj from nalozi order by brojnaloga"))
               End Sub)
    End Sub

    <Fact>
    Public Sub MainWindowPicksCompanyUnitAndYearAndRemembersTheYear()
        Ui.Run(Sub()
                   Dim folder = TestData.NewData()
                   Dim prev = (CInt(TestData.Godina) - 1).ToString()
                   ' The company began last year: that year's ledger holds a posting whose date still has this year in it.
                   Execute(PATH_GLAVNA_BAZA, "update firme set datumpocetka = '01.01." & prev & "'")
                   Dim firma = folder & "/DATA/" & TestData.FirmaJib
                   IO.Directory.CreateDirectory(firma & "/" & prev)
                   For Each f In {"knjizenja", "partneri", "kontniplan"}
                       ' The previous year's folder gets copies of this year's knjizenja, partneri
                       ' and kontniplan databases.
                       IO.File.Copy(firma & "/" & TestData.Godina & "/" & f & ".mdb", firma & "/" & prev & "/" & f & ".mdb")
                   Next
                   Execute(firma & "/" & prev & "/knjizenja.mdb", "insert into dnevnik (brojnaloga, konto, datumknjizenja, datumdokumenta, duguje) values ('1', '1200', '15.03." & TestData.Godina & "', '15.03." & prev & "', 10)")
                   ' A second company with no folder yet: the start makes its year's databases from the templates.
                   Dim druga = folder & "/DATA/Druga"
                   ' The folder is stored with backslashes, as the program's own paths are.
                   AddCompany("4400000000020", "Druga d.o.o.", druga.Replace("/", "\"))

                   Dim main As frmMain = Forms.frmMain
                   ' DodajFirme fills the company list and, as the checks after it show, also
                   ' makes the missing folder's databases and its seme.mdb.
                   DodajFirme()
                   Assert.Equal({"4400000000020 - Druga d.o.o.", TestData.FirmaJib & " - " & TestData.FirmaNaziv}, main.ComboBox2.Items.Cast(Of String))
                   For Each f In {"/knjizenja.mdb", "/partneri.mdb", "/kontniplan.mdb"}
                       Assert.True(IO.File.Exists(druga & "/" & TestData.Godina & f), f)
                   Next
                   Assert.Contains("korisnik", New DAO.DBEngine().OpenDatabase(druga & "/seme.mdb").TableDefs.Cast(Of DAO.TableDef).Select(Function(t) t.Name))

                   main.ComboBox2.SelectedIndex = 1
                   ' Choosing the test company sets FIRMA_PATH to its folder; slashes are
                   ' normalised on both sides because either may hold mixed ones.
                   Assert.Equal(firma.Replace("/", "\"), FIRMA_PATH.Replace("/", "\"))
                   ' The year list holds this year and the previous one, and the working journal
                   ' file is made in the data folder under the company's JIB and year.
                   Assert.Equal({TestData.Godina, prev}, main.ComboBox1.Items.Cast(Of Object).Select(Function(o) o.ToString()))
                   Assert.True(IO.File.Exists(folder & "/" & TestData.FirmaJib & "_" & TestData.Godina & "_knjizenjaTMP.mdb"))
                   Assert.Equal({TestData.PjJib & " - " & TestData.PjNaziv}, main.ComboBox3.Items.Cast(Of String))
                   ' Choosing the unit sets the unit globals PJ_SIFRA and PJ_MJESTO.
                   main.ComboBox3.SelectedIndex = 0
                   Assert.Equal(TestData.PjJib, PJ_SIFRA)
                   Assert.Equal("Banja Luka", PJ_MJESTO)

                   ' Choosing the previous year sets POSLOVNA_GODINA, and the posting that held
                   ' this year's date now reads 15 March of the previous year.
                   main.ComboBox1.SelectedIndex = 1
                   Assert.Equal(prev, POSLOVNA_GODINA)
                   Assert.Equal({"15.03." & prev}, Rows(firma & "/" & prev & "/knjizenja.mdb", "select datumknjizenja from dnevnik"))
                   ' Remember this year for the company; the other company has only this year.
                   main.CheckBox1.Checked = True
                   ' The remembered year goes into quaviria.ini in the data folder, in the
                   ' company's JIB section under the key PG.
                   Assert.Equal(prev, New IniFile(folder & "\quaviria.ini").GetINISetting(TestData.FirmaJib, "PG"))
                   ' The other company has only this year, so switching to it resets the year and
                   ' points PARTNERI_A at its own partneri.mdb.
                   main.ComboBox2.SelectedIndex = 0
                   Assert.Equal(TestData.Godina, POSLOVNA_GODINA)
                   Assert.Equal((druga & "/" & TestData.Godina & "/partneri.mdb").Replace("/", "\"), PARTNERI_A.Replace("/", "\"))
                   main.ComboBox2.SelectedIndex = 1
                   ' Switching back brings the remembered previous year back from the ini file.
                   Assert.Equal(prev, main.ComboBox1.Text)
                   Assert.Equal(prev, POSLOVNA_GODINA)
               End Sub)
    End Sub

    <Fact>
    Public Sub CompanyRegisterListsRefreshesAndDeletesACompanyWithItsUnits()
        InProgramFolder(Sub()
                   Dim folder = TestData.NewData()
                   ' frmFirme.JIB is shared, so it is cleared before the register opens.
                   frmFirme.JIB = Nothing
                   Dim main = ShownMain(folder)
                   ' RedoToolStripMenuItem opens the company register as a child of the main
                   ' window.
                   main.RedoToolStripMenuItem.PerformClick()
                   Dim reg = main.MdiChildren.OfType(Of frmFirme)().Single()
                   Assert.Equal({TestData.FirmaJib}, reg.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
                   AddCompany("4400000000020", "Druga d.o.o.", folder & "\DATA\Druga")
                   ' Coming back to the register refreshes it.
                   Raise(reg, "OnGotFocus", EventArgs.Empty)
                   Assert.Equal({TestData.FirmaJib, "4400000000020"}, reg.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))

                   ' Clicking the first company's row header shows its units in the second grid.
                   ClickRowHeader(reg.DataGridView1, 0)
                   Assert.Equal({TestData.PjNaziv}, reg.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
                   ' Declining the delete leaves both companies in firme.
                   Ui.Answer = DialogResult.No
                   reg.Button3.PerformClick()
                   Assert.Equal(2, Rows(PATH_GLAVNA_BAZA, "select jib from firme").Count)
                   Ui.Answer = DialogResult.Yes
                   ' Confirming removes the company and leaves poslovnejedinice empty; the grid
                   ' catches up later, hence the wait.
                   reg.Button3.PerformClick()
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("uspjesno izbrisana"))
                   Assert.Equal({"4400000000020"}, Rows(PATH_GLAVNA_BAZA, "select jib from firme"))
                   Assert.Empty(Rows(PATH_GLAVNA_BAZA, "select jib from poslovnejedinice"))
                   WaitFor(Function() reg.DataGridView1.Rows.Count = 1)
               End Sub)
    End Sub

    <Fact>
    Public Sub CompanyIsAddedWithItsYearDatabasesFromTheTemplatesAndEdited()
        InProgramFolder(Sub()
                            Dim folder = TestData.NewData()
                            ' The data folder is taken with forward slashes so the stored paths,
                            ' given the same replacement, compare with it.
                            Dim data = DIR_DATA_FOLDER.Replace("\", "/")
                            frmFirme.JIB = Nothing
                            Dim main = ShownMain(folder)
                            main.RedoToolStripMenuItem.PerformClick()
                            Dim reg = main.MdiChildren.OfType(Of frmFirme)().Single()
                            ' The window's work is queued before Button1 opens it, because the
                            ' click returns only after the window closes; the window's own Button1
                            ' saves the filled fields.
                            WhenShown(Of frmFirma)(Sub(f)
                                                       f.TextBox1.Text = "4400000000030" : f.TextBox2.Text = "400000000030" : f.TextBox3.Text = "Nova firma d.o.o."
                                                       f.TextBox4.Text = "Nova 1" : f.TextBox5.Text = "Sarajevo"
                                                       f.ComboBox3.Text = "Privredna organizacija" : f.ComboBox4.Text = "Veleprodaja"
                                                       f.ComboBox1.Text = "Bosna i Hercegovina" : f.ComboBox2.SelectedItem = "Federacija BiH"
                                                       f.Button1.PerformClick()
                                                   End Sub)
                            reg.Button1.PerformClick()
                            Assert.Contains(Ui.Seen, Function(s) s.Contains("uspjesno dodat"))
                            ' The folder is the company name with dots turned into underscores,
                            ' "Nova firma d.o.o." becoming "Nova firma d_o_o", under the data
                            ' folder.
                            Dim dir = data & "/Nova firma d_o_o"
                            Assert.Equal("Nova firma d.o.o.|Sarajevo|Federacija BiH|" & dir & "/seme.mdb|" & dir,
                                         Rows(PATH_GLAVNA_BAZA, "select naziv, mjesto, entitet, BazaSema, DirektorijumFirma from firme where jib = '4400000000030'").Single().Replace("\", "/"))
                            ' The new company gets this year's three databases and its own
                            ' seme.mdb.
                            For Each f In {TestData.Godina & "/knjizenja.mdb", TestData.Godina & "/partneri.mdb", TestData.Godina & "/kontniplan.mdb", "seme.mdb"}
                                Assert.True(IO.File.Exists(dir & "/" & f), f)
                            Next
                            Assert.Equal(2, reg.DataGridView1.Rows.Count)

                            ' The new company's row is found in the grid by its JIB, and clicking
                            ' its header selects it for Button2.
                            ClickRowHeader(reg.DataGridView1, reg.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "4400000000030").Index)
                            WhenShown(Of frmFirma)(Sub(f)
                                                       Assert.Equal("Nova firma d.o.o.", f.TextBox3.Text)
                                                       f.TextBox4.Text = "Nova 2"
                                                       f.Button1.PerformClick()
                                                   End Sub)
                            ' Button2 edits the selected company: the queued work checks the
                            ' window was filled from it and saves a new address, leaving the place
                            ' as it was.
                            reg.Button2.PerformClick()
                            Assert.Equal({"Nova 2|Sarajevo"}, Rows(PATH_GLAVNA_BAZA, "select adresa, mjesto from firme where jib = '4400000000030'"))
                        End Sub)
    End Sub
    <Fact>
    Public Sub PartnerRegisterAddsEditsFiltersAndDeletesPartnersAndAddsACountry()
        InProgramFolder(Sub()
                            Dim folder = TestData.NewData()
                            Dim main = ShownMain(folder)
                            ' CutToolStripMenuItem opens the partner register as a child of the
                            ' main window.
                            main.CutToolStripMenuItem.PerformClick()
                            Dim p = main.MdiChildren.OfType(Of frmPartneri)().Single()
                            For Each naziv In {"Alfa d.o.o.", "Beta d.o.o."}
                                ' Button3 starts a new partner; the code the form puts in TextBox3
                                ' ends the JIB, so the first partner gets code 1 and
                                ' 4400000000001, the second code 2 and 4400000000002.
                                p.Button3.PerformClick()
                                p.TextBox4.Text = naziv : p.TextBox7.Text = "Banja Luka" : p.ComboBox1.SelectedItem = "Republika Srpska"
                                p.ComboBox2.SelectedItem = "Bosna i Hercegovina" : p.ComboBox3.SelectedIndex = 0 : p.TextBox8.Text = "440000000000" & p.TextBox3.Text
                                p.Button6.PerformClick()
                            Next
                            Assert.Equal({"1|Alfa d.o.o.|Banja Luka|Republika Srpska|4400000000001", "2|Beta d.o.o.|Banja Luka|Republika Srpska|4400000000002"},
                                         Rows(PARTNERI_A, "select sifra, naziv, mjesto, entitet, jib from partneri order by id"))
                            ' The grid is refreshed by a timer, so it is waited for.
                            WaitFor(Function() p.DataGridView1.Rows.Count = 2)

                            ' The filter ignores case: "bet" finds Beta.
                            p.TextBox2.Text = "bet"
                            Assert.Equal({"Beta d.o.o."}, p.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)))
                            ' A filter with no matches leaves the grid empty: edit and delete have no partner to work on.
                            p.TextBox2.Text = "Gama"
                            Assert.Equal(0, p.DataGridView1.Rows.Count)
                            ' Button4 is the edit and Button5 the delete; with no row neither
                            ' shows the edit box nor removes a partner.
                            p.Button4.PerformClick()
                            Assert.False(p.GroupBox1.Visible)
                            p.Button5.PerformClick()
                            Assert.Equal(2, Rows(PARTNERI_A, "select sifra from partneri").Count)
                            ' Button2 clears the filter, bringing both partners back.
                            p.Button2.PerformClick()
                            WaitFor(Function() p.DataGridView1.Rows.Count = 2)

                            p.DataGridView1.CurrentCell = p.DataGridView1.Rows(0).Cells(2)
                            p.Button4.PerformClick()
                            Assert.Equal("Alfa d.o.o.", p.TextBox4.Text)
                            p.TextBox5.Text = "Nova 5"
                            ' A country not in the list is added and chosen for the partner.
                            Ui.OnDialog = Sub(f)
                                              ' The callback types the country into the dialog's
                                              ' only text box and accepts it.
                                              f.Controls.OfType(Of TextBox).Single().Text = "Austrija"
                                              f.AcceptButton.PerformClick()
                                          End Sub
                            p.Button14.PerformClick()
                            Assert.Equal("Austrija", p.ComboBox2.Text)
                            ' Adding the same country again only reports that it exists; drzave
                            ' keeps a single row.
                            p.Button14.PerformClick()
                            Assert.Contains(Ui.Seen, Function(s) s.Contains("postoji"))
                            Assert.Equal({"Austrija"}, Rows(PARTNERI_A, "select naziv from drzave"))
                            p.Button6.PerformClick()
                            ' Beta kept what it was saved with: no address and the country chosen
                            ' when it was added.
                            Assert.Equal({"1|Nova 5|Austrija", "2||Bosna i Hercegovina"}, Rows(PARTNERI_A, "select sifra, adresa, drzava from partneri order by id"))

                            WaitFor(Function() p.DataGridView1.Rows.Count = 2)
                            ' Beta, the second row, is selected and deleted, leaving only code 1.
                            p.DataGridView1.CurrentCell = p.DataGridView1.Rows(1).Cells(2)
                            p.Button5.PerformClick()
                            Assert.Equal({"1"}, Rows(PARTNERI_A, "select sifra from partneri"))
                            ' Saved again from a register opened anew, the partner keeps the country.
                            main.CutToolStripMenuItem.PerformClick()
                            p = main.MdiChildren.OfType(Of frmPartneri)().Single()
                            p.DataGridView1.CurrentCell = p.DataGridView1.Rows(0).Cells(2)
                            p.Button4.PerformClick()
                            p.Button6.PerformClick()
                            Assert.Equal({"1|Nova 5|Austrija"}, Rows(PARTNERI_A, "select sifra, adresa, drzava from partneri"))
                        End Sub)
    End Sub
    <Fact>
    Public Sub PartnersAreImportedFromAnAccessTableAndFromAnExcelSheet()
        InProgramFolder(Sub()
                            Dim folder = TestData.NewData()
                            Dim main = ShownMain(folder)
                            ' A partner already present: the checks after each import show only
                            ' the imported one, so an import replaces the existing partners.
                            Execute(PARTNERI_A, "insert into partneri (sifra, naziv) values ('7', 'Stari d.o.o.')")
                            main.CutToolStripMenuItem.PerformClick()
                            Dim p = main.MdiChildren.OfType(Of frmPartneri)().Single()
                            ' Button8 starts an import; RadioButton1 picks an Access source,
                            ' Button11 lists the file's tables in ComboBox4, and Button9 imports
                            ' the chosen one.
                            p.Button8.PerformClick()
                            ' The samples the register offers (Primer ACCES baze, Primer excel datoteke); the file dialog is left
                            ' unanswered, and the tables or sheets come from the file already named.
                            p.RadioButton1.Checked = True
                            p.TextBox12.Text = folder & "\DATA\Template\partneriprimer.mdb"
                            p.Button11.PerformClick()
                            p.ComboBox4.SelectedItem = "partneri"
                            p.Button9.PerformClick()
                            ' The sample files' single partner, in the field order of the query
                            ' below; rows are compared joined by line feeds.
                            Dim primjer = "1|Primjer d.o.o.|Glavna 1|78000|Banja Luka|Republika Srpska|Bosna i Hercegovina|0 - Registrovani PDV obveznik|4400000000000|400000000000|info@primjer.ba|051000000"
                            Dim fields = "select sifra, naziv, adresa, ptt, mjesto, entitet, drzava, tippartnera, jib, pdv, web, email from partneri"
                            Assert.Equal(primjer, String.Join(vbLf, Rows(PARTNERI_A, fields)))

                            ' The old partner is put back so the Excel import must replace it too.
                            Execute(PARTNERI_A, "insert into partneri (sifra, naziv) values ('7', 'Stari d.o.o.')")
                            p.Button8.PerformClick()
                            p.RadioButton2.Checked = True
                            p.TextBox12.Text = folder & "\DATA\Template\partneriprimer.xls"
                            p.Button11.PerformClick()
                            ' The sheet is listed under its OLE DB name, the sheet name followed
                            ' by "$".
                            Assert.Equal({"partneri$"}, p.ComboBox4.Items.Cast(Of String))
                            p.ComboBox4.SelectedIndex = 0
                            p.Button9.PerformClick()
                            Assert.Equal(primjer, String.Join(vbLf, Rows(PARTNERI_A, fields)))
                            ' Imported once more in the same window, the sheet's partner is there once.
                            p.Button8.PerformClick()
                            p.Button9.PerformClick()
                            Assert.Equal(primjer, String.Join(vbLf, Rows(PARTNERI_A, fields)))
                            ' A table whose name holds a space is read as well.
                            IO.File.Copy(folder & "\DATA\Template\partneriprimer.mdb", folder & "\stari.mdb")
                            ' The new name needs brackets in the SQL because it holds a space.
                            Execute(folder & "\stari.mdb", "alter table partneri rename to [stari partneri]")
                            p.Button8.PerformClick()
                            p.RadioButton1.Checked = True
                            p.TextBox12.Text = folder & "\stari.mdb"
                            p.Button11.PerformClick()
                            p.ComboBox4.SelectedItem = "stari partneri"
                            p.Button9.PerformClick()
                            Assert.Equal(primjer, String.Join(vbLf, Rows(PARTNERI_A, fields)))
                            ' Four imports ran in this test, each reporting completion once.
                            Assert.Equal(4, Ui.Seen.Where(Function(s) s.Contains("Uvoz je gotov")).Count())
                        End Sub)
    End Sub
    <Fact>
    Public Sub PostingsWithoutAPartnerAreGivenANewPartner()
        InProgramFolder(Sub()
                            Dim folder = TestData.NewData()
                            Dim main = ShownMain(folder)
                            Dim knj = FIRMA_PATH & "\" & TestData.Godina & "\knjizenja.mdb"
                            ' Three postings with partner codes '', '0' and '1', none with a
                            ' partner name.
                            For Each r In {"'2010', ''", "'4320', '0'", "'2010', '1'"}
                                Execute(knj, "insert into dnevnik (brojnaloga, nazivdok, brojdok, konto, partnersifra, partnernaziv, duguje, potrazuje) values ('1', 'Faktura', 'F-1', " & r & ", '', 100, 0)")
                            Next
                            ' Choosing the company offers to mend the postings of customers and suppliers that have no partner.
                            main.ComboBox2.SelectedIndex = -1
                            main.ComboBox2.SelectedIndex = 0
                            Assert.Contains(Ui.Seen, Function(s) s.Contains("nedefinisanih partnera"))
                            Dim f = main.MdiChildren.OfType(Of frmNeispravniPartneri)().Single()
                            ' Cell 9 holds the account: the postings coded '' and '0' are listed,
                            ' the one coded '1' is not.
                            Assert.Equal({"2010", "4320"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(9).Value)))

                            ' Dodaj novog partnera: the partner is added in its own window, which closes on saving.
                            f.ToolStripButton1.PerformClick()
                            Dim d = Application.OpenForms.OfType(Of frmDodajPartnera)().Single()
                            ' The add window offers code 1 for the new partner.
                            Assert.Equal("1", d.TextBox3.Text)
                            d.TextBox4.Text = "Beta d.o.o." : d.TextBox7.Text = "Doboj" : d.ComboBox1.SelectedItem = "Republika Srpska"
                            d.ComboBox3.SelectedIndex = 0 : d.TextBox8.Text = "4400000000005" : d.TextBox9.Text = "400000000005"
                            d.Button6.PerformClick()
                            ' Saving closes and disposes the window, which is waited for.
                            WaitFor(Function() d.IsDisposed)

                            ' The partner is looked up from the posting's partner cell and given to the posting.
                            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(5)
                            ' Clicking the first listed posting's partner cell starts the lookup;
                            ' typing in TextBox1 filters it and shows DataGridPart.
                            Raise(f.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(5, 0))
                            f.TextBox1.Text = "Bet"
                            Assert.True(f.DataGridPart.Visible)
                            ' Clicking column 2 of the found partner copies code, name, place,
                            ' entity, JIB, VAT number and type onto that posting only; the others
                            ' keep their codes and no details.
                            Raise(f.DataGridPart, "OnCellContentClick", New DataGridViewCellEventArgs(2, 0))
                            Assert.Equal({"1|Beta d.o.o.|Doboj|Republika Srpska|4400000000005|400000000005|0 - Registrovani PDV obveznik", "0||||||", "1||||||"},
                                         Rows(knj, "select partnersifra, partnernaziv, partnermjesto, partnerentitet, partenrjib, partnerpdv, partnertip from dnevnik order by id"))
                            ' The mended posting leaves the list, leaving the 4320 one.
                            Assert.Equal({"4320"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(9).Value)))
                        End Sub)
    End Sub
    ' The opening balance locks the number, description and dates; another type picked after it opens them again.
    <Fact>
    Public Sub PostingPopupUnlocksFieldsAfterOpeningBalance()
        Ui.Run(Sub()
                   TestData.NewData()
                   Dim pop As frmKnjizenjPOPUP = Forms.frmKnjizenjPOPUP
                   pop.Show(Forms.frmMain)
                   pop.ComboBox1.SelectedIndex = 5
                   Assert.False(pop.TextBox1.Enabled)
                   pop.ComboBox1.SelectedIndex = 0
                   ' All five must come back, the second date picker both visible and enabled.
                   Assert.Equal({True, True, True, True, True}, {pop.TextBox1.Enabled, pop.TextBox7.Enabled, pop.DateTimePicker2.Visible, pop.DateTimePicker2.Enabled, pop.GroupBox11.Visible})
               End Sub)
    End Sub
    <Fact>
    Public Sub PostingPopupEditsItsPartnerInTheAddPartnerWindow()
        Ui.Run(Sub()
                   TestData.NewData()
                   For Each r In {"'1', 'Alfa d.o.o.'", "'2', 'Beta d.o.o.'"}
                       ' Two partners differing only in code and name, both with a country and a
                       ' foreign-company type.
                       Execute(PARTNERI_A, "insert into partneri (sifra, naziv, adresa, ptt, mjesto, entitet, drzava, tippartnera, jib, pdv, web, email) values (" & r & ", 'Stara 1', '74000', 'Doboj', 'Republika Srpska', 'Austrija', '5 - Firma stranac', '', '', '', '')")
                   Next
                   ' The posting popup as the posting form opens it; the partner is typed by its code.
                   Dim pop As frmKnjizenjPOPUP = Forms.frmKnjizenjPOPUP
                   pop.Show(Forms.frmMain)
                   pop.TextBox2.Text = "2"
                   ' Enter in the code box looks the partner up; Label8 then shows the code found.
                   Raise(pop.TextBox2, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                   Assert.Equal("2", pop.Label8.Text)
                   ' Button20 opens the add-partner window filled from the chosen partner, its
                   ' country included.
                   pop.Button20.PerformClick()
                   Dim d = Application.OpenForms.OfType(Of frmDodajPartnera)().Single()
                   Assert.Equal({"2", "Beta d.o.o.", "Austrija"}, {d.TextBox3.Text, d.TextBox4.Text, d.ComboBox2.Text})
                   d.TextBox5.Text = "Nova 9"
                   d.Button6.PerformClick()
                   WaitFor(Function() d.IsDisposed)
                   ' Saving changes only partner 2's address; both keep their country.
                   Assert.Equal({"1|Stara 1|Austrija", "2|Nova 9|Austrija"}, Rows(PARTNERI_A, "select sifra, adresa, drzava from partneri order by id"))
               End Sub)
    End Sub
    <Fact>
    Public Sub DocumentTypesAndTheAccountOrderForManualPostingAreSaved()
        Ui.Run(Sub()
                   TestData.NewData()
                   Dim main As frmMain = Forms.frmMain
                   ' Whatever its name, this menu item opens frmDokumenti, the document types
                   ' window.
                   main.ProvjeraKontnogPlanaToolStripMenuItem.PerformClick()
                   Dim f As frmDokumenti = Forms.frmDokumenti
                   ' 8 incoming, 7 outgoing and 5 other types make the 20 rows of korisnik.
                   Assert.Equal({8, 7, 5}, {f.DataGridULD.Rows.Count, f.DataGridIzlD.Rows.Count, f.DataGridOstD.Rows.Count})
                   ' A new outgoing document: its code follows the last one; it cannot be saved without its names.
                   f.TabControl1.SelectedIndex = 1
                   ' The tab's Click is raised as a user's click would raise it, before ToolNovi
                   ' adds a row to the outgoing grid.
                   Raise(f.TabControl1, "OnClick", EventArgs.Empty)
                   f.ToolNovi.PerformClick()
                   Dim novi = f.DataGridIzlD.Rows(f.DataGridIzlD.Rows.Count - 1)
                   ' The new code follows the last outgoing one as a three-digit string, "018".
                   Assert.Equal("018", novi.Cells(0).Value)
                   f.Spremi.PerformClick()
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("Morate upisati sve podatke"))
                   ' The refused save leaves korisnik at 20 rows.
                   Assert.Equal(20, Rows(PUTANJA_SEME_KNIZENJA, "select idbroj from korisnik").Count)
                   novi.Cells(1).Value = "Izlazna faktura izvoz" : novi.Cells(2).Value = "IFI"
                   f.CheckBox1.Checked = True
                   f.Spremi.PerformClick()
                   ' With CheckBox1 ticked the new type is found both in the company's schema and
                   ' in the template seme.mdb, each now 21 rows; tipulazizlaz 1 marks the outgoing
                   ' tab.
                   For Each db In {PUTANJA_SEME_KNIZENJA, DIR_TEMPLATE_BAZA & "\seme.mdb"}
                       Dim korisnik = Rows(db, "select idbroj, tipulazizlaz, naziv, opis from korisnik order by idbroj")
                       Assert.Equal(21, korisnik.Count)
                       Assert.Contains("018|1|Izlazna faktura izvoz|IFI", korisnik)
                   Next

                   ' The order of accounts offered for manual posting of the new document.
                   ClickRowHeader(f.DataGridIzlD, f.DataGridIzlD.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "018").Index)
                   Assert.True(f.GroupBox1.Visible)
                   For Each r In {New Object() {"2010", True, False}, New Object() {"4700", False, True}}
                       ' Rows.Add raises no edit events, so the end of an edit is raised by hand
                       ' for each new order row.
                       Dim i = f.DataGridRedoslijed.Rows.Add(Nothing, r(0), r(1), r(2))
                       f.DataGridRedoslijed.CurrentCell = f.DataGridRedoslijed.Rows(i).Cells(1)
                       Raise(f.DataGridRedoslijed, "OnCellEndEdit", New DataGridViewCellEventArgs(1, i))
                   Next
                   ' Button3 saves the order under the selected document's code 018, with the
                   ' debit and credit flags as entered.
                   f.Button3.PerformClick()
                   Assert.Equal({"018|2010|True|False", "018|4700|False|True"}, Rows(PUTANJA_SEME_KNIZENJA, "select iddok, konto, duguje, potrazuje from redoslijed order by id"))
                   ' An order edit is kept, under its own document, when another document is picked.
                   Dim n = f.DataGridRedoslijed.Rows.Add(Nothing, "5400", True, False)
                   f.DataGridRedoslijed.CurrentCell = f.DataGridRedoslijed.Rows(n).Cells(1)
                   Raise(f.DataGridRedoslijed, "OnCellEndEdit", New DataGridViewCellEventArgs(1, n))
                   ' Picking another document's row saves the pending order row under 018 first.
                   ClickRowHeader(f.DataGridIzlD, 0)
                   Assert.Equal({"018|2010|True|False", "018|4700|False|True", "018|5400|True|False"}, Rows(PUTANJA_SEME_KNIZENJA, "select iddok, konto, duguje, potrazuje from redoslijed order by id"))
               End Sub)
    End Sub
    ' Outgoing and other document types are loaded and kept by a save when there are no incoming ones.
    <Fact>
    Public Sub DocumentTypesWithoutIncomingOnesAreKept()
        Ui.Run(Sub()
                   TestData.NewData()
                   ' tipulazizlaz 0 marks incoming types, so none is left.
                   Execute(PUTANJA_SEME_KNIZENJA, "delete from korisnik where tipulazizlaz = 0")
                   Dim main As frmMain = Forms.frmMain
                   main.ProvjeraKontnogPlanaToolStripMenuItem.PerformClick()
                   Dim f As frmDokumenti = Forms.frmDokumenti
                   Assert.Equal({0, 7, 5}, {f.DataGridULD.Rows.Count, f.DataGridIzlD.Rows.Count, f.DataGridOstD.Rows.Count})
                   f.Spremi.PerformClick()
                   ' The save keeps the 12 remaining types, 7 outgoing and 5 other.
                   Assert.Equal(12, Rows(PUTANJA_SEME_KNIZENJA, "select idbroj from korisnik").Count)
               End Sub)
    End Sub
    <Fact>
    Public Sub ProgramUserIsAddedWithAUserNameNotInUse()
        Ui.Run(Sub()
                   Dim folder = TestData.NewData()
                   ' An existing user, level 1, whose user name the new user first tries to take.
                   Execute(folder & "\quaviria.mdb", "insert into administratori (imeiprezime, korisnickoime, lozinka, nivo) values ('Ana Anić', 'ana', 'tajna', 1)")
                   Dim main As frmMain = Forms.frmMain
                   main.DodajKorisnikaToolStripMenuItem.PerformClick()
                   Dim d As frmDodajKorisnika = Forms.frmDodajKorisnika
                   d.TextBox1.Text = "Ivo Ivić" : d.TextBox2.Text = "ana" : d.TextBox3.Text = "lozinka"
                   ' Saving without a level only asks for one.
                   d.Button1.PerformClick()
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("nivo korisnika"))
                   ' Index 1 of the level list is stored as level 2.
                   d.ComboBox1.SelectedIndex = 1
                   ' Leaving the user name box tells that the name is in use.
                   Raise(d.TextBox2, "OnLostFocus", EventArgs.Empty)
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("već koristi"))
                   d.TextBox2.Text = "ivo"
                   d.Button1.PerformClick()
                   ' A successful save closes and disposes the window, and the new user follows
                   ' the existing one with level 2.
                   Assert.True(d.IsDisposed)
                   Assert.Equal({"Ana Anić|ana|tajna|1", "Ivo Ivić|ivo|lozinka|2"}, Rows(folder & "\quaviria.mdb", "select imeiprezime, korisnickoime, lozinka, nivo from administratori order by id"))
               End Sub)
    End Sub
End Class
