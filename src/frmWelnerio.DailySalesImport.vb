' Turns the sales documents in a chosen date range into draft journal lines in a temporary posting
' database, then opens the posting form so the lines can be reviewed. Button8_Click first prepares
' the documents in dok_osnovna of the source database BAZA_IZVOR: it resets quaviria, deletes some
' rows and recomputes tax columns. It then selects the documents sorted by date and number, and
' writes a group of debit and credit lines for each one into the cleared dnevnik table. Account
' codes, flags and rates come from shared settings, and lookups such as NazivKonta, RUCDISKONT and
' RazlikaUCijeni supply names and amounts. Fak1, Fak2, MjesecWelnerio, OPIS_NALOGA_WELNERIO and
' UVOZ_WELNERIO carry the run's results to frmKnjizenje, which is closed before the rebuild and
' shown again afterwards.
Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import in one pass on the UI thread. The order matters: the source table is
    ''' changed, then documents are selected, then the journal table is cleared and refilled, and
    ''' only then is the posting form shown. An early exit before the journal database is opened
    ''' leaves dnevnik untouched.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' This guard only checks that TextBox1 is not empty. The database opened below is always
        ' BAZA_IZVOR, not the text typed here.
        If TextBox1.Text = "" Then
            MsgBox("Odredite bazu podataka")
            Exit Sub
        End If

        Dim dateTimePickerValue As String
        ' The start date becomes eight digits, e.g. 1 March 2024 gives "20240301". Every date
        ' filter below compares against this value with >=.
        dateTimePickerValue = Format(DateTimePicker1.Value, "yyyyMMdd")

        Dim dateTimePickerValue1 As String
        ' The end date is formatted the same way and compared with <=, so documents dated on the
        ' end day are included.
        dateTimePickerValue1 = Format(DateTimePicker2.Value, "yyyyMMdd")
        '=================================================================================
        Dim db As DAO.Database
        Dim db1 As DAO.Database
        Dim rs As DAO.Recordset
        Dim dBE As DAO.DBEngine
        Dim rs1 As DAO.Recordset

        dBE = New DAO.DBEngine
        ' The source database stays open for the whole run. It is closed at the no-data exit or
        ' after the loop, and most queries and updates in this method go through it.
        db = dBE.OpenDatabase(BAZA_IZVOR)

        If CheckBox7.Checked = True Then
            If CheckBox4.Checked = True Then
                If GotovinaNaJednojStavci = 1 Then
                    ' This reset runs only when CheckBox4 is checked. It turns quaviria back from 1
                    ' to 0 for documents in the chosen range so the select below, which requires
                    ' quaviria = 0, picks them up again. The range test rebuilds the dd.mm.yyyy text
                    ' in datum as yyyymmdd and compares it as a string with the quoted picker
                    ' values, so both sides must stay eight digits.
                    db.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0  where quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(dateTimePickerValue) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(dateTimePickerValue1) & "'")
                Else
                    ' With GotovinaNaJednojStavci other than 1, the statement is the same reset,
                    ' so this flag does not change what the reset does.
                    db.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0 where quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(dateTimePickerValue) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(dateTimePickerValue1) & "'")
                End If
            End If
        Else
            If CheckBox4.Checked = True Then
                ' With CheckBox7 unchecked, CheckBox4 again decides alone and the same reset runs.
                ' CheckBox7 therefore has no effect on this step.
                If GotovinaNaJednojStavci = 1 Then
                    db.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0  where quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(dateTimePickerValue) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(dateTimePickerValue1) & "'")
                Else
                    db.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0 where quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(dateTimePickerValue) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(dateTimePickerValue1) & "'")
                End If
            End If
        End If

        ' Permanently deletes tipdok '30' documents whose usluge is not '0' from the source table
        ' before selection. The loop below can therefore only see tipdok 30 rows with usluge '0'.
        db.Execute("delete * from dok_osnovna where tipdok = '30' and usluge <> '0'")
        ' For every tipdok '30' row, stores the tax as 14.5299 percent of the gross, rounded to
        ' two decimals. Example: gross 117.00 gives 117 × 14.5299 / 100 = 16.99998, formatted
        ' "17.00", so the tax is 17.00.
        db.Execute("update dok_osnovna set IzlazIznosPoreza =  ccur(format(IzlazVrijednostrobeSaPDV * 14.5299 /100, '0.00')) where tipdok = '30' ")
        ' Must run after the tax update, because the net is derived from it. In the example, net =
        ' 117.00 − 17.00 = 100.00. Gross, tax and net then agree for all tipdok 30 rows.
        db.Execute("update dok_osnovna set IzlazVrijednostrobebezPDV =  IzlazVrijednostrobeSaPDV - IzlazIznosPoreza where tipdok = '30' ")
        If GotovinaNaJednojStavci = 1 Then
            ' When GotovinaNaJednojStavci = 1, the selection also takes payment method '3' and
            ' tipdok 36 documents with a gross of at least 2000. Zero-gross documents, documents
            ' with home other than '0' and documents with quaviria other than 0 are always excluded.
            ' Sorting by date and then by numeric document number makes Fak1 and Fak2 the first
            ' and last documents.
            rs = db.OpenRecordset("select * from dok_osnovna where (tipdok = '30' or nacinplacanja = '3' or (IzlazVrijednostrobeSaPDV >= 2000  and (tipdok = '36')))  and tipdok <> '33' " &
                              "    and tipdok <> '34'" &
                              " and tipdok <> '35'" &
                              " and tipdok <> '37' " &
                              " and tipdok <> '38' " &
                              "         and tipdok <> '39'" &
                              "        and IzlazVrijednostrobeSaPDV <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(dateTimePickerValue) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(dateTimePickerValue1) & "' " &
                              " order by cdate(datum), val(brojdok)")
        Else
            ' Otherwise only tipdok '30' documents qualify. The gross, home, quaviria and date
            ' filters and the date-then-number ordering are the same as in the other branch.
            rs = db.OpenRecordset("select * from dok_osnovna where tipdok = '30' and tipdok <> '33' " &
                              "    and tipdok <> '34'" &
                              " and tipdok <> '35'" &
                              " and tipdok <> '37' " &
                              " and tipdok <> '38' " &
                              " and tipdok <> '39'" &
                              "        and IzlazVrijednostrobeSaPDV <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(dateTimePickerValue) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(dateTimePickerValue1) & "' " &
                              " order by cdate(datum), val(brojdok)")
        End If

        ' A zero count means no document matched. The method closes the source database and
        ' returns before frmKnjizenje is closed or the journal table is cleared.
        If rs.RecordCount = 0 Then
            MsgBox("Nema podataka u izabranom periodu")
            db.Close()
            Exit Sub
        End If

        ' The posting form is closed before its source table is rebuilt. It is opened again at the
        ' end, so it shows the new lines.
        frmKnjizenje.Close()

        ' The temporary posting database is found by a fixed file name built from appPath,
        ' FIRMA_SIFRA and POSLOVNA_GODINA. The file must already exist there with a dnevnik table.
        db1 = dBE.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' Clears every earlier draft line, so after a run dnevnik holds only this import's lines.
        db1.Execute("delete * from dnevnik")
        ' Opens dnevnik by table name so that rows can be appended with AddNew and Update
        ' throughout the loop.
        rs1 = db1.OpenRecordset("dnevnik")
        ProgressBar1.Visible = True
        Dim Konto As String = ""
        Dim Konto1 As String
        Dim SifraPartnera As String
        Dim ObracunajPDV1 As Decimal
        Dim ObracunajPDV2 As Decimal
        Dim Duguje1 As Decimal
        Dim Potrazuje1 As Decimal
        Dim rs3 As DAO.Recordset
        Dim qdStavke As DAO.QueryDef

        ' The recordset is known to be non-empty here and is sorted by date and numeric document
        ' number, so this is the first document of the range.
        Fak1 = rs("brojdok").Value

        ' Stores the start month as "MM/yy", e.g. March 2024 gives "03/24", for use elsewhere in
        ' the program.
        MjesecWelnerio = Format(DateTimePicker1.Value, "MM") & "/" & Format(DateTimePicker1.Value, "yy")

        ' Each pass writes between two and seven journal lines for the current document, then
        ' moves on. The number depends on tax, usluge, diskont and the RUC settings.
        Do While Not rs.EOF()
            ' Lets the form repaint and handle messages between documents, so the progress bar
            ' updates during long ranges.
            Application.DoEvents()

            ' "01" is the default payment type. Partners in the "OSTALO" entity get "05" when
            ' usluge is 1, 2 or 3, and "04" otherwise. Every line of the document is written with
            ' this value, except the discount and price-difference lines, which force "01".
            Dim tipplacanja As String = "01"
            If rs("partnerentitet").Value = "OSTALO" Then
                If rs("usluge").Value = 1 Or rs("usluge").Value = 2 Or rs("usluge").Value = 3 Then
                    tipplacanja = "05"
                Else
                    tipplacanja = "04"
                End If
            End If

            ' The partner code is looked up once per document from partnerjib and reused on every
            ' line that carries the document's own partner.
            SifraPartnera = PartnerSifra(rs("partnerjib").Value)

            ' Finds the document's item rows whose sifra is '3' or '4', matched by document
            ' number, type and pg. The query definition is unnamed, so it only lives until it is
            ' closed a few lines below.
            qdStavke = db.CreateQueryDef("", "select * from dok_stavke where broj = [pBroj] and tipdok = [pTipDok] and pg = [pPg] and (sifra = '3' or sifra = '4')")
            qdStavke.Parameters("pBroj").Value = rs("brojdok").Value
            qdStavke.Parameters("pTipDok").Value = rs("tipdok").Value
            qdStavke.Parameters("pPg").Value = rs("pg").Value
            rs3 = qdStavke.OpenRecordset()

            Dim IzvoznaDeklaracija As Integer
            ' Any matching item marks the document with IzvoznaDeklaracija = 1. The value is
            ' copied to uslugeizvoz on the debit, tax, stock, cost and revenue lines.
            If rs3.RecordCount > 0 Then
                IzvoznaDeklaracija = 1
            Else
                IzvoznaDeklaracija = 0
            End If
            rs3.Close()
            qdStavke.Close()
            '================PORESKI TRETMANI=========================================================================
            If ObracunajPdv = 1 Then
                If rs("tipdok").Value = "30" Or rs("NacinPlacanja").Value = "0" Or rs("NacinPlacanja").Value = "1" Or rs("NacinPlacanja").Value = "2" Then
                    ' With ObracunajPdv = 1, the tax is recomputed from the gross at 14.5299
                    ' percent, whichever branch runs. ObracunajPDV1 holds the tax and
                    ' ObracunajPDV2 holds the gross less tax. Example: 117.00 gives 17.00 and
                    ' 100.00.
                    ObracunajPDV1 = Format(((rs("IzlazVrijednostrobeSaPDV").Value * 14.5299) / 100), "0.00")
                    ObracunajPDV2 = CDec(Format(rs("IzlazVrijednostrobeSaPDV").Value, "0.00")) - ObracunajPDV1
                Else
                    ObracunajPDV1 = Format(((rs("IzlazVrijednostrobeSaPDV").Value * 14.5299) / 100), "0.00")
                    ObracunajPDV2 = CDec(Format(rs("IzlazVrijednostrobeSaPDV").Value, "0.00")) - ObracunajPDV1
                End If
            Else
                ' Otherwise, the stored IzlazIznosPoreza is taken as the tax. For tipdok 30 it was
                ' set by the update above, so the result equals the recomputed one. ObracunajPDV2
                ' is again the rounded gross minus that tax.
                If rs("tipdok").Value = "30" Or rs("NacinPlacanja").Value = "0" Or rs("NacinPlacanja").Value = "1" Or rs("NacinPlacanja").Value = "2" Then
                    ObracunajPDV1 = Format(rs("IzlazIznosPoreza").Value, "0.00")
                    ObracunajPDV2 = CDec(Format(rs("IzlazVrijednostrobeSaPDV").Value, "0.00")) - ObracunajPDV1
                Else
                    ObracunajPDV1 = Format(rs("IzlazIznosPoreza").Value, "0.00")
                    ObracunajPDV2 = CDec(Format(rs("IzlazVrijednostrobeSaPDV").Value, "0.00")) - ObracunajPDV1
                End If
            End If
            '================GOTOVINSKI RACUN============================================================================
            If rs("tipdok").Value = "30" Or rs("NacinPlacanja").Value = "0" Or rs("diskont").Value = 1 Or rs("NacinPlacanja").Value = "1" Or rs("NacinPlacanja").Value = "2" Then
                ' When AnalitikaBlagajne = 1, the unit suffix PJ_SUFIX is appended, so each unit
                ' gets its own cash account.
                If AnalitikaBlagajne = 1 Then
                    Konto = KONTO_BLAGAJNA & PJ_SUFIX
                Else
                    Konto = KONTO_BLAGAJNA
                End If
            Else
                ' Republika Srpska and any entity not listed take the KONTO_KUPCI customer account.
                If KUPCIDOBAVLJACI_ANALITIKA = 1 Then
                    Konto = KONTO_KUPCI & PJ_SUFIX
                    If rs("partnerentitet").Value = "Federacija BIH" Then Konto = KONTO_KUPCI_FBIH & PJ_SUFIX
                    If rs("partnerentitet").Value = "Brcko Distrikt" Then Konto = KONTO_KUPCI_BD & PJ_SUFIX
                    If rs("partnerentitet").Value = "OSTALO" Then Konto = KONTO_KUPCI_IZVOZ & PJ_SUFIX
                Else
                    Konto = KONTO_KUPCI
                    If rs("partnerentitet").Value = "Federacija BIH" Then Konto = KONTO_KUPCI_FBIH
                    If rs("partnerentitet").Value = "Brcko Distrikt" Then Konto = KONTO_KUPCI_BD
                    If rs("partnerentitet").Value = "OSTALO" Then Konto = KONTO_KUPCI_IZVOZ
                End If
            End If
            '=================================================================================================
            rs1.AddNew()
            ' Every line written by this import gets the literal order number "U PRIPREMI"
            ' together with the firm, unit and year settings.
            rs1("brojnaloga").Value = "U PRIPREMI"
            rs1("sifrafirme").Value = FIRMA_SIFRA
            rs1("sifrapj").Value = PJ_SIFRA_U
            rs1("poslovnagodina").Value = POSLOVNA_GODINA

            ' The journal type is the source type with a leading "2". For example, tipdok "30"
            ' becomes "230", and RazlikaUCijeni is later called with this same prefixed form.
            rs1("tipdok").Value = "2" & rs("tipdok").Value
            rs1("brojdok").Value = rs("brojdok").Value
            rs1("tipdokuino").Value = tipplacanja
            ' Retail receipts and discount documents are posted against the generic partner "DP "
            ' plus the unit suffix, with the unit's entity, place and JIB and the firm's VAT
            ' number. Every other document keeps its own partner data.
            If rs("tipdok").Value = "30" Or rs("diskont").Value = 1 Then
                rs1("partnersifra").Value = "DP " & PJ_SUFIX
                rs1("partnernaziv").Value = "FIZICKA LICA"
                rs1("partnerentitet").Value = PJ_ENTITET
                rs1("partnermjesto").Value = PJ_MJESTO
                rs1("partenrjib").Value = PJ_JIB
                rs1("partnerpdv").Value = FIRMA_PDV
                rs1("partnertip").Value = "2 - Fizicko lice"
            Else
                rs1("partnersifra").Value = SifraPartnera
                rs1("partnernaziv").Value = rs("partnernaziv").Value
                rs1("partnerentitet").Value = rs("partnerentitet").Value
                rs1("partnermjesto").Value = rs("partnermjesto").Value
                rs1("partenrjib").Value = rs("partnerjib").Value

                rs1("partnerpdv").Value = rs("partnerpdv").Value
                rs1("partnertip").Value = rs("partnertip").Value
            End If
            ' The booking, document and receipt dates are all taken from the document date.
            rs1("datumknjizenja").Value = rs("datum").Value
            rs1("datumdokumenta").Value = rs("datum").Value
            rs1("datumprijema").Value = rs("datum").Value
            rs1("konto").Value = Konto
            ' The first line debits the full gross, rounded to two decimals. The tax and revenue
            ' credits below add up to this amount, e.g. 117.00 = 17.00 + 100.00.
            rs1("duguje").Value = CDec(Format(rs("IzlazVrijednostrobeSaPDV").Value, "0.00"))
            rs1("potrazuje").Value = 0
            rs1("pdvkojisemozeodbiti").Value = 0
            rs1("pdvkojisenemozeodbiti").Value = 0
            rs1("iznoszaoslobodjenjepdv").Value = 0
            ' NazivDok and NazivKonta fill the display names. The same account name goes into both
            ' nazivkonta and kontonaziv.
            rs1("nazivdok").Value = NazivDok(rs("tipdok").Value)
            rs1("nazivkonta").Value = NazivKonta(Konto)
            rs1("kontozbd").Value = ""
            rs1("kontozfb").Value = ""
            rs1("kontozrs").Value = ""
            rs1("kontonaziv").Value = NazivKonta(Konto)
            rs1("KUF").Value = ""
            rs1("KIF").Value = ""
            rs1("url").Value = 0
            rs1("datumblagajne").Value = "0"
            rs1("usluge").Value = rs("usluge").Value
            rs1("uslugeizvoz").Value = IzvoznaDeklaracija
            ' Builds the tax period as "MM-YY" from a dd.mm.yyyy date. For example, "15.03.2024"
            ' takes characters 4–5 and the last two to give "03-24".
            rs1("epdvporeski").Value = Mid(rs("datum").Value, 4, 2) & "-" & Strings.Right(rs("datum").Value, 2)
            ' Only this debit line takes its tax base from IzlazVrijednostRobeSaRabatom. The tax,
            ' cost and revenue lines use the net value izlazvrijednostrobebezpdv.
            rs1("osnovicapdv").Value = rs("IzlazVrijednostRobeSaRabatom").Value
            rs1("tipknj").Value = "AFIK"
            ' Each AddNew/Update pair appends exactly one row to dnevnik. A field left unset keeps
            ' the table's default value.
            rs1.Update(1)

            ' Selects the output-tax account for the VAT line. Partner types starting with "1" to
            ' "4" on tipdok 31 or 32 go to KONTO_PDV_IZLAZNI_FLICA, and all others go to
            ' KONTO_PDV_IZLAZNI. Potrazuje1 is the net in every case.
            If ((Strings.Left(rs("partnertip").Value, 1) = "1" Or Strings.Left(rs("partnertip").Value, 1) = "2" Or Strings.Left(rs("partnertip").Value, 1) = "3" Or Strings.Left(rs("partnertip").Value, 1) = "4") And (rs("tipdok").Value = "31" Or rs("tipdok").Value = "32")) Then
                Konto = KONTO_PDV_IZLAZNI_FLICA
                Potrazuje1 = ObracunajPDV2
            Else
                Potrazuje1 = ObracunajPDV2
                Konto = KONTO_PDV_IZLAZNI
            End If
            '================GOTOVINSKI RACUN============================================================================
            If Strings.Left(rs("partnersifra").Value, 1) = "0" Then
                ' A partner code starting with "0" overrides the choice above with the cash
                ' output-tax account.
                Konto = KONTO_PDV_IZLAZNI_GOT
                Potrazuje1 = ObracunajPDV2
            End If
            '==========================PDV IZLAZNI POTRAZUJE==================================================================================
            If ObracunajPDV1 <> 0 Then
                ' The tax credit line is written only when the tax is nonzero. A zero-tax document
                ' therefore gets no VAT line, and its debit is balanced by the revenue credit
                ' alone.
                rs1.AddNew()
                rs1("brojnaloga").Value = "U PRIPREMI"
                rs1("sifrafirme").Value = FIRMA_SIFRA
                rs1("sifrapj").Value = PJ_SIFRA_U
                rs1("poslovnagodina").Value = POSLOVNA_GODINA

                rs1("tipdok").Value = "2" & rs("tipdok").Value
                rs1("brojdok").Value = rs("brojdok").Value
                rs1("tipdokuino").Value = tipplacanja
                rs1("datumknjizenja").Value = rs("datum").Value
                rs1("datumdokumenta").Value = rs("datum").Value
                rs1("datumprijema").Value = rs("datum").Value

                If rs("tipdok").Value = "30" Or rs("diskont").Value = 1 Then
                    rs1("partnersifra").Value = "DP " & PJ_SUFIX
                    rs1("partnernaziv").Value = "FIZICKA LICA"
                    rs1("partnerentitet").Value = PJ_ENTITET
                    rs1("partnermjesto").Value = PJ_MJESTO
                    rs1("partenrjib").Value = PJ_JIB
                    rs1("partnerpdv").Value = FIRMA_PDV
                    rs1("partnertip").Value = "2 - Fizicko lice"
                Else
                    rs1("partnersifra").Value = SifraPartnera
                    rs1("partnernaziv").Value = rs("partnernaziv").Value
                    rs1("partnerentitet").Value = rs("partnerentitet").Value
                    rs1("partnermjesto").Value = rs("partnermjesto").Value
                    rs1("partenrjib").Value = rs("partnerjib").Value
                    rs1("partnerpdv").Value = rs("partnerpdv").Value
                    rs1("partnertip").Value = rs("partnertip").Value
                End If

                ' With AnalitikaPDV = 1, the account gets the unit suffix, but the names are still
                ' looked up for the account without the suffix.
                If AnalitikaPDV = 1 Then
                    rs1("konto").Value = Konto & PJ_SUFIX
                Else
                    rs1("konto").Value = Konto
                End If
                rs1("duguje").Value = 0
                rs1("potrazuje").Value = ObracunajPDV1
                ' The tax amount is written both as the credit and into pdvkojisemozeodbiti.
                rs1("pdvkojisemozeodbiti").Value = ObracunajPDV1
                rs1("pdvkojisenemozeodbiti").Value = 0
                rs1("iznoszaoslobodjenjepdv").Value = 0
                rs1("nazivdok").Value = NazivDok(rs("tipdok").Value)
                rs1("nazivkonta").Value = NazivKonta(Konto)
                rs1("kontozbd").Value = ""
                rs1("kontozfb").Value = ""
                rs1("kontozrs").Value = ""
                rs1("kontonaziv").Value = NazivKonta(Konto)
                rs1("KUF").Value = ""
                rs1("KIF").Value = ""
                rs1("url").Value = 0
                rs1("datumblagajne").Value = "0"
                rs1("usluge").Value = rs("usluge").Value
                rs1("uslugeizvoz").Value = IzvoznaDeklaracija
                rs1("epdvporeski").Value = Mid(rs("datum").Value, 4, 2) & "-" & Strings.Right(rs("datum").Value, 2)
                rs1("osnovicapdv").Value = rs("izlazvrijednostrobebezpdv").Value

                rs1("tipknj").Value = "AFIK"
                rs1.Update(1)
            End If

            ' Stock and cost lines are written only for goods documents (usluge 0). Service
            ' documents skip straight to the revenue line.
            If rs("usluge").Value = 0 Then
                ' A wholesale unit (TIP_PJ_KNJ "Veleprodaja") on a non-discount document uses the
                ' wholesale stock and cost accounts. The amount ends up as the rounded net value,
                ' not the gross.
                If TIP_PJ_KNJ = "Veleprodaja" And rs("diskont").Value = 0 Then
                    Duguje1 = CDec(Format(rs("IzlazVrijednostrobeSaPDV").Value, "0.00")) - rs("IzlazIznosPoreza").Value
                    Konto = INPORT_KONTO_SKLR_VP
                    Konto1 = INPORT_KONTO_TROSKOVI_VP
                    Duguje1 = Format(rs("IzlazVrijednostrobeBezPDV").Value, "0.00")
                Else
                    ' Retail units and discount documents use the retail accounts and the rounded
                    ' gross.
                    Duguje1 = Format(rs("IzlazVrijednostrobeSaPDV").Value, "0.00")
                    Konto = INPORT_KONTO_SKLR_MP
                    Konto1 = INPORT_KONTO_TROSKOVI_MP
                End If

                rs1.AddNew()
                rs1("brojnaloga").Value = "U PRIPREMI"
                rs1("sifrafirme").Value = FIRMA_SIFRA
                rs1("sifrapj").Value = PJ_SIFRA_U
                rs1("poslovnagodina").Value = POSLOVNA_GODINA

                rs1("tipdok").Value = "2" & rs("tipdok").Value
                rs1("brojdok").Value = rs("brojdok").Value
                rs1("tipdokuino").Value = tipplacanja
                rs1("datumknjizenja").Value = rs("datum").Value
                rs1("datumdokumenta").Value = rs("datum").Value
                rs1("datumprijema").Value = rs("datum").Value

                If rs("tipdok").Value = "30" Or rs("diskont").Value = 1 Then
                    rs1("partnersifra").Value = "DP " & PJ_SUFIX
                    rs1("partnernaziv").Value = "FIZICKA LICA"
                    rs1("partnerentitet").Value = PJ_ENTITET
                    rs1("partnermjesto").Value = PJ_MJESTO
                    rs1("partenrjib").Value = PJ_JIB
                    rs1("partnerpdv").Value = FIRMA_PDV
                    rs1("partnertip").Value = "2 - Fizicko lice"
                Else
                    rs1("partnersifra").Value = SifraPartnera
                    rs1("partnernaziv").Value = rs("partnernaziv").Value
                    rs1("partnerentitet").Value = rs("partnerentitet").Value
                    rs1("partnermjesto").Value = rs("partnermjesto").Value
                    rs1("partenrjib").Value = rs("partnerjib").Value
                    rs1("partnerpdv").Value = rs("partnerpdv").Value
                    rs1("partnertip").Value = rs("partnertip").Value
                End If

                ' The wholesale stock account is written without the unit suffix, and the retail
                ' one gets it.
                If Konto = INPORT_KONTO_SKLR_VP Then
                    rs1("konto").Value = Konto
                Else
                    rs1("konto").Value = Konto & PJ_SUFIX
                End If


                rs1("duguje").Value = 0
                ' Stock is credited with Duguje1. The matching cost debit on the next line may
                ' differ from it, depending on the branch taken below.
                rs1("potrazuje").Value = Duguje1
                rs1("pdvkojisemozeodbiti").Value = 0
                rs1("pdvkojisenemozeodbiti").Value = 0
                rs1("iznoszaoslobodjenjepdv").Value = 0
                rs1("nazivdok").Value = NazivDok(rs("tipdok").Value)
                rs1("nazivkonta").Value = NazivKonta(Konto)
                rs1("kontozbd").Value = ""
                rs1("kontozfb").Value = ""
                rs1("kontozrs").Value = ""
                rs1("kontonaziv").Value = NazivKonta(Konto)
                rs1("KUF").Value = ""
                rs1("KIF").Value = ""
                rs1("url").Value = 0
                rs1("datumblagajne").Value = "0"
                rs1("usluge").Value = rs("usluge").Value
                rs1("uslugeizvoz").Value = IzvoznaDeklaracija
                rs1("epdvporeski").Value = Mid(rs("datum").Value, 4, 2) & "-" & Strings.Right(rs("datum").Value, 2)
                rs1("tipknj").Value = "AFIK"
                rs1.Update(1)

                rs1.AddNew()
                rs1("brojnaloga").Value = "U PRIPREMI"
                rs1("sifrafirme").Value = FIRMA_SIFRA
                rs1("sifrapj").Value = PJ_SIFRA_U
                rs1("poslovnagodina").Value = POSLOVNA_GODINA

                rs1("tipdok").Value = "2" & rs("tipdok").Value
                rs1("brojdok").Value = rs("brojdok").Value
                rs1("tipdokuino").Value = tipplacanja
                rs1("datumknjizenja").Value = rs("datum").Value
                rs1("datumdokumenta").Value = rs("datum").Value
                rs1("datumprijema").Value = rs("datum").Value

                If rs("tipdok").Value = "30" Or rs("diskont").Value = 1 Then
                    rs1("partnersifra").Value = "DP " & PJ_SUFIX
                    rs1("partnernaziv").Value = "FIZICKA LICA"
                    rs1("partnerentitet").Value = PJ_ENTITET
                    rs1("partnermjesto").Value = PJ_MJESTO
                    rs1("partenrjib").Value = PJ_JIB
                    rs1("partnerpdv").Value = FIRMA_PDV
                    rs1("partnertip").Value = "2 - Fizicko lice"
                Else
                    rs1("partnersifra").Value = SifraPartnera
                    rs1("partnernaziv").Value = rs("partnernaziv").Value
                    rs1("partnerentitet").Value = rs("partnerentitet").Value
                    rs1("partnermjesto").Value = rs("partnermjesto").Value
                    rs1("partenrjib").Value = rs("partnerjib").Value
                    rs1("partnerpdv").Value = rs("partnerpdv").Value
                    rs1("partnertip").Value = rs("partnertip").Value
                End If

                ' The cost account always gets the unit suffix, whichever branch chose it.
                rs1("konto").Value = Konto1 & PJ_SUFIX

                If rs("tipdok").Value = "30" Then
                    ' For a discount receipt, the cost debit is Duguje1 less the RUCDISKONT amount
                    ' for the document date. That amount is debited on its own line further down.
                    If rs("diskont").Value = 1 Then
                        rs1("duguje").Value = Duguje1 - RUCDISKONT(rs("datum").Value)
                    Else
                        rs1("duguje").Value = CDec(Format(rs("izlazvrijednostrobesapdv").Value, "0.00"))
                    End If
                Else
                    ' When RUC_PRAVI = 1, non-receipt documents take their cost from the purchase
                    ' value or from the average margin.
                    If RUC_PRAVI = 1 Then
                        ' Takes the purchase value without tax when it is nonzero and below the
                        ' rounded gross. The bare CDec term is true for any nonzero value.
                        If CDec(Format(rs("VrRobepoULFakturiBezPDV").Value, "0.00")) < CDec(Format(rs("izlazvrijednostrobesapdv").Value, "0.00")) And CDec(Format(rs("VrRobepoULFakturiBezPDV").Value, "0.00")) Then
                            rs1("duguje").Value = CDec(Format(rs("VrRobepoULFakturiBezPDV").Value, "0.00"))
                        Else
                            ' Otherwise, the cost is the gross less PROSJECNA_MARZA percent of it,
                            ' rounded. Example: gross 200.00 with margin 20 gives 200.00 − 40.00 =
                            ' 160.00.
                            rs1("duguje").Value = CDec(Format(rs("izlazvrijednostrobesapdv").Value, "0.00")) - CDec(Format(CDec(Format(rs("izlazvrijednostrobesapdv").Value, "0.00")) * PROSJECNA_MARZA / 100, ".00"))
                        End If
                    Else
                        ' With RUC_PRAVI not 1, the cost debit equals the stock credit, so the two
                        ' lines cancel.
                        rs1("duguje").Value = Duguje1
                    End If
                End If

                rs1("potrazuje").Value = 0
                rs1("pdvkojisemozeodbiti").Value = 0
                rs1("pdvkojisenemozeodbiti").Value = 0
                rs1("iznoszaoslobodjenjepdv").Value = 0
                rs1("nazivdok").Value = NazivDok(rs("tipdok").Value)
                rs1("nazivkonta").Value = NazivKonta(Konto1)
                rs1("kontozbd").Value = ""
                rs1("kontozfb").Value = ""
                rs1("kontozrs").Value = ""
                rs1("kontonaziv").Value = NazivKonta(Konto1)
                rs1("KUF").Value = ""
                rs1("KIF").Value = ""
                rs1("url").Value = 0
                rs1("datumblagajne").Value = "0"
                rs1("usluge").Value = rs("usluge").Value
                rs1("uslugeizvoz").Value = IzvoznaDeklaracija
                rs1("epdvporeski").Value = Mid(rs("datum").Value, 4, 2) & "-" & Strings.Right(rs("datum").Value, 2)
                rs1("osnovicapdv").Value = rs("izlazvrijednostrobebezpdv").Value
                rs1("tipknj").Value = "AFIK"
                rs1.Update(1)
            End If
            '===================================USLUGE

            Konto = INPORT_KONTO_PRIHODI_MP
            ' For goods, the revenue account starts as the retail one set just above. Wholesale
            ' non-discount documents switch to an entity-specific account, and an entity not
            ' listed keeps the retail default.
            If rs("usluge").Value = 0 Then
                If TIP_PJ_KNJ = "Veleprodaja" And rs("diskont").Value = 0 Then
                    If rs("partnerentitet").Value = "Republika Srpska" Then Konto = INPORT_KONTO_PRIHODI_VP
                    If rs("partnerentitet").Value = "Federacija BIH" Then Konto = INPORT_KONTO_PRIHODI_VP_FBIH
                    If rs("partnerentitet").Value = "Brcko Distrikt" Then Konto = INPORT_KONTO_PRIHODI_VP_BD
                    If rs("partnerentitet").Value = "OSTALO" Then Konto = INPORT_KONTO_PRIHODI_VP_INO
                Else
                    Konto = INPORT_KONTO_PRIHODI_MP
                End If
            End If

            ' Services with usluge 1 take the service account for the partner's entity. Any other
            ' usluge value not handled here keeps the retail revenue account.
            If rs("usluge").Value = 1 Then
                If rs("partnerentitet").Value = "Republika Srpska" Then Konto = INPORT_KONTO_USLUGE_PL
                If rs("partnerentitet").Value = "Federacija BIH" Then Konto = INPORT_KONTO_USLUGE_PL_FBIH
                If rs("partnerentitet").Value = "Brcko Distrikt" Then Konto = INPORT_KONTO_USLUGE_PL_BD
                If rs("partnerentitet").Value = "OSTALO" Then Konto = INPORT_KONTO_USLUGE_PL_INO
            End If
            ' For usluge 3, Zakup selects between the export-service accounts (Zakup 0) and the
            ' rental accounts (Zakup 1). Each set is again chosen by entity.
            If rs("usluge").Value = 3 And Zakup = 0 Then
                If rs("partnerentitet").Value = "Republika Srpska" Then Konto = INPORT_KONTO_USLUGE_IZVOZ
                If rs("partnerentitet").Value = "Federacija BIH" Then Konto = INPORT_KONTO_USLUGE_IZVOZ_FBIH
                If rs("partnerentitet").Value = "Brcko Distrikt" Then Konto = INPORT_KONTO_USLUGE_IZVOZ_BD
                If rs("partnerentitet").Value = "OSTALO" Then Konto = INPORT_KONTO_USLUGE_IZVOZ_INO
            ElseIf rs("usluge").Value = 3 And Zakup = 1 Then
                If rs("partnerentitet").Value = "Republika Srpska" Then Konto = INPORT_KONTO_ZAKUP
                If rs("partnerentitet").Value = "Federacija BIH" Then Konto = INPORT_KONTO_ZAKUP_FBIH
                If rs("partnerentitet").Value = "Brcko Distrikt" Then Konto = INPORT_KONTO_ZAKUP_BD
                If rs("partnerentitet").Value = "OSTALO" Then Konto = INPORT_KONTO_ZAKUP_INO
            End If
            '************************************************************************
            rs1.AddNew()
            ' The revenue line is written for every document, whatever its type or usluge.
            rs1("brojnaloga").Value = "U PRIPREMI"
            rs1("sifrafirme").Value = FIRMA_SIFRA
            rs1("sifrapj").Value = PJ_SIFRA_U
            rs1("poslovnagodina").Value = POSLOVNA_GODINA

            rs1("tipdok").Value = "2" & rs("tipdok").Value
            rs1("brojdok").Value = rs("brojdok").Value
            rs1("tipdokuino").Value = tipplacanja
            rs1("datumknjizenja").Value = rs("datum").Value
            rs1("datumdokumenta").Value = rs("datum").Value
            rs1("datumprijema").Value = rs("datum").Value

            If rs("tipdok").Value = "30" Or rs("diskont").Value = 1 Then
                rs1("partnersifra").Value = "DP " & PJ_SUFIX
                rs1("partnernaziv").Value = "FIZICKA LICA"
                rs1("partnerentitet").Value = PJ_ENTITET
                rs1("partnermjesto").Value = PJ_MJESTO
                rs1("partenrjib").Value = PJ_JIB
                rs1("partnerpdv").Value = FIRMA_PDV
                rs1("partnertip").Value = "2 - Fizicko lice"
            Else
                rs1("partnersifra").Value = SifraPartnera
                rs1("partnernaziv").Value = rs("partnernaziv").Value
                rs1("partnerentitet").Value = rs("partnerentitet").Value
                rs1("partnermjesto").Value = rs("partnermjesto").Value
                rs1("partenrjib").Value = rs("partnerjib").Value
                rs1("partnerpdv").Value = rs("partnerpdv").Value
                rs1("partnertip").Value = rs("partnertip").Value
            End If

            rs1("konto").Value = Konto
            rs1("duguje").Value = 0
            ' Credits the gross less tax, so together with the tax credit it balances the first
            ' debit.
            rs1("potrazuje").Value = Potrazuje1
            rs1("pdvkojisemozeodbiti").Value = 0
            rs1("pdvkojisenemozeodbiti").Value = 0
            rs1("iznoszaoslobodjenjepdv").Value = 0
            rs1("nazivdok").Value = NazivDok(rs("tipdok").Value)
            rs1("nazivkonta").Value = NazivKonta(Konto)
            rs1("kontozbd").Value = ""
            rs1("kontozfb").Value = ""
            rs1("kontozrs").Value = ""
            rs1("kontonaziv").Value = NazivKonta(Konto)
            rs1("KUF").Value = ""
            rs1("KIF").Value = ""
            rs1("url").Value = 0
            rs1("datumblagajne").Value = "0"
            rs1("usluge").Value = rs("usluge").Value
            rs1("uslugeizvoz").Value = IzvoznaDeklaracija
            rs1("epdvporeski").Value = Mid(rs("datum").Value, 4, 2) & "-" & Strings.Right(rs("datum").Value, 2)
            rs1("osnovicapdv").Value = rs("izlazvrijednostrobebezpdv").Value
            rs1("tipknj").Value = "AFIK"
            rs1.Update(1)
            '==========================RUC DISKONT=========================================================================================================================
            If rs("tipdok").Value = "30" And rs("diskont").Value = 1 Then
                ' Only tipdok 30 discount documents get a debit on the retail RUC account with the
                ' unit suffix. RUCDISKONT is evaluated for the document date, and a zero result
                ' writes no line.
                Konto = INPORT_KONTO_RUC_MP
                If RUCDISKONT(rs("datum").Value) <> 0 Then
                    rs1.AddNew()
                    rs1("brojnaloga").Value = "U PRIPREMI"
                    rs1("sifrafirme").Value = FIRMA_SIFRA
                    rs1("sifrapj").Value = PJ_SIFRA_U
                    rs1("poslovnagodina").Value = POSLOVNA_GODINA

                    rs1("tipdok").Value = "2" & rs("tipdok").Value
                    rs1("brojdok").Value = rs("brojdok").Value
                    rs1("tipdokuino").Value = tipplacanja

                    ' Both branches convert the date text with CDate, so the date must parse even
                    ' when it equals the mask text.
                    If rs("Datum").Value <> "__.__.____" Then
                        rs1("datumknjizenja").Value = CDate(rs("Datum").Value)
                        rs1("datumprijema").Value = rs("Datum").Value
                    Else
                        rs1("datumknjizenja").Value = CDate(rs("Datum").Value)
                        rs1("datumprijema").Value = CDate(rs("Datum").Value)
                    End If

                    rs1("datumdokumenta").Value = rs("datum").Value
                    ' Discount and price-difference lines override the payment type with "01"
                    ' after the common value was set.
                    rs1("tipdokuino").Value = "01"
                    rs1("partnersifra").Value = "DP " & PJ_SUFIX
                    rs1("partnernaziv").Value = "FIZICKA LICA"
                    rs1("partnerentitet").Value = PJ_ENTITET
                    rs1("partnermjesto").Value = PJ_MJESTO
                    rs1("partenrjib").Value = PJ_JIB
                    rs1("partnerpdv").Value = FIRMA_PDV
                    rs1("partnertip").Value = "2 - Fizicko lice"

                    rs1("konto").Value = Konto & PJ_SUFIX

                    rs1("potrazuje").Value = 0
                    rs1("duguje").Value = RUCDISKONT(rs("datum").Value)
                    rs1("pdvkojisemozeodbiti").Value = 0
                    rs1("pdvkojisenemozeodbiti").Value = 0
                    rs1("iznoszaoslobodjenjepdv").Value = 0
                    rs1("nazivdok").Value = NazivDok(rs("tipdok").Value)
                    rs1("nazivkonta").Value = NazivKonta(Konto)
                    rs1("kontozbd").Value = ""
                    rs1("kontozfb").Value = ""
                    rs1("kontozrs").Value = ""
                    rs1("kontonaziv").Value = NazivKonta(Konto)
                    rs1("KUF").Value = ""
                    rs1("KIF").Value = ""
                    rs1("url").Value = 0
                    rs1("datumblagajne").Value = "0"
                    rs1("usluge").Value = rs("usluge").Value
                    rs1("uslugeizvoz").Value = 0
                    ' This line and the two below take the tax period from datumPRIJEMISPORUKA
                    ' instead of datum. That field must also be in dd.mm.yyyy form.
                    rs1("epdvporeski").Value = Mid(rs("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs("datumprijemisporuka").Value, 2)
                    rs1("osnovicapdv").Value = CDec(Format(rs("IzlazVrijednostRobeBezPDV").Value, "0.00"))
                    rs1("tipknj").Value = "AFIK"
                    rs1.Update(1)
                End If
            End If
            '===================PDV DISKONT=======================================================================================================
            If rs("diskont").Value <> 1 Then
                ' Non-discount tipdok 30 documents get a debit on the cash output-tax account,
                ' without suffix, when PDVDISKONT for the date is nonzero.
                If PDVDISKONT(rs("datum").Value) <> 0 And rs("tipdok").Value = "30" Then
                    Konto = KONTO_PDV_IZLAZNI_GOT

                    rs1.AddNew()
                    rs1("brojnaloga").Value = "U PRIPREMI"
                    rs1("sifrafirme").Value = FIRMA_SIFRA
                    rs1("sifrapj").Value = PJ_SIFRA_U
                    rs1("poslovnagodina").Value = POSLOVNA_GODINA

                    rs1("tipdok").Value = "2" & rs("tipdok").Value
                    rs1("brojdok").Value = rs("brojdok").Value
                    rs1("tipdokuino").Value = tipplacanja

                    If rs("Datum").Value <> "__.__.____" Then
                        rs1("datumknjizenja").Value = CDate(rs("Datum").Value)
                        rs1("datumprijema").Value = rs("Datum").Value
                    Else
                        rs1("datumknjizenja").Value = CDate(rs("Datum").Value)
                        rs1("datumprijema").Value = CDate(rs("Datum").Value)
                    End If

                    rs1("datumdokumenta").Value = rs("datum").Value
                    rs1("tipdokuino").Value = "01"
                    rs1("partnersifra").Value = "DP " & PJ_SUFIX
                    rs1("partnernaziv").Value = "FIZICKA LICA"
                    rs1("partnerentitet").Value = PJ_ENTITET
                    rs1("partnermjesto").Value = PJ_MJESTO
                    rs1("partenrjib").Value = PJ_JIB
                    rs1("partnerpdv").Value = FIRMA_PDV
                    rs1("partnertip").Value = "2 - Fizicko lice"
                    rs1("konto").Value = Konto
                    rs1("potrazuje").Value = 0
                    rs1("duguje").Value = PDVDISKONT(rs("datum").Value)
                    rs1("pdvkojisemozeodbiti").Value = 0
                    rs1("pdvkojisenemozeodbiti").Value = 0
                    rs1("iznoszaoslobodjenjepdv").Value = 0
                    rs1("nazivdok").Value = NazivDok(rs("tipdok").Value)
                    rs1("nazivkonta").Value = NazivKonta(Konto)
                    rs1("kontozbd").Value = ""
                    rs1("kontozfb").Value = ""
                    rs1("kontozrs").Value = ""
                    rs1("kontonaziv").Value = NazivKonta(Konto)
                    rs1("KUF").Value = ""
                    rs1("KIF").Value = ""
                    rs1("url").Value = 0
                    rs1("datumblagajne").Value = "0"
                    rs1("usluge").Value = rs("usluge").Value
                    rs1("uslugeizvoz").Value = 0
                    rs1("epdvporeski").Value = Mid(rs("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs("datumprijemisporuka").Value, 2)
                    rs1("osnovicapdv").Value = CDec(Format(rs("IzlazVrijednostRobeBezPDV").Value, "0.00"))
                    rs1("tipknj").Value = "AFIK"
                    rs1.Update(1)
                End If
            End If
            '==================RUC razlika u cijeni===================================================================================
            If RUC_PRAVI = 1 And (rs("tipdok").Value = "31" Or rs("tipdok").Value = "32") And rs("usluge").Value <> "1" And rs("usluge").Value <> "2" And rs("usluge").Value <> "3" And rs("usluge").Value <> "9" Then
                ' Price-difference line: when RUC_PRAVI = 1, it applies to tipdok 31 or 32 goods
                ' documents, excluding usluge 1, 2, 3 and 9.
                Dim IznosRUC1 As Decimal
                Konto = INPORT_KONTO_RUC_VP
                ' The amount comes from RazlikaUCijeni, given the prefixed journal type and the
                ' document number. A zero result writes no line.
                IznosRUC1 = RazlikaUCijeni("2" & rs("tipdok").Value, rs("brojdok").Value)

                If IznosRUC1 <> 0 Then
                    rs1.AddNew()
                    rs1("brojnaloga").Value = "U PRIPREMI"
                    rs1("sifrafirme").Value = FIRMA_SIFRA
                    rs1("sifrapj").Value = PJ_SIFRA_U
                    rs1("poslovnagodina").Value = POSLOVNA_GODINA

                    rs1("tipdok").Value = "2" & rs("tipdok").Value
                    rs1("brojdok").Value = rs("brojdok").Value
                    rs1("tipdokuino").Value = tipplacanja

                    rs1("datumknjizenja").Value = CDate(rs("Datum").Value)
                    rs1("datumprijema").Value = CDate(rs("Datum").Value)

                    rs1("datumdokumenta").Value = rs("datum").Value
                    rs1("tipdokuino").Value = "01"
                    ' Unlike the other lines, this one always carries the document's own partner,
                    ' because tipdok 31 and 32 never take the generic retail partner.
                    rs1("partnersifra").Value = SifraPartnera
                    rs1("partnernaziv").Value = rs("partnernaziv").Value
                    rs1("partnerentitet").Value = rs("partnerentitet").Value
                    rs1("partnermjesto").Value = rs("partnermjesto").Value
                    rs1("partenrjib").Value = rs("partnerjib").Value
                    rs1("partnerpdv").Value = rs("partnerpdv").Value
                    rs1("partnertip").Value = rs("partnertip").Value

                    rs1("konto").Value = Konto
                    rs1("potrazuje").Value = 0
                    rs1("duguje").Value = IznosRUC1
                    rs1("pdvkojisemozeodbiti").Value = 0
                    rs1("pdvkojisenemozeodbiti").Value = 0
                    rs1("iznoszaoslobodjenjepdv").Value = 0
                    rs1("nazivdok").Value = NazivDok(rs("tipdok").Value)
                    rs1("nazivkonta").Value = NazivKonta(Konto)
                    rs1("kontozbd").Value = ""
                    rs1("kontozfb").Value = ""
                    rs1("kontozrs").Value = ""
                    rs1("kontonaziv").Value = NazivKonta(Konto)
                    rs1("KUF").Value = ""
                    rs1("KIF").Value = ""
                    rs1("url").Value = 0
                    rs1("datumblagajne").Value = "0"
                    rs1("usluge").Value = rs("usluge").Value
                    rs1("uslugeizvoz").Value = 0
                    rs1("epdvporeski").Value = Mid(rs("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs("datumprijemisporuka").Value, 2)
                    rs1("osnovicapdv").Value = CDec(Format(rs("IzlazVrijednostRobeBezPDV").Value, "0.00"))
                    rs1("tipknj").Value = "AFIK"
                    rs1.Update(1)
                End If
            End If
            ' PercentPosition gives the current position within the recordset as a percentage, so
            ' the bar advances toward 100 as documents are processed.
            ProgressBar1.Value = rs.PercentPosition
            ' Overwritten on each pass, so after the loop it holds the number of the last document
            ' in sort order. Together with Fak1, it forms the range shown in the description.
            Fak2 = rs("brojdok").Value
            rs.MoveNext()
        Loop


        '                               ZAHTJEV ZA POVRAT PDV-A
        RekapZahtjevaPovratPDV()
        ' Builds a description such as "DP od 01.03 do 31.03 dok. 12 - 57 - " followed by
        ' ComboBox1's text from its 16th character on. The tail is empty when that text is shorter
        ' than 16 characters.
        OPIS_NALOGA_WELNERIO = "DP od " & Format(DateTimePicker1.Value, "dd.MM") & " do " & Format(DateTimePicker2.Value, "dd.MM") + " dok. " & Fak1 & " - " & Fak2 & " - " & Mid(ComboBox1.Text, 16, Len(ComboBox1.Text))
        ProgressBar1.Visible = False
        db.Close()
        db1.Close()
        ' Set only on this successful path, after both databases are closed.
        UVOZ_WELNERIO = 1
        MsgBox("Izrada naloga je uspjesno izvrsena")
        ' The posting form is reopened as a maximized child of frmMain and reads the freshly
        ' filled dnevnik.
        frmKnjizenje.MdiParent = frmMain
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()
        ' The description is passed to the posting form only after it is shown, by writing it
        ' straight into TextBox6.
        frmKnjizenje.TextBox6.Text = OPIS_NALOGA_WELNERIO
        ' This import form closes last, after the posting form is shown.
        Me.Close()
    End Sub

End Class
