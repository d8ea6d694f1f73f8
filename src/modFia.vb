' Builds and resets the working tables for the FIA report forms in a per-company, per-year Access
' database through DAO. Each KreirajTabela routine opens that database, runs one CREATE TABLE and
' closes it. Jet rejects CREATE TABLE for a table that already exists, so each routine succeeds
' only once per file. PopuniObrasce opens the file named by the global FIRMA_SIFRA and empties all
' five tables, so each of them must already exist in that file, or the first missing one raises an
' error.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports System.Data.Common

Module modFia

    Sub KreirajTabeluFiaOP(ByVal FirmaSifra As String)
        Dim bazapodataka As DAO.Database
        Dim ws As DAO.DBEngine
        Dim zapis As String
        ws = New DAO.DBEngine
        ' The path joins appPath, the company code and POSLOVNA_GODINA; with appPath C:\App and
        ' code 01 it opens C:\App\01_<year>_knjizenjaTMP.mdb, which PopuniObrasce also uses when
        ' FIRMA_SIFRA is 01.
        bazapodataka = ws.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb")
        zapis = "CREATE TABLE FIAOP (ID AutoIncrement, naslov text, vr text )"
        bazapodataka.Execute(zapis)
        bazapodataka.Close()

    End Sub

    Sub KreirajTabeluFIABSA(ByVal FirmaSifra As String)
        Dim bazapodataka As DAO.Database
        Dim ws As DAO.DBEngine
        Dim zapis As String
        ws = New DAO.DBEngine
        bazapodataka = ws.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb")
        ' Every amount column (bruto, ispravka, neto, prethodna) is text, so numeric work on these
        ' values needs a conversion first.
        zapis = "CREATE TABLE FIABSA (ID AutoIncrement , gruparacuna text, pozicija text, aop text, bruto text, ispravka text, neto text, prethodna text)"
        bazapodataka.Execute(zapis)
        bazapodataka.Close()

    End Sub

    Sub KreirajTabeluFIABSP(ByVal FirmaSifra As String)
        Dim bazapodataka As DAO.Database
        Dim ws As DAO.DBEngine
        Dim zapis As String
        ws = New DAO.DBEngine
        bazapodataka = ws.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb")
        ' FIABSP, FIABU and FIAA1 share this six-column layout; only FIABSA splits the current
        ' amount into bruto, ispravka and neto.
        zapis = "CREATE TABLE FIABSP (ID AutoIncrement , gruparacuna text, pozicija text, aop text,  tekuca text, prethodna text)"
        bazapodataka.Execute(zapis)
        bazapodataka.Close()

    End Sub

    Sub KreirajTabeluFIABU(ByVal FirmaSifra As String)
        Dim bazapodataka As DAO.Database
        Dim ws As DAO.DBEngine
        Dim zapis As String
        ws = New DAO.DBEngine
        bazapodataka = ws.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb")
        zapis = "CREATE TABLE FIABU (ID AutoIncrement , gruparacuna text, pozicija text, aop text,  tekuca text, prethodna text)"
        bazapodataka.Execute(zapis)
        bazapodataka.Close()

    End Sub

    Sub KreirajTabeluFIAA1(FirmaSifra)
        Dim bazapodataka As DAO.Database
        Dim ws As DAO.DBEngine
        Dim zapis As String
        ws = New DAO.DBEngine
        bazapodataka = ws.OpenDatabase(appPath & "\" & FirmaSifra & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb")
        zapis = "CREATE TABLE FIAA1 (ID AutoIncrement , gruparacuna text, pozicija text, aop text,  tekuca text, prethodna text)"
        bazapodataka.Execute(zapis)
        bazapodataka.Close()

    End Sub

    ''' <summary>
    ''' Uses the shared quaviria.mdb, not the per-company working file. It fails if the
    ''' administratori table already exists.
    ''' </summary>
    Sub KreirajTabeluAdministratori()

        Dim bazapodataka As DAO.Database
        Dim ws As DAO.DBEngine
        Dim zapis As String
        ws = New DAO.DBEngine
        bazapodataka = ws.OpenDatabase(appPath & "\" & "quaviria.mdb")
        ' nivo is the only integer column; every other column besides ID is text.
        zapis = "CREATE TABLE administratori (ID AutoIncrement , imeiprezime text,korisnickoime text, lozinka text,  nivo integer)"
        bazapodataka.Execute(zapis)
        bazapodataka.Close()


    End Sub


    Public Sub PopuniObrasce()
        Dim bazapodataka As DAO.Database
        Dim ws As DAO.DBEngine
        Dim tabela As DAO.Recordset
        Dim zapis As String


        ws = New DAO.DBEngine

        ' The company code comes from the global FIRMA_SIFRA rather than a parameter, so the
        ' tables emptied belong to whichever company that variable names.
        bazapodataka = ws.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb")

        ' The deletes run in this order with no error handling, so a missing table raises an error
        ' and the tables after it keep their rows.
        zapis = "delete * from FIAOP"
        bazapodataka.Execute(zapis)
        zapis = "delete * from FIABSA"
        bazapodataka.Execute(zapis)
        zapis = "delete * from FIABSP"
        bazapodataka.Execute(zapis)
        zapis = "delete * from FIABU"
        bazapodataka.Execute(zapis)
        zapis = "delete * from FIAA1"
        bazapodataka.Execute(zapis)


        ' Jet matches table names without regard to case, so fiaop opens FIAOP.
        tabela = bazapodataka.OpenRecordset("fiaop")


        bazapodataka.Close()

    End Sub



End Module
