' Creates Access tables through DAO in a firm's year database, its scheme database and a per-firm
' temporary database, and looks up single partner fields by code. The three temporary-table
' procedures share one file, appPath\<firm>_<POSLOVNA_GODINA>_knjizenjaTMP.mdb, and each copies
' the template into place before creating its table. Each of them skips creation when TableExist
' reports the table. Tem1 reads dnevnikblagajne from the temporary file first and then from the
' year's knjizenja.mdb, so both tables are created with the same columns. Paths and years come
' from module-level values such as appPath, POSLOVNA_GODINA, FIRMA_SIFRA and PARTNERI_A.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.ApplicationServices
Imports CrystalDecisions.Shared


Partial Module ModQUAVIRIA


    ''' <summary>
    ''' Adds dnevnikblagajne to FirmaPath\PoslovnaGod\knjizenja.mdb, with the same column list that
    ''' KreirajTabeluDnevnikBLTMP uses for the temporary copy.
    ''' </summary>
    Public Sub KreirajTabeluDnevnikBL(FirmaPath As String, PoslovnaGod As String)

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset

        ' A missing year database only produces a message box; no file or table is created.
        If Not FileExists(FirmaPath & "\" & PoslovnaGod & "\" & "knjizenja.mdb") Then
            MsgBox("Putanja baze knjiženja nije podešena ili ne postoji " & vbCrLf & FirmaPath)
        Else
            dbEngine = New DAO.DBEngine
            db = dbEngine.OpenDatabase(FirmaPath & "\" & PoslovnaGod & "\" & "knjizenja.mdb")
            ' There is no existence check here, so a CREATE TABLE error, for example when the
            ' table is already there, reaches the caller; Finally still closes the database first.
            Try
                db.Execute("CREATE TABLE dnevnikblagajne (ID AutoIncrement, pj text, datum text, rbr text,tem1 text, tem2 text, opis text, ulaz currency, izlaz currency, brojracuna text , tipdok text, vrsta integer, partnersifra text, partnernaziv text, partnermjesto text, partnerentitet text, partnertip text,kartica currency, virman currency,kontod text ,kontop text ,artikl integer ,brojnaloga text, karticap currency, karticau currency, virmanp currency, virmanu currency, GotPDV currency, KukPDV currency, KPPDV currency, KUPDV currency, VukPDV currency,VPPDV currency, VUPDV currency, GotP currency, GotU currency, GotPPDV currency, GotUPDV currency, opisd text)")
            Finally
                db.Close()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Ensures the scheme database exists, copying appPath\template\seme.mdb when FILEEXIST returns
    ''' 0, then adds the redoslijed table if it is absent.
    ''' </summary>
    Private Sub KreirajTabeluRedoslijed(PutanjaSeme As String, FirmaPath As String)

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database

        ' The copy comes before OpenDatabase because DAO cannot open a file that is not there yet.
        If FILEEXIST(PutanjaSeme, FirmaPath) = 0 Then
            File.Copy(appPath & "\template\seme.mdb", PutanjaSeme)
        End If

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PutanjaSeme)

        ' TableExist checks through an OLE DB Jet connection string, separate from the DAO handle
        ' opened just above; Duguje and Potrazuje are stored as BIT (Yes/No) columns.
        If Not TableExist("redoslijed", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PutanjaSeme) Then
            db.Execute("CREATE TABLE redoslijed (ID AutoIncrement, IDDOK Text, Konto Text, Duguje BIT, Potrazuje BIT)")
        End If

        db.Close()

    End Sub
    ''' <summary>
    ''' Adds a one-text-column svekartice table to the temporary database, copying the template file
    ''' first when needed.
    ''' </summary>
    Private Sub KreirajTabeluSveKarticeTMP(FirmaSifra As String)

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        Dim TemplatePath, KnjPath As String

        ' The copy happens only when the template exists; with firm code "77" the target is
        ' appPath\77_<year>_knjizenjaTMP.mdb.
        If Not FileExists(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then

            TemplatePath = DIR_TEMPLATE_BAZA & "\knjizenjaTMP.mdb"
            KnjPath = appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
            If File.Exists(TemplatePath) Then
                File.Copy(TemplatePath, KnjPath)
            End If

        End If

        ' The table is created only once per file; later calls find it and do nothing.
        If Not TableExist("svekartice", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then

            dbEngine = New DAO.DBEngine
            db = dbEngine.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

            db.Execute("CREATE TABLE svekartice (ID AutoIncrement, red text )")

            db.Close()

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as KreirajTabeluSveKarticeTMP, for a PeriodicniBlagajna table holding rbr,
    ''' dates, tem1/tem2, description and currency ulaz/izlaz amounts.
    ''' </summary>
    Private Sub KreirajTabeluPeriodicniBlagajnaTMP(FirmaSifra As String)

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        Dim TemplatePath, KnjPath As String

        If Not FileExists(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then

            TemplatePath = DIR_TEMPLATE_BAZA & "\knjizenjaTMP.mdb"
            KnjPath = appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
            If File.Exists(TemplatePath) Then
                File.Copy(TemplatePath, KnjPath)
            End If

        End If

        ' Creation is skipped when the table already exists in the temporary file.
        If Not TableExist("PeriodicniBlagajna", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then

            dbEngine = New DAO.DBEngine
            db = dbEngine.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

            db.Execute("CREATE TABLE PeriodicniBlagajna (ID AutoIncrement,rbr text, datum text,tem1 text,tem2 text ,opis text, ulaz currency, izlaz currency )")

            db.Close()

        End If

    End Sub
    ''' <summary>
    ''' Creates dnevnikblagajne in the temporary database; Tem1 reads tem1, tipdok and vrsta from
    ''' this table before it falls back to the year database.
    ''' </summary>
    Private Sub KreirajTabeluDnevnikBLTMP(FirmaSifra As String)

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        Dim TemplatePath, KnjPath As String

        If Not FileExists(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then

            TemplatePath = DIR_TEMPLATE_BAZA & "\knjizenjaTMP.mdb"
            KnjPath = appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
            If File.Exists(TemplatePath) Then
                File.Copy(TemplatePath, KnjPath)
            End If

        End If

        ' Unlike KreirajTabeluDnevnikBL, this version checks for the table first, so repeated
        ' calls leave existing rows in place.
        If Not TableExist("dnevnikblagajne", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb") Then

            dbEngine = New DAO.DBEngine
            db = dbEngine.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

            db.Execute("CREATE TABLE dnevnikblagajne (ID AutoIncrement, pj text, datum text, rbr text,tem1 text, tem2 text, opis text, ulaz currency, izlaz currency, brojracuna text , tipdok text, vrsta Integer, partnersifra text, partnernaziv text, partnermjesto text, partnerentitet text, partnertip text, kartica currency, virman currency, kontod text , kontop text, artikl Integer,brojnaloga text, karticap currency, karticau currency , virmanp currency, virmanu currency, GotPDV currency, KukPDV currency, KPPDV currency, KUPDV currency, VukPDV currency,VPPDV currency, VUPDV currency, GotP currency, GotU currency, GotPPDV currency, GotUPDV currency, opisd text )")

            db.Close()

        End If

    End Sub
    ''' <summary>
    ''' Adds dokumentiblagajne to the scheme database; unlike KreirajTabeluRedoslijed, it does not
    ''' copy a template when the file is missing.
    ''' </summary>
    Private Sub KreirajTabeluDokumentiBL(FirmaPath As String, PutanjaSeme As String)

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database


        ' FILEEXIST returning 0 is treated as a missing scheme path and only a message box is
        ' shown.
        If FILEEXIST(PutanjaSeme, FirmaPath) = 0 Then
            MsgBox("Putanja baze šeme knjiženja nije podešena")
        Else
            dbEngine = New DAO.DBEngine
            db = dbEngine.OpenDatabase(PutanjaSeme)
            Try
                db.Execute("CREATE TABLE dokumentiblagajne (ID AutoIncrement, tip text, opis text, grupa Integer,kontod text, kontop text, artikl Integer  )")
            Finally
                db.Close()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Copies the firm's scheme database into FirmaPath\seme.mdb and repoints the firme record at
    ''' that copy.
    ''' </summary>
    Private Sub PrebaciSemu(FirmaSifra As String, FirmaPath As String)
        Dim BazaSema, NovaBazaSema As String
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PATH_GLAVNA_BAZA)

        ' Single quotes in FirmaSifra are doubled so the jib value stays inside the SQL string
        ' literal.
        rs = db.OpenRecordset("Select * from firme where jib ='" & Replace(FirmaSifra, "'", "''") & "'")

        BazaSema = rs.Fields("BazaSema").Value
        NovaBazaSema = FirmaPath & "\seme.mdb"
        ' An existing seme.mdb at the target is overwritten; when the source file is missing,
        ' nothing is copied.
        If File.Exists(BazaSema) Then
            File.Copy(BazaSema, NovaBazaSema, True)

        End If

        ' The record is repointed whether or not the copy ran.
        db.Execute("Update firme set bazasema = '" & Replace(NovaBazaSema, "'", "''") & "' where jib ='" & Replace(FirmaSifra, "'", "''") & "'")
        db.Close()

    End Sub
    ''' <summary>
    ''' Each Part* function opens the PARTNERI_A database, selects partneri rows by sifra and
    ''' returns one column of the first match, or "" when no row matches.
    ''' </summary>
    Public Function PartNaziv(Sifra As String) As String

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PARTNERI_A)
        rs = db.OpenRecordset("select * from partneri where sifra = '" & Replace(Sifra, "'", "''") & "'")

        ' For a freshly opened DAO recordset, RecordCount is above zero whenever at least one row
        ' matched, so it serves as the found test.
        If rs.RecordCount > 0 Then
            PartNaziv = rs.Fields("naziv").Value
        Else
            PartNaziv = ""
        End If

        db.Close()

    End Function
    ''' <summary>
    ''' Returns the entitet column for the partner code.
    ''' </summary>
    Public Function PartEntitet(Sifra As String) As String
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PARTNERI_A)
        rs = db.OpenRecordset("select * from partneri where sifra = '" & Replace(Sifra, "'", "''") & "'")

        If rs.RecordCount > 0 Then
            PartEntitet = rs.Fields("entitet").Value
        Else
            PartEntitet = ""
        End If

        db.Close()

    End Function
    ''' <summary>
    ''' Returns the mjesto column for the partner code.
    ''' </summary>
    Public Function PartMjesto(Sifra As String) As String

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset


        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PARTNERI_A)
        rs = db.OpenRecordset("select * from partneri where sifra = '" & Replace(Sifra, "'", "''") & "'")

        If rs.RecordCount > 0 Then
            PartMjesto = rs.Fields("mjesto").Value
        Else
            PartMjesto = ""
        End If

        db.Close()

    End Function
    ''' <summary>
    ''' Returns the jib column for the partner code.
    ''' </summary>
    Public Function PartJib(Sifra As String) As String

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PARTNERI_A)
        rs = db.OpenRecordset("select * from partneri where sifra = '" & Replace(Sifra, "'", "''") & "'")

        If rs.RecordCount > 0 Then
            PartJib = rs.Fields("jib").Value
        Else
            PartJib = ""
        End If

        db.Close()

    End Function
    ''' <summary>
    ''' Returns the pdv column for the partner code.
    ''' </summary>
    Public Function PartPdv(Sifra As String) As String

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PARTNERI_A)
        rs = db.OpenRecordset("select * from partneri where sifra = '" & Replace(Sifra, "'", "''") & "'")

        If rs.RecordCount > 0 Then
            PartPdv = rs.Fields("pdv").Value
        Else
            PartPdv = ""
        End If

        db.Close()

    End Function
    ''' <summary>
    ''' Returns the tippartnera column for the partner code.
    ''' </summary>
    Public Function PartTip(Sifra As String) As String

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PARTNERI_A)
        rs = db.OpenRecordset("select * from partneri where sifra = '" & Replace(Sifra, "'", "''") & "'")

        If rs.RecordCount > 0 Then
            PartTip = rs.Fields("tippartnera").Value
        Else
            PartTip = ""
        End If

        db.Close()

    End Function

    ''' <summary>
    ''' Resolves a known-folder path through the shell API and returns "" when the call fails.
    ''' </summary>
    Public Function GetDownloadsFolder() As String
        Dim path As String = ""
        Dim pathPtr As IntPtr = New IntPtr
        Dim folderGuid As Guid = New Guid("{374DE290-123F-4565-9164-39C4925E467B}")
        ' An HRESULT of 0 means success; only then does pathPtr hold a shell-allocated Unicode
        ' string.
        Dim hr As Integer = SHGetKnownFolderPath(folderGuid, 0, IntPtr.Zero, pathPtr)
        If hr = 0 Then
            path = Marshal.PtrToStringUni(pathPtr)
            ' The string is allocated by the shell through the COM task allocator, so it is freed
            ' with FreeCoTaskMem after it has been copied into a managed string.
            Marshal.FreeCoTaskMem(pathPtr)
        End If
        Return path
    End Function

    ''' <summary>
    ''' Returns Label unchanged when it is non-empty; otherwise it returns the next tem1 number for
    ''' the document group given by TipD's first character.
    ''' </summary>
    Public Function Tem1(Label As String, TipD As String) As String

        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset

        If Label <> "" Then
            Tem1 = Label
        Else

            dbEngine = New DAO.DBEngine
            db = dbEngine.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            ' Sorting by val(tem1) keeps numeric order, so "10" ranks above "9", which plain text
            ' order would not do; rows with tipdok '000' and other vrsta values are excluded.
            rs = db.OpenRecordset("select tem1 from dnevnikblagajne where TIPDOK <> '000' AND vrsta = " & BLAGAJNAD & " and left(tipdok,1) = '" & Replace(Left(TipD, 1), "'", "''") & "' order by val(tem1) desc")

            If rs.RecordCount > 0 Then
                ' If the highest tem1 is "41", Val gives 41, 42 is formatted by Str with a leading
                ' space, and LTrim returns "42"; a non-numeric top value gives "1".
                Tem1 = LTrim(Str(Val(rs.Fields(0).Value) + 1))
            Else

                ' When the temporary table has no matching rows, the same query is run against the
                ' year's knjizenja.mdb.
                db.Close()
                db = dbEngine.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
                rs = db.OpenRecordset("select tem1 from dnevnikblagajne where TIPDOK <> '000' AND vrsta = " & BLAGAJNAD & " and left(tipdok,1) = '" & Replace(Left(TipD, 1), "'", "''") & "' order by val(tem1) desc")
                If rs.RecordCount > 0 Then
                    Tem1 = LTrim(Str(Val(rs.Fields(0).Value) + 1))
                Else
                    ' With no matching rows in either database, numbering starts at "1".
                    Tem1 = "1"
                End If
            End If
            db.Close()
        End If

    End Function

    ''' <summary>
    ''' Keeps only digit characters: "4400-12/AB" becomes "440012", and input with no digits returns
    ''' "".
    ''' </summary>
    Public Function EEnum(value As String) As String
        Dim kk As String
        kk = ""

        ' A Nothing value throws here, because ToCharArray is called on it; Char.IsDigit also
        ' accepts decimal digits from other Unicode scripts.
        For Each E As Char In value.ToCharArray()
            If Char.IsDigit(E) Then
                kk = kk & E
            End If
        Next

        EEnum = kk

    End Function


End Module
