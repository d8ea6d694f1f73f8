''' <summary>
''' The VAT books: KUF/KIF reviewed and corrected for a month (frmKUFKIF), the voucher behind a line,
''' the ePDV records, and the VAT refunds to foreign citizens (frmPovratPDV), on posted vouchers.
''' </summary>
Public Class KufKifTests
    ' "MM-yy" of a month of the business year, as the books' month list holds it.
    Private Shared Function Mj(m As Integer) As String
        ' Format pads the month to two digits and Right keeps the last two characters of Godina,
        ' so month 3 gives "03-" followed by the year's last two digits; the result must match an
        ' item of the books' month list for OpenBooks to select it.
        Return Format(m, "00") & "-" & Right(Godina, 2)
    End Function

    ' One voucher line: account, debit, credit, VAT base, document number, tax period, partner type, receipt day.
    Private Shared Function Stavka(konto As String, d As Decimal, p As Decimal, osnovica As Decimal, brojdok As String, period As String, Optional tip As String = "0 - Registrovani PDV obveznik", Optional prijem As String = "05.03.") As Object()
        ' Post reads the array by position: 0 account, 1 debit, 2 credit, 3 VAT base, 4 document
        ' number, 5 tax period, 6 partner type, 7 date. The date is the given day and month
        ' (default "05.03.") with Godina appended, so it always falls in the business year.
        Return {konto, d, p, osnovica, brojdok, period, tip, prijem & Godina}
    End Function

    ' Posts a voucher as the posting window leaves it: its lines in the working journal, then SpremiNalog.
    Private Shared Function Post(ParamArray lines As Object()()) As String
        ' The working journal file lives under appPath and is named from FIRMA_SIFRA and Godina;
        ' OtvoriNalog copies a voucher into the same file, as the voucher-opening test reads it
        ' back.
        Dim db = New DAO.DBEngine().OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & Godina & "_knjizenjaTMP.mdb")
        ' Emptying the journal first makes the saved voucher consist of exactly the lines passed
        ' here, whatever an earlier Post or test left in it.
        db.Execute("delete from dnevnik")
        Dim rs = db.OpenRecordset("dnevnik")
        ' Running totals handed to SpremiNalog; for the purchase in PostMarch they come to debit
        ' 17 + 100 = 117 and credit 117.
        Dim d, p As Decimal
        For Each l In lines
            rs.AddNew()
            ' Every line gets the same company, year, document type "01", partner code "7" and
            ' partner identity; only the fields taken from the Stavka array differ between lines.
            rs.Fields("sifrafirme").Value = FIRMA_SIFRA : rs.Fields("poslovnagodina").Value = Godina
            rs.Fields("tipdok").Value = "01" : rs.Fields("tipdokuino").Value = "01"
            rs.Fields("brojdok").Value = l(4) : rs.Fields("nazivdok").Value = "Faktura " & l(4)
            rs.Fields("partnersifra").Value = "7" : rs.Fields("partnernaziv").Value = "Partner d.o.o."
            rs.Fields("partnerentitet").Value = "Republika Srpska" : rs.Fields("partnermjesto").Value = "Doboj"
            rs.Fields("partenrjib").Value = "4400000000007" : rs.Fields("partnerpdv").Value = "400000000007"
            rs.Fields("partnertip").Value = l(6)
            ' Document date and receipt date both come from element 7, so a line reaches another
            ' month only through that date or the tax period in element 5.
            rs.Fields("datumdokumenta").Value = l(7) : rs.Fields("datumprijema").Value = l(7)
            rs.Fields("konto").Value = l(0) : rs.Fields("duguje").Value = l(1) : rs.Fields("potrazuje").Value = l(2)
            rs.Fields("osnovicapdv").Value = l(3) : rs.Fields("epdvporeski").Value = l(5)
            rs.Update()
            d += CDec(l(1)) : p += CDec(l(2))
        Next
        ' The voucher is saved as "U PRIPREMI" with both dates on 10 March of the business year,
        ' whatever the lines' own dates; CInt(Godina) needs Godina to be numeric.
        Return SpremiNalog("U PRIPREMI", "Faktura", New Date(CInt(Godina), 3, 10), New Date(CInt(Godina), 3, 10), d, p)
    End Function

    ' A purchase invoice of 100 + 17 VAT and a sales invoice of 200 + 34 VAT, both of March.
    Private Shared Sub PostMarch()
        ' Balanced purchase U-1: the 2700 line carries VAT 17 with its base 100, the 5500 line the
        ' net 100, and 4320 the credit 117, so debit and credit both total 117.
        Post(Stavka("2700", 17D, 0D, 100D, "U-1", Mj(3)), Stavka("5500", 100D, 0D, 0D, "U-1", Mj(3)), Stavka("4320", 0D, 117D, 0D, "U-1", Mj(3)))
        ' Balanced sale I-1: 2010 debit 234 against 4700 credit 34 with base 200 and 6120 credit
        ' 200.
        Post(Stavka("2010", 234D, 0D, 0D, "I-1", Mj(3)), Stavka("4700", 0D, 34D, 200D, "I-1", Mj(3)), Stavka("6120", 0D, 200D, 0D, "I-1", Mj(3)))
    End Sub

    ''' <summary>
    ''' Reads the first field of the first row from the company's year ledger under FIRMA_PATH, not
    ''' from the working journal, so assertions see what the books window wrote back.
    ''' </summary>
    Private Shared Function Ledger(sql As String) As Object
        Return Query(FIRMA_PATH & "\" & Godina & "\knjizenja.mdb", sql).Fields(0).Value
    End Function

    ' The books for a month. The main window would make them its child; here it stays behind the licence check.
    Friend Shared Function OpenBooks(month As String) As frmKUFKIF
        Dim k As frmKUFKIF = Forms.frmKUFKIF
        k.Show()
        ' Choosing the month starts the window's loading; Settle then waits for the timers that
        ' finish the totals before anything is read.
        k.ComboBox1.SelectedItem = month
        Settle(k)
        Return k
    End Function

    ' Lets the form's timers finish the totals.
    Private Shared Sub Settle(k As frmKUFKIF)
        ' Pumps messages every 20 ms until both timers are off or ten seconds pass; a timeout is
        ' not reported here, so a slow load shows up as a failing assertion afterwards.
        Dim t = Date.Now
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop Until (Not k.Timer1.Enabled And Not k.Timer2.Enabled) Or (Date.Now - t).TotalSeconds > 10
    End Sub

    Private Shared Function Amount(l As Label) As Decimal
        ' Val reads only a dot as the decimal point and stops at the first other character, so the
        ' comma becomes a dot first: "117,00" turns into "117.00" and gives 117.
        Return CDec(Val(l.Text.Replace(",", ".")))
    End Function

    <Fact>
    Public Sub KufOfAMonthIsReviewedAndCorrectedIntoTheLedger()
        Ui.Run(Sub()
                   NewData()
                   PostMarch()
                   Dim k = OpenBooks(Mj(3))
                   ' Only the purchase is listed; the March sale belongs to the KIF tab.
                   Assert.Equal(1, k.DataGridView1.Rows.Count)
                   Assert.Equal("U-1", k.DataGridView1.Rows(0).Cells(6).Value)
                   Assert.Equal(117D, Amount(k.Label4))
                   ' Column 10 is the non-deductible VAT and column 12 the document type; each
                   ' edit is written straight to the ledger's 2700 line, which the next two reads
                   ' check.
                   EditCell(k.DataGridView1, 0, 10, "5")
                   EditCell(k.DataGridView1, 0, 12, "04")
                   Assert.Equal(5D, CDec(Ledger("select pdvkojisenemozeodbiti from dnevnik where konto = '2700'")))
                   Assert.Equal("04", Ledger("select tipdokuino from dnevnik where konto = '2700'"))
                   ' Label5 follows the edit and shows the non-deductible 5 just entered, while
                   ' Label4 kept the invoice total.
                   Assert.Equal(5D, Amount(k.Label5))
               End Sub)
    End Sub

    <Fact>
    Public Sub KifOfAMonthMarksExportServicesAndMovesALineToAnotherPeriod()
        Ui.Run(Sub()
                   NewData()
                   PostMarch()
                   Dim k = OpenBooks(Mj(3))
                   ' Index 1 is the KIF tab; switching tabs loads its grid, so the timers are
                   ' waited for again.
                   k.TabControl2.SelectedIndex = 1
                   Settle(k)
                   Assert.Equal(1, k.DataGridView2.Rows.Count)
                   ' Cell 8 holds the invoice total 234, while Label6 shows the base 200.
                   Assert.Equal(234D, CDec(k.DataGridView2.Rows(0).Cells(8).Value))
                   Assert.Equal(200D, Amount(k.Label6))
                   ' Ticking column 9 stores 1 in uslugeizvoz of the 4700 line.
                   EditCell(k.DataGridView2, 0, 9, True)
                   Assert.Equal(1, CInt(Ledger("select uslugeizvoz from dnevnik where konto = '4700'")))
                   ' Giving column 10 April's period rewrites epdvporeski of the 4700 line, so the
                   ' reload by Button3 no longer lists the sale in March.
                   EditCell(k.DataGridView2, 0, 10, Mj(4))
                   Assert.Equal(Mj(4), Ledger("select epdvporeski from dnevnik where konto = '4700'"))
                   k.Button3.PerformClick()
                   Settle(k)
                   Assert.Equal(0, k.DataGridView2.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub KifFromTheCustomerAccountListsTheCustomerInvoices()
        Ui.Run(Sub()
                   NewData()
                   PostMarch()
                   ' A sale without VAT has no '47' line, only the customer's.
                   Post(Stavka("2010", 50D, 0D, 0D, "I-2", Mj(3)), Stavka("6120", 0D, 50D, 0D, "I-2", Mj(3)))
                   Dim k = OpenBooks(Mj(3))
                   k.TabControl2.SelectedIndex = 1
                   Settle(k)
                   ' RadioButton3 takes the list from the customer account, so the reload lists
                   ' I-1 with 234 and I-2 with 50, the sale the default list leaves out.
                   k.RadioButton3.Checked = True
                   k.Button3.PerformClick()
                   Settle(k)
                   Assert.Equal({"I-1", "I-2"}, k.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)))
                   Assert.Equal({234D, 50D}, k.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(r.Cells(8).Value)))
               End Sub)
    End Sub

    <Fact>
    Public Sub OtvoriNalogOpensTheVoucherBehindALine()
        Ui.Run(Sub()
                   NewData()
                   PostMarch()
                   Dim k = OpenBooks(Mj(3))
                   ' Cell 13 of a KUF row holds the number of the voucher the row was posted
                   ' under.
                   Dim nalog = CStr(k.DataGridView1.Rows(0).Cells(13).Value)
                   ' The current cell picks the row the menu item acts on.
                   k.DataGridView1.CurrentCell = k.DataGridView1.Rows(0).Cells(1)
                   k.OtvoriNalogToolStripMenuItem1.PerformClick()
                   ' The posting window works on the voucher copied into the working journal.
                   Dim tmp = Query(appPath & "\" & FIRMA_SIFRA & "_" & Godina & "_knjizenjaTMP.mdb", "select brojnaloga, count(*) from dnevnik group by brojnaloga")
                   Assert.Equal(nalog, tmp.Fields(0).Value)
                   ' All three lines of voucher U-1 arrive under that one voucher number.
                   Assert.Equal(3, CInt(tmp.Fields(1).Value))
                   Dim kn As frmKnjizenje = Forms.frmKnjizenje
                   ' A posted voucher opens as closed, not in preparation.
                   Assert.Equal("NALOG JE ZAKLJUČEN", kn.LabelStatus.Text)
               End Sub)
    End Sub

    ' The ePDV program's database of the company, as that program leaves it.
    Friend Shared Sub NewEpdv()
        ' Walks up from the test binaries' folder until one holds stubs\ePDV.sql, so the script
        ' must sit in some ancestor folder.
        Dim dir = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until IO.File.Exists(IO.Path.Combine(dir.FullName, "stubs", "ePDV.sql"))
            dir = dir.Parent
        Loop
        ' Points the program's ePDV folder and database globals at the database built below, so
        ' the books window writes its records there.
        DIR_ePDV_FOLDER = appPath & "\ePDV"
        IO.Directory.CreateDirectory(appPath & "/ePDV")
        FIRMA_BAZA_EPDV = DIR_ePDV_FOLDER + "\" + FIRMA_PDV + "_ePDV.mdb"
        ' Runs the sqlite3 tool from the PATH on the database file with a ".read" of the script;
        ' WaitForExit makes the database complete before the test goes on.
        Process.Start("sqlite3", """" & appPath & "/ePDV/" & FIRMA_PDV & "_ePDV.mdb"" "".read " & IO.Path.Combine(dir.FullName, "stubs", "ePDV.sql") & """").WaitForExit()
    End Sub

    <Fact>
    Public Sub EpdvRecordsAreCreatedForTheMonth()
        Ui.Run(Sub()
                   NewData()
                   NewEpdv()
                   PostMarch()
                   Dim k = OpenBooks(Mj(3))
                   ' Button1 builds the month's ePDV records; the success message is checked
                   ' before the tables are read.
                   k.Button1.PerformClick()
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("uspjesno izradjene"))
                   Dim kuf = Query(FIRMA_BAZA_EPDV, "select * from ekuf")
                   Assert.Equal(1, kuf.RecordCount)
                   Assert.Equal(Mj(3), kuf.Fields("poreskiperiod").Value)
                   Assert.Equal("U-1", kuf.Fields("brojfakture").Value)
                   Assert.Equal(117D, CDec(kuf.Fields("iznossapdv").Value))
                   Assert.Equal("1", kuf.Fields("pj").Value)
                   Dim kif = Query(FIRMA_BAZA_EPDV, "select * from ekif")
                   Assert.Equal(1, kif.RecordCount)
                   Assert.Equal(234D, CDec(kif.Fields("iznosfakture").Value))
                   Assert.Equal(34D, CDec(kif.Fields("iznosizlaznogpdvregistrovani").Value))
                   ' VAT refunded to foreign citizens (a negative 4730 credit) reaches the eKIF only with the KIF ticked.
                   Post(Stavka("4730", 0D, -17D, 0D, "INO-1", Mj(3), "4 - Fizicko lice INO"), Stavka("6120", 0D, 17D, 0D, "INO-1", Mj(3), "4 - Fizicko lice INO"))
                   Dim db = New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "\" & Godina & "\knjizenja.mdb")
                   db.Execute("update dnevnik set tipdok = '997' where konto = '4730'")
                   db.Close()
                   ' The second run still leaves one eKIF record: the refund is not added and the
                   ' earlier run's record is not doubled.
                   k.CheckBox2.Checked = False
                   k.Button1.PerformClick()
                   Assert.Equal(1, Query(FIRMA_BAZA_EPDV, "select * from ekif").RecordCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub VatRefundsListIssuedRequestsAndPaidRefundsOfTheMonth()
        Ui.Run(Sub()
                   NewData()
                   Dim db = New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "\" & Godina & "\knjizenja.mdb")
                   Dim rs = db.OpenRecordset("povratipdv")
                   ' Two requests of March and one of April; VAT is 17 % of the net and the total
                   ' 117 %, so 100 gives 117, 50 gives 58.50 and 10 gives 11.70.
                   For Each r In {({"12.03." & Godina, "John Smith", "100"}), ({"20.03." & Godina, "Anna Berg", "50"}), ({"02.04." & Godina, "Ola Nordmann", "10"})}
                       rs.AddNew()
                       rs.Fields("datum").Value = r(0) : rs.Fields("partnernaziv").Value = r(1) : rs.Fields("brojfakture").Value = "R-" & r(2)
                       rs.Fields("iznosbezpdv").Value = CDec(r(2)) : rs.Fields("iznospdv").Value = CDec(r(2)) * 0.17D : rs.Fields("iznossapdv").Value = CDec(r(2)) * 1.17D
                       rs.Update()
                   Next
                   ' One cash payment of 17, document type "104", carrying the first request's
                   ' partner name and no partner code.
                   rs = db.OpenRecordset("dnevnikblagajne")
                   rs.AddNew()
                   rs.Fields("datum").Value = "25.03." & Godina : rs.Fields("tipdok").Value = "104" : rs.Fields("izlaz").Value = 17D
                   rs.Fields("partnersifra").Value = "" : rs.Fields("partnernaziv").Value = "John Smith"
                   rs.Update()
                   Dim f As frmPovratPDV = Forms.frmPovratPDV
                   f.Show()
                   ' Choosing March fills both grids with that month only, which keeps the April
                   ' request out.
                   f.ComboPorPer.SelectedItem = Mj(3)
                   ' Two requests of March and the totals row (the grid's last row is the one for a new entry).
                   Assert.Equal(4, f.DataGridView1.Rows.Count)
                   Assert.Equal("U K U P N O", f.DataGridView1.Rows(2).Cells(2).Value)
                   ' The totals row sums the March gross amounts, 117 + 58.50 = 175.50; commas
                   ' become dots so the check holds where decimals are written with a comma.
                   Assert.Equal("175.50", CStr(f.DataGridView1.Rows(2).Cells(10).Value).Replace(",", "."))
                   ' The paid grid has three rows; the second carries the paid 17.00 in cell 9.
                   Assert.Equal(3, f.DataGridView2.Rows.Count)
                   Assert.Equal("John Smith", f.DataGridView2.Rows(0).Cells(2).Value)
                   Assert.Equal("17.00", CStr(f.DataGridView2.Rows(1).Cells(9).Value).Replace(",", "."))
               End Sub)
    End Sub
    <Fact>
    Public Sub KufAndKifTakeTheLinesOfTheirMonth()
        Ui.Run(Sub()
                   NewData()
                   NewEpdv()
                   PostMarch()
                   ' A supplier outside VAT, an April purchase, and a sale without VAT.
                   Post(Stavka("5500", 50D, 0D, 0D, "U-2", Mj(3), "1 - Firma koja nije obveznik PDV"), Stavka("4320", 0D, 50D, 0D, "U-2", Mj(3), "1 - Firma koja nije obveznik PDV"))
                   Post(Stavka("2700", 10D, 0D, 0D, "U-3", Mj(4)), Stavka("4320", 0D, 10D, 0D, "U-3", Mj(4)))
                   Post(Stavka("2010", 50D, 0D, 0D, "I-2", Mj(3)), Stavka("6120", 0D, 50D, 0D, "I-2", Mj(3)))
                   Dim k = OpenBooks(Mj(3))
                   Assert.Equal({"U-1", "U-2"}, k.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(6).Value)))
                   ' The supplier outside VAT is still listed, with 0 in cell 7.
                   Assert.Equal(0D, CDec(k.DataGridView1.Rows(1).Cells(7).Value))
                   k.TabControl2.SelectedIndex = 1
                   Settle(k)
                   ' The default KIF list shows only I-1; I-2, lacking a VAT line, is left out of
                   ' the grid.
                   Assert.Equal({"I-1"}, k.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)))
                   k.Button1.PerformClick()
                   Dim kuf = Query(FIRMA_BAZA_EPDV, "select brojfakture, iznosbezpdv, iznosulaznogpdv from ekuf order by rednibroj")
                   Assert.Equal(2, kuf.RecordCount)
                   kuf.MoveNext()
                   Assert.Equal("U-2", kuf.Fields(0).Value)
                   ' The second eKUF record by rednibroj is U-2 with a net of 50 and no input VAT,
                   ' although its posted base was 0.
                   Assert.Equal({50D, 0D}, {CDec(kuf.Fields(1).Value), CDec(kuf.Fields(2).Value)})
                   ' The sale without VAT comes from the customer account, marked F.
                   Dim kif = Query(FIRMA_BAZA_EPDV, "select brojfakture, iznosfakture, nastip from ekif where brojfakture = 'I-2'")
                   Assert.Equal(1, kif.RecordCount)
                   Assert.Equal({"50", "F"}, {CDec(kif.Fields(1).Value).ToString(), CStr(kif.Fields(2).Value)})
               End Sub)
    End Sub

    <Fact>
    Public Sub DeductibleVatIsTheVatLessItsNonDeductiblePart()
        Ui.Run(Sub()
                   NewData()
                   NewEpdv()
                   PostMarch()
                   ' A farmer's invoice posted with its VAT only: the base is worked out at 17 %.
                   Post(Stavka("2700", 10D, 0D, 0D, "U-4", Mj(3), "3 - Fizicko lice poljoprivreda i sumarstvo"), Stavka("4320", 0D, 10D, 0D, "U-4", Mj(3), "3 - Fizicko lice poljoprivreda i sumarstvo"))
                   Dim k = OpenBooks(Mj(3))
                   ' Marks 5 of U-1's VAT of 17 as non-deductible before the records are built.
                   EditCell(k.DataGridView1, 0, 10, "5")
                   k.Button1.PerformClick()
                   Dim kuf = Query(FIRMA_BAZA_EPDV, "select iznosulaznogpdv, ulaznipdvkojisemozeodbiti, ulaznipdvkojisenemozeodbiti, iznosbezpdv, iznossapdv, iznospausal from ekuf where brojfakture = 'U-1'")
                   ' U-1: VAT 17 split into 12 deductible and 5 non-deductible, net 100, gross
                   ' 117, no flat-rate amount.
                   Assert.Equal({17D, 12D, 5D, 100D, 117D, 0D}, Enumerable.Range(0, 6).Select(Function(i) CDec(kuf.Fields(i).Value)))
                   kuf = Query(FIRMA_BAZA_EPDV, "select iznosulaznogpdv, ulaznipdvkojisemozeodbiti, ulaznipdvkojisenemozeodbiti, iznosbezpdv, iznossapdv, iznospausal from ekuf where brojfakture = 'U-4'")
                   ' U-4: 10 / 0.17 = 58.82 after rounding, gross 58.82 + 10 = 68.82, all 10
                   ' deductible and the same 10 in iznospausal.
                   Assert.Equal({10D, 10D, 0D, 58.82D, 68.82D, 10D}, Enumerable.Range(0, 6).Select(Function(i) CDec(kuf.Fields(i).Value)))
               End Sub)
    End Sub

    <Fact>
    Public Sub TaxPeriodsComeFromTheReceiptDateAndTheMonthsRecordsAreReplaced()
        Ui.Run(Sub()
                   NewData()
                   NewEpdv()
                   ' No period given: the receipt date decides. A period given by hand stays.
                   Post(Stavka("2700", 17D, 0D, 100D, "U-1", "", , "20.03."), Stavka("4320", 0D, 117D, 0D, "U-1", "", , "20.03."))
                   ' U-5 keeps April although received on 6 March; U-6's period "00-00" is treated
                   ' like an empty one, since it lands in March by its receipt date.
                   Post(Stavka("2700", 34D, 0D, 200D, "U-5", Mj(4), , "06.03."), Stavka("4320", 0D, 234D, 0D, "U-5", Mj(4), , "06.03."))
                   Post(Stavka("2700", 1.7D, 0D, 10D, "U-6", "00-00", , "02.03."), Stavka("4320", 0D, 11.7D, 0D, "U-6", "00-00", , "02.03."))
                   ' What the ePDV program holds already: an earlier run for March, another kind of record, April.
                   Dim db = New DAO.DBEngine().OpenDatabase(FIRMA_BAZA_EPDV)
                   db.Execute("insert into ekuf (rednibroj, brojfakture, poreskiperiod, erkostip) values (1, 'STARO', '" & Mj(3) & "', 'FP')")
                   db.Execute("insert into ekuf (rednibroj, brojfakture, datumprijema, poreskiperiod, erkostip) values (7, 'RUCNO', '10.03." & Godina & "', '" & Mj(3) & "', 'RU')")
                   db.Execute("insert into ekuf (rednibroj, brojfakture, poreskiperiod, erkostip) values (1, 'APRIL', '" & Mj(4) & "', 'FP')")
                   ' Opening the month fills the missing tax periods into the ledger, as the next
                   ' two reads show.
                   Dim k = OpenBooks(Mj(3))
                   Assert.Equal(Mj(3), Ledger("select epdvporeski from dnevnik where brojdok = 'U-1' and konto = '2700'"))
                   Assert.Equal(Mj(4), Ledger("select epdvporeski from dnevnik where brojdok = 'U-5' and konto = '2700'"))
                   Assert.Equal({"U-1", "U-6"}, k.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(6).Value)))
                   k.Button1.PerformClick()
                   Dim kuf = Query(FIRMA_BAZA_EPDV, "select brojfakture, rednibroj from ekuf where poreskiperiod = '" & Mj(3) & "' order by rednibroj")
                   Dim got As New List(Of String)
                   While Not kuf.EOF
                       got.Add(kuf.Fields(0).Value & " " & kuf.Fields(1).Value)
                       kuf.MoveNext()
                   End While
                   ' STARO, an FP record of March, is gone; RUCNO, an RU record, is kept; all
                   ' three are numbered from 1 in receipt-date order: U-6 on 2 March, RUCNO on 10
                   ' March, U-1 on 20 March.
                   Assert.Equal({"U-6 1", "RUCNO 2", "U-1 3"}, got)
                   ' Another month's record is left as it was.
                   Assert.Equal("APRIL", Query(FIRMA_BAZA_EPDV, "select brojfakture from ekuf where poreskiperiod = '" & Mj(4) & "'").Fields(0).Value)
               End Sub)
    End Sub
End Class
