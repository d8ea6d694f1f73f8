' Writes a document's accounting lines into the temporary voucher table dnevnik, in a per-company,
' per-year Access database opened through DAO, and checks that the voucher balances.
' KnjizenjePrivremeno reads the scheme rows that match the document type, unit type, country and
' entity, turns each one into a debit/credit line, and then adds the other-cost lines typed in
' DataGridView1. KnjizenjePrivremenoNiv writes a fixed three-line price-adjustment entry instead.
' Both methods stamp every line with the shared company, unit, year, document and partner globals
' and the form's Poreski value, so those must be set before either is called. Both then set
' KnjizenjeZavrseno to 1. ZBIR sums the voucher, shows the totals and their difference, colours
' the panels and returns 1 when the voucher balances or is empty.
Imports VB = Microsoft.VisualBasic
Imports DAO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copied into the epdvporeski column of every line that either posting method writes.
    ''' </summary>
    Dim Poreski As String
    ''' <summary>
    ''' Set to 1 at the end of both posting methods. Nothing in this class resets it.
    ''' </summary>
    Dim KnjizenjeZavrseno As Integer

    ''' <summary>
    ''' Label19 shows the credit total, Label18 the debit total, and Label39 their difference, all
    ''' filled by ZBIR.
    ''' </summary>
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label

    ''' <summary>
    ''' Returns 1 when the dnevnik debit and credit totals are equal or the table is empty, and 0
    ''' otherwise. ZBIRFAKTURA runs before the database closes.
    ''' </summary>
    Public Function ZBIR() As Integer
        If OPIS_NALOGA_WELNERIO <> "" Then TextBox6.Text = OPIS_NALOGA_WELNERIO & " " & MjesecWelnerio

        GroupBox3.Text = "TRENUTNI ZBIR NALOGA"
        Dim RAZLIKA As Integer = 1

        Dim Wobj_DBE As DAO.DBEngine
        Wobj_DBE = New DAO.DBEngine
        Dim DBE5 As DAO.Database
        DBE5 = Wobj_DBE.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim myRecordset5 As DAO.Recordset
        myRecordset5 = DBE5.OpenRecordset("select sum(duguje) , sum(potrazuje)  from DNEVNIK")
        ' With no rows, both SUMs come back Null, so the totals are shown as 0.00 and the voucher
        ' counts as balanced.
        If IsDBNull(myRecordset5.Fields(0).Value) And IsDBNull(myRecordset5.Fields(1).Value) Then
            Label18.Text = Format(0, "0.00")
            Label19.Text = Format(0, "0.00")
            RAZLIKA = 1

        Else
            Dim SumaDuguje As Decimal = ZbirIliNula(myRecordset5.Fields(0).Value)
            Dim SumaPotrazuje As Decimal = ZbirIliNula(myRecordset5.Fields(1).Value)

            ' Compares the full decimal sums, not the two-decimal display. For example, debit
            ' 100.004 and credit 100.00 returns 0 and turns the group orange, but the difference
            ' labels below read 0.00 and turn green.
            If SumaDuguje <> SumaPotrazuje Then
                Label18.Text = Format(SumaDuguje, "0.00")
                Label19.Text = Format(SumaPotrazuje, "0.00")
                RAZLIKA = 0
            Else
                Label18.Text = Format(SumaDuguje, "0.00")
                Label19.Text = Format(SumaPotrazuje, "0.00")
                RAZLIKA = 1
            End If
        End If
        If RAZLIKA = 0 Then
            GroupBox3.BackColor = Color.FromArgb(226, 122, 46)
            ' Label56's colour set here is always replaced by the difference check further down,
            ' which runs every time.
            Label56.BackColor = Color.FromArgb(226, 122, 46)
        Else
            GroupBox3.BackColor = Color.FromArgb(192, 255, 192)
            Label56.BackColor = Color.FromArgb(192, 255, 192)
        End If

        ' The difference is worked out from the formatted label texts, so it is rounded to two
        ' decimals. Format and CDec both use the current culture, so the round trip agrees.
        Label39.Text = Format(CDec(Label18.Text) - CDec(Label19.Text), "0.00")
        Label56.Text = Format(CDec(Label18.Text) - CDec(Label19.Text), "0.00")


        If CDec(Label39.Text) <> 0 Then
            Label39.BackColor = Color.FromArgb(255, 128, 128)
            Label39.ForeColor = Color.Black

            Label56.BackColor = Color.FromArgb(255, 128, 128)
            Label56.ForeColor = Color.Black
        Else
            Label39.BackColor = Color.FromArgb(126, 164, 123)
            Label39.ForeColor = Color.White

            Label56.BackColor = Color.FromArgb(126, 164, 123)
            Label56.ForeColor = Color.White
        End If


        ZBIRFAKTURA()

        DBE5.Close()

        Return RAZLIKA

    End Function

    ''' <summary>
    ''' Posts a price-adjustment entry as three lines: Roba on the debit of account 1330, PDV on the
    ''' credit of 1335, and RazlikaUCijeni on the credit of 1339. For example, with Roba 117, PDV 17
    ''' and RazlikaUCijeni 100, the saldo column reads 117, -17 and -100.
    ''' </summary>
    Private Sub KnjizenjePrivremenoNiv(ByVal Roba As Decimal, ByVal RazlikaUCijeni As Decimal, ByVal PDV As Decimal)

        Dim Wobj_DBE As DAO.DBEngine
        Wobj_DBE = New DAO.DBEngine
        Dim DBE5 As DAO.Database
        DBE5 = Wobj_DBE.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim myRecordset5 As DAO.Recordset
        myRecordset5 = DBE5.OpenRecordset("dnevnik")

        Dim DBE2 As DAO.Database
        Dim myRecordset2 As DAO.Recordset

        Dim Wobj_DBE2 As DAO.DBEngine
        Wobj_DBE2 = New DAO.DBEngine
        DBE2 = Wobj_DBE2.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        ' This filter uses vrstak, where KnjizenjePrivremeno filters on drzava. Quotes are doubled
        ' so that an apostrophe in a value does not end the SQL literal.
        myRecordset2 = DBE2.OpenRecordset("SELECT * from sema where dokument = '" & Replace(TIPDOK, "'", "''") & "' and VRSTAPJ = '" & Replace(PJ_TIP, "'", "''") & "' and entitet = '" & Replace(FIRMA_ENTITET, "'", "''") & "' and vrstak = '" & Replace(FIRMA_TIP, "'", "''") & "' order by id")
        myRecordset5.AddNew()

        Dim Wduguje As Decimal
        Wduguje = Roba

        Dim wPotrazuje As Decimal
        wPotrazuje = 0

        ' Every field from index 1 on starts at 0, so a column this code does not set is stored as
        ' 0 rather than Null. Field 0 is left untouched.
        For i As Integer = 1 To myRecordset5.Fields.Count - 1
            myRecordset5.Fields(i).Value = 0
        Next
        myRecordset5.Fields(1).Value = "U PRIPREMI"
        myRecordset5.Fields(2).Value = FIRMA_SIFRA
        myRecordset5.Fields(3).Value = PJ_SIFRA
        myRecordset5.Fields(4).Value = POSLOVNA_GODINA
        myRecordset5.Fields(5).Value = TIPDOK
        myRecordset5.Fields(6).Value = BROJ_DOK
        myRecordset5.Fields(25).Value = ""
        myRecordset5.Fields(27).Value = ""
        myRecordset5.Fields(28).Value = ""
        myRecordset5.Fields(15).Value = DATUM_PRIJEMA
        myRecordset5.Fields(16).Value = DATUM_DOKUMENTA
        myRecordset5.Fields(17).Value = DATUM_PRIJEMA
        myRecordset5.Fields(18).Value = "1330"
        myRecordset5.Fields(7).Value = ""
        myRecordset5.Fields(8).Value = PARTNER_SIFRA
        myRecordset5.Fields(19).Value = Wduguje
        myRecordset5.Fields(20).Value = wPotrazuje
        myRecordset5.Fields(21).Value = Wduguje - wPotrazuje
        myRecordset5.Fields(22).Value = 0
        myRecordset5.Fields(23).Value = 0
        myRecordset5.Fields(24).Value = 0
        ' Field 25 was cleared above, but it ends up holding "Nivelacija" on all three lines.
        myRecordset5.Fields(25).Value = "Nivelacija"
        myRecordset5.Fields(11).Value = ""
        myRecordset5.Fields("epdvporeski").Value = Poreski
        myRecordset5.Update()

        myRecordset5.AddNew()

        Wduguje = 0
        wPotrazuje = PDV

        For i As Integer = 1 To myRecordset5.Fields.Count - 1
            myRecordset5.Fields(i).Value = 0
        Next
        myRecordset5.Fields(1).Value = "U PRIPREMI"
        myRecordset5.Fields(2).Value = FIRMA_SIFRA
        myRecordset5.Fields(3).Value = PJ_SIFRA
        myRecordset5.Fields(4).Value = POSLOVNA_GODINA
        myRecordset5.Fields(5).Value = TIPDOK
        myRecordset5.Fields(6).Value = BROJ_DOK
        myRecordset5.Fields(25).Value = ""
        myRecordset5.Fields(27).Value = ""
        myRecordset5.Fields(28).Value = ""
        myRecordset5.Fields(15).Value = DATUM_PRIJEMA
        myRecordset5.Fields(16).Value = DATUM_DOKUMENTA
        myRecordset5.Fields(17).Value = DATUM_PRIJEMA
        myRecordset5.Fields(18).Value = "1335"
        myRecordset5.Fields(7).Value = ""
        myRecordset5.Fields(8).Value = PARTNER_SIFRA
        myRecordset5.Fields(19).Value = Wduguje
        myRecordset5.Fields(20).Value = wPotrazuje
        myRecordset5.Fields(21).Value = Wduguje - wPotrazuje
        myRecordset5.Fields(22).Value = 0
        myRecordset5.Fields(23).Value = 0
        myRecordset5.Fields(24).Value = 0
        myRecordset5.Fields(25).Value = "Nivelacija"
        myRecordset5.Fields(11).Value = ""
        myRecordset5.Fields("epdvporeski").Value = Poreski
        myRecordset5.Update()

        myRecordset5.AddNew()

        Wduguje = 0
        wPotrazuje = RazlikaUCijeni

        For i As Integer = 1 To myRecordset5.Fields.Count - 1
            myRecordset5.Fields(i).Value = 0
        Next
        myRecordset5.Fields(1).Value = "U PRIPREMI"
        myRecordset5.Fields(2).Value = FIRMA_SIFRA
        myRecordset5.Fields(3).Value = PJ_SIFRA
        myRecordset5.Fields(4).Value = POSLOVNA_GODINA
        myRecordset5.Fields(5).Value = TIPDOK
        myRecordset5.Fields(6).Value = BROJ_DOK
        myRecordset5.Fields(25).Value = ""
        myRecordset5.Fields(27).Value = ""
        myRecordset5.Fields(28).Value = ""
        myRecordset5.Fields(15).Value = DATUM_PRIJEMA
        myRecordset5.Fields(16).Value = DATUM_DOKUMENTA
        myRecordset5.Fields(17).Value = DATUM_PRIJEMA
        myRecordset5.Fields(18).Value = "1339"
        myRecordset5.Fields(7).Value = ""
        myRecordset5.Fields(8).Value = PARTNER_SIFRA
        myRecordset5.Fields(19).Value = Wduguje
        myRecordset5.Fields(20).Value = wPotrazuje
        myRecordset5.Fields(21).Value = Wduguje - wPotrazuje
        myRecordset5.Fields(22).Value = 0
        myRecordset5.Fields(23).Value = 0
        myRecordset5.Fields(24).Value = 0
        myRecordset5.Fields(25).Value = "Nivelacija"
        myRecordset5.Fields(11).Value = ""

        myRecordset5.Fields("epdvporeski").Value = Poreski
        myRecordset5.Update()

        DBE2.Close()
        DBE5.Close()

        ' Marks the posting as done, as KnjizenjePrivremeno also does.
        KnjizenjeZavrseno = 1

    End Sub

    ''' <summary>
    ''' Writes the document typed in Panel1 into the voucher (TMP dnevnik) by the posting scheme of its
    ''' type: one line per scheme row, its debit and credit taken from the amount each row names
    ''' (sema.iznosd / sema.iznosp), then one line per account of the other costs in DataGridView1.
    ''' The type is the one chosen in ComboA1-3 (TIPDOK); lines whose two amounts are 0 are left out.
    ''' </summary>
    Private Sub KnjizenjePrivremeno(ByVal IznosSaPDV As Decimal, ByVal RazlikaUCijeni As Decimal, ByVal IznosPDV As Decimal, ByVal ProdajnaBezPDV As Decimal, ByVal ProdajnaSaPDV As Decimal, ByVal UkalkulisaniPDV As Decimal, ByVal PDVKojiSeMozeOdbiti As Decimal, ByVal PDVKojiSeNeMozeOdbiti As Decimal, ByVal OstaliIznos As Decimal, ByVal ZavisniTroskovi As Decimal)
        ' The document number is taken from the form each time, so every line below carries the
        ' number currently typed in.
        BROJ_DOK = TextBox10.Text

        Dim DBE As New DAO.DBEngine
        Dim DBSema As DAO.Database = DBE.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        ' Values go in as DAO parameters, so quotes in TIPDOK or the other globals need no
        ' escaping. ORDER BY id writes the lines in scheme order.
        Dim Upit As DAO.QueryDef = DBSema.CreateQueryDef("", "PARAMETERS pDokument Text, pVrstaPJ Text, pDrzava Text, pEntitet Text; SELECT * FROM sema WHERE dokument = pDokument AND vrstapj = pVrstaPJ AND drzava = pDrzava AND entitet = pEntitet ORDER BY id")
        Upit.Parameters("pDokument").Value = TIPDOK
        Upit.Parameters("pVrstaPJ").Value = PJ_TIP
        Upit.Parameters("pDrzava").Value = FIRMA_DRZAVA
        Upit.Parameters("pEntitet").Value = FIRMA_ENTITET
        Dim RsSema As DAO.Recordset = Upit.OpenRecordset()
        ' The same DBEngine opens both the scheme database and the voucher database.
        Dim DBTmp As DAO.Database = DBE.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim Rs As DAO.Recordset = DBTmp.OpenRecordset("dnevnik")

        ' The amount a scheme row names, by the texts frmSema offers for iznosd and iznosp.
        Dim Iznos = Function(Naziv As String) As Decimal
                        ' Adding an empty string turns a Null column into "". Trim and UCase make
                        ' the match ignore case and stray spaces. A name not listed here gives 0,
                        ' which leaves that side of the line empty.
                        Select Case UCase(Trim(Naziv & ""))
                            ' The net is the gross minus VAT and the other amount. For example,
                            ' 1170 gross with 170 VAT and 50 other gives 950.
                            Case "IZNOS BEZ PDV SA FAKTURE" : Return IznosSaPDV - IznosPDV - OstaliIznos
                            Case "IZNOS PDV SA FAKTURE" : Return IznosPDV
                            Case "IZNOS SA PDV SA FAKTURE" : Return IznosSaPDV
                            Case "PRODAJNA VR BEZ PDV SA KALKULACIJE" : Return ProdajnaBezPDV
                            Case "PRODAJNA VR SA PDV SA KALKULACIJE" : Return ProdajnaSaPDV
                            Case "RAZLIKA U CIJENI SA KALKULACIJE" : Return RazlikaUCijeni
                            Case "UKALKULISANI PDV U KALKULACIJI" : Return UkalkulisaniPDV
                            Case "ZAVISNI TROSKOVI SA KALKULACIJE" : Return ZavisniTroskovi
                        End Select
                        Return 0
                    End Function
        Dim Stavka = Sub(Konto As String, Duguje As Decimal, Potrazuje As Decimal, NazivDok As String)
                         ' A line with both sides zero is never written, so scheme rows whose
                         ' amounts come out as 0 add nothing.
                         If Duguje = 0 And Potrazuje = 0 Then Exit Sub
                         ' A foreign partner's account is the import/export one, as in LoadKontoPr.
                         If PARTNER_TIP = "5 - Firma stranac" Then
                             ' The swap happens before the partner check, so the export and import
                             ' accounts also count as partner accounts.
                             If Konto = KONTO_KUPCI Then Konto = KONTO_KUPCI_IZVOZ
                             If Konto = KONTO_DOBAVLJACI Then Konto = KONTO_DOBAVLJACI_UVOZ
                         End If
                         ' Partner lines are the only ones that get TIP_DOK_UINO and the
                         ' deductible VAT. The non-deductible VAT goes on partner lines and on the
                         ' input-VAT account line.
                         Dim Partnerski As Boolean = (Konto = KONTO_KUPCI Or Konto = KONTO_KUPCI_BD Or Konto = KONTO_KUPCI_FBIH Or Konto = KONTO_KUPCI_IZVOZ Or Konto = KONTO_DOBAVLJACI Or Konto = KONTO_DOBAVLJACI_BD Or Konto = KONTO_DOBAVLJACI_FBIH Or Konto = KONTO_DOBAVLJACI_UVOZ)
                         Rs.AddNew()
                         For i As Integer = 1 To Rs.Fields.Count - 1
                             Rs.Fields(i).Value = 0
                         Next
                         Rs.Fields(1).Value = "U PRIPREMI"
                         Rs.Fields(2).Value = FIRMA_SIFRA
                         Rs.Fields(3).Value = PJ_SIFRA
                         Rs.Fields(4).Value = POSLOVNA_GODINA
                         Rs.Fields(5).Value = TIPDOK
                         Rs.Fields(6).Value = BROJ_DOK
                         Rs.Fields(7).Value = If(Partnerski, TIP_DOK_UINO & "", "")
                         ' Every line carries the partner, as KnjizenjeRucno writes it: the KUF/KIF book reads
                         ' it, and the VAT that can't be deducted, from the VAT line.
                         Rs.Fields(8).Value = PARTNER_SIFRA
                         Rs.Fields(9).Value = PARTNER_NAZIV
                         Rs.Fields(10).Value = PARTNER_ENTITET
                         Rs.Fields(11).Value = PARTNER_MJESTO
                         Rs.Fields(12).Value = PARTNER_JIB
                         Rs.Fields(13).Value = PARTNER_PDV
                         Rs.Fields(14).Value = PARTNER_TIP
                         If Partnerski Then Rs.Fields(22).Value = PDVKojiSeMozeOdbiti
                         If Partnerski Or Konto = KONTO_PDV_ULAZNI Then Rs.Fields(23).Value = PDVKojiSeNeMozeOdbiti
                         ' The VAT line carries the invoice's net, the base the KUF and KIF read from it, as the pop-up writes it.
                         If Strings.Left(Konto, 2) = Strings.Left(KONTO_PDV_ULAZNI, 2) Or Strings.Left(Konto, 2) = Strings.Left(KONTO_PDV_IZLAZNI, 2) Then Rs.Fields("osnovicapdv").Value = IznosSaPDV - IznosPDV - OstaliIznos
                         Rs.Fields(15).Value = DATUM_PRIJEMA
                         Rs.Fields(16).Value = DATUM_DOKUMENTA
                         Rs.Fields(17).Value = DATUM_PRIJEMA
                         Rs.Fields(18).Value = Konto
                         Rs.Fields(19).Value = Duguje
                         Rs.Fields(20).Value = Potrazuje
                         ' The saldo is debit minus credit: positive for a debit line, negative
                         ' for a credit line.
                         Rs.Fields(21).Value = Duguje - Potrazuje
                         ' The scheme's document name wins when present. Otherwise the line takes
                         ' DOKVRSTA.
                         Rs.Fields(25).Value = If(NazivDok & "" <> "", NazivDok, DOKVRSTA)
                         ' The account's name is looked up through NazivKonta at the moment of
                         ' writing.
                         Rs.Fields(26).Value = NazivKonta(Konto)
                         Rs.Fields(27).Value = ""
                         Rs.Fields(28).Value = ""
                         Rs.Fields("epdvporeski").Value = Poreski
                         Rs.Update()
                     End Sub

        Do Until RsSema.EOF
            ' A scheme row may name another account for the partner's entity.
            Dim Konto As String = RsSema.Fields("konto").Value & ""
            ' An entity-specific account replaces the default only when that column is filled in.
            ' Otherwise the scheme's base account stays.
            If PARTNER_ENTITET = "Brcko Distrikt" And RsSema.Fields("KONTOBD").Value & "" <> "" Then Konto = RsSema.Fields("KONTOBD").Value
            If PARTNER_ENTITET = "Federacija BIH" And RsSema.Fields("KONTOFB").Value & "" <> "" Then Konto = RsSema.Fields("KONTOFB").Value
            If PARTNER_ENTITET = "Republika Srpska" And RsSema.Fields("KONTORS").Value & "" <> "" Then Konto = RsSema.Fields("KONTORS").Value
            Stavka(Konto, Iznos(RsSema.Fields("iznosd").Value & ""), Iznos(RsSema.Fields("iznosp").Value & ""), RsSema.Fields("nazivdok").Value & "")
            RsSema.MoveNext()
        Loop
        ' The other costs: account, debit and credit typed in DataGridView1 after TextBox12.
        For Each Red As DataGridViewRow In DataGridView1.Rows
            ' Rows with an empty account cell are skipped, including the grid's blank new row. Val
            ' reads only a leading number with "." as the decimal point, so "12,50" becomes 12,
            ' and text that is not a number becomes 0.
            If Red.Cells(0).Value & "" <> "" Then Stavka(Red.Cells(0).Value, Val(Red.Cells(1).Value & ""), Val(Red.Cells(2).Value & ""), "")
        Next

        ' Both databases close before the completion flag is set, so the flag is reached only when
        ' every line was written without an error.
        DBSema.Close()
        DBTmp.Close()
        KnjizenjeZavrseno = 1
    End Sub

    ''' <summary>
    ''' 1 when the text of a masked date box is a date, otherwise 0 after telling the user.
    ''' </summary>
    Private Function ProvjeriDatum(ByVal Datum As String) As Integer
        ' IsDate follows the current culture's date format. An unfilled mask such as blanks
        ' between separators fails and brings up the message.
        If IsDate(Datum) Then Return 1
        MsgBox("Neispravan datum: " & Datum, vbExclamation)
        Return 0
    End Function

    ''' <summary>
    ''' Enter in DataGridView4 moves to the next visible column of the row, and from the last one to
    ''' the account of the next row.
    ''' </summary>
    Private Sub SelektujSledecuKolonu()
        Dim Red As Integer = DataGridView4.CurrentCell.RowIndex
        ' Hidden columns are skipped. The first visible column to the right becomes current, and
        ' the method stops there.
        For Kol As Integer = DataGridView4.CurrentCell.ColumnIndex + 1 To DataGridView4.Columns.Count - 1
            If DataGridView4.Columns(Kol).Visible Then
                DataGridView4.CurrentCell = DataGridView4.Rows(Red).Cells(Kol)
                Exit Sub
            End If
        Next
        ' On the grid's last row, the current cell stays where it is. When the grid allows adding
        ' rows, Rows.Count includes the blank new row, so the last data row moves onto it.
        If Red + 1 < DataGridView4.Rows.Count Then DataGridView4.CurrentCell = DataGridView4.Rows(Red + 1).Cells(0)
    End Sub

End Class
