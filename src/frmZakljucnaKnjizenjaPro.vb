''' <summary>
''' A dialog that posts the year-end closing entries into the journal database of the current
''' business year. The Load handler presets the posting date, and Button1 runs ZakljuciKnjizenja.
''' That routine removes earlier closing rows, compacts the database, takes a new order number and
''' lets KnjizenjeZak5 and KnjizenjeZak6 post per account group. It then appends summary rows to
''' DNEVNIK and writes one order header into NALOZI. Every query that filters by order number goes
''' through OtvoriZaNalog. The globals FIRMA_PATH, POSLOVNA_GODINA, FIRMA_SIFRA and PJ_SIFRA choose
''' the file and stamp the rows, and ZAKLJUCNA_IZ_PRENOS decides whether a transfer form follows.
''' </summary>
Public Class frmZakljucnaKnjizenjaPro

    ''' <summary>
    ''' Presets the picker to 31 December of POSLOVNA_GODINA, so with 2023 the text "31.12.2023" is
    ''' built and converted. Every row that ZakljuciKnjizenja writes takes its posting, document and
    ''' receipt dates from this picker. The user may still change it before starting.
    ''' </summary>
    Private Sub frmZakljucnaKnjizenjaPro_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim sDatum As String
        sDatum = "31.12." & POSLOVNA_GODINA     'default je 31.12. tekuce god.
        Dim datKnjDok As Date
        ' CDate parses with the current culture, so this day-first, dot-separated text converts
        ' only where that culture accepts the dd.MM.yyyy order.
        datKnjDok = CDate(sDatum)
        DateTimePicker1.Value = datKnjDok

    End Sub

    ''' <summary>
    ''' Opens a recordset for SQL that refers to [pBrojNaloga]. The method prepends a PARAMETERS
    ''' clause that declares the name as Text(255) and binds sBroj as its value, so the order number
    ''' is never spliced into the SQL text. A QueryDef created with an empty name is temporary in
    ''' DAO and is not saved to the database.
    ''' </summary>
    Private Function OtvoriZaNalog(db As DAO.Database, sql As String, sBroj As String) As DAO.Recordset
        Dim qd As DAO.QueryDef
        ' The SQL passed in must use exactly the name pBrojNaloga, or the Parameters lookup on the
        ' next line fails.
        qd = db.CreateQueryDef("", "PARAMETERS pBrojNaloga Text ( 255 ); " & sql)
        qd.Parameters("pBrojNaloga").Value = sBroj
        Return qd.OpenRecordset()
    End Function

    ''' <summary>
    ''' Runs the whole closing in a fixed order. First it deletes old closing rows and compacts the
    ''' database. Next it gets a new order number, and the class 5 and class 6 postings go onto that
    ''' order. The routine then reads their sums, appends the 5990/6990/7100/7110/7120/7200/3410
    ''' rows and writes the order header. Later steps read rows written by earlier ones under the
    ''' same order number, so reordering the steps changes the amounts. There is no Catch, so any
    ''' DAO error goes to the Button1 handler after Finally closes the databases.
    ''' </summary>
    Private Sub ZakljuciKnjizenja()
        ProgressBar1.Visible = True
        ProgressBar2.Visible = True
        Dim ukPriDec As Decimal
        Dim uk5Dec As Decimal
        Dim Rez As Decimal
        Dim dbFirma As DAO.Database
        Dim recFirma As DAO.Recordset
        Dim dbKnjizenja As DAO.Database
        Dim recKnjizenja As DAO.Recordset
        Dim recPregled As DAO.Recordset
        Dim recNalozi As DAO.Recordset
        Dim dbEngine As DAO.DBEngine
        ' A single DBEngine instance opens every database handle in this routine, including the
        ' handle reopened after compaction.
        dbEngine = New DAO.DBEngine
        Try
        dbKnjizenja = dbEngine.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        dbFirma = dbEngine.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        Dim brojPazara As String
        Dim recPazar As DAO.Recordset
        Dim DatVal As Date
        ' Deletes journal rows whose nazivdok starts with the 19 characters "Zakljucno knjizenje".
        ' Every row this routine writes carries that prefix, so a repeated run replaces the
        ' earlier closing instead of adding to it. The delete must come before the sums below, or
        ' they would include the old closing rows.
        dbKnjizenja.Execute("delete from dnevnik where left(nazivdok,19) = 'Zakljucno knjizenje'")
        ' The order headers get the same treatment: NALOZI rows whose description starts with
        ' "Zakljucno knjizenje" are removed, and this routine writes that exact description again
        ' at the end.
        dbKnjizenja.Execute("delete from nalozi where left(opisnaloga,19) = 'Zakljucno knjizenje'")
        ' Both handles are closed and released before ACCCompactDB, because a Jet database cannot
        ' be compacted while a connection still holds the file open.
        dbKnjizenja.Close()                             'zatvara se tabela knjizenja mdb
        dbKnjizenja = Nothing
        dbFirma.Close()
        dbFirma = Nothing
        ACCCompactDB(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenjaBACK.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA)
        ' The compacted file is reopened on the same path, and the rest of the routine works
        ' through this new handle.
        dbKnjizenja = dbEngine.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        Dim sBrojNaloga As String
        Dim sporedakntirani As String
        ' Every row and the header written below carry this order number. The sums that follow
        ' select by it to tell this run's rows from the rest of the journal.
        sBrojNaloga = BROJNALOGA()

        Dim rsPazar As DAO.Recordset
        Dim recNovi As DAO.Recordset
        Dim dokNovi As DAO.Recordset
        Dim fldNovi As DAO.Field
        Dim ikup As Integer
        Dim indUkup As Integer
        Dim progRate As Decimal
        Dim progresRate As Decimal
        Dim brojDokumenta As String
        Dim SumRashDec As Decimal
        Dim sporASter As Decimal
        Dim dokumentNaziv As String
        Dim SumPrihDec As Decimal
        Dim duguje5990 As Decimal
        Dim potrazuje5990 As Decimal
        Dim bilansRezultata As Decimal
        Dim PozZsr As String
        Dim PozSukl As String
        Dim potknj As Decimal
        Dim poduknj As Decimal
        Dim rsKnjizenja As DAO.Recordset
        Dim d1290 As Decimal
        Dim p1290 As Decimal
        Dim d2211 As Decimal
        Dim p2211 As Decimal
        Dim ImaKusura As Boolean
        Dim vrPrihoda As Decimal
        Dim potroseniMaterijal As Decimal
        Dim vrPO As Decimal
        Dim pozicija As String
        Dim temp As String
        Dim i5 As Integer

        Dim duguje0231 As Decimal
        Dim duguje0235 As Decimal

        ' Calls KnjizenjeZak5 once for each two-digit group "50" through "59". Str puts a leading
        ' space in front of a positive number, so Str(50) gives " 50", and the trims reduce it to
        ' "50".
        For i5 = 50 To 59

            KnjizenjeZak5(LTrim(RTrim(Str(i5))), False, True, sBrojNaloga)

        Next
        ' With Option Strict off, the fractional result is rounded on assignment to the Integer
        ' property. With a Maximum of 100, 100 / 3 = 33.33 becomes 33.
        ProgressBar2.Value = ProgressBar2.Maximum / 3

        ' This DNEVNIK table recordset stays open, and every summary row below is appended through
        ' it.
        recNovi = dbKnjizenja.OpenRecordset("DNEVNIK")
        ' Sums the credits of class 5 accounts (first digit '5') among the rows of this order
        ' only, which includes whatever the KnjizenjeZak5 calls wrote under sBrojNaloga.
        recPregled = OtvoriZaNalog(dbKnjizenja, "SELECT SUM(POTRAZUJE) FROM DNEVNIK WHERE brojnaloga = [pBrojNaloga] AND LEFT(KONTO,1) = '5'", sBrojNaloga)


        recNovi.AddNew()
        ' Each new row first gets a default in every field except index 0. DAO type codes 3, 4, 5
        ' and 8 are Integer, Long, Currency and Date, and these get 0. Any other type gets an
        ' empty string. This prevents Null in columns that the assignments below leave unset. The
        ' same loop comes before every AddNew that follows.
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        ' Every summary row is stamped with the document type "99", except the final 3410 row,
        ' which uses "999".
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "5990"
        recNovi.Fields("nazivkonta").Value = NazivKonta("5990")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - PRENOS RASHODA"
        ' The 5990 debit is the raw class 5 credit sum read above, and SumRashDec is taken from
        ' that same value two lines below.
        recNovi.Fields("Duguje").Value = recPregled.Fields(0).Value
        recNovi.Fields("Potrazuje").Value = 0
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        ' datumblagajne "0", epdvporeski "00-00" and tipknj "AFIK" are the same constant stamps on
        ' every row this routine appends.
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' SumRashDec is taken from the same class 5 sum through ZbirIliNula. It is the amount used
        ' later for the 5990 credit, the 7110 rows and the result.
        SumRashDec = ZbirIliNula(recPregled.Fields(0).Value)

        ProgressBar1.Value = 0

        '****************************************************************************POCETAK PRENOSA PRIHODA***************************************************************************
        For i5 = 60 To 69

            ' Calls KnjizenjeZak6 for groups "60" through "69", and it posts under the same order
            ' number as the class 5 calls.
            KnjizenjeZak6(LTrim(RTrim(Str(i5))), False, True, sBrojNaloga)

        Next
        ProgressBar1.Value = 100

        ' Rounded on assignment as before: 100 / 3 * 2 = 66.67 becomes 67.
        ProgressBar2.Value = ProgressBar2.Maximum / 3 * 2


        recPregled = Nothing
        ' Reads both the debit and the credit sum of class 6 accounts within this order. SUM over
        ' no matching rows returns Null, so that case is tested explicitly below.
        recPregled = OtvoriZaNalog(dbKnjizenja, "SELECT SUM(DUGUJE) ,sum(POTRAZUJE) FROM DNEVNIK WHERE brojnaloga = [pBrojNaloga] AND LEFT(KONTO,1) = '6'", sBrojNaloga)

        ' The 6990 credit row is written only when there are class 6 rows on this order; otherwise
        ' no 6990 credit is posted at all.
        If Not IsDBNull(recPregled.Fields(0).Value) Then

            ' SumPrihDec is debit minus credit of those class 6 rows. For example, debits of 1500
            ' and credits of 500 give 1000, which is then credited to 6990.
            SumPrihDec = recPregled.Fields(0).Value - recPregled.Fields(1).Value


            recNovi.AddNew()
            For indUkup = 1 To recNovi.Fields.Count - 1
                If recNovi.Fields(indUkup).Type = 3 Or _
                         recNovi.Fields(indUkup).Type = 4 Or _
                         recNovi.Fields(indUkup).Type = 5 Or _
                         recNovi.Fields(indUkup).Type = 8 Then

                    recNovi.Fields(indUkup).Value = 0
                Else
                    recNovi.Fields(indUkup).Value = ""
                End If
            Next indUkup

            recNovi.Fields("brojnaloga").Value = sBrojNaloga
            recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
            recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
            recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
            recNovi.Fields("tipdok").Value = "99"
            recNovi.Fields("brojdok").Value = sBrojNaloga
            recNovi.Fields("Konto").Value = "6990"
            recNovi.Fields("nazivkonta").Value = NazivKonta("6990")
            recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
            recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
            recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
            recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - PRENOS PRIHODA"
            recNovi.Fields("potrazuje").Value = SumPrihDec
            recNovi.Fields("duguje").Value = 0
            recNovi.Fields("brojnaloga").Value = sBrojNaloga
            recNovi.Fields("datumblagajne").Value = "0"
            recNovi.Fields("epdvporeski").Value = "00-00"
            recNovi.Fields("tipknj").Value = "AFIK"
            recNovi.Update()

        End If

        ' potrazuje5990 is the net class 6 sum, the same SumPrihDec credited to 6990 above.
        If IsDBNull(recPregled.Fields(0).Value) Then

            potrazuje5990 = 0
            ' Without class 6 rows the result is simply the negative of the expenses. For example,
            ' SumRashDec = 700 gives bilansRezultata = -700, and that negative amount then flows
            ' into every 7120, 7200 and 3410 row.
            bilansRezultata = (0 - SumRashDec)

        Else
            potrazuje5990 = SumPrihDec
            ' With revenue 1000 and expenses 700, bilansRezultata = 300. That value is posted on
            ' both sides of 7120 and 7200 and as the 3410 credit.
            bilansRezultata = potrazuje5990 - SumRashDec


        End If

        ' Credits 5990 with SumRashDec. This pairs with the first 5990 row, which was debited from
        ' the same class 5 sum.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "5990"
        recNovi.Fields("nazivkonta").Value = NazivKonta("5990")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = SumRashDec
        recNovi.Fields("duguje").Value = 0
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Debits 7110 with SumRashDec. The matching 7110 credit of the same amount is appended
        ' further down.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "7110"
        recNovi.Fields("nazivkonta").Value = NazivKonta("7110")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = 0
        recNovi.Fields("duguje").Value = SumRashDec
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' The 6990 debit uses potrazuje5990, the same net SumPrihDec the earlier 6990 credit used.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "6990"
        recNovi.Fields("nazivkonta").Value = NazivKonta("6990")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = 0
        recNovi.Fields("duguje").Value = potrazuje5990
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Credits 7100 with the net revenue amount. A 7100 debit of the same amount follows after
        ' the second 7110 row.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "7100"
        recNovi.Fields("nazivkonta").Value = NazivKonta("7100")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = potrazuje5990
        recNovi.Fields("duguje").Value = 0
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Credits 7110 with SumRashDec. Together with the earlier 7110 debit, the account carries
        ' equal and opposite amounts within this order.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "7110"
        recNovi.Fields("nazivkonta").Value = NazivKonta("7110")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = SumRashDec
        recNovi.Fields("duguje").Value = 0
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Debits 7100 with potrazuje5990, mirroring the 7100 credit above.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "7100"
        recNovi.Fields("nazivkonta").Value = NazivKonta("7100")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = 0
        recNovi.Fields("duguje").Value = potrazuje5990
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Credits 7120 with bilansRezultata. With revenue 1000 and expenses 700 that is 300, and a
        ' negative result posts a negative credit.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "7120"
        recNovi.Fields("nazivkonta").Value = NazivKonta("7120")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = bilansRezultata
        recNovi.Fields("duguje").Value = 0
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Debits 7120 with the same bilansRezultata, so the two 7120 rows carry equal amounts on
        ' opposite sides.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "7120"
        recNovi.Fields("nazivkonta").Value = NazivKonta("7120")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = 0
        recNovi.Fields("duguje").Value = bilansRezultata
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Credits 7200 with bilansRezultata.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "7200"
        recNovi.Fields("nazivkonta").Value = NazivKonta("7200")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = bilansRezultata
        recNovi.Fields("duguje").Value = 0
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Debits 7200 with bilansRezultata, mirroring the 7200 credit above.
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "99"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "7200"
        recNovi.Fields("nazivkonta").Value = NazivKonta("7200")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = 0
        recNovi.Fields("duguje").Value = bilansRezultata
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' The last journal row credits 3410 with bilansRezultata. Within this order it is the only
        ' row carrying the result without a matching opposite entry, and it is the one row stamped
        ' with tipdok "999".
        recNovi.AddNew()
        For indUkup = 1 To recNovi.Fields.Count - 1
            If recNovi.Fields(indUkup).Type = 3 Or _
                     recNovi.Fields(indUkup).Type = 4 Or _
                     recNovi.Fields(indUkup).Type = 5 Or _
                     recNovi.Fields(indUkup).Type = 8 Then

                recNovi.Fields(indUkup).Value = 0
            Else
                recNovi.Fields(indUkup).Value = ""
            End If
        Next indUkup

        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Sifrafirme").Value = FIRMA_SIFRA
        recNovi.Fields("Sifrapj").Value = FIRMA_SIFRA
        recNovi.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        recNovi.Fields("tipdok").Value = "999"
        recNovi.Fields("brojdok").Value = sBrojNaloga
        recNovi.Fields("brojnaloga").Value = sBrojNaloga
        recNovi.Fields("Konto").Value = "3410"
        recNovi.Fields("nazivkonta").Value = NazivKonta("3410")
        recNovi.Fields("datumknjizenja").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumdokumenta").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recNovi.Fields("nazivdok").Value = "Zakljucno knjizenje - Obracun I - XII"
        recNovi.Fields("potrazuje").Value = bilansRezultata
        recNovi.Fields("duguje").Value = 0
        recNovi.Fields("datumblagajne").Value = "0"
        recNovi.Fields("epdvporeski").Value = "00-00"
        recNovi.Fields("tipknj").Value = "AFIK"
        recNovi.Update()

        ' Debit and credit totals of every journal row that belongs to another order. They fill
        ' the first group of header totals.
        recKnjizenja = OtvoriZaNalog(dbKnjizenja, "select sum(duguje), sum(potrazuje) from dnevnik where brojnaloga <> [pBrojNaloga]", sBrojNaloga)
        If recKnjizenja.Fields(0).Value = 0 Then

            potknj = 0
            poduknj = 0


        Else
            potknj = recKnjizenja.Fields(0).Value
            poduknj = recKnjizenja.Fields(1).Value
        End If

        ' Debit and credit totals of this order alone, which now include all the rows written
        ' above.
        recKnjizenja = OtvoriZaNalog(dbKnjizenja, "select sum(duguje), sum(potrazuje) from dnevnik where  brojnaloga = [pBrojNaloga]", sBrojNaloga)
        If recKnjizenja.Fields(0).Value = 0 Then

            d1290 = 0
            p1290 = 0

        Else
            d1290 = recKnjizenja.Fields(0).Value
            p1290 = recKnjizenja.Fields(1).Value
        End If

        recKnjizenja = dbKnjizenja.OpenRecordset("select sum(duguje), sum(potrazuje) from dnevnik")

        If recKnjizenja.Fields(0).Value = 0 Then

            d2211 = 0
            p2211 = 0

        Else
            d2211 = recKnjizenja.Fields(0).Value
            p2211 = recKnjizenja.Fields(1).Value
        End If

        ' Writes the header of the new order into NALOZI. An existing header with this number is
        ' edited, and otherwise a new one is added. For a DAO recordset, RecordCount is nonzero as
        ' soon as at least one record exists, which is enough for this test.
        recKnjizenja = OtvoriZaNalog(dbKnjizenja, "select * from nalozi where  brojnaloga = [pBrojNaloga]", sBrojNaloga)

        If recKnjizenja.RecordCount > 0 Then
            recKnjizenja.Edit()
        Else
            recKnjizenja.AddNew()
        End If

        ' Columns are addressed by position, so this block depends on the column order of NALOZI;
        ' inserting or moving a column there would shift every value.
        recKnjizenja.Fields(1).Value = sBrojNaloga
        recKnjizenja.Fields(2).Value = "Zakljucno knjizenje"
        recKnjizenja.Fields(3).Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        recKnjizenja.Fields(4).Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        ' Header totals, worked for other orders at 5000/4800 and this order at 1200/1200. Fields
        ' 5 to 7 become 5000, 4800 and 200. Fields 8 to 10 become 1200, 1200 and 0. Fields 11 to
        ' 13, the combined totals, become 6200, 6000 and 200.
        recKnjizenja.Fields(5).Value = potknj
        recKnjizenja.Fields(6).Value = poduknj
        recKnjizenja.Fields(7).Value = potknj - poduknj
        recKnjizenja.Fields(8).Value = d1290
        recKnjizenja.Fields(9).Value = p1290
        recKnjizenja.Fields(10).Value = d1290 - p1290
        recKnjizenja.Fields(11).Value = potknj + d1290
        recKnjizenja.Fields(12).Value = poduknj + p1290
        recKnjizenja.Fields(13).Value = (potknj + d1290) - (poduknj + p1290)
        recKnjizenja.Fields(14).Value = PJ_SIFRA
        recKnjizenja.Fields(15).Value = 0
        recKnjizenja.Fields(16).Value = POSLOVNA_GODINA
        recKnjizenja.Update()

        ProgressBar2.Value = ProgressBar2.Maximum
        ' The message reports the order number, so the user can find the closing rows in the
        ' journal.
        MsgBox("Zakljucna knjizenja su zavrsena" & vbCrLf & vbCrLf & "Nalaze se na nalogu broj: " & sBrojNaloga)

        Finally
            ' Runs on success and on error alike, closing whichever handles are still assigned.
            If dbKnjizenja IsNot Nothing Then dbKnjizenja.Close()
            If dbFirma IsNot Nothing Then dbFirma.Close()
        End Try
        ' Reached only when nothing above threw, so a failed closing leaves the form open.
        ' Execution continues in this method after Close, which is why the flag check below still
        ' runs.
        Me.Close()

        ' When this form was opened as part of the transfer flow, the flag is 1. The code then
        ' opens frmPrenosPs owned by frmMain and resets the flag, so a later stand-alone closing
        ' does not chain into the transfer.
        If ZAKLJUCNA_IZ_PRENOS = 1 Then
            frmPrenosPs.Show(frmMain)
            ZAKLJUCNA_IZ_PRENOS = 0
        End If

    End Sub

    ''' <summary>
    ''' Starts the closing with the date currently in the picker.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ZakljuciKnjizenja()
    End Sub

    ''' <summary>
    ''' Closes the form without posting anything.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
