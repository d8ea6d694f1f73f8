' Builds the day's draft cash-journal postings in a temporary Access database named after the firm
' and business year. The table DnevnikTMPBL is emptied, then each grouped row of dnevnikblagajne
' becomes one entry, plus an entry on a supplier account when the group has an outflow and the
' partner is not BLAGAJNA_SIFRA. Whole-table totals for cards, transfers, PDV, cash, company
' payouts and payments then each add one or more summary entries against the cash-desk partner.
' Every entry is filled by column position in DnevnikTMPBL, marked "U PRIPREMI" and dated from
' DateTimePicker1. Afterwards the date is copied to other controls, Timer4 is started, and the
' database is closed in Finally.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Security
Imports System.Runtime.InteropServices
Imports System.Diagnostics.Eventing.Reader



Partial Public Class frmDnevnikBlagajne
    Inherits Form

    ''' <summary>
    ''' Takes no parameters and depends on module-level values (appPath, FIRMA_*, PJ_SIFRA,
    ''' POSLOVNA_GODINA, BLAGAJNA_SIFRA, PR_STOPA_PDV and the KONTO* account codes). It must run on
    ''' the UI thread because it reads DateTimePicker1 and writes TextBox6, DateTimePicker2,
    ''' DateTimePicker3 and Timer4.
    ''' </summary>
    Private Sub KnjizenjePrivremeno()

        Dim dbeDefault As DAO.DBEngine
        Dim dbsDefault As DAO.Database

        Dim rs As DAO.Recordset
        Dim rs2 As DAO.Recordset
        Dim i As Integer
        ' ulaz and izlaz are shared by every entry below and are reassigned before each AddNew.
        ' Each entry's saldo column (field 21) is always ulaz - izlaz.
        Dim ulaz As Decimal
        Dim izlaz As Decimal
        ' In the loop, JIB and PDV hold the lookups for the row's partner code. In every summary
        ' entry after the loop they hold the firm's own FIRMA_JIB and FIRMA_PDV.
        Dim PDV As String
        Dim JIB As String
        ' Despite its name, tipdokumenta is loaded from the artikl column (field 0). It is only
        ' tested in the PDV rule of the loop; the summary blocks set it to "" and never read it.
        Dim tipdokumenta As String



        dbeDefault = New DAO.DBEngine
        ' The file name is built as appPath\<FIRMA_SIFRA>_<POSLOVNA_GODINA>_knjizenjaTMP.mdb, so
        ' each firm and year has its own draft database. The open happens before Try, so if it
        ' fails, the Finally block has no database to close.
        dbsDefault = dbeDefault.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' The Try has no Catch. Any DAO or conversion error propagates to the caller after Finally
        ' closes the database, and entries already saved by Update stay in DnevnikTMPBL.
        Try
        ' DnevnikTMPBL is emptied first, so each run rebuilds the draft from nothing and repeated
        ' runs do not pile up duplicate entries.
        dbsDefault.Execute("delete * from DnevnikTMPBL")

        ' Every entry below is appended through this one recordset. Each AddNew is saved only by
        ' its matching Update, so a block must finish its Update before the next AddNew.
        rs2 = dbsDefault.OpenRecordset("DnevnikTMPBL")


        ' The loop reads rs.Fields(n) by position: 0 artikl, 1 tipdok, 2 kontod, 3 kontop, 4
        ' brojracuna, 5 partnersifra, 6 partnernaziv, 7 partnermjesto, 8 partnerentitet, 9
        ' partnertip, 10 sum of ulaz, 11 sum of izlaz. Adding or reordering a column ahead of
        ' these shifts every index. Because id is a GROUP BY column, rows merge only when their id
        ' matches too, and output follows id order.
        Dim selupit As String = "Select DISTINCTROW " & vbCrLf &
                         "dnevnikblagajne.artikl, " & vbCrLf &
                         "dnevnikblagajne.tipdok, " & vbCrLf &
                         "dnevnikblagajne.kontod, " & vbCrLf &
                         "dnevnikblagajne.kontop," & vbCrLf &
                         "dnevnikblagajne.brojracuna," & vbCrLf &
                         "dnevnikblagajne.partnersifra, " & vbCrLf &
                         "dnevnikblagajne.partnernaziv, " & vbCrLf &
                         "dnevnikblagajne.partnermjesto, " & vbCrLf &
                         "dnevnikblagajne.partnerentitet," & vbCrLf &
                         "dnevnikblagajne.partnertip, " & vbCrLf &
                         "Sum(dnevnikblagajne.ulaz) As [Sum Of ulaz], " & vbCrLf &
                         "Sum(dnevnikblagajne.izlaz) As [Sum Of izlaz], " & vbCrLf &
                         "Sum(dnevnikblagajne.kartica) As [Sum Of kartica]," & vbCrLf &
                         "Sum(dnevnikblagajne.virman) As [Sum Of virman]," & vbCrLf &
                         "Sum(dnevnikblagajne.karticap) As [Sum Of karticap]," & vbCrLf &
                         "Sum(dnevnikblagajne.karticau) As [Sum Of karticau]," & vbCrLf &
                         "Sum(dnevnikblagajne.virmanp) As [Sum Of virmanp]," & vbCrLf &
                         "Sum(dnevnikblagajne.virmanu) As [Sum Of virmanu]," & vbCrLf &
                         "Sum(dnevnikblagajne.GotPDV) As [Sum Of GotPDV]," & vbCrLf &
                         "Sum(dnevnikblagajne.KukPDV) As [Sum Of KukPDV]," & vbCrLf &
                         "Sum(dnevnikblagajne.KPPDV) As [Sum Of KPPDV]," & vbCrLf &
                         "Sum(dnevnikblagajne.KUPDV) As [Sum Of KUPDV]," & vbCrLf &
                         "Sum(dnevnikblagajne.VukPDV) As [Sum Of VukPDV]," & vbCrLf &
                         "Sum(dnevnikblagajne.VPPDV) As [Sum Of VPPDV]," & vbCrLf &
                         "Sum(dnevnikblagajne.VUPDV) As [Sum Of VUPDV]," & vbCrLf &
                         "dnevnikblagajne.id" & vbCrLf &
                         "FROM dnevnikblagajne" & vbCrLf &
                         "GROUP BY dnevnikblagajne.artikl, dnevnikblagajne.tipdok, dnevnikblagajne.kontod, dnevnikblagajne.kontop, dnevnikblagajne.brojracuna, dnevnikblagajne.partnersifra, dnevnikblagajne.partnernaziv, dnevnikblagajne.partnermjesto, dnevnikblagajne.partnerentitet, dnevnikblagajne.partnertip,dnevnikblagajne.id order by dnevnikblagajne.id" & vbCrLf


        rs = dbsDefault.OpenRecordset(selupit)

        While Not rs.EOF

            ' DoEvents lets the form repaint during a long loop. It also lets other UI events,
            ' including user clicks, run in the middle of this method.
            Application.DoEvents()

            ' A carry-over row (type "000") is the day's opening cash, not a transaction of the day,
            ' so it gets no entry of its own (and has no document type for NazivDok).
            If rs.Fields(1).Value = "000" Then
                ' MoveNext must come before Continue While, because the normal MoveNext at the end
                ' of the loop body is skipped; without it the same row would be read forever.
                rs.MoveNext()
                Continue While
            End If

            ' Both sums must be non-Null, because assigning DBNull to a Decimal throws.
            ulaz = rs.Fields(10).Value
            izlaz = rs.Fields(11).Value

            ' Both lookups are keyed by the row's partner code (field 5), and their results go
            ' into fields 12 and 13 of the entry. A non-empty PDV value is also one condition of
            ' the PDV rule further down.
            JIB = PronadjiJIB(rs.Fields(5).Value)
            PDV = PronadjiPDV(rs.Fields(5).Value)
            tipdokumenta = rs.Fields(0).Value


            'Partner
            rs2.AddNew()
            ' Fields 1 through Count-2 are set to 0, so any column not assigned later holds 0.
            ' Field 0 and the last field are not touched by this loop.
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            ' Fields 2 to 5 carry firm, business unit, year and the row's tipdok. The same
            ' positions hold the same kinds of values in every entry this method writes.
            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = rs.Fields(1).Value

            ' When either account is the cash account, the document number becomes day/month of
            ' the chosen date, for example "05/03" for 5 March; otherwise the invoice number
            ' (brojracuna) is used.
            If rs.Fields(2).Value = KONTO_BLAGAJNA Or rs.Fields(3).Value = KONTO_BLAGAJNA Then
                rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            Else
                rs2.Fields(6).Value = rs.Fields(4).Value
            End If

            ' This compares field 0 (artikl) numerically: artikl 1, 2 or 3 gives "01", and
            ' anything else gives "0".
            If rs.Fields(0).Value = 1 Or rs.Fields(0).Value = 2 Or rs.Fields(0).Value = 3 Then
                rs2.Fields(7).Value = "01"
            Else
                rs2.Fields(7).Value = "0"
            End If

            ' Partner columns are filled only when the row has a partner code; otherwise fields 8
            ' to 14 are set to "". Field 10 receives partnerentitet (source field 8) and field 11
            ' receives partnermjesto (source field 7), the same entity-then-place order used in
            ' the summary entries.
            If rs.Fields(5).Value <> "" Then
                rs2.Fields(8).Value = rs.Fields(5).Value
                rs2.Fields(9).Value = rs.Fields(6).Value
                rs2.Fields(10).Value = rs.Fields(8).Value
                rs2.Fields(11).Value = rs.Fields(7).Value
                rs2.Fields(12).Value = JIB
                rs2.Fields(13).Value = PDV
                rs2.Fields(14).Value = rs.Fields(9).Value

            Else
                For polje = 8 To 14
                    rs2.Fields(polje).Value = ""
                Next
            End If

            ' Fields 15, 16 and 17 all take the date chosen in DateTimePicker1. The same holds for
            ' every entry in this method.
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value


            ' The account code goes to field 18, and its name to both field 26 and field 30. If a
            ' row has both kontod and kontop, the kontop block below runs second, so kontop's
            ' account and name are the ones kept.
            If rs.Fields(2).Value <> "" Then
                rs2.Fields(18).Value = rs.Fields(2).Value
                rs2.Fields(26).Value = NazivKonta(rs.Fields(2).Value)
                rs2.Fields(30).Value = NazivKonta(rs.Fields(2).Value)
            End If

            If rs.Fields(3).Value <> "" Then
                rs2.Fields(18).Value = rs.Fields(3).Value
                rs2.Fields(26).Value = NazivKonta(rs.Fields(3).Value)

                rs2.Fields(30).Value = NazivKonta(rs.Fields(3).Value)


            End If

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            ' Field 21 holds the saldo. For example, ulaz 100 and izlaz 30 are stored as 100, 30
            ' and 70.
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            ' All three PDV book columns start at 0. In this method, only pdvkojisemozeodbiti can
            ' later receive a non-zero value, and only in this loop entry.
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            ' For artikl 1, 2 or 3 with a non-empty PDV value, the amount times PR_STOPA_PDV / 100
            ' is formatted to two decimals and converted back to Decimal. For example, 123.456 at
            ' a rate of 10 gives 12.3456, which is stored as 12.35.
            If (tipdokumenta = "1" Or tipdokumenta = "2" Or tipdokumenta = "3") And ulaz > 0 And PDV <> "" Then
                rs2.Fields("pdvkojisemozeodbiti").Value = CDec(Format(ulaz * PR_STOPA_PDV / 100, "0.00"))
            End If

            ' This check runs after the ulaz check, so if a row has both ulaz and izlaz above 0,
            ' the value from izlaz overwrites the one from ulaz.
            If (tipdokumenta = "1" Or tipdokumenta = "2" Or tipdokumenta = "3") And izlaz > 0 And PDV <> "" Then
                rs2.Fields("pdvkojisemozeodbiti").Value = CDec(Format(izlaz * PR_STOPA_PDV / 100, "0.00"))
            End If

            rs2.Fields("NazivDok").Value = NazivDok(rs.Fields(1).Value)


            ' Fields 27 to 29 and 31 are set to empty text. Field 32 is written twice, and the
            ' second write leaves it at 0, as in every block below.
            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            ' datumblagajne stores the date as text in dd.MM.yyyy form, for example "05.03."
            ' followed by the four-digit year. It is not stored as a Date value.
            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()


            ' A second entry is added only when the row's summed izlaz (field 11) is non-zero and
            ' the partner is not the cash desk itself (BLAGAJNA_SIFRA).
            If rs.Fields(11).Value <> 0 And rs.Fields(5).Value <> BLAGAJNA_SIFRA Then


                Dim dob As String
                ' The supplier account is chosen by exact text of partnerentitet (field 8). Any
                ' other value, including an empty one, keeps the KONTO_DOBAVLJACI default, which
                ' "Republika Srpska" also sets explicitly.
                dob = KONTO_DOBAVLJACI
                If rs.Fields(8).Value = "Brcko Distrikt" Then
                    dob = KONTO_DOBAVLJACI_BD
                End If
                If rs.Fields(8).Value = "Federacija BIH" Then
                    dob = KONTO_DOBAVLJACI_FBIH
                End If
                If rs.Fields(8).Value = "Republika Srpska" Then
                    dob = KONTO_DOBAVLJACI
                End If
                If rs.Fields(8).Value = "OSTALO" Then
                    dob = KONTO_DOBAVLJACI_UVOZ
                End If


                ' The outflow is booked on the supplier account as ulaz. For example, a row with
                ' izlaz 50 gets a first entry with izlaz 50 and this entry with ulaz 50 and saldo
                ' 50.
                ulaz = rs.Fields(11).Value
                izlaz = 0

                'Partner
                rs2.AddNew()
                For i = 1 To rs2.Fields.Count - 2
                    rs2.Fields(i).Value = 0
                Next i

                rs2.Fields(1).Value = "U PRIPREMI"
                rs2.Fields(2).Value = FIRMA_SIFRA
                rs2.Fields(3).Value = PJ_SIFRA
                rs2.Fields(4).Value = POSLOVNA_GODINA
                rs2.Fields(5).Value = rs.Fields(1).Value
                ' Unlike the first entry, this one always takes the invoice number and "0" in
                ' field 7. Its partner fields are copied without the empty-partner check, and it
                ' gets no PDV amount.
                rs2.Fields(6).Value = rs.Fields(4).Value
                rs2.Fields(7).Value = "0"

                rs2.Fields(8).Value = rs.Fields(5).Value
                rs2.Fields(9).Value = rs.Fields(6).Value
                rs2.Fields(10).Value = rs.Fields(8).Value

                rs2.Fields(11).Value = rs.Fields(7).Value

                rs2.Fields(12).Value = JIB
                rs2.Fields(13).Value = PDV
                rs2.Fields(14).Value = rs.Fields(9).Value

                rs2.Fields(15).Value = DateTimePicker1.Value
                rs2.Fields(16).Value = DateTimePicker1.Value
                rs2.Fields(17).Value = DateTimePicker1.Value


                ' The account code and its name come from dob, not from kontod or kontop.
                rs2.Fields(18).Value = dob

                rs2.Fields(26).Value = NazivKonta(dob)

                rs2.Fields(30).Value = NazivKonta(dob)


                rs2.Fields(19).Value = ulaz
                rs2.Fields(20).Value = izlaz
                rs2.Fields(21).Value = ulaz - izlaz

                'Knjiga
                rs2.Fields("pdvkojisemozeodbiti").Value = 0
                rs2.Fields("pdvkojisenemozeodbiti").Value = 0
                rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


                rs2.Fields("NazivDok").Value = NazivDok(rs.Fields(1).Value)


                rs2.Fields(27).Value = ""
                rs2.Fields(28).Value = ""
                rs2.Fields(29).Value = ""
                rs2.Fields(31).Value = ""
                rs2.Fields(32).Value = ""
                rs2.Fields(32).Value = 0
                rs2.Fields(33).Value = 0


                rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
                rs2.Update()

            End If


            ' This is the only MoveNext on the normal path. Each loop pass must reach it, or the
            ' loop will not advance.
            rs.MoveNext()

        End While

        'GOTOVINSKE KARTICE
        Dim rsKartice As DAO.Recordset

        ' Sum returns Null when the table has no rows or the column is Null in every row. Null is
        ' read as 0 here and in the later totals.
        rsKartice = dbsDefault.OpenRecordset("select sum(kartica) from dnevnikblagajne")
        Dim iznosBK As Decimal = ZbirIliNula(rsKartice.Fields(0).Value)
        If iznosBK <> 0 Then


            ' The card total is posted as ulaz on KONTOBL_KARTICE.
            ulaz = iznosBK
            izlaz = 0


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            ' Summary entries use the same column layout as the loop's entries. The partner is the
            ' cash desk (BLAGAJNA_SIFRA) with the firm's entity, place, JIB and PDV, and the
            ' document type is fixed at "001".
            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            ' Summary entries always use day/month of the chosen date as the document number,
            ' whatever their accounts.
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)
            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO
            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            ' The card, transfer and output-PDV entries carry partner type "2 - Fizicko lice". The
            ' cash and company entries after them carry "0 - Registrovani PDV obveznik".
            rs2.Fields(14).Value = "2 - Fizicko lice"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_KARTICE


            rs2.Fields(26).Value = NazivKonta(KONTOBL_KARTICE)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_KARTICE)


            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            ' Card and transfer entries get fixed document names. The later summary entries use
            ' the cash desk's name from PronadjiNaziv instead.
            rs2.Fields("NazivDok").Value = "DP kartice"


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If


        'VIRMANI
        Dim rsVirmani As DAO.Recordset

        ' The transfer total uses the same rule as the card total and is posted as ulaz on
        ' KONTOBL_VIRMAN.
        rsVirmani = dbsDefault.OpenRecordset("select sum(virman) from dnevnikblagajne")

        Dim iznosBV As Decimal = ZbirIliNula(rsVirmani.Fields(0).Value)
        If iznosBV <> 0 Then


            ulaz = iznosBV
            izlaz = 0


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)

            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO
            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "2 - Fizicko lice"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_VIRMAN

            rs2.Fields(26).Value = NazivKonta(KONTOBL_VIRMAN)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_VIRMAN)


            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = "DP virman"


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If

        'PDV
        Dim rsPdv As DAO.Recordset

        ' The three columns are summed separately and then added. If any one of the sums is Null,
        ' the whole expression is Null, so 10 + Null yields Null and is then read as 0.
        rsPdv = dbsDefault.OpenRecordset("select sum(gotpdv)  + sum(kukpdv) + sum(vukpdv) from dnevnikblagajne")

        Dim iznosBPDV As Decimal = ZbirIliNula(rsPdv.Fields(0).Value)
        If iznosBPDV <> 0 Then


            ulaz = 0
            ' The PDV total is posted as izlaz on KONTO_PDV_IZLAZNI.
            izlaz = iznosBPDV


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "2 - Fizicko lice"


            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTO_PDV_IZLAZNI


            rs2.Fields(26).Value = NazivKonta(KONTO_PDV_IZLAZNI)


            rs2.Fields(30).Value = NazivKonta(KONTO_PDV_IZLAZNI)


            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If


        'GOTOVINA
        Dim rsGot As DAO.Recordset

        ' This total is restricted to artikl = 1, and the columns are added row by row inside each
        ' Sum. A row with Null in any of the added columns therefore drops out of that Sum
        ' entirely.
        rsGot = dbsDefault.OpenRecordset("select sum(ulaz + kartica + virman)  - sum(gotp + gotu + karticap + karticau + virmanp+ virmanu)  from dnevnikblagajne where  artikl = 1")

        Dim iznosBG As Decimal = ZbirIliNula(rsGot.Fields(0).Value)
        If iznosBG <> 0 Then


            ulaz = 0
            ' The raw field is read again here. It cannot be Null at this point, because iznosBG
            ' is non-zero, so this equals iznosBG, posted as izlaz on KONTOBL_PVR.
            izlaz = rsGot.Fields(0).Value


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"


            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_PVR


            rs2.Fields(26).Value = NazivKonta(KONTOBL_PVR)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_PVR)

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If


        ' rsGot is reused for a second total over the PDV columns, also restricted to artikl = 1.
        ' iznosBPDVP feeds both the razliku pair below and the KONTOBL_UKPDV entry.
        rsGot = dbsDefault.OpenRecordset("select sum(gotpdv + kukpdv + vukpdv) -sum(gotppdv+ gotupdv + kppdv +kupdv +vppdv+ vupdv) from dnevnikblagajne where artikl = 1")

        Dim iznosBPDVP As Decimal = ZbirIliNula(rsGot.Fields(0).Value)
        ' For example, a cash total of 500 and a PDV total of 70 give razliku 430.
        Dim razliku As Decimal = iznosBG - iznosBPDVP
        If razliku <> 0 Then


            izlaz = 0
            ' The same razliku is written twice: as ulaz on KONTOBL_NVR here, and as izlaz on
            ' KONTOBL_PPVR in the next block. Together the pair nets to zero.
            ulaz = razliku


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)

            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"

            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_NVR

            rs2.Fields(26).Value = NazivKonta(KONTOBL_NVR)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_NVR)

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0

            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)

            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If

        ' This block uses the same condition as the one above it, so the two razliku entries are
        ' always written together or not at all.
        If razliku <> 0 Then


            ulaz = 0
            izlaz = razliku


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)

            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"

            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_PPVR

            rs2.Fields(26).Value = NazivKonta(KONTOBL_PPVR)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_PPVR)


            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0

            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)

            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If

        'bankovna blagajna ULAZ
        Dim rsBk As DAO.Recordset

        ' A QueryDef created with an empty name is temporary and is not saved in the database. The
        ' account code is passed through the pKonto parameter rather than concatenated into the
        ' SQL text.
        Dim qdBk As DAO.QueryDef = dbsDefault.CreateQueryDef("", "PARAMETERS pKonto Text ( 255 ); select sum(ulaz) from dnevnikblagajne where kontod = pKonto and artikl = 1")
        qdBk.Parameters("pKonto").Value = KONTO_BLAGAJNA
        rsBk = qdBk.OpenRecordset()
        ' This entry posts the PDV total from the artikl = 1 query above as ulaz on KONTOBL_UKPDV.
        If iznosBPDVP <> 0 Then


            izlaz = 0
            ulaz = iznosBPDVP


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_UKPDV

            rs2.Fields(26).Value = NazivKonta(KONTOBL_UKPDV)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_UKPDV)

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If


        'GOTOVINA PREDUZECE


        Dim rsGotP As DAO.Recordset

        ' iznosGotP is the gross company total. The next query reuses rsGotP to get the same total
        ' minus its PDV columns, which is iznosGotPP.
        rsGotP = dbsDefault.OpenRecordset("select sum(gotp + karticap + virmanp)  from dnevnikblagajne")


        Dim iznosGotP As Decimal = ZbirIliNula(rsGotP.Fields(0).Value)

        rsGotP = dbsDefault.OpenRecordset("select sum(gotp + karticap + virmanp)  - sum(gotppdv + kppdv + vppdv)  from dnevnikblagajne")


        Dim iznosGotPP As Decimal = ZbirIliNula(rsGotP.Fields(0).Value)

        ' Worked example: GotP 117 and GotPP 100 give izlaz 117 on KONTOBL_SKLPR, ulaz 100 on
        ' KONTOBL_TRPR, izlaz 100 on KONTOBL_PRP, and ulaz 17 on KONTOBL_PDVPR.
        If iznosGotP <> 0 Then


            ulaz = 0
            izlaz = iznosGotP


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_SKLPR

            rs2.Fields(26).Value = NazivKonta(KONTOBL_SKLPR)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_SKLPR)

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If

        ' The remaining three company entries all depend on iznosGotPP. If the net total is 0 but
        ' the gross total is not, only the KONTOBL_SKLPR entry is written.
        If iznosGotPP <> 0 Then


            ulaz = iznosGotPP
            izlaz = 0


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_TRPR

            rs2.Fields(26).Value = NazivKonta(KONTOBL_TRPR)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_TRPR)

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If


        If iznosGotPP <> 0 Then


            ulaz = 0
            ' The net total appears twice: once as ulaz on KONTOBL_TRPR above and once as izlaz on
            ' KONTOBL_PRP here.
            izlaz = iznosGotPP


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_PRP

            rs2.Fields(26).Value = NazivKonta(KONTOBL_PRP)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_PRP)

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If


        If iznosGotPP <> 0 Then


            ' The PDV share is the gross total minus the net total, posted as ulaz on
            ' KONTOBL_PDVPR.
            ulaz = iznosGotP - iznosGotPP
            izlaz = 0


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_PDVPR

            rs2.Fields(26).Value = NazivKonta(KONTOBL_PDVPR)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_PDVPR)

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If


        'GOTOVINA UPLATA
        Dim rsGotU As DAO.Recordset

        ' Payments are taken net of their PDV columns in one query, and the result is posted as
        ' izlaz on KONTOBL_PRU.
        rsGotU = dbsDefault.OpenRecordset("select sum(gotu + karticau + virmanu)  - sum(gotupdv + kupdv + vupdv)  from dnevnikblagajne")
        Dim iznosGotU As Decimal = ZbirIliNula(rsGotU.Fields(0).Value)
        If iznosGotU <> 0 Then


            ulaz = 0
            izlaz = iznosGotU


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            rs2.Fields(5).Value = "001"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTOBL_PRU


            rs2.Fields(26).Value = NazivKonta(KONTOBL_PRU)


            rs2.Fields(30).Value = NazivKonta(KONTOBL_PRU)


            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0


            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If


        'bankovna blagajna IZLAZ
        Dim rsBKI As DAO.Recordset


        ' This sums izlaz for rows where kontop is the cash account and tipdok is '101'. The
        ' parameter is bound the same way as in the earlier QueryDef.
        Dim qdBKI As DAO.QueryDef = dbsDefault.CreateQueryDef("", "PARAMETERS pKonto Text ( 255 ); select sum(izlaz) from dnevnikblagajne where kontop = pKonto and tipdok = '101'")
        qdBKI.Parameters("pKonto").Value = KONTO_BLAGAJNA
        rsBKI = qdBKI.OpenRecordset()
        ' This block tests for DBNull instead of a non-zero total. When matching rows exist but
        ' sum to exactly 0, an entry is still written with zero amounts.
        If Not IsDBNull(rsBKI.Fields(0).Value) Then

            izlaz = 0
            ' The sum is formatted to two decimals and converted back to Decimal; for example,
            ' 12.346 becomes 12.35. It is posted as ulaz.
            ulaz = Format(rsBKI.Fields(0).Value, "0.00")


            JIB = FIRMA_JIB
            PDV = FIRMA_PDV
            tipdokumenta = ""

            'Partner
            rs2.AddNew()
            For i = 1 To rs2.Fields.Count - 2
                rs2.Fields(i).Value = 0
            Next i

            rs2.Fields(1).Value = "U PRIPREMI"
            rs2.Fields(2).Value = FIRMA_SIFRA
            rs2.Fields(3).Value = PJ_SIFRA
            rs2.Fields(4).Value = POSLOVNA_GODINA
            ' Unlike the other summary entries, this one carries document type "101", and it is
            ' booked on KONTO_PRELAZNI.
            rs2.Fields(5).Value = "101"
            rs2.Fields(6).Value = Format(DateTimePicker1.Value, "dd") & "/" & Format(DateTimePicker1.Value, "MM")
            rs2.Fields(7).Value = "0"

            rs2.Fields(8).Value = BLAGAJNA_SIFRA
            rs2.Fields(9).Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(10).Value = FIRMA_ENTITET
            rs2.Fields(11).Value = FIRMA_MJESTO

            rs2.Fields(12).Value = JIB
            rs2.Fields(13).Value = PDV

            rs2.Fields(14).Value = "0 - Registrovani PDV obveznik"
            rs2.Fields(15).Value = DateTimePicker1.Value
            rs2.Fields(16).Value = DateTimePicker1.Value
            rs2.Fields(17).Value = DateTimePicker1.Value
            rs2.Fields(18).Value = KONTO_PRELAZNI

            rs2.Fields(26).Value = NazivKonta(KONTO_PRELAZNI)


            rs2.Fields(30).Value = NazivKonta(KONTO_PRELAZNI)

            rs2.Fields(19).Value = ulaz
            rs2.Fields(20).Value = izlaz
            rs2.Fields(21).Value = ulaz - izlaz

            'Knjiga
            rs2.Fields("pdvkojisemozeodbiti").Value = 0
            rs2.Fields("pdvkojisenemozeodbiti").Value = 0
            rs2.Fields("iznoszaoslobodjenjepdv").Value = 0

            rs2.Fields("NazivDok").Value = PronadjiNaziv(BLAGAJNA_SIFRA)


            rs2.Fields(27).Value = ""
            rs2.Fields(28).Value = ""
            rs2.Fields(29).Value = ""
            rs2.Fields(31).Value = ""
            rs2.Fields(32).Value = ""
            rs2.Fields(32).Value = 0
            rs2.Fields(33).Value = 0


            rs2.Fields("datumblagajne").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")

            rs2.Update()

        End If

        ' These UI updates run only after every entry has been saved. An exception earlier in the
        ' method skips them.
        TextBox6.Text = "Blagajna " & Format(DateTimePicker1.Value, "dd.MM.yyyy")
        DateTimePicker3.Value = DateTimePicker1.Value
        DateTimePicker2.Value = DateTimePicker1.Value



        ' Timer4 is started only after the draft table is fully rebuilt.
        Timer4.Enabled = True
        Finally
            ' The database is closed on success and on error. The recordsets and QueryDefs opened
            ' from it are not closed separately.
            dbsDefault.Close()
        End Try

    End Sub

End Class
