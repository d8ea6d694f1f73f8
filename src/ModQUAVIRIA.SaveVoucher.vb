' Posts the working journal from the temporary per-firm, per-year database into that year's ledger
' database as one numbered order, and writes the order header into both databases. It also holds
' small DAO helpers: the next partner code, a business-unit name, partner contact columns, a print
' copy with a running balance, closing the MDI children, and the last day of the previous month.
' Each helper that opens a database uses its own DBEngine and closes the database before it
' returns. Module globals such as FIRMA_PATH, POSLOVNA_GODINA and FIRMA_SIFRA choose the files, so
' they must be set before any call.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.IO
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Reflection
Imports System.Drawing.Printing


Partial Module ModQUAVIRIA


    ''' <summary>
    ''' Returns the order number it used. When BrojNalogaA is "U PRIPREMI", a new number comes from
    ''' BROJNALOGA(). Otherwise the given number is reused, and its existing ledger rows and header
    ''' are deleted first, so posting again replaces them and does not duplicate them.
    ''' </summary>
    Public Function SpremiNalog(BrojNalogaA As String, OpisNaloga As String, DatumOtvaranja As Date, DatumZatvaranja As Date, TekuciDuguje As Decimal, TekuciPotrazuje As Decimal) As String
        Dim Kaj As String = ""
        Dim db As DAO.DBEngine = New DAO.DBEngine
        Dim WS As DAO.Database
        Dim FIKDb As DAO.Database
        Dim FIKDbGODINA As DAO.Database
        Dim wss As DAO.Recordset
        Dim BROJNALOGA1 As String
        Dim TIPKNJ1 As String
        Dim SQL As String

        ' FIKDb is the working database whose dnevnik rows are the source. They are read in id
        ' order, so the ledger receives them in entry order.
        FIKDb = db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        If BAZA_IZVOR <> "" Then
            FIKDbGODINA = db.OpenDatabase(BAZA_IZVOR)
        End If
        wss = FIKDb.OpenRecordset("select * from dnevnik order by id")
        If Not Directory.Exists(FIRMA_PATH & "\" & POSLOVNA_GODINA) Then
            Directory.CreateDirectory(FIRMA_PATH & "\" & POSLOVNA_GODINA)
        End If

        ' When FILEEXIST reports 0 for the year's ledger file, the year folder is seeded from
        ' DIR_TEMPLATE_BAZA. File.Copy throws if any target already exists, including seme.mdb at
        ' PUTANJA_SEME_KNIZENJA.
        If FILEEXIST(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA) = 0 Then
            File.Copy(DIR_TEMPLATE_BAZA & "\" & "knjizenja.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
            File.Copy(DIR_TEMPLATE_BAZA & "\" & "seme.mdb", PUTANJA_SEME_KNIZENJA)
            File.Copy(DIR_TEMPLATE_BAZA & "\" & "kontniplan.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "kontniplan.mdb")
            File.Copy(DIR_TEMPLATE_BAZA & "\" & "partneri.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "partneri.mdb")

        End If

        WS = db.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        ' Ledger rows with a Null SIFRAPJ are given the firm code before new rows are added.
        WS.Execute("update dnevnik set SIFRAPJ = '" & SqlTekst(FIRMA_SIFRA) & "' where IsNull (SIFRAPJ)")
        Dim wsss As DAO.Recordset = WS.OpenRecordset("dnevnik")

        If BrojNalogaA = "U PRIPREMI" Then
            BROJNALOGA1 = BROJNALOGA()
        Else
            'A = Tekućem knjiz
            BROJNALOGA1 = BrojNalogaA
            WS.Execute("delete from dnevnik where brojnaloga = '" & SqlTekst(BrojNalogaA) & "'")
            WS.Execute("delete from nalozi where brojnaloga = '" & SqlTekst(BrojNalogaA) & "'")

        End If

        Dim DNEVNIK_BBL As String
        ' Field 34 of the first working row, if there is one, is read before the loop. It later
        ' selects the cash journal rows to stamp with this order number.
        If wss.EOF OrElse IsDBNull(wss.Fields(34).Value) Then
            DNEVNIK_BBL = ""
        Else
            DNEVNIK_BBL = wss.Fields(34).Value
        End If


        While Not wss.EOF
            Application.DoEvents()
            wsss.AddNew()
            ' Field 1 holds the order number, and fields 2 to 34 are copied by position. Both
            ' dnevnik tables must therefore share their column order up to index 34.
            wsss.Fields(1).Value = BROJNALOGA1
            If POSLOVNA_GODINA <> Format(Date.Now, "yyyy") Then
                For i = 2 To 34 Step 1
                    wsss.Fields(i).Value = wss.Fields(i).Value
                Next
            Else
                For i = 2 To 34 Step 1
                    wsss.Fields(i).Value = wss.Fields(i).Value
                Next


            End If


            ' The position-3 value just copied is replaced with the business-unit code, or with
            ' the firm code when PJ_SIFRA is empty.
            If PJ_SIFRA <> "" Then
                wsss.Fields(3).Value = PJ_SIFRA
            Else
                wsss.Fields(3).Value = FIRMA_SIFRA
            End If
            wsss.Fields("datumknjizenja").Value = Format(DatumZatvaranja, "dd.MM.yyyy")
            wsss.Fields("url").Value = 0
            wsss.Fields("usluge").Value = wss.Fields("usluge").Value
            wsss.Fields("uslugeizvoz").Value = wss.Fields("uslugeizvoz").Value
            wsss.Fields("epdvporeski").Value = wss.Fields("epdvporeski").Value
            wsss.Fields("osnovicapdv").Value = wss.Fields("osnovicapdv").Value
            ' A Null tipknj becomes "RFIK". TIPKNJ1 is overwritten on every row, so the header
            ' later takes the type of the last row copied.
            If Not IsDBNull(wss.Fields("tipknj").Value) Then
                wsss.Fields("tipknj").Value = wss.Fields("tipknj").Value
            Else
                wsss.Fields("tipknj").Value = "RFIK"
            End If
            If Not IsDBNull(wss.Fields("tipknj").Value) Then
                TIPKNJ1 = wss.Fields("tipknj").Value
            Else
                TIPKNJ1 = "RFIK"
            End If

            ' The source document is flagged quaviria = 1. It is matched on the last two characters
            ' of tipdok and of POSLOVNA_GODINA, so BAZA_IZVOR must be set when UVOZ_WELNERIO is 1.
            If UVOZ_WELNERIO = 1 Then
                FIKDbGODINA.Execute("Update dok_osnovna set quaviria = 1 where brojdok = '" & SqlTekst(wss.Fields("brojdok").Value) & "' and tipdok ='" & SqlTekst(Right(wss.Fields("tipdok").Value, 2)) & "' and pg = '" & SqlTekst(Right(POSLOVNA_GODINA, 2)) & "' ")
            End If

            wsss.Update()

            ' The working row is stamped with the same order number, so the temporary journal
            ' records which order each row went into.
            wss.Edit()
            wss.Fields(1).Value = BROJNALOGA1
            wss.Update()
            wss.MoveNext()
        End While
        'DA SE OSTALO NE NADOPISE BROJNALOGA U CRAP DNEVNIK NEKA SE OVO DOPISE OVDJE

        FIKDb.Execute("update dnevnikblagajne set brojnaloga = '" & SqlTekst(BROJNALOGA1) & "' where datum = '" & SqlTekst(DNEVNIK_BBL) & "'")
        ' The cash-journal rows are updated in both databases. They are matched on datum equal to
        ' DNEVNIK_BBL, which is "" when the working journal had no rows or a Null in field 34.
        WS.Execute("update dnevnikblagajne set brojnaloga = '" & SqlTekst(BROJNALOGA1) & "' where datum = '" & SqlTekst(DNEVNIK_BBL) & "'")

        'HEADER UPISUJU
        wss = Nothing
        wsss = Nothing
        wsss = WS.OpenRecordset("nalozi")
        wss = FIKDb.OpenRecordset("nalozi")


        Dim PS_DUGUJE As Decimal = 0
        Dim PS_POTRAZUJE As Decimal = 0
        Dim rraed As DAO.Recordset
        'Ubuduce ce sumiranje biti po svim nalozima do OSTAJE U BAZI THE GOD + sve ostalo
        SQL = "select sum(duguje), sum(potrazuje) from dnevnik where val(brojnaloga) < '" & SqlTekst(BROJNALOGA1) & "'"

        ' The opening debit and credit are the sums over ledger rows that this brojnaloga filter
        ' places before BROJNALOGA1.
        rraed = WS.OpenRecordset(SQL)
        If IsDBNull(rraed.Fields(0).Value) And IsDBNull(rraed.Fields(0).Value) Then
            PS_DUGUJE = 0
            PS_POTRAZUJE = 0
        Else
            PS_DUGUJE = rraed.Fields(0).Value
            PS_POTRAZUJE = rraed.Fields(1).Value
        End If

        ' Header fields 5 to 7 hold the opening debit, credit and balance, 8 to 10 the current
        ' ones, and 11 to 13 the cumulative ones. For example, opening 1000/400 and current 200/50
        ' give 600, 150, 1200, 450 and 750.
        wsss.AddNew()
        wsss.Fields(1).Value = BROJNALOGA1
        wsss.Fields(2).Value = OpisNaloga
        wsss.Fields(3).Value = DatumOtvaranja
        wsss.Fields(4).Value = DatumZatvaranja
        wsss.Fields(5).Value = PS_DUGUJE
        wsss.Fields(6).Value = PS_POTRAZUJE
        wsss.Fields(7).Value = PS_DUGUJE - PS_POTRAZUJE
        wsss.Fields(8).Value = TekuciDuguje
        wsss.Fields(9).Value = TekuciPotrazuje
        wsss.Fields(10).Value = TekuciDuguje - TekuciPotrazuje
        wsss.Fields(11).Value = PS_DUGUJE + TekuciDuguje
        wsss.Fields(12).Value = PS_POTRAZUJE + TekuciPotrazuje
        wsss.Fields(13).Value = (PS_DUGUJE + TekuciDuguje) - (PS_POTRAZUJE + TekuciPotrazuje)
        wsss.Fields(14).Value = PJ_SIFRA
        wsss.Fields(15).Value = 0
        wsss.Fields(16).Value = POSLOVNA_GODINA
        wsss.Fields("tipknj").Value = TIPKNJ1
        wsss.Update()

        ' The working nalozi table is emptied before the header is written again, so it keeps only
        ' the latest order's header.
        FIKDb.Execute("delete from nalozi")

        wss.AddNew()
        wss.Fields(1).Value = BROJNALOGA1
        wss.Fields(2).Value = OpisNaloga
        wss.Fields(3).Value = DatumOtvaranja
        wss.Fields(4).Value = DatumZatvaranja
        wss.Fields(5).Value = PS_DUGUJE
        wss.Fields(6).Value = PS_POTRAZUJE
        wss.Fields(7).Value = PS_DUGUJE - PS_POTRAZUJE
        wss.Fields(8).Value = TekuciDuguje
        wss.Fields(9).Value = TekuciPotrazuje
        wss.Fields(10).Value = TekuciDuguje - TekuciPotrazuje
        wss.Fields(11).Value = PS_DUGUJE + TekuciDuguje
        wss.Fields(12).Value = PS_POTRAZUJE + TekuciPotrazuje
        wss.Fields(13).Value = (PS_DUGUJE + TekuciDuguje) - (PS_POTRAZUJE + TekuciPotrazuje)
        wss.Fields(14).Value = PJ_SIFRA
        wss.Fields(15).Value = 0
        wss.Fields(16).Value = POSLOVNA_GODINA
        wss.Fields("tipknj").Value = TIPKNJ1
        wss.Update()


        Kaj = BROJNALOGA1

        WS.Close()
        FIKDb.Close()
        If BAZA_IZVOR <> "" Then
            FIKDbGODINA.Close()
        End If
        ' OtvoriNalog runs only after every database here has been closed.
        OtvoriNalog(BROJNALOGA1)
        Return Kaj

    End Function
    ''' <summary>
    ''' The new partner code is one more than the largest numeric value of sifra, returned as text.
    ''' A maximum of 41 gives "42", and an empty table gives "1".
    ''' </summary>
    Public Function NOVASIFRAPART() As String
        Dim Kaj As String = "1"
        Dim db As DAO.DBEngine = New DAO.DBEngine
        Dim WS As DAO.Database
        Dim WS1 As DAO.Recordset

        WS = db.OpenDatabase(PARTNERI_A)
        WS1 = WS.OpenRecordset("select max(val(sifra)) from partneri")
        If IsDBNull(WS1.Fields(0).Value) And IsDBNull(WS1.Fields(0).Value) Then
            Kaj = "1"
        Else
            Kaj = LTrim(CInt(WS1.Fields(0).Value + 1).ToString())
        End If

        WS.Close()
        Return Kaj

    End Function
    ''' <summary>
    ''' Closes each MDI child of frmMain.
    ''' </summary>
    Sub CloseALL()
        For Each frmdoc As Form In frmMain.MdiChildren
            frmdoc.Close()

        Next
    End Sub


    ''' <summary>
    ''' DateSerial with day 0 rolls back to the last day of the previous month. Any day in March
    ''' gives the last day of February, and January gives 31 December of the year before.
    ''' </summary>
    Public Function ZadnjiDanuProslomMjesecu(ByVal dtmDate As Date) As Date
        ZadnjiDanuProslomMjesecu = DateSerial(Year(dtmDate), Month(dtmDate), 0)
    End Function
    ''' <summary>
    ''' Runs the caller's query against the year ledger and copies each row into
    ''' DnevnikTMP_Stampanje with a running Saldo. STAMPA_PRIPREMLJENA is 0 while the copy is in
    ''' progress and becomes 1 at the end. KARTICA_SUM receives the final balance.
    ''' </summary>
    Public Sub PripremaZaStampu(ByVal Sql As String)

        STAMPA_PRIPREMLJENA = 0
        frmMain.ProgressBar1.Visible = True


        Dim DB As DAO.DBEngine = New DAO.DBEngine
        Dim WS As DAO.Database
        WS = DB.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")

        Dim RS As DAO.Recordset = WS.OpenRecordset(Sql)

        Dim S_Stanje As Decimal = 0

        Dim DUGUJEEUR As Decimal
        Dim POTRAZUJEEUR As Decimal

        Dim WS1 As DAO.Database
        WS1 = DB.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' The print table is emptied and WS1 is closed before ACCCompactDB works on the same file.
        ' The file is then reopened for writing.
        WS1.Execute("delete from DnevnikTMP_Stampanje")
        WS1.Close()
        ACCCompactDB(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_knjizenjaTMPBACK.mdb", appPath)
        WS1 = DB.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        Dim RS1 As DAO.Recordset = WS1.OpenRecordset("DnevnikTMP_Stampanje")

        While Not RS.EOF
            ' With KarticeEUR = 1, debit and credit are divided by KursEUR and rounded to two
            ' decimals through Format. For example, 300 with KursEUR 2 gives 150.00. Otherwise the
            ' amounts are only rounded.
            If ANALITIKA = 0 Or ANALITIKA = 1 Then
                If KarticeEUR = 1 Then
                    DUGUJEEUR = Format(RS.Fields("duguje").Value / KursEUR, "0.00")
                    POTRAZUJEEUR = Format(RS.Fields("potrazuje").Value / KursEUR, "0.00")
                Else
                    DUGUJEEUR = Format(RS.Fields("duguje").Value, "0.00")
                    POTRAZUJEEUR = Format(RS.Fields("potrazuje").Value, "0.00")
                End If
            End If


            RS1.AddNew()

            ' Fields are copied by position from index 1, so the caller's query columns must line
            ' up with DnevnikTMP_Stampanje. Debit and credit are then overwritten with the
            ' converted amounts.
            For p = 1 To RS.Fields.Count - 1 Step 1
                RS1.Fields(p).Value = RS.Fields(p).Value
            Next p
            RS1.Fields("duguje").Value = DUGUJEEUR
            RS1.Fields("potrazuje").Value = POTRAZUJEEUR

            ' Saldo accumulates debit minus credit in query order. Rows of 100/0 and then 0/30
            ' give 100 and then 70.
            S_Stanje = S_Stanje + DUGUJEEUR - POTRAZUJEEUR
            RS1.Fields("Saldo").Value = S_Stanje

            RS1.Update()


            If ANALITIKA = 0 Or ANALITIKA = 1 Then
                ' The frmSP progress bar is updated only for ANALITIKA 0 or 1, while the frmMain
                ' bar follows every row.
                frmSP.ProgressBar1.Value = CInt(RS.PercentPosition + 0.001)
            End If


            frmMain.ProgressBar1.Value = CInt(RS.PercentPosition)

            RS.MoveNext()
        End While
        frmMain.ProgressBar1.Visible = False


        KARTICA_SUM = S_Stanje
        STAMPA_PRIPREMLJENA = 1

        WS1.Close()
        WS.Close()

    End Sub
    ''' <summary>
    ''' Looks up the business unit by the firm code and PJSifra in the main database. Returns its
    ''' column-3 value, or "" when no row matches.
    ''' </summary>
    Public Function PJName(ByVal PJSifra As String) As String
        Dim DB As DAO.DBEngine = New DAO.DBEngine

        PJName = ""
        Dim WS As DAO.Database
        Dim RS As DAO.Recordset

        WS = DB.OpenDatabase(PATH_GLAVNA_BAZA)
        RS = WS.OpenRecordset("select * from poslovnejedinice where jibfirme= '" & SqlTekst(FIRMA_SIFRA) & "' and jib = '" & SqlTekst(PJSifra) & "'")
        If RS.RecordCount > 0 Then
            PJName = RS.Fields(3).Value
        End If

        WS.Close()

    End Function
    ''' <summary>
    ''' Returns the partner's adresa, or "" when no partner matches or the column is Null.
    ''' </summary>
    Public Function PartnerAdresa(ByVal Sifra As String)
        Dim DB As DAO.DBEngine = New DAO.DBEngine
        PartnerAdresa = ""
        Dim WS As DAO.Database
        Dim RS As DAO.Recordset

        WS = DB.OpenDatabase(PARTNERI_A)
        RS = WS.OpenRecordset("select * from partneri where sifra = '" & SqlTekst(Sifra) & "'")
        If RS.RecordCount > 0 Then
            If IsDBNull(RS.Fields("adresa").Value) And IsDBNull(RS.Fields("adresa").Value) Then
                PartnerAdresa = ""
            Else
                PartnerAdresa = RS.Fields("adresa").Value
            End If
        End If

        WS.Close()
    End Function
    ''' <summary>
    ''' Returns the partner's web column, or "" when there is no match or the value is Null.
    ''' </summary>
    Public Function PartnerEmail(ByVal Sifra As String)
        Dim DB As DAO.DBEngine = New DAO.DBEngine
        PartnerEmail = ""
        Dim WS As DAO.Database
        Dim RS As DAO.Recordset

        WS = DB.OpenDatabase(PARTNERI_A)
        RS = WS.OpenRecordset("select * from partneri where sifra = '" & SqlTekst(Sifra) & "'")
        If RS.RecordCount > 0 Then
            If IsDBNull(RS.Fields("web").Value) And IsDBNull(RS.Fields("web").Value) Then
                PartnerEmail = ""
            Else
                PartnerEmail = RS.Fields("web").Value
            End If
        End If

        WS.Close()
    End Function

    ''' <summary>
    ''' Returns the partner's email column, or "" when there is no match or the value is Null.
    ''' </summary>
    Public Function PartnerTelefon(ByVal Sifra As String)
        Dim DB As DAO.DBEngine = New DAO.DBEngine
        PartnerTelefon = ""
        Dim WS As DAO.Database
        Dim RS As DAO.Recordset

        WS = DB.OpenDatabase(PARTNERI_A)
        RS = WS.OpenRecordset("select * from partneri where sifra = '" & SqlTekst(Sifra) & "'")
        If RS.RecordCount > 0 Then
            If IsDBNull(RS.Fields("email").Value) And IsDBNull(RS.Fields("email").Value) Then
                PartnerTelefon = ""
            Else
                PartnerTelefon = RS.Fields("email").Value
            End If
        End If

        WS.Close()
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal. For example, a'b
    ''' becomes a''b. Nothing and DBNull both give "".
    ''' </summary>
    Private Function SqlTekst(ByVal Vrijednost As Object) As String
        If Vrijednost Is Nothing OrElse IsDBNull(Vrijednost) Then Return ""
        Return CStr(Vrijednost).Replace("'", "''")
    End Function

    ''' <summary>A Sum over no rows, or over Null values only, is Null: it is read as 0.</summary>
    Public Function ZbirIliNula(ByVal vrijednost As Object) As Decimal
        ' Any other value goes through CDec, so non-numeric text throws.
        If IsDBNull(vrijednost) Then Return 0
        Return CDec(vrijednost)
    End Function


End Module
