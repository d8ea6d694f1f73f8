' Reads documents of type 01 with a nonzero gross value from the source Access database over DAO,
' within the range of the two date pickers. It turns each one into draft journal rows in a
' temporary database for the company and year, then opens frmKnjizenje to show them. For each
' source row, Button4_Click writes one row with a value in duguje. It adds a row with a value in
' potrazuje when diskont is 1, and another when RazlikaUCijeni reports a nonzero amount. Fak1 and
' Fak2 hold the first and last document numbers, which go into OPIS_NALOGA_WELNERIO.
' RekapZahtjevaPovratPDV copies one month of source rows whose partnertip starts with 4 into
' povratipdv.
Imports System.Runtime.InteropServices
Imports DAO
Imports System.Data.OleDb

Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown only while the Button4_Click loop runs, and set from the recordset's PercentPosition
    ''' on each pass.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Clears dnevnik in the temporary database and refills it from the selected source documents,
    ''' one to three rows per document. On success it closes this form and shows frmKnjizenje with
    ''' the generated description.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' An empty TextBox1 stops the import before any database is opened, although the path
        ' actually opened is BAZA_IZVOR.
        If TextBox1.Text = "" Then
            MsgBox("Odredite bazu podataka")
            Exit Sub
        End If
        Dim datod As String
        Dim datdo As String
        ' Both bounds become year-month-day digits, so they compare as text against datum rebuilt
        ' in the same order in the queries below.
        datod = Format(DateTimePicker1.Value, "yyyyMMdd")
        datdo = Format(DateTimePicker2.Value, "yyyyMMdd")
        Dim dbs As DAO.DBEngine
        Dim dbd As DAO.Database
        Dim dbsr As DAO.Recordset

        Dim dbs2 As DAO.Database
        Dim dbsr2 As DAO.Recordset

        dbs = New DAO.DBEngine
        dbd = dbs.OpenDatabase(BAZA_IZVOR)

        If CheckBox4.Checked = True Then
            ' This reset runs before the select below, which only takes rows with quaviria = 0, so a
            ' checked box lets already posted documents in the range be drafted again.
            dbd.Execute("UPDATE dok_osnovna SET QUAVIRIA = 0 where (tipdok = '01') and prodajnavrijednostrobesapdv <> 0 and home = '0' and quaviria = 1 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(datod) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(datdo) & "'")
        End If

        ' datum is read as text in dd.MM.yyyy layout: characters 7 to 10, 4 to 5 and 1 to 2 are
        ' joined into yyyyMMdd, so string comparison follows year, month, day. Sorting by date,
        ' then by numeric brojdok, makes the first row the lowest number of the earliest day,
        ' which Fak1 takes.
        dbsr = dbd.OpenRecordset(" select * from dok_osnovna where (tipdok = '01') and prodajnavrijednostrobesapdv <> 0 and home = '0' and quaviria = 0 and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) >='" & Val(datod) & "' and Val(Mid([datum], 7, 4)) & (Mid([datum], 4, 2)) & (Mid([datum], 1, 2)) <='" & Val(datdo) & "' order by cdate(datum), val(brojdok)")

        ' Only zero versus nonzero is tested, which DAO reports correctly even before MoveLast
        ' fills the full count.
        If dbsr.RecordCount = 0 Then
            MsgBox("Nema podataka u izabranom periodu")
            ' Only dbd is open at this point, because the temporary database is opened further
            ' down.
            dbd.Close()
            Exit Sub
        End If

        ' frmKnjizenje is closed before its data is replaced and is shown again at the end with
        ' the new rows.
        frmKnjizenje.Close()

        ' One temporary file per company code and business year, found next to the application
        ' under appPath.
        dbs2 = dbs.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' Emptying dnevnik first means each run replaces earlier draft rows instead of adding to
        ' them.
        dbs2.Execute("delete * from dnevnik")
        dbsr2 = dbs2.OpenRecordset("dnevnik")

        ProgressBar1.Visible = True
        Dim SifraKupcaProdavca As String
        Dim TipKnjiz As Integer
        Dim sufiks As String

        Dim KONTO_SKLR As String = ""
        Dim KONTO_TROSKOVI As String

        ' Read before the loop, so it keeps the first document number of the sorted set.
        Fak1 = dbsr.Fields("brojdok").Value
        MjesecWelnerio = (Format(DateTimePicker1.Value, "MM") & "/" & Format(DateTimePicker1.Value, "yy"))

        Do While dbsr.EOF <> True

            Application.DoEvents()

            ' Reset on every document, so partnersifra is always a single space, uslugeizvoz 0 and
            ' tipdokuino "00" for these rows.
            SifraKupcaProdavca = " "
            TipKnjiz = 0
            sufiks = "00"

            Dim VPVsaPDV As Decimal
            ' Net value and the VP accounts are used only for Veleprodaja with diskont 0; every
            ' other case takes the gross value and the MP accounts. Formatting to "0.00" before
            ' assigning to Decimal rounds the amount to two places.
            If TIP_PJ_KNJ = "Veleprodaja" And dbsr.Fields("diskont").Value = 0 Then
                VPVsaPDV = Format(dbsr.Fields("ProdajnaVrijednostRobeBezPDV").Value, "0.00")
                KONTO_SKLR = INPORT_KONTO_SKLR_VP
                KONTO_TROSKOVI = INPORT_KONTO_TROSKOVI_VP
            Else
                VPVsaPDV = Format(dbsr.Fields("ProdajnaVrijednostRobeSaPDV").Value, "0.00")
                KONTO_SKLR = INPORT_KONTO_SKLR_MP
                KONTO_TROSKOVI = INPORT_KONTO_TROSKOVI_MP
            End If

            dbsr2.AddNew()
            dbsr2.Fields("brojnaloga").Value = "U PRIPREMI"
            dbsr2.Fields("sifrafirme").Value = FIRMA_SIFRA
            dbsr2.Fields("sifrapj").Value = PJ_SIFRA_U
            dbsr2.Fields("poslovnagodina").Value = POSLOVNA_GODINA
            ' A "0" is prefixed, so source tipdok "01" is stored as "001"; RazlikaUCijeni below
            ' gets the same prefixed form.
            dbsr2.Fields("tipdok").Value = "0" & dbsr.Fields("tipdok").Value
            dbsr2.Fields("brojdok").Value = dbsr.Fields("brojdok").Value
            dbsr2.Fields("tipdokuino").Value = sufiks
            dbsr2.Fields("datumknjizenja").Value = dbsr.Fields("datum").Value
            dbsr2.Fields("datumdokumenta").Value = dbsr.Fields("datum").Value
            dbsr2.Fields("datumprijema").Value = dbsr.Fields("datum").Value
            dbsr2.Fields("tipdokuino").Value = sufiks
            dbsr2.Fields("partnersifra").Value = SifraKupcaProdavca
            dbsr2.Fields("partnernaziv").Value = " "
            dbsr2.Fields("partnerentitet").Value = " "
            dbsr2.Fields("partnermjesto").Value = " "
            dbsr2.Fields("partenrjib").Value = " "
            dbsr2.Fields("partnerpdv").Value = " "
            dbsr2.Fields("partnertip").Value = " "

            ' The VP account is stored as is, while any other account gets PJ_SUFIX appended. The
            ' test compares values, so if the VP and MP constants were equal the MP account would
            ' also get no suffix.
            If KONTO_SKLR = INPORT_KONTO_SKLR_VP Then
                dbsr2.Fields("konto").Value = KONTO_SKLR
            Else
                dbsr2.Fields("konto").Value = KONTO_SKLR & PJ_SUFIX
            End If

            dbsr2.Fields("duguje").Value = VPVsaPDV
            dbsr2.Fields("potrazuje").Value = 0
            dbsr2.Fields("pdvkojisemozeodbiti").Value = 0
            dbsr2.Fields("pdvkojisenemozeodbiti").Value = 0
            dbsr2.Fields("iznoszaoslobodjenjepdv").Value = 0
            dbsr2.Fields("nazivdok").Value = NazivDok(dbsr.Fields("tipdok").Value)
            ' The name is looked up for the account without PJ_SUFIX.
            dbsr2.Fields("nazivkonta").Value = modBilans.NazivKonta(KONTO_SKLR)
            dbsr2.Fields("kontozbd").Value = ""
            dbsr2.Fields("kontozfb").Value = ""
            dbsr2.Fields("kontozrs").Value = ""
            dbsr2.Fields("kontonaziv").Value = modBilans.NazivKonta(KONTO_SKLR)
            dbsr2.Fields("KUF").Value = ""
            dbsr2.Fields("KIF").Value = ""
            dbsr2.Fields("url").Value = 0
            dbsr2.Fields("datumblagajne").Value = "0"
            dbsr2.Fields("usluge").Value = dbsr.Fields("usluge").Value
            dbsr2.Fields("uslugeizvoz").Value = TipKnjiz
            ' Characters 4 to 5 and the last two of datum give "MM-yy" for a date in dd.MM.yyyy
            ' layout.
            dbsr2.Fields("epdvporeski").Value = Mid(dbsr.Fields("datum").Value, 4, 2) & "-" & Microsoft.VisualBasic.Right(dbsr.Fields("datum").Value, 2)
            ' osnovicapdv is always the net value, even when duguje above holds the gross value.
            dbsr2.Fields("osnovicapdv").Value = dbsr.Fields("Prodajnavrijednostrobebezpdv").Value
            dbsr2.Fields("tipknj").Value = "AFIK"
            dbsr2.Update()
            ' The second row exists only for diskont 1, so documents with diskont 0 get at most
            ' the first and third rows.
            If dbsr.Fields("diskont").Value = 1 Then
                ' With diskont equal to 1 the Veleprodaja branch cannot match, so KONTO_SKLR
                ' always becomes INPORT_KONTO_UKPDV_MP here.
                If TIP_PJ_KNJ = "Veleprodaja" And dbsr.Fields("diskont").Value = 0 Then
                    KONTO_SKLR = INPORT_KONTO_UKPDV_VP
                Else
                    KONTO_SKLR = INPORT_KONTO_UKPDV_MP
                End If

                dbsr2.AddNew()
                dbsr2.Fields("brojnaloga").Value = "U PRIPREMI"
                dbsr2.Fields("sifrafirme").Value = FIRMA_SIFRA
                dbsr2.Fields("sifrapj").Value = PJ_SIFRA_U
                dbsr2.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                dbsr2.Fields("tipdok").Value = "0" & dbsr.Fields("tipdok").Value
                dbsr2.Fields("brojdok").Value = dbsr.Fields("brojdok").Value
                dbsr2.Fields("tipdokuino").Value = sufiks
                dbsr2.Fields("datumknjizenja").Value = dbsr.Fields("datum").Value
                dbsr2.Fields("datumdokumenta").Value = dbsr.Fields("datum").Value
                dbsr2.Fields("datumprijema").Value = dbsr.Fields("datum").Value
                dbsr2.Fields("tipdokuino").Value = sufiks
                dbsr2.Fields("partnersifra").Value = SifraKupcaProdavca
                dbsr2.Fields("partnernaziv").Value = " "
                dbsr2.Fields("partnerentitet").Value = " "
                dbsr2.Fields("partnermjesto").Value = " "
                dbsr2.Fields("partenrjib").Value = " "
                dbsr2.Fields("partnerpdv").Value = " "
                dbsr2.Fields("partnertip").Value = " "

                If KONTO_SKLR = INPORT_KONTO_UKPDV_VP Then
                    dbsr2.Fields("konto").Value = KONTO_SKLR
                Else
                    dbsr2.Fields("konto").Value = KONTO_SKLR & PJ_SUFIX
                End If

                dbsr2.Fields("duguje").Value = 0
                ' Both values are rounded to two places before subtracting; a gross 121.00 and net
                ' 100.00 give 21.00 in potrazuje.
                dbsr2.Fields("potrazuje").Value = CDec(Format(dbsr.Fields("ProdajnaVrijednostRobeSaPDV").Value, "0.00")) - CDec(Format(dbsr.Fields("ProdajnaVrijednostRobeBezPDV").Value, "0.00"))
                dbsr2.Fields("pdvkojisemozeodbiti").Value = 0
                dbsr2.Fields("pdvkojisenemozeodbiti").Value = 0
                dbsr2.Fields("iznoszaoslobodjenjepdv").Value = 0
                dbsr2.Fields("nazivdok").Value = NazivDok(dbsr.Fields("tipdok").Value)
                dbsr2.Fields("nazivkonta").Value = modBilans.NazivKonta(KONTO_SKLR)
                dbsr2.Fields("kontozbd").Value = ""
                dbsr2.Fields("kontozfb").Value = ""
                dbsr2.Fields("kontozrs").Value = ""
                dbsr2.Fields("kontonaziv").Value = modBilans.NazivKonta(KONTO_SKLR)
                dbsr2.Fields("KUF").Value = ""
                dbsr2.Fields("KIF").Value = ""
                dbsr2.Fields("url").Value = 0
                dbsr2.Fields("datumblagajne").Value = "0"
                dbsr2.Fields("usluge").Value = dbsr.Fields("usluge").Value
                dbsr2.Fields("uslugeizvoz").Value = 0
                ' Unlike the first row, the tax period here comes from datumprijemisporuka, not
                ' datum.
                dbsr2.Fields("epdvporeski").Value = Mid(dbsr.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Microsoft.VisualBasic.Right(dbsr.Fields("datumprijemisporuka").Value, 2)
                dbsr2.Fields("osnovicapdv").Value = dbsr.Fields("Prodajnavrijednostrobebezpdv").Value
                dbsr2.Fields("tipknj").Value = "AFIK"
                dbsr2.Update()

            End If

            ' RazlikaUCijeni is called again for potrazuje below, so both calls must return the
            ' same amount for the row to match this test.
            If RazlikaUCijeni("0" & dbsr.Fields("tipdok").Value, dbsr.Fields("brojdok").Value) <> 0 Then

                If TIP_PJ_KNJ = "Veleprodaja" And dbsr.Fields("diskont").Value = 0 Then
                    KONTO_SKLR = INPORT_KONTO_RUC_VP
                Else
                    KONTO_SKLR = INPORT_KONTO_RUC_MP
                End If

                dbsr2.AddNew()
                dbsr2.Fields("brojnaloga").Value = "U PRIPREMI"
                dbsr2.Fields("sifrafirme").Value = FIRMA_SIFRA
                dbsr2.Fields("sifrapj").Value = PJ_SIFRA_U
                dbsr2.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                dbsr2.Fields("tipdok").Value = "0" & dbsr.Fields("tipdok").Value
                dbsr2.Fields("brojdok").Value = dbsr.Fields("brojdok").Value
                dbsr2.Fields("tipdokuino").Value = sufiks
                dbsr2.Fields("datumknjizenja").Value = dbsr.Fields("datum").Value
                dbsr2.Fields("datumdokumenta").Value = dbsr.Fields("datum").Value
                dbsr2.Fields("datumprijema").Value = dbsr.Fields("datum").Value
                dbsr2.Fields("tipdokuino").Value = sufiks
                dbsr2.Fields("partnersifra").Value = SifraKupcaProdavca
                dbsr2.Fields("partnernaziv").Value = " "
                dbsr2.Fields("partnerentitet").Value = " "
                dbsr2.Fields("partnermjesto").Value = " "
                dbsr2.Fields("partenrjib").Value = " "
                dbsr2.Fields("partnerpdv").Value = " "
                dbsr2.Fields("partnertip").Value = " "

                If KONTO_SKLR = INPORT_KONTO_RUC_VP Then
                    dbsr2.Fields("konto").Value = KONTO_SKLR
                Else
                    dbsr2.Fields("konto").Value = KONTO_SKLR & PJ_SUFIX
                End If

                dbsr2.Fields("duguje").Value = 0
                dbsr2.Fields("potrazuje").Value = RazlikaUCijeni("0" & dbsr.Fields("tipdok").Value, dbsr.Fields("brojdok").Value)
                dbsr2.Fields("pdvkojisemozeodbiti").Value = 0
                dbsr2.Fields("pdvkojisenemozeodbiti").Value = 0
                dbsr2.Fields("iznoszaoslobodjenjepdv").Value = 0
                dbsr2.Fields("nazivdok").Value = NazivDok(dbsr.Fields("tipdok").Value)
                dbsr2.Fields("nazivkonta").Value = modBilans.NazivKonta(KONTO_SKLR)
                dbsr2.Fields("kontozbd").Value = ""
                dbsr2.Fields("kontozfb").Value = ""
                dbsr2.Fields("kontozrs").Value = ""
                dbsr2.Fields("kontonaziv").Value = modBilans.NazivKonta(KONTO_SKLR)
                dbsr2.Fields("KUF").Value = ""
                dbsr2.Fields("KIF").Value = ""
                dbsr2.Fields("url").Value = 0
                dbsr2.Fields("datumblagajne").Value = "0"
                dbsr2.Fields("usluge").Value = dbsr.Fields("usluge").Value
                dbsr2.Fields("uslugeizvoz").Value = 0
                dbsr2.Fields("epdvporeski").Value = Mid(dbsr.Fields("datumPRIJEMISPORUKA").Value, 4, 2) & "-" & Microsoft.VisualBasic.Right(dbsr.Fields("datumprijemisporuka").Value, 2)
                dbsr2.Fields("osnovicapdv").Value = dbsr.Fields("Prodajnavrijednostrobebezpdv").Value
                dbsr2.Fields("tipknj").Value = "AFIK"
                dbsr2.Update()

            End If

            ' PercentPosition runs from 0 to 100, which fits the bar only while its range stays at
            ' the default 0 to 100.
            ProgressBar1.Value = dbsr.PercentPosition
            ' Overwritten on each pass, so after the loop it holds the last document number
            ' processed.
            Fak2 = dbsr.Fields("brojdok").Value
            dbsr.MoveNext()
        Loop

        ' Mid from position 16 keeps the rest of the ComboBox1 text; shorter text yields an empty
        ' tail.
        OPIS_NALOGA_WELNERIO = "Nivelacije od " & Format(DateTimePicker1.Value, "dd.MM") & " do " & Format(DateTimePicker2.Value, "dd.MM") & " " & Fak1 & " - " & Fak2 & " - " & Mid(ComboBox1.Text, 16, Len(ComboBox1.Text))
        frmKnjizenje.TextBox6.Text = OPIS_NALOGA_WELNERIO

        ProgressBar1.Visible = False
        dbd.Close()
        dbs2.Close()
        ' Set only after every row has been written and both databases are closed.
        UVOZ_WELNERIO = 1
        MsgBox("Izrada naloga je uspjesno izvrsena")
        ' TextBox6 is filled both before and after Show, so the description is present once the
        ' form is visible.
        frmKnjizenje.MdiParent = frmMain
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()
        frmKnjizenje.TextBox6.Text = OPIS_NALOGA_WELNERIO
        Me.Close()

    End Sub
    ''' <summary>
    ''' Appends to povratipdv without clearing it, so running twice for the same month stores the
    ''' rows twice. It opens knjizenja.mdb under FIRMA_PATH for the business year, not the temporary
    ''' file.
    ''' </summary>
    Private Sub RekapZahtjevaPovratPDV()
        Dim dbc As DAO.DBEngine
        dbc = New DAO.DBEngine

        Dim dbd As DAO.Database
        Dim dbs As DAO.Recordset

        Dim dbd1 As DAO.Database
        Dim dbsfak As DAO.Recordset

        dbd = dbc.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        dbs = dbd.OpenRecordset("povratipdv")

        dbd1 = dbc.OpenDatabase(BAZA_IZVOR)
        ' right(datum,7) matches "MM.yyyy" from the first picker, so the whole month is taken
        ' whatever day is picked; the second picker is ignored.
        dbsfak = dbd1.OpenRecordset("select * from dok_osnovna where left(partnertip,1) = '4' and quaviria = 0 and home = '0' and right(datum,7) = '" & Format(DateTimePicker1.Value, "MM.yyyy") & "' order by cdate(datum), val(brojdok)")

        Do While dbsfak.EOF <> True
            Application.DoEvents()
            With dbs
                .AddNew()
                .Fields("datum").Value = dbsfak.Fields("datum").Value
                .Fields("partnernaziv").Value = dbsfak.Fields("partnernaziv").Value
                ' Fields are mapped across names: partnerlk takes partnerpdv and partnertr takes
                ' partnersifra.
                .Fields("partnerlk").Value = dbsfak.Fields("partnerpdv").Value
                .Fields("partnerdrzava").Value = dbsfak.Fields("partnerdrzava").Value
                .Fields("partneradresa").Value = dbsfak.Fields("partneradresa").Value & ", " & dbsfak.Fields("partnermjesto").Value
                .Fields("partnertr").Value = dbsfak.Fields("partnersifra").Value
                .Fields("brojfakture").Value = dbsfak.Fields("brojdok").Value
                .Fields("iznosbezpdv").Value = dbsfak.Fields("izlazvrijednostrobebezpdv").Value
                .Fields("iznospdv").Value = dbsfak.Fields("IzlazIznosPoreza").Value
                ' Only the gross total is rounded to two places; the net and tax amounts are
                ' copied unchanged.
                .Fields("iznossapdv").Value = CDec(Format(dbsfak.Fields("IzlazVrijednostrobeSaPDV").Value, "0.00"))
                .Update()
            End With
            dbsfak.MoveNext()

        Loop
        dbd1.Close()
        dbd.Close()

    End Sub

    Private Sub TabPage2_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Runs only when the first tab is selected. Each save comes before its matching load, so the
    ''' reloaded options and accounts reflect what was just saved, and Odrediperiod runs between
    ''' them.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        If TabControl1.SelectedIndex = 0 Then
            SpremiOpcije()
            LoadOpcije()
            Call Odrediperiod()

            SpremiKonta()
            LoadKonta()
            SpremiKontaUsluge()
            LoadKontaUsluge()
        End If

    End Sub
End Class
