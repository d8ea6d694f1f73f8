''' <summary>
''' Print jobs: each document is previewed (the viewer's text), printed (the CUPS-PDF printout's
''' text) or exported (the PDF's text) from the program's own forms, on posted data.
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' The application's base directory, as the test host sees it.
    ''' </summary>
    Private Shared ReadOnly Shipped As String = AppDomain.CurrentDomain.BaseDirectory
    ' cups-pdf writes each printout to ~/PDF (its Out setting).
    Private Shared ReadOnly PrintDir As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    ' The test company (TestData) with the tables the main window makes when the year is chosen,
    ' and the main window shown without its start (Load), so that preview windows open in it.
    Private Shared Sub Company()
        ' The steps run in this order because the tables are made for the company that
        ' TestData.NewData has just set up, and the main window needs that company and its tables
        ' in place.
        TestData.NewData()
        KreirajTabele(FIRMA_SIFRA, FIRMA_PATH, PUTANJA_SEME_KNIZENJA, POSLOVNA_GODINA)
        TestData.MainWindow()
        ' An error in a window's event handler is noted instead of Mono's error dialog, whose Quit ends the
        ' test host (frmMain's FormClosing calls Application.Exit again).
        If Not Hooked Then AddHandler Application.ThreadException, Sub(o, e) Ui.Seen.Add(e.Exception.Message)
        ' Company runs at the start of every test, but Hooked is Shared, so the handler is added
        ' only once per process and each error is recorded once in Ui.Seen.
        Hooked = True
    End Sub

    ' Posts journal lines (voucher, date, account, partner, debit, credit) into a database's dnevnik.
    Private Shared Sub Post(db As String, ParamArray lines()() As Object)
        ' Each call opens the database file itself and closes it after the last row, so a test can
        ' post into the temporary voucher file or the year's journal file.
        Dim d = New DAO.DBEngine().OpenDatabase(db)
        Dim rs = d.OpenRecordset("dnevnik")
        For Each l In lines
            rs.AddNew()
            ' The booking date and the document date both take l(1), so every posted line carries
            ' one date, such as "10.03." followed by the year.
            rs.Fields("brojnaloga").Value = l(0) : rs.Fields("datumknjizenja").Value = l(1)
            rs.Fields("datumdokumenta").Value = l(1) : rs.Fields("konto").Value = l(2)
            ' The partner's code and name both take l(3), so a report can show the partner under
            ' either column and the tests only ever match one word, such as the partner name.
            rs.Fields("partnersifra").Value = l(3) : rs.Fields("partnernaziv").Value = l(3)
            rs.Fields("duguje").Value = l(4) : rs.Fields("potrazuje").Value = l(5)
            ' The balance is debit minus credit, so {…, 0D, 1170D} is stored with saldo -1170 and
            ' {…, 1000D, 0D} with saldo 1000. The document type "UF" and number "12" are fixed,
            ' which is why the card tests expect "UF" and "12" on every line.
            rs.Fields("saldo").Value = l(4) - l(5) : rs.Fields("nazivdok").Value = "UF" : rs.Fields("brojdok").Value = "12" : rs.Fields("sifrapj").Value = PJ_SIFRA
            rs.Update()
        Next
        d.Close()
    End Sub

    Private Shared Function TempDb() As String
        ' The temporary voucher database lives in the program's folder, and its name is built from
        ' the company code and the business year. The voucher test posts its lines here rather
        ' than into the journal.
        Return IO.Path.Combine(appPath, FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
    End Function

    Private Shared Function PdfText(path As String) As String
        ' The -layout option keeps each report row on one text line, which lets the Line patterns
        ' match a row's parts left to right. The "-" argument sends the text to standard output.
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & path & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Standard output is read to the end before WaitForExit, so a large PDF cannot fill the
        ' pipe and leave pdftotext blocked while this code waits for it to exit.
        Dim t = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return t
    End Function

    ' Runs a print job and gives the text of the printout it leaves.
    Private Shared Function Printout(job As Action) As String
        IO.Directory.CreateDirectory(PrintDir)
        ' A snapshot of the folder before the job runs; a printout is any file that appears after
        ' it.
        Dim before = IO.Directory.GetFiles(PrintDir)
        job()
        ' The loop polls up to 60 times at 500 ms, about 30 seconds in all.
        For i = 1 To 60
            Threading.Thread.Sleep(500)
            ' "lpstat -o" lists the print jobs still queued. An empty listing means the job has
            ' left the queue, so the PDF it produced is complete and can be read.
            Dim q = Process.Start(New ProcessStartInfo("lpstat", "-o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim pending = q.StandardOutput.ReadToEnd()
            q.WaitForExit()
            Dim made = IO.Directory.GetFiles(PrintDir).Except(before).ToList()
            ' Both conditions must hold. A new file alone may still be half-written, and an empty
            ' queue alone may just mean the job has not been queued yet. If several files appear,
            ' only the first one listed is read.
            If made.Count > 0 AndAlso pending.Trim() = "" Then Return PdfText(made(0))
        Next
        ' If no finished printout appears within the polling time, the test fails with an xUnit
        ' failure rather than reading a partial or stale file.
        Throw New Xunit.Sdk.XunitException("no printout")
    End Function

    ' The newest PDF the program exported into its folder under the given name prefix.
    Private Shared Function Exported(prefix As String) As String
        ' Files are sorted by last write time, and the last one is taken as the newest. Older
        ' exports with the same prefix from earlier runs stay in the folder and are skipped this
        ' way.
        Dim f = IO.Directory.GetFiles(appPath, prefix & "*.pdf").OrderBy(Function(x) IO.File.GetLastWriteTime(x)).LastOrDefault()
        ' Fails the test when nothing with the prefix has been exported yet, before pdftotext is
        ' given a null path.
        Assert.NotNull(f)
        Return PdfText(f)
    End Function

    Private Shared Hooked As Boolean

    ' A pattern for one line of a report: its parts in order, amounts as the culture writes them.
    Private Shared Function Line(ParamArray parts() As Object) As String
        ' Each part is regex-escaped and the parts are joined by " +", meaning one or more spaces.
        ' Decimals are written with "#,0.00" in the current culture. For example, Line("4320",
        ' "Bor", 0D, 1170D) becomes 4320 +Bor +0\.00 +1,170\.00 under en-US, and the same pattern
        ' adapts to a culture that groups digits with dots.
        Return String.Join(" +", parts.Select(Function(p) Text.RegularExpressions.Regex.Escape(If(TypeOf p Is Decimal, Format(p, "#,0.00"), CStr(p)))))
    End Function

    Private Shared Function Journal() As String
        ' The path to the business year's journal database, inside the company folder.
        Return FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"
    End Function

    ' The text of the PDF that frmAkrobat shows (it takes the file on its first timer tick).
    Private Shared Function ShownPdf() As String
        ' Single makes the test fail if no PDF window, or more than one, is open.
        Dim a = Application.OpenForms.OfType(Of frmAkrobat)().Single()
        ' Waits up to 50 × 100 ms, about 5 seconds. DoEvents pumps messages so that the window's
        ' timer can tick and set the source.
        For i = 1 To 50
            If a.Acrobat.src <> "" Then Exit For
            Threading.Thread.Sleep(100) : Application.DoEvents()
        Next
        ' The source path is written with backslashes. They become forward slashes so that
        ' pdftotext can open the file on the Unix host.
        Return PdfText(a.Acrobat.src.Replace("\", "/"))
    End Function

    ' What the open preview window (frmStampanje) shows.
    Private Shared Function Preview() As String
        ' Lets the just-opened preview window finish loading before its viewer is read.
        Application.DoEvents()
        ' Earlier previews stay open while a test opens new ones, so Last picks the most recently
        ' opened preview window. Each preview window is expected to hold exactly one viewer.
        Dim v = Application.OpenForms.OfType(Of frmStampanje)().Last().Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().Single()
        Return v.Content
    End Function

    <Fact>
    Public Sub VoucherIsPrintedExportedAndPreviewed()
        ' Every test runs its body through Ui.Run and starts from a freshly built company, so
        ' postings from one test do not reach another.
        Ui.Run(Sub()
                   Company()
                   ' Both lines belong to voucher 5 and go into the temporary voucher file, not
                   ' the journal.
                   Post(TempDb(), {"5", "10.03.2024", "4320", "Bor", 0D, 1170D}, {"5", "10.03.2024", "5400", "Bor", 1000D, 0D})
                   Dim main As frmMain = Global.quaviria.My.MyProject.Forms.frmMain
                   ' With PRIKAZ_PDF at 0, the print menu item is expected to send the voucher to
                   ' the printer, and the text is read from the cups-pdf printout.
                   PRIKAZ_PDF = 0
                   Dim printed = Printout(Sub() main.StampajToolStripMenuItem_Click(Nothing, Nothing))
                   Assert.Contains(TestData.FirmaNaziv, printed)
                   Assert.Matches(Line("4320", "Bor", 0.00D, 1170.00D), printed)

                   ' With PRIKAZ_PDF at 1, the same menu item is expected to export a PDF whose
                   ' name starts with "nalog" into the program's folder.
                   PRIKAZ_PDF = 1
                   main.StampajToolStripMenuItem_Click(Nothing, Nothing)
                   Dim pdf = Exported("nalog")
                   Assert.Contains("NALOG ZA KNJIŽENJE", pdf)
                   Assert.Matches(Line("5400", "Bor", 1000.00D), pdf)

                   ' AKTIVAN_DOKUMENT is set to "KNJIZENJE" before the print preview menu item is
                   ' clicked.
                   AKTIVAN_DOKUMENT = "KNJIZENJE"
                   main.PregledStampeToolStripMenuItem_Click(Nothing, Nothing)
                   Assert.Matches(Line("4320", "Bor", 0.00D, 1170.00D), Preview())
               End Sub)
    End Sub

    <Fact>
    Public Sub TrialBalanceTotalsThePeriodByAccountGroupAndClass()
        Ui.Run(Sub()
                   Company()
                   ' The year is converted to an integer so the test can post a line into the
                   ' following year.
                   Dim g = CInt(TestData.Godina)
                   ' The account 2020 gets 500 in the year and 70 more in January of the next
                   ' year. Only the first falls inside the chosen period.
                   Post(IO.Path.Combine(FIRMA_PATH, TestData.Godina, "knjizenja.mdb"),
                        {"1", "10.03." & g, "2020", "Bor", 500D, 0D}, {"1", "10.03." & g, "6120", "Bor", 0D, 500D},
                        {"2", "10.01." & (g + 1), "2020", "Bor", 70D, 0D})
                   Dim f As frmBilans = Global.quaviria.My.MyProject.Forms.frmBilans
                   f.Show()
                   ' The period is the whole year g, so the 70 dated in year g + 1 lies outside
                   ' it.
                   f.DateTimePicker1.Value = New Date(g, 1, 1) : f.DateTimePicker2.Value = New Date(g, 12, 31)
                   f.Button2.PerformClick()
                   Dim shown = Preview()
                   ' The heading is matched exactly as the report writes it, spelling and spacing
                   ' included.
                   Assert.Contains("BRUTO BILANS ZA PEROD OD: 01.01." & g & " DO:31.12." & g, shown)
                   Assert.Matches(Line("2020") & ".*" & Line(500.00D), shown)
                   Assert.Matches(Line("UKUPAN", "ZBIR", "BILANSA") & ".*" & Line(500.00D, 500.00D), shown)
                   ' 570 is 500 + 70. Its absence shows that the next year's line was left out of
                   ' the total.
                   Assert.DoesNotContain(Format(570D, "#,0.00"), shown)
               End Sub)
    End Sub

    ' Without the accounts, the group and razred totals stay also where the account plan has no name for them.
    <Fact>
    Public Sub TrialBalanceWithoutAccountsKeepsUnnamedGroupTotals()
        Ui.Run(Sub()
                   Company()
                   Dim g = CInt(TestData.Godina)
                   ' One balanced voucher moves 500 from account 6120 to 2020, so group 612 and
                   ' class 61 get credit 500 and debit 0.
                   Post(Journal(), {"1", "10.03." & g, "2020", "Bor", 500D, 0D}, {"1", "10.03." & g, "6120", "Bor", 0D, 500D})
                   Dim f As frmBilans = Global.quaviria.My.MyProject.Forms.frmBilans
                   f.Show()
                   ' With the checkbox cleared, account rows are expected to drop out of the
                   ' report while group and class totals remain.
                   f.CheckBox1.Checked = False
                   f.Button2.PerformClick()
                   Dim shown = Preview()
                   Assert.Matches(Line("GRUPA", "612") & ".*" & Line(0.00D, 500.00D), shown)
                   Assert.Matches(Line("RAZRED", "61") & ".*" & Line(0.00D, 500.00D), shown)
                   ' The account number itself must not appear, only its group 612 and class 61.
                   Assert.DoesNotContain("6120", shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub JournalIsPreviewedWithEveryPostedLine()
        Ui.Run(Sub()
                   Company()
                   ' The two lines belong to different vouchers and partners, and both must appear
                   ' in the journal preview.
                   Post(Journal(), {"1", "10.01." & TestData.Godina, "2020", "Bor", 300D, 0D}, {"2", "15.01." & TestData.Godina, "6120", "Lipa", 0D, 300D})
                   ' The journal is opened from the main menu, which leads straight to a preview.
                   Global.quaviria.My.MyProject.Forms.frmMain.DnevnikKnjizenjaToolStripMenuItem.PerformClick()
                   Dim shown = Preview()
                   Assert.Contains("DNEVNIK KNJIŽENJA", shown)
                   Assert.Matches(Line("2020", "Bor", 300.00D, 0.00D), shown)
                   Assert.Matches(Line("6120", "Lipa", 0.00D, 300.00D), shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub AccountCardIsPrintedAndExportedWithItsRunningBalance()
        Ui.Run(Sub()
                   Company()
                   Dim g = TestData.Godina
                   ' Account 2020 takes 300 on debit and then 120 on credit. The 6120 line is
                   ' there to check that the card shows only the account that was asked for.
                   Post(Journal(), {"1", "10.01." & g, "2020", "Bor", 300D, 0D}, {"2", "15.01." & g, "2020", "Bor", 0D, 120D}, {"2", "15.01." & g, "6120", "Bor", 0D, 300D})
                   ' These settings are put in place before the form opens.
                   ANALITIKA = 0 : ACROBAT_IMA = 1 : ACROBAT_PREGLED = 0
                   Dim f As frmSP = Global.quaviria.My.MyProject.Forms.frmSP
                   f.Show()
                   ' Only account 2020 is selected for the card.
                   f.TextBox1.Text = "2020"
                   f.DateTimePicker1.Value = New Date(CInt(g), 1, 1) : f.DateTimePicker2.Value = New Date(CInt(g), 12, 31)
                   Dim printed = Printout(Sub() f.Button2.PerformClick())
                   Assert.Contains("Period od 01.01." & g & " do 31.12." & g, printed)
                   ' The last amount on each row is the running balance: 300 − 0 = 300 after the
                   ' first line, then 300 − 120 = 180 after the second.
                   Assert.Matches(Line("2020", "Bor", 300.00D, 0.00D, 300.00D), printed)
                   Assert.Matches(Line("2020", "Bor", 0.00D, 120.00D, 180.00D), printed)
                   Assert.DoesNotContain("6120", printed)
                   ' The second button is expected to open the card as a PDF in frmAkrobat, read
                   ' through ShownPdf.
                   f.Button4.PerformClick()
                   Assert.Matches(Line("2020", "Bor", 0.00D, 120.00D, 180.00D), ShownPdf())
               End Sub)
    End Sub

    <Fact>
    Public Sub AllCardsShowEachLinesDateAndAmounts()
        Ui.Run(Sub()
                   Company()
                   Dim g = TestData.Godina
                   Post(Journal(), {"1", "10.01." & g, "2020", "Bor", 300D, 0D}, {"2", "15.01." & g, "2020", "Bor", 0D, 120D})
                   ' The main menu opens frmSP, and the test works on that same default instance.
                   Global.quaviria.My.MyProject.Forms.frmMain.SintetickeKarticeToolStripMenuItem.PerformClick()
                   Dim f As frmSP = Global.quaviria.My.MyProject.Forms.frmSP
                   ' The checkbox is ticked before Button1 builds the report of all cards.
                   f.CheckBox2.Checked = True
                   f.Button1.PerformClick()
                   Dim shown = Preview()
                   ' Dates print with a two-digit year: Right(g, 2) turns a four-digit year into
                   ' its last two digits. "UF" and "12" are the fixed document type and number
                   ' that Post writes.
                   Assert.Matches(Line("1", "UF", "12", "10.01." & Right(g, 2), 300D, 0D), shown)
                   Assert.Matches(Line("2", "UF", "12", "15.01." & Right(g, 2), 0D, 120D), shown)
                   ' The balance is 300 − 120 = 180.
                   Assert.Matches(Line("SALDO", 180D), shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub AllCardsOfAPeriodTakeOnlyTheLinesOfThatPeriod()
        Ui.Run(Sub()
                   Company()
                   Dim g = TestData.Godina
                   Post(Journal(), {"1", "10.01." & g, "2020", "Bor", 300D, 0D}, {"2", "15.03." & g, "2020", "Bor", 0D, 120D})
                   Dim d = New DAO.DBEngine().OpenDatabase(Journal())
                   ' Every journal row gets a place and a VAT number, so the cards built from
                   ' these fields have values to show.
                   d.Execute("update dnevnik set partnermjesto = 'Doboj', partnerpdv = '400000000007'")
                   d.Close()
                   ' The same period check runs for both card menus, analytic and synthetic.
                   For Each menu In {Global.quaviria.My.MyProject.Forms.frmMain.AnalitickeKarticeToolStripMenuItem, Global.quaviria.My.MyProject.Forms.frmMain.SintetickeKarticeToolStripMenuItem}
                       menu.PerformClick()
                       Dim f As frmSP = Global.quaviria.My.MyProject.Forms.frmSP
                       f.CheckBox2.Checked = True
                       ' The period starts in February, which leaves out the January 300 debit.
                       f.DateTimePicker1.Value = New Date(CInt(g), 2, 1) : f.DateTimePicker2.Value = New Date(CInt(g), 12, 31)
                       f.Button1.PerformClick()
                       Dim shown = Preview()
                       Assert.DoesNotMatch(Line("1", "UF", "12", "10.01." & Right(g, 2)), shown)
                       Assert.Matches(Line("2", "UF", "12", "15.03." & Right(g, 2), 0D, 120D), shown)
                       ' Only the March credit is left, so the totals are 0 debit and 120 credit,
                       ' and the balance is 0 − 120 = −120.
                       Assert.Matches(Line("UKUPNO", 0D, 120D), shown)
                       Assert.Matches(Line("SALDO", -120D), shown)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ReceivablesAreExportedPerPartner()
        Ui.Run(Sub()
                   Company()
                   Dim g = TestData.Godina
                   ' Bor's lines give 300 debit and 120 credit, a balance of 180. Lipa, on account
                   ' 2010, has 50 debit and 0 credit, a balance of 50.
                   Post(Journal(), {"1", "10.01." & g, "2020", "Bor", 300D, 0D}, {"2", "15.01." & g, "2020", "Bor", 0D, 120D}, {"3", "16.01." & g, "2010", "Lipa", 50D, 0D})
                   ' Receivables are selected and payables are not.
                   POTRAZIVANJA = 1 : DUGOVANJA = 0 : ACROBAT_PREGLED = 0
                   Dim f As frmSaldaPart = Global.quaviria.My.MyProject.Forms.frmSaldaPart
                   f.Show()
                   f.DateTimePicker2.Value = New Date(CInt(g), 12, 31)
                   ' Button4 is expected to export the per-partner balances to the PDF viewer.
                   f.Button4.PerformClick()
                   Dim pdf = ShownPdf()
                   Assert.Matches(Line("Bor") & ".*" & Line(300.00D, 120.00D, 180.00D), pdf)
                   Assert.Matches(Line("Lipa") & ".*" & Line(50.00D, 0.00D, 50.00D), pdf)
               End Sub)
    End Sub

    <Fact>
    Public Sub CashBookIsPrinted()
        Ui.Run(Sub()
                   Company()
                   Dim d = New DAO.DBEngine().OpenDatabase(TempDb())
                   ' The cash row goes into the temporary voucher database. The date is a text
                   ' literal with the test year.
                   d.Execute("INSERT INTO dnevnikblagajne (rbr, datum, tem1, opis, ulaz, izlaz) VALUES ('1', '05.02." & TestData.Godina & "', '7', 'Uplata pazara', 250, 0)")
                   d.Close()
                   Dim f As frmDnevnikBlagajne = Global.quaviria.My.MyProject.Forms.frmDnevnikBlagajne
                   f.Show()
                   ' The label is set to the amount that the printout is then expected to show
                   ' followed by "KM".
                   f.Label6.Text = "250.00"
                   ' ToolStripButton3 is the print button; Printout waits for the cups-pdf file
                   ' and returns its text.
                   Dim printed = Printout(Sub() f.ToolStripButton3.PerformClick())
                   Assert.Contains(TestData.FirmaNaziv, printed)
                   Assert.Matches(Line("Uplata", "pazara", 250.00D, 0.00D), printed)
                   Assert.Contains("250.00 KM", printed)
               End Sub)
    End Sub

    <Fact>
    Public Sub VatRefundRequestsAndPaymentsArePreviewed()
        Ui.Run(Sub()
                   Company()
                   Dim g = TestData.Godina
                   Dim d = New DAO.DBEngine().OpenDatabase(Journal())
                   ' A March invoice with base 100, VAT 17 and total 117.
                   d.Execute("INSERT INTO povratipdv (datum, partnernaziv, brojfakture, iznosbezpdv, iznospdv, iznossapdv) VALUES ('12.03." & g & "', 'John Smith', 'R-100', 100, 17, 117)")
                   ' An April invoice, which falls outside the March period chosen below and so
                   ' must not be previewed.
                   d.Execute("INSERT INTO povratipdv (datum, partnernaziv, brojfakture, iznosbezpdv, iznospdv, iznossapdv) VALUES ('02.04." & g & "', 'Ola Nordmann', 'R-10', 10, 1.7, 11.7)")
                   ' A March cash payment of 17 to the first partner, with tipdok '104', which the
                   ' payments tab is expected to list.
                   d.Execute("INSERT INTO dnevnikblagajne (datum, tipdok, izlaz, partnersifra, partnernaziv) VALUES ('25.03." & g & "', '104', 17, '', 'John Smith')")
                   d.Close()
                   Dim f As frmPovratPDV = Global.quaviria.My.MyProject.Forms.frmPovratPDV
                   f.Show()
                   ' The period is written as month, a dash and the two-digit year, so "03-"
                   ' selects March of the test year.
                   f.ComboPorPer.SelectedItem = "03-" & Right(g, 2)
                   f.Button1.PerformClick()
                   Dim shown = Preview()
                   Assert.Matches(Line("John", "Smith") & ".*" & Line("R-100", 100D, 17D, 117D), shown)
                   Assert.DoesNotContain("Ola Nordmann", shown)
                   ' The second tab is expected to preview payments instead of requests.
                   f.TabControl1.SelectedIndex = 1
                   f.Button1.PerformClick()
                   Assert.Matches(Line("John", "Smith") & ".*" & Line(17.00D), Preview())
               End Sub)
    End Sub

    <Fact>
    Public Sub PeriodicCashReportIsPreviewedWithItsBalance()
        Ui.Run(Sub()
                   Company()
                   Dim g = TestData.Godina
                   Dim d = New DAO.DBEngine().OpenDatabase(Journal())
                   ' A receipt of 250 in February.
                   d.Execute("INSERT INTO dnevnikblagajne (datum, tipdok, tem1, tem2, opisd, opis, ulaz, izlaz) VALUES ('05.02." & g & "', '101', '1', '', 'Uplata', 'pazar', 250, 0)")
                   ' A payment of 40 in February, so the balance for February is 250 − 40 = 210.
                   d.Execute("INSERT INTO dnevnikblagajne (datum, tipdok, tem1, tem2, opisd, opis, ulaz, izlaz) VALUES ('06.02." & g & "', '102', '', '1', 'Isplata', 'gorivo', 0, 40)")
                   ' A May payment of 5, outside the February period, so "kasnije" must not appear
                   ' and the balance stays 210 and not 205.
                   d.Execute("INSERT INTO dnevnikblagajne (datum, tipdok, tem1, tem2, opisd, opis, ulaz, izlaz) VALUES ('06.05." & g & "', '102', '', '2', 'Isplata', 'kasnije', 0, 5)")
                   d.Close()
                   Dim f As frmPeriodivniBlagajna = Global.quaviria.My.MyProject.Forms.frmPeriodivniBlagajna
                   f.Show()
                   f.DateTimePicker1.Value = New Date(CInt(g), 2, 1) : f.DateTimePicker2.Value = New Date(CInt(g), 2, 28)
                   f.Button2.PerformClick()
                   Dim shown = Preview()
                   Assert.Contains("IZVJEŠTAJ BLAGAJNE ZA PEROD OD: 01.02." & g & " DO:28.02." & g, shown)
                   ' The report joins the short description and the full description with a dash,
                   ' as in "Uplata - pazar".
                   Assert.Matches(Line("Uplata", "-", "pazar", 250.00D, 0.00D), shown)
                   Assert.Matches(Line("Isplata", "-", "gorivo", 0.00D, 40.00D), shown)
                   Assert.DoesNotContain("kasnije", shown)
                   ' The balance is checked with the "0.00" format, which has no thousands
                   ' separator.
                   Assert.Contains(Format(210D, "0.00"), shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenItemStatementsArePreviewedPrintedAndExported()
        Ui.Run(Sub()
                   Company()
                   Dim g = TestData.Godina
                   ' Bor is left with a balance of 300 − 120 = 180. Lipa's two amounts of 50
                   ' cancel out.
                   Post(Journal(), {"1", "10.01." & g, "2010", "Bor", 300D, 0D}, {"2", "15.01." & g, "2010", "Bor", 0D, 120D}, {"3", "16.01." & g, "2010", "Lipa", 50D, 50D})
                   ACROBAT_PREGLED = 0
                   Dim main As frmMain = Global.quaviria.My.MyProject.Forms.frmMain
                   ' The first pass has IOSA4 at 1, the A4 layout, which is previewed. The second
                   ' has it at 0, which is printed and exported.
                   For Each a4 In {1, 0}
                       IOSA4 = a4
                       main.IzvodiOtvorenihStavkiToolStripMenuItem.PerformClick()
                       ' Single fails if a frmIzvodi window is still open from the previous pass,
                       ' which is why the A4 pass closes its form.
                       Dim f = Application.OpenForms.OfType(Of frmIzvodi)().Single()
                       ' The form's filters are set before Button1 builds the statements.
                       f.ComboBox1.SelectedIndex = 0
                       f.DateTimePicker1.Value = New Date(CInt(g), 12, 31)
                       f.Button1.PerformClick()
                       If a4 = 1 Then
                           ' A4: the firm's address carries its place.
                           f.ToolStripButton1.PerformClick()
                           Dim shown = Preview()
                           ' The pattern runs from the firm's name, through its address with the
                           ' place in one field, to the partner, and then to the date and the 180
                           ' balance in the firm's favour.
                           Assert.Matches(Line(TestData.FirmaNaziv, "Glavna 1, Banja Luka", "Bor") & ".*" & Line("31.12." & g, 180D) & " KM +U NAŠU KORIST", shown)
                           ' Lipa's balance is zero, so it gets no statement.
                           Assert.DoesNotContain("Lipa", shown)
                           f.Close()
                       Else
                           Dim printed = Printout(Sub() f.ToolStripButton2.PerformClick())
                           ' The printed layout writes the street and the place as separate parts.
                           Assert.Matches(Line(TestData.FirmaNaziv, "Glavna 1", "Banja Luka", "Bor") & ".*" & Line(180D) & " KM +U NAŠU KORIST", printed)
                           f.ToolStripButton3.PerformClick()
                           ' ToolStripButton3 is expected to export the statement and open it in
                           ' frmAkrobat.
                           Assert.Matches(Line("Bor") & ".*" & Line(180D) & " KM +U NAŠU KORIST", ShownPdf())
                       End If
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub InvoiceBooksArePreviewed()
        Ui.Run(Sub()
                   Company()
                   Dim g = CInt(TestData.Godina)
                   ' In March, Bor owes 117 on 4320 with 17 input VAT on 2700, and Lipa has 234 on
                   ' 2010 with 34 output VAT on 4700. Jela's 58.5 is dated April, outside the
                   ' March period.
                   Post(Journal(), {"1", "10.03." & g, "4320", "Bor", 0D, 117D}, {"1", "10.03." & g, "2700", "Bor", 17D, 0D},
                        {"2", "12.03." & g, "2010", "Lipa", 234D, 0D}, {"2", "12.03." & g, "4700", "Lipa", 0D, 34D}, {"3", "12.04." & g, "4320", "Jela", 0D, 58.5D})
                   Dim d = New DAO.DBEngine().OpenDatabase(Journal())
                   ' Only Bor's 4320 line gets a receipt date and a deductible VAT of 17, which is
                   ' the part the incoming book shows.
                   d.Execute("UPDATE dnevnik SET datumprijema = datumknjizenja, pdvkojisemozeodbiti = 17 WHERE konto = '4320' AND partnernaziv = 'Bor'")
                   d.Execute("UPDATE dnevnik SET pdvkojisemozeodbiti = 34 WHERE konto = '2010'")
                   ' Every row gets the same entity and partner type, so the entity filter tested
                   ' below keeps Bor.
                   d.Execute("UPDATE dnevnik SET partnerentitet = 'Republika Srpska', partnertip = '0 - Registrovani PDV obveznik'")
                   d.Close()
                   ' The invoice overview is found in the Documents menu by its caption and
                   ' clicked.
                   Global.quaviria.My.MyProject.Forms.frmMain.DokumentiToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Pregled knjiženih faktura").PerformClick()
                   Dim f As frmFakture = Global.quaviria.My.MyProject.Forms.frmFakture
                   f.DateTimePicker1.Value = New Date(g, 3, 1) : f.DateTimePicker2.Value = New Date(g, 3, 31)
                   ' Cell 9 of each grid row holds the partner name, and the empty new-row
                   ' placeholder is skipped. For March, only Bor is listed.
                   Assert.Equal({"Bor"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(9).Value)))
                   ' The entity chosen is the partner's entity.
                   f.ToolStripComboBox3.SelectedIndex = 3
                   Assert.Equal({"Bor"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(9).Value)))
                   f.ToolStripComboBox3.SelectedIndex = 0
                   f.ToolStripButton9.PerformClick()
                   ' Messages are pumped, the test waits briefly, and messages are pumped again,
                   ' so the preview opens before Preview reads it.
                   Application.DoEvents() : Threading.Thread.Sleep(200) : Application.DoEvents()
                   Dim shown = Preview()
                   Assert.Contains("KNJIGA ULAZNIH FAKTURA", shown)
                   Assert.Contains("Period od 01.03." & g, shown)
                   ' Base 100 is the total 117 minus the VAT 17.
                   Assert.Matches(Line("Bor") & ".*" & Line(100D, 17D, 117D), shown)
                   Assert.DoesNotContain("Jela", shown)
                   ' Index 0 is expected to switch to the outgoing book, which leaves Bor out and
                   ' shows Lipa with base 200 = 234 − 34.
                   f.ToolStripComboBox1.SelectedIndex = 0
                   f.ToolStripButton9.PerformClick()
                   Application.DoEvents() : Threading.Thread.Sleep(200) : Application.DoEvents()
                   shown = Preview()
                   Assert.Contains("KNJIGA IZLAZNIH FAKTURA", shown)
                   Assert.Matches(Line("Lipa") & ".*" & Line(200D, 34D, 234D), shown)
                   Assert.DoesNotContain("Bor", shown)
                   ' A partner's invoices on the domestic market.
                   f.ComboBox1.Text = "Lipa"
                   ' ToolStripComboBox2 is set after the partner name is entered, so the grid is
                   ' expected to list only that partner's invoices.
                   f.ToolStripComboBox2.SelectedIndex = 1
                   Assert.Equal({"Lipa"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(9).Value)))
               End Sub)
    End Sub

    <Fact>
    Public Sub CashReceiptAndPaymentOrdersArePreviewed()
        Ui.Run(Sub()
                   Company()
                   Dim d = New DAO.DBEngine().OpenDatabase(TempDb())
                   ' A receipt of 250 in the temporary database, with vrsta set to BLAGAJNAD.
                   d.Execute("INSERT INTO dnevnikblagajne (rbr, datum, tem1, tem2, opis, ulaz, izlaz, vrsta) VALUES ('1', '05.02." & TestData.Godina & "', '7', '', 'Uplata pazara', 250, 0, " & BLAGAJNAD & ")")
                   ' A payment of 40 with the same vrsta.
                   d.Execute("INSERT INTO dnevnikblagajne (rbr, datum, tem1, tem2, opis, ulaz, izlaz, vrsta) VALUES ('2', '05.02." & TestData.Godina & "', '', '3', 'Gorivo', 0, 40, " & BLAGAJNAD & ")")
                   d.Close()
                   Dim f As frmDnevnikBlagajne = Global.quaviria.My.MyProject.Forms.frmDnevnikBlagajne
                   f.Show()
                   ' The current cell picks the row, and ToolStripButton10 previews the order for
                   ' that row only: a collection order for a receipt, a payment order for a
                   ' payment.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(3)
                   f.ToolStripButton10.PerformClick()
                   Dim shown = Preview()
                   Assert.Contains("NALOG BLAGAJNI DA NAPLATI", shown)
                   Assert.Matches(Line("Uplata", "pazara", 250D, 0D), shown)
                   Assert.DoesNotContain("Gorivo", shown)
                   ' The second row is the payment of 40, so the preview must switch to a payment
                   ' order and leave the receipt out.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(3)
                   f.ToolStripButton10.PerformClick()
                   shown = Preview()
                   Assert.Contains("NALOG BLAGAJNI DA ISPLATI", shown)
                   Assert.Matches(Line("Gorivo", 0D, 40D), shown)
                   Assert.DoesNotContain("pazara", shown)
               End Sub)
    End Sub
End Class
