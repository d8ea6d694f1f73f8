''' <summary>
''' Registers, posting schemes, year-end and the Alati tools: business units (frmPJ), the chart of
''' accounts (frmKontniPlan), schemes (frmSema, frmInportseme), closing entries, opening balances,
''' the year lock, the financial statements' tables, the Ažuriranja tools, backup and restore, and the
''' Prikaz menu, each on data typed in.
''' </summary>
Public Class RegistriTests
    ' The program's default form instances (frmFirme, frmMain …), as its own code reaches them.
    Private Shared ReadOnly Property Forms As Object
        Get
            Return Global.quaviria.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Q(file As String, sql As String) As DAO.Recordset
        Return New DAO.DBEngine().OpenDatabase(file).OpenRecordset(sql)
    End Function

    Private Shared ReadOnly Property Knjizenja As String
        Get
            Return FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"
        End Get
    End Property

    ' Works a window that the code opens without waiting for it (Show), once it is up.
    Private Shared Sub KadSeOtvori(Of T As Form)(work As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Exit Sub
                                tm.Stop()
                                work(f)
                            End Sub
        tm.Start()
    End Sub

    ' Journal rows as a posted voucher leaves them: order, account, partner, debit, credit.
    Private Shared Sub Proknjizi(baza As String, godina As String, ParamArray r As Object()())
        Dim db = New DAO.DBEngine().OpenDatabase(baza)
        Dim rs = db.OpenRecordset("dnevnik")
        For Each l In r
            rs.AddNew()
            rs.Fields("brojnaloga").Value = l(0) : rs.Fields("sifrafirme").Value = FIRMA_SIFRA : rs.Fields("sifrapj").Value = FIRMA_SIFRA
            rs.Fields("poslovnagodina").Value = godina : rs.Fields("tipdok").Value = "01" : rs.Fields("brojdok").Value = l(0)
            rs.Fields("konto").Value = l(1) : rs.Fields("partnersifra").Value = l(2)
            rs.Fields("duguje").Value = l(3) : rs.Fields("potrazuje").Value = l(4) : rs.Fields("saldo").Value = CDec(l(3)) - CDec(l(4))
            rs.Fields("datumknjizenja").Value = "15.06." & godina : rs.Fields("datumdokumenta").Value = "15.06." & godina
            rs.Fields("nazivdok").Value = "Faktura"
            rs.Update()
        Next
        db.Close()
    End Sub

    <Fact>
    Public Sub PoslovnaJedinica_DodajUrediIzbrisi()
        Ui.Run(Sub()
                   NewData()
                   Dim firme As frmFirme = Forms.frmFirme
                   firme.Show()
                   frmFirme.JIB = FirmaJib : frmFirme.FIRMANAZIV = FirmaNaziv

                   KadSeOtvori(Of frmPJ)(Sub(f)
                                             Assert.Equal(FirmaJib, f.Label17.Text)
                                             f.TextBox1.Text = "4400000000003" : f.TextBox2.Text = "Prodavnica 2"
                                             f.TextBox4.Text = "Doboj" : f.ComboBox1.Text = "Republika Srpska" : f.ComboBox2.Text = "Maloprodaja"
                                             f.TextBox7.Text = "02" : f.CheckBox1.Checked = True : f.TextBox9.Text = "ftp://127.0.0.1"
                                             f.Button1.PerformClick()
                                         End Sub)
                   firme.Button6.PerformClick()
                   Dim rs = Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jibfirme = '" & FirmaJib & "' and jib = '4400000000003'")
                   Assert.Equal(1, rs.RecordCount)
                   Assert.Equal("Prodavnica 2", rs("naziv").Value)
                   Assert.Equal("Maloprodaja", rs("TipPoslovneJedinica").Value)
                   Assert.Equal("02", rs("analitika").Value)
                   Assert.Equal(1, CInt(rs("udaljena").Value))
                   Assert.Equal("ftp://127.0.0.1", rs("websajt").Value)

                   frmFirme.JIBPJ = "4400000000003"
                   KadSeOtvori(Of frmPJ)(Sub(f)
                                             Assert.Equal("Prodavnica 2", f.TextBox2.Text)
                                             Assert.True(f.CheckBox1.Checked)
                                             f.TextBox2.Text = "Skladiste"
                                             f.Button1.PerformClick()
                                         End Sub)
                   firme.Button5.PerformClick()
                   rs = Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jibfirme = '" & FirmaJib & "'")
                   Assert.Equal(2, rs.RecordCount)
                   Assert.Equal(1, Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '4400000000003' and naziv = 'Skladiste'").RecordCount)

                   firme.Button4.PerformClick()
                   Assert.Equal(0, Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '4400000000003'").RecordCount)
                   Assert.Equal(1, Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '" & PjJib & "'").RecordCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub KontniPlan_DodajUrediIzbrisi()
        Ui.Run(Sub()
                   NewData()
                   Dim f As New frmKontniPlan()
                   f.Show()
                   Dim svi = f.DataGridView1.Rows.Count
                   Assert.True(svi > 10)

                   f.Button1.PerformClick()
                   f.TextBox2.Text = "5999" : f.TextBox3.Text = "Ostali rashodi" : f.CheckBox1.Checked = True
                   f.Button4.PerformClick()
                   Dim rs = Q(KONTA_A, "select * from kontniplan where konto = '5999'")
                   Assert.Equal("Ostali rashodi", rs("nazivkonta").Value)
                   Assert.Equal(1, CInt(rs("partner").Value))

                   f.TextBox1.Text = "5999"
                   Assert.Equal(1, f.DataGridView1.Rows.Count)
                   f.Button2.PerformClick()
                   f.TextBox3.Text = "Rashodi iz ranijih godina" : f.CheckBox1.Checked = False
                   f.Button4.PerformClick()
                   rs = Q(KONTA_A, "select * from kontniplan where konto = '5999'")
                   Assert.Equal(1, rs.RecordCount)
                   Assert.Equal("Rashodi iz ranijih godina", rs("nazivkonta").Value)
                   Assert.Equal(0, CInt(rs("partner").Value))

                   f.Button3.PerformClick()
                   Assert.Equal(0, Q(KONTA_A, "select * from kontniplan where konto = '5999'").RecordCount)
                   f.TextBox1.Text = ""
                   Assert.Equal(svi, f.DataGridView1.Rows.Count)
               End Sub)
    End Sub

    ' A new scheme for incoming invoices: the kind of document and unit, then its lines.
    Private Shared Sub NovaSema(s As frmSema)
        s.NovaToolStripMenuItem.PerformClick()
        s.ComboVrstaDok.SelectedIndex = 2
        s.ComboBox2.SelectedItem = "Veleprodaja" : s.ComboBox3.SelectedItem = "Bosna i Hercegovina"
        s.ComboBox4.SelectedItem = "Republika Srpska" : s.ComboBox5.SelectedItem = "Privredna organizacija"
        s.Button8.PerformClick()
        s.DataGridView1.Rows.Add("1330", "Iznos bez PDV sa fakture", "0", "UFR", "", "", "")
        s.DataGridView1.Rows.Add("4320", "0", "Iznos sa PDV sa fakture", "UFR", "4340", "4330", "4320")
        s.SpremiToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub Sema_NovaOtvoriSpremiIzbrisi()
        Ui.Run(Sub()
                   NewData()
                   Dim s As frmSema = Forms.frmSema
                   s.Show()
                   NovaSema(s)
                   Dim rs = Q(PUTANJA_SEME_KNIZENJA, "select * from sema order by id")
                   Assert.Equal(2, rs.RecordCount)
                   Assert.Equal("01 ", rs("dokument").Value)
                   Assert.Equal("Veleprodaja", rs("vrstapj").Value)
                   Assert.Equal("1330", rs("konto").Value)
                   Assert.Equal("Iznos bez PDV sa fakture", rs("iznosd").Value)
                   Assert.Equal("UFR", rs("nazivdok").Value)

                   s.DataGridView1.Rows.Clear()
                   s.OtvoriToolStripMenuItem.PerformClick()
                   Assert.Equal(1, s.DataGridView2.Rows.Count)
                   s.DataGridView2.CurrentCell = s.DataGridView2.Rows(0).Cells(1)
                   s.Button2.PerformClick()
                   Assert.Equal("4320", s.DataGridView1.Rows(1).Cells(0).Value)
                   Assert.Equal("Iznos sa PDV sa fakture", s.DataGridView1.Rows(1).Cells(2).Value)
                   Assert.Equal("4340", s.DataGridView1.Rows(1).Cells(4).Value)

                   s.DataGridView1.Rows(1).Cells(0).Value = "4321"
                   s.SpremiToolStripMenuItem.PerformClick()
                   Assert.Equal(1, Q(PUTANJA_SEME_KNIZENJA, "select * from sema where konto = '4321'").RecordCount)
                   Assert.Equal(2, Q(PUTANJA_SEME_KNIZENJA, "select * from sema").RecordCount)

                   s.IzbrisiOvuSemuToolStripMenuItem.PerformClick()
                   Assert.Equal(0, Q(PUTANJA_SEME_KNIZENJA, "select * from sema").RecordCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub Sema_ExportIImportIzmedjuFirmi()
        Ui.Run(Sub()
                   NewData()
                   ' A second company with a scheme file of its own.
                   Dim druga = IO.Path.Combine(IO.Path.GetDirectoryName(FIRMA_PATH), "4400000000009")
                   IO.Directory.CreateDirectory(druga)
                   IO.File.Copy(IO.Path.Combine(DIR_TEMPLATE_BAZA, "seme.mdb"), IO.Path.Combine(druga, "seme.mdb"))
                   Dim db = New DAO.DBEngine().OpenDatabase(PATH_GLAVNA_BAZA)
                   db.Execute("insert into firme (jib, naziv, BazaSema, DirektorijumFirma) values ('4400000000009', 'Druga d.o.o.', '" & IO.Path.Combine(druga, "seme.mdb") & "', '" & druga & "')")
                   db.Close()

                   Dim s As frmSema = Forms.frmSema
                   s.Show()
                   NovaSema(s)
                   s.EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem.PerformClick()
                   Dim i As frmInportseme = Forms.frmInportseme
                   Assert.Equal(1, i.ComboBox1.Items.Count)
                   i.ComboBox1.SelectedIndex = 0
                   i.Button2.PerformClick()
                   Assert.Equal(2, Q(IO.Path.Combine(druga, "seme.mdb"), "select * from sema where vrstapj = 'Veleprodaja'").RecordCount)

                   db = New DAO.DBEngine().OpenDatabase(IO.Path.Combine(druga, "seme.mdb"))
                   db.Execute("update sema set konto = '1320' where konto = '1330'")
                   db.Close()
                   s = Forms.frmSema
                   s.Show()
                   s.ImportujŠemuIzDrugeFirmeToolStripMenuItem.PerformClick()
                   i = Forms.frmInportseme
                   i.ComboBox1.SelectedIndex = 0
                   i.Button2.PerformClick()
                   Assert.Equal(1, Q(PUTANJA_SEME_KNIZENJA, "select * from sema where konto = '1320'").RecordCount)
               End Sub)
    End Sub

    ' The program reads and writes dates as dd.MM.yyyy in the culture its RegionalBIH.exe gives Windows.
    Private Shared Sub UBiH(body As Action)
        Dim c = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("bs-Latn-BA")
        Try
            body()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = c
        End Try
    End Sub

    Private Shared Function Saldo(baza As String, konto As String) As Decimal
        Dim rs = Q(baza, "select sum(duguje) - sum(potrazuje) from dnevnik where konto = '" & konto & "'")
        Return If(IsDBNull(rs.Fields(0).Value), 0D, CDec(rs.Fields(0).Value))
    End Function

    ' Purchases of 800 and 100, a sale of 1000 + 170 VAT.
    Private Shared Sub GodinaPoslovanja()
        Proknjizi(Knjizenja, POSLOVNA_GODINA,
                  {"1", "5500", "", 800D, 0D}, {"1", "4320", "7", 0D, 800D},
                  {"2", "2010", "7", 1170D, 0D}, {"2", "6120", "", 0D, 1000D}, {"2", "4700", "", 0D, 170D},
                  {"3", "5400", "", 100D, 0D}, {"3", "2430", "", 0D, 100D})
        Dim db = New DAO.DBEngine().OpenDatabase(Knjizenja)
        db.Execute("insert into nalozi (brojnaloga, opisnaloga) values ('3', 'Faktura')")
        db.Close()
    End Sub

    <Fact>
    Public Sub ZakljucnaKnjizenja_IzGlavnogProzora()
        Ui.Run(Sub() UBiH(Sub()
                              NewData()
                              GodinaPoslovanja()
                              Dim main As frmMain = Forms.frmMain
                              main.ZakljucnaKnjizenjaToolStripMenuItem.PerformClick()
                              Dim z As frmZakljucnaKnjizenjaPro = Forms.frmZakljucnaKnjizenjaPro
                              Assert.Equal(New Date(CInt(Godina), 12, 31), z.DateTimePicker1.Value.Date)
                              z.Button1.PerformClick()
                              Dim rs = Q(Knjizenja, "select * from nalozi where opisnaloga = 'Zakljucno knjizenje'")
                              Assert.Equal("4", rs("brojnaloga").Value)
                              rs = Q(Knjizenja, "select * from dnevnik where konto = '3410'")
                              Assert.Equal("999", rs("tipdok").Value)
                              Assert.Equal("31.12." & Godina, rs("datumknjizenja").Value)
                              Assert.Equal(100D, CDec(rs("potrazuje").Value))
                          End Sub))
    End Sub

    ''' <summary>
    ''' Closing moves classes 5 and 6 through 5990/6990 and 7110/7100/7120/7200 into 3410: each of those
    ''' accounts ends at zero, 3410 holds the result (a loss as a negative credit), and a second run
    ''' replaces the first.
    ''' </summary>
    <Fact>
    Public Sub ZakljucnaKnjizenja_ZatvaraKlase5i6URezultat()
        Ui.Run(Sub() UBiH(Sub()
                              NewData()
                              GodinaPoslovanja()
                              Proknjizi(Knjizenja, POSLOVNA_GODINA, {"5", "5500", "", 400D, 0D}, {"5", "2430", "", 0D, 400D})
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
                              Assert.Equal(1, Q(Knjizenja, "select * from nalozi where opisnaloga = 'Zakljucno knjizenje'").RecordCount)
                              Assert.Equal(0D, CDec(Q(Knjizenja, "select sum(duguje) - sum(potrazuje) from dnevnik").Fields(0).Value))
                          End Sub))
    End Sub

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
            Return CStr(CInt(Godina) + 1)
        End Get
    End Property

    Private Shared ReadOnly Property KnjizenjaNova As String
        Get
            Return FIRMA_PATH & "\" & NovaGodina & "\knjizenja.mdb"
        End Get
    End Property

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
                   Dim rs = Q(KnjizenjaNova, "select * from nalozi where brojnaloga = '1'")
                   Assert.Equal("Pocetno stanje", rs("opisnaloga").Value)
                   Assert.Equal(CDec(rs("duguje").Value), CDec(rs("potrazuje").Value))
                   Assert.Equal(1170D, Saldo(KnjizenjaNova, "2010"))
                   Assert.Equal(-800D, Saldo(KnjizenjaNova, "4320"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Customer and supplier accounts open per partner with the partner's data from the register and
    ''' the net balance on its own side; a partner whose account nets to zero gets no line; every other
    ''' account opens once, without a partner; a second transfer replaces the first.
    ''' </summary>
    <Fact>
    Public Sub PrenosPocetnogStanja_SaldoPoPartneru()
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
                   For i = 1 To 2
                       Dim p As frmPrenosPs = Forms.frmPrenosPs
                       p.Show()
                       p.Button1.PerformClick()
                   Next

                   Dim rs = Q(KnjizenjaNova, "select * from dnevnik where nazivdok like 'PS Partner%' order by konto")
                   Assert.Equal(2, rs.RecordCount)
                   Assert.Equal("2010", rs("konto").Value)
                   Assert.Equal("PS Partner: 7", rs("nazivdok").Value)
                   Assert.Equal("Partner d.o.o.", rs("partnernaziv").Value)
                   Assert.Equal("4400000000007", rs("partenrjib").Value)
                   Assert.Equal(670D, CDec(rs("duguje").Value))
                   Assert.Equal(0D, CDec(rs("potrazuje").Value))
                   rs.MoveNext()
                   Assert.Equal("4320", rs("konto").Value)
                   Assert.Equal("7", rs("partnersifra").Value)
                   Assert.Equal(0D, CDec(rs("duguje").Value))
                   Assert.Equal(600D, CDec(rs("potrazuje").Value))

                   rs = Q(KnjizenjaNova, "select * from dnevnik where nazivdok = 'PS' order by konto")
                   Assert.Equal(3, rs.RecordCount)
                   Assert.Equal("2430", rs("konto").Value)
                   Assert.Equal(600D, CDec(rs("duguje").Value))
                   Assert.Equal("", rs("partnersifra").Value)
                   Assert.Equal("01.01." & NovaGodina, rs("datumknjizenja").Value)
               End Sub)
    End Sub

End Class
