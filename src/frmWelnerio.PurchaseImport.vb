' Turns incoming-goods documents from a DAO source database into draft journal rows. The Button3
' handler selects documents of the chosen types in the date range that have quaviria = 0. For each
' one it appends debit and credit rows to the dnevnik table of a temporary database named after
' the company and year. Per document it can write a supplier credit, an input VAT debit, a
' warehouse debit, a VAT-difference credit and a price-difference credit, and type 11 adds three
' more rows on accounts with a swapped suffix. Accounts are chosen from shared settings such as
' TIP_PJ_KNJ, PJ_SUFIX, the partner's entity and the document's diskont field, and amounts come
' from document fields or from RazlikaUCijeniUlazi, RUCDISKONT and ROBAINTF. The first and last
' document numbers feed the order description, and frmKnjizenje opens with it once both databases
' are closed.
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO.Directory
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.Odbc
Imports System.IO.Compression

Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole draft posting for one button press: it checks input, builds the date bounds,
    ''' optionally resets flags, selects documents, rebuilds dnevnik and then hands over to
    ''' frmKnjizenje.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' rs walks the selected source documents in db, and RS1 is the append cursor on dnevnik in
        ' dbX. db is written to only by the optional quaviria reset.
        Dim rs As DAO.Recordset
        Dim db As DAO.Database
        Dim RS1 As DAO.Recordset
        Dim dbX As DAO.Database

        Dim PeriodOd, PeriodDO, Konto As String


        ' An empty TextBox1 stops the run before any database is opened, so nothing is reset or
        ' deleted.
        If TextBox1.Text = "" Then
            MsgBox("Odredite bazu podataka")
            Exit Sub
        End If

        ' yyyyMMdd text has a fixed width, so comparing it as text follows date order. The SQL
        ' rebuilds the same shape from datum by treating it as dd.MM.yyyy, with the day at
        ' characters 1-2, the month at 4-5 and the year at 7-10.
        PeriodOd = Format((DateTimePicker1.Value), "yyyyMMdd")
        PeriodDO = Format((DateTimePicker2.Value), "yyyyMMdd")

        ' One DBEngine opens both the source database here and the temporary posting database
        ' later.
        Dim daoEngine As New DAO.DBEngine
        db = daoEngine.OpenDatabase(BAZA_IZVOR)
        ' partnerJib is set once per document from PartnerSifra and written to partnersifra on
        ' every row of that document.
        Dim partnerJib As String

        If CheckBox4.Checked = True Then
            ' With CheckBox4 ticked, documents in the range already flagged quaviria = 1 are reset
            ' to 0. The select below only takes quaviria = 0, so it picks them up again. This runs
            ' against the source database before anything is read.
            db.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0 where (tipdok = '10' or tipdok = '11' or tipdok = '13' or tipdok = '14' or tipdok = '35') and prodajnavrijednostrobesapdv <> 0 and home = '0' and quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(PeriodOd) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(PeriodDO) & "'")
        End If

        ' With INTF_UVOZPOSEBNO = 1 only type 10 documents are taken, and otherwise types 10, 11,
        ' 13, 14 and 35. Every variant also needs a nonzero prodajnavrijednostrobesapdv, home =
        ' '0', quaviria = 0 and a date inside the range.
        If INTF_UVOZPOSEBNO = 1 Then
            If TIP_PJ_KNJ = "Veleprodaja" Then
                ' In Veleprodaja mode, documents whose brojdok has '-' as its third character are
                ' left out; for example, a number shaped like 'AB-...' is skipped.
                rs = db.OpenRecordset("select * from dok_osnovna where tipdok = '10' and mid(brojdok,3,1) <> '-' and prodajnavrijednostrobesapdv <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(PeriodOd) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(PeriodDO) & "'  order by cdate(datum), VAL(tipdok) desc, val(brojdok)")
            Else
                rs = db.OpenRecordset("select * from dok_osnovna where tipdok = '10' and prodajnavrijednostrobesapdv <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(PeriodOd) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(PeriodDO) & "'  order by cdate(datum), VAL(tipdok) desc, val(brojdok)")
            End If
        Else
            ' Ordering is by date, then numeric tipdok descending, then numeric brojdok. Within
            ' one day, type 35 therefore comes before 14, 13, 11 and 10, and Fak1 and Fak2 follow
            ' this order.
            rs = db.OpenRecordset("select * from dok_osnovna where (tipdok = '10' or tipdok = '11' or tipdok = '13' or tipdok = '14' or tipdok = '35') and prodajnavrijednostrobesapdv <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(PeriodOd) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(PeriodDO) & "'  order by cdate(datum), VAL(tipdok) desc, val(brojdok)")

        End If

        ' A RecordCount of zero from DAO means the recordset is empty. In that case only the
        ' source database is closed, and dbX is never opened.
        If rs.RecordCount = 0 Then
            MsgBox("Nema podataka u izabranom periodu")
            db.Close()
        Else
            ' frmKnjizenje is closed before dnevnik is rewritten and is shown again at the end
            ' with the new description.
            frmKnjizenje.Close()
            ' The temporary database is looked up in appPath by a name built from FIRMA_SIFRA and
            ' POSLOVNA_GODINA; for example, 'F1' and 'G' give 'F1_G_knjizenjaTMP.mdb'.
            dbX = daoEngine.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            ' Every earlier row in dnevnik is deleted first, so afterwards the table holds only
            ' the rows drafted by this run.
            dbX.Execute("delete * from dnevnik")
            RS1 = dbX.OpenRecordset("dnevnik")

            ProgressBar1.Visible = True
            ' konto_dobavljaci is reused by every section below as the account currently being
            ' posted, not only for suppliers, and each section assigns it before use.
            Dim konto_dobavljaci As String = ""

            ' Fak1 takes the first document in sort order, before the loop moves the cursor.
            Fak1 = CStr(rs.Fields("brojdok").Value)

            ' MjesecWelnerio holds the start month as MM/yy; for example, month 03 of a year
            ' ending in 24 gives '03/24'.
            MjesecWelnerio = Format((DateTimePicker1.Value), "MM") & "/" & Format((DateTimePicker1.Value), "yy")

            ' An exception inside the loop closes both databases and is passed on, and dnevnik
            ' keeps the rows already saved.
            Try
            Do While rs.EOF = False
                ' DoEvents lets the form repaint the progress bar and handle other UI events in
                ' the middle of a long import.
                System.Windows.Forms.Application.DoEvents()
                partnerJib = PartnerSifra(CStr(rs.Fields("partnerjib").Value))
                ' tipdokuino is '01' for every partner except those with entity 'OSTALO', which
                ' get '04', and it is copied to every row of the document.
                Dim tipdokuino = "01"
                If rs.Fields("partnerentitet").Value = "OSTALO" Then
                    tipdokuino = "04"
                End If
                ' domacivanje stays 0 here and is written to uslugeizvoz on the supplier, VAT and
                ' warehouse rows.
                Dim domacivanje As Integer = 0
                ' Supplier row: of the selected types only 10 and 14 reach it. The account follows
                ' partnerentitet: Republika Srpska and any unlisted entity use
                ' ModQUAVIRIA.KONTO_DOBAVLJACI, while Federacija BIH, Brcko Distrikt and OSTALO
                ' each have their own setting.
                If rs.Fields("tipdok").Value <> "35" And rs.Fields("tipdok").Value <> "11" And rs.Fields("tipdok").Value <> "13" Then
                    konto_dobavljaci = ModQUAVIRIA.KONTO_DOBAVLJACI
                    If rs.Fields("partnerentitet").Value = "Republika Srpska" Then konto_dobavljaci = ModQUAVIRIA.KONTO_DOBAVLJACI
                    If rs.Fields("partnerentitet").Value = "Federacija BIH" Then konto_dobavljaci = KONTO_DOBAVLJACI_FBIH
                    If rs.Fields("partnerentitet").Value = "Brcko Distrikt" Then konto_dobavljaci = KONTO_DOBAVLJACI_BD
                    If rs.Fields("partnerentitet").Value = "OSTALO" Then konto_dobavljaci = KONTO_DOBAVLJACI_UVOZ


                    '------------------KONTO DOBAVLJACI U PRIPREMI
                    RS1.AddNew()
                    RS1.Fields("brojnaloga").Value = "U PRIPREMI"
                    RS1.Fields("sifrafirme").Value = FIRMA_SIFRA
                    RS1.Fields("sifrapj").Value = PJ_SIFRA_U
                    RS1.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                    ' tipdok gets a '1' prefix, so source type 10 is stored as '110' and type 35
                    ' as '135'.
                    RS1.Fields("tipdok").Value = "1" & rs.Fields("tipdok").Value
                    RS1.Fields("brojdok").Value = rs.Fields("brojdok").Value
                    RS1.Fields("tipdokuino").Value = tipdokuino
                    RS1.Fields("partnersifra").Value = partnerJib
                    RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                    RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                    RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                    RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                    RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                    RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value
                    ' '__.__.____' is the empty value of DatumPrijemIsporuka, and then the
                    ' document date is used for both posting and receipt dates. Otherwise
                    ' datumprijema gets the text as stored, while datumknjizenja gets it through
                    ' CDate.
                    If rs.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                        ' CDate reads the text with the current culture settings, so dd.MM.yyyy
                        ' text needs a day-first culture to convert as intended.
                        RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("DatumPrijemIsporuka").Value)
                        RS1.Fields("datumprijema").Value = rs.Fields("DatumPrijemIsporuka").Value
                    Else
                        RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("Datum").Value)
                        RS1.Fields("datumprijema").Value = CDate(rs.Fields("Datum").Value)
                    End If
                    RS1.Fields("datumdokumenta").Value = rs.Fields("datum").Value
                    RS1.Fields("tipdokuino").Value = tipdokuino
                    RS1.Fields("partnersifra").Value = partnerJib
                    RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                    RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                    RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                    RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                    RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                    RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value
                    ' The supplier account gets PJ_SUFIX appended only when
                    ' KUPCIDOBAVLJACI_ANALITIKA is 1; for example, base account K with suffix '1'
                    ' becomes 'K1'.
                    If KUPCIDOBAVLJACI_ANALITIKA = 1 Then
                        RS1.Fields("konto").Value = konto_dobavljaci & PJ_SUFIX
                    Else
                        RS1.Fields("konto").Value = konto_dobavljaci
                    End If
                    RS1.Fields("duguje").Value = 0
                    ' Partners whose partnertip starts with '5' are credited the invoice value
                    ' without VAT, and every other partner the value with VAT. Formatting to
                    ' '0.00' and then CDec rounds to two decimals, so 117.456 becomes 117.46.
                    If Strings.Left(rs.Fields("partnertip").Value, 1) = "5" Then RS1.Fields("potrazuje").Value = CDec(Format(rs.Fields("VrRobepoULFakturiBezPDV").Value, "0.00")) Else RS1.Fields("potrazuje").Value = CDec(Format(rs.Fields("VrRobePoUlaznojFakturiSaPDV").Value, "0.00"))
                    RS1.Fields("pdvkojisemozeodbiti").Value = 0
                    RS1.Fields("pdvkojisenemozeodbiti").Value = 0
                    RS1.Fields("iznoszaoslobodjenjepdv").Value = 0
                    ' nazivdok uses the supplier's own document number from BrojDokPrijem; for
                    ' example, receipt number 123 gives 'Faktura 123'.
                    RS1.Fields("nazivdok").Value = "Faktura " & rs.Fields("BrojDokPrijem").Value
                    ' NazivKonta is given the account before any suffix, so the name is looked up
                    ' for the base account.
                    RS1.Fields("nazivkonta").Value = NazivKonta(konto_dobavljaci)
                    RS1.Fields("kontozbd").Value = ""
                    RS1.Fields("kontozfb").Value = ""
                    RS1.Fields("kontozrs").Value = ""
                    RS1.Fields("kontonaziv").Value = NazivKonta(konto_dobavljaci)
                    RS1.Fields("KUF").Value = ""
                    RS1.Fields("KIF").Value = ""
                    RS1.Fields("url").Value = 0
                    RS1.Fields("datumblagajne").Value = "0"
                    RS1.Fields("usluge").Value = 0
                    RS1.Fields("uslugeizvoz").Value = domacivanje
                    ' epdvporeski is built as MM-yy from a dd.MM.yyyy string, using characters 4-5
                    ' and the last two characters. This row takes it from DatumPrijemIsporuka, the
                    ' VAT and warehouse rows take it from datum, and the rows after Kraj take it
                    ' from DatumPrijemIsporuka again.
                    RS1.Fields("epdvporeski").Value = Mid(CStr(rs.Fields("DatumPrijemIsporuka").Value), 4, 2) & "-" & Strings.Right(CStr(rs.Fields("DatumPrijemIsporuka").Value), 2)
                    ' osnovicapdv carries the invoice value without VAT on every row of the
                    ' document, whatever amount the row itself posts.
                    RS1.Fields("osnovicapdv").Value = rs.Fields("VrRobepoULFakturiBezPDV").Value

                    RS1.Fields("tipknj").Value = "AFIK"
                    RS1.Update()
                End If
                '------------------KRAJ KONTO DOBAVLJACI U PRIPREMI

                '------------------KONTO PDV-ULAZNI U PRIPREMI
                If rs.Fields("tipdok").Value <> "11" And rs.Fields("tipdok").Value <> "13" Then
                    konto_dobavljaci = KONTO_PDV_ULAZNI
                    If rs.Fields("IznosUlaznogPDV").Value <> 0 Then

                        '------------------KONTO PDV-ULAZNI U PRIPREMI
                        RS1.AddNew()
                        RS1.Fields("brojnaloga").Value = "U PRIPREMI"
                        RS1.Fields("sifrafirme").Value = FIRMA_SIFRA
                        RS1.Fields("sifrapj").Value = PJ_SIFRA_U
                        RS1.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                        RS1.Fields("tipdok").Value = "1" & rs.Fields("tipdok").Value
                        RS1.Fields("brojdok").Value = rs.Fields("brojdok").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        If rs.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("DatumPrijemIsporuka").Value)
                            RS1.Fields("datumprijema").Value = rs.Fields("DatumPrijemIsporuka").Value
                        Else
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("Datum").Value)
                            RS1.Fields("datumprijema").Value = CDate(rs.Fields("Datum").Value)
                        End If
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        RS1.Fields("partnersifra").Value = partnerJib
                        RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                        RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                        RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                        RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                        RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                        RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value
                        RS1.Fields("datumdokumenta").Value = rs.Fields("datum").Value
                        ' The suffix here depends on AnalitikaBlagajne, a different setting from
                        ' the one that governs the supplier account.
                        If AnalitikaBlagajne = 1 Then
                            RS1.Fields("konto").Value = konto_dobavljaci & PJ_SUFIX
                        Else
                            RS1.Fields("konto").Value = konto_dobavljaci
                        End If
                        ' The debit and pdvkojisemozeodbiti carry the same rounded VAT amount; for
                        ' example, 17.004 becomes 17.00 in both.
                        RS1.Fields("duguje").Value = CDec(Format(rs.Fields("IznosUlaznogPDV").Value, "0.00"))
                        RS1.Fields("potrazuje").Value = 0
                        RS1.Fields("pdvkojisemozeodbiti").Value = CDec(Format(rs.Fields("IznosUlaznogPDV").Value, "0.00"))
                        RS1.Fields("pdvkojisenemozeodbiti").Value = 0
                        RS1.Fields("iznoszaoslobodjenjepdv").Value = 0
                        RS1.Fields("nazivdok").Value = "Faktura " & rs.Fields("BrojDokPrijem").Value
                        RS1.Fields("nazivkonta").Value = NazivKonta(konto_dobavljaci)
                        RS1.Fields("kontozbd").Value = ""
                        RS1.Fields("kontozfb").Value = ""
                        RS1.Fields("kontozrs").Value = ""
                        RS1.Fields("kontonaziv").Value = NazivKonta(konto_dobavljaci)
                        RS1.Fields("KUF").Value = ""
                        RS1.Fields("KIF").Value = ""
                        RS1.Fields("url").Value = 0
                        RS1.Fields("datumblagajne").Value = "0"
                        ' From this row on, usluge is copied from the document, whereas the
                        ' supplier row writes 0.
                        RS1.Fields("usluge").Value = rs.Fields("usluge").Value
                        RS1.Fields("uslugeizvoz").Value = domacivanje
                        RS1.Fields("epdvporeski").Value = Mid(CStr(rs.Fields("datum").Value), 4, 2) & "-" & Strings.Right(CStr(rs.Fields("datum").Value), 2)
                        RS1.Fields("osnovicapdv").Value = rs.Fields("VrRobepoULFakturiBezPDV").Value

                        RS1.Fields("tipknj").Value = "AFIK"
                        RS1.Update()
                    End If
                End If
                '------------------KRAJ KONTO PDV-ULAZNI U PRIPREMI

                '------------------KONTO SKLADISTE U PRIPREMI
                Dim iznossklada, iznosvp As Decimal
                ' Warehouse row: every type except 13. Veleprodaja with diskont 0 selects
                ' INPORT_KONTO_SKLR_VP, and any other case selects INPORT_KONTO_SKLR_MP.
                If rs.Fields("tipdok").Value <> "13" Then
                    ' Both conditions are needed for the VP branch, so a Veleprodaja unit with a
                    ' diskont other than 0 is posted like retail, with VAT included.
                    If TIP_PJ_KNJ = "Veleprodaja" And rs.Fields("diskont").Value = 0 Then
                        'knjizenje diskonta i veleprodajne cijene
                        iznossklada = CDec(rs.Fields("ProdajnaVrijednostRobeBezPDV").Value)
                        konto_dobavljaci = INPORT_KONTO_SKLR_VP
                        Konto = INPORT_KONTO_TROSKOVI_VP
                        iznosvp = 0
                    Else
                        'bez knjizenja diskonta 
                        iznossklada = CDec(rs.Fields("ProdajnaVrijednostRobeSaPDV").Value)
                        konto_dobavljaci = INPORT_KONTO_SKLR_MP
                        Konto = INPORT_KONTO_TROSKOVI_MP
                    End If
                    ' iznossklada only decides whether the row is written; the posted amount is
                    ' taken again below from the document fields.
                    If iznossklada <> 0 Then

                        '------------------KONTO SKLADISTE U PRIPREMI
                        RS1.AddNew()
                        RS1.Fields("brojnaloga").Value = "U PRIPREMI"
                        RS1.Fields("sifrafirme").Value = FIRMA_SIFRA
                        RS1.Fields("sifrapj").Value = PJ_SIFRA_U
                        RS1.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                        RS1.Fields("tipdok").Value = "1" & rs.Fields("tipdok").Value
                        RS1.Fields("brojdok").Value = rs.Fields("brojdok").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        If rs.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("DatumPrijemIsporuka").Value)
                            RS1.Fields("datumprijema").Value = rs.Fields("DatumPrijemIsporuka").Value
                        Else
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("Datum").Value)
                            RS1.Fields("datumprijema").Value = CDate(rs.Fields("Datum").Value)
                        End If
                        RS1.Fields("datumdokumenta").Value = rs.Fields("datum").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        RS1.Fields("partnersifra").Value = partnerJib
                        RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                        RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                        RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                        RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                        RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                        RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value
                        ' The VP warehouse account is posted without a suffix, and the MP one with
                        ' PJ_SUFIX appended.
                        If konto_dobavljaci = INPORT_KONTO_SKLR_VP Then
                            RS1.Fields("konto").Value = konto_dobavljaci
                        Else
                            RS1.Fields("konto").Value = konto_dobavljaci & PJ_SUFIX
                        End If
                        ' For type 10 the debit depends on whether the first four characters of
                        ' the account equal INPORT_KONTO_SKLR_VP: if they do it is the value
                        ' without VAT, otherwise the value with VAT.
                        If rs.Fields("tipdok").Value = "10" Then
                            If Strings.Left(konto_dobavljaci, 4) = INPORT_KONTO_SKLR_VP Then RS1.Fields("duguje").Value = CDec(Format(rs.Fields("ProdajnaVrijednostRobeBezPDV").Value, "0.00")) Else RS1.Fields("duguje").Value = CDec(Format(rs.Fields("ProdajnaVrijednostRobeSaPDV").Value, "0.00"))
                        Else
                            ' For other types on the VP account, type 35 is debited from ROBAINTF
                            ' when brojdok ends in 'MP' or 'MP-Rn', and types 11 and 14 take the
                            ' value without VAT. On the MP account they take the value with VAT.
                            If Strings.Left(konto_dobavljaci, 4) = INPORT_KONTO_SKLR_VP Then
                                If rs.Fields("tipdok").Value = "35" Then
                                    If Strings.Right(rs.Fields("brojdok").Value, 2) = "MP" Or Strings.Right(rs.Fields("brojdok").Value, 5) = "MP-Rn" Then
                                        ' instring is BrojDokPrijem from its 15th character on,
                                        ' and a shorter value gives an empty string. ROBAINTF
                                        ' receives it together with the document date.
                                        Dim instring As String = Mid(rs.Fields("BrojDokPrijem").Value.ToString, 15, Len(rs.Fields("BrojDokPrijem").Value.ToString))
                                        RS1.Fields("duguje").Value = ROBAINTF(CStr(rs.Fields("datum").Value), instring)
                                    Else
                                        ' Any other type 35 document jumps to Kraj, leaving the
                                        ' started row without its Update call, and goes on to the
                                        ' next section.
                                        GoTo Kraj
                                    End If
                                Else
                                    RS1.Fields("duguje").Value = CDec(Format(rs.Fields("ProdajnaVrijednostRobeBezPDV").Value, "0.00"))
                                End If
                            Else
                                RS1.Fields("duguje").Value = CDec(Format(rs.Fields("ProdajnaVrijednostRobeSaPDV").Value, "0.00"))
                            End If
                        End If
                        RS1.Fields("potrazuje").Value = 0
                        RS1.Fields("pdvkojisemozeodbiti").Value = 0
                        RS1.Fields("pdvkojisenemozeodbiti").Value = 0
                        RS1.Fields("iznoszaoslobodjenjepdv").Value = 0
                        ' From here, nazivdok comes from NazivDok on the source type instead of
                        ' the supplier's invoice number.
                        RS1.Fields("nazivdok").Value = NazivDok(CStr(rs.Fields("tipdok").Value))
                        RS1.Fields("nazivkonta").Value = NazivKonta(konto_dobavljaci)
                        RS1.Fields("kontozbd").Value = ""
                        RS1.Fields("kontozfb").Value = ""
                        RS1.Fields("kontozrs").Value = ""
                        RS1.Fields("kontonaziv").Value = NazivKonta(konto_dobavljaci)
                        RS1.Fields("KUF").Value = ""
                        RS1.Fields("KIF").Value = ""
                        RS1.Fields("url").Value = 0
                        RS1.Fields("datumblagajne").Value = "0"
                        RS1.Fields("usluge").Value = rs.Fields("usluge").Value
                        RS1.Fields("uslugeizvoz").Value = domacivanje
                        RS1.Fields("epdvporeski").Value = Mid(CStr(rs.Fields("datum").Value), 4, 2) & "-" & Strings.Right(CStr(rs.Fields("datum").Value), 2)
                        RS1.Fields("osnovicapdv").Value = rs.Fields("VrRobepoULFakturiBezPDV").Value

                        RS1.Fields("tipknj").Value = "AFIK"
                        RS1.Update()
                    End If
                End If
' Kraj is reached both after a normal warehouse row and from the type 35 jump above.
Kraj:
                '------------------KRAJ KONTO SKLADISTE U PRIPREMI

                '------------------KONTO UKPDV-MALOPRODAJNI U PRIPREMI
                If (rs.Fields("ProdajnaVrijednostRobeBezPDV").Value - rs.Fields("VrRobepoULFakturiBezPDV").Value <> 0) Or (rs.Fields("tipdok").Value = "35" And Strings.Right(CStr(rs.Fields("brojdok").Value), 2) = "MP") Then

                    ' In Veleprodaja with diskont 0 no VAT-difference row is written, and only the
                    ' price-difference row below can follow.
                    If TIP_PJ_KNJ = "Veleprodaja" And rs.Fields("diskont").Value = 0 Then
                        'knjizenja diskonta
                    Else
                        'bez knjizenja diskonta
                        konto_dobavljaci = INPORT_KONTO_UKPDV_MP
                        '------------------KONTO UKPDV-MALOPRODAJNI U PRIPREMI 2

                        RS1.AddNew()
                        RS1.Fields("brojnaloga").Value = "U PRIPREMI"
                        RS1.Fields("sifrafirme").Value = FIRMA_SIFRA
                        RS1.Fields("sifrapj").Value = PJ_SIFRA_U
                        RS1.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                        RS1.Fields("tipdok").Value = "1" & rs.Fields("tipdok").Value
                        RS1.Fields("brojdok").Value = rs.Fields("brojdok").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        If rs.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("DatumPrijemIsporuka").Value)
                            RS1.Fields("datumprijema").Value = rs.Fields("DatumPrijemIsporuka").Value
                        Else
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("Datum").Value)
                            RS1.Fields("datumprijema").Value = CDate(rs.Fields("Datum").Value)
                        End If
                        RS1.Fields("datumdokumenta").Value = rs.Fields("datum").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        RS1.Fields("partnersifra").Value = partnerJib
                        RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                        RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                        RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                        RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                        RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                        RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value

                        ' This account gets PJ_SUFIX in every case, unlike the VP accounts above.
                        RS1.Fields("konto").Value = konto_dobavljaci & PJ_SUFIX
                        RS1.Fields("duguje").Value = 0
                        ' The credit is the VAT inside the selling value, with both sides rounded
                        ' first; for example, 175.50 with VAT and 150.00 without credits 25.50.
                        RS1.Fields("potrazuje").Value = CDec(Format(rs.Fields("ProdajnaVrijednostRobeSaPDV").Value, "0.00")) - CDec(Format(rs.Fields("ProdajnaVrijednostRobebezPDV").Value, "0.00"))
                        RS1.Fields("pdvkojisemozeodbiti").Value = 0
                        RS1.Fields("pdvkojisenemozeodbiti").Value = 0
                        RS1.Fields("iznoszaoslobodjenjepdv").Value = 0
                        RS1.Fields("nazivdok").Value = NazivDok(CStr(rs.Fields("tipdok").Value))
                        RS1.Fields("nazivkonta").Value = NazivKonta(konto_dobavljaci)
                        RS1.Fields("kontozbd").Value = ""
                        RS1.Fields("kontozfb").Value = ""
                        RS1.Fields("kontozrs").Value = ""
                        RS1.Fields("kontonaziv").Value = NazivKonta(konto_dobavljaci)
                        RS1.Fields("KUF").Value = ""
                        RS1.Fields("KIF").Value = ""
                        RS1.Fields("url").Value = 0
                        RS1.Fields("datumblagajne").Value = "0"
                        RS1.Fields("usluge").Value = rs.Fields("usluge").Value
                        RS1.Fields("uslugeizvoz").Value = 0
                        RS1.Fields("epdvporeski").Value = Mid(CStr(rs.Fields("datumPRIJEMISPORUKA").Value), 4, 2) & "-" & Strings.Right(CStr(rs.Fields("datumprijemisporuka").Value), 2)
                        RS1.Fields("osnovicapdv").Value = rs.Fields("VrRobepoULFakturiBezPDV").Value

                        RS1.Fields("tipknj").Value = "AFIK"
                        RS1.Update()
                        '------------------KRAJ KONTO UKPDV-MALOPRODAJNI U PRIPREMI 2
                    End If


                    '------------------KONTO UKPDV-MALOPRODAJNI U PRIPREMI 1
                    If TIP_PJ_KNJ = "Veleprodaja" And rs.Fields("diskont").Value = 0 Then
                        konto_dobavljaci = INPORT_KONTO_RUC_VP
                    Else
                        konto_dobavljaci = INPORT_KONTO_RUC_MP
                    End If
                    ' RazlikaUCijeniUlazi is called with a '2' prefix on tipdok, for example '210'
                    ' for type 10, together with brojdok. A zero result writes no row.
                    Dim razlika As Decimal = RazlikaUCijeniUlazi(CStr("2" & rs.Fields("tipdok").Value), CStr(rs.Fields("brojdok").Value))

                    If razlika <> 0 Then
                        ' A type 35 document not ending in 'MP' jumps to kraj1 before AddNew, so
                        ' no row is started for it.
                        If rs.Fields("tipdok").Value = "35" And (Strings.Right(CStr(rs.Fields("brojdok").Value), 2) <> "MP") Then
                            GoTo kraj1
                        End If
                        RS1.AddNew()
                        RS1.Fields("brojnaloga").Value = "U PRIPREMI"
                        RS1.Fields("sifrafirme").Value = FIRMA_SIFRA
                        RS1.Fields("sifrapj").Value = PJ_SIFRA_U
                        RS1.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                        RS1.Fields("tipdok").Value = "1" & rs.Fields("tipdok").Value
                        RS1.Fields("brojdok").Value = rs.Fields("brojdok").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        If rs.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("DatumPrijemIsporuka").Value)
                            RS1.Fields("datumprijema").Value = rs.Fields("DatumPrijemIsporuka").Value
                        Else
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("Datum").Value)
                            RS1.Fields("datumprijema").Value = CDate(rs.Fields("Datum").Value)
                        End If
                        RS1.Fields("datumdokumenta").Value = rs.Fields("datum").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        RS1.Fields("partnersifra").Value = partnerJib
                        RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                        RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                        RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                        RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                        RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                        RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value
                        ' The suffix rule matches the warehouse row: the VP account stays bare,
                        ' and the MP account gets PJ_SUFIX.
                        If konto_dobavljaci = INPORT_KONTO_RUC_VP Then
                            RS1.Fields("konto").Value = konto_dobavljaci
                        Else
                            RS1.Fields("konto").Value = konto_dobavljaci & PJ_SUFIX
                        End If
                        RS1.Fields("duguje").Value = 0
                        ' With diskont '0', a type 35 'MP' document is credited the negated
                        ' RUCDISKONT for its date, and every other document the razlika value.
                        ' With any other diskont, the credit is RUCDISKONT for the date whatever
                        ' the type.
                        If rs.Fields("diskont").Value = "0" Then
                            If rs.Fields("tipdok").Value = "35" And Strings.Right(rs.Fields("brojdok").Value.ToString, 2) = "MP" Then
                                ' Subtracting from 0 flips the sign, so a RUCDISKONT result of
                                ' 40.00 is credited as -40.00.
                                RS1.Fields("potrazuje").Value = 0 - RUCDISKONT(CStr(rs.Fields("datum").Value))
                            Else
                                If rs.Fields("tipdok").Value = "11" Then
                                    RS1.Fields("potrazuje").Value = razlika
                                Else
                                    RS1.Fields("potrazuje").Value = razlika
                                End If
                            End If
                        Else
                            If rs.Fields("tipdok").Value = "11" Then
                                RS1.Fields("potrazuje").Value = RUCDISKONT(CStr(rs.Fields("datum").Value))
                            Else
                                RS1.Fields("potrazuje").Value = RUCDISKONT(CStr(rs.Fields("datum").Value))
                            End If

                        End If
                        RS1.Fields("pdvkojisemozeodbiti").Value = 0
                        RS1.Fields("pdvkojisenemozeodbiti").Value = 0
                        RS1.Fields("iznoszaoslobodjenjepdv").Value = 0
                        RS1.Fields("nazivdok").Value = NazivDok(CStr(rs.Fields("tipdok").Value))
                        RS1.Fields("nazivkonta").Value = NazivKonta(konto_dobavljaci)
                        RS1.Fields("kontozbd").Value = ""
                        RS1.Fields("kontozfb").Value = ""
                        RS1.Fields("kontozrs").Value = ""
                        RS1.Fields("kontonaziv").Value = NazivKonta(konto_dobavljaci)
                        RS1.Fields("KUF").Value = ""
                        RS1.Fields("KIF").Value = ""
                        RS1.Fields("url").Value = 0
                        RS1.Fields("datumblagajne").Value = "0"
                        RS1.Fields("usluge").Value = rs.Fields("usluge").Value
                        RS1.Fields("uslugeizvoz").Value = 0
                        RS1.Fields("epdvporeski").Value = Mid(CStr(rs.Fields("datumPRIJEMISPORUKA").Value), 4, 2) & "-" & Strings.Right(CStr(rs.Fields("datumprijemisporuka").Value), 2)
                        RS1.Fields("osnovicapdv").Value = rs.Fields("VrRobepoULFakturiBezPDV").Value

                        RS1.Fields("tipknj").Value = "AFIK"
                        RS1.Update()
                    End If
                    '------------------KRAJ KONTO UKPDV-MALOPRODAJNI U PRIPREMI 1
                End If
' kraj1 follows the price-difference section and is where the skipped type 35 documents resume.
kraj1:

                ' Type 11 gets three more rows on MP accounts with the suffix swapped: PJ_SUFIX
                ' '1' uses '2', '2' uses '1', and any other suffix leaves the bare base account.
                If rs.Fields("tipdok").Value = "11" Then
                    'kratak sufix
                    Dim sufix As String = ""
                    If PJ_SUFIX = "1" Then sufix = "2"
                    If PJ_SUFIX = "2" Then sufix = "1"

                    ' Each swapped account is built once here; for example, base warehouse account
                    ' W with PJ_SUFIX '1' gives 'W2'.
                    Dim konto_maloprodajna As String = INPORT_KONTO_SKLR_MP & sufix
                    Dim konto_pdv_ulazni As String = INPORT_KONTO_UKPDV_MP & sufix
                    Dim konto_razlika As String = INPORT_KONTO_RUC_MP & sufix

                    '------------------RASTEREZAJ KONTO SKLADISTE U PRIPREMI
                    iznossklada = CDec(Format(0 - rs.Fields("ProdajnaVrijednostRobeSaPDV").Value, "0.00"))
                    If iznossklada <> 0 Then

                        RS1.AddNew()
                        RS1.Fields("brojnaloga").Value = "U PRIPREMI"
                        RS1.Fields("sifrafirme").Value = FIRMA_SIFRA
                        RS1.Fields("sifrapj").Value = PJ_SIFRA_U
                        RS1.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                        RS1.Fields("tipdok").Value = "1" & rs.Fields("tipdok").Value
                        RS1.Fields("brojdok").Value = rs.Fields("brojdok").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        If rs.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("DatumPrijemIsporuka").Value)
                            RS1.Fields("datumprijema").Value = rs.Fields("DatumPrijemIsporuka").Value
                        Else
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("Datum").Value)
                            RS1.Fields("datumprijema").Value = CDate(rs.Fields("Datum").Value)
                        End If
                        RS1.Fields("datumdokumenta").Value = rs.Fields("datum").Value

                        RS1.Fields("tipdokuino").Value = tipdokuino
                        RS1.Fields("partnersifra").Value = partnerJib
                        RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                        RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                        RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                        RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                        RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                        RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value

                        RS1.Fields("konto").Value = konto_maloprodajna
                        RS1.Fields("duguje").Value = 0 - CDec(Format(rs.Fields("ProdajnaVrijednostRobeSaPDV").Value, "0.00"))
                        RS1.Fields("potrazuje").Value = 0
                        RS1.Fields("pdvkojisemozeodbiti").Value = 0
                        RS1.Fields("pdvkojisenemozeodbiti").Value = 0
                        RS1.Fields("iznoszaoslobodjenjepdv").Value = 0
                        RS1.Fields("nazivdok").Value = NazivDok(CStr(rs.Fields("tipdok").Value))
                        RS1.Fields("nazivkonta").Value = NazivKonta(konto_maloprodajna)
                        RS1.Fields("kontozbd").Value = ""
                        RS1.Fields("kontozfb").Value = ""
                        RS1.Fields("kontozrs").Value = ""
                        RS1.Fields("kontonaziv").Value = NazivKonta(konto_maloprodajna)
                        RS1.Fields("KUF").Value = ""
                        RS1.Fields("KIF").Value = ""
                        RS1.Fields("url").Value = 0
                        RS1.Fields("datumblagajne").Value = "0"
                        RS1.Fields("usluge").Value = rs.Fields("usluge").Value
                        RS1.Fields("uslugeizvoz").Value = 0
                        RS1.Fields("epdvporeski").Value = Mid(CStr(rs.Fields("datumPRIJEMISPORUKA").Value), 4, 2) & "-" & Strings.Right(CStr(rs.Fields("datumprijemisporuka").Value), 2)
                        RS1.Fields("osnovicapdv").Value = rs.Fields("VrRobepoULFakturiBezPDV").Value

                        RS1.Fields("tipknj").Value = "AFIK"
                        RS1.Update()
                    End If


                    '------------------RASTEREZAJ KONTO PDV-ULAZNI U PRIPREMI
                    If rs.Fields("IznosUlaznogPDV").Value <> 0 Then

                        '------------------KONTO PDV-ULAZNI U PRIPREMI
                        RS1.AddNew()
                        RS1.Fields("brojnaloga").Value = "U PRIPREMI"
                        RS1.Fields("sifrafirme").Value = FIRMA_SIFRA
                        RS1.Fields("sifrapj").Value = PJ_SIFRA_U
                        RS1.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                        RS1.Fields("tipdok").Value = "1" & rs.Fields("tipdok").Value
                        RS1.Fields("brojdok").Value = rs.Fields("brojdok").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        If rs.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("DatumPrijemIsporuka").Value)
                            RS1.Fields("datumprijema").Value = rs.Fields("DatumPrijemIsporuka").Value
                        Else
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("Datum").Value)
                            RS1.Fields("datumprijema").Value = CDate(rs.Fields("Datum").Value)
                        End If
                        RS1.Fields("datumdokumenta").Value = rs.Fields("datum").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        RS1.Fields("partnersifra").Value = partnerJib
                        RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                        RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                        RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                        RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                        RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                        RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value
                        RS1.Fields("konto").Value = konto_pdv_ulazni
                        RS1.Fields("duguje").Value = 0
                        ' The credit is IznosUlaznogPDV rounded to two decimals, for example
                        ' 17.004 as 17.00.
                        RS1.Fields("potrazuje").Value = CDec(Format(rs.Fields("IznosUlaznogPDV").Value, "0.00"))
                        RS1.Fields("pdvkojisemozeodbiti").Value = 0
                        RS1.Fields("pdvkojisenemozeodbiti").Value = 0
                        RS1.Fields("iznoszaoslobodjenjepdv").Value = 0
                        RS1.Fields("nazivdok").Value = NazivDok(CStr(rs.Fields("tipdok").Value))
                        RS1.Fields("nazivkonta").Value = NazivKonta(konto_pdv_ulazni)
                        RS1.Fields("kontozbd").Value = ""
                        RS1.Fields("kontozfb").Value = ""
                        RS1.Fields("kontozrs").Value = ""
                        RS1.Fields("kontonaziv").Value = NazivKonta(konto_pdv_ulazni)
                        RS1.Fields("KUF").Value = ""
                        RS1.Fields("KIF").Value = ""
                        RS1.Fields("url").Value = 0
                        RS1.Fields("datumblagajne").Value = "0"
                        RS1.Fields("usluge").Value = rs.Fields("usluge").Value
                        RS1.Fields("uslugeizvoz").Value = 0
                        RS1.Fields("epdvporeski").Value = Mid(CStr(rs.Fields("datumPRIJEMISPORUKA").Value), 4, 2) & "-" & Strings.Right(CStr(rs.Fields("datumprijemisporuka").Value), 2)
                        RS1.Fields("osnovicapdv").Value = rs.Fields("VrRobepoULFakturiBezPDV").Value

                        RS1.Fields("tipknj").Value = "AFIK"
                        RS1.Update()
                    End If
                    '------------------KRAJ KONTO PDV-ULAZNI U PRIPREMI

                    '------------------RASTEREZAJ KONTO POREZ NA RAZLIKU U PRIPREMI
                    Dim razlika As Decimal = RazlikaUCijeniUlazi(CStr("2" & rs.Fields("tipdok").Value), CStr(rs.Fields("brojdok").Value))

                    If razlika <> 0 Then

                        RS1.AddNew()
                        RS1.Fields("brojnaloga").Value = "U PRIPREMI"
                        RS1.Fields("sifrafirme").Value = FIRMA_SIFRA
                        RS1.Fields("sifrapj").Value = PJ_SIFRA_U
                        RS1.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                        RS1.Fields("tipdok").Value = "1" & rs.Fields("tipdok").Value
                        RS1.Fields("brojdok").Value = rs.Fields("brojdok").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        If rs.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("DatumPrijemIsporuka").Value)
                            RS1.Fields("datumprijema").Value = rs.Fields("DatumPrijemIsporuka").Value
                        Else
                            RS1.Fields("datumknjizenja").Value = CDate(rs.Fields("Datum").Value)
                            RS1.Fields("datumprijema").Value = CDate(rs.Fields("Datum").Value)
                        End If
                        RS1.Fields("datumdokumenta").Value = rs.Fields("datum").Value
                        RS1.Fields("tipdokuino").Value = tipdokuino
                        RS1.Fields("partnersifra").Value = partnerJib
                        RS1.Fields("partnernaziv").Value = rs.Fields("partnernaziv").Value
                        RS1.Fields("partnerentitet").Value = rs.Fields("partnerentitet").Value
                        RS1.Fields("partnermjesto").Value = rs.Fields("partnermjesto").Value
                        RS1.Fields("partenrjib").Value = rs.Fields("partnerjib").Value
                        RS1.Fields("partnerpdv").Value = rs.Fields("partnerpdv").Value
                        RS1.Fields("partnertip").Value = rs.Fields("partnertip").Value

                        RS1.Fields("konto").Value = konto_razlika
                        RS1.Fields("duguje").Value = 0
                        ' With diskont '0' the credit calls RazlikaUCijeniUlazi again with the
                        ' same arguments, and otherwise it is RUCDISKONT for the document date.
                        If rs.Fields("diskont").Value = "0" Then
                            RS1.Fields("potrazuje").Value = RazlikaUCijeniUlazi(CStr("2" & rs.Fields("tipdok").Value), CStr(rs.Fields("brojdok").Value))
                        Else
                            RS1.Fields("potrazuje").Value = RUCDISKONT(CStr(rs.Fields("datum").Value))
                        End If

                        RS1.Fields("pdvkojisemozeodbiti").Value = 0
                        RS1.Fields("pdvkojisenemozeodbiti").Value = 0
                        RS1.Fields("iznoszaoslobodjenjepdv").Value = 0
                        RS1.Fields("nazivdok").Value = NazivDok(CStr(rs.Fields("tipdok").Value))
                        RS1.Fields("nazivkonta").Value = NazivKonta(konto_razlika)
                        RS1.Fields("kontozbd").Value = ""
                        RS1.Fields("kontozfb").Value = ""
                        RS1.Fields("kontozrs").Value = ""
                        RS1.Fields("kontonaziv").Value = NazivKonta(konto_razlika)
                        RS1.Fields("KUF").Value = ""
                        RS1.Fields("KIF").Value = ""
                        RS1.Fields("url").Value = 0
                        RS1.Fields("datumblagajne").Value = "0"
                        RS1.Fields("usluge").Value = rs.Fields("usluge").Value
                        RS1.Fields("uslugeizvoz").Value = 0
                        RS1.Fields("epdvporeski").Value = Mid(CStr(rs.Fields("datumPRIJEMISPORUKA").Value), 4, 2) & "-" & Strings.Right(CStr(rs.Fields("datumprijemisporuka").Value), 2)
                        RS1.Fields("osnovicapdv").Value = rs.Fields("VrRobepoULFakturiBezPDV").Value

                        RS1.Fields("tipknj").Value = "AFIK"
                        RS1.Update()
                    End If
                    '------------------KRAJ KONTO POREZ NA RAZLIKU U PRIPREMI
                End If


                ' PercentPosition gives the cursor position as a percentage, which CInt rounds to
                ' an Integer for the progress bar.
                ProgressBar1.Value = CInt(rs.PercentPosition)
                ' Fak2 is overwritten on every pass, so after the loop it holds the last document
                ' processed.
                Fak2 = CStr(rs.Fields("brojdok").Value)
                rs.MoveNext()
            Loop
            Catch
                db.Close()
                dbX.Close()
                Throw
            End Try

            ' The order description starts with 'Kalkulacije' when only type 10 was imported and
            ' with 'Ulazi' otherwise. It then adds the dd.MM range, the first and last document
            ' numbers, and ComboBox1's text from its 16th character on.
            If INTF_UVOZPOSEBNO = 1 Then
                OPIS_NALOGA_WELNERIO = "Kalkulacije od " & Format((DateTimePicker1.Value), "dd.MM") & " do " & Format((DateTimePicker2.Value), "dd.MM") & " od dok: " & Fak1 & " - " & Fak2 & " - " & Mid(ComboBox1.Text, 16, Len(ComboBox1.Text))
            Else
                OPIS_NALOGA_WELNERIO = "Ulazi od " & Format((DateTimePicker1.Value), "dd.MM") & " do " & Format((DateTimePicker2.Value), "dd.MM") & " dok: " & Fak1 & " - " & Fak2 & " - " & Mid(ComboBox1.Text, 16, Len(ComboBox1.Text))

            End If
            ProgressBar1.Visible = False
            ' Both databases are closed before UVOZ_WELNERIO is set and before frmKnjizenje opens.
            db.Close()
            dbX.Close()
            ' UVOZ_WELNERIO is set only after every document has been drafted and both databases are
            ' closed.
            UVOZ_WELNERIO = 1
            MsgBox("Izrada naloga je uspjesno izvrsena")
            ' frmKnjizenje opens as a maximized MDI child of frmMain, and TextBox6 is filled after
            ' Show. This form then closes itself.
            frmKnjizenje.MdiParent = frmMain
            frmKnjizenje.WindowState = FormWindowState.Maximized
            frmKnjizenje.Show()
            frmKnjizenje.TextBox6.Text = OPIS_NALOGA_WELNERIO
            Me.Close()
        End If
    End Sub

End Class
