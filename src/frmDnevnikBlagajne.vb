' Shows the cash-book rows (dnevnikblagajne) of one cash type from the company's per-year
' temporary Access file, and sends the prepared entries on as a pending posting order. On load,
' account and cash-desk settings are read from blagajna.ini into module globals. Datagrid1REFRESH
' then fills and formats the grid and enables Timer1, whose single tick runs ZBIRBLAGAJNE; Timer2
' offers the same one-shot refresh. Column widths are stored in quaviria.ini on closing and read
' back by SirineKolonaDG1. ToolStripButton4 copies dnevniktmpbl into dnevnik, writes an order
' header into nalozi through SpremiNalogBLTMP and stamps the returned number onto the cash-book
' rows.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.[Shared]
Imports quaviria.modQUAVIRIA
Partial Public Class frmDnevnikBlagajne
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' One-shot timer enabled at the end of Datagrid1REFRESH, so the totals run once the current
    ''' handler has returned.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' One-shot timer whose tick reruns Datagrid1REFRESH.
    ''' </summary>
    Friend WithEvents Timer2 As Timer
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' Label18 and Label19 are passed to SpremiNalogBLTMP as the current debit and credit of the
    ''' order.
    ''' </summary>
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents ToolStripButton16 As ToolStripButton

    Public Sub frmDnevnikBlagajne_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridView1)

        ToolStripButton4.Visible = False
        ToolStripSeparator5.Visible = False

        ' Each key replaces its global only when the ini value is non-empty, so a missing key
        ' keeps the value already held. The numeric BLAGAJNA keys go through CInt, which throws on
        ' non-numeric text.
        Dim srbija As New IniFile(FIRMA_PATH + "\blagajna.ini")
        '1 KONTO BLAGAJNE ZA PRIMANJE  U DOMACOJ VALUTI 
        If srbija.GetINISetting("KONTA", "KONTOBL_PVR") <> "" Then KONTOBL_PVR = srbija.GetINISetting("KONTA", "KONTOBL_PVR")
        ' 2 KONTO BLAGAJNE ZA IZDAVANJE U DOMACOJ VALUTI 
        If srbija.GetINISetting("KONTA", "KONTOBL_NVR") <> "" Then KONTOBL_NVR = srbija.GetINISetting("KONTA", "KONTOBL_NVR")
        ' 3 KONTO PRELAZA U PRIMANJU BLAGAJNE U STRANOJ VALUTI 
        If srbija.GetINISetting("KONTA", "KONTOBL_PPVR") <> "" Then KONTOBL_PPVR = srbija.GetINISetting("KONTA", "KONTOBL_PPVR")
        '4 KONTO PDV 
        If srbija.GetINISetting("KONTA", "KONTOBL_UKPDV") <> "" Then KONTOBL_UKPDV = srbija.GetINISetting("KONTA", "KONTOBL_UKPDV")
        ' 5 KONTO PRESKOKA PRIMAO PRIMANJE
        If srbija.GetINISetting("KONTA", "KONTOBL_PRP") <> "" Then KONTOBL_PRP = srbija.GetINISetting("KONTA", "KONTOBL_PRP")
        'KONTO PRESKOKA RADNIKA ZA IZDAVANJE U DOMACOJ VALUTI
        If srbija.GetINISetting("KONTA", "KONTOBL_PRU") <> "" Then KONTOBL_PRU = srbija.GetINISetting("KONTA", "KONTOBL_PRU")

        If srbija.GetINISetting("KONTA", "KONTOBL_PPVR_FBIH") <> "" Then KONTOBL_PPVR_FBIH = srbija.GetINISetting("KONTA", "KONTOBL_PPVR_FBIH")

        If srbija.GetINISetting("KONTA", "KONTOBL_PRP_FBIH") <> "" Then KONTOBL_PRP_FBIH = srbija.GetINISetting("KONTA", "KONTOBL_PRP_FBIH")

        If srbija.GetINISetting("KONTA", "KONTOBL_PRU_FBIH") <> "" Then KONTOBL_PRU_FBIH = srbija.GetINISetting("KONTA", "KONTOBL_PRU_FBIH")

        If srbija.GetINISetting("KONTA", "KONTOBL_PPVR_BD") <> "" Then KONTOBL_PPVR_BD = srbija.GetINISetting("KONTA", "KONTOBL_PPVR_BD")

        If srbija.GetINISetting("KONTA", "KONTOBL_PRP_BD") <> "" Then KONTOBL_PRP_BD = srbija.GetINISetting("KONTA", "KONTOBL_PRP_BD")

        If srbija.GetINISetting("KONTA", "KONTOBL_PRU_BD") <> "" Then KONTOBL_PRU_BD = srbija.GetINISetting("KONTA", "KONTOBL_PRU_BD")

        If srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_SIFRA") <> "" Then BLAGAJNA_SIFRA = srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_SIFRA")
        If srbija.GetINISetting("KONTA", "KONTOBL_KARTICE") <> "" Then KONTOBL_KARTICE = srbija.GetINISetting("KONTA", "KONTOBL_KARTICE")
        If srbija.GetINISetting("KONTA", "KONTOBL_VIRMAN") <> "" Then KONTOBL_VIRMAN = srbija.GetINISetting("KONTA", "KONTOBL_VIRMAN")
        If srbija.GetINISetting("KONTA", "KONTOBL_SKLPR") <> "" Then KONTOBL_SKLPR = srbija.GetINISetting("KONTA", "KONTOBL_SKLPR")
        If srbija.GetINISetting("KONTA", "KONTOBL_TRPR") <> "" Then KONTOBL_TRPR = srbija.GetINISetting("KONTA", "KONTOBL_TRPR")
        If srbija.GetINISetting("KONTA", "KONTOBL_PDVPR") <> "" Then KONTOBL_PDVPR = srbija.GetINISetting("KONTA", "KONTOBL_PDVPR")
        If srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_SIFRA") <> "" Then BLAGAJNA_SIFRA = srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_SIFRA")
        If srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_PDV") <> "" Then BLAGAJNA_PDV = CInt(srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_PDV"))
        If srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_BROJ") <> "" Then BLAGAJNA_BROJ = CInt(srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_BROJ"))
        If srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA") <> "" Then BLAGAJNA_DONOS_DA = CInt(srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA"))
        If srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_FIK") <> "" Then BLAGAJNA_DONOS_FIK = CInt(srbija.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_FIK"))

        AKTIVAN_DOKUMENT = "BLAGAJNA"

        Datagrid1REFRESH()



    End Sub
    ''' <summary>
    ''' Rebinds DataGridView1 to a fresh DataSet on each call. It then reapplies visibility,
    ''' headers, formats and saved widths, sets the order label and tab caption, and enables Timer1.
    ''' </summary>
    Sub Datagrid1REFRESH()
        Const strConnect As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        Dim strConn As String
        Dim strSQL As String
        Dim ds As DataSet
        Dim da As OleDb.OleDbDataAdapter
        Dim cn As OleDb.OleDbConnection

        ' This is the same <appPath>\<FIRMA_SIFRA>_<POSLOVNA_GODINA>_knjizenjaTMP.mdb file that
        ' every DAO call in this form opens.
        strConn = strConnect & appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"

        strSQL = "SELECT * FROM dnevnikblagajne where vrsta = ?  ORDER BY id"

        cn = New OleDb.OleDbConnection(strConn)
        ds = New DataSet
        da = New OleDb.OleDbDataAdapter(strSQL, cn)
        ' OleDb binds parameters to ? by position, so the name is only a label. Only rows whose
        ' vrsta equals BLAGAJNAD are loaded.
        da.SelectCommand.Parameters.AddWithValue("vrsta", BLAGAJNAD)
        cn.Open()
        da.Fill(ds, "dnevnikblagajne")
        DataGridView1.DataSource = ds.Tables("dnevnikblagajne")
        cn.Close()
        ds = Nothing : da = Nothing


        ' The indexes below follow the column order of dnevnikblagajne, and the first-row check
        ' reads cell 22, so the table needs at least 23 columns. Columns 0–2, 10, 11 and 14 onward
        ' are hidden, so the headers given to 14–16 show only if those columns are made visible.
        DataGridView1.Columns.Item(0).Visible = False
        DataGridView1.Columns.Item(1).Visible = False
        DataGridView1.Columns.Item(2).Visible = False
        DataGridView1.Columns.Item(10).Visible = False
        DataGridView1.Columns.Item(11).Visible = False
        For j = 14 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns.Item(j).Visible = False
        Next


        DataGridView1.Columns.Item(1).HeaderText = "Poslovna jedinica"
        DataGridView1.Columns.Item(2).HeaderText = "Datum"
        DataGridView1.Columns.Item(3).HeaderText = "Redni Broj"
        DataGridView1.Columns.Item(4).HeaderText = "Temeljnica"
        DataGridView1.Columns.Item(5).HeaderText = "Temeljnica"
        DataGridView1.Columns.Item(6).HeaderText = "Opis"
        DataGridView1.Columns.Item(7).HeaderText = "Ulaz"
        DataGridView1.Columns.Item(8).HeaderText = "Izlaz"

        DataGridView1.Columns.Item(9).HeaderText = "Broj racuna"
        DataGridView1.Columns.Item(10).HeaderText = "Tip Dokumenta"
        DataGridView1.Columns.Item(11).HeaderText = "Domaca / strana valuta"


        DataGridView1.Columns.Item(12).HeaderText = "Partner sifra"
        DataGridView1.Columns.Item(13).HeaderText = "Partner naziv"
        DataGridView1.Columns.Item(14).HeaderText = "Partner Mjesto"
        DataGridView1.Columns.Item(15).HeaderText = "Partner Entitet"

        DataGridView1.Columns.Item(16).HeaderText = "Prtner tip"


        DataGridView1.Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns.Item(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns.Item(7).DefaultCellStyle.BackColor = Color.PaleGreen
        DataGridView1.Columns.Item(8).DefaultCellStyle.BackColor = Color.Bisque

        ' Ulaz and Izlaz show two decimals, for example 1234.5 as 1234.50.
        DataGridView1.Columns.Item(7).DefaultCellStyle.Format = "0.00"
        DataGridView1.Columns.Item(8).DefaultCellStyle.Format = "0.00"

        ' Widths are applied after binding, because the bound columns exist only from this point
        ' on.
        SirineKolonaDG1()

        If DataGridView1.Rows.Count > 0 Then
            ' The order number is taken from column 22 of the first row only. A value of "0" (or
            ' the empty one of a carry-over row) means the entries are still being prepared, and
            ' the label text then sets the tab caption below.
            If DataGridView1.Rows(0).Cells(22).Value <> "0" And DataGridView1.Rows(0).Cells(22).Value <> "" Then
                Label3.Text = DataGridView1.Rows(0).Cells(22).Value
            Else : Label3.Text = "U PRIPREMI"
            End If

        Else
            Label3.Text = "U PRIPREMI"
        End If


        ' The tab caption depends only on the label text chosen above.
        If Label3.Text = "U PRIPREMI" Then
            TabControl1.TabPages(1).Text = "Predlog naloga za knjizenje u FIK"
        Else : TabControl1.TabPages(1).Text = "Pregled naloga u FIK"
        End If


        Timer1.Enabled = True
        cn.Close()

    End Sub
    ''' <summary>
    ''' Reads widths from section BLAGAJNADATAGRID1 under keys made by Str(i), which puts a leading
    ''' space before non-negative numbers (Str(7) is " 7"), matching the keys written in
    ''' FormClosing. A missing or zero value gives Val 0 and leaves the column's width unchanged; a
    ''' stored "120" sets it to 120.
    ''' </summary>
    Private Sub SirineKolonaDG1()
        Dim i As Integer
        Dim ininn As IniFile

        ininn = New IniFile(appPath & "\quaviria.ini")
        For i = 0 To DataGridView1.Columns.Count - 1

            If Val(ininn.GetINISetting("BLAGAJNADATAGRID1", Str(i))) <> 0 Then DataGridView1.Columns.Item(i).Width = CInt(Val(ininn.GetINISetting("BLAGAJNADATAGRID1", Str(i))))
        Next
    End Sub

    ''' <summary>
    ''' The timer disables itself first, so ZBIRBLAGAJNE runs once for each time Datagrid1REFRESH
    ''' enables it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        ZBIRBLAGAJNE()

        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Stores the current widths under the same Str(i) keys that SirineKolonaDG1 reads. For
    ''' DataGridView1 the loop starts at column 1, so column 0 is never written; DataGridView2 is
    ''' saved from column 0.
    ''' </summary>
    Private Sub frmDnevnikBlagajne_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim ininn As IniFile
        Dim i As Integer


        ininn = New IniFile(appPath & "\quaviria.ini")
        ' SNIMANJE SIRINA KOLONA DATAGRID1
        For i = 1 To DataGridView1.Columns.Count - 1
            ininn.PutINISetting("BLAGAJNADATAGRID1", Str(i), CStr(DataGridView1.Columns.Item(i).Width))
        Next
        ' SNIMANJE SIRINA KOLONA DATAGRID2
        For i = 0 To DataGridView2.Columns.Count - 1
            ininn.PutINISetting("BLAGAJNADATAGRID2", Str(i), CStr(DataGridView2.Columns.Item(i).Width))
        Next
    End Sub

    ''' <summary>
    ''' Before opening the entry form for a new row, it may first carry over an opening state: from
    ''' FIK using the picker date when BLAGAJNA_DONOS_FIK is 1, otherwise from the journal.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim dbrntg As DAO.DBEngine
        Dim dbb As DAO.Database
        Dim rsb As DAO.Recordset

        dbrntg = New DAO.DBEngine
        dbb = dbrntg.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rsb = dbb.OpenRecordset("select * from dnevnikblagajne")

        ' The query has no WHERE clause, so the carry-over runs only when dnevnikblagajne is empty
        ' across every vrsta; DAO reports RecordCount 0 only when there are no rows.
        ' BLAGAJNA_DONOS_DA must be 1 for either import.
        If rsb.RecordCount = 0 Then

            If BLAGAJNA_DONOS_DA = 1 Then
                If BLAGAJNA_DONOS_FIK = 1 Then
                    InportFromFik(DateTimePicker1.Value)
                Else : InportFromDnevnik(1)
                End If
            End If

        End If

        dbb.Close()

        ' Uses 0 instead of a row's id, unlike ToolStripButton2, which passes the id of the
        ' selected row.
        ID_STAVKE_DB = 0
        frmStavkaBlagajne.Show(frmMain)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        ' Column 0 is the hidden id column.
        ID_STAVKE_DB = DataGridView1.CurrentRow.Cells(0).Value
        frmStavkaBlagajne.Show(frmMain)
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub


    ''' <summary>
    ''' Disables itself before refreshing, so each enabling causes exactly one refresh.
    ''' </summary>
    Public Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        Timer2.Enabled = False
        Datagrid1REFRESH()


    End Sub
    ''' <summary>
    ''' Runs the ToolStripButton7 handler with null arguments first, then builds the pending order
    ''' dated by the picker.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click

        Dim iAns As MsgBoxResult
        ToolStripButton7_Click(Nothing, Nothing)
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Both globals are stored as dd.MM.yyyy strings; SpremiNalogBLTMP writes DATUM_ZAKLJUCENJA
        ' into each copied row's datumknjizenja.
        DATUM_OTVARANJA = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        DATUM_ZAKLJUCENJA = Format(DateTimePicker1.Value, "dd.MM.yyyy")

        Dim broj As String
        Dim rsd As DAO.Recordset
        Dim dbd As DAO.Database
        Dim dbd2 As DAO.Database
        Dim dbrntg As DAO.DBEngine

        dbrntg = New DAO.DBEngine
        dbd = dbrntg.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rsd = dbd.OpenRecordset("select * from dnevnik")

        ' If the working journal already holds rows: Cancel leaves everything untouched and
        ' returns, Yes clears dnevnik and nalozi, and No keeps them so the new rows are appended.
        If rsd.RecordCount > 0 Then
            iAns = MsgBox("Vec je u obradi nalog sa stavkom " & rsd.Fields("NazivDok").Value & vbCrLf & vbCrLf &
                               "Sta zelite da ucinim sa tim nalogom ?" & vbCrLf & vbCrLf &
                               "Kliknite na DA(Yes), ukoliko zelite da izbrisem taj nalog" & vbCrLf &
                               "Kliknite na NE(No) ako zelite da na postojeci nalog dodam stavke ovog naloga" & vbCrLf &
                               "Kliknite na ODUSTANI(Cancel) ako zelite da vidite taj nalog.", MsgBoxStyle.YesNoCancel)

            If iAns = MsgBoxResult.Cancel Then
                dbd.Close()
                Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            If iAns = MsgBoxResult.Yes Then
                dbd.Execute("delete * from dnevnik")
                dbd.Execute("delete * from nalozi")
            End If

        End If

        ' Label18 and Label19 texts are converted implicitly to Decimal, so non-numeric text
        ' throws here. The function always returns "U PRIPREMI", and it may close this form and
        ' show frmKnjizenje before the lines below run.
        broj = SpremiNalogBLTMP(Label3.Text, TextBox6.Text, DateTimePicker1.Value, DateTimePicker1.Value, Label18.Text, Label19.Text)
        Label3.Text = broj
        dbd2 = dbrntg.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' With no WHERE clause, every dnevnikblagajne row of every vrsta gets this order number.
        dbd2.Execute("update dnevnikblagajne set brojnaloga = '" & broj & "'")
        dbd2.Close()
        dbd.Close()
        Cursor = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Copies every row of dnevniktmpbl into dnevnik under BrojNaloga and marks each source row
    ''' with the same value. It then adds the order's header row to nalozi and returns the number,
    ''' and finally offers to switch to frmKnjizenje. db1 and db2 open the same file.
    ''' </summary>
    Private Function SpremiNalogBLTMP(BrojNalogaA As String, OpisNaloga As String,
                               DatumOtvaranja As Date, DatumZatvaranja As Date,
                               TekuciDuguje As Decimal, TekuciPotrazuje As Decimal) As String
        Dim BrojNaloga As String
        Dim dbr As DAO.DBEngine
        Dim db1 As DAO.Database
        Dim rs1 As DAO.Recordset
        Dim db2 As DAO.Database
        Dim rs2 As DAO.Recordset
        Dim DugujePP As Decimal
        Dim PotrazujePP As Decimal
        Dim rsLocalSum As DAO.Recordset
        Dim iAns As Integer
        BrojNaloga = ""
        dbr = New DAO.DBEngine

        db1 = dbr.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' Rows are copied in id order, so dnevnik receives them in the order they were entered.
        rs1 = db1.OpenRecordset("select * from dnevniktmpbl order by id")

        db2 = dbr.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rs2 = db2.OpenRecordset("dnevnik")

        BrojNaloga = "U PRIPREMI"


        While rs1.EOF = False
            ' Keeps the window responsive during the copy, so other UI events can run between
            ' rows.
            Application.DoEvents()


            rs2.AddNew()
            rs2.Fields(1).Value = BrojNaloga
            ' The copy goes by field position from index 2 up, so dnevnik must share
            ' dnevniktmpbl's column order and have at least as many fields. Field 0 is not copied
            ' and field 1 takes the order number.
            For i = 2 To rs1.Fields.Count - 1
                rs2.Fields(i).Value = rs1.Fields(i).Value
            Next
            rs2.Fields("datumknjizenja").Value = DATUM_ZAKLJUCENJA
            rs2.Fields("url").Value = 0
            rs2.Update()

            ' The source row gets the same number in field 1, so both tables show which order took
            ' it.
            rs1.Edit()
            rs1.Fields(1).Value = BrojNaloga
            rs1.Update()


            rs1.MoveNext()


        End While


        rs1 = Nothing
        rs2 = Nothing

        rs2 = db2.OpenRecordset("nalozi")
        rs1 = db1.OpenRecordset("nalozi")
        DugujePP = 0
        PotrazujePP = 0
        ' "U PRIPREMI" has no number (Val gives 0), so the pending order gets no prior totals, as in
        ' frmKnjizenje's pending header; the working dnevnik holds only the order being prepared.
        rsLocalSum = db2.OpenRecordset("select sum(duguje), sum(potrazuje) from dnevnik where val(brojnaloga) < val('" & BrojNaloga & "')")

        If IsDBNull(rsLocalSum.Fields(0).Value) And IsDBNull(rsLocalSum.Fields(0).Value) Then
            DugujePP = 0
            PotrazujePP = 0
        Else
            DugujePP = ZbirIliNula(rsLocalSum.Fields(0).Value)
            PotrazujePP = ZbirIliNula(rsLocalSum.Fields(1).Value)
        End If

        ' Header layout: fields 5–7 hold prior debit, credit and balance; fields 8–10 hold the
        ' current ones; fields 11–13 hold the cumulative ones. For example, with no prior totals,
        ' a current debit of 1500 and a credit of 400 give a current balance of 1100, cumulative
        ' values of 1500 and 400, and a cumulative balance of 1100.
        rs2.AddNew()
        rs2.Fields(1).Value = BrojNaloga
        rs2.Fields(2).Value = OpisNaloga
        rs2.Fields(3).Value = DatumOtvaranja
        rs2.Fields(4).Value = DatumZatvaranja
        rs2.Fields(5).Value = DugujePP
        rs2.Fields(6).Value = PotrazujePP
        rs2.Fields(7).Value = DugujePP - PotrazujePP
        rs2.Fields(8).Value = TekuciDuguje
        rs2.Fields(9).Value = TekuciPotrazuje
        rs2.Fields(10).Value = TekuciDuguje - TekuciPotrazuje
        rs2.Fields(11).Value = DugujePP + TekuciDuguje
        rs2.Fields(12).Value = PotrazujePP + TekuciPotrazuje
        rs2.Fields(13).Value = (DugujePP + TekuciDuguje) - (PotrazujePP + TekuciPotrazuje)
        rs2.Fields(14).Value = PJ_SIFRA
        rs2.Fields(15).Value = 0
        rs2.Fields(16).Value = POSLOVNA_GODINA
        rs2.Update()
        db1.Execute("delete from nalozi")


        rs1.AddNew()
        rs1.Fields(1).Value = BrojNaloga
        rs1.Fields(2).Value = OpisNaloga
        rs1.Fields(3).Value = DatumOtvaranja
        rs1.Fields(4).Value = DatumZatvaranja
        rs1.Fields(5).Value = DugujePP
        rs1.Fields(6).Value = PotrazujePP
        rs1.Fields(7).Value = DugujePP - PotrazujePP
        rs1.Fields(8).Value = TekuciDuguje
        rs1.Fields(9).Value = TekuciPotrazuje
        rs1.Fields(10).Value = TekuciDuguje - TekuciPotrazuje
        rs1.Fields(11).Value = DugujePP + TekuciDuguje
        rs1.Fields(12).Value = PotrazujePP + TekuciPotrazuje
        rs1.Fields(13).Value = (DugujePP + TekuciDuguje) - (PotrazujePP + TekuciPotrazuje)
        rs1.Fields(14).Value = PJ_SIFRA
        rs1.Fields(15).Value = 0
        rs1.Fields(16).Value = POSLOVNA_GODINA
        rs1.Update()

        ' The caller receives "U PRIPREMI", because BrojNaloga is fixed to it above.
        SpremiNalogBLTMP = BrojNaloga
        db2.Close()
        db1.Close()

        ' No simply returns. Yes closes this form, which saves the column widths through
        ' FormClosing, and opens frmKnjizenje maximized as an MDI child of frmMain.
        iAns = MsgBox("Da li zelite da odmah predjem na standardno knjizenje", vbYesNo)
        If iAns = vbNo Then
            Exit Function
        End If
        Me.Close()
        frmKnjizenje.MdiParent = frmMain
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()
    End Function


End Class
