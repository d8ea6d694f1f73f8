' Builds a per-partner balance table for one konto prefix up to a chosen date, then hands it to
' the repSalda report. IzradiPregled sums duguje and potrazuje from the dnevnik table of the
' year's knjizenja database and refills the saldapartnera table of a per-company, per-year temp
' database. Button4 exports the report over that temp database to a timestamped PDF, Button2
' prints it, and Button1 opens frmStampanje instead. All three call IzradiPregled first and then
' set shared module-level values such as PJ_SIFRA, PJ_NAZIV and KARTICA_DO. TextBox1 also drives a
' konto lookup grid filled from kontniplan.
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports DAO
Public Class frmSaldaPart

    ''' <summary>
    ''' Report instance reused across clicks; Button4 disposes it after exporting and creates a new
    ''' one, while Button2 keeps the same instance.
    ''' </summary>
    Dim Dok As New repSalda
    ''' <summary>
    ''' Set True at the end of IzradiPregled; each button handler sets it back to False right after
    ''' that call returns.
    ''' </summary>
    Private PREGLED_IZRADJEN As Boolean

    Private Sub frmSaldaPart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Together with ComboBox1_SelectedIndexChanged, this keeps the unit selection in step with
        ' frmMain.ComboBox3 in both directions, by index.
        ComboBox1.SelectedIndex = frmMain.ComboBox3.SelectedIndex
    End Sub

    Private Sub frmSaldaPart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim k As String

        k = Format(Date.Today, "yyyy")
        ' Only when the working year differs from the current year does the end date move to 31
        ' December of that year; otherwise the picker keeps its own value.
        If POSLOVNA_GODINA <> k Then
            Me.DateTimePicker2.Value = CDate("31.12." + POSLOVNA_GODINA)
        End If
        ' Places the lookup grid directly under TextBox1 so it opens like a drop-down list.
        DataGridView5.Location = New Point(TextBox1.Left, TextBox1.Top + TextBox1.Height + 1)

        If POTRAZIVANJA = 1 Then
            Label1.Text = "POTRAZIVANJA"
            TextBox1.Text = Microsoft.VisualBasic.Left(KONTO_KUPCI, 2)
            GroupBox2.Visible = False
        End If
        ' Both blocks seed TextBox1 with the first two characters of a configured konto; if both
        ' flags are 1, this block runs second, so its prefix and label win.
        If DUGOVANJA = 1 Then
            TextBox1.Text = Microsoft.VisualBasic.Left(KONTO_DOBAVLJACI, 2)
            Label1.Text = "OBAVEZE"
            GroupBox2.Visible = False
        End If
        If FIRMA_IMA_PJ = 0 Then
            Label4.Visible = False
            ComboBox1.Visible = False
        Else
            Dim wDAO_Engine As New DAO.DBEngine
            Dim Db_Init As Database
            Dim PJ_Init As Recordset

            Db_Init = wDAO_Engine.OpenDatabase(PATH_GLAVNA_BAZA)
            ' Quotes in FIRMA_SIFRA are doubled so the value stays one SQL literal.
            PJ_Init = Db_Init.OpenRecordset("select * from poslovnejedinice where jibfirme = '" + Replace(FIRMA_SIFRA, "'", "''") + "' order by naziv")
            If PJ_Init.RecordCount > 0 Then
                FIRMA_IMA_PJ = 1
                Label3.Visible = True
                ComboBox1.Visible = True
                Do While Not PJ_Init.EOF
                    ' Items read "code - name". The buttons later take the first 13 characters as
                    ' the unit code and everything from character 17 as the name. For example,
                    ' with a 13-character code in field 2, characters 14 to 16 are " - " and the
                    ' name starts at 17.
                    Me.ComboBox1.Items.Add(PJ_Init.Fields(2).Value & " - " & PJ_Init.Fields(3).Value)
                    PJ_Init.MoveNext()
                Loop
            Else
                Label3.Visible = False
                ComboBox1.Visible = False
            End If
            GroupBox1.Enabled = True
            Db_Init.Close()
            ' Label4 and ComboBox1 end up visible whichever branch ran above, overriding the hide
            ' in the Else branch.
            Label4.Visible = True
            ComboBox1.Visible = True
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' The date goes in as a yyMMdd integer, so 31.12.2023 becomes 231231. An empty ComboBox1
        ' gives an empty unit code, which makes IzradiPregled skip the unit filter.
        IzradiPregled(TextBox1.Text, Val(Format(DateTimePicker2.Value, "yyMMdd")), Microsoft.VisualBasic.Left(ComboBox1.Text, 13))
        PREGLED_IZRADJEN = False
        PJ_SIFRA = Microsoft.VisualBasic.Left(ComboBox1.Text, 13)
        PJ_NAZIV = Mid(ComboBox1.Text, 17, Len(ComboBox1.Text))
        PRIKAZ_PDF = 0
        ProgressBar1.Visible = True
        KARTICA_DO = Format(DateTimePicker2.Value, "dd.MM.yyyy")
        STAMPANJE = 1


        Dim StrConn As String

        ' The report's first table is pointed at the same temp database that IzradiPregled just
        ' filled, by putting its file path in ServerName.
        StrConn = appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb"
        Dim k As CrystalDecisions.CrystalReports.Engine.TextObject
        Dim ci As New ConnectionInfo
        Dim tli As New TableLogOnInfo
        With ci
            .ServerName = StrConn
        End With
        tli.ConnectionInfo = ci
        Dok.Database.Tables(0).ApplyLogOnInfo(tli)
        Dok.Refresh()
        tli.ConnectionInfo = ci
        Dok.Database.Tables(0).ApplyLogOnInfo(tli)
        Dok.Refresh()

        ' Header text objects are looked up by name in section index 1 of repSalda, so these names
        ' must match the report design.
        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
        k.Text = FIRMA_NAZIV

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text24")
        If PJ_NAZIV <> "" Then
            k.Text = PJ_NAZIV
        Else
            k.Text = ""
        End If

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
        ' Only POTRAZIVANJA = 1 gives the receivables title; any other value falls to the
        ' DUGOVANJA title.
        If POTRAZIVANJA = 1 Then
            k.Text = "POTRAŽIVANJA SA DANOM " + KARTICA_DO + " KONTO: " + TextBox1.Text + " - " + TextBox2.Text
        Else
            k.Text = "DUGOVANJA SA DANOM " + KARTICA_DO + " KONTO: " + TextBox1.Text + " - " + TextBox2.Text
        End If

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
        ' PJ_JIB is not set in this file; when it is empty, the company JIB is printed instead.
        If PJ_JIB <> "" Then
            k.Text = "JIB: " + PJ_JIB
        Else
            k.Text = "JIB: " + FIRMA_JIB
        End If

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
        k.Text = "PDV: " + FIRMA_PDV

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text16")
        k.Text = FIRMA_ADRESA

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
        k.Text = FIRMA_MJESTO
        Try
            Dim Diskfiledestinoptions As New DiskFileDestinationOptions
            Dim Pdfrpt As New PdfRtfWordFormatOptions
            Dim Path As String
            Dim objExpOpt As ExportOptions ' Report Export Options

            ' The name is timestamped to the second (yyMMddHHmmss), so each export normally gets
            ' its own file in appPath.
            Path = appPath + "\salda" + System.DateTime.Now.ToString("yyMMddHHmmss") + ".pdf"
            With Diskfiledestinoptions
                .DiskFileName = Path
            End With
            objExpOpt = Dok.ExportOptions
            With objExpOpt
                .ExportDestinationType = CrystalDecisions.[Shared].ExportDestinationType.DiskFile
                .ExportFormatType = CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat
                .DestinationOptions = Diskfiledestinoptions
                .FormatOptions = Pdfrpt
            End With
            Dok.Export()
            ' PDF_IZVOR is set before either viewing path runs.
            PDF_IZVOR = Path

            ' ACROBAT_PREGLED = 0 opens the PDF in an MDI child form; any other value hands the
            ' file to the shell to open.
            If ACROBAT_PREGLED = 0 Then
                Dim pdfForm As frmAkrobat
                pdfForm = New frmAkrobat
                pdfForm.MdiParent = frmMain
                pdfForm.WindowState = FormWindowState.Maximized
                pdfForm.Show()
            Else
                WinApi.Shell32.ShellExecute(Path)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        ' Releases the report's tables and document, then replaces Dok so the next click starts
        ' from a fresh report.
        Dim dt As Object
        For Each dt In Dok.Database.Tables
            dt.Dispose()
        Next dt
        Dok.Database.Dispose()
        Dok.Close()
        Dok.Dispose()
        Dok = New repSalda
        GC.Collect()

        Me.Button3.Text = "Zatvori"

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Any open default instance of frmStampanje is closed first, so the new one below is built
        ' after saldapartnera is refilled.
        frmStampanje.Close()
        PRIKAZ_PDF = 0
        IzradiPregled(TextBox1.Text, Val(Format(DateTimePicker2.Value, "yyMMdd")), Microsoft.VisualBasic.Left(ComboBox1.Text, 13))
        PREGLED_IZRADJEN = False
        PJ_SIFRA = Microsoft.VisualBasic.Left(ComboBox1.Text, 13)
        PJ_NAZIV = Mid(ComboBox1.Text, 17, Len(ComboBox1.Text))
        PRIKAZ_PDF = 0
        ProgressBar1.Visible = True
        KARTICA_DO = Format(DateTimePicker2.Value, "dd.MM.yyyy")


        Dim k As frmStampanje
        k = New frmStampanje
        k.MdiParent = frmMain
        k.WindowState = FormWindowState.Maximized
        k.Show()
        Me.Button3.Text = "Zatvori"
        ' This form closes once frmStampanje is shown.
        Me.Close()


    End Sub
    ''' <summary>
    ''' Fills saldapartnera with one row per partner. Callers pass Datum as a yyMMdd integer and
    ''' PJSifra as an empty string or a unit code.
    ''' </summary>
    Private Sub IzradiPregled(ByVal Konto As String, ByVal Datum As Integer, ByVal PJSifra As String)
        ProgressBar1.Visible = True
        Dim DSLen As Integer
        Dim SQLSTR As String

        DSLen = Len(Konto)
        ' Both queries keep only dnevnik rows that have a partner code and whose konto starts with
        ' Konto, using left(konto, length of Konto); for example, "21" matches "2110". A non-empty
        ' PJSifra adds the sifrapj filter.
        If PJSifra <> "" Then
            ' The posting date text is rebuilt as year, month and day from its last two
            ' characters, characters 4 and 5, and its first two characters. For example,
            ' "15.03.2024" becomes 240315 and is then compared with Datum.
            SQLSTR = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv,  Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.saldo) AS [Sum Of saldo] FROM dnevnik WHERE partnersifra <> '' and sifrapj = '" + Replace(PJSifra, "'", "''") + "' and (((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <= '" & Datum & "')) AND (left((dnevnik.konto), '" & DSLen & "')='" & Replace(Konto, "'", "''") & "')) GROUP BY dnevnik.partnersifra , dnevnik.partnernaziv ORDER BY dnevnik.partnernaziv"
        Else
            SQLSTR = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv,  Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.saldo) AS [Sum Of saldo] FROM dnevnik WHERE  partnersifra <> '' and  (((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <= '" & Datum & "')) AND (left((dnevnik.konto), '" & DSLen & "')='" & Replace(Konto, "'", "''") & "')) GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv ORDER BY dnevnik.partnernaziv"

        End If
        Dim DBenginex As New DBEngine
        Dim DBKnj As Database = DBenginex.OpenDatabase(FIRMA_PATH + "\" + POSLOVNA_GODINA + "\knjizenja.mdb")
        Dim DBDnevnik As Recordset = DBKnj.OpenRecordset(SQLSTR)

        Dim WDBFirme As Database = DBenginex.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb")
        ' Old rows are deleted and the file is closed before ACCCompactDB is called on it with a
        ' backup path; only then is it reopened for writing.
        WDBFirme.Execute("delete from  saldapartnera")
        WDBFirme.Close()
        ACCCompactDB(appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb", appPath + "\" + FIRMA_SIFRA + "_" + "knjizenjaTMPBACK.mdb", appPath)
        WDBFirme = DBenginex.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb")

        Dim DbEvidencija As Recordset = WDBFirme.OpenRecordset("saldapartnera")
        ' DoEvents inside the loop lets clicks through, so the action buttons stay disabled until
        ' the fill finishes to block a second run.
        Button1.Enabled = False
        Button2.Enabled = False
        Button4.Enabled = False
        Do While Not DBDnevnik.EOF
            System.Windows.Forms.Application.DoEvents()
            DbEvidencija.AddNew()
            ' Field 1 takes the partner code, and fields 2 to 4 come from per-partner lookups.
            ' Fields 5 and 6 take the debit and credit sums, and field 7 is their difference; for
            ' example, 1500 debit and 400 credit give 1100. The query's summed saldo column is not
            ' copied.
            DbEvidencija.Fields(1).Value = DBDnevnik.Fields(0).Value
            DbEvidencija.Fields(2).Value = PartNaziv(DBDnevnik.Fields(0).Value)
            DbEvidencija.Fields(3).Value = PartMjesto(DBDnevnik.Fields(0).Value)
            DbEvidencija.Fields(4).Value = PartJib(DBDnevnik.Fields(0).Value)
            DbEvidencija.Fields(5).Value = DBDnevnik.Fields(2).Value
            DbEvidencija.Fields(6).Value = DBDnevnik.Fields(3).Value
            DbEvidencija.Fields(7).Value = DBDnevnik.Fields(2).Value - DBDnevnik.Fields(3).Value
            DbEvidencija.Update(1, False)
            ' PercentPosition runs from 0 to 100, so ProgressBar1's range must cover that.
            ProgressBar1.Value = DBDnevnik.PercentPosition
            DBDnevnik.MoveNext()
        Loop
        Button1.Enabled = True
        Button2.Enabled = True
        Button4.Enabled = True
        ProgressBar1.Visible = False
        DBKnj.Close()
        WDBFirme.Close()
        PREGLED_IZRADJEN = True

        ProgressBar1.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Same steps as Button4 up to filling the header texts, but the report is sent to the
        ' printer instead of exported.
        IzradiPregled(TextBox1.Text, Val(Format(DateTimePicker2.Value, "yyMMdd")), Microsoft.VisualBasic.Left(ComboBox1.Text, 13))
        PREGLED_IZRADJEN = False
        PJ_SIFRA = Microsoft.VisualBasic.Left(ComboBox1.Text, 13)
        PJ_NAZIV = Mid(ComboBox1.Text, 17, Len(ComboBox1.Text))
        PRIKAZ_PDF = 0
        ProgressBar1.Visible = True
        KARTICA_DO = Format(DateTimePicker2.Value, "dd.MM.yyyy")
        STAMPANJE = 1

        Dim StrConn As String

        StrConn = appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb"
        Dim k As CrystalDecisions.CrystalReports.Engine.TextObject
        Dim ci As New ConnectionInfo
        Dim tli As New TableLogOnInfo
        With ci
            .ServerName = StrConn
        End With
        tli.ConnectionInfo = ci
        Dok.Database.Tables(0).ApplyLogOnInfo(tli)
        Dok.Refresh()
        tli.ConnectionInfo = ci
        Dok.Database.Tables(0).ApplyLogOnInfo(tli)
        Dok.Refresh()

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
        k.Text = FIRMA_NAZIV

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text24")
        If PJ_NAZIV <> "" Then
            k.Text = PJ_NAZIV
        Else
            k.Text = ""
        End If

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
        If POTRAZIVANJA = 1 Then
            k.Text = "POTRAŽIVANJA SA DANOM " + KARTICA_DO + " KONTO: " + TextBox1.Text + " - " + TextBox2.Text
        Else
            k.Text = "DUGOVANJA SA DANOM " + KARTICA_DO + " KONTO: " + TextBox1.Text + " - " + TextBox2.Text
        End If

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
        If PJ_JIB <> "" Then
            k.Text = "JIB: " + PJ_JIB
        Else
            k.Text = "JIB: " + FIRMA_JIB
        End If

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
        k.Text = "PDV: " + FIRMA_PDV

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text16")
        k.Text = FIRMA_ADRESA

        k = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
        k.Text = FIRMA_MJESTO
        ' PRIKAZ_PDF was just set to 0, so this prints one uncollated copy of all pages (start and
        ' end page 0) and then closes the form.
        If PRIKAZ_PDF = 0 Then
            Dok.PrintToPrinter(1, False, 0, 0)
            Me.Close()
        End If


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        frmMain.ComboBox3.SelectedIndex = ComboBox1.SelectedIndex
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Clearing the selection makes the unit code empty, so the next run covers all units.
        ComboBox1.SelectedIndex = -1
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Each change to the text re-queries kontniplan and refreshes the lookup grid.
        FILTERKONTO(TextBox1.Text)
        DataGridView5.BringToFront()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
    End Sub


    Private Sub FILTERKONTO(ByVal RijecKonto As String)
        Dim Query As String
        Dim DSLen As Integer
        Dim CONN As OleDbConnection
        Dim DA As OleDbDataAdapter

        ' Empty text hides the grid without querying.
        If RijecKonto = "" Then
            DataGridView5.Visible = False
            Exit Sub
        End If
        DSLen = Len(RijecKonto)
        If DSLen = 0 Then Exit Sub
        Dim str2 As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        Dim str3 As String = (str2 & KONTA_A)
        ' The prefix length is written into the SQL, and the typed text is bound twice through the
        ' two ? placeholders. Jet OLE DB binds these by position, so the two AddWithValue calls
        ' must stay in this order. A row matches when either its konto or its name starts with the
        ' text.
        Query = ("SELECT * FROM kontniplan WHERE (LEFT(konto,'" & DSLen & "') = ? or  LEFT(nazivkonta,'" & DSLen & "') = ?) and konto <> '' order BY konto")

        CONN = New OleDbConnection(str3)
        Dim ds As System.Data.DataSet
        ds = New System.Data.DataSet
        DA = New OleDbDataAdapter(Query, CONN)
        DA.SelectCommand.Parameters.AddWithValue("@konto", RijecKonto)
        DA.SelectCommand.Parameters.AddWithValue("@nazivkonta", RijecKonto)
        CONN.Open()
        DA.Fill(ds, "kontniplan")
        DataGridView5.DataSource = ds.Tables("kontniplan")

        CONN.Close()
        ' Column indices follow the kontniplan layout: only columns 0 (konto) and 1 (name) stay
        ' visible.
        DataGridView5.Columns(3).Visible = False
        DataGridView5.Columns(4).Visible = False
        DataGridView5.Columns(0).HeaderText = "KONTO"
        DataGridView5.Columns(1).HeaderText = "Naziv konta"
        DataGridView5.Columns(2).Visible = False
        Call SirineKolonaDG5()
        If DataGridView5.Rows.Count > 0 Then
            ' Errors are ignored for the rest of this method. Row index 0 is the first row.
            On Error Resume Next
            If Convert.ToString(DataGridView5.Rows.Item(0).Cells(1).Value) <> "" Then
                DataGridView5.Visible = True
            Else
                DataGridView5.Visible = False
            End If
        Else
            DataGridView5.Visible = False
        End If
    End Sub

    Private Sub SirineKolonaDG5()
        Dim IniAdresa As IniFile
        Dim VrijednostKolone As Integer

        IniAdresa = New IniFile(appPath + "\quaviria.ini")
        For VrijednostKolone = 0 To DataGridView5.Columns.Count - 1
            ' Widths come from quaviria.ini section KARTICEDATAGRID5, keyed by Str(index). Str puts
            ' a leading space on positive numbers, so column 2 is key " 2". A missing or zero
            ' value keeps the default width.
            If Val(IniAdresa.GetINISetting("KARTICEDATAGRID5", Str(VrijednostKolone))) <> 0 Then
                DataGridView5.Columns(VrijednostKolone).Width = Val(IniAdresa.GetINISetting("KARTICEDATAGRID5", Str(VrijednostKolone)))
            End If
        Next
    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        ' Enter resolves the konto name into TextBox2, hides the grid and moves focus to Button1.
        ' Down moves focus into the grid for keyboard selection.
        If e.KeyCode = Keys.Enter Then
            TextBox2.Text = NazivKonta(TextBox1.Text)
            DataGridView5.Visible = False
            Button1.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            DataGridView5.Focus()
        End If
    End Sub

    Private Sub DataGridView5_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellContentClick

    End Sub


    Private Sub DataGridView5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView5.KeyPress
    End Sub


    Private Sub DataGridView5_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        ' Setting TextBox1.Text fires TextChanged, which reruns FILTERKONTO and may show the grid
        ' again; hiding the grid therefore has to come last.
        TextBox1.Text = DataGridView5.CurrentRow.Cells(0).Value
        TextBox2.Text = DataGridView5.CurrentRow.Cells(1).Value
        Button1.Focus()
        DataGridView5.Visible = False
    End Sub

End Class
