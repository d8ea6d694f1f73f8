' Turns sales documents from a source DAO database into draft journal lines for a chosen date
' range, all inside one click handler. Button1_Click first prepares the source table dok_osnovna:
' an optional flag reset, then the removal and recalculation of type 30 rows. It then picks
' documents by type, value, flags and date, with FAKTURE_UVOZPOSEBNO and GotovinaNaJednojStavci
' choosing the filter. It empties the dnevnik table of a temporary journal database kept per firm
' and per year, and for each document appends several lines whose accounts come from module-level
' settings such as KONTO_KUPCI, INPORT_KONTO_* and PJ_SUFIX. Afterwards it calls
' RekapZahtjevaPovratPDV, builds a description from the first and last document numbers in Fak1
' and Fak2, and hands over to frmKnjizenje.
Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' TextBox1 is only tested for being empty. The database actually opened is
        ' ModQUAVIRIA.BAZA_IZVOR.
        If TextBox1.Text = "" Then
            MsgBox("Odredite bazu podataka")
            Exit Sub
        End If
        ' DatumOD and DatumDo hold the picker dates as eight-digit yyyyMMdd strings. The queries
        ' rebuild the same shape from the text column datum, taking the year from position 7, the
        ' month from 4 and the day from 1, which reads it as dd.mm.yyyy. Both sides are then
        ' fixed-width year-month-day strings, so plain text comparison follows calendar order.
        Dim DatumOD As String
        Dim DatumDo As String

        ' Only the date part of each picker is kept, so the upper bound with <= includes every
        ' document of the end day.
        DatumOD = Format(DateTimePicker1.Value, "yyyyMMdd")
        DatumDo = Format(DateTimePicker2.Value, "yyyyMMdd")

        ' One DBEngine instance opens both databases: the source here and the temporary journal
        ' later. Both are closed at the end. On the empty-selection exit only the source is open,
        ' and it is closed there.
        Dim db As New DAO.DBEngine
        Dim FIK_baza As DAO.Database
        Dim rs_FIK As DAO.Recordset

        FIK_baza = db.OpenDatabase(ModQUAVIRIA.BAZA_IZVOR)

        If FAKTURE_UVOZPOSEBNO = 1 Then
            If CheckBox4.Checked = True Then
                If GotovinaNaJednojStavci = 1 Then
                    ' When CheckBox4 is checked, documents in the range that are already marked
                    ' quaviria = 1 go back to 0. The selection below reads only quaviria = 0, so
                    ' checking the box posts them again. All four flag combinations send the same
                    ' statement.
                    FIK_baza.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0  where quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(DatumOD) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(DatumDo) & "'")
                Else
                    FIK_baza.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0 where quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(DatumOD) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(DatumDo) & "'")
                End If
            End If
        Else
            If CheckBox4.Checked = True Then
                If GotovinaNaJednojStavci = 1 Then
                    FIK_baza.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0  where quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(DatumOD) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(DatumDo) & "'")
                Else
                    FIK_baza.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0 where quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(DatumOD) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(DatumDo) & "'")
                End If
            End If
        End If

        ' On every click, and regardless of the date range, type 30 documents with usluge other
        ' than '0' are deleted from the source table before any selection. Such documents never
        ' reach the journal and are gone from dok_osnovna afterwards.
        FIK_baza.Execute("delete * from dok_osnovna where tipdok = '30' and usluge <> '0'")

        ' For every type 30 row, whatever its date, the tax amount is recomputed from the gross
        ' value and rounded to two places through Format and then CCur. Example: a gross of 117.00
        ' gives 117.00 * 14.5299 / 100 = 16.999983, which is stored as 17.00.
        FIK_baza.Execute("update dok_osnovna set IzlazIznosPoreza =  ccur(format(IzlazVrijednostrobeSaPDV * 14.5299 /100, '0.00')) where tipdok = '30' ")
        ' This must run after the previous statement, because it reads the freshly rounded tax.
        ' With the example above the net becomes 117.00 - 17.00 = 100.00. Run in the other order,
        ' the net would be derived from the old tax value.
        FIK_baza.Execute("update dok_osnovna set IzlazVrijednostrobebezPDV =  IzlazVrijednostrobeSaPDV - IzlazIznosPoreza where tipdok = '30' ")

        If FAKTURE_UVOZPOSEBNO = 1 Then
            If GotovinaNaJednojStavci = 1 Then
                ' Only types 31, 32 and 36 are picked. Zero-value documents, rows with home other
                ' than '0', and rows already marked in quaviria are left out. Sorting by date and
                ' then by numeric document number makes Fak1 and Fak2 the first and last numbers
                ' of the batch.
                rs_FIK = FIK_baza.OpenRecordset("select * from dok_osnovna where(tipdok='31' or tipdok = '32' or tipdok = '36') " & " and tipdok <> '33' and tipdok <> '34' and tipdok <> '35' and tipdok <> '37' " & " and tipdok <> '38'  " & " and tipdok <> '39' and IzlazVrijednostrobeSaPDV <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(DatumOD) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(DatumDo) & "' " & " order by cdate(datum), val(brojdok)")
            Else
                rs_FIK = FIK_baza.OpenRecordset("select * from dok_osnovna where (tipdok = '31' or tipdok = '32' or tipdok = '36') " & "  and tipdok <> '33'    " & " and tipdok <> '34' and tipdok <> '35' and tipdok <> '37' " & " and tipdok <> '38' " & " and tipdok <> '39'       " & " and IzlazVrijednostrobeSaPDV <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(DatumOD) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(DatumDo) & "' " & " order by cdate(datum), val(brojdok)")
            End If
        Else
            ' When imports are not kept separate and GotovinaNaJednojStavci is 1, the set widens
            ' to every type 30 document, every document with nacinplacanja '3', and types 31, 32
            ' and 36 only from a gross of 2000 upward. The tipdok <> clauses, the non-zero value,
            ' home = '0', quaviria = 0 and the date range still apply to the whole group.
            If GotovinaNaJednojStavci = 1 Then
                rs_FIK = FIK_baza.OpenRecordset("select * from dok_osnovna where (tipdok = '30' or nacinplacanja = '3' or (IzlazVrijednostrobeSaPDV >= 2000  and (tipdok='31' or tipdok = '32' or tipdok = '36')))" & "  and tipdok <> '33'    " & " and tipdok <> '34' and tipdok <> '35' and tipdok <> '37' " & " and tipdok <> '38'         " & " and tipdok <> '39'       " & " and IzlazVrijednostrobeSaPDV <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(DatumOD) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(DatumDo) & "' " & " order by cdate(datum), val(brojdok)")
            Else
                ' Otherwise all type 30, 31, 32 and 36 documents in range qualify, under the same
                ' trailing conditions. All four variants share the same date-then-number ordering.
                rs_FIK = FIK_baza.OpenRecordset("select * from dok_osnovna where (tipdok = '30' or tipdok = '31' or tipdok = '32' or tipdok = '36') " & "  and tipdok <> '33'    " & " and tipdok <> '34' and tipdok <> '35' and tipdok <> '37' " & " and tipdok <> '38' " & " and tipdok <> '39'       " & " and IzlazVrijednostrobeSaPDV <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(DatumOD) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(DatumDo) & "' " & " order by cdate(datum), val(brojdok)")

            End If
        End If

        ' On a freshly opened DAO recordset, RecordCount is non-zero as soon as at least one row
        ' exists, so this test only tells an empty selection apart. On an empty selection the
        ' source database is closed and the temporary journal is never touched.
        If rs_FIK.RecordCount = 0 Then
            MsgBox("Nema podataka u izabranom periodu")
            FIK_baza.Close()
            Exit Sub
        End If
        ' frmKnjizenje is closed before its temporary journal is cleared and refilled. It is shown
        ' again at the end of the handler with the new description.
        frmKnjizenje.Close()
        ' The temporary journal sits in appPath as FIRMA_SIFRA_POSLOVNA_GODINA_knjizenjaTMP.mdb,
        ' so each firm and business year has its own file. The file must already exist and contain
        ' a dnevnik table.
        Dim KnjizenjeTMP_baza As DAO.Database = db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' Every earlier row in dnevnik is removed, whatever produced it, so afterwards the table
        ' holds only the lines written by this run.
        KnjizenjeTMP_baza.Execute("delete * from dnevnik")

        ' The table is opened by name so rows can be appended with AddNew and Update. Every
        ' journal line below goes through this single recordset.
        Dim rs_KnjizenjeTMP As DAO.Recordset = KnjizenjeTMP_baza.OpenRecordset("dnevnik")

        ProgressBar1.Visible = True
        Dim rs_FIK2 As DAO.Recordset
        Dim Konto As String = ""

        ' Fak1 takes the first document number of the sorted selection. The loop overwrites Fak2
        ' on each pass, so when it ends Fak2 holds the last number.
        Fak1 = rs_FIK!brojdok
        ' MjesecWelnerio is set as MM/yy from the start date only; nothing further in this handler
        ' reads it.
        MjesecWelnerio = Format(DateTimePicker1.Value, "MM") & "/" & Format(DateTimePicker1.Value, "yy")

        ' Each pass handles one source document and always appends at least two lines: the gross
        ' line and the revenue line. Depending on type and flags it can add a VAT line, a stock
        ' and cost pair for goods, a rebate line, discount margin and discount VAT lines, and a
        ' price difference line. Konto is reused between these blocks, so each block must set it
        ' before its own AddNew.
        While rs_FIK.EOF = False
            ' DoEvents lets the form repaint and the progress bar move while a long batch is
            ' written.
            Application.DoEvents()
            Dim TIPdokuino As String
            ' TIPdokuino defaults to "01". Only partners whose entity is exactly "OSTALO" change
            ' it: to "05" when usluge is 1, 2 or 3, and to "04" otherwise. The gross, VAT, stock,
            ' cost, revenue and rebate lines copy this value, while the discount and price
            ' difference lines overwrite it with "01".
            TIPdokuino = "01"
            Dim partnersif As String
            If rs_FIK!partnerentitet = "OSTALO" Then
                If rs_FIK!usluge = 1 Or rs_FIK!usluge = 2 Or rs_FIK!usluge = 3 Then
                    TIPdokuino = "05"
                Else
                    TIPdokuino = "04"
                End If
            End If
            ' The partner code is looked up from the partner's JIB for every document, including
            ' type 30, even though type 30 lines use the fixed "DP " code instead.
            partnersif = PartnerSifra(rs_FIK.Fields("partnerjib").Value)

            ' Goods check: the document's items in dok_stavke are matched on number, type and pg,
            ' with single quotes doubled so that values containing apostrophes still form valid
            ' SQL. Only items with sifra '3' or '4' count.
            rs_FIK2 = FIK_baza.OpenRecordset("select * from dok_stavke where broj = '" & Replace(rs_FIK.Fields("brojdok").Value & "", "'", "''") & "' and tipdok = '" & Replace(rs_FIK.Fields("tipdok").Value & "", "'", "''") & "' and pg = '" & Replace(rs_FIK.Fields("pg").Value & "", "'", "''") & "' and (sifra = '3' or sifra = '4')")
            Dim CheckImaroba As Integer

            ' CheckImaroba becomes 1 when at least one such item exists and 0 otherwise. It goes
            ' into the uslugeizvoz column of the gross, VAT, stock, cost, revenue and rebate
            ' lines, while the discount and price difference lines write 0 there.
            If rs_FIK2.RecordCount > 0 Then
                CheckImaroba = 1
            Else
                CheckImaroba = 0
            End If
            rs_FIK2.Close()
            Dim iznosPDV As Decimal
            Dim iznosprodaja As Decimal

            ' With ObracunajPdv = 1 the tax is computed here from the gross value; otherwise the
            ' stored IzlazIznosPoreza is used. The inner test on type and payment method leads to
            ' the same formulas in both of its branches. In either case iznosprodaja is the gross
            ' rounded to cents minus that tax, for example 117.00 - 17.00 = 100.00. So duguje
            ' 117.00 on the gross line equals potrazuje 17.00 on the VAT line plus 100.00 on the
            ' revenue line.
            If ObracunajPdv = 1 Then
                If rs_FIK.Fields("tipdok").Value = "30" Or rs_FIK.Fields("NacinPlacanja").Value = "0" Or rs_FIK.Fields("NacinPlacanja").Value = "1" Or rs_FIK.Fields("NacinPlacanja").Value = "2" Then
                    iznosPDV = Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value * 14.5299 / 100, "0.00")
                    iznosprodaja = CDec(Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00")) - iznosPDV
                Else
                    iznosPDV = Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value * 14.5299 / 100, "0.00")
                    iznosprodaja = CDec(Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00")) - iznosPDV
                End If
            Else
                ' For type 30 rows the stored tax was rewritten by the update above with the same
                ' rounding, so both settings give them the same tax.
                If rs_FIK.Fields("tipdok").Value = "30" Or rs_FIK.Fields("NacinPlacanja").Value = "0" Or rs_FIK.Fields("NacinPlacanja").Value = "1" Or rs_FIK.Fields("NacinPlacanja").Value = "2" Then
                    iznosPDV = Format(rs_FIK.Fields("IzlazIznosPoreza").Value, "0.00")
                    iznosprodaja = CDec(Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00")) - iznosPDV
                Else
                    iznosPDV = Format(rs_FIK.Fields("IzlazIznosPoreza").Value, "0.00")
                    iznosprodaja = CDec(Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00")) - iznosPDV
                End If
            End If

            ' Type 30 and payment methods 0, 1 and 2 are treated as cash and debit the cash
            ' account. Everything else debits a customer account chosen by partner entity. Konto
            ' is declared outside the loop, so it is first set to KONTO_KUPCI, the account for
            ' Republika Srpska and for any entity not named below.
            If rs_FIK.Fields("tipdok").Value = "30" Or rs_FIK.Fields("NacinPlacanja").Value = "0" Or rs_FIK.Fields("NacinPlacanja").Value = "1" Or rs_FIK.Fields("NacinPlacanja").Value = "2" Then
                ' AnalitikaBlagajne = 1 appends PJ_SUFIX to the cash account, giving one account
                ' per unit; otherwise the plain KONTO_BLAGAJNA is used.
                If AnalitikaBlagajne = 1 Then
                    Konto = KONTO_BLAGAJNA & PJ_SUFIX
                Else
                    Konto = KONTO_BLAGAJNA
                End If
            Else
                ' With KUPCIDOBAVLJACI_ANALITIKA = 1 every customer account gets PJ_SUFIX. The
                ' entity checks are separate Ifs over mutually exclusive names, so at most one
                ' overrides the default. The comparison is exact, so any other spelling keeps
                ' KONTO_KUPCI.
                If KUPCIDOBAVLJACI_ANALITIKA = 1 Then
                    Konto = KONTO_KUPCI & PJ_SUFIX
                    If rs_FIK!partnerentitet = "Federacija BIH" Then
                        Konto = KONTO_KUPCI_FBIH & PJ_SUFIX

                    End If
                    If rs_FIK!partnerentitet = "Brcko Distrikt" Then
                        Konto = KONTO_KUPCI_BD & PJ_SUFIX

                    End If
                    If rs_FIK!partnerentitet = "OSTALO" Then
                        Konto = KONTO_KUPCI_IZVOZ & PJ_SUFIX

                    End If
                Else
                    Konto = KONTO_KUPCI
                    If rs_FIK!partnerentitet = "Federacija BIH" Then
                        Konto = KONTO_KUPCI_FBIH

                    End If
                    If rs_FIK!partnerentitet = "Brcko Distrikt" Then
                        Konto = KONTO_KUPCI_BD

                    End If
                    If rs_FIK!partnerentitet = "OSTALO" Then
                        Konto = KONTO_KUPCI_IZVOZ

                    End If
                End If
            End If

            ' Every line written in this loop starts with the same header: order number "U
            ' PRIPREMI", firm, unit PJ_SIFRA_U and business year, then the source type prefixed
            ' with "2" (31 becomes 231) and the source document number.
            rs_KnjizenjeTMP.AddNew()
            rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
            rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
            rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
            rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
            rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
            rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
            rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino

            ' Type 30 documents carry no real partner. Their line names a generic partner "DP "
            ' plus PJ_SUFIX, filled with the unit's own entity, place and JIB and the firm's VAT
            ' number. Other types copy the partner from the document. Each later block repeats
            ' this same choice.
            If rs_FIK.Fields("tipdok").Value = "30" Then
                rs_KnjizenjeTMP.Fields("partnersifra").Value = "DP " & PJ_SUFIX
                rs_KnjizenjeTMP.Fields("partnernaziv").Value = "FIZICKA LICA"
                rs_KnjizenjeTMP.Fields("partnerentitet").Value = PJ_ENTITET
                rs_KnjizenjeTMP.Fields("partnermjesto").Value = PJ_MJESTO
                rs_KnjizenjeTMP.Fields("partenrjib").Value = PJ_JIB
                rs_KnjizenjeTMP.Fields("partnerpdv").Value = FIRMA_PDV
                rs_KnjizenjeTMP.Fields("partnertip").Value = "2 - Fizicko lice"
            Else
                rs_KnjizenjeTMP.Fields("partnersifra").Value = partnersif
                rs_KnjizenjeTMP.Fields("partnernaziv").Value = rs_FIK.Fields("partnernaziv").Value
                rs_KnjizenjeTMP.Fields("partnerentitet").Value = rs_FIK.Fields("partnerentitet").Value
                rs_KnjizenjeTMP.Fields("partnermjesto").Value = rs_FIK.Fields("partnermjesto").Value
                rs_KnjizenjeTMP.Fields("partenrjib").Value = rs_FIK.Fields("partnerjib").Value
                rs_KnjizenjeTMP.Fields("partnerpdv").Value = rs_FIK.Fields("partnerpdv").Value
                rs_KnjizenjeTMP.Fields("partnertip").Value = rs_FIK.Fields("partnertip").Value
            End If

            ' The posting, document and receipt dates all take the document's own datum, so lines
            ' are dated per document rather than per run.
            rs_KnjizenjeTMP.Fields("datumknjizenja").Value = rs_FIK.Fields("datum").Value
            rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
            rs_KnjizenjeTMP.Fields("datumprijema").Value = rs_FIK.Fields("datum").Value
            rs_KnjizenjeTMP.Fields("konto").Value = Konto
            ' This line holds the gross rounded to cents in duguje, on the cash or customer
            ' account chosen above, with 0 in potrazuje.
            rs_KnjizenjeTMP.Fields("duguje").Value = CDec(Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00"))
            rs_KnjizenjeTMP.Fields("potrazuje").Value = 0
            rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = 0
            rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
            rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
            ' NazivDok names the document from its source type. modBilans.NazivKonta is given
            ' Konto exactly as stored, so an analytic account is looked up with its suffix.
            rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
            rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(Konto)
            rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
            rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
            rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
            rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(Konto)
            rs_KnjizenjeTMP.Fields("KUF").Value = ""
            rs_KnjizenjeTMP.Fields("KIF").Value = ""
            rs_KnjizenjeTMP.Fields("url").Value = 0
            rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
            rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
            rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = CheckImaroba
            ' epdvporeski is built from datum as mm-yy: characters 4 and 5 of dd.mm.yyyy, a
            ' hyphen, then the last two characters.
            rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datum").Value, 4, 2) & "-" & Strings.Right(rs_FIK.Fields("datum").Value, 2)
            ' osnovicapdv takes the stored value after rebate without rounding here; the discount
            ' and price difference lines round it with Format and CDec instead.
            rs_KnjizenjeTMP.Fields("osnovicapdv").Value = rs_FIK.Fields("IzlazVrijednostRobeSaRabatom").Value
            rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
            ' The row is saved here. The same AddNew, fill and Update sequence repeats for every
            ' later line.
            rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)


            ' IznosZaObracunFikTarifa is the amount credited on the revenue line. Every branch
            ' below sets it to iznosprodaja; the branches differ only in which VAT account they
            ' leave in Konto.
            Dim IznosZaObracunFikTarifa As Decimal

            ' Types 31 and 32 whose partnertip starts with a digit from 0 to 4 get
            ' KONTO_PDV_IZLAZNI_FLICA; every other document gets KONTO_PDV_IZLAZNI.
            ' KONTO_PDV_IZLAZNI_ANALITIKA selects the same account either way, and the suffix is
            ' decided later by AnalitikaBlagajne.
            If (Strings.Left(rs_FIK.Fields("partnertip").Value, 1) = "0" Or Strings.Left(rs_FIK.Fields("partnertip").Value, 1) = "1" Or Strings.Left(rs_FIK.Fields("partnertip").Value, 1) = "2" Or Strings.Left(rs_FIK.Fields("partnertip").Value, 1) = "3" Or Strings.Left(rs_FIK.Fields("partnertip").Value, 1) = "4") And (rs_FIK.Fields("tipdok").Value = "31" Or rs_FIK.Fields("tipdok").Value = "32") Then
                If KONTO_PDV_IZLAZNI_ANALITIKA = 1 Then
                    Konto = KONTO_PDV_IZLAZNI_FLICA
                Else
                    Konto = KONTO_PDV_IZLAZNI_FLICA
                End If
                IznosZaObracunFikTarifa = iznosprodaja
            Else
                IznosZaObracunFikTarifa = iznosprodaja
                If KONTO_PDV_IZLAZNI_ANALITIKA = 1 Then
                    Konto = KONTO_PDV_IZLAZNI
                Else
                    Konto = KONTO_PDV_IZLAZNI
                End If
            End If
            ' A partnersifra on the source row that starts with "0" overrides both choices with
            ' KONTO_PDV_IZLAZNI_GOT. This reads the code stored on the document, not partnersif
            ' from PartnerSifra.
            If Strings.Left(rs_FIK.Fields("partnersifra").Value, 1) = "0" Then
                Konto = KONTO_PDV_IZLAZNI_GOT
                IznosZaObracunFikTarifa = iznosprodaja
            End If
            ' Whether the VAT line is written depends on the stored net value
            ' Izlazvrijednostrobebezpdv, not on iznosPDV; a zero net skips the line.
            If rs_FIK.Fields("Izlazvrijednostrobebezpdv").Value <> 0 Then
                rs_KnjizenjeTMP.AddNew()
                rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
                rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
                rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
                rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
                rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
                rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino
                rs_KnjizenjeTMP.Fields("datumknjizenja").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("datumprijema").Value = rs_FIK.Fields("datum").Value

                If rs_FIK.Fields("tipdok").Value = "30" Then
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = "DP " & PJ_SUFIX
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = "FIZICKA LICA"
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = PJ_ENTITET
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = PJ_MJESTO
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = PJ_JIB
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = FIRMA_PDV
                    rs_KnjizenjeTMP.Fields("partnertip").Value = "2 - Fizicko lice"
                Else
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = partnersif
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = rs_FIK.Fields("partnernaziv").Value
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = rs_FIK.Fields("partnerentitet").Value
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = rs_FIK.Fields("partnermjesto").Value
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = rs_FIK.Fields("partnerjib").Value
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = rs_FIK.Fields("partnerpdv").Value
                    rs_KnjizenjeTMP.Fields("partnertip").Value = rs_FIK.Fields("partnertip").Value
                End If
                ' The VAT account takes PJ_SUFIX under AnalitikaBlagajne, the same switch that
                ' governs the cash account.
                If AnalitikaBlagajne = 1 Then
                    rs_KnjizenjeTMP.Fields("konto").Value = Konto & PJ_SUFIX
                Else
                    rs_KnjizenjeTMP.Fields("konto").Value = Konto
                End If
                rs_KnjizenjeTMP.Fields("duguje").Value = 0
                ' The tax goes into potrazuje and is repeated in pdvkojisemozeodbiti.
                rs_KnjizenjeTMP.Fields("potrazuje").Value = iznosPDV
                rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = iznosPDV
                rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
                rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
                rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(Konto)
                rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
                rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
                rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
                rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(Konto)
                rs_KnjizenjeTMP.Fields("KUF").Value = ""
                rs_KnjizenjeTMP.Fields("KIF").Value = ""
                rs_KnjizenjeTMP.Fields("url").Value = 0
                rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
                rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
                rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = CheckImaroba
                rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datum").Value, 4, 2) & "-" & Strings.Right(rs_FIK.Fields("datum").Value, 2)
                rs_KnjizenjeTMP.Fields("osnovicapdv").Value = rs_FIK.Fields("izlazvrijednostrobesarabatom").Value
                rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
                rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            End If

            ' The stock and cost pair is written only for goods documents (usluge = 0). The stock
            ' line takes its amount in potrazuje and the cost line in duguje, and each amount is
            ' computed on its own.
            If rs_FIK.Fields("usluge").Value = 0 Then


                Dim check As Decimal = 0
                Dim KontoTR As String

                ' Wholesale units (TIP_PJ_KNJ "Veleprodaja") on documents without discount use the
                ' VP accounts and end with check holding the stored net value rounded to cents.
                If TIP_PJ_KNJ = "Veleprodaja" And rs_FIK.Fields("diskont").Value = 0 Then
                    check = CDec(Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00")) - rs_FIK.Fields("IzlazIznosPoreza").Value
                    Konto = INPORT_KONTO_SKLR_VP
                    KontoTR = INPORT_KONTO_TROSKOVI_VP
                    check = Format(rs_FIK.Fields("IzlazVrijednostrobeBezPDV").Value, "0.00")
                Else
                    ' Retail units, or documents with a discount, use the MP accounts and the
                    ' gross. Example: a gross of 117.00 with a net of 100.00 gives check = 117.00
                    ' here and 100.00 in the wholesale branch.
                    check = Format(rs_FIK.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00")
                    Konto = INPORT_KONTO_SKLR_MP
                    KontoTR = INPORT_KONTO_TROSKOVI_MP
                End If

                ' The stock line follows: check goes into potrazuje on Konto, under the suffix
                ' rule below.
                rs_KnjizenjeTMP.AddNew()
                rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
                rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
                rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
                rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
                rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
                rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino
                rs_KnjizenjeTMP.Fields("datumknjizenja").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("datumprijema").Value = rs_FIK.Fields("datum").Value

                If rs_FIK.Fields("tipdok").Value = "30" Then
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = "DP " & PJ_SUFIX
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = "FIZICKA LICA"
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = PJ_ENTITET
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = PJ_MJESTO
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = PJ_JIB
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = FIRMA_PDV
                    rs_KnjizenjeTMP.Fields("partnertip").Value = "2 - Fizicko lice"
                Else
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = partnersif
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = rs_FIK.Fields("partnernaziv").Value
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = rs_FIK.Fields("partnerentitet").Value
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = rs_FIK.Fields("partnermjesto").Value
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = rs_FIK.Fields("partnerjib").Value
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = rs_FIK.Fields("partnerpdv").Value
                    rs_KnjizenjeTMP.Fields("partnertip").Value = rs_FIK.Fields("partnertip").Value
                End If

                ' The VP stock account is used as is, and any other stock account gets PJ_SUFIX.
                ' The name lookups below use Konto without the suffix.
                If Konto = INPORT_KONTO_SKLR_VP Then
                    rs_KnjizenjeTMP.Fields("konto").Value = Konto
                Else
                    rs_KnjizenjeTMP.Fields("konto").Value = Konto & PJ_SUFIX
                End If

                rs_KnjizenjeTMP.Fields("duguje").Value = 0
                ' check is credited here and is also the cost debit below when RUC_PRAVI is not 1.
                rs_KnjizenjeTMP.Fields("potrazuje").Value = check
                rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
                rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
                rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(Konto)
                rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
                rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
                rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
                rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(Konto)
                rs_KnjizenjeTMP.Fields("KUF").Value = ""
                rs_KnjizenjeTMP.Fields("KIF").Value = ""
                rs_KnjizenjeTMP.Fields("url").Value = 0
                rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
                rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
                rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = CheckImaroba
                rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datum").Value, 4, 2) & "-" & Strings.Right(rs_FIK.Fields("datum").Value, 2)
                rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
                rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

                ' The cost line has the same header and the same type 30 partner rule as the stock
                ' line.
                rs_KnjizenjeTMP.AddNew()
                rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
                rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
                rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
                rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
                rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
                rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino
                rs_KnjizenjeTMP.Fields("datumknjizenja").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("datumprijema").Value = rs_FIK.Fields("datum").Value
                If rs_FIK.Fields("tipdok").Value = "30" Then
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = "DP " & PJ_SUFIX
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = "FIZICKA LICA"
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = PJ_ENTITET
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = PJ_MJESTO
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = PJ_JIB
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = FIRMA_PDV
                    rs_KnjizenjeTMP.Fields("partnertip").Value = "2 - Fizicko lice"
                Else
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = partnersif
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = rs_FIK.Fields("partnernaziv").Value
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = rs_FIK.Fields("partnerentitet").Value
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = rs_FIK.Fields("partnermjesto").Value
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = rs_FIK.Fields("partnerjib").Value
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = rs_FIK.Fields("partnerpdv").Value
                    rs_KnjizenjeTMP.Fields("partnertip").Value = rs_FIK.Fields("partnertip").Value
                End If

                ' The cost account KontoTR always gets PJ_SUFIX, whether it is the VP or the MP
                ' account.
                rs_KnjizenjeTMP.Fields("konto").Value = KontoTR & PJ_SUFIX
                ' For type 30 with diskont = 1, duguje is check minus RUCDISKONT for the document
                ' date; for example check 117.00 and RUCDISKONT 20.00 give 97.00. Other type 30
                ' documents debit the gross rounded to cents.
                If rs_FIK.Fields("tipdok").Value = "30" Then
                    If rs_FIK.Fields("diskont").Value = 1 Then
                        rs_KnjizenjeTMP.Fields("duguje").Value = check - RUCDISKONT(rs_FIK.Fields("datum").Value)
                    Else
                        rs_KnjizenjeTMP.Fields("duguje").Value = CDec(Format(rs_FIK.Fields("izlazvrijednostrobesapdv").Value, "0.00"))
                    End If
                Else
                    ' For other types with RUC_PRAVI = 1, the first branch needs the purchase
                    ' value VrRobepoULFakturiBezPDV, rounded to cents, to be below the gross and
                    ' then debits that purchase value. Otherwise the gross is reduced by
                    ' PROSJECNA_MARZA percent rounded to cents: a gross of 200.00 with
                    ' PROSJECNA_MARZA 20 gives 200.00 - 40.00 = 160.00.
                    If RUC_PRAVI = 1 Then
                        If CDec(Format(rs_FIK.Fields("VrRobepoULFakturiBezPDV").Value, "0.00")) < CDec(Format(rs_FIK.Fields("izlazvrijednostrobesapdv").Value, "0.00")) And CDec(Format(rs_FIK.Fields("VrRobepoULFakturiBezPDV").Value, "0.00")) Then
                            rs_KnjizenjeTMP.Fields("duguje").Value = CDec(Format(rs_FIK.Fields("VrRobepoULFakturiBezPDV").Value, "0.00"))
                        Else
                            rs_KnjizenjeTMP.Fields("duguje").Value = CDec(Format(rs_FIK.Fields("izlazvrijednostrobesapdv").Value, "0.00")) - CDec(Format(CDec(Format(rs_FIK.Fields("izlazvrijednostrobesapdv").Value, "0.00")) * PROSJECNA_MARZA / 100, ".00"))
                        End If

                    Else
                        ' Without RUC_PRAVI the cost debit equals the stock credit, so the two
                        ' lines of the pair offset each other.
                        rs_KnjizenjeTMP.Fields("duguje").Value = check
                    End If
                End If

                rs_KnjizenjeTMP.Fields("potrazuje").Value = 0
                rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
                rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
                rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(KontoTR)
                rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
                rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
                rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
                rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(KontoTR)
                rs_KnjizenjeTMP.Fields("KUF").Value = ""
                rs_KnjizenjeTMP.Fields("KIF").Value = ""
                rs_KnjizenjeTMP.Fields("url").Value = 0
                rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
                rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
                rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = CheckImaroba
                rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datum").Value, 4, 2) & "-" & Strings.Right(rs_FIK.Fields("datum").Value, 2)
                rs_KnjizenjeTMP.Fields("osnovicapdv").Value = rs_FIK.Fields("izlazvrijednostrobesarabatom").Value
                rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
                rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            End If
            ' Revenue account: the default is the retail revenue account with PJ_SUFIX. It stays
            ' for goods at retail units or with discount, for usluge values other than 0, 1 and 3,
            ' and for entities not named in the checks below.
            Konto = INPORT_KONTO_PRIHODI_MP & PJ_SUFIX
            If rs_FIK.Fields("usluge").Value = 0 Then
                ' For goods at wholesale units without discount, the account follows the partner
                ' entity, and each match appends PJ_SUFIX.
                If TIP_PJ_KNJ = "Veleprodaja" And rs_FIK.Fields("diskont").Value = 0 Then
                    If rs_FIK!partnerentitet = "Republika Srpska" Then
                        Konto = INPORT_KONTO_PRIHODI_VP & PJ_SUFIX
                    End If
                    If rs_FIK!partnerentitet = "Federacija BIH" Then
                        Konto = INPORT_KONTO_PRIHODI_VP_FBIH & PJ_SUFIX

                    End If
                    If rs_FIK!partnerentitet = "Brcko Distrikt" Then
                        Konto = INPORT_KONTO_PRIHODI_VP_BD & PJ_SUFIX

                    End If
                    If rs_FIK!partnerentitet = "OSTALO" Then
                        Konto = INPORT_KONTO_PRIHODI_VP_INO & PJ_SUFIX

                    End If
                Else
                    Konto = INPORT_KONTO_PRIHODI_MP & PJ_SUFIX
                End If
            End If
            ' usluge = 1 picks an account from the INPORT_KONTO_USLUGE_PL family by entity, each
            ' with PJ_SUFIX.
            If rs_FIK.Fields("usluge").Value = 1 Then
                If rs_FIK!partnerentitet = "Republika Srpska" Then
                    Konto = INPORT_KONTO_USLUGE_PL & PJ_SUFIX
                End If
                If rs_FIK!partnerentitet = "Federacija BIH" Then
                    Konto = INPORT_KONTO_USLUGE_PL_FBIH & PJ_SUFIX
                End If
                If rs_FIK!partnerentitet = "Brcko Distrikt" Then
                    Konto = INPORT_KONTO_USLUGE_PL_BD & PJ_SUFIX
                End If
                If rs_FIK!partnerentitet = "OSTALO" Then
                    Konto = INPORT_KONTO_USLUGE_PL_INO & PJ_SUFIX
                End If
            End If
            ' usluge = 3 splits on Zakup. Zakup = 0 uses the INPORT_KONTO_USLUGE_IZVOZ family,
            ' with PJ_SUFIX except for "OSTALO". Zakup = 1 uses the INPORT_KONTO_ZAKUP family
            ' without any suffix. Any other Zakup value leaves the default account.
            If rs_FIK.Fields("usluge").Value = 3 And Zakup = 0 Then
                If rs_FIK!partnerentitet = "Republika Srpska" Then
                    Konto = INPORT_KONTO_USLUGE_IZVOZ & PJ_SUFIX
                End If
                If rs_FIK!partnerentitet = "Federacija BIH" Then
                    Konto = INPORT_KONTO_USLUGE_IZVOZ_FBIH & PJ_SUFIX
                End If
                If rs_FIK!partnerentitet = "Brcko Distrikt" Then
                    Konto = INPORT_KONTO_USLUGE_IZVOZ_BD & PJ_SUFIX
                End If
                If rs_FIK!partnerentitet = "OSTALO" Then
                    Konto = INPORT_KONTO_USLUGE_IZVOZ_INO
                End If
            ElseIf rs_FIK.Fields("usluge").Value = 3 And Zakup = 1 Then
                If rs_FIK!partnerentitet = "Republika Srpska" Then
                    Konto = INPORT_KONTO_ZAKUP
                End If
                If rs_FIK!partnerentitet = "Federacija BIH" Then
                    Konto = INPORT_KONTO_ZAKUP_FBIH
                End If
                If rs_FIK!partnerentitet = "Brcko Distrikt" Then
                    Konto = INPORT_KONTO_ZAKUP_BD
                End If
                If rs_FIK!partnerentitet = "OSTALO" Then
                    Konto = INPORT_KONTO_ZAKUP_INO
                End If
            End If

            ' The revenue line puts IznosZaObracunFikTarifa, the gross minus the tax from above,
            ' into potrazuje on whatever account Konto now holds.
            rs_KnjizenjeTMP.AddNew()
            rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
            rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
            rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
            rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
            rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
            rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
            rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino
            rs_KnjizenjeTMP.Fields("datumknjizenja").Value = rs_FIK.Fields("datum").Value
            rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
            rs_KnjizenjeTMP.Fields("datumprijema").Value = rs_FIK.Fields("datum").Value
            If rs_FIK.Fields("tipdok").Value = "30" Then
                rs_KnjizenjeTMP.Fields("partnersifra").Value = "DP " & PJ_SUFIX
                rs_KnjizenjeTMP.Fields("partnernaziv").Value = "FIZICKA LICA"
                rs_KnjizenjeTMP.Fields("partnerentitet").Value = PJ_ENTITET
                rs_KnjizenjeTMP.Fields("partnermjesto").Value = PJ_MJESTO
                rs_KnjizenjeTMP.Fields("partenrjib").Value = PJ_JIB
                rs_KnjizenjeTMP.Fields("partnerpdv").Value = FIRMA_PDV
                rs_KnjizenjeTMP.Fields("partnertip").Value = "2 - Fizicko lice"
            Else
                rs_KnjizenjeTMP.Fields("partnersifra").Value = partnersif
                rs_KnjizenjeTMP.Fields("partnernaziv").Value = rs_FIK.Fields("partnernaziv").Value
                rs_KnjizenjeTMP.Fields("partnerentitet").Value = rs_FIK.Fields("partnerentitet").Value
                rs_KnjizenjeTMP.Fields("partnermjesto").Value = rs_FIK.Fields("partnermjesto").Value
                rs_KnjizenjeTMP.Fields("partenrjib").Value = rs_FIK.Fields("partnerjib").Value
                rs_KnjizenjeTMP.Fields("partnerpdv").Value = rs_FIK.Fields("partnerpdv").Value
                rs_KnjizenjeTMP.Fields("partnertip").Value = rs_FIK.Fields("partnertip").Value
            End If

            rs_KnjizenjeTMP.Fields("konto").Value = Konto
            rs_KnjizenjeTMP.Fields("duguje").Value = 0
            rs_KnjizenjeTMP.Fields("potrazuje").Value = IznosZaObracunFikTarifa
            rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = 0
            rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
            rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
            rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
            rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(Konto)
            rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
            rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
            rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
            rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(Konto)
            rs_KnjizenjeTMP.Fields("KUF").Value = ""
            rs_KnjizenjeTMP.Fields("KIF").Value = ""
            rs_KnjizenjeTMP.Fields("url").Value = 0
            rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
            rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
            rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = CheckImaroba
            rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datum").Value, 4, 2) & "-" & Strings.Right(rs_FIK.Fields("datum").Value, 2)
            rs_KnjizenjeTMP.Fields("osnovicapdv").Value = rs_FIK.Fields("izlazvrijednostrobesarabatom").Value
            rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
            rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            ' For one specific value of ModQUAVIRIA.FIRMA_SIFRA, the jump to Ima skips only the
            ' rebate line; the discount and price difference lines still follow.
            If ModQUAVIRIA.FIRMA_SIFRA = "4404817700002" Then
                GoTo Ima
            End If


            ' The rebate line is written for documents other than type 30 that have a positive
            ' IzlazOsdobrenRabat and usluge 0, 4, 5 or 6. It reuses Konto from the revenue block,
            ' so the rebate lands on the same revenue account.
            If rs_FIK.Fields("IzlazOsdobrenRabat").Value > 0 And rs_FIK.Fields("tipdok").Value <> "30" And (rs_FIK.Fields("usluge").Value = "0" Or rs_FIK.Fields("usluge").Value = "4" Or rs_FIK.Fields("usluge").Value = "5" Or rs_FIK.Fields("usluge").Value = "6") Then
                rs_KnjizenjeTMP.AddNew()
                rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
                rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
                rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
                rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
                rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
                rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino
                rs_KnjizenjeTMP.Fields("datumknjizenja").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("datumprijema").Value = rs_FIK.Fields("datum").Value
                If rs_FIK.Fields("tipdok").Value = "30" Then
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = "DP " & PJ_SUFIX
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = "FIZICKA LICA"
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = PJ_ENTITET
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = PJ_MJESTO
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = PJ_JIB
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = FIRMA_PDV
                    rs_KnjizenjeTMP.Fields("partnertip").Value = "2 - Fizicko lice"
                Else
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = partnersif
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = rs_FIK.Fields("partnernaziv").Value
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = rs_FIK.Fields("partnerentitet").Value
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = rs_FIK.Fields("partnermjesto").Value
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = rs_FIK.Fields("partnerjib").Value
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = rs_FIK.Fields("partnerpdv").Value
                    rs_KnjizenjeTMP.Fields("partnertip").Value = rs_FIK.Fields("partnertip").Value
                End If

                rs_KnjizenjeTMP.Fields("konto").Value = Konto
                ' The rebate amount, rounded to cents, goes into duguje.
                rs_KnjizenjeTMP.Fields("duguje").Value = CDec(Format(rs_FIK.Fields("IzlazOsdobrenRabat").Value, "0.00"))
                rs_KnjizenjeTMP.Fields("potrazuje").Value = 0
                rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
                rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
                rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(Konto)
                rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
                rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
                rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
                rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(Konto)
                rs_KnjizenjeTMP.Fields("KUF").Value = ""
                rs_KnjizenjeTMP.Fields("KIF").Value = ""
                rs_KnjizenjeTMP.Fields("url").Value = 0
                rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
                rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
                rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = CheckImaroba
                rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datum").Value, 4, 2) & "-" & Strings.Right(rs_FIK.Fields("datum").Value, 2)
                rs_KnjizenjeTMP.Fields("osnovicapdv").Value = rs_FIK.Fields("izlazvrijednostrobesarabatom").Value
                rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
                rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            End If
Ima:
            ' The discount margin line is written only for type 30 with diskont = 1 and a non-zero
            ' RUCDISKONT for the document date. It debits INPORT_KONTO_RUC_MP. RUCDISKONT is
            ' called again for the amount, so it is evaluated twice with the same date.
            If rs_FIK.Fields("tipdok").Value = "30" And rs_FIK.Fields("diskont").Value = 1 Then
                Konto = INPORT_KONTO_RUC_MP
                Dim RucDis As Decimal = RUCDISKONT(rs_FIK.Fields("datum").Value)

                If RucDis <> 0 Then
                    rs_KnjizenjeTMP.AddNew()
                    rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
                    rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
                    rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
                    rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                    rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
                    rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
                    rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino
                    ' Both branches convert Datum with CDate for datumknjizenja; they differ only
                    ' in whether the receipt date is stored as the original text or as the
                    ' converted value.
                    If rs_FIK.Fields("Datum").Value <> "__.__.____" Then
                        rs_KnjizenjeTMP.Fields("datumknjizenja").Value = CDate(rs_FIK.Fields("Datum").Value)
                        rs_KnjizenjeTMP.Fields("datumprijema").Value = rs_FIK.Fields("Datum").Value
                    Else
                        rs_KnjizenjeTMP.Fields("datumknjizenja").Value = CDate(rs_FIK.Fields("Datum").Value)
                        rs_KnjizenjeTMP.Fields("datumprijema").Value = CDate(rs_FIK.Fields("Datum").Value)
                    End If
                    rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
                    ' This line forces tipdokuino to "01" and always names the generic
                    ' private-person partner.
                    rs_KnjizenjeTMP.Fields("tipdokuino").Value = "01"
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = "DP " & PJ_SUFIX
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = "FIZICKA LICA"
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = PJ_ENTITET
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = PJ_MJESTO
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = PJ_JIB
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = FIRMA_PDV
                    rs_KnjizenjeTMP.Fields("partnertip").Value = "2 - Fizicko lice"
                    ' The margin account gets PJ_SUFIX, but the name lookups use Konto without it.
                    rs_KnjizenjeTMP.Fields("konto").Value = Konto & PJ_SUFIX
                    rs_KnjizenjeTMP.Fields("potrazuje").Value = 0
                    rs_KnjizenjeTMP.Fields("duguje").Value = RUCDISKONT(rs_FIK.Fields("datum").Value)
                    rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = 0
                    rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
                    rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
                    rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
                    rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(Konto)
                    rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
                    rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
                    rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
                    rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(Konto)
                    rs_KnjizenjeTMP.Fields("KUF").Value = ""
                    rs_KnjizenjeTMP.Fields("KIF").Value = ""
                    rs_KnjizenjeTMP.Fields("url").Value = 0
                    rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
                    rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
                    rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = 0
                    ' Unlike the earlier lines, the tax period here comes from
                    ' datumprijemisporuka, again in the form mm-yy.
                    rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs_FIK!datumprijemisporuka, 2)
                    rs_KnjizenjeTMP.Fields("osnovicapdv").Value = CDec(Format(rs_FIK.Fields("IzlazVrijednostRobesarabatom").Value, "0.00"))
                    rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
                    rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
                End If

            End If
            ' Discount VAT line: type 30 documents with a non-zero diskont and a non-zero
            ' PDVDISKONT for their date debit that amount to KONTO_PDV_IZLAZNI_GOT without
            ' PJ_SUFIX. PDVDISKONT is evaluated in the test and again for the amount.
            If PDVDISKONT(rs_FIK.Fields("datum").Value) <> 0 And rs_FIK.Fields("tipdok").Value = "30" And rs_FIK.Fields("DISKONT").Value <> 0 Then
                Konto = KONTO_PDV_IZLAZNI_GOT

                rs_KnjizenjeTMP.AddNew()
                rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
                rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
                rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
                rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
                rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
                rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino
                If rs_FIK.Fields("Datum").Value <> "__.__.____" Then
                    rs_KnjizenjeTMP.Fields("datumknjizenja").Value = CDate(rs_FIK.Fields("Datum").Value)
                    rs_KnjizenjeTMP.Fields("datumprijema").Value = rs_FIK.Fields("Datum").Value
                Else
                    rs_KnjizenjeTMP.Fields("datumknjizenja").Value = CDate(rs_FIK.Fields("Datum").Value)
                    rs_KnjizenjeTMP.Fields("datumprijema").Value = CDate(rs_FIK.Fields("Datum").Value)
                End If
                rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
                rs_KnjizenjeTMP.Fields("tipdokuino").Value = "01"
                rs_KnjizenjeTMP.Fields("partnersifra").Value = "DP " & PJ_SUFIX
                rs_KnjizenjeTMP.Fields("partnernaziv").Value = "FIZICKA LICA"
                rs_KnjizenjeTMP.Fields("partnerentitet").Value = PJ_ENTITET
                rs_KnjizenjeTMP.Fields("partnermjesto").Value = PJ_MJESTO
                rs_KnjizenjeTMP.Fields("partenrjib").Value = PJ_JIB
                rs_KnjizenjeTMP.Fields("partnerpdv").Value = FIRMA_PDV
                rs_KnjizenjeTMP.Fields("partnertip").Value = "2 - Fizicko lice"
                rs_KnjizenjeTMP.Fields("konto").Value = Konto
                rs_KnjizenjeTMP.Fields("potrazuje").Value = 0
                rs_KnjizenjeTMP.Fields("duguje").Value = PDVDISKONT(rs_FIK.Fields("datum").Value)
                rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
                rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
                rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
                rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(Konto)
                rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
                rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
                rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
                rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(Konto)
                rs_KnjizenjeTMP.Fields("KUF").Value = ""
                rs_KnjizenjeTMP.Fields("KIF").Value = ""
                rs_KnjizenjeTMP.Fields("url").Value = 0
                rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
                rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
                rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = 0
                rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs_FIK!datumprijemisporuka, 2)
                rs_KnjizenjeTMP.Fields("osnovicapdv").Value = CDec(Format(rs_FIK.Fields("IzlazVrijednostRobesarabatom").Value, "0.00"))
                rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
                rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            End If

            ' The price difference line applies when RUC_PRAVI = 1, for types 31 and 32 whose
            ' usluge is not 1, 2, 3 or 9. Documents with diskont = 1 use the retail margin account
            ' and the rest the wholesale one; neither gets PJ_SUFIX.
            If RUC_PRAVI = 1 And (rs_FIK.Fields("tipdok").Value = "31" Or rs_FIK.Fields("tipdok").Value = "32") And rs_FIK!usluge <> "1" And rs_FIK!usluge <> "2" And rs_FIK!usluge <> "3" And rs_FIK!usluge <> "9" Then
                If rs_FIK.Fields("diskont").Value = 1 Then
                    Konto = INPORT_KONTO_RUC_MP
                Else
                    Konto = INPORT_KONTO_RUC_VP
                End If

                ' RazlikaUCijeni receives the journal type ("2" plus the source type, such as 231)
                ' and the document number. A zero result writes no line.
                Dim RAZIKIJECI As Decimal = RazlikaUCijeni("2" & rs_FIK.Fields("tipdok").Value, rs_FIK.Fields("brojdok").Value)
                If RAZIKIJECI <> 0 Then
                    rs_KnjizenjeTMP.AddNew()
                    rs_KnjizenjeTMP.Fields("brojnaloga").Value = "U PRIPREMI"
                    rs_KnjizenjeTMP.Fields("sifrafirme").Value = FIRMA_SIFRA
                    rs_KnjizenjeTMP.Fields("sifrapj").Value = PJ_SIFRA_U
                    rs_KnjizenjeTMP.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                    rs_KnjizenjeTMP.Fields("tipdok").Value = "2" & rs_FIK.Fields("tipdok").Value
                    rs_KnjizenjeTMP.Fields("brojdok").Value = rs_FIK.Fields("brojdok").Value
                    rs_KnjizenjeTMP.Fields("tipdokuino").Value = TIPdokuino
                    rs_KnjizenjeTMP.Fields("datumknjizenja").Value = CDate(rs_FIK.Fields("Datum").Value)
                    rs_KnjizenjeTMP.Fields("datumprijema").Value = CDate(rs_FIK.Fields("Datum").Value)
                    rs_KnjizenjeTMP.Fields("datumdokumenta").Value = rs_FIK.Fields("datum").Value
                    rs_KnjizenjeTMP.Fields("tipdokuino").Value = "01"
                    ' Unlike the type 30 blocks, this line always copies the real partner from the
                    ' document.
                    rs_KnjizenjeTMP.Fields("partnersifra").Value = partnersif
                    rs_KnjizenjeTMP.Fields("partnernaziv").Value = rs_FIK.Fields("partnernaziv").Value
                    rs_KnjizenjeTMP.Fields("partnerentitet").Value = rs_FIK.Fields("partnerentitet").Value
                    rs_KnjizenjeTMP.Fields("partnermjesto").Value = rs_FIK.Fields("partnermjesto").Value
                    rs_KnjizenjeTMP.Fields("partenrjib").Value = rs_FIK.Fields("partnerjib").Value
                    rs_KnjizenjeTMP.Fields("partnerpdv").Value = rs_FIK.Fields("partnerpdv").Value
                    rs_KnjizenjeTMP.Fields("partnertip").Value = rs_FIK.Fields("partnertip").Value
                    rs_KnjizenjeTMP.Fields("konto").Value = Konto
                    rs_KnjizenjeTMP.Fields("potrazuje").Value = 0
                    rs_KnjizenjeTMP.Fields("duguje").Value = RAZIKIJECI
                    rs_KnjizenjeTMP.Fields("pdvkojisemozeodbiti").Value = 0
                    rs_KnjizenjeTMP.Fields("pdvkojisenemozeodbiti").Value = 0
                    rs_KnjizenjeTMP.Fields("iznoszaoslobodjenjepdv").Value = 0
                    rs_KnjizenjeTMP.Fields("nazivdok").Value = NazivDok(rs_FIK.Fields("tipdok").Value)
                    rs_KnjizenjeTMP.Fields("nazivkonta").Value = modBilans.NazivKonta(Konto)
                    rs_KnjizenjeTMP.Fields("kontozbd").Value = ""
                    rs_KnjizenjeTMP.Fields("kontozfb").Value = ""
                    rs_KnjizenjeTMP.Fields("kontozrs").Value = ""
                    rs_KnjizenjeTMP.Fields("kontonaziv").Value = modBilans.NazivKonta(Konto)
                    rs_KnjizenjeTMP.Fields("KUF").Value = ""
                    rs_KnjizenjeTMP.Fields("KIF").Value = ""
                    rs_KnjizenjeTMP.Fields("url").Value = 0
                    rs_KnjizenjeTMP.Fields("datumblagajne").Value = "0"
                    rs_KnjizenjeTMP.Fields("usluge").Value = rs_FIK.Fields("usluge").Value
                    rs_KnjizenjeTMP.Fields("uslugeizvoz").Value = 0
                    rs_KnjizenjeTMP.Fields("epdvporeski").Value = Mid(rs_FIK.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs_FIK!datumprijemisporuka, 2)
                    rs_KnjizenjeTMP.Fields("osnovicapdv").Value = CDec(Format(rs_FIK.Fields("IzlazVrijednostRobesarabatom").Value, "0.00"))
                    rs_KnjizenjeTMP.Fields("tipknj").Value = "AFIK"
                    rs_KnjizenjeTMP.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

                End If


            End If


            ' PercentPosition gives the current position in the selection as a percentage, which
            ' moves the bar as documents are processed.
            ProgressBar1.Value = rs_FIK.PercentPosition
            ' Fak2 must be read before MoveNext, because after the last MoveNext the recordset is
            ' at EOF and its fields can no longer be read.
            Fak2 = rs_FIK.Fields("brojdok").Value
            rs_FIK.MoveNext()
        End While
        ' RekapZahtjevaPovratPDV runs once, after all documents have been written and while both
        ' databases are still open.
        RekapZahtjevaPovratPDV()
        If FAKTURE_UVOZPOSEBNO = 1 Then
            ' The description holds the date range as dd.MM, the first and last document numbers,
            ' and ComboBox1.Text from its 16th character onwards. FAKTURE_UVOZPOSEBNO changes only
            ' the leading words and the space after "dok:".
            OPIS_NALOGA_WELNERIO = "Izlazni računi od " & Format(DateTimePicker1.Value, "dd.MM") & " do " & Format(DateTimePicker2.Value, "dd.MM") & " dok: " & Fak1 & " - " & Fak2 & " - " & Mid(ComboBox1.Text, 16, Len(ComboBox1.Text))
        Else
            OPIS_NALOGA_WELNERIO = "Izlazi od " & Format(DateTimePicker1.Value, "dd.MM") & " do " & Format(DateTimePicker2.Value, "dd.MM") & " dok:" & Fak1 & " - " & Fak2 & " - " & Mid(ComboBox1.Text, 16, Len(ComboBox1.Text))
        End If

        ' Both databases are closed before frmKnjizenje is opened.
        ProgressBar1.Visible = False
        FIK_baza.Close()
        KnjizenjeTMP_baza.Close()

        ' UVOZ_WELNERIO is set to 1 only on this success path; the empty-selection exit leaves it
        ' unchanged.
        UVOZ_WELNERIO = 1

        MsgBox("Izrada naloga je uspjesno izvrsena")
        ' frmKnjizenje opens as a maximized MDI child of frmMain, and the description is placed in
        ' its TextBox6 after Show.
        frmKnjizenje.MdiParent = frmMain
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()
        frmKnjizenje.TextBox6.Text = OPIS_NALOGA_WELNERIO
        Me.Close()

        ' UVOZ_UTOKU is reset to 0 only here, after Me.Close, so neither the empty-data exit nor
        ' the missing-database exit resets it.
        ModQUAVIRIA.UVOZ_UTOKU = 0

    End Sub


End Class
