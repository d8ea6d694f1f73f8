' Rebuilds the eKUF and eKIF tables of the firm's ePDV database for the period chosen in
' ComboBox1, using rows of the dnevnik table in the business year's knjizenja.mdb. After
' confirmations and checks, the click handler deletes the period's old rows, then appends one
' target row per source row (eKUF) or per grouped document (eKIF). An optional summary row follows
' the eKIF passes. The recordset variables, the running number redni and the counter i3 are reused
' from pass to pass. The handler then renumbers both tables by date, closes both databases and
' compacts the ePDV file, so the numbers written during the appends are only provisional.
Imports DAO
Partial Public Class frmKUFKIF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole export on the UI thread and relies on the firm, account and year settings
    ''' (FIRMA_*, KONTO_*, POSLOVNA_GODINA) being set before the click.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Stops before anything is killed or written if the firm's ePDV database file does not
        ' exist.
        If FileExists(FIRMA_BAZA_EPDV) = False Then
            MsgBox("Ova firma nije otvorena u programu ePDV")
            Exit Sub
        End If
        Dim da As Integer
        ' The user must agree before any running ePDV process is ended; answering No leaves
        ' everything untouched.
        da = MsgBox("Ukoliko je otvoren program ePDV. Moram ga zatvoriti" & vbNewLine & "Da lizelite nastaviti ?", MsgBoxStyle.YesNo)
        If da = vbNo Then Exit Sub
        ' The e-VAT program is closed first so it holds no handle on its database while rows are
        ' rewritten and the file is compacted. The processes are looked up by name: reading the name
        ' of every process throws under Mono for one that ends meanwhile.
        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("ePDV")
            If p.ProcessName = "ePDV" Then
                p.Kill()
            End If
        Next
        Dim t As Integer
        ' By this point ePDV has already been ended, so cancelling here or failing one of the
        ' checks below still leaves it closed.
        t = MsgBox("Sve stavke eKUFA i eKIFA za odabrani period bice zamijenjene novim" & vbNewLine & "Da li zelite da nastavite", MsgBoxStyle.YesNo)
        If t = vbNo Then Exit Sub
        If ComboBox1.Text = "" Then
            MsgBox("Odaberite poreski period")
            ComboBox1.Focus()
            Exit Sub
        End If
        ' At least one of the two tables must be chosen: CheckBox1 drives the eKUF passes and
        ' CheckBox2 drives the eKIF passes.
        If CheckBox1.Checked = False And CheckBox2.Checked = False Then
            MsgBox("Izaberite sto zelite izraditi")
            Exit Sub
        End If
        Dim Pocetak, kraj, za As Date
        Dim i3 As Integer
        ' The first two characters of the chosen period are taken as the month, so a period text
        ' starting "03" yields the string "01.03." plus the business year, converted implicitly to
        ' a Date.
        Pocetak = "01" & "." & Microsoft.VisualBasic.Left(ComboBox1.Text, 2) & "." & POSLOVNA_GODINA
        kraj = "01" & "." & Microsoft.VisualBasic.Left(ComboBox1.Text, 2) & "." & POSLOVNA_GODINA
        za = ZadnjiDanuProslomMjesecu(Now)
        ' Single quotes are doubled so the period text can sit inside the quoted SQL literals
        ' below; the raw text is still what gets stored in the poreskiperiod field.
        Dim periodSql As String = Replace(ComboBox1.Text, "'", "''")
        ProgressBar1.Visible = True
        Dim dbengine0 As DAO.DBEngine
        dbengine0 = New DAO.DBEngine
        Dim db0 As Database
        ' The ePDV database stays open across every pass and is only closed in the Catch or just
        ' before compaction.
        db0 = dbengine0.OpenDatabase(FIRMA_BAZA_EPDV)
        Label4.Text = "IZRADJUJEM KUF"
        Dim db As Database, dbengine As DAO.DBEngine
        Dim rst, rs As Recordset
        dbengine = New DAO.DBEngine
        Try
        ' The journal database sits in a folder named after the business year under the firm's
        ' path.
        db = dbengine.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim duguje, potrazuje, osnovica, osnovicaizvoz, osnovicaizvozbih, navozbih, nafbih, osnovicafbih, osnovicaflash, naflash As Decimal
        Dim epdvporeski As String
        Dim redni As Integer
        If CheckBox1.Checked = True Then
            ' First eKUF pass: journal rows whose account shares its first two characters with
            ' KONTO_PDV_ULAZNI, with a nonzero debit in the chosen period and a tipdok other than
            ' '994', ordered by document date.
            rst = db.OpenRecordset("select * from dnevnik where  (left(konto,2)  = '" & Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) & "') and duguje <> 0 and epdvporeski = '" + periodSql + "' and tipdok <> '994'  order by datumdokumenta")
            ' Only rows marked erkostip 'FP' are removed, so other rows of the period survive and
            ' are renumbered together with the new ones later.
            db0.Execute("delete * from ekuf where PoreskiPeriod = '" & periodSql & "' and erkostip = 'FP'")
            ' Starting number comes from RedniBrojPDV; it is overwritten by the renumbering loop
            ' after the eKUF passes.
            redni = Val(RedniBrojPDV("eKUF"))
            rs = db0.OpenRecordset("eKUF")
            While rst.EOF = False
                ' DoEvents keeps the form and the progress bar repainting during long loops.
                Application.DoEvents()
                rs.AddNew()
                ' Every field except the first is set to zero, so no column is left empty; the
                ' assignments below then overwrite the ones that matter.
                For i3 = 1 To rs.Fields.Count - 1
                    rs.Fields(i3).Value = 0
                Next
                rs.Fields("poreskiperiod").Value = ComboBox1.Text

                rs.Fields("rednibroj").Value = redni
                ' Document type: a tipdokuino that is not null, not empty and not "0" is copied.
                ' Otherwise a partner entity of "OSTALO" gives "04" and anything else gives "01".
                ' A null tipdokuino always gives "01".
                If IsDBNull(rst.Fields("tipdokuino").Value) = False Then
                    If rst.Fields("tipdokuino").Value <> "" And rst.Fields("tipdokuino").Value <> "0" Then
                        rs.Fields("tipdok").Value = rst.Fields("tipdokuino").Value
                    Else
                        If rst.Fields("partnerentitet").Value = "OSTALO" Then
                            rs.Fields("tipdok").Value = "04"
                        Else
                            rs.Fields("tipdok").Value = "01"
                        End If
                    End If

                Else
                    rs.Fields("tipdok").Value = "01"
                End If
                ' When the document name starts with "Faktura", the invoice number is its text
                ' from character 9 on. For example, "Faktura 125/24" gives "125/24". Otherwise
                ' brojdok is used.
                If Microsoft.VisualBasic.Left(rst.Fields("NazivDok").Value, 7) = "Faktura" Then
                    rs.Fields("brojfakture").Value = Mid(rst.Fields("nazivdok").Value, 9, Len(rst.Fields("nazivdok").Value))
                Else
                    rs.Fields("brojfakture").Value = rst.Fields("brojdok").Value
                End If
                ' Only the first 10 characters of the date values are stored, dropping any time
                ' part from their text form.
                rs.Fields("datumfakture").Value = Microsoft.VisualBasic.Left(rst.Fields("datumdokumenta").Value, 10)
                rs.Fields("datumprijema").Value = Microsoft.VisualBasic.Left(rst.Fields("datumprijema").Value, 10)
                rs.Fields("partnersifra").Value = rst.Fields("partnersifra").Value
                rs.Fields("nazivdob").Value = rst.Fields("partnernaziv").Value
                rs.Fields("sjedistedob").Value = rst.Fields("partnermjesto").Value
                ' The first character of partnertip decides the identifiers. "5" gets zero-filled
                ' VAT and JIB numbers of 12 and 13 digits, "4" gets empty strings, and any other
                ' value copies the partner's own numbers.
                If Microsoft.VisualBasic.Left(rst.Fields("partnertip").Value, 1) = "5" Then
                    rs.Fields("pdv").Value = "000000000000"
                    rs.Fields("jib").Value = "0000000000000"
                ElseIf Microsoft.VisualBasic.Left(rst.Fields("partnertip").Value, 1) = "4" Then
                    rs.Fields("pdv").Value = ""
                    rs.Fields("jib").Value = ""
                Else
                    rs.Fields("pdv").Value = rst.Fields("partnerpdv").Value
                    rs.Fields("jib").Value = rst.Fields("partenrjib").Value
                End If
                ' With a stored base the net amount is that base and the gross is VAT plus base.
                ' Without one, rows of tipdok "996" carry zero amounts. Any other row derives the
                ' base as VAT/17*100, rounded to two decimals: a debit of 34.00 gives 200.00 net
                ' and 234.00 gross.
                If rst.Fields("osnovicapdv").Value <> 0 Then
                    rs.Fields("iznosbezpdv").Value = rst.Fields("osnovicapdv").Value
                    rs.Fields("IznosSaPDV").Value = CDec(Format(rst.Fields("duguje").Value, "0.00")) + CDec(Format(rst.Fields("osnovicapdv").Value, "0.00"))
                Else
                    If rst.Fields("tipdok").Value = "996" Then
                        rs.Fields("iznosbezpdv").Value = 0
                        rs.Fields("IznosSaPDV").Value = 0
                    Else
                        rs.Fields("iznosbezpdv").Value = CDec(Format(CDec(Format(rst.Fields("duguje").Value, "0.00")) / 17 * 100, "0.00"))
                        rs.Fields("IznosSaPDV").Value = CDec(Format(rst.Fields("duguje").Value, "0.00")) + CDec(Format(CDec(Format(rst.Fields("duguje").Value, "0.00")) / 17 * 100, "0.00"))
                    End If

                End If

                ' The VAT amount is the debit rounded to two decimals. The deductible part is that
                ' amount minus pdvkojisenemozeodbiti: 34.00 with 4.00 non-deductible gives 30.00
                ' deductible.
                rs.Fields("IznosUlaznogPDV").Value = CDec(Format(rst.Fields("duguje").Value, "0.00"))
                rs.Fields("UlazniPDVKojiSeMozeOdbiti").Value = CDec(Format(rst.Fields("duguje").Value, "0.00")) - CDec(Format(rst.Fields("pdvkojisenemozeodbiti").Value, "0.00"))
                rs.Fields("UlazniPDVKojiSeNeMozeOdbiti").Value = CDec(Format(rst.Fields("pdvkojisenemozeodbiti").Value, "0.00"))
                ' For partner types starting with "3" the full VAT amount is also written to
                ' IznosPausal.
                If Microsoft.VisualBasic.Left(rst.Fields("partnertip").Value, 1) = "3" Then
                    rs.Fields("IznosPausal").Value = CDec(Format(rst.Fields("duguje").Value, "0.00"))
                End If
                rs.Fields("SifraFirme").Value = FIRMA_PDV
                ' Firms without business units always report unit "001". Otherwise the journal's
                ' SIFRAPJ is mapped through SifrapjPDV, and a null SIFRAPJ falls back to "001".
                If FIRMA_IMA_PJ = 0 Then
                    rs.Fields("pj").Value = "001"
                Else
                    Dim spj As String
                    If IsDBNull(rst.Fields("SIFRAPJ").Value) = False Then
                        spj = SifrapjPDV(rst.Fields("SIFRAPJ").Value)
                    Else
                        spj = "001"
                    End If
                    rs.Fields("pj").Value = spj
                End If
                ' The year column holds only the last two characters of the business year.
                rs.Fields("pg").Value = Microsoft.VisualBasic.Right(POSLOVNA_GODINA, 2)
                rs.Fields("erkostip").Value = "FP"
                rs.Update(1, False)
                ' Progress follows the source recordset's position, expressed as a percentage.
                ProgressBar1.Value = (rst.PercentPosition + 0.001)
                redni = redni + 1
                rst.MoveNext()
            End While
            rst = Nothing
            ' Second eKUF pass: supplier account rows (matched on KONTO_DOBAVLJACI's first two
            ' characters) with a nonzero credit in the period. These are appended without VAT.
            rst = db.OpenRecordset("select * from dnevnik where  (left(konto,2)  = '" & Microsoft.VisualBasic.Left(KONTO_DOBAVLJACI, 2) & "') and potrazuje <> 0 and epdvporeski = '" + periodSql + "' and tipdok <> '994' order by datumdokumenta")
            ' The start number is fetched again. The numbers of both passes can overlap until the
            ' renumbering loop rewrites them.
            redni = Val(RedniBrojPDV("eKUF"))
            rs = db0.OpenRecordset("eKUF")
            While rst.EOF = False
                Application.DoEvents()
                ' Rows for which ImaGaNaKOntuPDV returns True for the partner JIB and document
                ' number are skipped, but redni still advances for them.
                If ImaGaNaKOntuPDV(rst.Fields("partenrjib").Value, rst.Fields("brojdok").Value) = False Then
                    rs.AddNew()
                    For i3 = 1 To rs.Fields.Count - 1
                        rs.Fields(i3).Value = 0
                    Next
                    rs.Fields("poreskiperiod").Value = ComboBox1.Text
                    rs.Fields("rednibroj").Value = redni
                    If IsDBNull(rst.Fields("tipdokuino").Value) = False Then
                        If rst.Fields("tipdokuino").Value <> "" And rst.Fields("tipdokuino").Value <> "0" Then
                            rs.Fields("tipdok").Value = rst.Fields("tipdokuino").Value
                        Else
                            If rst.Fields("partnerentitet").Value = "OSTALO" Then
                                rs.Fields("tipdok").Value = "04"
                            Else
                                rs.Fields("tipdok").Value = "01"
                            End If
                        End If

                    Else
                        rs.Fields("tipdok").Value = "01"
                    End If
                    If Microsoft.VisualBasic.Left(rst.Fields("NazivDok").Value, 7) = "Faktura" Then
                        rs.Fields("brojfakture").Value = Mid(rst.Fields("nazivdok").Value, 9, Len(rst.Fields("nazivdok").Value))
                    Else
                        rs.Fields("brojfakture").Value = rst.Fields("brojdok").Value
                    End If
                    rs.Fields("datumfakture").Value = Microsoft.VisualBasic.Left(rst.Fields("datumdokumenta").Value, 10)
                    rs.Fields("datumprijema").Value = Microsoft.VisualBasic.Left(rst.Fields("datumprijema").Value, 10)
                    rs.Fields("partnersifra").Value = rst.Fields("partnersifra").Value
                    rs.Fields("nazivdob").Value = rst.Fields("partnernaziv").Value
                    rs.Fields("sjedistedob").Value = rst.Fields("partnermjesto").Value
                    If Microsoft.VisualBasic.Left(rst.Fields("partnertip").Value, 1) = "5" Then
                        rs.Fields("pdv").Value = "000000000000"
                        rs.Fields("jib").Value = "0000000000000"
                    ElseIf Microsoft.VisualBasic.Left(rst.Fields("partnertip").Value, 1) = "4" Then
                        rs.Fields("pdv").Value = ""
                        rs.Fields("jib").Value = ""
                    Else
                        rs.Fields("pdv").Value = rst.Fields("partnerpdv").Value
                        rs.Fields("jib").Value = rst.Fields("partenrjib").Value
                    End If
                    ' Net and gross both equal the credit amount, and all VAT columns stay zero,
                    ' since these documents carry no VAT on this path.
                    rs.Fields("iznosbezpdv").Value = CDec(Format(rst.Fields("potrazuje").Value, "0.00"))
                    rs.Fields("IznosSaPDV").Value = CDec(Format(rst.Fields("potrazuje").Value, "0.00"))
                    rs.Fields("IznosUlaznogPDV").Value = 0
                    rs.Fields("UlazniPDVKojiSeMozeOdbiti").Value = 0
                    rs.Fields("UlazniPDVKojiSeNeMozeOdbiti").Value = 0
                    If Microsoft.VisualBasic.Left(rst.Fields("partnertip").Value, 1) = "3" Then
                        rs.Fields("IznosPausal").Value = 0
                    End If
                    rs.Fields("SifraFirme").Value = FIRMA_PDV
                    If FIRMA_IMA_PJ = 0 Then
                        rs.Fields("pj").Value = "001"
                    Else
                        Dim spj As String
                        If IsDBNull(rst.Fields("SIFRAPJ").Value) = False Then
                            spj = SifrapjPDV(rst.Fields("SIFRAPJ").Value)
                        Else
                            spj = "001"
                        End If
                        rs.Fields("pj").Value = spj
                    End If

                    rs.Fields("pg").Value = Microsoft.VisualBasic.Right(POSLOVNA_GODINA, 2)
                    rs.Fields("erkostip").Value = "FP"
                    rs.Update(1, False)
                End If
                ProgressBar1.Value = (rst.PercentPosition + 0.001)
                redni = redni + 1
                rst.MoveNext()
            End While
        End If


        i3 = 1
        ' Renumbers every eKUF row of the period, not only the new ones, whether or not the eKUF
        ' passes ran. The sort key joins the last two characters, characters 4-5 and the first two
        ' characters of datumprijema. So "15.03.2024" becomes "240315", giving chronological order
        ' within one century.
        rs = db0.OpenRecordset("select * from ekuf where  poreskiperiod = '" & periodSql & "' order by val(right(datumprijema,2) & mid(datumprijema,4,2) & left(datumprijema,2))")
        While rs.EOF = False
            Application.DoEvents()
            rs.Edit()
            rs.Fields("RedniBroj").Value = i3
            rs.Update(1, False)
            i3 = i3 + 1
            rs.MoveNext()
        End While
        rs = Nothing

        Label4.Text = "IZRADJUJEM KIF"
        If CheckBox2.Checked = True Then
            Dim SqlString As String
            ' First eKIF pass groups journal rows by document, partner and account attributes,
            ' summing credits, VAT splits, exempt amounts and bases. It takes accounts starting
            ' with '47' other than '4730', plus '4730' rows with a positive credit. The whole
            ' account condition is bracketed, so the period and tipdok filters apply to both
            ' parts.
            SqlString = "SELECT DISTINCTROW dnevnik.brojnaloga, dnevnik.SIFRAFIRME, dnevnik.SIFRAPJ, dnevnik.POSLOVNAGODINA, dnevnik.tipdok, dnevnik.Brojdok, dnevnik.tipdokuino, dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnerentitet, dnevnik.partnermjesto, dnevnik.partenrjib, dnevnik.partnerpdv, dnevnik.partnertip, dnevnik.datumdokumenta, dnevnik.konto,dnevnik.usluge,  dnevnik.uslugeizvoz, dnevnik.epdvporeski, Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.pdvkojisemozeodbiti) AS [Sum Of pdvkojisemozeodbiti], Sum(dnevnik.pdvkojisenemozeodbiti) AS [Sum Of pdvkojisenemozeodbiti], Sum(dnevnik.iznoszaoslobodjenjepdv) AS [Sum Of iznoszaoslobodjenjepdv], Sum(dnevnik.osnovicaPDV) AS [Sum Of osnovicaPDV]
FROM dnevnik
where  epdvporeski='" & periodSql & "' and tipdok <> '994' AND (left(dnevnik.konto,2)='47' and konto <> '4730' or (konto = '4730' and potrazuje > 0))
GROUP BY dnevnik.brojnaloga, dnevnik.SIFRAFIRME, dnevnik.SIFRAPJ, dnevnik.POSLOVNAGODINA, dnevnik.tipdok, dnevnik.Brojdok, dnevnik.tipdokuino, dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnerentitet, dnevnik.partnermjesto, dnevnik.partenrjib, dnevnik.partnerpdv, dnevnik.partnertip, dnevnik.datumdokumenta, dnevnik.konto,dnevnik.usluge,  dnevnik.uslugeizvoz, dnevnik.epdvporeski
 order by datumdokumenta, brojdok"
            rst = db.OpenRecordset(SqlString)

            ' All eKIF rows of the period are deleted, whatever their erkostip, before either eKIF
            ' pass appends.
            db0.Execute("delete * from ekif where PoreskiPeriod = '" & periodSql & "'")
            redni = Val(RedniBrojPDV("eKIF"))
            rs = db0.OpenRecordset("eKiF")
            While rst.EOF = False
                Application.DoEvents()
                If rst.Fields("partnersifra").Value = "841" Then

                End If
                Dim ime As String
                Dim rskomitenti As Recordset
                ' Finds the matching cash or customer line of the same journal entry and document,
                ' with a nonzero debit in the period. Its partner data then feeds the type and
                ' identifier rules below.
                rskomitenti = db.OpenRecordset("select * from dnevnik where brojnaloga = '" & rst.Fields("brojnaloga").Value & "' And brojdok = '" & SqlTekst(rst.Fields("brojdok").Value) & "' and (left(konto,4) = '" & KONTO_BLAGAJNA & "' or left(konto,4)  = '" & KONTO_KUPCI & "' or left(konto,4)   = '" & KONTO_KUPCI_BD & "' or left(konto,4)  = '" & KONTO_KUPCI_FBIH & "' or left(konto,4)  = '" & KONTO_KUPCI_IZVOZ & "') and epdvporeski = '" & periodSql & "' and duguje <> 0 ")
                Dim sifra, naziv, tipdok, entitet, mjesto, tip, pdv, jib As String
                ' No matching line, or one without a partner name, falls back to fixed
                ' private-person defaults. These include the name "FIZICKA LICA", tipdok "01",
                ' partner type "2 - Fizicko lice" and identifiers "0".
                If rskomitenti.RecordCount > 0 Then
                    If IsDBNull(rskomitenti.Fields("partnernaziv").Value) = True Then
                        sifra = "0"
                        naziv = "FIZICKA LICA"
                        tipdok = "01"
                        entitet = "Republika Srpska"
                        mjesto = "Samac"
                        tip = "2 - Fizicko lice"
                        pdv = "0"
                        jib = "0"
                    Else
                        sifra = rskomitenti.Fields("partnersifra").Value
                        naziv = rskomitenti.Fields("partnernaziv").Value
                        tipdok = rskomitenti.Fields("tipdokuino").Value

                        entitet = rskomitenti.Fields("partnerentitet").Value
                        mjesto = rskomitenti.Fields("partnermjesto").Value
                        tip = rskomitenti.Fields("partnertip").Value
                        pdv = rskomitenti.Fields("partnerpdv").Value
                        jib = rskomitenti.Fields("partenrjib").Value
                    End If


                Else
                    sifra = "0"
                    naziv = "FIZICKA LICA"
                    tipdok = "01"
                    entitet = "Republika Srpska"
                    mjesto = "Samac"
                    tip = "2 - Fizicko lice"
                    pdv = "0"
                    jib = "0"
                End If
                rs.AddNew()
                For i3 = 1 To rs.Fields.Count - 1
                    rs.Fields(i3).Value = 0
                Next
                rs.Fields("poreskiperiod").Value = ComboBox1.Text
                rs.Fields("rednibroj").Value = redni
                If entitet = "OSTALO" Then
                    If rst.Fields("usluge").Value = "0" Then
                        tipdok = "04"
                    Else
                        tipdok = "05"
                    End If
                    tipdok = "05"
                Else
                    If rst.Fields("uslugeizvoz").Value = "1" Then
                        tipdok = "01"
                    End If
                End If
                rs.Fields("tipdok").Value = tipdok
                rs.Fields("brojfakture").Value = rst.Fields("brojdok").Value
                rs.Fields("datumfakture").Value = rst.Fields("datumdokumenta").Value
                rs.Fields("partnersifra").Value = rst.Fields("partnersifra").Value
                rs.Fields("NazivKupca").Value = rst.Fields("partnernaziv").Value
                rs.Fields("SjedisteKupca").Value = rst.Fields("partnermjesto").Value
                ' Identifiers follow the looked-up partner type: "5" zero-fills them, "2" and "4"
                ' empty them, and other types copy the numbers while turning a stored "0" into an
                ' empty string.
                If Microsoft.VisualBasic.Left(tip, 1) = "5" Then
                    rs.Fields("pdv").Value = "000000000000"
                    rs.Fields("jib").Value = "0000000000000"
                ElseIf Microsoft.VisualBasic.Left(tip, 1) = "2" Or Microsoft.VisualBasic.Left(tip, 1) = "4" Then
                    rs.Fields("pdv").Value = ""
                    rs.Fields("jib").Value = ""
                Else
                    If pdv = "0" Then
                        rs.Fields("pdv").Value = ""
                    Else
                        rs.Fields("pdv").Value = pdv
                    End If
                    If jib = "0" Then
                        rs.Fields("jib").Value = ""
                    Else
                        rs.Fields("jib").Value = jib
                    End If
                End If
                ' Gross invoice amount is summed base plus summed VAT. The unregistered-buyer
                ' branch below may replace it.
                rs.Fields("IznosFakture").Value = CDec(Format(rst.Fields("sum Of osnovicapdv").Value, "0.00")) + CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00"))
                ' Export document type "04" or a nonzero uslugeizvoz puts the summed base into the
                ' export column.
                If tipdok = "04" Or rst.Fields("uslugeizvoz").Value <> 0 Then
                    rs.Fields("IznosFaktureZaIzvoznesvrhe").Value = CDec(Format(rst.Fields("sum Of osnovicapdv").Value, "0.00"))
                End If

                ' A source tipdok of "14" puts the summed base into the internal-invoice column.
                If rst.Fields("tipdok").Value = "14" Then
                    rs.Fields("IznosInterneFaktureUVPsvrhe").Value = CDec(Format((rst.Fields("sum Of osnovicapdv").Value), "0.00"))
                End If
                rs.Fields("IznosFaktureOslobodjenoPDV").Value = CDec(Format((rst.Fields("sum Of iznoszaoslobodjenjepdv").Value), "0.00"))
                ' This test reads partnertip and partnerpdv from the grouped journal row, not from
                ' the looked-up partner. When it holds, the base is the summed base, or VAT/17*100
                ' when that sum is zero, and the VAT is the summed credit.
                If Microsoft.VisualBasic.Left(rst.Fields("partnertip").Value, 1) = "0" Or rst.Fields("partnerpdv").Value <> "" Then
                    'reverz
                    If rst.Fields("sum Of osnovicapdv").Value <> 0 Then
                        rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = CDec(Format((rst.Fields("sum Of osnovicapdv").Value), "0.00"))
                    Else
                        rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = CDec(Format(CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00")) / 17 * 100, "0.00"))
                    End If
                    rs.Fields("IznosIzlaznogPDVregistrovani").Value = CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00"))

                Else
                    rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = 0
                    rs.Fields("IznosIzlaznogPDVregistrovani").Value = 0
                End If
                ' These two checks run after the registered-buyer columns are set and override
                ' only the base. Partner type "5" with usluge "3" restores the summed base. Types
                ' other than "5" and "0" zero the base when uslugeizvoz is 1 or usluge is "3".
                If Microsoft.VisualBasic.Left(tip, 1) = "5" And rst.Fields("usluge").Value = "3" Then
                    rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = CDec(Format((rst.Fields("sum of osnovicapdv").Value), "0.00"))
                End If
                If (Microsoft.VisualBasic.Left(tip, 1) <> "5" And Microsoft.VisualBasic.Left(tip, 1) <> "0") And (rst.Fields("uslugeizvoz").Value = 1 Or rst.Fields("usluge").Value = "3") Then
                    rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = 0
                End If
                ' Cash-account documents and buyers of any type other than "5" or "0" are reported
                ' as unregistered, which resets the registered-buyer columns set above.
                If rst.Fields("konto").Value = KONTO_BLAGAJNA Or (Microsoft.VisualBasic.Left(tip, 1) <> "5" And Microsoft.VisualBasic.Left(tip, 1) <> "0") Then
                    Dim ppdv As Decimal
                    ' Cash sales and the private-person fallback take the firm's place, or the
                    ' business unit's place from SjedistePDV, and carry no VAT or JIB number.
                    If rst.Fields("konto").Value = KONTO_BLAGAJNA Or naziv = "FIZICKA LICA" Then
                        If FIRMA_IMA_PJ = 0 Then
                            rs.Fields("SjedisteKupca").Value = FIRMA_MJESTO
                        Else
                            Dim MjestoKupca As String
                            MjestoKupca = SjedistePDV(rst.Fields("SIFRAPJ").Value)
                            rs.Fields("SjedisteKupca").Value = MjestoKupca
                        End If
                        rs.Fields("partnersifra").Value = rst.Fields("partnersifra").Value
                        rs.Fields("NazivKupca").Value = rst.Fields("partnernaziv").Value
                        rs.Fields("pdv").Value = ""
                        rs.Fields("jib").Value = ""

                    Else
                        rs.Fields("partnersifra").Value = rst.Fields("partnersifra").Value
                        rs.Fields("NazivKupca").Value = rst.Fields("partnernaziv").Value
                        rs.Fields("SjedisteKupca").Value = rst.Fields("partnermjesto")
                        If pdv = "0" Or Microsoft.VisualBasic.Left(tip, 1) = "2" Or Microsoft.VisualBasic.Left(tip, 1) = "4" Then
                            rs.Fields("pdv").Value = ""
                        Else
                            rs.Fields("pdv").Value = rst.Fields("partnerpdv").Value
                        End If
                        If jib = "0" Or Microsoft.VisualBasic.Left(tip, 1) = "2" Or Microsoft.VisualBasic.Left(tip, 1) = "4" Then
                            rs.Fields("jib").Value = ""
                        Else
                            rs.Fields("jib").Value = rst.Fields("partenrjib").Value
                        End If
                    End If

                    Dim osn As Decimal
                    ' The base is recomputed from the VAT: 17.00 VAT gives a base of 100.00, and
                    ' IznosFakture becomes 117.00.
                    osn = CDec(Format(CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00")) / 17 * 100, "0.00"))
                    rs.Fields("iznosfakture").Value = osn + CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00"))
                    rs.Fields("OsnovicaPDVneregistrovani").Value = osn
                    rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = 0
                    rs.Fields("IznosIzlaznogPDVregistrovani").Value = 0
                    rs.Fields("IznosIzlaznogPDVneregistrovani").Value = CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00"))
                    Dim entt As String
                    ' The entity comes from the business unit when FIRMA_IMA_PJ is 1, otherwise
                    ' from the firm.
                    If FIRMA_IMA_PJ = 1 Then
                        entt = EntitetPDV(rst.Fields("SIFRAPJ").Value)
                    Else
                        entt = FIRMA_ENTITET
                    End If
                    ' The VAT goes to just one of fields 32, 33 or 34, picked by exact match on
                    ' the entity text. An entity matching none leaves all three at zero.
                    If entt = "Federacija BIH" Then
                        rs.Fields("IznosIzlaznogPDVpolje32").Value = CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00"))
                    End If
                    If entt = "Republika Srpska" Then
                        rs.Fields("IznosIzlaznogPDVpolje33").Value = CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00"))

                    End If
                    If entt = "Brcko Distrikt" Then
                        rs.Fields("IznosIzlaznogPDVpolje34").Value = CDec(Format(rst.Fields("sum Of potrazuje").Value, "0.00"))

                    End If
                End If


                rs.Fields("SifraFirme").Value = FIRMA_PDV
                If FIRMA_IMA_PJ = 0 Then
                    rs.Fields("pj").Value = "001"
                Else
                    Dim spj As String
                    spj = SifrapjPDV(rst.Fields("SIFRAPJ").Value)

                    rs.Fields("pj").Value = spj
                End If
                rs.Fields("pg").Value = Microsoft.VisualBasic.Right(POSLOVNA_GODINA, 2)
                rs.Fields("erkostip").Value = "FP"
                ' The target usluge column takes the source's uslugeizvoz value, not its usluge
                ' value.
                rs.Fields("usluge").Value = rst.Fields("uslugeizvoz").Value
                rs.Update(1, False)
                ProgressBar1.Value = (rst.PercentPosition + 0.001)
                redni = redni + 1
                rst.MoveNext()
            End While

            'sifreo usluge
            SqlString = "SELECT DISTINCTROW dnevnik.brojnaloga, dnevnik.SIFRAFIRME, dnevnik.SIFRAPJ, dnevnik.POSLOVNAGODINA, dnevnik.tipdok, dnevnik.Brojdok, dnevnik.tipdokuino, dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnerentitet, dnevnik.partnermjesto, dnevnik.partenrjib, dnevnik.partnerpdv, dnevnik.partnertip, dnevnik.datumdokumenta, dnevnik.konto, dnevnik.usluge,dnevnik.uslugeizvoz, dnevnik.epdvporeski, Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.pdvkojisemozeodbiti) AS [Sum Of pdvkojisemozeodbiti], Sum(dnevnik.pdvkojisenemozeodbiti) AS [Sum Of pdvkojisenemozeodbiti], Sum(dnevnik.iznoszaoslobodjenjepdv) AS [Sum Of iznoszaoslobodjenjepdv], Sum(dnevnik.osnovicaPDV) AS [Sum Of osnovicaPDV]
FROM dnevnik
where tipdok <> '994' and duguje <> 0 
GROUP BY dnevnik.brojnaloga, dnevnik.SIFRAFIRME, dnevnik.SIFRAPJ, dnevnik.POSLOVNAGODINA, dnevnik.tipdok, dnevnik.Brojdok, dnevnik.tipdokuino, dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnerentitet, dnevnik.partnermjesto, dnevnik.partenrjib, dnevnik.partnerpdv, dnevnik.partnertip, dnevnik.datumdokumenta, dnevnik.konto,dnevnik.usluge, dnevnik.uslugeizvoz, dnevnik.epdvporeski
HAVING ((left(dnevnik.konto,2)='20') AND ((dnevnik.epdvporeski)='" + periodSql + "'))
 order by datumdokumenta, brojdok"
            ' Second eKIF pass: debit-side documents on accounts starting with '20', grouped the
            ' same way. The HAVING filter uses only grouped columns, so it selects the same groups
            ' a WHERE clause would.
            rst = db.OpenRecordset(SqlString)

            redni = Val(RedniBrojPDV("eKIF"))
            rs = db0.OpenRecordset("eKiF")
            While rst.EOF = False
                Application.DoEvents()

                Dim ime As String
                Dim rskomitenti As Recordset

                ' This lookup also requires the same SIFRAPJ and a tipdokuino that is neither "0"
                ' nor empty. Documents without such a line fall back to the private-person
                ' defaults.
                rskomitenti = db.OpenRecordset("select * from dnevnik where brojnaloga = '" & rst.Fields("brojnaloga").Value & "' And brojdok = '" & SqlTekst(rst.Fields("brojdok").Value) & "' AND SIFRAPJ = '" & rst.Fields("SIFRAPJ").Value & "' and (left(konto,4) = '" & KONTO_BLAGAJNA & "' or left(konto,4)  = '" & KONTO_KUPCI & "' or left(konto,4)   = '" & KONTO_KUPCI_BD & "' or left(konto,4)  = '" & KONTO_KUPCI_FBIH & "' or left(konto,4)  = '" & KONTO_KUPCI_IZVOZ & "') and epdvporeski = '" & periodSql & "' and duguje <> 0 and tipdokuino <> '0' and tipdokuino <> ''")
                Dim sifra, naziv, tipdok, entitet, mjesto, tip, pdv, jib As String
                If rskomitenti.RecordCount > 0 Then
                    If IsDBNull(rskomitenti.Fields("partnernaziv").Value) = True Then
                        sifra = "0"
                        naziv = "FIZICKA LICA"
                        tipdok = "01"
                        entitet = "Republika Srpska"
                        mjesto = "Samac"
                        tip = "2 - Fizicko lice"
                        pdv = "0"
                        jib = "0"
                    Else
                        sifra = rskomitenti.Fields("partnersifra").Value
                        naziv = rskomitenti.Fields("partnernaziv").Value
                        tipdok = rskomitenti.Fields("tipdokuino").Value
                        entitet = rskomitenti.Fields("partnerentitet").Value
                        mjesto = rskomitenti.Fields("partnermjesto").Value
                        tip = rskomitenti.Fields("partnertip").Value
                        pdv = rskomitenti.Fields("partnerpdv").Value
                        jib = rskomitenti.Fields("partenrjib").Value
                    End If
                Else
                    sifra = "0"
                    naziv = "FIZICKA LICA"
                    tipdok = "01"
                    entitet = "Republika Srpska"
                    mjesto = "Samac"
                    tip = "2 - Fizicko lice"
                    pdv = "0"
                    jib = "0"
                End If
                ' A row is appended only when ImaGaNaKOntu47 returns False for the partner code
                ' and document number. Skipped documents still consume a running number.
                If ImaGaNaKOntu47(rst.Fields("partnersifra").Value, rst.Fields("brojdok").Value) = False Then
                    rs.AddNew()
                    For i3 = 1 To rs.Fields.Count - 1
                        rs.Fields(i3).Value = 0
                    Next
                    rs.Fields("poreskiperiod").Value = ComboBox1.Text
                    rs.Fields("rednibroj").Value = redni
                    If entitet = "OSTALO" Then
                        If rst.Fields("usluge").Value = "0" Then
                            tipdok = "04"
                        Else
                            tipdok = "05"
                        End If
                        tipdok = "05"
                    Else
                        If rst.Fields("uslugeizvoz").Value = "1" Then
                            tipdok = "01"
                        End If
                    End If
                    rs.Fields("tipdok").Value = tipdok
                    rs.Fields("brojfakture").Value = rst.Fields("brojdok").Value
                    rs.Fields("datumfakture").Value = rst.Fields("datumdokumenta").Value
                    rs.Fields("partnersifra").Value = rst.Fields("partnersifra").Value
                    ' The name and place come from the looked-up counterpart line or the defaults.
                    ' The unregistered-buyer branch below may overwrite them from the grouped row.
                    rs.Fields("NazivKupca").Value = naziv
                    rs.Fields("SjedisteKupca").Value = mjesto
                    If Microsoft.VisualBasic.Left(tip, 1) = "5" Then
                        rs.Fields("pdv").Value = "000000000000"
                        rs.Fields("jib").Value = "0000000000000"
                    ElseIf Microsoft.VisualBasic.Left(tip, 1) = "2" Or Microsoft.VisualBasic.Left(tip, 1) = "4" Then
                        rs.Fields("pdv").Value = ""
                        rs.Fields("jib").Value = ""
                    Else
                        If pdv = "0" Then
                            rs.Fields("pdv").Value = ""
                        Else
                            rs.Fields("pdv").Value = pdv
                        End If
                        If jib = "0" Then
                            rs.Fields("jib").Value = ""
                        Else
                            rs.Fields("jib").Value = jib
                        End If
                    End If
                    ' Gross amount is the summed debit; no VAT is added on this pass.
                    rs.Fields("IznosFakture").Value = CDec(Format(rst.Fields("sum of duguje").Value, "0.00"))
                    If tipdok = "04" Or rst.Fields("uslugeizvoz").Value <> 0 Then
                        rs.Fields("IznosFaktureZaIzvoznesvrhe").Value = CDec(Format(rst.Fields("sum of osnovicapdv").Value, "0.00"))
                    End If
                    If rst.Fields("tipdok").Value = "14" Then
                        rs.Fields("IznosInterneFaktureUVPsvrhe").Value = CDec(Format((rst.Fields("sum of osnovicapdv").Value), "0.00"))
                    End If
                    rs.Fields("IznosFaktureOslobodjenoPDV").Value = CDec(Format((rst.Fields("sum of iznoszaoslobodjenjepdv").Value), "0.00"))
                    ' Only partner type "0" gets a registered-buyer base, and its output VAT stays
                    ' zero.
                    If Microsoft.VisualBasic.Left(tip, 1) = "0" Then
                        rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = CDec(Format(rst.Fields("sum of osnovicapdv").Value, "0.00"))
                        rs.Fields("IznosIzlaznogPDVregistrovani").Value = 0
                    Else
                        rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = 0
                        rs.Fields("IznosIzlaznogPDVregistrovani").Value = 0
                    End If

                    ' Account "2040" with usluge "3" restores the summed base. Other accounts with
                    ' uslugeizvoz 1 or usluge "3" get a zero base.
                    If rst.Fields("konto").Value = "2040" And rst.Fields("usluge").Value = "3" Then
                        rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = CDec(Format(rst.Fields("sum of osnovicapdv").Value, "0.00"))
                    End If
                    If rst.Fields("konto").Value <> "2040" And (rst.Fields("uslugeizvoz").Value = 1 Or rst.Fields("usluge").Value = "3") Then
                        rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = 0
                    End If
                    If rst.Fields("konto").Value = KONTO_BLAGAJNA Or (Microsoft.VisualBasic.Left(tip, 1) <> "5" And Microsoft.VisualBasic.Left(tip, 1) <> "0") Then
                        Dim entt As String
                        If rst.Fields("konto").Value = KONTO_BLAGAJNA Or naziv = "FIZICKA LICA" Then
                            If FIRMA_IMA_PJ = 0 Then
                                rs.Fields("SjedisteKupca").Value = FIRMA_MJESTO
                            Else
                                Dim MjestoKupca As String
                                MjestoKupca = SjedistePDV(rst.Fields("SIFRAPJ").Value)
                                rs.Fields("SjedisteKupca").Value = MjestoKupca
                            End If
                            rs.Fields("partnersifra").Value = rst.Fields("partnersifra").Value
                            rs.Fields("NazivKupca").Value = rst.Fields("partnernaziv").Value
                            rs.Fields("pdv").Value = ""
                            rs.Fields("jib").Value = ""

                        Else
                            rs.Fields("partnersifra").Value = rst.Fields("partnersifra").Value
                            rs.Fields("NazivKupca").Value = rst.Fields("partnernaziv").Value
                            rs.Fields("SjedisteKupca").Value = rst.Fields("partnermjesto")

                            If pdv = "0" Or Microsoft.VisualBasic.Left(tip, 1) = "2" Or Microsoft.VisualBasic.Left(tip, 1) = "4" Then
                                rs.Fields("pdv").Value = ""
                            Else
                                rs.Fields("pdv").Value = rst.Fields("partnerpdv").Value
                            End If
                            If jib = "0" Or Microsoft.VisualBasic.Left(tip, 1) = "2" Or Microsoft.VisualBasic.Left(tip, 1) = "4" Then
                                rs.Fields("jib").Value = ""
                            Else
                                rs.Fields("jib").Value = rst.Fields("partenrjib").Value
                            End If
                        End If


                        ' In this pass the unregistered and entity-specific VAT fields are all
                        ' written as zero.
                        rs.Fields("OsnovicaPDVneregistrovani").Value = CDec(Format(0, "0.00"))
                        rs.Fields("IznosIzlaznogPDVneregistrovani").Value = CDec(Format(0, "0.00"))
                        If FIRMA_IMA_PJ = 1 Then
                            entt = EntitetPDV(rst.Fields("SIFRAPJ").Value)
                        Else
                            entt = FIRMA_ENTITET
                        End If
                        If entt = "Federacija BIH" Then
                            rs.Fields("IznosIzlaznogPDVpolje32").Value = CDec(Format(0, "0.00"))
                        End If
                        If entt = "Republika Srpska" Then
                            rs.Fields("IznosIzlaznogPDVpolje33").Value = CDec(Format(0, "0.00"))

                        End If
                        If entt = "Brcko Distrikt" Then
                            rs.Fields("IznosIzlaznogPDVpolje34").Value = CDec(Format(0, "0.00"))

                        End If

                    End If

                    rs.Fields("SifraFirme").Value = FIRMA_PDV
                    If FIRMA_IMA_PJ = 0 Then
                        rs.Fields("pj").Value = "001"
                    Else
                        Dim spj As String
                        spj = SifrapjPDV(rst.Fields("SIFRAPJ").Value)
                        rs.Fields("pj").Value = spj
                    End If
                    rs.Fields("pg").Value = Microsoft.VisualBasic.Right(POSLOVNA_GODINA, 2)
                    rs.Fields("erkostip").Value = "FP"
                    rs.Fields("usluge").Value = rst.Fields("uslugeizvoz").Value
                    ' nastip "F" marks rows from this pass; the summary row below uses "P".
                    rs.Fields("nastip").Value = "F"
                    rs.Update(1, False)
                End If
                ProgressBar1.Value = (rst.PercentPosition + 0.001)
                redni = redni + 1
                rst.MoveNext()
            End While
        End If
        ' ovo je za inostrano
        Dim ino As Decimal
        Dim rsino As Recordset
        ' Sums the negative credits on account '4730' for partner types starting with '4' and
        ' tipdok '997' in the period. The query runs whether or not eKIF was chosen.
        rsino = db.OpenRecordset("select sum(potrazuje) from dnevnik where left(partnertip,1) = '4' and tipdok  = '997' and konto = '4730'  and epdvporeski = '" + periodSql + "' and potrazuje < 0 ")
        ' SUM over no rows returns Null, which is treated as zero so no summary row is written.
        If IsDBNull(rsino.Fields(0).Value) = False Then
            ino = CDec(Format(rsino.Fields(0).Value, "0.00"))
        Else
            ino = 0
        End If
        ' A single summary eKIF row is added for these amounts. This happens only when the KIF
        ' checkbox is ticked.
        If ino <> 0 AndAlso CheckBox2.Checked = True Then
            rs = db0.OpenRecordset("eKIF")
            rs.AddNew()
            Dim entt As String
            For i3 = 1 To rs.Fields.Count - 1
                rs.Fields(i3).Value = 0
            Next
            rs.Fields("poreskiperiod").Value = ComboBox1.Text
            ' redni holds whatever the last eKIF loop left. The renumbering below replaces it.
            rs.Fields("rednibroj").Value = redni

            rs.Fields("tipdok").Value = "01"
            ' The invoice number is the period text with dashes turned into slashes.
            rs.Fields("brojfakture").Value = Replace(ComboBox1.Text, "-", "/")
            rs.Fields("datumfakture").Value = ZadnjiDanuProslomMjesecu(Now)
            rs.Fields("partnersifra").Value = "INO"
            rs.Fields("NazivKupca").Value = "FIZICKA LICA INO"
            rs.Fields("SjedisteKupca").Value = "INOSTRANSTVO"
            rs.Fields("pdv").Value = ""
            rs.Fields("jib").Value = ""
            rs.Fields("pdv").Value = ""
            ' The amounts keep the sign of the sum, which is negative here. An ino of -17.00 gives
            ' a base of -100.00 and a gross of -117.00.
            rs.Fields("IznosFakture").Value = CDec(Format(ino / 17 * 100 + ino, "0.00"))
            rs.Fields("IznosInterneFaktureUVPsvrhe").Value = 0
            rs.Fields("IznosFaktureOslobodjenoPDV").Value = 0
            rs.Fields("OsnovicaZaObracunPDVregistrovanomPDVobvezniku").Value = 0
            rs.Fields("IznosIzlaznogPDVregistrovani").Value = 0
            rs.Fields("partnersifra").Value = "INO"
            rs.Fields("OsnovicaPDVneregistrovani").Value = CDec(Format(ino / 17 * 100, "0.00"))
            rs.Fields("IznosIzlaznogPDVneregistrovani").Value = ino
            ' The summary row always uses the firm's own entity and unit "001", never a business
            ' unit's.
            entt = FIRMA_ENTITET
            If entt = "Federacija BIH" Then
                rs.Fields("IznosIzlaznogPDVpolje32").Value = ino
            End If
            If entt = "Republika Srpska" Then
                rs.Fields("IznosIzlaznogPDVpolje33").Value = ino

            End If
            If entt = "Brcko Distrikt" Then
                rs.Fields("IznosIzlaznogPDVpolje34").Value = ino

            End If

            rs.Fields("SifraFirme").Value = FIRMA_PDV
            rs.Fields("pj").Value = "001"
            rs.Fields("pg").Value = Microsoft.VisualBasic.Right(POSLOVNA_GODINA, 2)
            rs.Fields("erkostip").Value = "FP"
            rs.Fields("usluge").Value = 0
            rs.Fields("nastip").Value = "P"

            rs.Update(1, False)
        End If


        Dim rssq As Recordset
        i3 = 1
        ' Renumbers all eKIF rows of the period by invoice date (same two-character date key as
        ' eKUF), then by the leading number of brojfakture. Val("125/24") gives 125.
        rs = db0.OpenRecordset("select * from ekif where  poreskiperiod = '" & periodSql & "' order by val(right(DatumFakture,2) & mid(DatumFakture,4,2) & left(DatumFakture,2)), val(brojfakture)")
        While rs.EOF = False
            Application.DoEvents()
            rs.Edit()
            rs.Fields("RedniBroj").Value = i3
            rs.Update(1, False)
            i3 = i3 + 1
            rs.MoveNext()
        End While
        rs = Nothing
        Catch
            If db IsNot Nothing Then db.Close()
            db0.Close()
            Throw
        End Try

        ' Both databases are closed first so this process holds neither file during compaction.
        db.Close()
        db0.Close()
        Dim dest0, baza0, bck As String
        Label4.Text = "KOMPAKTUJEM BAZU ePDV"
        ' baza0 drops the last 22 characters of the ePDV path. bck swaps the four-character
        ' extension for "back.mdb", so "X.mdb" becomes "Xback.mdb".
        baza0 = Microsoft.VisualBasic.Left(FIRMA_BAZA_EPDV, Len(FIRMA_BAZA_EPDV) - 22)
        bck = Microsoft.VisualBasic.Left(FIRMA_BAZA_EPDV, Len(FIRMA_BAZA_EPDV) - 4) & "back.mdb"
        ACCCompactDB(FIRMA_BAZA_EPDV, bck, baza0)
        MsgBox("ePDV evidencije su uspjesno izradjene", MsgBoxStyle.Information)
        ' The form closes only after a successful run; cancelled or failed runs leave it open.
        Me.Close()
    End Sub
End Class
