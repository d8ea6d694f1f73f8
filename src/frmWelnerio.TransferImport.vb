' Turns tipdok 35 source documents from a chosen date range into journal rows in a temporary
' dnevnik table, then opens frmKnjizenje on them. A single click handler reads dok_osnovna from
' BAZA_IZVOR through DAO and rereads each qualifying row through a second connection to get its
' amounts. For each tipdok 35 row it appends five rows with tipknj AFIK, and their debits and
' credits balance. Shared globals carry the result onward: Fak1 and Fak2 bound the document
' numbers, MjesecWelnerio and OPIS_NALOGA_WELNERIO hold text for the posting form, and
' UVOZ_WELNERIO is set to 1 once the table is filled.
Imports DAO

Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole import in one pass: guard, optional reset, select, clear the target table,
    ''' loop writing rows, then hand off to frmKnjizenje and close this form. On an empty selection
    ''' it closes the source database and returns before the target table is touched.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim dat1 As String
        Dim dat2 As String

        ' One DBEngine opens all three connections: db for the main read, db1 for the target
        ' table, and db2, reopened for each row that is reread.
        Dim wsDAO As DAO.DBEngine
        Dim db As DAO.Database
        Dim db1 As DAO.Database
        Dim db2 As DAO.Database

        ' rs2 walks the selected source rows, rs3 appends to dnevnik, and rs4 holds the one reread
        ' row whose amounts feed all five journal rows of a document.
        Dim rs2 As DAO.Recordset
        Dim rs3 As DAO.Recordset
        Dim rs4 As DAO.Recordset
        Dim Konto10 As String
        Dim Konto11 As String
        Dim Kontoobrt As String
        Dim KontoURob As String
        Dim KontoPorezi As String
        Dim PartnerSif As String
        Dim tipdokUino As String
        Dim Usluge As Integer
        ' These amounts are set once per qualifying row and shared by all five journal rows of
        ' that document, so they must be computed before the first AddNew.
        Dim VrUlRobeBezPDV As Decimal
        Dim pdvStavka11 As Decimal
        Dim robaVR10 As Decimal
        Dim UslRepro As Decimal
        Dim DatDok As String
        Dim BrojDokulaza As String
        ' Only emptiness of TextBox1 is tested; the file actually opened below is BAZA_IZVOR.
        If TextBox1.Text = "" Then
            MsgBox("Odredite bazu podataka", , )
            Exit Sub
        End If

        ' yyyyMMdd makes text order match date order, which the queries need because they compare
        ' the rebuilt datum against these bounds as strings.
        dat1 = Format(DateTimePicker1.Value, "yyyyMMdd")
        dat2 = Format(DateTimePicker2.Value, "yyyyMMdd")


        wsDAO = New DAO.DBEngine


        ' db stays open for the whole loop and is closed on both exit paths below.
        db = wsDAO.OpenDatabase(BAZA_IZVOR)


        If CheckBox4.Checked = True Then
            ' With CheckBox4 set, documents in the range already flagged quaviria = 1 are set back
            ' to 0, so the select below picks them up again. datum is dd.mm.yyyy text, so it is
            ' rebuilt as yyyymmdd and compared as text against dat1 and dat2.
            db.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0 where (tipdok = '10' or tipdok = '11' or tipdok = '13' or tipdok = '14' or tipdok = '35') and prodajnavrijednostrobesapdv <> 0 and home = '0' and quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(dat1) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(dat2) & "'")
        End If


        ' Only tipdok 11 and 35 rows not yet flagged (quaviria = 0), with a nonzero value and home
        ' = '0', are picked, and partners whose name starts with the 17 characters 'Prodavnica
        ' broj 1' are left out. Sorting by date, then by tipdok numerically descending, puts a
        ' day's 35 documents before its 11 documents, each in numeric brojdok order; Fak1 and Fak2
        ' depend on this order.
        rs2 = db.OpenRecordset("select * from dok_osnovna where (tipdok = '11' or tipdok = '35') and prodajnavrijednostrobesapdv <> 0 and home = '0' and quaviria = 0 and left(partnernaziv, 17) <> 'Prodavnica broj 1' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(dat1) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(dat2) & "'  order by cdate(datum), VAL(tipdok) desc, val(brojdok)")


        ' DAO counts the rows reached so far, so right after opening it is 0 only when the set is
        ' empty; no MoveLast is needed for this test.
        If rs2.RecordCount = 0 Then
            MsgBox("Nema podataka u izabranom periodu")
            db.Close()
            Exit Sub
        Else

            ' frmKnjizenje is closed before its working table is cleared and is shown again only
            ' after the loop has refilled it.
            frmKnjizenje.Close()

            ' The target file name is built from appPath, FIRMA_SIFRA and POSLOVNA_GODINA, so each
            ' firm and year has its own temporary file. Every run empties dnevnik first, so
            ' afterwards the table holds only this run's rows.
            db1 = wsDAO.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            db1.Execute("delete * from dnevnik")
            ' Opened on the table name, rs3 is used only for AddNew and Update.
            rs3 = db1.OpenRecordset("dnevnik")


            ProgressBar1.Visible = True

            ' PDVporeze stays empty; it is what the first two journal rows of each document pass
            ' to NazivKonta.
            Dim PDVporeze As String = ""

            ' Fak1 is read from the first selected row, whatever its tipdok, and becomes the start
            ' of the document range in the order description.
            Fak1 = rs2.Fields("brojdok").Value

            ' MjesecWelnerio takes the month and two-digit year from the start date only, as
            ' MM/yy.
            MjesecWelnerio = Format(DateTimePicker1.Value, "MM") & "/" & Format(DateTimePicker1.Value, "yy")


            ' Each pass handles one source row and always ends with MoveNext, so the loop stops at
            ' EOF and has no other exit.
            While rs2.EOF = False

                ' The account set is chosen for each row from its own brojdokprijem. The per-row '-'
                ' tests below switch amounts, types and numbers.
                If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                    ' With a '-', Konto11 and Kontoobrt are fixed literal accounts and the other
                    ' three come from INPORT_KONTO constants with PJ_SUFIX; otherwise all five are
                    ' built that way. KontoPorezi is the same in both branches.
                    Konto10 = INPORT_KONTO_SKLR_MP & PJ_SUFIX
                    KontoPorezi = INPORT_KONTO_UKPDV_MP & PJ_SUFIX
                    KontoURob = INPORT_KONTO_RUC_MP & PJ_SUFIX
                    Konto11 = "13203"
                    Kontoobrt = "13293"
                Else
                    Konto10 = INPORT_KONTO_SKLR_VP & PJ_SUFIX
                    Konto11 = INPORT_KONTO_SKLR_MP & PJ_SUFIX
                    KontoPorezi = INPORT_KONTO_UKPDV_MP & PJ_SUFIX
                    KontoURob = INPORT_KONTO_RUC_VP & PJ_SUFIX
                    Kontoobrt = INPORT_KONTO_RUC_MP & PJ_SUFIX
                End If

                ' DoEvents lets the form repaint and the progress bar update while the long loop
                ' runs on the UI thread.
                System.Windows.Forms.Application.DoEvents()

                ' Only tipdok 35 rows produce journal rows; tipdok 11 rows go straight to MoveNext
                ' and leave Fak2 unchanged.
                If rs2.Fields("tipdok").Value = "35" Then

                    ' PartnerSifra maps the partner's JIB to the partner code that is written into
                    ' all five rows.
                    PartnerSif = Me.PartnerSifra(rs2.Fields("partnerjib").Value)
                    tipdokUino = "01"
                    ' tipdokuino is 04 for partners whose entitet is OSTALO and 01 for any other
                    ' value.
                    If rs2.Fields("partnerentitet").Value = "OSTALO" Then tipdokUino = "04"
                    Usluge = 0

                    ' The amounts and BrojDokulaza are computed only when brojdok ends in MP or
                    ' MP-Rn, or when brojdokprijem has '-' as its third character.
                    If Strings.Right(rs2.Fields("brojdok").Value, 2) = "MP" Or Strings.Right(rs2.Fields("brojdok").Value, 5) = "MP-Rn" Or Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        ' A fresh connection to the same source file is opened for the reread and
                        ' closed again before any journal row is written.
                        db2 = wsDAO.OpenDatabase(BAZA_IZVOR)

                        ' The row is read again through a second connection, matched on brojdok,
                        ' the last two digits of the business year, and the same home and quaviria
                        ' filters. Quotes in brojdok are doubled so the SQL literal stays intact.
                        rs4 = db2.OpenRecordset("select * from dok_osnovna where  (right(brojdok,2) = 'MP' or right(brojdok,5) = 'MP-Rn' or Mid(brojdokprijem, 3, 1) = '-') and tipdok = '35' and brojdok = '" & Replace(rs2.Fields("brojdok").Value & "", "'", "''") & "' and pg = '" & Strings.Right(POSLOVNA_GODINA, 2) & "' and home = '0' and quaviria = 0 ")

                        ' robaVR10 is the reread value with VAT, rounded to two decimals through
                        ' Format and stored back as Decimal.
                        robaVR10 = Format(rs4.Fields("ProdajnaVrijednostrobesaPDV").Value, "0.00")
                        ' Worked example: 117.00 gives 117 * 14.5299 / 100 = 16.999983, rounded to
                        ' 17.00, and then VrUlRobeBezPDV = 117.00 - 17.00 = 100.00.
                        pdvStavka11 = Format((robaVR10 * 14.5299) / 100, "0.00")
                        VrUlRobeBezPDV = robaVR10 - pdvStavka11
                        ' UslRepro is the value without VAT minus the inbound invoice value and
                        ' the acquisition costs, both without VAT. With 100.00 from above, an
                        ' invoice of 80.00 and costs of 5.00 give 15.00.
                        UslRepro = CDec(Format(VrUlRobeBezPDV, "") - CDec(Format(rs4.Fields("VrRobepoULFakturiBezPDV").Value + rs4.Fields("TroskovinabavkeBezPDV").Value, "0.00")))
                        ' For '-' documents the receipt number is used as read; otherwise it is
                        ' passed through EEnum first. BrojDokulaza numbers the fifth journal row,
                        ' and for non-'-' documents the third and fourth rows as well.
                        If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                            BrojDokulaza = rs4.Fields("BrojDokPrijem").Value
                        Else

                            BrojDokulaza = EEnum(rs4.Fields("BrojDokPrijem").Value)
                        End If

                        ' Only db2 is closed here; db and db1 stay open for the rest of the loop.
                        db2.Close()
                    End If

                    '========================================== 35   ================================================

                    rs3.AddNew()
                    ' This is the first of five rows per document. Every row carries brojnaloga U
                    ' PRIPREMI, the firm, unit and year globals, the partner fields from rs2, zero
                    ' PDV amounts, empty KUF, KIF and kontoz fields, and tipknj AFIK. The rows
                    ' differ in konto, amount, tipdok, brojdok and nazivdok.
                    rs3.Fields("brojnaloga").Value = "U PRIPREMI"
                    rs3.Fields("sifrafirme").Value = FIRMA_SIFRA
                    rs3.Fields("sifrapj").Value = PJ_SIFRA_U
                    rs3.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                    ' tipdok gets a 1 in front, so source type 35 is written as 135.
                    rs3.Fields("tipdok").Value = "1" & rs2.Fields("tipdok").Value
                    rs3.Fields("brojdok").Value = rs2.Fields("brojdok").Value
                    rs3.Fields("tipdokuino").Value = tipdokUino

                    ' The text __.__.____ marks a receipt date that was never filled in, and the
                    ' document date is used instead. datumprijema gets the raw text in the first
                    ' branch and a converted date in the second.
                    If rs2.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("DatumPrijemIsporuka").Value)
                        rs3.Fields("datumprijema").Value = rs2.Fields("DatumPrijemIsporuka").Value
                    Else
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("Datum").Value)
                        rs3.Fields("datumprijema").Value = CDate(rs2.Fields("Datum").Value)
                    End If

                    rs3.Fields("datumdokumenta").Value = rs2.Fields("datum").Value
                    rs3.Fields("tipdokuino").Value = tipdokUino
                    rs3.Fields("partnersifra").Value = PartnerSif
                    rs3.Fields("partnernaziv").Value = rs2.Fields("partnernaziv").Value
                    rs3.Fields("partnerentitet").Value = rs2.Fields("partnerentitet").Value
                    rs3.Fields("partnermjesto").Value = rs2.Fields("partnermjesto").Value
                    rs3.Fields("partenrjib").Value = rs2.Fields("partnerjib").Value
                    rs3.Fields("partnerpdv").Value = rs2.Fields("partnerpdv").Value
                    rs3.Fields("partnertip").Value = rs2.Fields("partnertip").Value
                    ' Debit on Konto10: the value with VAT for '-' documents, and the value
                    ' without VAT otherwise.
                    rs3.Fields("konto").Value = Konto10
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("duguje").Value = robaVR10
                    Else
                        rs3.Fields("duguje").Value = VrUlRobeBezPDV
                    End If

                    rs3.Fields("potrazuje").Value = 0
                    rs3.Fields("pdvkojisemozeodbiti").Value = 0
                    rs3.Fields("pdvkojisenemozeodbiti").Value = 0
                    rs3.Fields("iznoszaoslobodjenjepdv").Value = 0
                    rs3.Fields("nazivdok").Value = NazivDok(rs2.Fields("tipdok").Value)
                    rs3.Fields("nazivkonta").Value = NazivKonta(PDVporeze)

                    rs3.Fields("kontozbd").Value = ""
                    rs3.Fields("kontozfb").Value = ""
                    rs3.Fields("kontozrs").Value = ""


                    rs3.Fields("kontonaziv").Value = NazivKonta(PDVporeze)
                    rs3.Fields("KUF").Value = ""
                    rs3.Fields("KIF").Value = ""
                    rs3.Fields("url").Value = 0
                    rs3.Fields("datumblagajne").Value = "0"
                    ' usluge is copied from the source, while uslugeizvoz takes Usluge, which is 0
                    ' for every row written here.
                    rs3.Fields("usluge").Value = rs2.Fields("usluge").Value
                    rs3.Fields("uslugeizvoz").Value = Usluge
                    ' For datum in dd.MM.yyyy form, characters 4 to 5 and the last two give MM-yy.
                    ' The later rows build the same pattern from the receipt date instead.
                    DatDok = Mid(rs2.Fields("datum").Value, 4, 2) & "-" & Strings.Right(rs2.Fields("datum").Value, 2)
                    rs3.Fields("epdvporeski").Value = DatDok
                    ' On all five rows, osnovicapdv is the inbound invoice value without VAT taken
                    ' from rs2, not from the reread amounts.
                    rs3.Fields("osnovicapdv").Value = rs2.Fields("VrRobepoULFakturiBezPDV").Value
                    rs3.Fields("tipknj").Value = "AFIK"
                    ' Update commits the new row to dnevnik; the next AddNew starts a fresh one.
                    rs3.Update(1)

                    ' Second row: a credit on KontoURob for UslRepro, with the same type and
                    ' number as the first row.
                    rs3.AddNew()
                    rs3.Fields("brojnaloga").Value = "U PRIPREMI"
                    rs3.Fields("sifrafirme").Value = FIRMA_SIFRA
                    rs3.Fields("sifrapj").Value = PJ_SIFRA_U
                    rs3.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                    rs3.Fields("tipdok").Value = ("1" & rs2.Fields("tipdok").Value)
                    rs3.Fields("brojdok").Value = rs2.Fields("brojdok").Value
                    rs3.Fields("tipdokuino").Value = tipdokUino

                    If rs2.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("DatumPrijemIsporuka").Value)
                        rs3.Fields("datumprijema").Value = rs2.Fields("DatumPrijemIsporuka").Value
                    Else
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("Datum").Value)
                        rs3.Fields("datumprijema").Value = CDate(rs2.Fields("Datum").Value)
                    End If

                    rs3.Fields("datumdokumenta").Value = rs2.Fields("datum").Value
                    rs3.Fields("tipdokuino").Value = tipdokUino
                    rs3.Fields("partnersifra").Value = PartnerSif
                    rs3.Fields("partnernaziv").Value = rs2.Fields("partnernaziv").Value
                    rs3.Fields("partnerentitet").Value = rs2.Fields("partnerentitet").Value
                    rs3.Fields("partnermjesto").Value = rs2.Fields("partnermjesto").Value
                    rs3.Fields("partenrjib").Value = rs2.Fields("partnerjib").Value
                    rs3.Fields("partnerpdv").Value = rs2.Fields("partnerpdv").Value
                    rs3.Fields("partnertip").Value = rs2.Fields("partnertip").Value
                    rs3.Fields("konto").Value = KontoURob
                    rs3.Fields("duguje").Value = 0

                    rs3.Fields("potrazuje").Value = CDec(UslRepro)
                    rs3.Fields("pdvkojisemozeodbiti").Value = 0
                    rs3.Fields("pdvkojisenemozeodbiti").Value = 0
                    rs3.Fields("iznoszaoslobodjenjepdv").Value = 0
                    rs3.Fields("nazivdok").Value = NazivDok(rs2.Fields("tipdok").Value)
                    rs3.Fields("nazivkonta").Value = NazivKonta(PDVporeze)

                    rs3.Fields("kontozbd").Value = ""
                    rs3.Fields("kontozfb").Value = ""
                    rs3.Fields("kontozrs").Value = ""

                    rs3.Fields("kontonaziv").Value = NazivKonta(PDVporeze)
                    rs3.Fields("KUF").Value = ""
                    rs3.Fields("KIF").Value = ""
                    rs3.Fields("url").Value = 0
                    rs3.Fields("datumblagajne").Value = "0"
                    rs3.Fields("usluge").Value = rs2.Fields("usluge").Value
                    rs3.Fields("uslugeizvoz").Value = 0
                    DatDok = Mid(rs2.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs2.Fields("datumprijemisporuka").Value, 2)
                    rs3.Fields("epdvporeski").Value = DatDok
                    rs3.Fields("osnovicapdv").Value = rs2.Fields("VrRobepoULFakturiBezPDV").Value

                    rs3.Fields("tipknj").Value = "AFIK"
                    rs3.Update(1)

                    '===================================================== 11 ===========================================================

                    rs3.AddNew()
                    ' Third row: the VAT amount on KontoPorezi.
                    rs3.Fields("brojnaloga").Value = "U PRIPREMI"
                    rs3.Fields("sifrafirme").Value = FIRMA_SIFRA
                    rs3.Fields("sifrapj").Value = PJ_SIFRA_U
                    rs3.Fields("poslovnagodina").Value = POSLOVNA_GODINA

                    ' For '-' documents the row keeps type 135 and the source brojdok; otherwise
                    ' it is booked as type 111 under BrojDokulaza.
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("brojdok").Value = rs2.Fields("brojdok").Value
                        rs3.Fields("tipdok").Value = "135"
                    Else
                        rs3.Fields("tipdok").Value = "111"
                        rs3.Fields("brojdok").Value = BrojDokulaza
                    End If

                    rs3.Fields("tipdokuino").Value = tipdokUino
                    If rs2.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("DatumPrijemIsporuka").Value)
                        rs3.Fields("datumprijema").Value = rs2.Fields("DatumPrijemIsporuka").Value
                    Else
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("Datum").Value)
                        rs3.Fields("datumprijema").Value = CDate(rs2.Fields("Datum").Value)
                    End If

                    rs3.Fields("datumdokumenta").Value = rs2.Fields("datum").Value
                    rs3.Fields("tipdokuino").Value = tipdokUino
                    rs3.Fields("partnersifra").Value = PartnerSif
                    rs3.Fields("partnernaziv").Value = rs2.Fields("partnernaziv").Value
                    rs3.Fields("partnerentitet").Value = rs2.Fields("partnerentitet").Value
                    rs3.Fields("partnermjesto").Value = rs2.Fields("partnermjesto").Value
                    rs3.Fields("partenrjib").Value = rs2.Fields("partnerjib").Value
                    rs3.Fields("partnerpdv").Value = rs2.Fields("partnerpdv").Value
                    rs3.Fields("partnertip").Value = rs2.Fields("partnertip").Value
                    rs3.Fields("konto").Value = KontoPorezi

                    ' The VAT goes to potrazuje as a positive amount for '-' documents and a
                    ' negative one otherwise. This matches the sign flip in rows four and five, so
                    ' the totals still balance.
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("potrazuje").Value = CDec(pdvStavka11)
                        rs3.Fields("duguje").Value = 0
                    Else
                        rs3.Fields("potrazuje").Value = -pdvStavka11
                        rs3.Fields("duguje").Value = 0
                    End If

                    rs3.Fields("pdvkojisemozeodbiti").Value = 0
                    rs3.Fields("pdvkojisenemozeodbiti").Value = 0
                    rs3.Fields("iznoszaoslobodjenjepdv").Value = 0
                    ' nazivdok is looked up by the type the row stands for, 35 or 11, not by the
                    ' source tipdok.
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("nazivdok").Value = NazivDok("35")
                    Else
                        rs3.Fields("nazivdok").Value = NazivDok("11")
                    End If


                    rs3.Fields("nazivkonta").Value = NazivKonta(KontoPorezi)

                    rs3.Fields("kontozbd").Value = ""
                    rs3.Fields("kontozfb").Value = ""
                    rs3.Fields("kontozrs").Value = ""


                    rs3.Fields("kontonaziv").Value = NazivKonta(KontoPorezi)
                    rs3.Fields("KUF").Value = ""
                    rs3.Fields("KIF").Value = ""
                    rs3.Fields("url").Value = 0
                    rs3.Fields("datumblagajne").Value = "0"
                    rs3.Fields("usluge").Value = rs2.Fields("usluge").Value
                    rs3.Fields("uslugeizvoz").Value = 0
                    DatDok = Mid(rs2.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs2.Fields("datumprijemisporuka").Value, 2)
                    rs3.Fields("epdvporeski").Value = DatDok
                    rs3.Fields("osnovicapdv").Value = rs2.Fields("VrRobepoULFakturiBezPDV").Value
                    rs3.Fields("tipknj").Value = "AFIK"
                    rs3.Update(1)

                    '==========================================================11-============================================================

                    rs3.AddNew()
                    ' Fourth row: a negative debit on Konto11, the counterpart of the first row's
                    ' debit.
                    rs3.Fields("brojnaloga").Value = "U PRIPREMI"
                    rs3.Fields("sifrafirme").Value = FIRMA_SIFRA
                    rs3.Fields("sifrapj").Value = PJ_SIFRA_U
                    rs3.Fields("poslovnagodina").Value = POSLOVNA_GODINA

                    ' For '-' documents the row is type 110, numbered by the source brojdokprijem;
                    ' otherwise it is type 111 under BrojDokulaza.
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("tipdok").Value = "110"
                        rs3.Fields("brojdok").Value = rs2.Fields("brojdokprijem").Value
                    Else
                        rs3.Fields("tipdok").Value = "111"
                        rs3.Fields("brojdok").Value = BrojDokulaza
                    End If

                    rs3.Fields("tipdokuino").Value = tipdokUino
                    If rs2.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("DatumPrijemIsporuka").Value)
                        rs3.Fields("datumprijema").Value = rs2.Fields("DatumPrijemIsporuka").Value
                    Else
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("Datum").Value)
                        rs3.Fields("datumprijema").Value = CDate(rs2.Fields("Datum").Value)
                    End If

                    rs3.Fields("datumdokumenta").Value = rs2.Fields("datum").Value
                    rs3.Fields("tipdokuino").Value = tipdokUino
                    rs3.Fields("partnersifra").Value = PartnerSif
                    rs3.Fields("partnernaziv").Value = rs2.Fields("partnernaziv").Value
                    rs3.Fields("partnerentitet").Value = rs2.Fields("partnerentitet").Value
                    rs3.Fields("partnermjesto").Value = rs2.Fields("partnermjesto").Value
                    rs3.Fields("partenrjib").Value = rs2.Fields("partnerjib").Value
                    rs3.Fields("partnerpdv").Value = rs2.Fields("partnerpdv").Value
                    rs3.Fields("partnertip").Value = rs2.Fields("partnertip").Value
                    rs3.Fields("konto").Value = Konto11
                    ' The amounts swap against the first row. '-' documents debit robaVR10 there
                    ' and -VrUlRobeBezPDV here; others debit VrUlRobeBezPDV there and -robaVR10
                    ' here. Either way the two debits net to plus or minus the VAT.
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("duguje").Value = -VrUlRobeBezPDV
                    Else
                        rs3.Fields("duguje").Value = -robaVR10
                    End If

                    rs3.Fields("potrazuje").Value = 0
                    rs3.Fields("pdvkojisemozeodbiti").Value = 0
                    rs3.Fields("pdvkojisenemozeodbiti").Value = 0
                    rs3.Fields("iznoszaoslobodjenjepdv").Value = 0
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("nazivdok").Value = NazivDok("10")
                    Else
                        rs3.Fields("nazivdok").Value = NazivDok("11")
                    End If

                    rs3.Fields("nazivkonta").Value = NazivKonta(Konto11)

                    rs3.Fields("kontozbd").Value = ""
                    rs3.Fields("kontozfb").Value = ""
                    rs3.Fields("kontozrs").Value = ""


                    rs3.Fields("kontonaziv").Value = NazivKonta(Konto11)
                    rs3.Fields("KUF").Value = ""
                    rs3.Fields("KIF").Value = ""
                    rs3.Fields("url").Value = 0
                    rs3.Fields("datumblagajne").Value = "0"
                    rs3.Fields("usluge").Value = rs2.Fields("usluge").Value
                    rs3.Fields("uslugeizvoz").Value = 0
                    DatDok = Mid(rs2.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs2.Fields("datumprijemisporuka").Value, 2)
                    rs3.Fields("epdvporeski").Value = DatDok
                    rs3.Fields("osnovicapdv").Value = rs2.Fields("VrRobepoULFakturiBezPDV").Value
                    rs3.Fields("tipknj").Value = "AFIK"
                    rs3.Update(1)

                    '=================================== obrtne=================================================================

                    rs3.AddNew()
                    ' Fifth row: reverses UslRepro on Kontoobrt, cancelling the second row's
                    ' credit.
                    rs3.Fields("brojnaloga").Value = "U PRIPREMI"
                    rs3.Fields("sifrafirme").Value = FIRMA_SIFRA
                    rs3.Fields("sifrapj").Value = PJ_SIFRA_U
                    rs3.Fields("poslovnagodina").Value = POSLOVNA_GODINA

                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("tipdok").Value = "110"
                    Else
                        rs3.Fields("tipdok").Value = "111"
                    End If

                    ' brojdok here is BrojDokulaza for both kinds of document, unlike rows three
                    ' and four.
                    rs3.Fields("brojdok").Value = BrojDokulaza
                    rs3.Fields("tipdokuino").Value = tipdokUino
                    If rs2.Fields("DatumPrijemIsporuka").Value <> "__.__.____" Then
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("DatumPrijemIsporuka").Value)
                        rs3.Fields("datumprijema").Value = rs2.Fields("DatumPrijemIsporuka").Value
                    Else
                        rs3.Fields("datumknjizenja").Value = CDate(rs2.Fields("Datum").Value)
                        rs3.Fields("datumprijema").Value = CDate(rs2.Fields("Datum").Value)
                    End If

                    rs3.Fields("datumdokumenta").Value = rs2.Fields("datum").Value
                    rs3.Fields("tipdokuino").Value = tipdokUino
                    rs3.Fields("partnersifra").Value = PartnerSif
                    rs3.Fields("partnernaziv").Value = rs2.Fields("partnernaziv").Value
                    rs3.Fields("partnerentitet").Value = rs2.Fields("partnerentitet").Value
                    rs3.Fields("partnermjesto").Value = rs2.Fields("partnermjesto").Value
                    rs3.Fields("partenrjib").Value = rs2.Fields("partnerjib").Value
                    rs3.Fields("partnerpdv").Value = rs2.Fields("partnerpdv").Value
                    rs3.Fields("partnertip").Value = rs2.Fields("partnertip").Value
                    ' Both branches write the same values. With the numbers above, '-' documents
                    ' total duguje 117.00 - 100.00 = 17.00 against potrazuje 15.00 + 17.00 - 15.00
                    ' = 17.00. Others total 100.00 - 117.00 = -17.00 against 15.00 - 17.00 - 15.00
                    ' = -17.00, so each document's five rows balance.
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("konto").Value = Kontoobrt
                        rs3.Fields("duguje").Value = 0
                        rs3.Fields("potrazuje").Value = -UslRepro
                    Else
                        rs3.Fields("konto").Value = Kontoobrt
                        rs3.Fields("duguje").Value = 0
                        rs3.Fields("potrazuje").Value = -UslRepro
                    End If

                    rs3.Fields("pdvkojisemozeodbiti").Value = 0
                    rs3.Fields("pdvkojisenemozeodbiti").Value = 0
                    rs3.Fields("iznoszaoslobodjenjepdv").Value = 0
                    If Mid(rs2.Fields("brojdokprijem").Value, 3, 1) = "-" Then
                        rs3.Fields("nazivdok").Value = NazivDok("10")
                    Else
                        rs3.Fields("nazivdok").Value = NazivDok("11")
                    End If

                    rs3.Fields("nazivkonta").Value = NazivKonta(Kontoobrt)

                    rs3.Fields("kontozbd").Value = ""
                    rs3.Fields("kontozfb").Value = ""
                    rs3.Fields("kontozrs").Value = ""


                    rs3.Fields("kontonaziv").Value = NazivKonta(Kontoobrt)
                    rs3.Fields("KUF").Value = ""
                    rs3.Fields("KIF").Value = ""
                    rs3.Fields("url").Value = 0
                    rs3.Fields("datumblagajne").Value = "0"
                    rs3.Fields("usluge").Value = rs2.Fields("usluge").Value
                    rs3.Fields("uslugeizvoz").Value = 0
                    DatDok = Mid(rs2.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Strings.Right(rs2.Fields("datumprijemisporuka").Value, 2)
                    rs3.Fields("epdvporeski").Value = DatDok
                    rs3.Fields("osnovicapdv").Value = rs2.Fields("VrRobepoULFakturiBezPDV").Value
                    rs3.Fields("tipknj").Value = "AFIK"
                    rs3.Update(1)


                    '=========================================================================================================================
                    ProgressBar1.Value = CInt(rs2.PercentPosition)

                    ' Fak2 ends as the brojdok of the last tipdok 35 row processed and closes the
                    ' range in the description.
                    Fak2 = rs2.Fields("brojdok").Value

                End If

                rs2.MoveNext()

            End While

            ' The description joins the start and end day and month, the Fak1 - Fak2 range, and
            ' ComboBox1's text from its 16th character on.
            OPIS_NALOGA_WELNERIO = "Donosi od " & Format(DateTimePicker1.Value, "dd.MM") & " do " & Format(DateTimePicker2.Value, "dd.MM") & " dok: " & Fak1 & " - " & Fak2 & " - " & Mid(ComboBox1.Text, 16, Len(ComboBox1.Text))

            ProgressBar1.Visible = False

            ' Both connections are closed before the posting form is shown.
            db.Close()
            db1.Close()
            ' UVOZ_WELNERIO is set to 1 only on this path, after dnevnik has been filled.
            UVOZ_WELNERIO = 1

            MsgBox("Izrada naloga je uspjesno izvrsena",)

            ' frmKnjizenje opens as a maximized MDI child of frmMain.
            frmKnjizenje.MdiParent = frmMain

            frmKnjizenje.WindowState = FormWindowState.Maximized

            frmKnjizenje.Show()

            ' TextBox6 receives the description after Show, and then this form closes itself.
            frmKnjizenje.TextBox6.Text = OPIS_NALOGA_WELNERIO
            Me.Close()
        End If
    End Sub
End Class
