''' <summary>
''' Imports and exports: bank statements, the goods program's documents (frmWelnerio, ERKOS files), a
''' unit's databases by FTP, the old program's data, the company's web application.
''' </summary>
Public Class ImportTests
    Private Shared ReadOnly Property Forms As Object
        Get
            Return Global.quaviria.My.MyProject.Forms
        End Get
    End Property

    ' The voucher in preparation: the posting form on a new voucher, as Nalog › Novi opens it.
    Private Shared Function NewVoucher() As frmKnjizenje
        Dim tmp = appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        If Not IO.File.Exists(tmp.Replace("\", "/")) Then IO.File.Copy(DIR_TEMPLATE_BAZA.Replace("\", "/") & "/knjizenjaTMP.mdb", tmp.Replace("\", "/"))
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

    ' The business unit's own goods database (poslovnejedinice.erkospath) and its import settings.
    Private Shared Sub UnitGoodsDb(path As String)
        POSLOVNA_GODINA_TEKUCA = Godina ' set by the start before the licence check
        Dim db = New DAO.DBEngine().OpenDatabase(PATH_GLAVNA_BAZA)
        db.Execute("update poslovnejedinice set erkospath = '" & path & "'")
        Dim main As frmMain = Forms.frmMain
        main.ComboBox3.Items.Add(PjJib & " - " & PjNaziv)
        main.ComboBox3.SelectedIndex = 0
    End Sub

    ' A click on a row's header, as the user makes it.
    Private Shared Sub ClickRowHeader(g As DataGridView, row As Integer)
        g.CurrentCell = g.Rows(row).Cells(1)
        GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(g, {New DataGridViewCellMouseEventArgs(-1, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
    End Sub

    <Fact>
    Public Sub BankStatementIsSavedOpenedAndPostedIntoTheVoucher()
        Ui.Run(Sub()
                   ' The regional settings the program is made for (its start runs RegionalBIH.exe): dates read as dd.MM.yyyy.
                   Dim c = Threading.Thread.CurrentThread.CurrentCulture
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("bs-Latn-BA")
                   Try
                       BankStatement()
                   Finally
                       Threading.Thread.CurrentThread.CurrentCulture = c
                   End Try
               End Sub)
    End Sub

    Private Shared Sub BankStatement()
        NewData()
        Dim k = NewVoucher()
        k.ToolStripButton20.PerformClick()
        Dim f As frmKnjizenjeIzvoda = Forms.frmKnjizenjeIzvoda
        ' Podesavanje › Banke and Vrste knjizenja.
        f.PodesavanjeToolStripMenuItem.PerformClick()
        f.DataGridView2.Rows.Add("01", "Banka A", "2410", "Glavna 2", "Banja Luka", "555-1")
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
        ' Izvod › Novi, then Otvori it again from the archive.
        f.NoviToolStripMenuItem.PerformClick()
        Assert.Equal(0, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        f.OtvoriToolStripMenuItem.PerformClick()
        Dim o As frmOtvoriIzvode = Forms.frmOtvoriIzvode
        Assert.Equal("7", o.DataGridView1.Rows(0).Cells(1).Value)
        ClickRowHeader(o.DataGridView1, 0)
        o.Button1.PerformClick()
        Assert.Equal("7", f.TextBox1.Text)
        ' Alati › Proknjizi u finansijsko knjigovodstvo: the bank's line takes the totals, each line the
        ' other side of its amounts.
        f.ProknjiziUFinansijskoKnjigovodstvoToolStripMenuItem.PerformClick()
        Assert.Equal({"2410 2.00 117.00", "2010 117.00 0.00", "5530 0.00 2.00"}, VoucherLines())
    End Sub

    <Fact>
    Public Sub ErkosDocumentsOfThePeriodAreBookedIntoTheVoucher()
        Ui.Run(Sub()
                   Dim app = NewData()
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
                   Assert.Equal({"ERKOS od 01.03 do 31.03", "01.03." & Godina, "31.03." & Godina}, {IMPORT_OPIS, IMPORT_DATUM_OD, IMPORT_DATUM_DO})
               End Sub)
    End Sub
    <Fact>
    Public Sub GoodsProgramSalesAreBookedIntoTheVoucherWithTheUnitsAccounts()
        Ui.Run(Sub()
                   Dim app = NewData()
                   UnitGoodsDb(GoodsDb(app & "/rmk",
                       {"31", "R1", "12.03." & Godina, "Republika Srpska", "0 - Registrovani PDV obveznik", "izlazvrijednostrobesapdv", 117, "izlazvrijednostrobebezpdv", 100,
                        "izlaziznosporeza", 17, "izlazvrijednostrobesarabatom", 100}))
                   IO.File.WriteAllText(FIRMA_PATH & "/inport_konta.ini", "[UVOZ_KONTA]" & vbCrLf & "INPORT_KONTO_SKLR_VP=1320" & vbCrLf &
                                        "INPORT_KONTO_TROSKOVI_VP=5010" & vbCrLf & "INPORT_KONTO_PRIHODI_VP=6120" & vbCrLf)
                   IO.File.WriteAllText(FIRMA_PATH & "/firma.ini", "[welnerio]" & vbCrLf & "ObracunajPdv=1" & vbCrLf)
                   Dim k = NewVoucher()
                   k.ToolStripButton23.PerformClick()
                   Dim w As frmWelnerio = Forms.frmWelnerio
                   Assert.Equal(app & "/rmk/ks2015.mdb", w.TextBox1.Text)
                   w.DateTimePicker1.Value = New Date(CInt(Godina), 3, 1)
                   w.DateTimePicker2.Value = New Date(CInt(Godina), 3, 31)
                   w.Button1.PerformClick()
                   Assert.Equal({"2010 117.00 0.00", "4720 0.00 17.00", "1320 0.00 100.00", "5010 100.00 0.00", "6120 0.00 100.00"}, VoucherLines())
                   Assert.StartsWith("Izlazi od 01.03 do 31.03 dok:R1 - R1", OPIS_NALOGA_WELNERIO)
               End Sub)
    End Sub
End Class
