''' <summary>
''' Posting vouchers: frmKnjizenje, its panels and windows, driven through the program's own forms on
''' the test company (TestData), then the rules the posting rests on.
''' </summary>
Public Class KnjizenjeTests
    ' The test company with the year's work file as the main window makes it, and the main window shown
    ' without its start (Load), so that the posting form opens in it.
    Private Shared Sub Firma()
        ' TestData.NewData gives the test a fresh company. Uredjivanje_Stavke is shared program
        ' state, so it is set back to 0 here; an edit mode left over from an earlier test would
        ' otherwise carry into this one.
        TestData.NewData()
        Uredjivanje_Stavke = 0
        ' The year's work file and tables, as choosing the year makes them.
        KreirajTabele(FIRMA_SIFRA, FIRMA_PATH, PUTANJA_SEME_KNIZENJA, POSLOVNA_GODINA)
        Dim main = TestData.MainWindow()
        ' The business-unit list gets the test company's only unit, as its code and name joined by
        ' " - ". Selecting index 0 makes that unit the chosen one before any posting form is
        ' opened.
        main.ComboBox3.Items.Add(TestData.PjJib & " - " & TestData.PjNaziv)
        main.ComboBox3.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The work file holds the vouchers in preparation. It sits in the program folder, one per
    ''' company code and business year, apart from the posted book. Each call opens it anew and
    ''' returns a Database object of its own.
    ''' </summary>
    Private Shared Function Tmp() As DAO.Database
        Return New DAO.DBEngine().OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
    End Function

    ''' <summary>
    ''' The posted book of the chosen year lives under the company folder. The tests read it to
    ''' check what posting wrote, and write to it to set up vouchers that are already posted.
    ''' </summary>
    Private Shared Function Knj() As DAO.Database
        Return New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
    End Function

    ' The rows of a query, each as its fields joined by spaces (amounts with two decimals).
    Private Shared Function Redovi(db As DAO.Database, sql As String) As List(Of String)
        ' The separator passed on is one space. So "2 1330 100.00 0.00" reads as the voucher
        ' number, account, debit and credit of one row, in the order the query selects them.
        Return Rows(db, sql, " ")
    End Function

    ' Lines of a voucher (konto, duguje, potrazuje) written into a dnevnik as the posting jobs write them.
    Private Shared Sub Linije(db As DAO.Database, broj As String, ParamArray l()() As Object)
        ' The lines are appended to the dnevnik table of whichever database is passed in. That is
        ' the work file for vouchers in preparation, or a year's book for posted ones.
        Dim rs = db.OpenRecordset("dnevnik")
        For Each x In l
            rs.AddNew()
            ' Every line of one call gets the same company, unit, year, document type 01 and
            ' number F-1. Only the account and the amounts differ between lines.
            rs.Fields("brojnaloga").Value = broj : rs.Fields("sifrafirme").Value = FIRMA_SIFRA : rs.Fields("sifrapj").Value = PJ_SIFRA
            rs.Fields("poslovnagodina").Value = POSLOVNA_GODINA : rs.Fields("tipdok").Value = "01" : rs.Fields("brojdok").Value = "F-1"
            rs.Fields("tipdokuino").Value = "0"
            For Each d In {"datumknjizenja", "datumdokumenta", "datumprijema"}
                rs.Fields(d).Value = "15.03." & POSLOVNA_GODINA
            Next
            ' Each entry of l is one line, given as {account, debit, credit}. The saldo below is
            ' debit minus credit, so {"4320", 0D, 117D} stores a saldo of -117.
            rs.Fields("konto").Value = x(0) : rs.Fields("duguje").Value = x(1) : rs.Fields("potrazuje").Value = x(2)
            ' The VAT period is month 03 followed by the last two digits of the year, which
            ' matches the March dates above. SchemeBasedPosting reads this field back to open the
            ' books of that month.
            rs.Fields("saldo").Value = x(1) - x(2) : rs.Fields("nazivdok").Value = "UFR" : rs.Fields("epdvporeski").Value = "03-" & Strings.Right(POSLOVNA_GODINA, 2)
            rs.Update()
        Next
        ' The database passed in is closed here. A caller must therefore open it again to use it
        ' afterwards, as ClosedYearBlocksNewVouchers does before its update.
        db.Close()
    End Sub

    ' A new voucher from the main window, the form then showing the lines put into its work file.
    Private Shared Function NoviNalog(ParamArray l()() As Object) As frmKnjizenje
        Dim main As frmMain = Forms.frmMain
        ' The main window's New item opens frmKnjizenje for a fresh voucher. Given lines are
        ' written only after the form is open, because NoviNalogPrazniNalogUPripremi expects a new
        ' voucher to leave the work file empty.
        main.NoviToolStripMenuItem_Click(Nothing, Nothing)
        Dim k As frmKnjizenje = Forms.frmKnjizenje
        If l.Length > 0 Then
            Linije(Tmp(), "U PRIPREMI", l)
            ' Timer1 is switched on once the lines are in the file. The callers then expect those
            ' lines in DataGridView2, so Pump must run before any assertion looks at the grid.
            k.Timer1.Enabled = True
        End If
        ' Pump runs before the form is returned, so that whatever the click and the timer set off
        ' has happened by the time the caller checks the form.
        Pump()
        Return k
    End Function

    ' The program's own question dialog answered with its first button (Da) or its second (Ne).
    Private Shared Sub Odgovor(da As Boolean)
        ' The handler replaces any earlier Ui.OnDialog and stays until it is set again, so one
        ' call answers every program MessageBox that follows. Each label text goes into Ui.Seen,
        ' which the tests search for the messages they expect.
        Ui.OnDialog = Sub(f)
                          If TypeOf f Is Global.quaviria.MessageBox Then
                              Dim m As Global.quaviria.MessageBox = f
                              Ui.Seen.Add(m.Label1.Text)
                              If da Then m.Button1.PerformClick() Else m.Button2.PerformClick()
                          Else
                              ' Any other dialog is closed without an answer, so a window the test
                              ' does not handle cannot block it.
                              f.Close()
                          End If
                      End Sub
    End Sub

    ' A key pressed in one of the form's controls, or focus leaving it, as the user gives them.
    Private Shared Sub Tipka(c As Control, k As Keys)
        ' OnKeyDown is protected on Control, so it is reached through reflection. The call runs
        ' the control's KeyDown handlers as a real key press would, without the control needing
        ' focus.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub

    Private Shared Sub Napusti(c As Control)
        ' OnLostFocus is raised the same way, running the control's LostFocus handlers. The tests
        ' expect the form's amounts to be recomputed after it, and calling it twice checks that a
        ' second leave changes nothing.
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' A click on a grid's cell, text typed into the cell and a character typed into its editing
    ' control, and Tab in the grid, as the user gives them.
    Private Shared Sub Upisi(g As DataGridView, tekst As String)
        ' EditingControl exists only while a cell is being edited. The current cell must therefore
        ' be set and editable before Upisi is called, or the assignment below has no control to
        ' write to.
        g.BeginEdit(True)
        g.EditingControl.Text = tekst
    End Sub

    Private Shared Sub Slovo(g As DataGridView, c As Char)
        ' The character goes to the editing control's OnKeyPress. This needs the grid to be in
        ' edit mode already, as PartnerLookUpInEveryLineOfTheGrid sets up with BeginEdit.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.EditingControl, {New KeyPressEventArgs(c)})
    End Sub

    Private Shared Sub Tab(g As DataGridView)
        ' ProcessDialogKey with Tab moves the current cell onward, as Tab does for a user.
        ' SemiAutomaticAccountsPickedFromTheList uses it to reach the credit cell before typing
        ' 117.
        GetType(DataGridView).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {Keys.Tab})
    End Sub

    ' A supplier in the company's partner register.
    Private Shared Sub Partner()
        ' The tests later type code 100 into TextBox7, TextBox15 and the partner edit window to
        ' find this supplier, and its place is what Label59 is expected to show.
        Dim db = New DAO.DBEngine().OpenDatabase(PARTNERI_A)
        Dim rs = db.OpenRecordset("partneri")
        rs.AddNew()
        rs.Fields("sifra").Value = "100" : rs.Fields("naziv").Value = "Dobavljac d.o.o." : rs.Fields("mjesto").Value = "Doboj"
        rs.Fields("entitet").Value = "Republika Srpska" : rs.Fields("tippartnera").Value = "0 - Registrovani PDV obveznik"
        rs.Fields("jib").Value = "4400000000009" : rs.Fields("pdv").Value = "400000000009"
        rs.Update()
        db.Close()
    End Sub

    ' The header of a posted voucher.
    Private Shared Sub Zaglavlje(broj As String, opis As String, iznos As Decimal)
        ' Only the nalozi header is written here, with equal debit and credit and both dates
        ' filled in; the lines go in separately through Linije. BalanceAndNumberingRules relies on
        ' the header's number counting toward the next voucher number.
        Dim db = Knj()
        Dim rs = db.OpenRecordset("nalozi")
        rs.AddNew()
        rs.Fields("brojnaloga").Value = broj : rs.Fields("opisnaloga").Value = opis
        rs.Fields("datumotvaranja").Value = "15.03." & POSLOVNA_GODINA : rs.Fields("datumzatvaranja").Value = "15.03." & POSLOVNA_GODINA
        rs.Fields("duguje").Value = iznos : rs.Fields("potrazuje").Value = iznos : rs.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rs.Update()
        db.Close()
    End Sub

    <Fact>
    Public Sub NoviNalogPrazniNalogUPripremi()
        Ui.Run(Sub()
                   Firma()
                   ' Lines of 100 against 100 are left in the work file before the new voucher is
                   ' opened. Opening it must warn that they were not posted and then empty the
                   ' work file.
                   Linije(Tmp(), "U PRIPREMI", {"1330", 100D, 0D}, {"4320", 0D, 100D})
                   Dim k = NoviNalog()
                   Assert.True(k.Visible)
                   Assert.Equal("U PRIPREMI", k.Label3.Text)
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("Nalog nije proknjižen"))
                   Assert.Empty(Redovi(Tmp(), "select konto from dnevnik"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ZakljucenjeNalogaUpisujeGaUKnjigu()
        Ui.Run(Sub()
                   Firma()
                   ' The three lines balance: 100 + 17 debit against 117 credit. That is why
                   ' Label39 is expected to show 0,00 before posting.
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D})
                   Assert.Equal(3, k.DataGridView2.Rows.Count)
                   Assert.Equal("0,00", k.Label39.Text)
                   k.TextBox6.Text = "Ulazne fakture"
                   ' The posting question is answered Da before Button3_Click, the handler that
                   ' closes the voucher, is called directly with no sender.
                   Odgovor(True)
                   k.Button3_Click(Nothing, Nothing)
                   Pump()
                   ' The year's first posted voucher is expected as number 2 on every line. Its
                   ' header sums both sides to 117.00, leaving a saldo of 0.00.
                   Assert.Equal({"2 1330 100.00 0.00", "2 2700 17.00 0.00", "2 4320 0.00 117.00"}, Redovi(Knj(), "select brojnaloga, konto, duguje, potrazuje from dnevnik order by id"))
                   Assert.Equal({"2 Ulazne fakture 117.00 117.00 0.00"}, Redovi(Knj(), "select brojnaloga, opisnaloga, duguje, potrazuje, saldo from nalozi"))
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("MessageBox"))
                   ' The form starts the next voucher.
                   Assert.Empty(Redovi(Tmp(), "select konto from dnevnik"))
               End Sub)
    End Sub
    <Fact>
    Public Sub ReopenVoucherInPreparation()
        Ui.Run(Sub()
                   Firma()
                   ' These are a customer's invoice lines: 2010 debit 117 against 4700 for 17 and
                   ' 6120 for 100 on the credit side. ToolStripButton1 on the main window reopens
                   ' what is in preparation.
                   Linije(Tmp(), "U PRIPREMI", {"2010", 117D, 0D}, {"4700", 0D, 17D}, {"6120", 0D, 100D})
                   Dim main As frmMain = Forms.frmMain
                   main.ToolStripButton1_Click(Nothing, Nothing)
                   Pump()
                   Dim k As frmKnjizenje = Forms.frmKnjizenje
                   Assert.Equal(3, k.DataGridView2.Rows.Count)
                   ' Label18 holds the debit sum, 117,00, and reopening leaves all three lines in
                   ' the work file.
                   Assert.Equal("117,00", k.Label18.Text)
                   Assert.Equal(3, Redovi(Tmp(), "select konto from dnevnik").Count)
                   ' The customer's invoice: its net, output VAT (on the credit side) and gross.
                   Assert.Equal({"100,00", "17,00", "117,00"}, {k.Label62.Text, k.Label55.Text, k.Label61.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenPostedVoucher()
        Ui.Run(Sub()
                   Firma()
                   ' Voucher 2 is set up as posted, with its lines and header. ToolStripButton16
                   ' opens frmOtvaranjeNaloga, whose first row shows the description in column 1,
                   ' and Button1 there opens that voucher.
                   Linije(Knj(), "2", {"1330", 100D, 0D}, {"4320", 0D, 100D})
                   Zaglavlje("2", "Ulaz robe", 100D)
                   Dim k = NoviNalog()
                   k.ToolStripButton16.PerformClick()
                   Dim o As frmOtvaranjeNaloga = Forms.frmOtvaranjeNaloga
                   Assert.Equal("Ulaz robe", o.DataGridView1.Rows(0).Cells(1).Value)
                   o.Button1.PerformClick()
                   Pump()
                   ' The form is taken again from Forms.frmKnjizenje after the pump, so the
                   ' assertions look at the form that now holds the opened voucher.
                   k = Forms.frmKnjizenje
                   Assert.Equal("NALOG JE ZAKLJUČEN", k.LabelStatus.Text)
                   Assert.Equal("2", k.Label3.Text)
                   ' Opening copies the posted lines and header into the work file. They keep
                   ' number 2 and the header's closing date.
                   Assert.Equal({"2 1330 100.00 0.00", "2 4320 0.00 100.00"}, Redovi(Tmp(), "select brojnaloga, konto, duguje, potrazuje from dnevnik order by id"))
                   Assert.Equal({"2 15.03." & POSLOVNA_GODINA}, Redovi(Tmp(), "select brojnaloga, datumzatvaranja from nalozi"))
               End Sub)
    End Sub

    <Fact>
    Public Sub SchemeBasedPosting()
        Ui.Run(Sub()
                   Firma()
                   Partner()
                   ' The scheme of incoming invoices as the scheme window makes and saves it.
                   Dim s As frmSema = Forms.frmSema
                   s.Show()
                   ' The new scheme is set up through the scheme window's own lists and saved with
                   ' SpremiToolStripMenuItem. The posting panel later reads it from the scheme
                   ' database.
                   s.NovaToolStripMenuItem.PerformClick()
                   s.ComboVrstaDok.SelectedIndex = 2
                   s.ComboBox2.SelectedItem = "Veleprodaja" : s.ComboBox3.SelectedItem = "Bosna i Hercegovina"
                   s.ComboBox4.SelectedItem = "Republika Srpska" : s.ComboBox5.SelectedItem = "Privredna organizacija"
                   s.Button8.PerformClick()
                   ' Each scheme row holds the account, the debit source, the credit source and
                   ' UFR. Net and VAT go on the debit side, gross on the credit side, and "0"
                   ' leaves a side empty.
                   For Each r In {({"1330", "Iznos bez PDV sa fakture", "0"}), ({"2700", "Iznos PDV sa fakture", "0"}), ({"4320", "0", "Iznos sa PDV sa fakture"})}
                       s.DataGridView1.Rows.Add(r(0), r(1), r(2), "UFR", "", "", "")
                   Next
                   s.SpremiToolStripMenuItem.PerformClick()
                   s.Close()
                   Dim k = NoviNalog()
                   ' PerformClick on a tool strip item does nothing unless the item is enabled and
                   ' available. Each hidden toolbar button in these tests is therefore made
                   ' visible before it is clicked.
                   k.ToolStripButton1.Visible = True
                   k.ToolStripButton1.PerformClick()
                   Assert.True(k.Panel1.Visible)
                   k.ComboA1.SelectedIndex = 1
                   k.TextBox7.Text = "100"
                   ' Enter in the partner code box looks up partner 100 and puts its place into
                   ' Label59.
                   Tipka(k.TextBox7, Keys.Enter)
                   Assert.Equal("Doboj", k.Label59.Text)
                   k.TextBox10.Text = "F-15"
                   k.CheckBox1.Checked = True
                   k.TextBox1.Text = "120,50"
                   Napusti(k.TextBox1)
                   ' The gross follows the net: 120,50 plus 17 % is 140,985, shown rounded as
                   ' 140,99. The VAT line then carries the difference, 140,99 - 120,50 = 20,49.
                   Assert.Equal("140,99", k.TextBox3.Text)
                   ' Button4 writes the scheme's three lines into the work file. They carry
                   ' document type 01, number F-15 and partner 100.
                   k.Button4.PerformClick()
                   Pump()
                   ' The VAT line carries the net as its base.
                   Assert.Equal({"01 F-15 1330 120.50 0.00 100 0.00", "01 F-15 2700 20.49 0.00 100 120.50", "01 F-15 4320 0.00 140.99 100 0.00"},
                                Redovi(Tmp(), "select tipdok, brojdok, konto, duguje, potrazuje, partnersifra, osnovicapdv from dnevnik order by id"))
                   Assert.Equal(3, k.DataGridView2.Rows.Count)
                   ' Posted, the invoice is one row of its month's KUF and of the eKUF, with its supplier, net and gross
                   ' (not the net of 17 % that the VAT alone gives, 120,53).
                   k.TextBox6.Text = "Ulazne fakture"
                   Odgovor(True)
                   k.Button3_Click(Nothing, Nothing)
                   Pump()
                   ' NewEpdv and OpenBooks belong to KufKifTests. The books are opened for the VAT
                   ' period stored on the first posted line, so the KUF shown is that line's
                   ' month.
                   KufKifTests.NewEpdv()
                   Dim kuf = KufKifTests.OpenBooks(Redovi(Knj(), "select epdvporeski from dnevnik")(0))
                   ' Cells 5, 7, 8 and 9 are the supplier's name, net, VAT and gross. Each amount
                   ' is formatted with two decimals after a space, so the row reads as one string.
                   Assert.Equal({"Dobavljac d.o.o. 120,50 20,49 140,99"}, kuf.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(5).Value & Format(r.Cells(7).Value, " 0.00") & Format(r.Cells(8).Value, " 0.00") & Format(r.Cells(9).Value, " 0.00")))
                   ' Button1 of the books window writes the eKUF. Its net and gross are then read
                   ' from FIRMA_BAZA_EPDV.
                   kuf.Button1.PerformClick()
                   Assert.Equal({"120.50 140.99"}, Rows(New DAO.DBEngine().OpenDatabase(FIRMA_BAZA_EPDV), "select iznosbezpdv, iznossapdv from ekuf", " "))
               End Sub)
    End Sub

    <Fact>
    Public Sub SemiAutomaticPostingThroughTheTable()
        Ui.Run(Sub()
                   Firma()
                   Partner()
                   Dim k = NoviNalog()
                   k.ToolStripButton3.Visible = True
                   k.ToolStripButton3.PerformClick()
                   Assert.True(k.Panel2.Visible)
                   ' An output invoice, its number and the partner: the customers' account is proposed.
                   k.Combo2.Focus()
                   k.Combo2.SelectedIndex = 1
                   Tipka(k.Combo2, Keys.Enter)
                   k.TextBox20.Text = "F-20"
                   Tipka(k.TextBox20, Keys.Enter)
                   k.TextBox15.Focus()
                   k.TextBox15.Text = "100"
                   Tipka(k.TextBox15, Keys.Enter)
                   ' Looking up partner 100 fills TextBox16 with its name. The expected lines show
                   ' the customers' account 2010 proposed for the first line of the grid.
                   Assert.Equal("Dobavljac d.o.o.", k.TextBox16.Text)
                   ' Its amount; the output VAT proposed on the next line; the revenue.
                   Dim g = k.DataGridView4
                   ' In DataGridView4, column 0 holds the account and column 2 the credit. 117
                   ' goes into the proposed first line, and 17 into the second line's credit.
                   Upisi(g, "117") : Tab(g)
                   ClickCell(g, 1, 2) : Upisi(g, "17") : Tab(g)
                   ' Typing 60 into the third line's account cell must open the DataGridKonto list
                   ' before the full account 6120 is entered.
                   ClickCellWindow(g, 2, 0) : TypeKeys(g, "60")
                   Assert.True(k.DataGridKonto.Visible)
                   Upisi(g, "6120") : Tab(g)
                   ClickCell(g, 2, 2) : Upisi(g, "100") : Tab(g)
                   ' Button17 posts the grid into the work file. The three lines balance: 117
                   ' debit against 17 + 100 credit.
                   k.Button17.PerformClick()
                   Pump()
                   Assert.Equal({"11 F-20 2010 117.00 0.00", "11 F-20 4700 0.00 17.00", "11 F-20 6120 0.00 100.00"},
                                Redovi(Tmp(), "select tipdok, brojdok, konto, duguje, potrazuje from dnevnik order by id"))
               End Sub)
    End Sub

    ' The amounts of scheme posting follow each typed amount once: an amount in euros is converted once
    ' however often it is left, a flat-rate partner's total and VAT follow the net, and Enter in the
    ' other amount adds it to the total once.
    <Fact>
    Public Sub SchemeAmountsFollowEachTypedAmountOnce()
        Ui.Run(Sub()
                   Firma()
                   ' A minimal scheme, document 01 with account 1330, goes straight into the
                   ' scheme database, so the scheme panel has something to work with.
                   Call New DAO.DBEngine().OpenDatabase(PUTANJA_SEME_KNIZENJA).Execute("insert into sema (dokument, konto) values ('01', '1330')")
                   Dim k = NoviNalog()
                   k.ToolStripButton1.Visible = True
                   k.ToolStripButton1.PerformClick()
                   ' KURS_EUR and PARTNER_TIP are shared program state, set directly here. A rate
                   ' of 2 makes any second conversion easy to see.
                   KURS_EUR = 2D : PARTNER_TIP = "3 - Poljoprivrednik"
                   k.CheckBox1.Checked = True : k.CheckBox6.Checked = True
                   ' 50 euros at rate 2 must read 100,00 after two leaves; a second conversion
                   ' would give 200,00. The flat-rate amount 5,00 is 5 % of 100, the total is
                   ' 105,00, and TextBox8 repeats the 5,00.
                   k.TextBox1.Focus() : k.TextBox1.Text = "" : TypeKeys(k.TextBox1, "50")
                   Napusti(k.TextBox1) : Napusti(k.TextBox1)
                   Assert.Equal({"100,00", "5,00", "105,00", "5,00"}, {k.TextBox1.Text, k.TextBox2.Text, k.TextBox3.Text, k.TextBox8.Text})
                   k.TextBox12.Focus() : k.TextBox12.Text = "" : TypeKeys(k.TextBox12, "7")
                   ' Two Enter presses with 7 in TextBox12 must add it once: 105 + 7 = 112, not
                   ' 119.
                   Tipka(k.TextBox12, Keys.Enter) : Tipka(k.TextBox12, Keys.Enter)
                   Assert.Equal("112,00", k.TextBox3.Text)
               End Sub)
    End Sub

    ' Other documents in semi-automatic posting: accounts typed as first digits into the new line and
    ' picked with a click in the list land in their own lines and are posted with them.
    <Fact>
    Public Sub SemiAutomaticAccountsPickedFromTheList()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog()
                   k.ToolStripButton3.Visible = True
                   k.ToolStripButton3.PerformClick()
                   k.Combo3.Focus()
                   k.Combo3.SelectedIndex = 3 ' Troskovi
                   Tipka(k.Combo3, Keys.Enter)
                   k.TextBox20.Text = "T-1"
                   Tipka(k.TextBox20, Keys.Enter)
                   Dim g = k.DataGridView4
                   ' Each account and its amount, the credit after a Tab.
                   For Each l In {({"133", "100"}), ({"270", "17"}), ({"432", vbTab & "117"})}
                       ' The new row's account cell is clicked and the first digits typed. The
                       ' list row whose code is those digits plus 0 is then clicked, so for
                       ' example 133 picks 1330.
                       ClickCellWindow(g, g.NewRowIndex, 0) : TypeKeys(g, l(0))
                       ClickCellWindow(k.DataGridKonto, k.DataGridKonto.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = l(0) & "0").Index, 0)
                       ' Only the third entry starts with a tab. Tab moves to the credit cell
                       ' first, and Trim keeps the tab out of the typed text.
                       If l(1).StartsWith(vbTab) Then Tab(g)
                       TypeKeys(g, l(1).Trim())
                   Next
                   ' A last click on the new row leaves the third line, so its amount is committed
                   ' before Button17 posts.
                   ClickCellWindow(g, g.NewRowIndex, 0)
                   k.Button17.PerformClick()
                   Pump()
                   ' The chosen type is expected as 23 on every line. 100 + 17 debit balance the
                   ' 117 credit.
                   Assert.Equal({"23 T-1 1330 100.00 0.00", "23 T-1 2700 17.00 0.00", "23 T-1 4320 0.00 117.00"},
                                Redovi(Tmp(), "select tipdok, brojdok, konto, duguje, potrazuje from dnevnik order by id"))
               End Sub)
    End Sub

    ' Lines typed into the grid, each next one started with Enter: saved, opened again in the pop-up,
    ' posted, then found in the KUF and, without a partner, by the partner check.
    <Fact>
    Public Sub ManualPostingInTheGrid()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog()
                   k.ToolStripButton2.Visible = True
                   k.ToolStripButton2.PerformClick()
                   ' period is the current month as MM-yy. Both the grid's VAT period cell and the
                   ' KUF opened later use this form.
                   Dim g = k.DataGridView2, period = Format(Now, "MM-yy")
                   Dim r = g.CurrentRow
                   ' The DataGridView2 columns used here are: 5 document type, 6 number, 8, 9 and
                   ' 12 partner code, name and JIB, 18 account, 19 debit, 20 credit, and 38 VAT
                   ' period.
                   r.Cells(5).Value = "01" : r.Cells(6).Value = "F-30" : r.Cells(38).Value = period
                   r.Cells(8).Value = "100" : r.Cells(9).Value = "Dobavljac d.o.o." : r.Cells(12).Value = "4400000000009"
                   For Each l In {({"4320", 0D, 117D}), ({"2700", 17D, 0D}), ({"1330", 50D, 0D}), ({"2010", 50D, 0D})}
                       ' Enter is sent as a character through the grid's OnKeyPress to start a new
                       ' line before each account after the first. The first account goes into the
                       ' current row.
                       If l(0) <> "4320" Then GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New KeyPressEventArgs(ChrW(Keys.Enter))})
                       ' The amounts balance: 17 + 50 + 50 debit equals the 117 credit on 4320.
                       g.CurrentRow.Cells(18).Value = l(0) : g.CurrentRow.Cells(19).Value = l(1) : g.CurrentRow.Cells(20).Value = l(2)
                   Next
                   g.Rows(1).Cells(38).Value = period
                   ' Lines typed and not yet saved (their empty fields too) do not count as saved.
                   Assert.Equal(0, k.NalogSpremljenPrivremeno())
                   ' The question raised while saving is answered with its second button. The
                   ' message must still say the voucher was saved temporarily, and
                   ' NalogSpremljenPrivremeno then gives 1.
                   Odgovor(False)
                   k.ToolStripButton7.PerformClick()
                   Pump()
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("privremeno spremljen"))
                   Assert.Equal(1, k.NalogSpremljenPrivremeno())
                   ' All four lines are expected with 01 and F-30, even though only the first line
                   ' had them typed.
                   Assert.Equal({"U PRIPREMI 01 F-30 4320 0.00 117.00", "U PRIPREMI 01 F-30 2700 17.00 0.00", "U PRIPREMI 01 F-30 1330 50.00 0.00", "U PRIPREMI 01 F-30 2010 50.00 0.00"},
                                Redovi(Tmp(), "select brojnaloga, tipdok, brojdok, konto, duguje, potrazuje from dnevnik order by id"))
                   ' Clicking row 1's account cell makes the 2700 line current. ToolStripButton25
                   ' then opens that line in frmKnjizenjPOPUP.
                   ClickCell(g, 1, 18)
                   k.ToolStripButton25.Visible = True
                   k.ToolStripButton25.PerformClick()
                   Assert.Equal("2700", CType(Forms.frmKnjizenjPOPUP, frmKnjizenjPOPUP).Label23.Text)
                   CType(Forms.frmKnjizenjPOPUP, frmKnjizenjPOPUP).Close()
                   k.TextBox6.Text = "Ulazne fakture"
                   Odgovor(True)
                   k.Button3_Click(Nothing, Nothing)
                   Pump()
                   ' Column 6 of the books grid holds the document number, so F-30 must appear
                   ' among the KUF rows.
                   Assert.Contains("F-30", KufKifTests.OpenBooks(period).DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(6).Value)))
                   Dim n As frmNeispravniPartneri = Forms.frmNeispravniPartneri
                   n.Show()
                   ' Column 9 of the partner check holds the account. Only the 2010 line is
                   ' expected there.
                   Assert.Equal({"2010"}, n.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(9).Value)))
               End Sub)
    End Sub

    ' Grid posting's look-ups with the keys and clicks of a user: a partner found by part of its name
    ' after one click on its cell and picked, an account picked from its list, and the next look-up.
    <Fact>
    Public Sub GridLookUpsAnswerTheUsersKeysAndClicks()
        Ui.Run(Sub()
                   Firma()
                   Partner()
                   ' POMOC_KONTO is shared state. It is set back to 0 in Finally, so a failed
                   ' assertion does not leave the account help switched on for later tests.
                   POMOC_KONTO = 1
                   Try
                       Dim k = NoviNalog()
                       k.ToolStripButton2.Visible = True
                       k.ToolStripButton2.PerformClick()
                       Dim g = k.DataGridView2
                       ' One click on the partner cell, then part of the name typed, opens
                       ' DataGridPart. Clicking row 0 there puts the partner's name into the line.
                       ClickCellWindow(g, 0, 9) : TypeKeys(k, "Dob")
                       ClickCellWindow(k.DataGridPart, 0, 2)
                       Assert.Equal("Dobavljac d.o.o.", g.Rows(0).Cells(9).Value)
                       ' Typing 270 lists matching accounts, and row 1 of DataGridKonto is
                       ' expected to give 2700. The third look-up checks that the list opens again
                       ' after a pick.
                       ClickCellWindow(g, 0, 18) : TypeKeys(k, "270")
                       ClickCellWindow(k.DataGridKonto, 1, 0)
                       Assert.Equal("2700", g.Rows(0).Cells(18).Value)
                       ClickCellWindow(g, 0, 18) : TypeKeys(k, "133")
                       Assert.True(k.DataGridKonto.Visible)
                   Finally
                       POMOC_KONTO = 0
                   End Try
               End Sub)
    End Sub

    ' The partner look-up answers in each line of the grid it is typed in, as in the first.
    <Fact>
    Public Sub PartnerLookUpInEveryLineOfTheGrid()
        Ui.Run(Sub()
                   Firma()
                   Partner()
                   ' A second partner, 101, makes the typed 1 match more than one code.
                   Call New DAO.DBEngine().OpenDatabase(PARTNERI_A).Execute("insert into partneri (sifra, naziv) values ('101', 'Kupac d.o.o.')")
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"4320", 0D, 100D})
                   k.ToolStripButton2.Visible = True
                   k.ToolStripButton2.PerformClick()
                   Dim g = k.DataGridView2
                   ' Rows 0 and 2 are used so the look-up is checked beyond the first line. The
                   ' Backspace that follows empties the cell, and the list must close.
                   For Each red In {0, 2}
                       ClickCell(g, red, 9)
                       g.BeginEdit(True)
                       Slovo(g, "1"c)
                       Assert.True(k.DataGridPart.Visible)
                       Slovo(g, ChrW(Keys.Back))
                       Assert.False(k.DataGridPart.Visible)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub EditALineInThePopUp()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D}, {"5400", 0D, 0D})
                   ClickCell(k.DataGridView2, 1, 18)
                   k.ToolStripButton25.Visible = True
                   k.ToolStripButton25.PerformClick()
                   Dim p As frmKnjizenjPOPUP = Forms.frmKnjizenjPOPUP
                   Assert.Equal("2700", p.Label23.Text)
                   ' The 2700 debit changes from 17 to 20 in the pop-up and is saved with
                   ' Button17. The voucher is then out of balance, and the expected rows show the
                   ' edit is kept anyway.
                   p.TextBox4.Text = "20"
                   p.Button17.PerformClick()
                   Pump()
                   Assert.Equal({"1330 100.00 0.00", "2700 20.00 0.00", "4320 0.00 117.00", "5400 0.00 0.00"}, Redovi(Tmp(), "select konto, duguje, potrazuje from dnevnik order by id"))
                   ' The edited line stays the current one.
                   Assert.Equal(1, k.DataGridView2.CurrentRow.Index)
                   ' A double-click on a line's header opens that line.
                   Dim g = k.DataGridView2, r = g.GetCellDisplayRectangle(-1, 2, False)
                   ClickRowHeader(g, 2)
                   GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 2, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)})
                   Assert.Equal("4320", CType(Forms.frmKnjizenjPOPUP, frmKnjizenjPOPUP).Label23.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub UnlockTheGrid()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"4320", 0D, 100D})
                   ' The account column stays read-only until ToolStripButton26 unlocks the grid.
                   ' Unlocking also enables Button15 and shows a message.
                   Assert.True(k.DataGridView2.Columns(18).ReadOnly)
                   k.ToolStripButton26.Visible = True
                   k.ToolStripButton26.PerformClick()
                   Assert.False(k.DataGridView2.Columns(18).ReadOnly)
                   Assert.True(k.Button15.Enabled)
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("otkljucana"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteSelectedLines()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D})
                   ' ClearSelection runs first, so ToolStripButton21 deletes only row 1. The 2700
                   ' line leaves both the work file and the grid.
                   k.DataGridView2.ClearSelection()
                   k.DataGridView2.Rows(1).Selected = True
                   k.ToolStripButton21.Visible = True
                   k.ToolStripButton21.PerformClick()
                   Pump()
                   Assert.Equal({"1330", "4320"}, Redovi(Tmp(), "select konto from dnevnik order by id"))
                   Assert.Equal(2, k.DataGridView2.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearTheVoucher()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"4320", 0D, 100D})
                   ' ToolStripButton6 clears the voucher after warning that it was not saved. The
                   ' work file and the grid are both expected to be empty.
                   k.ToolStripButton6.PerformClick()
                   Pump()
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("nije spremljen"))
                   Assert.Empty(Redovi(Tmp(), "select konto from dnevnik"))
                   Assert.Equal(0, k.DataGridView2.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub RenumberAPostedVoucher()
        Ui.Run(Sub()
                   Firma()
                   Linije(Knj(), "2", {"1330", 100D, 0D}, {"4320", 0D, 100D})
                   Zaglavlje("2", "Ulaz robe", 100D)
                   ' OtvoriNalog opens posted voucher 2 in the posting form, which is then taken
                   ' from Forms.
                   OtvoriNalog("2")
                   Pump()
                   Dim k As frmKnjizenje = Forms.frmKnjizenje
                   Assert.True(k.ToolStripButton18.Available) ' shown on the toolbar, even while a narrow window puts it in the overflow
                   ' The input box gets the new number, and is accepted once it shows it.
                   Ui.OnDialog = Sub(f)
                                     ' The text box is looked for among the dialog's controls and
                                     ' their children, two levels deep, and the first one found is
                                     ' used.
                                     Dim box = f.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.Cast(Of Control).Concat({c})).OfType(Of TextBox).First()
                                     If box.Text = "7" Then f.DialogResult = DialogResult.OK Else box.Text = "7"
                                 End Sub
                   k.ToolStripButton18.PerformClick()
                   Pump()
                   ' The new number 7 replaces 2 on both lines and on the header, and the form's
                   ' number label follows it.
                   Assert.Equal({"7", "7"}, Redovi(Knj(), "select brojnaloga from dnevnik"))
                   Assert.Equal({"7 Ulaz robe"}, Redovi(Knj(), "select brojnaloga, opisnaloga from nalozi"))
                   Assert.Equal("7", CType(Forms.frmKnjizenje, frmKnjizenje).Label3.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DelKeyAsksBeforeDeletingTheSelectedLines()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D})
                   Dim g = k.DataGridView2
                   g.ClearSelection()
                   g.Rows(0).Selected = True : g.Rows(1).Selected = True
                   ' With Ui.Answer set to No, the Del question ends without deleting anything,
                   ' and all three lines stay.
                   Ui.Answer = DialogResult.No
                   Tipka(g, Keys.Delete)
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("izbrisati ovu stavku"))
                   Assert.Equal(3, g.Rows.Count)
                   ' Rows 0 and 1 are selected again, so Yes acts on both: 1330 and 2700 go, and
                   ' only 4320 is left.
                   g.Rows(0).Selected = True : g.Rows(1).Selected = True
                   Ui.Answer = DialogResult.Yes
                   Tipka(g, Keys.Delete)
                   Pump()
                   Assert.Equal({"4320"}, Redovi(Tmp(), "select konto from dnevnik order by id"))
                   Assert.Equal(1, g.Rows.Count)
               End Sub)
    End Sub

    ' A click on a line's header and a Ctrl+click on another's choose both: they are summed, and Del
    ' asks about and removes each.
    <Fact>
    Public Sub CtrlClickOnRowHeadersChoosesSeveralLines()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D})
                   Dim g = k.DataGridView2
                   ' Column -1 is the row header. HoldingCtrl keeps Ctrl down for the second
                   ' click, so row 2 joins row 0.
                   ClickCellWindow(g, 0, -1)
                   HoldingCtrl(Sub() ClickCellWindow(g, 2, -1))
                   k.ToolStripButton24.PerformClick()
                   ' ToolStripButton24 sums the chosen lines: 100 debit from row 0 and 117 credit
                   ' from row 2.
                   Assert.Equal({"100,00", "117,00"}, {k.Label18.Text, k.Label19.Text})
                   PressKey(k, Keys.Delete)
                   Pump()
                   ' Del asks once for each of the two lines. Afterwards the sums cover what is
                   ' left, 2700 with 17 debit.
                   Assert.Equal(2, Ui.Seen.Where(Function(x) x.Contains("izbrisati ovu stavku")).Count())
                   Assert.Equal({"2700"}, Redovi(Tmp(), "select konto from dnevnik"))
                   Assert.Equal({"17,00", "0,00"}, {k.Label18.Text, k.Label19.Text})
               End Sub)
    End Sub

    ' Once a line is deleted with Del, the grid keeps the keyboard: a click on another line's header and
    ' Del again remove that line.
    <Fact>
    Public Sub DelAgainAfterALineIsDeleted()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D})
                   Dim g = k.DataGridView2
                   For Each konto In {"1330", "4320"}
                       ' Each row is found by its account, because deleting a line moves the lines
                       ' below it up and changes their indexes.
                       ClickCellWindow(g, g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(18).Value = konto).Index, -1)
                       PressKey(k, Keys.Delete)
                       Pump()
                   Next
                   Assert.Equal({"2700"}, Redovi(Tmp(), "select konto from dnevnik"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PickTheVoucherNumber()
        Ui.Run(Sub()
                   Firma()
                   Zaglavlje("2", "Ulaz robe", 100D)
                   Dim k = NoviNalog()
                   ' Item 1 of ComboBox5 is posted voucher 2 with its description. Choosing item 0
                   ' goes back to the voucher in preparation.
                   Assert.Equal("2 - Ulaz robe", k.ComboBox5.Items(1))
                   k.ComboBox5.SelectedIndex = 1
                   Assert.Equal("2", k.Label3.Text)
                   k.ComboBox5.SelectedIndex = 0
                   Assert.Equal("U PRIPREMI", k.Label3.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FilterSearchAndSumLines()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D})
                   ' ComboVrijednost lists the values found in the chosen column. Filtering on
                   ' 2700 leaves one line in DataGridSelekt, summed to 17,00, with the count shown
                   ' in GroupBoxZbirSelekt.
                   k.ComboKolona.SelectedIndex = k.ComboKolona.Items.IndexOf("KONTO")
                   Assert.Contains("2700", k.ComboVrijednost.Items.Cast(Of String))
                   k.ComboVrijednost.Text = "2700"
                   k.ButtonFilter.PerformClick()
                   Assert.Equal(1, k.DataGridSelekt.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                   Assert.Equal("17,00", k.Label50.Text)
                   Assert.Contains("1", k.GroupBoxZbirSelekt.Text)
                   ' ButtonFind moves the main grid to the filtered line, row 1.
                   k.ButtonFind.PerformClick()
                   Assert.Equal(1, k.DataGridView2.CurrentCell.RowIndex)
                   k.DataGridView2.ClearSelection()
                   k.DataGridView2.Rows(0).Selected = True
                   k.DataGridView2.Rows(1).Selected = True
                   ' Rows 0 and 1 sum to 100 + 17 = 117 debit, and GroupBox3 takes the title for
                   ' chosen lines.
                   k.ToolStripButton24.PerformClick()
                   Assert.Equal("117,00", k.Label18.Text)
                   Assert.Equal("ZBIR IZABRANIH STAVKI", k.GroupBox3.Text)
               End Sub)
    End Sub

    ' "Štampaj odabrano": the lines the filter chose are shown in their columns, and their preview, at
    ' its real size, draws each of them under the headings, without the hidden columns, and again so.
    <Fact>
    Public Sub SelectedLinesAreShownAndPreviewed()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D})
                   k.ComboKolona.SelectedIndex = k.ComboKolona.Items.IndexOf("Tip dokumenta")
                   k.ComboVrijednost.Text = "01"
                   k.ButtonFilter.PerformClick()
                   Dim g = k.DataGridSelekt
                   ' Every column's DisplayIndex must equal its Index, so the selection shows the
                   ' columns in their own order.
                   Assert.Equal(Enumerable.Range(0, g.ColumnCount), g.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Index))
                   ' page sets a dialog handler that clears itself, so only this preview is
                   ' caught. It fixes the size and zoom, draws the preview to a bitmap and returns
                   ' its PNG bytes; equal bytes mean an identical page.
                   Dim page = Function()
                                  Dim png As New IO.MemoryStream()
                                  Ui.OnDialog = Sub(d)
                                                    Ui.OnDialog = Nothing
                                                    Dim p = CType(d, PrintPreviewDialog).PrintPreviewControl
                                                    d.Size = New Size(900, 1200)
                                                    p.Zoom = 1
                                                    Dim b As New Bitmap(p.Width, p.Height)
                                                    p.DrawToBitmap(b, New Rectangle(0, 0, p.Width, p.Height))
                                                    b.Save(png, Imaging.ImageFormat.Png)
                                                    d.Close()
                                                End Sub
                                  k.Button16.PerformClick()
                                  Return png.ToArray()
                              End Function
                   Dim first = page()
                   ' Two previews of the same lines must match byte for byte, so any difference
                   ' found below comes from content alone.
                   Assert.Equal(first, page())
                   g.Rows(1).Cells(2).Value = "X" ' a hidden column
                   Assert.Equal(first, page())
                   g.Rows(0).Cells(6).Value = "F-99" ' the first line
                   Assert.NotEqual(first, page())
                   ' The page keeps the widths the user gives the selection's columns: narrowed, the
                   ' columns before the account leave room for the account, debit and credit.
                   For Each c As DataGridViewColumn In g.Columns
                       If c.Index < 18 Then c.Width = 30
                   Next
                   Dim narrow = page()
                   g.Rows(2).Cells(20).Value = 118D ' the last line's credit
                   Assert.NotEqual(narrow, page())
               End Sub)
    End Sub

    <Fact>
    Public Sub HideAndShowColumns()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D})
                   ' A right click on column 18's header is sent through the protected
                   ' OnColumnHeaderMouseClick. It must set KolonaTrazenje to KONTO, the column the
                   ' hide item then hides.
                   GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.DataGridView2,
                       {New DataGridViewCellMouseEventArgs(18, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))})
                   Assert.Equal("KONTO", KolonaTrazenje)
                   k.SakrijKolonuToolStripMenuItem.PerformClick()
                   Assert.False(k.DataGridView2.Columns(18).Visible)
                   k.PrikažiKoloneToolStripMenuItem.PerformClick()
                   Assert.True(CType(Forms.frmKolone, Form).Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub FindAndReplaceInTheLines()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"4320", 0D, 100D})
                   ' ToolStripButton22 opens frmFindReplace. Button1 finds 432 in the account
                   ' column on row 1, and Button3 replaces it, so 4320 becomes 4330.
                   k.ToolStripButton22.PerformClick()
                   Dim f As frmFindReplace = Forms.frmFindReplace
                   f.ComboBox1.SelectedIndex = f.ComboBox1.Items.IndexOf("KONTO")
                   f.TextBox1.Text = "432" : f.TextBox2.Text = "433"
                   f.Button1.PerformClick()
                   Assert.Equal(1, k.DataGridView2.CurrentCell.RowIndex)
                   f.Button3.PerformClick()
                   Pump()
                   Assert.Equal({"1330", "4330"}, Redovi(Tmp(), "select konto from dnevnik order by id"))
                   ' frmReplaceStavke replaces 1330 with 1339 in the chosen column. The 1339 line
                   ' then also gets an account name, while 4330 keeps an empty one.
                   k.ToolStripButton17.PerformClick()
                   Dim r As frmReplaceStavke = Forms.frmReplaceStavke
                   r.ComboBox1.SelectedIndex = r.ComboBox1.Items.IndexOf("KONTO")
                   r.ComboBox2.Text = "1330" : r.TextBox1.Text = "1339"
                   r.Button1.PerformClick()
                   Pump()
                   Assert.Equal({"1339 Ukalkulisana razlika u cijeni robe", "4330 "}, Redovi(Tmp(), "select konto, nazivkonta from dnevnik order by id"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PostingSettingsGoToTheIni()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog()
                   k.ToolStripButton11.PerformClick()
                   Dim s As frmPodesavanjeKnjizenja = Forms.frmPodesavanjeKnjizenja
                   ' CheckBox13 is saved as ALAT_AUTOMATSKO = 1 in the NACINRADA section of
                   ' quaviria.ini. The global changes as well, and it is set back to 0 afterwards
                   ' so later tests start without it.
                   s.CheckBox13.Checked = True
                   ' The EUR rate typed with a decimal point is saved with the regional settings' comma.
                   s.TextBox1.Text = "1.95583"
                   Napusti(s.TextBox1)
                   s.Button1.PerformClick()
                   Assert.Equal("1", New IniFile(appPath & "\quaviria.ini").GetINISetting("NACINRADA", "ALAT_AUTOMATSKO"))
                   Assert.Equal("1,95583", New IniFile(appPath & "\quaviria.ini").GetINISetting("NACINRADA", "KURS_EUR"))
                   s.Close()
                   Assert.Equal(1, CInt(ALAT_AUTOMATSKO))
                   Assert.Equal(1.95583D, KURS_EUR)
                   ALAT_AUTOMATSKO = 0
               End Sub)
    End Sub

    <Fact>
    Public Sub MonthlyVatReturn()
        Ui.Run(Sub()
                   Firma()
                   ' The posted lines are input VAT 17 on 2700 and output VAT 34 on 4700. TextBox3
                   ' then shows 17,00, which is 34 minus 17.
                   Linije(Knj(), "2", {"2700", 17D, 0D}, {"4700", 0D, 34D})
                   Dim k = NoviNalog()
                   k.ToolStripButton15.Visible = True
                   k.ToolStripButton15.PerformClick()
                   Dim p As frmPrijavaPDV = Forms.frmPrijavaPDV
                   p.ComboBox1.SelectedIndex = 3
                   Assert.Equal("17,00", p.TextBox3.Text)
                   ' An amount changed in the proposal is summed again: an order out of balance is not posted.
                   p.DataGridView1.Rows(2).Cells(3).Value = "20,00"
                   p.Button1.PerformClick()
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("ravnote"))
                   p.DataGridView1.Rows(2).Cells(3).Value = "17,00"
                   p.Button1.PerformClick()
                   Pump()
                   ' The return's order reverses both VAT accounts and puts the 17 difference on
                   ' 4790, and the test expects type 109 on every line.
                   Assert.Equal({"109 2700 0.00 17.00", "109 4700 34.00 0.00", "109 4790 0.00 17.00"}, Redovi(Tmp(), "select tipdok, konto, duguje, potrazuje from dnevnik order by id"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AddADocumentType()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog()
                   k.ToolStripButton3.Visible = True
                   k.ToolStripButton3.PerformClick()
                   k.Button22.PerformClick()
                   Dim d As frmDokumenti = Forms.frmDokumenti
                   Assert.True(d.Visible)
                   ' The type as frmDokumenti saves it; closing it reloads the posting form's lists.
                   Dim db = New DAO.DBEngine().OpenDatabase(PUTANJA_SEME_KNIZENJA)
                   db.Execute("insert into korisnik (idbroj, tipulazizlaz, naziv, opis) values ('151', 1, 'Izlazna faktura test', 'IFT')")
                   db.Close()
                   d.Close()
                   Assert.Contains("Izlazna faktura test", k.Combo2.Items.Cast(Of String))
               End Sub)
    End Sub
    ' Rules the posting rests on: a voucher is posted only in balance and with a description; the
    ' first voucher of a year is number 2 (1 is kept for the opening balance), the next one the
    ' highest number plus one, and a reopened voucher is posted again under its own number.
    <Fact>
    Public Sub BalanceAndNumberingRules()
        Ui.Run(Sub()
                   Firma()
                   ' 100 debit against 90 credit is refused, and the book stays empty. A balanced
                   ' voucher with an empty description is refused next.
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"4320", 0D, 90D})
                   k.TextBox6.Text = "Ulaz"
                   k.Button3_Click(Nothing, Nothing)
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("nema ravnoteze"))
                   Assert.Empty(Redovi(Knj(), "select konto from dnevnik"))

                   k = NoviNalog({"1330", 100D, 0D}, {"4320", 0D, 100D})
                   k.TextBox6.Text = ""
                   k.Button3_Click(Nothing, Nothing)
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("Unesite opis naloga"))
                   Assert.Empty(Redovi(Knj(), "select konto from dnevnik"))

                   ' Header 5 makes the highest number 5, so the waiting voucher is posted as 6 on
                   ' both of its lines.
                   Zaglavlje("5", "Raniji nalog", 10D)
                   k.TextBox6.Text = "Ulaz"
                   k.Button3_Click(Nothing, Nothing)
                   Pump()
                   Assert.Equal({"6", "6"}, Redovi(Knj(), "select brojnaloga from dnevnik"))

                   ' Posting the reopened voucher 6 again must add neither lines nor a header:
                   ' still two lines under 6, and headers 5 and 6.
                   OtvoriNalog("6")
                   Pump()
                   k = Forms.frmKnjizenje
                   Assert.Equal("6", k.Label3.Text)
                   k.Button3_Click(Nothing, Nothing)
                   Pump()
                   Assert.Equal({"6", "6"}, Redovi(Knj(), "select brojnaloga from dnevnik"))
                   Assert.Equal({"5", "6"}, Redovi(Knj(), "select brojnaloga from nalozi order by brojnaloga"))

                   ' A voucher without lines is in balance: it is posted under the next number.
                   k = NoviNalog()
                   k.TextBox6.Text = "Prazan"
                   k.Button3_Click(Nothing, Nothing)
                   Pump()
                   Assert.Equal({"5", "6", "7"}, Redovi(Knj(), "select brojnaloga from nalozi order by brojnaloga"))
               End Sub)
    End Sub

    ' The closing-year block: choosing an earlier year while the current year holds its opening
    ' balance (PS) makes a new voucher first ask to delete it, with the chosen year's closing entries
    ' (999); No keeps both, Yes deletes both.
    <Fact>
    Public Sub ClosedYearBlocksNewVouchers()
        Ui.Run(Sub()
                   Firma()
                   Dim tekuca = POSLOVNA_GODINA
                   ' prosla is the previous year, computed as Val of the current year minus 1. Its
                   ' folder gets the template databases so that year can be chosen.
                   Dim prosla = CStr(Val(tekuca) - 1)
                   IO.Directory.CreateDirectory(FIRMA_PATH & "/" & prosla)
                   For Each b In {"knjizenja", "partneri", "kontniplan"}
                       IO.File.Copy(DIR_TEMPLATE_BAZA & "/" & b & ".mdb", FIRMA_PATH & "/" & prosla & "/" & b & ".mdb")
                   Next
                   Linije(Knj(), "1", {"1330", 50D, 0D})
                   Knj().Execute("update dnevnik set nazivdok = 'PS'")
                   Dim stara = New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "\" & prosla & "\knjizenja.mdb")
                   Linije(stara, "9", {"7100", 50D, 0D})
                   stara = New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "\" & prosla & "\knjizenja.mdb")
                   stara.Execute("update dnevnik set tipdok = '999'")
                   stara.Close()
                   Dim main As frmMain = Forms.frmMain
                   ' DodajGodine lists the earlier year. Choosing index 1 switches POSLOVNA_GODINA
                   ' to it and is expected to set ZABRANA to 1.
                   DodajGodine(prosla)
                   main.ComboBox1.SelectedIndex = 1
                   Assert.Equal(prosla, POSLOVNA_GODINA)
                   Assert.Equal(1, ZABRANA)
                   ' ostaje counts the lines in both books: 1 + 1 = 2 while both remain, and 0
                   ' once both are deleted.
                   Dim ostaje = Function() Redovi(New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "\" & prosla & "\knjizenja.mdb"), "select tipdok from dnevnik").Count +
                                           Redovi(New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "\" & tekuca & "\knjizenja.mdb"), "select nazivdok from dnevnik").Count
                   Odgovor(False)
                   main.NoviToolStripMenuItem_Click(Nothing, Nothing)
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("Prenijeli ste pocetno stanje u tekucu godinu"))
                   Assert.Equal(2, ostaje())
                   Odgovor(True)
                   main.NoviToolStripMenuItem_Click(Nothing, Nothing)
                   Assert.Equal(0, ostaje())
               End Sub)
    End Sub
    <Fact>
    Public Sub AddOrEditAPartnerWhilePosting()
        Ui.Run(Sub()
                   Firma()
                   Partner()
                   Dim k = NoviNalog()
                   k.ToolStripButton3.Visible = True
                   k.ToolStripButton3.PerformClick()
                   ' Button21 opens frmDodajPartnera for a new partner, with UREDJIVANJE_PART at
                   ' 0. Button6 saves the name and place into PARTNERI_A.
                   k.Button21.PerformClick()
                   Dim d As frmDodajPartnera = Forms.frmDodajPartnera
                   Assert.Equal(0, UREDJIVANJE_PART)
                   d.TextBox4.Text = "Kupac d.o.o." : d.TextBox7.Text = "Bijeljina"
                   d.Button6.PerformClick()
                   Pump()
                   Assert.Contains("Kupac d.o.o. Bijeljina", Redovi(New DAO.DBEngine().OpenDatabase(PARTNERI_A), "select naziv, mjesto from partneri"))
                   k.TextBox15.Text = "100"
                   Tipka(k.TextBox15, Keys.Enter)
                   ' Partner 100 is looked up with Enter in TextBox15, then Button20 opens the
                   ' same window to edit it with its code in TextBox3. Saving keeps code 100 under
                   ' the new name.
                   k.Button20.PerformClick()
                   d = Forms.frmDodajPartnera
                   Assert.Equal("100", d.TextBox3.Text)
                   d.TextBox4.Text = "Dobavljac novi"
                   d.Button6.PerformClick()
                   Pump()
                   Assert.Contains("100 Dobavljac novi", Redovi(New DAO.DBEngine().OpenDatabase(PARTNERI_A), "select sifra, naziv from partneri"))
               End Sub)
    End Sub
End Class
