''' <summary>
''' Imports and exports: bank statements, the goods program's documents (frmWelnerio, ERKOS files), a
''' unit's databases by FTP, the old program's data, the company's web application.
''' </summary>
Public Class ImportTests
    ' The test company, its unit chosen in the main window, which is shown without its start (Load)
    ' so that the posting form opens in it; the year's work file as the main window makes it.
    Private Shared Function Company() As String
        Dim app = NewData()
        Dim t = appPath & "/" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        If Not IO.File.Exists(t) Then IO.File.Copy(DIR_TEMPLATE_BAZA & "/knjizenjaTMP.mdb", t)
        Dim main = TestData.MainWindow()
        main.ComboBox3.Items.Add(PjJib & " - " & PjNaziv)
        main.ComboBox3.SelectedIndex = 0
        Return app
    End Function

    ' The voucher in preparation: the posting form on a new voucher, as Nalog › Novi opens it.
    Private Shared Function NewVoucher() As frmKnjizenje
        Dim main As frmMain = Forms.frmMain
        main.NoviToolStripMenuItem_Click(Nothing, Nothing)
        Return Forms.frmKnjizenje
    End Function

    ' The lines of the voucher in preparation: konto, duguje, potrazuje.
    Private Shared Function VoucherLines() As List(Of String)
        Dim l As New List(Of String)
        Dim rs = New DAO.DBEngine().OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb").OpenRecordset("select * from dnevnik order by id")
        While Not rs.EOF
            l.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1:0.00} {2:0.00}", rs.Fields("konto").Value, CDec(rs.Fields("duguje").Value), CDec(rs.Fields("potrazuje").Value)))
            rs.MoveNext()
        End While
        Return l
    End Function

    ' The goods program's ks2015.mdb (here an SQLite file) with the documents given: tipdok, brojdok,
    ' datum, partner entity, partner type, then the amounts by column name.
    Private Shared Function GoodsDb(folder As String, ParamArray docs As Object()()) As String
        IO.Directory.CreateDirectory(folder)
        Dim path = folder & "/ks2015.mdb"
        IO.File.WriteAllBytes(path, {})
        Dim db = New DAO.DBEngine().OpenDatabase(path)
        db.Execute("CREATE TABLE dok_osnovna (id COUNTER, brojdok TEXT(50), brojdokprijem TEXT(50), tipdok TEXT(5), pg TEXT(5), datum TEXT(10), " &
                   "datumprijemisporuka TEXT(10), home TEXT(5), quaviria INTEGER, mp TEXT(5), rn TEXT(5), nacinplacanja TEXT(5), usluge TEXT(5), diskont CURRENCY, " &
                   "partnersifra TEXT(20), partnernaziv TEXT(100), partneradresa TEXT(100), partnermjesto TEXT(50), partnerdrzava TEXT(50), " &
                   "partnerentitet TEXT(50), partnerjib TEXT(13), partnerpdv TEXT(12), partnertip TEXT(50), izlaziznosporeza CURRENCY, " &
                   "izlazosdobrenrabat CURRENCY, izlazvrijednostrobebezpdv CURRENCY, izlazvrijednostrobesapdv CURRENCY, izlazvrijednostrobesarabatom CURRENCY, " &
                   "iznosrazlikeucijeni CURRENCY, iznosulaznogpdv CURRENCY, prodajnavrijednostrobebezpdv CURRENCY, prodajnavrijednostrobesapdv CURRENCY, " &
                   "troskovinabavkebezpdv CURRENCY, vrrobepoulaznojfakturisapdv CURRENCY, vrrobepoulfakturibezpdv CURRENCY)")
        db.Execute("CREATE TABLE dok_stavke (id COUNTER, broj TEXT(50), tipdok TEXT(5), pg TEXT(5), sifra TEXT(20))")
        Dim rs = db.OpenRecordset("dok_osnovna")
        For Each d In docs
            rs.AddNew()
            For i = 1 To rs.Fields.Count - 1
                rs.Fields(i).Value = If(rs.Fields(i).Type = 10, CObj(""), 0)
            Next
            rs.Fields("tipdok").Value = d(0) : rs.Fields("brojdok").Value = d(1) : rs.Fields("brojdokprijem").Value = "P-" & d(1)
            rs.Fields("datum").Value = d(2) : rs.Fields("datumprijemisporuka").Value = d(2) : rs.Fields("pg").Value = Strings.Right(d(2), 2)
            rs.Fields("home").Value = "0" : rs.Fields("usluge").Value = "0" : rs.Fields("nacinplacanja").Value = "4"
            rs.Fields("partnerentitet").Value = d(3) : rs.Fields("partnertip").Value = d(4) : rs.Fields("partnersifra").Value = "9"
            rs.Fields("partnernaziv").Value = "Partner " & d(1) : rs.Fields("partnerjib").Value = "4400000000009"
            For i = 5 To d.Length - 1 Step 2
                rs.Fields(d(i)).Value = d(i + 1)
            Next
            rs.Update()
        Next
        db.Close()
        Return path
    End Function

    ' The business unit's own goods database (poslovnejedinice.erkospath).
    Private Shared Sub UnitGoodsDb(path As String)
        Call New DAO.DBEngine().OpenDatabase(PATH_GLAVNA_BAZA).Execute("update poslovnejedinice set erkospath = '" & path & "'")
    End Sub

    ' The old program's fik9000.mdb (an SQLite file): its chart of accounts laid out as the
    ' program's own, its companies, units, journal and vouchers; and its separate partneri.mdb.
    Private Shared Function OldProgramDb(folder As String) As String
        IO.Directory.CreateDirectory(folder)
        Dim path = folder & "/fik9000.mdb"
        IO.File.Copy(DIR_TEMPLATE_BAZA & "/kontniplan.mdb", path)
        IO.File.Copy(DIR_TEMPLATE_BAZA & "/partneri.mdb", folder & "/partneri.mdb")
        Dim g = Strings.Right(Godina, 2)
        Dim db = New DAO.DBEngine().OpenDatabase(folder & "/partneri.mdb")
        db.Execute("insert into partneri (sifra, naziv, mjesto, entitet, jib, pdv, tippartnera) values ('15', 'Stari kupac', 'Doboj', 'Republika Srpska', '4400000000015', '400000000015', '0 - Registrovani PDV obveznik')")
        db = New DAO.DBEngine().OpenDatabase(path)
        db.Execute("insert into kontniplan (konto, nazivkonta, partner) values ('2021', 'Kupci iz starog programa', 1)")
        db.Execute("CREATE TABLE Firme (id COUNTER, sifra TEXT(5), Nazivfirme TEXT(100), JIB TEXT(13))")
        db.Execute("insert into Firme (sifra, Nazivfirme, JIB) values ('ABC" & g & "', 'Stara firma', '4400000000001')")
        db.Execute("CREATE TABLE poslovnejedinice (sifra TEXT(5), naziv TEXT(100))")
        db.Execute("insert into poslovnejedinice (sifra, naziv) values ('1', 'Prodavnica')")
        db.Execute("CREATE TABLE dnevnik (id COUNTER, sifrafirme TEXT(5), nalogbroj TEXT(10), datum DATETIME, opispromjene TEXT(100), partner TEXT(10), " &
                   "konto TEXT(10), duguje CURRENCY, potrazuje CURRENCY, saldo CURRENCY, kuf TEXT(10))")
        db.Execute("insert into dnevnik (sifrafirme, nalogbroj, datum, opispromjene, partner, konto, duguje, potrazuje, saldo, kuf) values " &
                   "('ABC" & g & "', '11001', '15.03." & Godina & "', 'Faktura 44', '15', '2021', 117, 0, 117, '')")
        db.Execute("insert into dnevnik (sifrafirme, nalogbroj, datum, opispromjene, partner, konto, duguje, potrazuje, saldo, kuf) values " &
                   "('ABC" & g & "', '11001', '15.03." & Godina & "', 'Faktura 44', '', '6120', 0, 117, -117, '')")
        db.Execute("insert into dnevnik (sifrafirme, nalogbroj, datum, opispromjene, partner, konto, duguje, potrazuje, saldo, kuf) values " &
                   "('XYZ" & g & "', '7', '15.03." & Godina & "', 'Druga firma', '', '2410', 5, 0, 5, '')")
        db.Execute("CREATE TABLE naloziosnovna (id COUNTER, sifrafirme TEXT(5), BrojNaloga TEXT(10), opisnaloga TEXT(100), DatumOtvaranja TEXT(10), DatumZatvaranja TEXT(10), " &
                   "DonosUkupnoDuguje CURRENCY, DonosUkupnoPotrazuje CURRENCY, NalogDuguje CURRENCY, NalogPotrazuje CURRENCY, Prenosduguje CURRENCY, Prenospotrazuje CURRENCY)")
        db.Execute("insert into naloziosnovna (sifrafirme, BrojNaloga, opisnaloga, DatumOtvaranja, DatumZatvaranja, DonosUkupnoDuguje, DonosUkupnoPotrazuje, NalogDuguje, NalogPotrazuje, Prenosduguje, Prenospotrazuje) " &
                   "values ('ABC" & g & "', '11001', 'Fakture marta', '15.03.', '31.03.', 0, 0, 117, 117, 117, 117)")
        db.Execute("insert into naloziosnovna (sifrafirme, BrojNaloga, opisnaloga, DatumOtvaranja) values ('ABC" & g & "', '11002', 'Otvoren nalog', '01.04.')")
        Return path
    End Function

    ' What the web application stand-in holds for the company: kind and key of each record.
    Private Shared Function WebRecords(site As String) As List(Of String)
        Dim f = site & "/web/" & FIRMA_SIFRA & ".txt"
        If Not IO.File.Exists(f) Then Return New List(Of String)
        Return IO.File.ReadAllLines(f).Select(Function(l) String.Join(" ", l.Split(vbTab(0)).Take(2))).ToList()
    End Function

    ' A program of the machine started for the test (ended by the test); waits until its port answers.
    Private Shared Function Serve(file As String, args As String, port As Integer) As Process
        Dim p = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False})
        For i = 1 To 100
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Return p
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        p.Kill()
        Throw New Exception(file & " " & args & " does not answer")
    End Function

    <Fact>
    Public Sub BankStatementIsSavedOpenedAndPostedIntoTheVoucher()
        Ui.Run(AddressOf BankStatement)
    End Sub

    Private Shared Sub BankStatement()
        Company()
        Dim k = NewVoucher()
        k.ToolStripButton20.PerformClick()
        Dim f As frmKnjizenjeIzvoda = Forms.frmKnjizenjeIzvoda
        ' Podesavanje › Banke and Vrste knjizenja.
        f.PodesavanjeToolStripMenuItem.PerformClick()
        f.DataGridView2.Rows.Add("01", "Banka A", "2410", "Glavna 2", "Banja Luka", "555-1")
        f.DataGridView2.Rows.Add("02", "Banka B", "2420", "", "", "")
        f.Button1.PerformClick()
        f.DataGridView3.Rows.Add("N01", "Naplata od kupca", "2010", "Naplata", "1")
        f.Button2.PerformClick()
        ' A statement: the bank, its number, two lines and the totals.
        f.TabControl1.SelectedTab = f.TabPage1
        f.ComboBox1.SelectedIndex = 0
        f.TextBox1.Text = "7"
        f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 15)
        f.DataGridView1.Rows.Add("", "Naplata od kupca", "Uplata", "2010", "Kupci", "1", "Kupac", "Banja Luka", "Republika Srpska", "0", "4400000000009", "", 0, 117, 0, "", "")
        f.DataGridView1.Rows.Add("", "", "Provizija", "5530", "Troskovi", "", "", "", "", "", "", "", 2, 0, 0, "", "")
        f.TextBox2.Text = "2" : f.TextBox3.Text = "117"
        f.SpremiToolStripMenuItem.PerformClick()
        Assert.Contains(Ui.Seen, Function(s) s.Contains("spremljen"))
        ' Another bank's statement of the same day keeps the first one.
        f.NoviToolStripMenuItem.PerformClick()
        f.ComboBox1.SelectedIndex = 1
        f.TextBox1.Text = "8"
        f.DataGridView1.Rows.Add("", "", "Provizija", "5530", "Troskovi", "", "", "", "", "", "", "", 3, 0, 0, "", "")
        f.TextBox2.Text = "3" : f.TextBox3.Text = "0"
        f.SpremiToolStripMenuItem.PerformClick()
        ' Izvod › Novi, then Otvori it again from the archive.
        f.NoviToolStripMenuItem.PerformClick()
        Assert.Equal(0, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        f.OtvoriToolStripMenuItem.PerformClick()
        Dim o As frmOtvoriIzvode = Forms.frmOtvoriIzvode
        Assert.Equal({"7", "8"}, o.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        ClickRowHeader(o.DataGridView1, 0)
        o.Button1.PerformClick()
        Assert.Equal("7", f.TextBox1.Text)
        ' Alati › Proknjizi u finansijsko knjigovodstvo: the bank's line takes the totals, each line the
        ' other side of its amounts.
        f.ProknjiziUFinansijskoKnjigovodstvoToolStripMenuItem.PerformClick()
        Assert.Equal({"2410 2.00 117.00", "2010 117.00 0.00", "5530 0.00 2.00"}, VoucherLines())
    End Sub

    ' Without the program's own template of the bank statements' database, it is fetched from the
    ' update site.
    <Fact>
    Public Sub BankStatementsTemplateIsFetchedFromTheUpdateSiteWhenMissing()
        Dim site = IO.Path.Combine(IO.Path.GetTempPath(), "quaviria-site-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(site & "/template")
        Dim port = StartServer(site)
        Dim u = URLUpdate
        Try
            Ui.Run(Sub()
                       Company()
                       IO.File.Move(appPath & "/template/izvodi.mdb", site & "/template/izvodi.mdb")
                       URLUpdate = "127.0.0.1:" & port
                       NewVoucher().ToolStripButton20.PerformClick()
                       Dim f As frmKnjizenjeIzvoda = Forms.frmKnjizenjeIzvoda
                       Assert.True(f.Visible)
                       For Each db In {appPath & "/template/izvodi.mdb", appPath & "/" & FIRMA_SIFRA & "_izvoditmp.mdb", FIRMA_PATH & "/izvodi.mdb"}
                           Assert.Equal(0, New DAO.DBEngine().OpenDatabase(db).OpenRecordset("select * from banke").RecordCount)
                       Next
                   End Sub)
        Finally
            URLUpdate = u
        End Try
    End Sub

    <Fact>
    Public Sub ErkosDocumentsOfThePeriodAreBookedIntoTheVoucher()
        Ui.Run(Sub()
                   Dim app = Company()
                   FIRMA_BAZA_WELNERIO = GoodsDb(app & "/rmk",
                       {"10", "K1", "10.03." & Godina, "Republika Srpska", "0 - Registrovani PDV obveznik", "vrrobepoulaznojfakturisapdv", 117, "vrrobepoulfakturibezpdv", 100,
                        "troskovinabavkebezpdv", 10, "prodajnavrijednostrobesapdv", 175.5, "prodajnavrijednostrobebezpdv", 150},
                       {"31", "R1", "12.03." & Godina, "Brcko Distrikt", "0 - Registrovani PDV obveznik", "izlazvrijednostrobesapdv", 234, "izlazvrijednostrobesarabatom", 200},
                       {"31", "R2", "12.04." & Godina, "Brcko Distrikt", "0 - Registrovani PDV obveznik", "izlazvrijednostrobesapdv", 50, "izlazvrijednostrobesarabatom", 40})
                   Dim k = NewVoucher()
                   k.ERKOSRMKToolStripMenuItem.PerformClick()
                   Dim f As frmImportFromWelnerio = Forms.frmImportFromWelnerio
                   f.DatePickerDo.Value = New Date(CInt(Godina), 3, 31)
                   f.DatePickerOd.Value = New Date(CInt(Godina), 3, 1)
                   f.Button1.PerformClick()
                   Assert.Equal({"4320 0.00 117.00", "2700 17.00 0.00", "1330 175.50 0.00", "1335 0.00 25.50", "1339 0.00 40.00",
                                 "2030 234.00 0.00", "4700 0.00 34.00", "1330 0.00 234.00", "5010 234.00 0.00", "6010 0.00 200.00"}, VoucherLines())
                   ' The posting form is opened again; its Load takes the description and the period.
                   Dim k2 As frmKnjizenje = Forms.frmKnjizenje
                   Assert.True(k2.Visible)
                   Assert.Equal("ERKOS od 01.03 do 31.03", k2.TextBox6.Text)
                   Assert.Equal(New Date(CInt(Godina), 3, 31), k2.DateTimePicker2.Value.Date)
               End Sub)
    End Sub

    ' The goods program's sales (Izlazi) or purchases (Ulazi) of March imported through frmWelnerio from
    ' the unit's goods database, with the unit's goods accounts in inport_konta.ini and its options in
    ' firma.ini.
    Private Shared Sub GoodsImport(izlazi As Boolean, obracunajPdv As Boolean, ParamArray docs As Object()())
        Dim app = Company()
        UnitGoodsDb(GoodsDb(app & "/rmk", docs))
        IO.File.WriteAllText(FIRMA_PATH & "/inport_konta.ini", "[UVOZ_KONTA]" & vbCrLf & "INPORT_KONTO_SKLR_VP=1320" & vbCrLf &
                             "INPORT_KONTO_TROSKOVI_VP=5010" & vbCrLf & "INPORT_KONTO_PRIHODI_VP=6120" & vbCrLf & "INPORT_KONTO_RUC_VP=1329" & vbCrLf)
        If obracunajPdv Then IO.File.WriteAllText(FIRMA_PATH & "/firma.ini", "[welnerio]" & vbCrLf & "ObracunajPdv=1" & vbCrLf)
        NewVoucher().ToolStripButton23.PerformClick()
        Dim w As frmWelnerio = Forms.frmWelnerio
        w.DateTimePicker1.Value = New Date(CInt(Godina), 3, 1)
        w.DateTimePicker2.Value = New Date(CInt(Godina), 3, 31)
        If izlazi Then w.Button1.PerformClick() Else w.Button3.PerformClick()
    End Sub

    <Fact>
    Public Sub GoodsProgramSalesAreBookedIntoTheVoucherWithTheUnitsAccounts()
        Ui.Run(Sub()
                   ' VAT computed from the price with VAT (ObracunajPdv): 117.00 * 14.5299 % = 17.00.
                   GoodsImport(True, True, {"31", "R1", "12.03." & Godina, "Republika Srpska", "0 - Registrovani PDV obveznik", "izlazvrijednostrobesapdv", 117,
                                            "izlazvrijednostrobebezpdv", 100, "izlaziznosporeza", 16, "izlazvrijednostrobesarabatom", 100},
                                           {"31", "R2", "12.04." & Godina, "Republika Srpska", "0 - Registrovani PDV obveznik", "izlazvrijednostrobesapdv", 50})
                   Assert.Equal({"2010 117.00 0.00", "4720 0.00 17.00", "1320 0.00 100.00", "5010 100.00 0.00", "6120 0.00 100.00"}, VoucherLines())
                   Dim k As frmKnjizenje = Forms.frmKnjizenje
                   Assert.StartsWith("Izlazi od 01.03 do 31.03 dok:R1 - R1", k.TextBox6.Text)
                   ' The window keeps its accounts, options and period when it closes.
                   Assert.Equal("6120", New IniFile(FIRMA_PATH & "\inport_konta.ini").GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP"))
                   Dim ini As New IniFile(FIRMA_PATH & "\firma.ini")
                   Assert.Equal({"1", "01.03." & Godina}, {ini.GetINISetting("welnerio", "ObracunajPdv"), Strings.Left(ini.GetINISetting("Uvoz", "Dat1"), 10)})
               End Sub)
    End Sub

    <Fact>
    Public Sub GoodsImportKeepsThePeriodOptionChosen()
        Ui.Run(Sub()
                   UnitGoodsDb(GoodsDb(Company() & "/rmk"))
                   NewVoucher().ToolStripButton23.PerformClick()
                   Dim w As frmWelnerio = Forms.frmWelnerio
                   w.RadioButton3.Checked = True
                   w.TabControl1.SelectedIndex = 1 : w.TabControl1.SelectedIndex = 0
                   Assert.True(w.RadioButton3.Checked)
               End Sub)
    End Sub

    ' A past business year reads the goods database from the archive folder beside it: "arhiva" and the
    ' year's last two digits, for a company without units.
    <Fact>
    Public Sub GoodsImportOfAPastYearReadsTheArchiveOfACompanyWithoutUnits()
        Ui.Run(Sub()
                   Dim app = Company()
                   FIRMA_IMA_PJ = 0
                   FIRMA_BAZA_WELNERIO = app & "\rmk\ks2015.mdb"
                   Dim k = NewVoucher()
                   POSLOVNA_GODINA_TEKUCA = CStr(CInt(Godina) + 1)
                   k.ToolStripButton23.PerformClick()
                   Assert.Equal(app & "\rmk\arhiva" & Strings.Right(Godina, 2) & "\ks2015.mdb", BAZA_IZVOR)
               End Sub)
    End Sub

    ' A unit whose goods database path already points into the archive folder keeps it in a past year.
    <Fact>
    Public Sub GoodsImportOfAPastYearKeepsAUnitsPathIntoTheArchive()
        Ui.Run(Sub()
                   Dim arhiva = Company() & "\rmk\arhiva" & Strings.Right(Godina, 2) & "\ks2015.mdb"
                   UnitGoodsDb(arhiva)
                   Dim k = NewVoucher()
                   POSLOVNA_GODINA_TEKUCA = CStr(CInt(Godina) + 1)
                   k.ToolStripButton23.PerformClick()
                   Assert.Equal(arhiva, BAZA_IZVOR)
               End Sub)
    End Sub

    ' The posting form's label of the last import (with periods in its dates) presets the period only: a
    ' remote unit whose download folder is missing is still reported, as it is without a label.
    <Fact>
    Public Sub GoodsImportAfterALabelledVoucherStillReportsAMissingDownloadFolder()
        Ui.Run(Sub()
                   Dim app = Company()
                   Call New DAO.DBEngine().OpenDatabase(PATH_GLAVNA_BAZA).Execute("update poslovnejedinice set udaljena = 1")
                   FTPLocalPath = app & "/preuzeto"
                   Dim k = NewVoucher()
                   k.TextBox6.Text = "Izlazi od 01.03 do 31.03 dok:R1 - R1"
                   ' An error in opening the window reaches Mono's error dialog, here noted instead.
                   Dim errors As New List(Of Exception)
                   Dim noted As Threading.ThreadExceptionEventHandler = Sub(o, e) errors.Add(e.Exception)
                   AddHandler Application.ThreadException, noted
                   Try
                       k.ToolStripButton23.PerformClick()
                   Finally
                       RemoveHandler Application.ThreadException, noted
                   End Try
                   Assert.IsType(Of IO.DirectoryNotFoundException)(Assert.Single(errors))
               End Sub)
    End Sub

    ' frmWelnerio's transfers (Donosi, type 35): each document takes the accounts of its own receipt,
    ' retail (a dash third in the receipt's number) or wholesale, whatever the period's first one was.
    <Fact>
    Public Sub GoodsTransfersTakeTheAccountsOfTheirOwnReceipt()
        Dim u = INTF_UVOZPOSEBNO
        Try
            Ui.Run(Sub()
                       UnitGoodsDb(GoodsDb(Company() & "/rmk",
                           {"35", "1MP", "10.03." & Godina, "Republika Srpska", "0 - Registrovani PDV obveznik", "prodajnavrijednostrobesapdv", 117, "vrrobepoulfakturibezpdv", 70, "troskovinabavkebezpdv", 10},
                           {"35", "2MP", "11.03." & Godina, "Republika Srpska", "0 - Registrovani PDV obveznik", "brojdokprijem", "10-2", "prodajnavrijednostrobesapdv", 117, "vrrobepoulfakturibezpdv", 70, "troskovinabavkebezpdv", 10}))
                       IO.File.WriteAllText(FIRMA_PATH & "/inport_konta.ini", "[UVOZ_KONTA]" & vbCrLf & "INPORT_KONTO_SKLR_VP=1320" & vbCrLf & "INPORT_KONTO_RUC_VP=1329" & vbCrLf &
                                            "INPORT_KONTO_SKLR_MP=1330" & vbCrLf & "INPORT_KONTO_UKPDV_MP=1335" & vbCrLf & "INPORT_KONTO_RUC_MP=1339" & vbCrLf)
                       INTF_UVOZPOSEBNO = 1 ' Podesavanje knjizenja: transfers imported apart (Button7)
                       NewVoucher().ToolStripButton23.PerformClick()
                       Dim w As frmWelnerio = Forms.frmWelnerio
                       w.DateTimePicker1.Value = New Date(CInt(Godina), 3, 1)
                       w.DateTimePicker2.Value = New Date(CInt(Godina), 3, 31)
                       w.Button7.PerformClick()
                       Assert.Equal({"1320 100.00 0.00", "1329 0.00 20.00", "1335 0.00 -17.00", "1330 -117.00 0.00", "1339 0.00 -20.00",
                                     "1330 117.00 0.00", "1339 0.00 20.00", "1335 0.00 17.00", "13203 -100.00 0.00", "13293 0.00 -20.00"}, VoucherLines())
                   End Sub)
        Finally
            INTF_UVOZPOSEBNO = u
        End Try
    End Sub

    ' frmWelnerio's sales: a retail day (30) or an invoice paid in cash (payment 0-2) goes to the cash
    ' account, other invoices to the customer's; the VAT is the document's, and a retail day's is first
    ' worked out again in the goods database from its price with VAT.
    <Theory>
    <InlineData("31", "4", "2010 117.00 0.00|4720 0.00 16.00|1320 0.00 100.00|5010 100.00 0.00|6120 0.00 101.00")>
    <InlineData("31", "1", "2430 117.00 0.00|4720 0.00 16.00|1320 0.00 100.00|5010 100.00 0.00|6120 0.00 101.00")>
    <InlineData("30", "4", "2430 117.00 0.00|4700 0.00 17.00|1320 0.00 100.00|5010 117.00 0.00|6120 0.00 100.00")>
    Public Sub GoodsSalesGoToCashOrTheCustomerWithTheDocumentsVat(tipdok As String, placanje As String, linije As String)
        Ui.Run(Sub()
                   GoodsImport(True, False, {tipdok, "R1", "12.03." & Godina, "Republika Srpska", "0 - Registrovani PDV obveznik", "izlazvrijednostrobesapdv", 117,
                                             "izlazvrijednostrobebezpdv", 100, "izlaziznosporeza", 16, "izlazvrijednostrobesarabatom", 100, "nacinplacanja", placanje})
                   Assert.Equal(linije.Split("|"c), VoucherLines())
               End Sub)
    End Sub

    <Fact>
    Public Sub OldProgramsJournalVouchersPartnersAndAccountsAreImported()
        Ui.Run(Sub()
                   Dim app = NewData()
                   Dim fik = OldProgramDb(app & "/stari")
                   Dim main As frmMain = Forms.frmMain
                   main.ServisniAlatiToolStripMenuItem.PerformClick()
                   Dim f As frmImportIzFikStarog = Forms.frmImportIzFikStarog
                   ' "..." picks fik9000.mdb (the dialog is left: the path stays as typed).
                   f.TextBox1.Text = fik
                   f.Button1.PerformClick()
                   f.ComboBox2.SelectedIndex = 0
                   f.ComboBox1.SelectedIndex = 0
                   f.ComboBox4.SelectedIndex = 0 ' the current year, first in the list
                   f.DataGridView1.Rows(0).Cells(2).Value = PjJib
                   f.TextBox2.Text = app & "/stari/partneri.mdb"
                   f.CheckBox1.Checked = True : f.CheckBox2.Checked = True : f.CheckBox3.Checked = True
                   f.Button2.PerformClick()
                   Assert.Contains(Ui.Seen, Function(x) x.Contains("Uvoz je uspjesno zavrsen"))
               End Sub)
        Dim y = FIRMA_PATH & "/" & Godina
        Dim rs = New DAO.DBEngine().OpenDatabase(y & "/knjizenja.mdb").OpenRecordset("select * from dnevnik order by id")
        Assert.Equal(2, rs.RecordCount)
        Assert.Equal({"11001", PjJib, "Faktura", "44", "2021", "Stari kupac", "01", "15.03." & Godina}, {rs.Fields("brojnaloga").Value, rs.Fields("sifrapj").Value,
                     rs.Fields("nazivdok").Value, rs.Fields("brojdok").Value, rs.Fields("konto").Value, rs.Fields("partnernaziv").Value, rs.Fields("tipdokuino").Value, rs.Fields("datumknjizenja").Value})
        rs = New DAO.DBEngine().OpenDatabase(y & "/knjizenja.mdb").OpenRecordset("select * from nalozi order by brojnaloga")
        Assert.Equal({"11001", "Fakture marta", "15.03." & Godina, PjJib}, {rs.Fields("brojnaloga").Value, rs.Fields("opisnaloga").Value, rs.Fields("datumotvaranja").Value, rs.Fields("pjsifra").Value})
        ' A voucher the old program left open keeps its closing date empty.
        rs.MoveNext()
        Assert.Equal({"11002", "01.04." & Godina, ""}, {rs.Fields("brojnaloga").Value, rs.Fields("datumotvaranja").Value, rs.Fields("datumzatvaranja").Value & ""})
        rs = New DAO.DBEngine().OpenDatabase(y & "/partneri.mdb").OpenRecordset("select * from partneri where sifra = '15'")
        Assert.Equal("Stari kupac", rs.Fields("naziv").Value)
        rs = New DAO.DBEngine().OpenDatabase(y & "/kontniplan.mdb").OpenRecordset("select * from kontniplan where konto = '2021'")
        Assert.Equal("Kupci iz starog programa", rs.Fields("nazivkonta").Value)
    End Sub

    <Fact>
    Public Sub JournalUnitsPartnersAccountsAndCompaniesAreExportedToTheWebApplication()
        Dim site = IO.Path.Combine(IO.Path.GetTempPath(), "quaviria-web-" & Guid.NewGuid().ToString("N"))
        Dim port = StartServer(site)
        Try
            Ui.Run(Sub()
                       Company()
                       WEB_URL = "http://127.0.0.1:" & port
                       Dim db = New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "/" & Godina & "/knjizenja.mdb")
                       db.Execute("insert into dnevnik (brojnaloga, sifrapj, datumknjizenja, nazivdok, brojdok, partnersifra, partnernaziv, konto, nazivkonta, duguje, potrazuje, saldo, url) values ('2', '" & PjJib & "', '15.03." & Godina & "', 'UFR', '5', '7', 'Marko & Sin', '4320', 'Dobavljaci + uvoz', 0, 117, -117, 0)")
                       db.Execute("insert into dnevnik (brojnaloga, sifrapj, datumknjizenja, nazivdok, brojdok, konto, nazivkonta, duguje, potrazuje, saldo, url) values ('1', '" & PjJib & "', '10.03." & Godina & "', 'UFR', '4', '1330', 'Roba', 117, 0, 117, 1)")
                       Call New DAO.DBEngine().OpenDatabase(PARTNERI_A).Execute("insert into partneri (sifra, naziv, mjesto, web, email) values ('7', 'Marko & Sin d.o.o.', 'Doboj', 'info@marko.ba', '+387 51 000 000')")
                       Dim main As frmMain = Forms.frmMain
                       main.ServisniAlatiToolStripMenuItem.PerformClick()
                       Dim f As frmImportIzFikStarog = Forms.frmImportIzFikStarog
                       f.TabControl1.SelectedTab = f.TabPage2 ' Export podataka
                       For Each b In {f.Button5, f.Button6, f.Button7, f.Button8, f.Button9}
                           b.PerformClick()
                       Next
                       ' Only the line not sent before goes, and it is marked as sent.
                       Dim r = WebRecords(site)
                       Assert.Equal({"stavke " & Godina & "/1"}, r.Where(Function(x) x.StartsWith("stavke")))
                       Assert.Equal({"pj " & PjJib}, r.Where(Function(x) x.StartsWith("pj")))
                       Assert.Equal({"part 7"}, r.Where(Function(x) x.StartsWith("part")))
                       Assert.Contains("konta 4320", r)
                       Assert.Contains("firme " & FirmaJib, r)
                       Assert.Equal(0, db.OpenRecordset("select * from dnevnik where url = 0").RecordCount)
                       ' A name with "&" or "+" arrives whole, and the partner's telephone (column email) and e-mail
                       ' (column web) go as pt and pe.
                       Dim sent = Function(kind As String, key As String) Uri.UnescapeDataString(IO.File.ReadAllLines(site & "/web/" & FIRMA_SIFRA & ".txt").Single(Function(l) l.StartsWith(kind & vbTab)).Split(vbTab(0))(2) _
                                      .Split("&"c).First(Function(p) p.StartsWith(key & "=")).Substring(key.Length + 1).Replace("+", " "))
                       Assert.Equal({"Marko & Sin", "Dobavljaci + uvoz"}, {sent("stavke", "pn"), sent("stavke", "kn")})
                       Assert.Equal({"Marko & Sin d.o.o.", "+387 51 000 000", "info@marko.ba"}, {sent("part", "pn"), sent("part", "pt"), sent("part", "pe")})
                   End Sub)
        Finally
            WEB_URL = "" : WEB_SLANJE = 0 ' the company's web settings are not left to the tests after
        End Try
    End Sub

    <Fact>
    Public Sub PostedVoucherIsSentToTheWebApplicationWhenTheCompanyHasItOn()
        Dim site = IO.Path.Combine(IO.Path.GetTempPath(), "quaviria-web-" & Guid.NewGuid().ToString("N"))
        Dim port = StartServer(site)
        Try
            Ui.Run(Sub()
                       Company()
                       WEB_URL = "http://127.0.0.1:" & port : WEB_SLANJE = 1
                       Dim k = NewVoucher()
                       Dim db = New DAO.DBEngine().OpenDatabase(appPath & "/" & FIRMA_SIFRA & "_" & Godina & "_knjizenjaTMP.mdb")
                       db.Execute("insert into dnevnik (brojnaloga, sifrapj, datumknjizenja, datumdokumenta, datumprijema, nazivdok, brojdok, konto, duguje, potrazuje, saldo, url) values ('U PRIPREMI', '" & PjJib & "', '15.03." & Godina & "', '15.03." & Godina & "', '15.03." & Godina & "', 'UFR', '5', '1330', 117, 0, 117, 0)")
                       db.Execute("insert into dnevnik (brojnaloga, sifrapj, datumknjizenja, datumdokumenta, datumprijema, nazivdok, brojdok, konto, duguje, potrazuje, saldo, url) values ('U PRIPREMI', '" & PjJib & "', '15.03." & Godina & "', '15.03." & Godina & "', '15.03." & Godina & "', 'UFR', '5', '4320', 0, 117, -117, 0)")
                       k.Timer1.Enabled = True
                       Pump()
                       k.TextBox6.Text = "Ulazne fakture"
                       k.Button3_Click(Nothing, Nothing)
                       Assert.Equal({"stavke " & Godina & "/1", "stavke " & Godina & "/2"}, WebRecords(site))
                   End Sub)
        Finally
            WEB_URL = "" : WEB_SLANJE = 0 ' the company's web settings are not left to the tests after
        End Try
    End Sub

    ' The unit's FTP server is Debian's pyftpdlib (ftp://localhost, port 21); the web server on the same
    ' host, which the code reaches as https://localhost, is the server stand-in behind socat's TLS (port
    ' 443) with a certificate made for the test and accepted by it.
    <Fact>
    Public Sub RemoteUnitsDatabasesAreDownloadedByFtpAndDeletedOnTheServer()
        Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "quaviria-ftp-" & Guid.NewGuid().ToString("N"))
        GoodsDb(root & "/unit")
        IO.File.WriteAllText(root & "/unit/procitaj.txt", "")
        Process.Start(New ProcessStartInfo("openssl", "req -x509 -newkey rsa:2048 -nodes -days 1 -subj /CN=localhost -addext subjectAltName=DNS:localhost -keyout " &
                                           root & "/key.pem -out " & root & "/cert.pem") With {.UseShellExecute = False}).WaitForExit()
        Dim cert = New Security.Cryptography.X509Certificates.X509Certificate2(root & "/cert.pem")
        Dim port = StartServer(root)
        Dim ftp = Serve("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p 21 -u jedinica -P lozinka -d " & root, 21)
        Dim tls = Serve("socat", "OPENSSL-LISTEN:443,bind=127.0.0.1,reuseaddr,fork,verify=0,cert=" & root & "/cert.pem,key=" & root & "/key.pem TCP:127.0.0.1:" & port, 443)
        Net.ServicePointManager.ServerCertificateValidationCallback = Function(x, c, ch, e) c.GetCertHashString() = cert.GetCertHashString()
        Try
            Ui.Run(Sub()
                       Dim app = Company()
                       Call New DAO.DBEngine().OpenDatabase(PATH_GLAVNA_BAZA).Execute("update poslovnejedinice set udaljena = 1, websajt = 'ftp://localhost/unit', webdir = '', " &
                                                                                    "ftpuser = 'jedinica', ftppasw = 'lozinka', downdir = '" & app & "/preuzeto', extens = 'mdb'")
                       IO.Directory.CreateDirectory(app & "/preuzeto")
                       Dim main As frmMain = Forms.frmMain
                       main.ComboBox3_SelectedIndexChanged(Nothing, Nothing)
                       Dim k = NewVoucher()
                       Assert.True(k.ToolStripButton27.Available)
                       k.ToolStripButton27.PerformClick()
                       Assert.True(IO.File.Exists(app & "/preuzeto/ks2015.mdb"))
                       ' The goods import opens on the downloaded databases.
                       Dim w As frmWelnerio = Forms.frmWelnerio
                       Assert.True(w.Visible)
                       Assert.Equal({"ks2015.mdb"}, w.ComboBox2.Items.Cast(Of String))
                   End Sub)
            Assert.Equal({"procitaj.txt"}, IO.Directory.GetFiles(root & "/unit").Select(Function(f) IO.Path.GetFileName(f)))
        Finally
            Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
            ftp.Kill() : tls.Kill()
        End Try
    End Sub

    ' The booking rules of the ERKOS import (modInoprtWelnerio): the supplier's and the customer's
    ' account by the partner's entity, a foreign partner (type 5) on its own account and kind, and how
    ' the amounts split into VAT, stock and margin. An entity not written as one of the three names
    ' books to the Republika Srpska accounts.
    <Theory>
    <InlineData("Republika Srpska", "0 - Registrovani PDV obveznik", "4320 01", "2010 01 117.00")>
    <InlineData("Federacija BIH", "0 - Registrovani PDV obveznik", "4330 01", "2020 01 117.00")>
    <InlineData("Brcko Distrikt", "1 - Firma koja nije obveznik PDV", "4340 01", "2030 01 117.00")>
    <InlineData("OSTALO", "5", "4350 04", "2040 04 100.00")>
    <InlineData("Federacija BiH", "0 - Registrovani PDV obveznik", "4320 01", "2010 01 117.00")>
    Public Sub ErkosBookingTakesThePartnersAccountAndSplitsTheVat(entitet As String, tip As String, dobavljac As String, kupac As String)
        Ui.Run(Sub()
                   Dim app = NewData()
                   FIRMA_BAZA_WELNERIO = GoodsDb(app & "/rmk",
                       {"10", "K1", "10.03." & Godina, entitet, tip, "vrrobepoulaznojfakturisapdv", 117, "vrrobepoulfakturibezpdv", 100,
                        "troskovinabavkebezpdv", 10, "prodajnavrijednostrobesapdv", 175.5, "prodajnavrijednostrobebezpdv", 150},
                       {"31", "R1", "12.03." & Godina, entitet, tip, "izlazvrijednostrobesapdv", 117, "izlazvrijednostrobebezpdv", 100, "izlazvrijednostrobesarabatom", 90})
                   PG_WELNERIO = Strings.Right(Godina, 2)
                   KnjiziKalkulacije("K1", "P-K1")
                   KnjiziIzlazniRacun("R1", "31", "", "")
                   Dim l As New List(Of String)
                   Dim rs = New DAO.DBEngine().OpenDatabase(appPath & "/" & FIRMA_SIFRA & "_" & Godina & "_knjizenjaTMP.mdb").OpenRecordset("select * from dnevnik order by id")
                   While Not rs.EOF
                       l.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1} {2} {3:0.00} {4:0.00}", rs.Fields("konto").Value, rs.Fields("tipdokuino").Value,
                                           rs.Fields("brojdok").Value, CDec(rs.Fields("duguje").Value), CDec(rs.Fields("potrazuje").Value)))
                       rs.MoveNext()
                   End While
                   ' The supplier gets the invoice with VAT; 2700 the VAT in it; stock is taken in at the selling
                   ' price with VAT, less its VAT (1335) and the margin over cost (1339).
                   Assert.Equal({dobavljac & " P-K1 0.00 117.00", "2700  P-K1 17.00 0.00", "1330  K1 175.50 0.00", "1335  K1 0.00 25.50", "1339 " & dobavljac.Split(" "c)(1) & " K1 0.00 40.00"}, l.Take(5))
                   ' The customer owes the invoice; 4700 the VAT over the discounted price; 6010 that price.
                   Dim k = kupac.Split(" "c)
                   Assert.Equal({k(0) & " " & k(1) & " R1 " & k(2) & " 0.00", "4700  R1 0.00 27.00", "1330  R1 0.00 117.00", "5010  R1 117.00 0.00", "6010  R1 0.00 90.00"}, l.Skip(5))
               End Sub)
    End Sub

    ' Posting a bank statement: a line on the customers' or the suppliers' account goes to the account
    ' of the partner's entity, whatever the case the entity is written in.
    <Theory>
    <InlineData("Republika Srpska", "2010", "4320")>
    <InlineData("Federacija BiH", "2020", "4330")>
    <InlineData("BRCKO DISTRIKT", "2030", "4340")>
    <InlineData("Ostalo", "2040", "4350")>
    Public Sub BankStatementLinesTakeTheAccountOfThePartnersEntity(entitet As String, kupci As String, dobavljaci As String)
        Ui.Run(Sub()
                                 Company()
                                 NewVoucher().ToolStripButton20.PerformClick()
                                 Dim f As frmKnjizenjeIzvoda = Forms.frmKnjizenjeIzvoda
                                 f.PodesavanjeToolStripMenuItem.PerformClick()
                                 f.DataGridView2.Rows.Add("01", "Banka A", "2410", "", "", "")
                                 f.Button1.PerformClick()
                                 f.ComboBox1.SelectedIndex = 0
                                 f.TextBox1.Text = "8"
                                 f.DataGridView1.Rows.Add("", "", "Uplata", "2010", "", "1", "Kupac", "", entitet, "", "", "", 0, 100, 0, "", "")
                                 f.DataGridView1.Rows.Add("", "", "Isplata", "4320", "", "2", "Dobavljac", "", entitet, "", "", "", 60, 0, 0, "", "")
                                 f.TextBox2.Text = "60" : f.TextBox3.Text = "100"
                                 f.SpremiToolStripMenuItem.PerformClick()
                                 f.ProknjiziUFinansijskoKnjigovodstvoToolStripMenuItem.PerformClick()
                                 Assert.Equal({"2410 60.00 100.00", kupci & " 100.00 0.00", dobavljaci & " 0.00 60.00"}, VoucherLines())
                             End Sub)
    End Sub

    ' A statement's lines typed into the grid's new line with real key presses and clicks, as Mono hands
    ' them on: the kind of booking and the partner found by part of their names and picked from the
    ' look-ups; one amount cell of each line left empty.
    <Fact>
    Public Sub BankStatementWithCustomerAndSupplierPaymentsIsPosted()
        Ui.Run(Sub()
                   Company()
                   Dim db = New DAO.DBEngine().OpenDatabase(PARTNERI_A)
                   db.Execute("insert into partneri (sifra, naziv, mjesto, entitet, tippartnera) values ('1', 'Kupac d.o.o.', 'Doboj', 'Republika Srpska', '0 - Registrovani PDV obveznik')")
                   db.Execute("insert into partneri (sifra, naziv, mjesto, entitet, tippartnera) values ('2', 'Dobavljac d.o.o.', 'Bijeljina', 'Republika Srpska', '0 - Registrovani PDV obveznik')")
                   NewVoucher().ToolStripButton20.PerformClick()
                   Dim f As frmKnjizenjeIzvoda = Forms.frmKnjizenjeIzvoda
                   f.PodesavanjeToolStripMenuItem.PerformClick()
                   f.DataGridView2.Rows.Add("01", "Banka A", "2410", "", "", "")
                   f.Button1.PerformClick()
                   f.TabControl2.SelectedTab = f.TabPage4
                   f.DataGridView3.Rows.Add("N01", "Naplata od kupca", "2010", "Naplata", "1")
                   f.DataGridView3.Rows.Add("I01", "Isplata dobavljacu", "4320", "Isplata", "1")
                   f.DataGridView3.Rows.Add("P01", "Provizija banke", "5530", "Provizija", "1")
                   f.Button2.PerformClick()
                   f.TabControl1.SelectedTab = f.TabPage1
                   f.ComboBox1.SelectedIndex = 0
                   f.TextBox1.Text = "9"
                   Dim g = f.DataGridView1
                   For Each l In {({"Napl", "Kup", "13", "117"}), ({"Ispl", "Dob", "12", "60"}), ({"Prov", "", "12", "2"})}
                       Dim r = g.NewRowIndex
                       ClickCellWindow(g, r, 1) : TypeKeys(f, l(0)) : ClickCellWindow(f.DataGridDOK, 0, -1)
                       If l(1) <> "" Then ClickCellWindow(g, r, 6) : TypeKeys(f, l(1)) : ClickCellWindow(f.DataGridPart, 0, -1)
                       ClickCellWindow(g, r, CInt(l(2))) : TypeKeys(f, l(3))
                   Next
                   g.EndEdit()
                   f.TextBox2.Text = "62" : f.TextBox3.Text = "117"
                   f.SpremiToolStripMenuItem.PerformClick()
                   f.ProknjiziUFinansijskoKnjigovodstvoToolStripMenuItem.PerformClick()
                   Assert.Equal({"2410 62.00 117.00 ", "2010 117.00 0.00 Kupac d.o.o.", "4320 0.00 60.00 Dobavljac d.o.o.", "5530 0.00 2.00 "},
                                Rows(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", "select konto, duguje, potrazuje, partnernaziv from dnevnik order by id").Select(Function(x) x.Replace("|", " ")))
               End Sub)
    End Sub

    ' frmWelnerio's purchases: the supplier is credited on the account of its entity.
    <Theory>
    <InlineData("Republika Srpska", "4320")>
    <InlineData("Federacija BIH", "4330")>
    <InlineData("OSTALO", "4350")>
    Public Sub GoodsPurchasesAreOwedOnTheSuppliersAccountOfItsEntity(entitet As String, konto As String)
        Ui.Run(Sub()
                   GoodsImport(False, False, {"10", "K1", "10.03." & Godina, entitet, "0 - Registrovani PDV obveznik", "vrrobepoulaznojfakturisapdv", 117,
                                              "vrrobepoulfakturibezpdv", 100, "iznosulaznogpdv", 17, "prodajnavrijednostrobesapdv", 175.5, "prodajnavrijednostrobebezpdv", 150})
                   Assert.Equal({konto & " 0.00 117.00", "2700 17.00 0.00", "1320 150.00 0.00", "1329 0.00 50.00"}, VoucherLines())
               End Sub)
    End Sub

    ' A wholesale unit takes the goods of a type 14 purchase into stock at their selling value without VAT.
    <Fact>
    Public Sub GoodsPurchaseOfType14IsStockedAtTheWholesaleValue()
        Ui.Run(Sub()
                   GoodsImport(False, False, {"14", "K1", "10.03." & Godina, "Republika Srpska", "0 - Registrovani PDV obveznik", "vrrobepoulaznojfakturisapdv", 117,
                                              "vrrobepoulfakturibezpdv", 100, "iznosulaznogpdv", 17, "prodajnavrijednostrobesapdv", 175.5, "prodajnavrijednostrobebezpdv", 150})
                   Assert.Contains("1320 150.00 0.00", VoucherLines())
               End Sub)
    End Sub
End Class
