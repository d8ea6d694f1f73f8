' Brings a company's per-year accounting databases up to the current schema while leaving existing
' data in place, apart from some targeted backfills. AzurirajBaze first copies a template into a
' temporary per-company, per-year .mdb under appPath if that file is absent. It then adds each
' missing column to the year's knjizenja.mdb and to that temporary file, filling some new columns
' from existing rows. KreirajTabele creates whole tables that are missing from the schema
' database, the year database, the temporary database and the shared quaviria.mdb, using creator
' routines such as the three at the end. Each step is guarded by an existence check, so both
' routines can be rerun, and the temporary-database paths depend on the global POSLOVNA_GODINA.
Imports DAO
Imports System.IO


Partial Module ModQUAVIRIA
    ''' <summary>
    ''' Each column is added only after FieldExists reports it absent, so repeated calls leave an
    ''' upgraded database unchanged. Three backfills run only on the call that creates their column.
    ''' The temporary-file name in most of this routine uses the global POSLOVNA_GODINA, while the
    ''' final block uses the PoslovnaGod parameter, so the two can address different files.
    ''' PutanjaSeme is not read here.
    ''' </summary>
    Public Sub AzurirajBaze(ByVal FirmaSifra As String, ByVal FirmaPath As String, ByVal PutanjaSeme As String, ByVal PoslovnaGod As String)

        ' Defaults the global year to the current four-digit year, so the temporary-file name
        ' below never ends up as FirmaSifra + "__knjizenjaTMP.mdb".
        If POSLOVNA_GODINA = "" Then POSLOVNA_GODINA = Format(Date.Now, "yyyy")

        Dim Baza As DAO.Database
        Dim dbEngine As DAO.DBEngine
        ' The template is copied only when the per-company, per-year temporary file is missing.
        ' This guard also keeps File.Copy, which is called without overwrite, from hitting an
        ' existing destination. If the template itself is absent, nothing is copied and the later
        ' checks run against a file that may not exist.
        If Not FileExists(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            Dim FileName As String
            FileName = DIR_TEMPLATE_BAZA & "\knjizenjaTMP.mdb"
            Dim SourcePath As String = FileName
            Dim DestinationPath As String
            DestinationPath = appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
            If System.IO.File.Exists(SourcePath) Then
                System.IO.File.Copy(SourcePath, DestinationPath)
            End If
        End If

        ' One engine instance serves every OpenDatabase call below. Each opened database is closed
        ' inside the same If block that opened it.
        dbEngine = New DAO.DBEngine

        ' Columns are added to the year database at FirmaPath\PoslovnaGod\knjizenja.mdb. The third
        ' argument passed is 10 for the text helpers and 3 or 5 for the integer helper, and the
        ' last argument is the default handed to the helper.
        If Not FieldExists("datumblagajne", "dnevnik", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableStr("dnevnik", "datumblagajne", 10, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, "")
        End If
        If Not FieldExists("usluge", "dnevnik", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableInt("dnevnik", "usluge", 3, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, 0)
        End If
        If Not FieldExists("uslugeizvoz", "dnevnik", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableInt("dnevnik", "uslugeizvoz", 3, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, 0)
        End If
        ' The backfill runs only when epdvporeski was just created, so rows entered later are not
        ' recomputed by this routine.
        If Not FieldExists("epdvporeski", "dnevnik", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableStr("dnevnik", "epdvporeski", 10, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, "")
            Baza = dbEngine.OpenDatabase(FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb")
            ' Every row is first set to '00-00', so rows whose konto matches neither list below
            ' still get a value.
            Baza.Execute("update dnevnik set epdvporeski = '00-00'")
            ' Supplier accounts take the month and two-digit year of datumprijema. For example, a
            ' March receipt date becomes '03-' followed by the last two digits of its year.
            ' Apostrophes in the account codes are doubled so they stay inside the SQL string
            ' literal.
            Baza.Execute("update dnevnik set epdvporeski = format(datumprijema,'MM-yy') where  (konto = '" & Replace(KONTO_DOBAVLJACI, "'", "''") & "' or konto  = '" & Replace(KONTO_DOBAVLJACI_BD, "'", "''") & "' or konto = '" & Replace(KONTO_DOBAVLJACI_FBIH, "'", "''") & "' or konto = '" & Replace(KONTO_DOBAVLJACI_UVOZ, "'", "''") & "')")
            ' Cash and customer accounts use datumdokumenta instead. Because this update runs
            ' last, a konto that appears in both lists ends up with the document date.
            Baza.Execute("update dnevnik set epdvporeski = format(datumdokumenta,'MM-yy') where  (konto = '" & Replace(KONTO_BLAGAJNA, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI, "'", "''") & "' or konto  = '" & Replace(KONTO_KUPCI_BD, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI_FBIH, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI_IZVOZ, "'", "''") & "')")
            Baza.Close()
        End If
        If Not FieldExists("osnovicaPDV", "dnevnik", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableInt("dnevnik", "osnovicaPDV", 5, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, 0)
        End If
        ' dnevnik.tipknj must exist before the nalozi backfill below, because that backfill
        ' selects this column.
        If Not FieldExists("tipknj", "dnevnik", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableStr("dnevnik", "tipknj", 10, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, "")
        End If
        ' The new nalozi column is created with "RFIK" passed as its default. It is then
        ' overwritten for every order number that has journal rows, so only orders without any
        ' dnevnik rows are left with just the default.
        If Not FieldExists("tipknj", "nalozi", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then

            AddFieldToTableStr("nalozi", "tipknj", 10, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, "RFIK")
            Baza = dbEngine.OpenDatabase(FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb")

            ' Grouping on order number and tipknj gives one row per distinct pair. If an order's
            ' journal rows carry several tipknj values, the loop updates that order once per value
            ' and the last one read wins.
            Dim rsNLZ As DAO.Recordset = Baza.OpenRecordset("SELECT DISTINCTROW dnevnik.brojnaloga, dnevnik.tipknj FROM dnevnik GROUP BY dnevnik.brojnaloga, dnevnik.tipknj ")

            Do While Not rsNLZ.EOF
                ' Keeps the UI responsive while the loop issues one UPDATE per group, which can be
                ' many on a large journal.
                Application.DoEvents()
                ' Appending "" turns a Null field into an empty string before Replace. Orders
                ' whose journal rows have no tipknj therefore get '' rather than "RFIK".
                Baza.Execute("update nalozi set tipknj = '" & Replace(rsNLZ.Fields("tipknj").Value & "", "'", "''") & "' where brojnaloga = '" & Replace(rsNLZ.Fields("brojnaloga").Value & "", "'", "''") & "'")
                rsNLZ.MoveNext()
            Loop

            Baza.Close()
        End If

        ' The same column set is mirrored into the temporary database and its working tables so
        ' that data copied between them lines up.
        If Not FieldExists("datumblagajne", "dnevnik", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("dnevnik", "datumblagajne", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "")
        End If
        ' Printing work table: only datumblagajne, usluge and uslugeizvoz are ensured here. The
        ' PoslovnaGod block further down adds more columns to this table.
        If Not FieldExists("datumblagajne", "DnevnikTMP_Stampanje", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("DnevnikTMP_Stampanje", "datumblagajne", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "")
        End If

        If Not FieldExists("usluge", "DnevnikTMP_Stampanje", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableInt("DnevnikTMP_Stampanje", "usluge", 3, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, 0)
        End If
        If Not FieldExists("uslugeizvoz", "DnevnikTMP_Stampanje", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableInt("DnevnikTMP_Stampanje", "uslugeizvoz", 3, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, 0)
        End If

        If Not FieldExists("datumblagajne", "dnevniktmpbl", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("dnevniktmpbl", "datumblagajne", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "")
        End If

        ' dnevnikblagajne is expected to exist at this point, in both the year and temporary
        ' databases. KreirajTabele is the routine that creates it when missing.
        If Not FieldExists("brojnaloga", "dnevnikblagajne", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableStr("dnevnikblagajne", "brojnaloga", 10, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, "")
        End If
        If Not FieldExists("brojnaloga", "dnevnikblagajne", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("dnevnikblagajne", "brojnaloga", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "")
        End If
        If Not FieldExists("opisd", "dnevnikblagajne", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableStr("dnevnikblagajne", "opisd", 10, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, "")
        End If
        If Not FieldExists("osnovicaPDV", "dnevnikblagajne", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableInt("dnevnikblagajne", "osnovicaPDV", 5, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, 0)
        End If
        If Not FieldExists("tipknj", "dnevnikblagajne", FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            AddFieldToTableStr("dnevnikblagajne", "tipknj", 10, FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb", 0, "")
        End If

        If Not FieldExists("opisd", "dnevnikblagajne", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("dnevnikblagajne", "opisd", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "")
        End If

        ' iddnevnika is added only to the temporary dnevnik table, never to the year database.
        If Not FieldExists("iddnevnika", "dnevnik", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("dnevnik", "iddnevnika", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "")
        End If
        If Not FieldExists("usluge", "dnevnik", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableInt("dnevnik", "usluge", 3, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, 0)
        End If
        If Not FieldExists("uslugeizvoz", "dnevnik", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableInt("dnevnik", "uslugeizvoz", 3, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, 0)
        End If
        ' This repeats the year-database epdvporeski backfill against the temporary copy, with the
        ' same three-step order and the same rule that the last update wins.
        If Not FieldExists("epdvporeski", "dnevnik", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("dnevnik", "epdvporeski", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "")
            Baza = dbEngine.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            Baza.Execute("update dnevnik set epdvporeski = '00-00'")
            Baza.Execute("update dnevnik set epdvporeski = format(datumprijema,'MM-yy') where  (konto = '" & Replace(KONTO_DOBAVLJACI, "'", "''") & "' or konto  = '" & Replace(KONTO_DOBAVLJACI_BD, "'", "''") & "' or konto = '" & Replace(KONTO_DOBAVLJACI_FBIH, "'", "''") & "' or konto = '" & Replace(KONTO_DOBAVLJACI_UVOZ, "'", "''") & "')")
            Baza.Execute("update dnevnik set epdvporeski = format(datumdokumenta,'MM-yy') where  (konto = '" & Replace(KONTO_BLAGAJNA, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI, "'", "''") & "' or konto  = '" & Replace(KONTO_KUPCI_BD, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI_FBIH, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI_IZVOZ, "'", "''") & "')")
            Baza.Close()
        End If

        If Not FieldExists("osnovicaPDV", "dnevnik", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableInt("dnevnik", "osnovicaPDV", 5, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, 0)
        End If
        If Not FieldExists("tipknj", "dnevnik", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("dnevnik", "tipknj", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "")
        End If

        ' Unlike the year database, the temporary nalozi table gets its tipknj column with "RFIK"
        ' passed as default and no backfill from dnevnik.
        If Not FieldExists("tipknj", "nalozi", appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            AddFieldToTableStr("nalozi", "tipknj", 10, appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", 0, "RFIK")

        End If

        ' This second pass targets the temporary file named with the PoslovnaGod parameter and
        ' runs only if that file already exists, because no template copy is made for it. When
        ' PoslovnaGod equals POSLOVNA_GODINA, it is the same file, and only the columns not
        ' handled above are actually added.
        If FileExists(appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then

            If Not FieldExists("brojnaloga", "dnevnikblagajne", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableStr("dnevnikblagajne", "brojnaloga", 10, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, "")
            End If
            If Not FieldExists("osnovicaPDV", "dnevnikblagajne", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableInt("dnevnikblagajne", "osnovicaPDV", 5, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, 0)
            End If
            If Not FieldExists("tipknj", "dnevnikblagajne", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableStr("dnevnikblagajne", "tipknj", 10, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, "")
            End If

            If Not FieldExists("iddnevnika", "dnevnik", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableStr("dnevnik", "iddnevnika", 10, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, "")
            End If
            If Not FieldExists("usluge", "dnevnik", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableInt("dnevnik", "usluge", 3, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, 0)
            End If
            If Not FieldExists("uslugeizvoz", "dnevnik", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableInt("dnevnik", "uslugeizvoz", 3, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, 0)
            End If
            ' The backfill runs only when this file lacks epdvporeski, so it does not repeat if
            ' the earlier block already upgraded the same file.
            If Not FieldExists("epdvporeski", "dnevnik", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableStr("dnevnik", "epdvporeski", 10, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, "")
                Baza = dbEngine.OpenDatabase(appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb")
                Baza.Execute("update dnevnik set epdvporeski = '00-00'")
                Baza.Execute("update dnevnik set epdvporeski = format(datumprijema,'MM-yy') where  (konto = '" & Replace(KONTO_DOBAVLJACI, "'", "''") & "' or konto  = '" & Replace(KONTO_DOBAVLJACI_BD, "'", "''") & "' or konto = '" & Replace(KONTO_DOBAVLJACI_FBIH, "'", "''") & "' or konto = '" & Replace(KONTO_DOBAVLJACI_UVOZ, "'", "''") & "')")
                Baza.Execute("update dnevnik set epdvporeski = format(datumdokumenta,'MM-yy') where  (konto = '" & Replace(KONTO_BLAGAJNA, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI, "'", "''") & "' or konto  = '" & Replace(KONTO_KUPCI_BD, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI_FBIH, "'", "''") & "' or konto = '" & Replace(KONTO_KUPCI_IZVOZ, "'", "''") & "')")
                Baza.Close()
            End If
            If Not FieldExists("osnovicaPDV", "dnevnik", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableInt("dnevnik", "osnovicaPDV", 5, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, 0)
            End If
            If Not FieldExists("tipknj", "dnevnik", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableStr("dnevnik", "tipknj", 10, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, "")
            End If


            If Not FieldExists("usluge", "dnevnikTMP_stampanje", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableInt("dnevnikTMP_stampanje", "usluge", 3, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, 0)
            End If
            If Not FieldExists("uslugeizvoz", "dnevnikTMP_stampanje", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableInt("dnevnikTMP_stampanje", "uslugeizvoz", 3, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, 0)
            End If
            ' The printing table's epdvporeski column is created without any backfill, so existing
            ' rows keep whatever the helper's default is.
            If Not FieldExists("epdvporeski", "dnevnikTMP_stampanje", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableStr("dnevnikTMP_stampanje", "epdvporeski", 10, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, "")

            End If
            If Not FieldExists("osnovicaPDV", "dnevnikTMP_stampanje", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableInt("dnevnikTMP_stampanje", "osnovicaPDV", 5, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, 0)
            End If
            If Not FieldExists("tipknj", "dnevnikTMP_stampanje", appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb") Then
                AddFieldToTableStr("dnevnikTMP_stampanje", "tipknj", 10, appPath & "\" & FirmaSifra & "_" & PoslovnaGod & "_knjizenjaTMP.mdb", 0, "")
            End If

        End If


    End Sub
    ''' <summary>
    ''' Creates whole tables only where TableExist, queried through a Jet 4.0 OLE DB connection
    ''' string, reports them missing, so the routine can be called on every start. Checks and
    ''' creators for the temporary database both rely on the global year, which is defaulted first
    ''' so the two agree on the file name.
    ''' </summary>
    Public Sub KreirajTabele(ByVal FirmaSifra As String, ByVal FirmaPath As String, ByVal PutanjaSeme As String, ByVal PoslovnaGod As String)

        If POSLOVNA_GODINA = "" Then POSLOVNA_GODINA = Format(Date.Now, "yyyy")

        ' PutanjaSeme is used directly as the schema database's data source.
        If Not TableExist("redoslijed", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PutanjaSeme) Then
            ' The two schema-database creators take their path arguments in opposite orders, so
            ' keep each call matched to its callee's parameter list.
            KreirajTabeluRedoslijed(PutanjaSeme, FirmaPath)
        End If


        If Not TableExist("dokumentiblagajne", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PutanjaSeme) Then
            KreirajTabeluDokumentiBL(FirmaPath, PutanjaSeme)
        End If

        ' The journal for cash documents lives in the per-year database. KreirajTabeluDnevnikBL
        ' receives FirmaPath and PoslovnaGod and builds that path itself.
        If Not TableExist("dnevnikblagajne", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            KreirajTabeluDnevnikBL(FirmaPath, PoslovnaGod)
        End If

        ' The TMP creators receive only FirmaSifra and rebuild the path from appPath and
        ' POSLOVNA_GODINA. This is the same file name this check uses, as the two creators shown
        ' below confirm.
        If Not TableExist("dnevnikblagajne", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            KreirajTabeluDnevnikBLTMP(FirmaSifra)
        End If
        If Not TableExist("svekartice", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            KreirajTabeluSveKarticeTMP(FirmaSifra)
        End If
        If Not TableExist("periodicniblagajna", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            KreirajTabeluPeriodicniBlagajnaTMP(FirmaSifra)
        End If
        If Not TableExist("kufkif", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            KreirajTabeluKufKifTMP(FirmaSifra)
        End If

        If Not TableExist("FIAOP", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            modFia.KreirajTabeluFiaOP(FirmaSifra)
        End If
        If Not TableExist("FIABSA", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            modFia.KreirajTabeluFIABSA(FirmaSifra)
        End If
        If Not TableExist("FIABSP", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            modFia.KreirajTabeluFIABSP(FirmaSifra)
        End If
        If Not TableExist("FIABU", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            modFia.KreirajTabeluFIABU(FirmaSifra)
        End If
        If Not TableExist("FIAA1", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            modFia.KreirajTabeluFIAA1(FirmaSifra)
        End If
        ' Administrators live in the shared quaviria.mdb under appPath, not in a per-company or
        ' per-year database.
        If Not TableExist("administratori", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\quaviria.mdb") Then
            modFia.KreirajTabeluAdministratori()
        End If

        ' The VAT-refund table belongs to the year database, while its payout listing below
        ' belongs to the temporary database.
        If Not TableExist("povratipdv", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            KreirajTabeluPovrati(FirmaPath, PoslovnaGod)
        End If
        If Not TableExist("povratipdvisplate", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then
            KreirajTabeluPovratiPDVIsplateTMP(FirmaSifra)
        End If


    End Sub
    ''' <summary>
    ''' Creates the refund payout table in the temporary database for the global year. There is no
    ''' existence check here, and CREATE TABLE fails on an existing table, so callers must test
    ''' first, as KreirajTabele does.
    ''' </summary>
    Public Sub KreirajTabeluPovratiPDVIsplateTMP(ByVal FirmaSifra As String)
        Dim dbEngine As DAO.DBEngine
        dbEngine = New DAO.DBEngine

        Dim Baza As DAO.Database


        ' OpenDatabase raises an error if the temporary file does not exist, so AzurirajBaze's
        ' template copy, or an existing file, is a precondition.
        Baza = dbEngine.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' Every column except iznos is text, so dates and sequence numbers are stored as strings
        ' and sort as text.
        Baza.Execute("CREATE TABLE povratipdvisplate (rbr text,datum text, kupac text, isprava text, drzava text, adresa text, iznos currency  )")

        Baza.Close()


    End Sub
    ''' <summary>
    ''' Creates the VAT refund register in the year database. When that file is missing, the user
    ''' gets a message naming FirmaPath and no table is created, so later code that expects
    ''' povratipdv must tolerate its absence.
    ''' </summary>
    Public Sub KreirajTabeluPovrati(ByVal FirmaPath As String, ByVal PoslovnaGod As String)
        If Not FileExists(FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb") Then
            Call MsgBox("Putanja baze knjiženja nije podešena ili ne postoji " & vbCrLf & FirmaPath)
            Exit Sub
        End If

        Dim dbEngine As DAO.DBEngine
        dbEngine = New DAO.DBEngine
        Dim Baza As DAO.Database
        Baza = dbEngine.OpenDatabase(FirmaPath & "\" & PoslovnaGod & "\knjizenja.mdb")
        ' ID is an AutoIncrement counter, and the three amounts are currency columns holding the
        ' net amount, the VAT and the gross amount, as their names indicate.
        Baza.Execute("CREATE TABLE povratipdv (ID AutoIncrement, datum text, partnernaziv text,partnerlk text, partnerdrzava text, partneradresa text, partnertr text, brojfakture text , iznosbezpdv currency, iznospdv currency, iznossapdv currency)")
        Baza.Close()

    End Sub
    ''' <summary>
    ''' Creates the kufkif table in the temporary database for the global year, with no existence
    ''' check of its own, so a second call on the same file fails at CREATE TABLE.
    ''' </summary>
    Public Sub KreirajTabeluKufKifTMP(ByVal FirmaSifra As String)
        Dim dbEngine As DAO.DBEngine
        dbEngine = New DAO.DBEngine

        Dim Baza As DAO.Database


        Baza = dbEngine.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' Date-like fields such as datumdok and datumprijema are text columns, while the three
        ' amount columns are currency.
        Baza.Execute("CREATE TABLE kufkif (rbr text,nalog text, uino text, partner text, datumdok text, datumprijema text,konto text, bezpdv currency, pdv currency, sapdv currency  )")

        Baza.Close()


    End Sub
End Module
