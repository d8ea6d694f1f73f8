''' <summary>
''' Books documents from the Welnerio database into the temporary journal table dnevnik. Konto, Duguje,
''' Potrazuje, TipdokFik, TipdokUINO and IznosPDV are shared by all procedures and keep their values
''' between calls, so two bookings must not run at the same time.
''' </summary>
Module modInoprtWelnerio
    ''' <summary>
    ''' Must be set before any booking procedure runs, because every query filters dok_osnovna on pg
    ''' = PG_WELNERIO.
    ''' </summary>
    Public PG_WELNERIO As String
    Public IMPORT_OPIS, IMPORT_DATUM_OD, IMPORT_DATUM_DO As String
    ''' <summary>
    ''' Holds the account code of the row being built. Each row block assigns it before the row's
    ''' Konto and kontonaziv columns are written, so no row records the code left over from the row
    ''' before it.
    ''' </summary>
    Dim Konto As String
    ''' <summary>
    ''' Debit and credit of the row being built; the saldo column is written as their difference. As
    ''' Decimal, the two-decimal amounts produced through Format subtract without binary rounding
    ''' drift.
    ''' </summary>
    Dim Duguje, Potrazuje As Decimal
    ''' <summary>
    ''' Document code written into the tipdok column of every row of one booking: "01" for a
    ''' calculation, "11" for a sales invoice and "16" for register turnover.
    ''' </summary>
    Dim TipdokFik As String
    ''' <summary>
    ''' UINO type of the booking. In the two partner procedures it is "01" or "04" depending on
    ''' partner type, and in register turnover it is "01". Only the partner row writes it, plus the
    ''' 1339 row in the calculation; the other rows write an empty string.
    ''' </summary>
    Dim TipdokUINO As String
    ''' <summary>
    ''' VAT amount of the current document. It is computed once near the start of each procedure and
    ''' then used twice: in the partner or cash row's pdvkojisemozeodbiti column and as the amount
    ''' on the VAT account row, 2700 or 4700.
    ''' </summary>
    Dim IznosPDV As Decimal
    ''' <summary>
    ''' Module fields are initialised once, on first use of the module. Each booking procedure then
    ''' reads the form's picker again when it starts, so its lines get the date the picker shows at
    ''' that moment.
    ''' </summary>
    Dim DatumKnjizenjaFromWelnerio As Date = frmImportFromWelnerio.DatePickerDo.Value

    ''' <summary>
    ''' Books one purchase calculation (document type "10" in dok_osnovna) as five lines. These are
    ''' a supplier credit, a deductible VAT debit on 2700, a debit on 1330 and credits on 1335 and
    ''' 1339. brojDok locates the source document and numbers the stock lines.
    ''' </summary>
    Sub KnjiziKalkulacije(brojDok As String, brojDokPrijem As String)
        ' All five rows of this calculation take datumknjizenja from this single read, so one
        ' document's rows share one posting date, while datumdokumenta comes from the source row.
        DatumKnjizenjaFromWelnerio = frmImportFromWelnerio.DatePickerDo.Value


        ' A new DBEngine is created for each call, and both the source database and the journal
        ' file are opened through it.
        Dim dbEngineWelnerio As DAO.DBEngine = New DAO.DBEngine
        Dim dbWelnerio, dbKnjizenjaTmp As DAO.Database
        Dim rsWelnerio, rsKnjTmp As DAO.Recordset


        ' The source database is opened before the Try, so the Finally block can close it without
        ' checking for Nothing. If this open throws, nothing is open yet and the error goes
        ' straight to the caller.
        dbWelnerio = dbEngineWelnerio.OpenDatabase(FIRMA_BAZA_WELNERIO)
        ' There is no Catch, so any DAO error still reaches the caller, but only after the Finally
        ' block has closed what was opened.
        Try
        ' Each company and business year has its own temporary journal file in the application
        ' folder, named from FIRMA_SIFRA and POSLOVNA_GODINA.
        dbKnjizenjaTmp = dbEngineWelnerio.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' The document number and pg value travel as query parameters, so quotes inside them do
        ' not change the SQL text. Only calculations of type "10" are read.
        Dim qdWelnerio As DAO.QueryDef = dbWelnerio.CreateQueryDef("", "PARAMETERS pBrojDok Text, pPG Text; select * from dok_osnovna where brojdok = pBrojDok and pg = pPG and tipdok = '10'")
        qdWelnerio.Parameters("pBrojDok").Value = brojDok
        qdWelnerio.Parameters("pPG").Value = PG_WELNERIO
        ' The parameter values must be set before OpenRecordset runs the query; the recordset
        ' reflects the values present at this call.
        rsWelnerio = qdWelnerio.OpenRecordset()
        ' Only the first returned row is used. If no row matches brojDok, PG_WELNERIO and type "10",
        ' this read raises a DAO no-current-record error before anything has been written to the
        ' journal.
        Dim datumDok As String = rsWelnerio.Fields("datum").Value
        ' dnevnik is opened without a type argument. Below, rows are only appended to it with
        ' AddNew and Update and never read back.
        rsKnjTmp = dbKnjizenjaTmp.OpenRecordset("dnevnik")

        ' Each amount is rounded to two decimals through Format before subtracting, so the VAT
        ' agrees with the printed figures. For example, 117.00 with VAT minus 100.00 without VAT
        ' gives 17.00 of deductible input VAT.
        IznosPDV = CDec(Format(rsWelnerio.Fields("VrRobePoUlaznojFakturiSaPDV").Value, "0.00")) - CDec(Format(rsWelnerio.Fields("VrRobepoULFakturiBezPDV").Value, "0.00"))
        ' Each Update below writes its row at once, with no transaction around the five rows. An
        ' error part-way through leaves the rows already written for this document in dnevnik.
        rsKnjTmp.AddNew()

        ' This is set before the partner branch because all five rows write the same code to
        ' tipdok, whichever branch runs.
        TipdokFik = "01"

        ' OBAVEZE PREMA DOBAVLJACU 
        If rsWelnerio.Fields("PartnerTIP").Value <> "5" Then
            ' Entity matching is exact string equality on the three names below. Any other text
            ' gets the Republika Srpska account 4320, set first because Konto is a module field
            ' shared by all procedures.
            TipdokUINO = "01"
            Konto = "4320"
            If rsWelnerio.Fields("PartnerEntitet").Value = "Republika Srpska" Then
                Konto = "4320"
            End If

            ' The three names are tested with separate Ifs, not ElseIf. Because the strings
            ' differ, at most one test matches; "Brcko Distrikt" ends with 4340.
            If rsWelnerio.Fields("PartnerEntitet").Value = "Brcko Distrikt" Then
                Konto = "4340"
            End If

            ' For "Federacija BIH" the 4320 default is replaced with 4330. An entity with any
            ' other spelling keeps 4320.
            If rsWelnerio.Fields("PartnerEntitet").Value = "Federacija BIH" Then
                Konto = "4330"
            End If

            ' The supplier row is a pure credit, so its debit is set to zero before the row is
            ' written.
            Duguje = 0.0F
            ' The supplier is credited with the full invoice value including VAT, which equals the
            ' net value plus the 2700 VAT debit below.
            Potrazuje = CDec(Format(rsWelnerio.Fields("VrRobePoUlaznojFakturiSaPDV").Value, "0.00"))

        Else
            ' Partner type "5" always books to 4350 with UINO type "04", whatever its entity.
            TipdokUINO = "04"
            Konto = "4350"
            ' Both branches credit the same full value with VAT. Only the account and the UINO
            ' type differ between them.
            Potrazuje = CDec(Format(rsWelnerio.Fields("VrRobePoUlaznojFakturiSaPDV").Value, "0.00"))
        End If

        ' "U PRIPREMI" marks the line as waiting for a posting order. Every line of every document
        ' written here gets the same marker.
        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        ' Company, unit and business year come from application-wide values, not from the source
        ' row. They are repeated on every row so each journal line can be selected on its own.
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        ' The supplier and VAT lines carry the receipt number brojDokPrijem. The three stock lines
        ' from 1330 on carry the calculation number brojDok instead.
        rsKnjTmp.Fields("brojdok").Value = brojDokPrijem
        ' Only this row and the 1339 row write the partner's UINO type. The 2700, 1330 and 1335
        ' rows write an empty string.
        rsKnjTmp.Fields("tipdokuino").Value = TipdokUINO
        ' The partner columns are copied onto every row, including the VAT and stock rows, so each
        ' journal line names the supplier of its document.
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        ' The posting date is the picker date read at the top of the procedure, not the document
        ' date, and the two can differ.
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        ' The document date is read from the source row again here rather than from the datumDok
        ' local read above.
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        ' saldo is always Duguje minus Potrazuje, so credit lines carry a negative saldo. For
        ' example, Potrazuje 117.00 gives saldo -117.00.
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        ' Only the partner line carries the VAT amount in pdvkojisemozeodbiti; every other line
        ' writes 0 there. The amount is therefore counted once per document.
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = IznosPDV
        ' Non-deductible VAT and the exemption amount are written as 0 on every row that this
        ' module writes.
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        ' UlRn marks the supplier and VAT rows; the three stock rows of the same calculation are
        ' marked Klk.
        rsKnjTmp.Fields("nazivdok").Value = "UlRn"
        ' NazivKonta receives the Konto assigned for this row, so kontonaziv follows the row's
        ' account. Changing Konto after this line would leave the two columns describing different
        ' accounts.
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0
        ' Update appends the supplier row at once. The next AddNew starts an empty row, so every
        ' column has to be written again for it.
        rsKnjTmp.Update()

        rsKnjTmp.AddNew()
        ' 2700 receives the deductible input VAT as a debit. With 117.00 with VAT and 100.00
        ' without, Duguje is 17.00 and saldo is 17.00.
        Konto = "2700"
        Potrazuje = 0.0F
        Duguje = IznosPDV

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        ' The VAT row carries the receipt number, the same as the supplier row.
        rsKnjTmp.Fields("brojdok").Value = brojDokPrijem
        ' The VAT row writes an empty string for the UINO type, not the partner's type.
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "UlRn"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()

        rsKnjTmp.AddNew()
        ' 1330 is debited with the rounded retail value with VAT. For example, 117.00 gives Duguje
        ' 117.00 and saldo 117.00.
        Konto = "1330"
        Potrazuje = 0.0F
        ' Stock is debited at the retail value with VAT, not at the purchase price. The VAT and
        ' margin parts are then credited to 1335 and 1339 below.
        Duguje = CDec(Format(rsWelnerio.Fields("prodajnavrijednostrobesapdv").Value, "0.00"))

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        ' The stock rows switch to the calculation number, so the supplier and VAT rows of one
        ' document carry a different brojdok.
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        ' Klk marks this row and the 1335 and 1339 rows that follow.
        rsKnjTmp.Fields("nazivdok").Value = "Klk"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()

        rsKnjTmp.AddNew()
        ' 1335 takes the VAT contained in the retail price. Both retail values are rounded through
        ' Format before subtracting, so the difference has at most two decimals.
        Konto = "1335"
        ' This is the VAT contained in the retail price. For example, 117.00 - 100.00 = 17.00 is
        ' credited to 1335, against the 117.00 debited to 1330 above.
        Potrazuje = CDec(Format(rsWelnerio.Fields("prodajnavrijednostrobesapdv").Value, "0.00")) - CDec(Format(rsWelnerio.Fields("prodajnavrijednostrobebezpdv").Value, "0.00"))
        ' The 1335 row is a pure credit, so its debit is zeroed.
        Duguje = 0.0F

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "Klk"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()

        rsKnjTmp.AddNew()
        ' 1339 takes the margin. It turns negative when purchase value plus costs exceed the
        ' retail value without VAT. For example, 90.00 - (100.00 + 10.00) = -20.00 gives Potrazuje
        ' -20.00 and saldo 20.00.
        Konto = "1339"

        ' Margin is the retail value without VAT less the purchase value and procurement costs,
        ' both without VAT. For example, 150.00 - (100.00 + 10.00) = 40.00 is credited to 1339.
        Potrazuje = CDec(Format(rsWelnerio.Fields("prodajnavrijednostrobebezpdv").Value, "0.00")) - (CDec(Format(rsWelnerio.Fields("VrRobepoULFakturiBezPDV").Value, "0.00")) + CDec(Format(rsWelnerio.Fields("TroskovinabavkeBezPDV").Value, "0.00")))
        ' Like 1335, the margin row is a pure credit, so its debit is zeroed.
        Duguje = 0.0F

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        ' Unlike the VAT and the other stock lines, which write an empty UINO type, this margin
        ' line repeats the partner's UINO type.
        rsKnjTmp.Fields("tipdokuino").Value = TipdokUINO
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "Klk"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0
        ' This Update writes the fifth and last row of the calculation; nothing after it touches
        ' dnevnik.
        rsKnjTmp.Update()

        ' Closing each Database also closes the recordsets opened on it.
        Finally
            ' dbKnjizenjaTmp is still Nothing when the journal file failed to open, so it is
            ' closed only when it was opened. dbWelnerio was opened before the Try and is closed
            ' in either case.
            If dbKnjizenjaTmp IsNot Nothing Then dbKnjizenjaTmp.Close()
            dbWelnerio.Close()
        End Try
    End Sub
    ''' <summary>
    ''' This takes the same four arguments as the sales and register procedures, but its body only
    ''' declares locals. It opens no database and writes nothing to dnevnik, so a call returns
    ''' without effect.
    ''' </summary>
    Sub KnjiziNivelacije(brojDok As String, tipDok As String, OpisKnjizenja As String, DatumDok As String)
        Dim dbEngineWelnerio As DAO.DBEngine
        Dim dbWelnerio, dbKnjizenjaTmp As DAO.Database
        Dim rsWelnerio, rsKnjTmp As DAO.Recordset


    End Sub
    ''' <summary>
    ''' Books one sales invoice of type tipDok as five lines. These are a customer debit, output VAT
    ''' on 4700, matching 1330 and 5010 lines and revenue on 6010. Document code "11" is written on
    ''' every line.
    ''' </summary>
    Sub KnjiziIzlazniRacun(brojDok As String, tipDok As String, OpisKnjizenja As String, DatumDok As String)
        ' As in the calculation, the posting date is read from the picker once here, and all five
        ' rows below carry it.
        DatumKnjizenjaFromWelnerio = frmImportFromWelnerio.DatePickerDo.Value

        Dim dbEngineWelnerio As DAO.DBEngine = New DAO.DBEngine
        Dim dbWelnerio, dbKnjizenjaTmp As DAO.Database
        Dim rsWelnerio, rsKnjTmp As DAO.Recordset


        dbWelnerio = dbEngineWelnerio.OpenDatabase(FIRMA_BAZA_WELNERIO)
        ' The journal path is built the same way as in KnjiziKalkulacije, so every booking
        ' procedure appends to the same dnevnik of the current company and year.
        dbKnjizenjaTmp = dbEngineWelnerio.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' Here the document type comes from the caller through pTipDok, while the calculation
        ' query fixes tipdok to '10'.
        Dim qdWelnerio As DAO.QueryDef = dbWelnerio.CreateQueryDef("", "PARAMETERS pBrojDok Text, pPG Text, pTipDok Text; select * from dok_osnovna where brojdok = pBrojDok and pg = pPG and tipdok = pTipDok")
        qdWelnerio.Parameters("pBrojDok").Value = brojDok
        qdWelnerio.Parameters("pPG").Value = PG_WELNERIO
        ' tipDok only selects the source row. The code written to the journal is the fixed
        ' TipdokFik assigned below.
        qdWelnerio.Parameters("pTipDok").Value = tipDok
        rsWelnerio = qdWelnerio.OpenRecordset()

        ' DatumDok is passed ByVal, so this assignment stays local and the caller's value is not
        ' changed.
        DatumDok = rsWelnerio.Fields("datum").Value

        ' The journal table is opened only after the source row has been read, as in the
        ' calculation.
        rsKnjTmp = dbKnjizenjaTmp.OpenRecordset("dnevnik")

        ' Output VAT is the invoice value with VAT minus the discounted value that 6010 credits
        ' below. For example, 117.00 - 100.00 = 17.00 is credited to 4700.
        IznosPDV = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00")) - CDec(Format(rsWelnerio.Fields("IzlazVrijednostRobeSaRabatom").Value, "0.00"))

        rsKnjTmp.AddNew()

        TipdokFik = "11"

        ' Partner type "5" takes the Else branch with account 2040; every other type chooses an
        ' account by entity.
        If rsWelnerio.Fields("PartnerTIP").Value <> "5" Then
            TipdokUINO = "01"

            ' Any entity other than the three names below gets the Republika Srpska account 2010.
            Konto = "2010"
            If rsWelnerio.Fields("PartnerEntitet").Value = "Republika Srpska" Then
                Konto = "2010"

            End If

            If rsWelnerio.Fields("PartnerEntitet").Value = "Brcko Distrikt" Then
                ' "Brcko Distrikt" replaces the 2010 default with 2030. Only an exact match on one
                ' of the three names changes the default.
                Konto = "2030"
            End If

            If rsWelnerio.Fields("PartnerEntitet").Value = "Federacija BIH" Then
                ' "Federacija BIH" becomes 2020. Because the three Ifs are independent and the
                ' names differ, the order of these tests does not change the result.
                Konto = "2020"
            End If

            ' DAO looks up field names without regard to case, so this reads the same column as
            ' IzlazVrijednostrobeSaPDV elsewhere. The customer is debited with the full value with
            ' VAT, for example 117.00.
            Duguje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobesaPDV").Value, "0.00"))
            Potrazuje = 0.0F
        Else
            TipdokUINO = "04"
            Konto = "2040"
            ' Partner type "5" is debited on 2040 with the value without VAT, and its UINO type is
            ' "04".
            Duguje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobebezPDV").Value, "0.00"))
            Potrazuje = 0.0F

        End If

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        ' Every sales row carries the invoice number brojDok; unlike the calculation, there is no
        ' separate receipt number.
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = TipdokUINO
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        ' The output VAT goes into the same pdvkojisemozeodbiti column that the calculation uses
        ' for input VAT. Only the customer row carries it; the other four rows write 0.
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = IznosPDV
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        ' IzlRn marks all five rows of the invoice.
        rsKnjTmp.Fields("nazivdok").Value = "IzlRn"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()

        rsKnjTmp.AddNew()
        ' 4700 takes the output VAT as a credit. With 17.00 computed above, Potrazuje is 17.00 and
        ' saldo is -17.00.
        Konto = "4700"
        Potrazuje = IznosPDV
        Duguje = 0.0F

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "IzlRn"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()


        rsKnjTmp.AddNew()
        ' This stock line and the 5010 line below carry the same amount on opposite sides, so
        ' together they net to zero.
        Konto = "1330"
        ' An invoice of 117.00 with VAT gives a 1330 credit of 117.00 and saldo -117.00.
        Potrazuje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00"))
        Duguje = 0.0F

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "IzlRn"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()


        rsKnjTmp.AddNew()
        ' 5010 is debited with the same rounded value with VAT that 1330 was credited with, giving
        ' saldo 117.00 against -117.00.
        Konto = "5010"
        Potrazuje = 0.0F
        Duguje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00"))

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "IzlRn"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0
        rsKnjTmp.Update()

        ' prodajna vrijednost 

        rsKnjTmp.AddNew()
        ' For a partner of another type, with 117.00 with VAT and 100.00 after discount, the
        ' debits 117.00 + 117.00 and the credits 17.00 + 117.00 + 100.00 both total 234.00.
        Konto = "6010"
        ' IzlazVrijednostRobeSaRabatom is the same field that was subtracted when IznosPDV was
        ' computed. The 4700 and 6010 credits therefore add up to the value with VAT: 17.00 +
        ' 100.00 = 117.00.
        Potrazuje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostRobeSaRabatom").Value, "0.00"))

        Duguje = 0.0F

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "IzlRn"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0
        rsKnjTmp.Update()


        ' The journal is closed first, then the source. Every row was already written by its own
        ' Update, so closing adds nothing to dnevnik.
        dbKnjizenjaTmp.Close()
        dbWelnerio.Close()

    End Sub
    ''' <summary>
    ''' Books one day's register turnover with the same five-line layout as the sales invoice. The
    ''' cash account takes the place of the customer, and document code "16" is written on every
    ''' line.
    ''' </summary>
    Sub KnjiziDnevniPromet(brojDok As String, tipDok As String, OpisKnjizenja As String, DatumDok As String)
        ' The posting date comes from the picker again, so a turnover booked after changing the
        ' picker gets the new date.
        DatumKnjizenjaFromWelnerio = frmImportFromWelnerio.DatePickerDo.Value
        Dim dbEngineWelnerio As DAO.DBEngine = New DAO.DBEngine
        Dim dbWelnerio, dbKnjizenjaTmp As DAO.Database
        Dim rsWelnerio, rsKnjTmp As DAO.Recordset


        dbWelnerio = dbEngineWelnerio.OpenDatabase(FIRMA_BAZA_WELNERIO)
        dbKnjizenjaTmp = dbEngineWelnerio.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' This is the same parameterised query as in KnjiziIzlazniRacun, and tipDok selects which
        ' turnover document is read.
        Dim qdWelnerio As DAO.QueryDef = dbWelnerio.CreateQueryDef("", "PARAMETERS pBrojDok Text, pPG Text, pTipDok Text; select * from dok_osnovna where brojdok = pBrojDok and pg = pPG and tipdok = pTipDok")
        qdWelnerio.Parameters("pBrojDok").Value = brojDok
        qdWelnerio.Parameters("pPG").Value = PG_WELNERIO
        qdWelnerio.Parameters("pTipDok").Value = tipDok
        rsWelnerio = qdWelnerio.OpenRecordset()

        ' DatumDok is local to this call, as in the sales procedure, and the rows read datum from
        ' the source row directly.
        DatumDok = rsWelnerio.Fields("datum").Value

        rsKnjTmp = dbKnjizenjaTmp.OpenRecordset("dnevnik")

        ' Output VAT uses the sales invoice formula, value with VAT less discounted value. For
        ' example, 117.00 - 100.00 = 17.00.
        IznosPDV = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00")) - CDec(Format(rsWelnerio.Fields("IzlazVrijednostRobeSaRabatom").Value, "0.00"))

        rsKnjTmp.AddNew()

        ' Code "16" goes to tipdok on all five rows.
        TipdokFik = "16"
        TipdokUINO = "01"

        ' The cash account is debited with the full rounded value with VAT, for example 117.00.
        Duguje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobesaPDV").Value, "0.00"))
        Potrazuje = 0.0F
        ' Register turnover debits the cash account from KONTO_BLAGAJNA rather than a partner
        ' account. Every document uses UINO type "01", whatever the partner type.
        Konto = KONTO_BLAGAJNA

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = TipdokUINO
        ' The partner columns are still copied from the source row, although the debit goes to the
        ' cash account and not to a partner account.
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        ' The output VAT is recorded on the cash row in pdvkojisemozeodbiti, matching the customer
        ' row of a sales invoice.
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = IznosPDV
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        ' DPRk marks all five rows of the turnover booking.
        rsKnjTmp.Fields("nazivdok").Value = "DPRk"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()

        rsKnjTmp.AddNew()
        ' 4700 is credited with the output VAT. For example, 17.00 gives saldo -17.00.
        Konto = "4700"
        Potrazuje = IznosPDV
        Duguje = 0.0F

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "DPRk"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()


        rsKnjTmp.AddNew()
        ' As in the sales invoice, 1330 is credited and 5010 debited with the same value with VAT,
        ' so the pair nets to zero.
        Konto = "1330"
        Potrazuje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00"))
        Duguje = 0.0F

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "DPRk"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0

        rsKnjTmp.Update()


        rsKnjTmp.AddNew()
        ' This mirrors the 1330 credit above with the same amount on the debit side. For example,
        ' 117.00 here against 117.00 there.
        Konto = "5010"
        Potrazuje = 0.0F
        Duguje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00"))

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "DPRk"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0
        rsKnjTmp.Update()


        ' prodajna vrijednost 

        rsKnjTmp.AddNew()
        ' 6010 takes the value after discount. Debits are the cash and 5010 rows at 117.00 each,
        ' 234.00 in total. Credits are 4700, 1330 and 6010, 17.00 + 117.00 + 100.00 = 234.00, so
        ' the turnover booking balances.
        Konto = "6010"
        Potrazuje = CDec(Format(rsWelnerio.Fields("IzlazVrijednostRobeSaRabatom").Value, "0.00"))

        Duguje = 0.0F

        rsKnjTmp.Fields("brojnaloga").Value = "U PRIPREMI"
        rsKnjTmp.Fields("sifrafirme").Value = FIRMA_SIFRA
        rsKnjTmp.Fields("sifrapj").Value = PJ_SIFRA
        rsKnjTmp.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rsKnjTmp.Fields("tipdok").Value = TipdokFik
        rsKnjTmp.Fields("brojdok").Value = brojDok
        rsKnjTmp.Fields("tipdokuino").Value = ""
        rsKnjTmp.Fields("partnersifra").Value = rsWelnerio.Fields("PartnerSifra").Value
        rsKnjTmp.Fields("partnernaziv").Value = rsWelnerio.Fields("Partnernaziv").Value
        rsKnjTmp.Fields("partnerentitet").Value = rsWelnerio.Fields("Partnerentitet").Value
        rsKnjTmp.Fields("partnermjesto").Value = rsWelnerio.Fields("Partnermjesto").Value
        rsKnjTmp.Fields("partenrjib").Value = rsWelnerio.Fields("Partnerjib").Value
        rsKnjTmp.Fields("partnerpdv").Value = rsWelnerio.Fields("Partnerpdv").Value
        rsKnjTmp.Fields("partnertip").Value = rsWelnerio.Fields("Partnertip").Value
        rsKnjTmp.Fields("datumknjizenja").Value = DatumKnjizenjaFromWelnerio
        rsKnjTmp.Fields("datumdokumenta").Value = rsWelnerio.Fields("datum").Value
        rsKnjTmp.Fields("datumprijema").Value = rsWelnerio.Fields("DatumPrijemIsporuka").Value
        rsKnjTmp.Fields("Konto").Value = Konto
        rsKnjTmp.Fields("Duguje").Value = Duguje
        rsKnjTmp.Fields("Potrazuje").Value = Potrazuje
        rsKnjTmp.Fields("saldo").Value = Duguje - Potrazuje
        rsKnjTmp.Fields("pdvkojisemozeodbiti").Value = 0
        rsKnjTmp.Fields("pdvkojisenemozeodbiti").Value = 0
        rsKnjTmp.Fields("iznoszaoslobodjenjepdv").Value = 0
        rsKnjTmp.Fields("nazivdok").Value = "DPRk"
        rsKnjTmp.Fields("kontonaziv").Value = NazivKonta(Konto)
        rsKnjTmp.Fields("url").Value = 0
        rsKnjTmp.Update()


        ' Both databases are closed only after all five rows have been written.
        dbKnjizenjaTmp.Close()
        dbWelnerio.Close()


    End Sub

End Module
