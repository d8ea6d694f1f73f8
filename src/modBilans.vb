''' <summary>
''' Builds a trial balance for the current company and business year from the posting journal,
''' writing it into a temporary database. IzradiBilans reads journal rows sorted by account code in
''' one pass. It keeps running debit and credit sums per account, per 3-character group, per
''' 2-character razred, per 1-character klasa and for the whole balance, and writes a row whenever
''' one of those prefixes changes. Class totals go first to a side table and are later copied to the
''' end of brutobilans in digit order, followed by the grand total, after which the rows the caller
''' does not want are deleted. NazivKonta supplies each row's name from the chart of accounts, and
''' UvozPartneri fills shared partner fields by partner code.
''' </summary>
Module modBilans

    ''' <summary>
    ''' Nothing is returned; the result is the contents of brutobilans and bilansklase in the
    ''' temporary database. The Da flags choose which kinds of row survive the final deletes, and a
    ''' non-empty SamoKlasa keeps a single class. The journal path comes from FIRMA_PATH and
    ''' POSLOVNA_GODINA, the date range from BILANS_OD and BILANS_DO, and an optional unit filter
    ''' from PJ_SIFRA.
    ''' </summary>
    Public Sub IzradiBilans(ByVal KontoDa As Boolean, ByVal GrupaDa As Boolean, ByVal RazredDa As Boolean, ByVal KlasaDa As Boolean, ByVal ZbirDa As Boolean,
                      ByVal KontoS As String, ByVal GrupaS As String, ByVal RazredS As String, ByVal KlasaS As String, ByVal PoDatumu As Integer, ByVal SamoKlasa As String)

        ' PoDatumu is set to 1 here, so the date-range queries below are the ones used whatever
        ' value the caller passes.
        PoDatumu = 1
        Dim adoX As DAO.DBEngine
        Dim adoBaza As DAO.Database
        Dim adoRs As DAO.Recordset
        Dim adoBazaDest As DAO.Database
        Dim adoRsDest As DAO.Recordset
        Dim adoRsKlase As DAO.Recordset

        adoX = New DAO.DBEngine

        ' The journal is only read; every write in this procedure goes to adoBazaDest.
        adoBaza = adoX.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' The temporary file name combines appPath, FIRMA_SIFRA and POSLOVNA_GODINA, so each
        ' company and year has its own output file.
        adoBazaDest = adoX.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' Both output tables are emptied first so a run never mixes its rows with an earlier
        ' balance. The file is closed because its path is handed to ACCCompactDB next, and it is
        ' reopened afterwards at the same path.
        adoBazaDest.Execute("delete from brutobilans")
        adoBazaDest.Execute("delete from bilansklase")
        adoBazaDest.Close()

        ACCCompactDB(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_knjizenjaTMPBACK.mdb", appPath)

        adoBazaDest = adoX.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' brutobilans receives account, group, razred, separator, header and total rows in display
        ' order, while bilansklase collects one row per class so the classes can be appended
        ' together later.
        adoRsDest = adoBazaDest.OpenRecordset("brutobilans")
        adoRsKlase = adoBazaDest.OpenRecordset("bilansklase")

        ' Each level has a debit/credit pair: Poc holds opening amounts from PS documents and
        ' Tekuca holds all other postings. The unprefixed pair is per account and restarts at each
        ' account change. The Grupa, Razred and Klasa pairs restart when the 3-, 2- or 1-character
        ' prefix changes. The Zbir pair is never reset and ends as the grand total.
        Dim PocDug As Decimal = 0
        Dim PocPot As Decimal = 0
        Dim TekucaDug As Decimal = 0
        Dim TekucaPot As Decimal = 0
        Dim KlasaPocDug As Decimal = 0
        Dim KlasaPocPot As Decimal = 0
        Dim KlasaTekucaDug As Decimal = 0
        Dim KlasaTekucaPot As Decimal = 0
        Dim RazredPocDug As Decimal = 0
        Dim RazredPocPot As Decimal = 0
        Dim RazredTekucaDug As Decimal = 0
        Dim RazredTekucaPot As Decimal = 0
        Dim GrupaPocDug As Decimal = 0
        Dim GrupaPocPot As Decimal = 0
        Dim GrupaTekucaDug As Decimal = 0
        Dim GrupaTekucaPot As Decimal = 0
        Dim ZbirPocDug As Decimal = 0
        Dim ZbirPocPot As Decimal = 0
        Dim ZbirTekucaDug As Decimal = 0
        Dim ZbirTekucaPot As Decimal = 0

        ' These hold the current account code and its prefixes; a level is flushed when the next
        ' record's prefix differs from the value kept here.
        Dim Konto As String = ""
        Dim Grupa As String = ""
        Dim Razred As String = ""
        Dim Klasa As String = ""

        Dim Upit As String

        ' Every query sorts by konto, and the single-pass grouping depends on that. Each code and
        ' prefix must arrive in one contiguous run, otherwise an account or group would be written
        ' more than once.
        If PoDatumu = 0 Then
            If PJ_SIFRA <> "" Then
                Upit = "SELECT * FROM dnevnik WHERE sifrapj = '" & Replace(PJ_SIFRA, "'", "''") & "' ORDER BY dnevnik.konto asc"
            Else
                Upit = "SELECT * FROM dnevnik ORDER BY dnevnik.konto asc"
            End If
        Else
            If PJ_SIFRA <> "" Then
                ' The date filter rebuilds datumknjizenja as a yymmdd number from characters 9-10,
                ' 4-5 and 1-2; text like 15.03.2024 becomes 240315. BILANS_OD and BILANS_DO must
                ' be in the same yymmdd form for the range to match. Apostrophes are doubled so
                ' that values stay inside the SQL quotes.
                Upit = "SELECT * FROM dnevnik WHERE sifrapj = '" & Replace(PJ_SIFRA, "'", "''") & "' and ((val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & Replace(CStr(BILANS_OD), "'", "''") & "') AND " & _
                    "(val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <= '" & Replace(CStr(BILANS_DO), "'", "''") & "')) ORDER BY dnevnik.konto asc"
            Else
                Upit = "SELECT * FROM dnevnik WHERE ((val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & Replace(CStr(BILANS_OD), "'", "''") & "') AND " & _
                    "(val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <= '" & Replace(CStr(BILANS_DO), "'", "''") & "')) ORDER BY dnevnik.konto asc"
            End If
        End If
        adoRs = adoBaza.OpenRecordset(Upit)

        ' With no matching journal rows both databases are closed and nothing is written, leaving
        ' the output tables empty after the deletes above.
        If adoRs.RecordCount = 0 Then
            MsgBox("Nema knjizenja sa navedenim datumom")
            adoBazaDest.Close()
            adoBaza.Close()
            Exit Sub
        End If

        'REKORD UZimA VRIJEDNOSTI
        If adoRs.Fields("konto").Value <> "" Then
            Konto = adoRs.Fields("konto").Value
        Else
            Konto = "XXX"
        End If
        ' The first record's code seeds Konto and the three prefixes. An empty code becomes XXX,
        ' giving klasa X, razred XX and grupa XXX.
        Klasa = Left(Konto, 1)
        Razred = Left(Konto, 2)
        Grupa = Left(Konto, 3)
        ' Each pass adds the current record to the open sums, moves to the next record, and then
        ' checks whether that record starts a new account, group, razred or klasa. The last open
        ' totals are written after the loop.
        Do Until adoRs.EOF = True
            ' From here on, a statement that raises an error is skipped and execution goes on with
            ' the next one. A failed field read or addition therefore leaves that sum unchanged
            ' instead of stopping the balance.
            On Error Resume Next
            ' PercentPosition is the cursor's position in the recordset as a percentage, which
            ' drives the form's progress bar.
            frmBilans.ProgressBar1.Value = CInt(adoRs.PercentPosition)
            ' Konto is switched to the next record's code before the loop repeats, so this test
            ' holds for each record reached.
            If adoRs.Fields("konto").Value = Konto Then
                ' Rows whose nazivdok starts with PS count as opening balance, and every other
                ' document counts as current turnover. Each level receives the same amount, so the
                ' sums at all levels stay consistent with one another.
                If Strings.Left(adoRs.Fields("nazivdok").Value, 2) = "PS" Then
                    PocDug = PocDug + adoRs.Fields("Duguje").Value
                    PocPot = PocPot + adoRs.Fields("Potrazuje").Value
                    ZbirPocDug = ZbirPocDug + adoRs.Fields("Duguje").Value
                    ZbirPocPot = ZbirPocPot + adoRs.Fields("Potrazuje").Value
                    GrupaPocDug = GrupaPocDug + adoRs.Fields("Duguje").Value
                    GrupaPocPot = GrupaPocPot + adoRs.Fields("Potrazuje").Value
                    RazredPocDug = RazredPocDug + adoRs.Fields("Duguje").Value
                    RazredPocPot = RazredPocPot + adoRs.Fields("Potrazuje").Value
                    KlasaPocDug = KlasaPocDug + adoRs.Fields("Duguje").Value
                    KlasaPocPot = KlasaPocPot + adoRs.Fields("Potrazuje").Value
                Else
                    TekucaDug = TekucaDug + adoRs.Fields("Duguje").Value
                    ' A null Potrazuje adds nothing to the account and grand-total credit sums.
                    If IsDBNull(adoRs.Fields("Potrazuje").Value) = True Then
                        TekucaPot = TekucaPot + 0
                    Else
                        TekucaPot = TekucaPot + adoRs.Fields("Potrazuje").Value
                    End If
                    ZbirTekucaDug = ZbirTekucaDug + adoRs.Fields("Duguje").Value
                    If IsDBNull(adoRs.Fields("Potrazuje").Value) = True Then
                        ZbirTekucaPot = ZbirTekucaPot + 0
                    Else
                        ZbirTekucaPot = ZbirTekucaPot + adoRs.Fields("Potrazuje").Value
                    End If
                    GrupaTekucaDug = GrupaTekucaDug + adoRs.Fields("Duguje").Value
                    GrupaTekucaPot = GrupaTekucaPot + adoRs.Fields("Potrazuje").Value
                    RazredTekucaDug = RazredTekucaDug + adoRs.Fields("Duguje").Value
                    RazredTekucaPot = RazredTekucaPot + adoRs.Fields("Potrazuje").Value
                    KlasaTekucaDug = KlasaTekucaDug + adoRs.Fields("Duguje").Value
                    KlasaTekucaPot = KlasaTekucaPot + adoRs.Fields("Potrazuje").Value
                End If
            End If
            adoRs.MoveNext()
            ' Leaving here at EOF avoids reading fields when there is no current record. The
            ' closing account, group, razred and klasa totals are written after the loop instead.
            If adoRs.EOF Then Exit Do
            'NOVI ZAPIS ZA REKORDOSET AKO JE PROMJENA KONTA
            If adoRs.Fields("Konto").Value <> Konto Or adoRs.EOF Then
                ' This runs when the next record has a different code. The finished account's row
                ' is written with its name, opening, current and total amounts and a saldo of
                ' total debit minus total credit, and then the account sums restart. Example:
                ' PocDug 50, TekucaDug 20 and TekucaPot 30 give ukupnoduguje 70, ukupnopotrazuje
                ' 30 and saldo 40.
                adoRsDest.AddNew()
                adoRsDest.Fields("nazivkonta").Value = NazivKonta(Konto)
                adoRsDest.Fields("konto").Value = Konto
                ' Amounts are stored as formatted text with two decimals and digit grouping; for
                ' example, 1234.5 becomes 1,234.50 under a culture that groups with commas.
                adoRsDest.Fields("pocduguje").Value = Format(PocDug, "#,0.00")
                adoRsDest.Fields("pocpotrazuje").Value = Format(PocPot, "#,0.00")
                adoRsDest.Fields("tekuceduguje").Value = Format(TekucaDug, "#,0.00")
                adoRsDest.Fields("tekucepotrazuje").Value = Format(TekucaPot, "#,0.00")
                adoRsDest.Fields("ukupnoduguje").Value = Format(PocDug + TekucaDug, "#,0.00")
                adoRsDest.Fields("ukupnopotrazuje").Value = Format(PocPot + TekucaPot, "#,0.00")
                adoRsDest.Fields("saldo").Value = Format((PocDug + TekucaDug) - (PocPot + TekucaPot), "#,0.00")
                adoRsDest.Update()
                PocDug = 0
                PocPot = 0
                TekucaDug = 0
                TekucaPot = 0
                Konto = adoRs.Fields("Konto").Value
            End If
            'KONTROLA AKO JE PROMJENA GRUPE
            If Strings.Left(adoRs.Fields("Konto").Value, 3) <> Grupa Then
                ' On a group change the group row is written after the last account row of that
                ' group, followed by a blank separator row. With codes 1000, 1001 and 1010, moving
                ' from 1001 to 1010 writes account 1001, then GRUPA 100, then a blank row. The
                ' guard skips the write while no group code is held.
                If Grupa <> "" Then
                    adoRsDest.AddNew()
                    adoRsDest.Fields("nazivkonta").Value = NazivKonta(Grupa)
                    adoRsDest.Fields("konto").Value = "GRUPA " & Grupa
                    adoRsDest.Fields("pocduguje").Value = Format(GrupaPocDug, "#,0.00")
                    adoRsDest.Fields("pocpotrazuje").Value = Format(GrupaPocPot, "#,0.00")
                    adoRsDest.Fields("tekuceduguje").Value = Format(GrupaTekucaDug, "#,0.00")
                    adoRsDest.Fields("tekucepotrazuje").Value = Format(GrupaTekucaPot, "#,0.00")
                    adoRsDest.Fields("ukupnoduguje").Value = Format(GrupaPocDug + GrupaTekucaDug, "#,0.00")
                    adoRsDest.Fields("ukupnopotrazuje").Value = Format(GrupaPocPot + GrupaTekucaPot, "#,0.00")
                    adoRsDest.Fields("saldo").Value = Format((GrupaPocDug + GrupaTekucaDug) - (GrupaPocPot + GrupaTekucaPot), "#,0.00")
                    adoRsDest.Update()
                    adoRsDest.AddNew()
                    adoRsDest.Fields("nazivkonta").Value = ""
                    adoRsDest.Fields("konto").Value = ""
                    adoRsDest.Fields("pocduguje").Value = ""
                    adoRsDest.Fields("pocpotrazuje").Value = ""
                    adoRsDest.Fields("tekuceduguje").Value = ""
                    adoRsDest.Fields("tekucepotrazuje").Value = ""
                    adoRsDest.Fields("ukupnoduguje").Value = ""
                    adoRsDest.Fields("ukupnopotrazuje").Value = ""
                    adoRsDest.Fields("saldo").Value = ""
                    adoRsDest.Update()
                End If
                ' The group sums restart and Grupa takes the new record's prefix, whether or not a
                ' row was written.
                GrupaPocDug = 0
                GrupaPocPot = 0
                GrupaTekucaDug = 0
                GrupaTekucaPot = 0
                Grupa = Strings.Left(adoRs.Fields("Konto").Value, 3)
            End If
            'KONTROLA AKO JE PROMJENA RAZREDA
            If Strings.Left(adoRs.Fields("Konto").Value, 2) <> Razred Then
                ' The same flush is done for the 2-character razred. Because a razred change also
                ' changes the 3-character prefix and this check comes after the group check, the
                ' last group row of a razred is written before the razred row.
                If Razred <> "" Then
                    adoRsDest.AddNew()
                    adoRsDest.Fields("nazivkonta").Value = NazivKonta(Razred)
                    adoRsDest.Fields("konto").Value = "RAZRED " & Razred
                    adoRsDest.Fields("pocduguje").Value = Format(RazredPocDug, "#,0.00")
                    adoRsDest.Fields("pocpotrazuje").Value = Format(RazredPocPot, "#,0.00")
                    adoRsDest.Fields("tekuceduguje").Value = Format(RazredTekucaDug, "#,0.00")
                    adoRsDest.Fields("tekucepotrazuje").Value = Format(RazredTekucaPot, "#,0.00")
                    adoRsDest.Fields("ukupnoduguje").Value = Format(RazredPocDug + RazredTekucaDug, "#,0.00")
                    adoRsDest.Fields("ukupnopotrazuje").Value = Format(RazredPocPot + RazredTekucaPot, "#,0.00")
                    adoRsDest.Fields("saldo").Value = Format((RazredPocDug + RazredTekucaDug) - (RazredPocPot + RazredTekucaPot), "#,0.00")
                    adoRsDest.Update()
                    adoRsDest.AddNew()
                    adoRsDest.Fields("nazivkonta").Value = ""
                    adoRsDest.Fields("konto").Value = ""
                    adoRsDest.Fields("pocduguje").Value = ""
                    adoRsDest.Fields("pocpotrazuje").Value = ""
                    adoRsDest.Fields("tekuceduguje").Value = ""
                    adoRsDest.Fields("tekucepotrazuje").Value = ""
                    adoRsDest.Fields("ukupnoduguje").Value = ""
                    adoRsDest.Fields("ukupnopotrazuje").Value = ""
                    adoRsDest.Fields("saldo").Value = ""
                    adoRsDest.Update()
                End If
                RazredPocDug = 0
                RazredPocPot = 0
                RazredTekucaDug = 0
                RazredTekucaPot = 0
                Razred = Strings.Left(adoRs.Fields("Konto").Value, 2)
            End If
            ' Class totals are written into bilansklase instead of brutobilans, so that all
            ' classes can be listed together after the account section.
            If Strings.Left(adoRs.Fields("Konto").Value, 1) <> Klasa Then
                If Klasa <> "" Then
                    adoRsKlase.AddNew()
                    adoRsKlase.Fields("konto").Value = "KLASA " & Klasa
                    adoRsKlase.Fields("nazivkonta").Value = NazivKonta(Klasa)
                    adoRsKlase.Fields("pocduguje").Value = Format(KlasaPocDug, "#,0.00")
                    adoRsKlase.Fields("pocpotrazuje").Value = Format(KlasaPocPot, "#,0.00")
                    adoRsKlase.Fields("tekuceduguje").Value = Format(KlasaTekucaDug, "#,0.00")
                    adoRsKlase.Fields("tekucepotrazuje").Value = Format(KlasaTekucaPot, "#,0.00")
                    adoRsKlase.Fields("ukupnoduguje").Value = Format(KlasaPocDug + KlasaTekucaDug, "#,0.00")
                    adoRsKlase.Fields("ukupnopotrazuje").Value = Format(KlasaPocPot + KlasaTekucaPot, "#,0.00")
                    adoRsKlase.Fields("saldo").Value = Format((KlasaPocDug + KlasaTekucaDug) - (KlasaPocPot + KlasaTekucaPot), "#,0.00")
                    adoRsKlase.Update()
                End If
                KlasaPocDug = 0
                KlasaPocPot = 0
                KlasaTekucaDug = 0
                KlasaTekucaPot = 0
                Klasa = Strings.Left(adoRs.Fields("Konto").Value, 1)
            End If
10:     Loop
        'SME DODATI ZADNJI REKORD
        adoRsDest.AddNew()
        ' The last account, group and razred are never flushed inside the loop, because it exits
        ' at EOF before the change checks. Their rows are therefore written here, in the same
        ' order and with the same separators.
        adoRsDest.Fields("nazivkonta").Value = NazivKonta(Konto)
        adoRsDest.Fields("konto").Value = Konto
        adoRsDest.Fields("pocduguje").Value = Format(PocDug, "#,0.00")
        adoRsDest.Fields("pocpotrazuje").Value = Format(PocPot, "#,0.00")
        adoRsDest.Fields("tekuceduguje").Value = Format(TekucaDug, "#,0.00")
        adoRsDest.Fields("tekucepotrazuje").Value = Format(TekucaPot, "#,0.00")
        adoRsDest.Fields("ukupnoduguje").Value = Format(PocDug + TekucaDug, "#,0.00")
        adoRsDest.Fields("ukupnopotrazuje").Value = Format(PocPot + TekucaPot, "#,0.00")
        adoRsDest.Fields("saldo").Value = Format((PocDug + TekucaDug) - (PocPot + TekucaPot), "#,0.00")
        adoRsDest.Update()
        adoRsDest.AddNew()
        adoRsDest.Fields("nazivkonta").Value = NazivKonta(Grupa)
        adoRsDest.Fields("konto").Value = "GRUPA " & Grupa
        adoRsDest.Fields("pocduguje").Value = Format(GrupaPocDug, "#,0.00")
        adoRsDest.Fields("pocpotrazuje").Value = Format(GrupaPocPot, "#,0.00")
        adoRsDest.Fields("tekuceduguje").Value = Format(GrupaTekucaDug, "#,0.00")
        adoRsDest.Fields("tekucepotrazuje").Value = Format(GrupaTekucaPot, "#,0.00")
        adoRsDest.Fields("ukupnoduguje").Value = Format(GrupaPocDug + GrupaTekucaDug, "#,0.00")
        adoRsDest.Fields("ukupnopotrazuje").Value = Format(GrupaPocPot + GrupaTekucaPot, "#,0.00")
        adoRsDest.Fields("saldo").Value = Format((GrupaPocDug + GrupaTekucaDug) - (GrupaPocPot + GrupaTekucaPot), "#,0.00")
        adoRsDest.Update()
        adoRsDest.AddNew()
        adoRsDest.Fields("nazivkonta").Value = ""
        adoRsDest.Fields("konto").Value = ""
        adoRsDest.Fields("pocduguje").Value = ""
        adoRsDest.Fields("pocpotrazuje").Value = ""
        adoRsDest.Fields("tekuceduguje").Value = ""
        adoRsDest.Fields("tekucepotrazuje").Value = ""
        adoRsDest.Fields("ukupnoduguje").Value = ""
        adoRsDest.Fields("ukupnopotrazuje").Value = ""
        adoRsDest.Fields("saldo").Value = ""
        adoRsDest.Update()
        adoRsDest.AddNew()
        adoRsDest.Fields("nazivkonta").Value = NazivKonta(Razred)
        adoRsDest.Fields("konto").Value = "RAZRED " & Razred
        adoRsDest.Fields("pocduguje").Value = Format(RazredPocDug, "#,0.00")
        adoRsDest.Fields("pocpotrazuje").Value = Format(RazredPocPot, "#,0.00")
        adoRsDest.Fields("tekuceduguje").Value = Format(RazredTekucaDug, "#,0.00")
        adoRsDest.Fields("tekucepotrazuje").Value = Format(RazredTekucaPot, "#,0.00")
        adoRsDest.Fields("ukupnoduguje").Value = Format(RazredPocDug + RazredTekucaDug, "#,0.00")
        adoRsDest.Fields("ukupnopotrazuje").Value = Format(RazredPocPot + RazredTekucaPot, "#,0.00")
        adoRsDest.Fields("saldo").Value = Format((RazredPocDug + RazredTekucaDug) - (RazredPocPot + RazredTekucaPot), "#,0.00")
        adoRsDest.Update()
        adoRsDest.AddNew()
        adoRsDest.Fields("nazivkonta").Value = ""
        adoRsDest.Fields("konto").Value = ""
        adoRsDest.Fields("pocduguje").Value = ""
        adoRsDest.Fields("pocpotrazuje").Value = ""
        adoRsDest.Fields("tekuceduguje").Value = ""
        adoRsDest.Fields("tekucepotrazuje").Value = ""
        adoRsDest.Fields("ukupnoduguje").Value = ""
        adoRsDest.Fields("ukupnopotrazuje").Value = ""
        adoRsDest.Fields("saldo").Value = ""
        adoRsDest.Update()
        ' This header row separates the account section from the class summary appended below it.
        adoRsDest.AddNew()
        adoRsDest.Fields("nazivkonta").Value = "BRUTO BILANS PO KLASAMA"
        adoRsDest.Fields("konto").Value = ""
        adoRsDest.Fields("pocduguje").Value = ""
        adoRsDest.Fields("pocpotrazuje").Value = ""
        adoRsDest.Fields("tekuceduguje").Value = ""
        adoRsDest.Fields("tekucepotrazuje").Value = ""
        adoRsDest.Fields("ukupnoduguje").Value = ""
        adoRsDest.Fields("ukupnopotrazuje").Value = ""
        adoRsDest.Fields("saldo").Value = ""
        adoRsDest.Update()

        ' The last open class goes to bilansklase in the same way as the others.
        adoRsKlase.AddNew()
        adoRsKlase.Fields("konto").Value = "KLASA " & Klasa
        adoRsKlase.Fields("nazivkonta").Value = NazivKonta(Klasa)
        adoRsKlase.Fields("pocduguje").Value = Format(KlasaPocDug, "#,0.00")
        adoRsKlase.Fields("pocpotrazuje").Value = Format(KlasaPocPot, "#,0.00")
        adoRsKlase.Fields("tekuceduguje").Value = Format(KlasaTekucaDug, "#,0.00")
        adoRsKlase.Fields("tekucepotrazuje").Value = Format(KlasaTekucaPot, "#,0.00")
        adoRsKlase.Fields("ukupnoduguje").Value = Format(KlasaPocDug + KlasaTekucaDug, "#,0.00")
        adoRsKlase.Fields("ukupnopotrazuje").Value = Format(KlasaPocPot + KlasaTekucaPot, "#,0.00")
        adoRsKlase.Fields("saldo").Value = Format((KlasaPocDug + KlasaTekucaDug) - (KlasaPocPot + KlasaTekucaPot), "#,0.00")
        adoRsKlase.Update()
32:
        adoRsKlase = Nothing
        ' The table is reopened sorted by the last character of konto. For codes KLASA 1 to KLASA
        ' 9 that character is the class digit, so the classes follow the header in digit order.
        adoRsKlase = adoBazaDest.OpenRecordset("select * from bilansklase order by right(konto,1)")

        Do While Not adoRsKlase.EOF
            ' Only konto and the amount columns are copied; the amounts are already formatted text
            ' in bilansklase.
            adoRsDest.AddNew()
            adoRsDest.Fields("konto").Value = adoRsKlase.Fields("Konto").Value
            adoRsDest.Fields("pocduguje").Value = adoRsKlase.Fields("PocDuguje").Value
            adoRsDest.Fields("pocpotrazuje").Value = adoRsKlase.Fields("PocPotrazuje").Value
            adoRsDest.Fields("tekuceduguje").Value = adoRsKlase.Fields("tekuceduguje").Value
            adoRsDest.Fields("tekucepotrazuje").Value = adoRsKlase.Fields("tekucepotrazuje").Value
            adoRsDest.Fields("ukupnoduguje").Value = adoRsKlase.Fields("UkupnoDuguje").Value
            adoRsDest.Fields("ukupnopotrazuje").Value = adoRsKlase.Fields("UkupnoPotrazuje").Value
            adoRsDest.Fields("saldo").Value = adoRsKlase.Fields("Saldo").Value
            adoRsDest.Update()
            adoRsKlase.MoveNext()
        Loop

        adoRsDest.AddNew()
        adoRsDest.Fields("nazivkonta").Value = ""
        adoRsDest.Fields("konto").Value = ""
        adoRsDest.Fields("pocduguje").Value = ""
        adoRsDest.Fields("pocpotrazuje").Value = ""
        adoRsDest.Fields("tekuceduguje").Value = ""
        adoRsDest.Fields("tekucepotrazuje").Value = ""
        adoRsDest.Fields("ukupnoduguje").Value = ""
        adoRsDest.Fields("ukupnopotrazuje").Value = ""
        adoRsDest.Fields("saldo").Value = ""
        adoRsDest.Update()
        adoRsDest.AddNew()
        ' The grand total comes from the Zbir sums, which were never reset and so cover every
        ' record read. Example: two accounts with total debits 70 and 10 and total credits 30 and
        ' 50 give ukupnoduguje 80, ukupnopotrazuje 80 and saldo 0.
        adoRsDest.Fields("nazivkonta").Value = "UKUPAN ZBIR BILANSA"
        adoRsDest.Fields("konto").Value = ""
        adoRsDest.Fields("pocduguje").Value = Format(ZbirPocDug, "#,0.00")
        adoRsDest.Fields("pocpotrazuje").Value = Format(ZbirPocPot, "#,0.00")
        adoRsDest.Fields("tekuceduguje").Value = Format(ZbirTekucaDug, "#,0.00")
        adoRsDest.Fields("tekucepotrazuje").Value = Format(ZbirTekucaPot, "#,0.00")
        adoRsDest.Fields("ukupnoduguje").Value = Format(ZbirPocDug + ZbirTekucaDug, "#,0.00")
        adoRsDest.Fields("ukupnopotrazuje").Value = Format(ZbirPocPot + ZbirTekucaPot, "#,0.00")
        adoRsDest.Fields("saldo").Value = Format((ZbirPocDug + ZbirTekucaDug) - (ZbirPocPot + ZbirTekucaPot), "#,0.00")
        adoRsDest.Update()

        ' Each flag set to False removes its kind of row after the full table is built. Rows are
        ' recognised by the konto prefixes written above (RAZRED, GRUPA, KLASA) and by the total
        ' row's nazivkonta.
        If KontoDa = False Then
            ' AND binds before OR. Blank rows, with both nazivkonta and konto empty, are removed
            ' as well. Only konto values longer than 3 characters count as accounts here.
            adoBazaDest.Execute("delete from brutobilans where len(konto) > 3 and left(konto,6) <> 'RAZRED' and left(konto,5) <> 'GRUPA' and left(konto,5) <> 'KLASA' and nazivkonta <> 'UKUPAN ZBIR BILANSA' or (nazivkonta = '' and konto = '')")
        End If
        If RazredDa = False Then
            adoBazaDest.Execute("delete from brutobilans where left(konto,6) = 'RAZRED'")
        End If
        If GrupaDa = False Then
            adoBazaDest.Execute("delete from brutobilans where left(konto,5) = 'GRUPA'")
        End If
        If KlasaDa = False Then
            adoBazaDest.Execute("delete from brutobilans where left(konto,5) = 'KLASA'")
        End If
        If ZbirDa = False Then
            adoBazaDest.Execute("delete from brutobilans where nazivkonta = 'UKUPAN ZBIR BILANSA'")
        End If
        If SamoKlasa <> "" Then
            Dim SamoKlasaSql As String = Replace(SamoKlasa, "'", "''")
            ' This keeps rows whose konto starts with the chosen class character, plus the GRUPA,
            ' RAZRED and KLASA rows labelled with it. Rows with an empty konto, such as
            ' separators, the header and the grand total, fail every test and are deleted as well.
            adoBazaDest.Execute("delete from brutobilans where left(konto,1) <> '" & SamoKlasaSql & "' and left(konto,7) <> 'GRUPA " & SamoKlasaSql & "' " & _
                 " and left(konto,8) <> 'RAZRED " & SamoKlasaSql & "'and left(konto,7) <> 'KLASA " & SamoKlasaSql & "'")
        End If
        adoBazaDest.Close()
        adoBaza.Close()

    End Sub
    ''' <summary>
    ''' Returns the name for a code from kontniplan in the database at KONTA_A, or an empty string
    ''' when no row matches or a step fails, since errors are resumed. It opens and closes that
    ''' database on every call, and IzradiBilans calls it for each account, group, razred and klasa
    ''' row it writes.
    ''' </summary>
    Function NazivKonta(ByVal Konto As String) As String

        'ovim se vraca tacan naziv konta na osnovu proslijedjene sifre konta

        On Error Resume Next

        NazivKonta = ""

        Dim adoX As DAO.DBEngine
        Dim adoBaza As DAO.Database
        Dim adoRs As DAO.Recordset

        adoX = New DAO.DBEngine

        adoBaza = adoX.OpenDatabase(KONTA_A)

        ' Codes are matched exactly, so group, razred and klasa names are found only if kontniplan
        ' has rows under those short codes, such as 100, 10 or 1.
        adoRs = adoBaza.OpenRecordset("select * from kontniplan where konto = '" & Replace(Konto, "'", "''") & "'")

        If adoRs.RecordCount > 0 Then
            ' Fields(1) is the table's second column, so the name has to stay in that position in
            ' kontniplan.
            NazivKonta = adoRs.Fields(1).Value
        Else
            NazivKonta = ""
        End If

        adoBaza.Close()

    End Function
    ''' <summary>
    ''' Looks up a partner by code in the database at path Baza and copies its naziv, mjesto,
    ''' entitet, jib, pdv and tippartnera columns into the shared UNazivPart, UMjestoPart,
    ''' UEntitetPart, UJIBPart, UPDVPart and UTIPPart variables.
    ''' </summary>
    Function UvozPartneri(Part As String, Baza As String) As Boolean

        Dim adoX As DAO.DBEngine
        Dim adoBaza As DAO.Database
        Dim adoRs As DAO.Recordset

        UvozPartneri = False

        ' All six outputs are cleared first, so an unmatched code or a null column leaves them
        ' empty instead of holding the previous partner's values.
        UNazivPart = ""
        UMjestoPart = ""
        UEntitetPart = ""
        UJIBPart = ""
        UPDVPart = ""
        UTIPPart = ""

        adoX = New DAO.DBEngine

        adoBaza = adoX.OpenDatabase(Baza)
        adoRs = adoBaza.OpenRecordset("select naziv, mjesto, entitet, jib, pdv, tippartnera from partneri where sifra = '" & Replace(Part, "'", "''") & "'")
        ' Null columns are skipped, which leaves the empty strings set above.
        If adoRs.RecordCount > 0 Then
            If IsDBNull(adoRs.Fields("naziv").Value) = False Then UNazivPart = adoRs.Fields("naziv").Value
            If IsDBNull(adoRs.Fields("mjesto").Value) = False Then UMjestoPart = adoRs.Fields("mjesto").Value
            If IsDBNull(adoRs.Fields("entitet").Value) = False Then UEntitetPart = adoRs.Fields("entitet").Value
            If IsDBNull(adoRs.Fields("jib").Value) = False Then UJIBPart = adoRs.Fields("jib").Value
            If IsDBNull(adoRs.Fields("pdv").Value) = False Then UPDVPart = adoRs.Fields("pdv").Value
            If IsDBNull(adoRs.Fields("tippartnera").Value) = False Then UTIPPart = adoRs.Fields("TIPPARTNERA").Value
        End If

        ' True is returned whenever the lookup reaches this point, whether or not a partner was
        ' found; a missing partner shows only as empty output fields.
        UvozPartneri = True
        adoBaza.Close()

    End Function

End Module
