' Builds the cash-journal view by copying cash postings into a local temporary table and working
' out carried-forward balances. InportFromFik reads the posting table in knjizenja.mdb for the
' date in DateTimePicker1. It appends one carry-forward ("Donos") row and one "Dnevni pazar" row
' per cash debit to the temporary database. InportFromDnevnik fills the fields PS, DatumPS, Ulazi
' and Izlazi, which ToolStripButton16 reads right after calling it to fill the carry-forward
' dialog. ToolStripButton14 renumbers the tem1 and tem2 sequences in the main cash journal.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmDnevnikBlagajne
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opening balance: the ulaz of the first BLAGAJNAD row by id, set by InportFromDnevnik and
    ''' rounded to two decimals.
    ''' </summary>
    Dim PS As Decimal
    ''' <summary>
    ''' Date text of the row that PS came from. It is left unchanged when no such row exists.
    ''' </summary>
    Dim DatumPS As String
    ''' <summary>
    ''' Sum of ulaz before the selected date, excluding tipdok "000" rows. InportFromDnevnik fills
    ''' it.
    ''' </summary>
    Dim Ulazi As Decimal
    Dim Izlazi As Decimal
    ''' <summary>
    ''' Set by ToolStripButton16 to PS + Ulazi - Izlazi.
    ''' </summary>
    Dim Donos As Decimal
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label


    ''' <summary>
    ''' The date filter in the queries comes from DateTimePicker1.Value, not from the Datum
    ''' argument. Both databases are closed on every exit path.
    ''' </summary>
    Private Sub InportFromFik(Datum As Date)

        Dim Gotovina As Decimal = 0
        Dim PrometPDV As Decimal = 0

        Dim objDAO As New DAO.DBEngine
        Dim db As DAO.Database, db1 As DAO.Database
        Dim rs1 As DAO.Recordset
        Dim rs2 As DAO.Recordset


        ' Temporary database named from appPath, FIRMA_SIFRA and POSLOVNA_GODINA. rs1 spans the
        ' whole dnevnikblagajne table so that AddNew can append to it.
        db = objDAO.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rs1 = db.OpenRecordset("dnevnikblagajne")

        db1 = objDAO.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' Dates are compared as dd.MM.yyyy text on both sides. konto is matched on its first four
        ' characters and the query is limited to the current PJ_SIFRA.
        rs2 = db1.OpenRecordset("select * from dnevnik where format(datumdokumenta,'dd.MM.yyyy') = '" & Format(DateTimePicker1.Value, "dd.MM.yyyy") & "' and left(konto,4) = '" & KONTO_PDV_IZLAZNI_GOT & "' and SIFRAPJ = '" & PJ_SIFRA & "'")


        If rs2.RecordCount > 0 Then

            ' Only the first matching row's potrazuje is used. PrometPDV stays 0 when nothing
            ' matches, and this value is written to GotPDV on every row inserted below.
            PrometPDV = rs2.Fields("potrazuje").Value


        End If

        rs2 = Nothing
        rs2 = db1.OpenRecordset("select * from dnevnik where format(datumdokumenta,'dd.MM.yyyy') = '" & Format(DateTimePicker1.Value, "dd.MM.yyyy") & "' and left(konto,4) = '" & KONTO_BLAGAJNA & "' and duguje <> 0")
        Dim rbr As Integer = 1
        ' Seeds the tem1 numbers given to pazar rows. It is increased once per inserted row.
        Dim Tem1Brojac As Integer = Tem1("", "001")
        Dim DatumPretraga As String

        Dim rs3 As DAO.Recordset
        ' datum is text in dd.MM.yyyy form, so the expression makes a yyMMdd number. For example,
        ' 05.03.2024 gives "24"&"03"&"05" = 240305. Sorting descending puts the latest journal day
        ' first.
        rs3 = db1.OpenRecordset("select * from dnevnikblagajne order by val(right(datum,2) & mid(datum,4,2) & left(datum,2)) desc")
        ' With an empty main cash journal nothing is imported, neither Donos nor pazar rows.
        If rs3.RecordCount = 0 Then
            db.Close()
            db1.Close()
            Exit Sub
        End If
        DatumPretraga = rs3.Fields("datum").Value
        Dim DonosP As Decimal = 0
        rs2 = Nothing
        ' Net balance of that latest day. For example, ulaz 500 and izlaz 200 on its rows give
        ' DonosP 300. A DBNull sum is treated as 0.
        rs2 = db1.OpenRecordset("select sum(ulaz-izlaz) from dnevnikblagajne where datum =   '" & DatumPretraga & "' ")
        If IsDBNull(rs2.Fields(0).Value) Then
            DonosP = 0
        Else
            DonosP = rs2.Fields(0).Value
        End If

        ' The carried amount is also kept in DonosPara1.
        DonosPara1 = DonosP

        ' The Donos row is added only for a nonzero carry. It takes rbr 1 and tipdok "000", and
        ' the later PrometBlagajne sum skips that tipdok.
        If DonosP <> 0 Then
            rs1.AddNew()
            With rs1
                .Fields("pj").Value = PJ_SIFRA
                .Fields("datum").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
                .Fields("rbr").Value = rbr
                .Fields("opis").Value = "Donos"
                .Fields("kontod").Value = KONTO_BLAGAJNA
                .Fields("kontop").Value = ""
                .Fields("artikl").Value = "0"
                .Fields("ulaz").Value = DonosP
                .Fields("izlaz").Value = 0
                .Fields("tem1").Value = ""
                .Fields("tem2").Value = ""
                .Fields("GotP").Value = 0
                .Fields("GotU").Value = 0
                .Fields("GotPDV").Value = PrometPDV
                .Fields("GotPPDV").Value = 0
                .Fields("GotUPDV").Value = 0
                .Fields("brojracuna").Value = ""
                .Fields("tipdok").Value = "000"
                .Fields("vrsta").Value = 0
                .Fields("partnersifra").Value = ""
                .Fields("partnernaziv").Value = ""
                .Fields("partnermjesto").Value = ""
                .Fields("partnerentitet").Value = ""
                .Fields("partnertip").Value = ""
                .Fields("kartica").Value = 0
                .Fields("virman").Value = 0
                .Fields("brojnaloga").Value = ""
                .Fields("karticap").Value = 0
                .Fields("virmanp").Value = 0
                .Fields("karticau").Value = 0
                .Fields("virmanu").Value = 0
                .Fields("KukPDV").Value = 0
                .Fields("kppdv").Value = 0
                .Fields("KuPDV").Value = 0
                .Fields("vukPDV").Value = 0
                .Fields("vpPDV").Value = 0
                .Fields("vuPDV").Value = 0
                .Fields("opisd").Value = "Donos"
            End With
            rs1.Update()
            rbr += 1
        End If

        rs2 = Nothing
        ' Same cash-account debits as before, now limited to tipdok 130 or a partner type starting
        ' with "2".
        rs2 = db1.OpenRecordset("select * from dnevnik where format(datumdokumenta,'dd.MM.yyyy') = '" & Format(DateTimePicker1.Value, "dd.MM.yyyy") & "' and left(konto,4) = '" & KONTO_BLAGAJNA & "'  and duguje <> 0 and (tipdok = '130' or left(partnertip,1) = '2')")

        ' Each matching posting becomes its own inflow row, numbered on from rbr and Tem1Brojac.
        If rs2.RecordCount > 0 Then
            Do While rs2.EOF = False
                Gotovina = rs2.Fields("duguje").Value

                rs1.AddNew()
                With rs1
                    .Fields("pj").Value = PJ_SIFRA
                    .Fields("datum").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
                    .Fields("rbr").Value = rbr
                    .Fields("opis").Value = "Dnevni pazar"
                    .Fields("kontod").Value = KONTO_BLAGAJNA
                    .Fields("kontop").Value = ""
                    .Fields("artikl").Value = "0"
                    .Fields("ulaz").Value = Gotovina
                    .Fields("izlaz").Value = 0
                    .Fields("tem1").Value = Tem1Brojac
                    .Fields("tem2").Value = ""
                    .Fields("GotP").Value = 0
                    .Fields("GotU").Value = 0
                    .Fields("GotPDV").Value = PrometPDV
                    .Fields("GotPPDV").Value = 0
                    .Fields("GotUPDV").Value = 0
                    ' Day and month of the selected date, for example 05/03.
                    .Fields("brojracuna").Value = Format(DateTimePicker1.Value, "dd/MM")
                    .Fields("tipdok").Value = "001"
                    .Fields("vrsta").Value = 0
                    .Fields("partnersifra").Value = ""
                    .Fields("partnernaziv").Value = ""
                    .Fields("partnermjesto").Value = ""
                    .Fields("partnerentitet").Value = ""
                    .Fields("partnertip").Value = ""
                    .Fields("kartica").Value = 0
                    .Fields("virman").Value = 0
                    .Fields("brojnaloga").Value = ""
                    .Fields("karticap").Value = 0
                    .Fields("virmanp").Value = 0
                    .Fields("karticau").Value = 0
                    .Fields("virmanu").Value = 0
                    .Fields("KukPDV").Value = 0
                    .Fields("kppdv").Value = 0
                    .Fields("KuPDV").Value = 0
                    .Fields("vukPDV").Value = 0
                    .Fields("vpPDV").Value = 0
                    .Fields("vuPDV").Value = 0
                    .Fields("opisd").Value = "Uplatnica"

                End With
                rs1.Update()
                rbr += 1
                Tem1Brojac += 1

                rs2.MoveNext()

            Loop
            rs1 = Nothing
            ' Sums ulaz over every row in the temporary table except tipdok "000", so the Donos
            ' row is not counted.
            rs1 = db.OpenRecordset("select sum(ulaz) from dnevnikblagajne where tipdok <> '000' ")
            If IsDBNull(rs1.Fields(0).Value) Then
                PrometBlagajne = 0
            Else
                PrometBlagajne = rs1.Fields(0).Value
            End If
            db.Close()
            db1.Close()
            ' The grid is refreshed only on this branch, after both databases are closed.
            Datagrid1REFRESH()
        Else
            ' Without pazar rows, a Donos row added above stays in the table. PrometBlagajne and
            ' the grid are not updated.
            db.Close()
            db1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Rows whose tem1 is not empty are numbered 1, 2, 3… in order of their date, then id. tem2 is
    ''' numbered the same way on its own. For example, rows dated 01.03 with ids 7 and 4, then 02.03
    ''' with id 2, get 1, 2 and 3 in the order 4, 7, 2.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        Dim objDAO As New DAO.DBEngine
        Dim db1 As DAO.Database

        Dim rs1 As DAO.Recordset

        db1 = objDAO.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")


        Dim i As Integer = 1
        rs1 = db1.OpenRecordset("select * from dnevnikblagajne where tem1 <> '' order by cdate(datum), id")
        Do While rs1.EOF = False
            ' Keeps the form responsive while every row is edited one by one.
            Application.DoEvents()
            rs1.Edit()
            rs1.Fields("tem1").Value = i
            rs1.Update()

            i += 1
            rs1.MoveNext()
        Loop
        rs1 = Nothing
        ' The tem2 sequence restarts at 1, independent of tem1.
        i = 1
        rs1 = db1.OpenRecordset("select * from dnevnikblagajne where tem2 <> '' order by cdate(datum), id")
        Do While rs1.EOF = False
            Application.DoEvents()
            rs1.Edit()
            rs1.Fields("tem2").Value = i
            rs1.Update()
            i += 1
            rs1.MoveNext()
        Loop
        db1.Close()
        MsgBox("Gotovo")
    End Sub

    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        ' Opens the periodic cash form with this form as its owner.
        frmPeriodivniBlagajna.Show(Me)
    End Sub

    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        ' Asks for confirmation first. Answering No leaves the fields and the dialog untouched.
        Dim itnRez1 As Integer = MsgBox("Po obrascu sum(Ulazi) - sum(Izlazi) + Pocetno stanje - Donosi" & vbCrLf & vbCrLf & "Ako ste imali grešaka u dnevniku plagajne možda neće biti dobar IZNOS" & vbCrLf & "Da li želite nstaviti", MsgBoxStyle.YesNo)
        If itnRez1 = vbNo Then
            ''neće se nastaviti u tom slučaju
            Exit Sub
        End If
        ' With argument 0 only PS, DatumPS, Ulazi and Izlazi are computed. Nothing is written to
        ' the temporary table.
        InportFromDnevnik(0)

        ' For example, PS 100, Ulazi 450.50 and Izlazi 300 give 250.50, the same value shown in
        ' Label11.
        Donos = PS + Ulazi - Izlazi

        ' The dialog is shown owned by frmMain, and its labels are filled afterwards.
        frmDonosBlagajne.Show(frmMain)

        frmDonosBlagajne.Label3.Text = DatumPS

        frmDonosBlagajne.Label5.Text = Format(PS, "0.00")
        frmDonosBlagajne.Label7.Text = Format(Ulazi, "0.00")
        frmDonosBlagajne.Label9.Text = Format(Izlazi, "0.00")
        frmDonosBlagajne.Label11.Text = Format(PS + Ulazi - Izlazi, "0.00")
    End Sub
    ''' <summary>
    ''' Computes the opening balance and the totals before the selected date. When uBazu is 1 it
    ''' also appends a Donos row for that balance to the temporary table.
    ''' </summary>
    Public Sub InportFromDnevnik(uBazu As Integer)

        Dim objDAO As New DAO.DBEngine
        Dim db As DAO.Database, db1 As DAO.Database
        Dim rs As DAO.Recordset, rs1 As DAO.Recordset

        db = objDAO.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        db1 = objDAO.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        rs = db.OpenRecordset("dnevnikblagajne")
        ' Rows of the kind BLAGAJNAD ordered by id. The first one supplies the opening balance and
        ' its date.
        rs1 = db1.OpenRecordset("select ulaz, datum from dnevnikblagajne where vrsta = " & BLAGAJNAD & " order by id ")

        If rs1.RecordCount > 0 Then
            ' Formatting to "0.00" and assigning to a Decimal rounds the value to two decimals.
            PS = Format(rs1.Fields(0).Value, "0.00")
            DatumPS = rs1.Fields(1).Value
        Else
            PS = 0.0
        End If


        ' The date condition is strictly earlier than the picker date. With 05.03.2024 selected
        ' (240305), a row dated 28.02.2024 (240228) counts, but one dated 05.03.2024 does not.
        ' Excluding tipdok "000" keeps earlier Donos rows out of the total.
        rs1 = db1.OpenRecordset("select sum(ulaz) from dnevnikblagajne where tipdok <> '000' and vrsta = " & BLAGAJNAD & " and val(right(datum,2) & mid(datum,4,2) & left(datum,2)) < " & Val(Format(DateTimePicker1.Value, "yyMMdd")))
        If IsDBNull(rs1.Fields(0).Value) = False Then
            Ulazi = Format(rs1.Fields(0).Value, "0.00")
        Else
            Ulazi = 0.0
        End If
        rs1 = db1.OpenRecordset("select sum(izlaz) from dnevnikblagajne where tipdok <> '000' and vrsta = " & BLAGAJNAD & " and val(right(datum,2) & mid(datum,4,2) & left(datum,2)) < " & Val(Format(DateTimePicker1.Value, "yyMMdd")))


        If IsDBNull(rs1.Fields(0).Value) = False Then
            Izlazi = Format(rs1.Fields(0).Value, "0.00")
        Else
            Izlazi = 0.0
        End If

        If uBazu = 1 Then



            ' The row is written only when Ulazi is nonzero, whatever PS and Izlazi are.
            If Ulazi <> 0 Then

                rs.AddNew()
                With rs
                    .Fields("pj").Value = PJ_SIFRA
                    .Fields("datum").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
                    .Fields("rbr").Value = 1
                    .Fields("opis").Value = "Donos"
                    .Fields("kontod").Value = KONTO_BLAGAJNA
                    .Fields("kontop").Value = ""
                    .Fields("artikl").Value = "0"
                    ' The full carried balance, for example 100 + 450.50 - 300 = 250.50.
                    .Fields("ulaz").Value = PS + Ulazi - Izlazi
                    .Fields("izlaz").Value = 0
                    .Fields("tem1").Value = ""
                    .Fields("tem2").Value = ""
                    .Fields("GotP").Value = 0
                    .Fields("GotU").Value = 0
                    ' Tax share of the balance at PR_STOPA_PDV percent. For example, 250.50 at 10
                    ' gives 25.05.
                    .Fields("GotPDV").Value = ((PS + Ulazi - Izlazi) * PR_STOPA_PDV) / 100
                    .Fields("GotPPDV").Value = 0
                    .Fields("GotUPDV").Value = 0
                    .Fields("brojracuna").Value = ""
                    .Fields("tipdok").Value = "000"
                    .Fields("vrsta").Value = BLAGAJNAD
                    .Fields("partnersifra").Value = ""
                    .Fields("partnernaziv").Value = ""
                    .Fields("partnermjesto").Value = ""
                    .Fields("partnerentitet").Value = ""
                    .Fields("partnertip").Value = ""
                    .Fields("kartica").Value = 0
                    .Fields("virman").Value = 0
                    .Fields("brojnaloga").Value = ""
                    .Fields("karticap").Value = 0
                    .Fields("virmanp").Value = 0
                    .Fields("karticau").Value = 0
                    .Fields("virmanu").Value = 0
                    .Fields("KukPDV").Value = 0
                    .Fields("kppdv").Value = 0
                    .Fields("KuPDV").Value = 0
                    .Fields("vukPDV").Value = 0
                    .Fields("vpPDV").Value = 0
                    .Fields("vuPDV").Value = 0
                    .Fields("opisd").Value = "Donos"

                End With
                rs.Update()
                Datagrid1REFRESH()

            End If
        End If
        ' Reached on every path, so both databases are always closed before returning.
        db.Close()
        db1.Close()
    End Sub
    ''' <summary>
    ''' Empty handler: clicking the tab page has no effect.
    ''' </summary>
    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub


End Class
