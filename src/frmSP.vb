' Builds ledger cards for an account from the journal table dnevnik and sends them to a preview
' form, a printer or a PDF file. The user picks an optional unit in ComboBox1, an account in
' TextBox1 and, when ANALITIKA is 1, a partner in TextBox4. Typing in either box queries
' kontniplan or partneri on every change and shows the matches in a grid under the box; Enter or a
' click copies the chosen row into the boxes and into shared globals such as PJ_*, PARTNER_* and
' KARTICA_*. PripremiPrivremenu turns the account, unit, partner, dates or tax period and sort
' choice into one SQL string for PripremaZaStampu, while the all-cards path (CheckBox2) writes
' 76-character text lines per account, or per account and partner, into the svekartice table of a
' per-company, per-year temp database. Every print path in the form waits in a DoEvents loop until
' STAMPA_PRIPREMLJENA is 1 before it goes on.
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class frmSP
    ''' <summary>
    ''' Report object shared by Button2_Click, which loads repKartice or repKarticedob into it, and
    ''' Button4_Click, which exports it and then disposes it and puts a fresh empty ReportDocument
    ''' in its place for the next run.
    ''' </summary>
    Dim Dok As New ReportDocument
    ''' <summary>
    ''' Runs on every activation, after Load has filled ComboBox1. The unit choice is mirrored from
    ''' frmMain.ComboBox3 by index, so both combos must list the units in the same order. In
    ''' ANALITIKA 2 or 3 the account box is overwritten with the first two characters of KONTO_KUPCI
    ''' or KONTO_DOBAVLJACI; that text change fires TextBox1_TextChanged, which opens the account
    ''' list for that prefix.
    ''' </summary>
    Private Sub frmKartice_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Setting the index fires ComboBox1_SelectedIndexChanged, which writes the same index back
        ' to frmMain.ComboBox3 and reloads the PJ_* values for the chosen unit, or leaves them
        ' alone when the index is -1.
        ComboBox1.SelectedIndex = frmMain.ComboBox3.SelectedIndex

        If ComboBox1.Visible = True Then
            ComboBox1.Focus()
        End If
        If ANALITIKA = 2 Then
            TextBox1.Text = Strings.Left(KONTO_KUPCI, 2)
        End If
        If ANALITIKA = 3 Then
            TextBox1.Text = Strings.Left(KONTO_DOBAVLJACI, 2)
        End If
    End Sub
    ''' <summary>
    ''' Saves the column widths of both lookup lists to quaviria.ini on close.
    ''' </summary>
    Private Sub frmKartice_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Widths are written under the same section names and Str(i) keys that SirineKolonaDG3 and
        ' SirineKolonaDG5 read back, so the lists reopen at the user's widths. Str of a positive
        ' number carries a leading space, so column 3 is stored under the key " 3" on both sides.
        Dim INI3 As New IniFile(appPath & "\quaviria.ini")
        Dim i As Integer

        ' Starts at 1 because column 0 of the partner list is always hidden by FILTER;
        ' SirineKolonaDG3 also starts at 1, so the two loops stay paired.
        For i = 1 To DataGridView3.Columns.Count - 1
            INI3.PutINISetting("KARTICEDATAGRID3", Str(i), DataGridView3.Columns(i).Width)
        Next
        For i = 0 To DataGridView5.Columns.Count - 1
            INI3.PutINISetting("KARTICEDATAGRID5", Str(i), DataGridView5.Columns(i).Width)
        Next

    End Sub
    ''' <summary>
    ''' Prepares the form in a fixed order: the month list for the tax-period combo, the printer
    ''' list, default dates, the layout for the current ANALITIKA mode, cleared card and unit
    ''' globals, focus colouring for text boxes, the lookup grid positions and finally the unit
    ''' list.
    ''' </summary>
    Private Sub frmKartice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridView1)

        KarticeEUR = 0
        Me.ComboBox3.Items.Clear()

        Dim Godina As String

        ' Takes the last two digits of the business year, so for a POSLOVNA_GODINA of "2023" the
        ' items run from "01-23" to "12-23". These texts are what PripremiPrivremenu compares with
        ' the epdvporeski column in tax-period mode.
        Godina = Mid(POSLOVNA_GODINA, 3, 2)

        Dim mjesec As Integer
        For mjesec = 1 To 12
            Me.ComboBox3.Items.Add(Format(mjesec, "00") & "-" & Godina)
        Next

        ' Only in the current business year is a tax period preselected: the item whose text
        ' equals ZadnjiDanuProslomMjesecu(Now) formatted as "MM-yy". If that date falls in another
        ' year, for example "12-22" against items ending in "-23", no item matches and nothing is
        ' selected.
        If POSLOVNA_GODINA = POSLOVNA_GODINA_TEKUCA Then

            For pozicija = 0 To ComboBox3.Items.Count - 1

                If ComboBox3.Items(pozicija) = Format(ZadnjiDanuProslomMjesecu(Now), "MM-yy") Then
                    ' Selecting the item fires ComboBox3_SelectedIndexChanged, which ticks
                    ' CheckBox3; the untick must come after the selection or the form would open
                    ' in tax-period mode.
                    ComboBox3.SelectedIndex = pozicija
                    ' The period is only preselected: the card keeps the date range until the
                    ' user picks tax-period mode.
                    CheckBox3.Checked = False
                    Exit For
                End If

            Next

        End If
        ' Index 0 is a placeholder for the default printer, so installed printer n sits at index
        ' n+1; index 0 is selected by default.
        Me.ComboBox2.Items.Add("UOBIČAJENI (Defaultni) štampač")
        For Each printer As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            Me.ComboBox2.Items.Add(printer)
        Next
        ComboBox2.SelectedIndex = 0

        ' With units, the main form's unit selection is reset, so the next Activated also leaves
        ' ComboBox1 at -1 and no unit filter is preset.
        If FIRMA_IMA_PJ = 1 Then
            frmMain.ComboBox3.SelectedIndex = -1
        End If
        Dim TekuciDatum As Date = Now

        If POSLOVNA_GODINA = POSLOVNA_GODINA_TEKUCA Then

            ' The string is turned into a Date using the current culture, so it relies on a
            ' day.month.year date format. Both branches start the range on 1 January of the
            ' business year.
            DateTimePicker1.Value = "01.01." & POSLOVNA_GODINA

            ' In any month but January the range ends on ZadnjiDanuProslomMjesecu(Now); in January
            ' it simply ends today.
            If Format(Now, "MM") <> "01" Then
                DateTimePicker2.Value = ZadnjiDanuProslomMjesecu(Now)
            Else
                DateTimePicker2.Value = Now
            End If

        Else
            DateTimePicker1.Value = "01.01." & POSLOVNA_GODINA
            DateTimePicker2.Value = "31.12." & POSLOVNA_GODINA
        End If
        ' In ANALITIKA 0 the partner group is hidden and GroupBox3 is moved onto the form itself
        ' at a fixed top of 183, taking the space the partner group would use.
        If ANALITIKA = 0 Then

            GroupBox3.Parent = Me
            GroupBox3.Top = 183

            Label1.Text = "Sintetika"
            GroupBox2.Visible = False
        Else
            Label1.Text = "Analitika"
            GroupBox2.Visible = True

        End If

        ' The PDF button is offered only when ACROBAT_IMA is 1.
        If ACROBAT_IMA = 1 Then
            Button4.Visible = True
        Else
            Button4.Visible = False
        End If
        ' PRIKAZ_PDF 0 makes Button2_Click send the report to the printer; Button4_Click sets it
        ' to 1 for its own run and back to 0 afterwards.
        PRIKAZ_PDF = 0
        AKTIVAN_DOKUMENT = "KARTICE"

        ' These globals are shared with other forms and the report header. Clearing them stops a
        ' unit, account, period or partner from an earlier card from reaching this one;
        ' Button2_Click, for example, prints PJ_NAZIV and PJ_JIB whenever they are not empty.
        PJ_SIFRA = ""
        PJ_NAZIV = ""
        PJ_ENTITET = ""
        PJ_MJESTO = ""
        PJ_JIB = ""
        PJ_PDV = ""
        PJ_TIP = ""
        PJ_TIP_PART = ""
        KARTICA_DO = ""
        KARTICA_KONTO = ""
        KARTICA_KONTO_NAZIV = ""

        KARTICA_OD = ""

        KARTICA_PARTNER = ""
        ' Hooks the yellow/white focus colouring on the text boxes in GroupBox2 and on those
        ' placed directly on the form. OfType only walks the direct children of each collection,
        ' so text boxes inside other containers get no colouring.
        For Each txt As TextBox In GroupBox2.Controls.OfType(Of TextBox)()

            AddHandler txt.Enter, AddressOf TextBoxes_Enter
            AddHandler txt.Leave, AddressOf TextBoxes_Leave

        Next
        For Each txt As TextBox In Me.Controls.OfType(Of TextBox)()

            AddHandler txt.Enter, AddressOf TextBoxes_Enter
            AddHandler txt.Leave, AddressOf TextBoxes_Leave

        Next
        ' The partner list sits at a fixed point, while the account list is placed one pixel under
        ' TextBox1 so it reads as a drop-down. The TextChanged handlers bring each list to the
        ' front.
        DataGridView3.Location = New Point(0, 164)
        DataGridView5.Location = New Point(TextBox1.Left, TextBox1.Top + TextBox1.Height + 1)

        ' This overrides the visibility chosen above: the partner group shows only for ANALITIKA
        ' values other than 0, 2 and 3, which in practice means 1, the only partner mode
        ' PripremiPrivremenu builds SQL for.
        If ANALITIKA = 0 Or ANALITIKA = 2 Or ANALITIKA = 3 Then
            GroupBox2.Visible = False
        Else
            GroupBox2.Visible = True
        End If

        ' FIRMA_IMA_PJ 0 hides the unit picker. Any other value loads this company's rows from
        ' poslovnejedinice in the main database, ordered by naziv.
        If FIRMA_IMA_PJ = 0 Then
            Label4.Visible = False
            ComboBox1.Visible = False
        Else
            Dim DBE As New DAO.DBEngine
            Dim BAZA As DAO.Database
            BAZA = DBE.OpenDatabase(PATH_GLAVNA_BAZA)
            Dim REC As DAO.Recordset
            REC = BAZA.OpenRecordset("select * from poslovnejedinice " &
                                  "where jibfirme = '" & FIRMA_SIFRA & "' order by naziv")

            If REC.RecordCount > 0 Then
                ' A nonzero FIRMA_IMA_PJ is normalised to 1 when the company has at least one unit
                ' row.
                FIRMA_IMA_PJ = 1
                Label3.Visible = True
                ComboBox1.Visible = True
                While REC.EOF = False
                    ' Each item is Fields(2), then " - ", then Fields(3).
                    ' ComboBox1_SelectedIndexChanged cuts this text by position, so Fields(2) must
                    ' be exactly 13 characters long for the name to start at character 17.
                    ComboBox1.Items.Add(REC.Fields(2).Value & " - " & REC.Fields(3).Value)
                    REC.MoveNext()
                End While
            Else
                Label3.Visible = False
                ComboBox1.Visible = False
            End If
            GroupBox1.Enabled = True
            BAZA.Close()
            ' Label4 and ComboBox1 are made visible at the end whatever the record count was; only
            ' Label3 follows the count.
            Label4.Visible = True
            ComboBox1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the index to the main form's unit combo so the choice survives between forms. At -1
    ''' the handler returns early and leaves the PJ_* values as they are.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        frmMain.ComboBox3.SelectedIndex = ComboBox1.SelectedIndex
        If ComboBox1.SelectedIndex = -1 Then
            Exit Sub
        Else
            Dim Ln As Long
            ' The unit code is the first 13 characters and the name starts after the 3-character "
            ' - ", at position 17. For a 22-character item made of 13 "x" characters, " - " and
            ' "Unit A", Ln is 22-16 = 6, and Mid(text, 17, 6) gives "Unit A".
            Ln = Len(ComboBox1.Text) - 16
            PJ_SIFRA = ComboBox1.Text.Substring(0, 13)
            PJ_NAZIV = Mid(ComboBox1.Text, 17, Ln)
            Dim DBE As New DAO.DBEngine
            Dim BAZA As DAO.Database
            BAZA = DBE.OpenDatabase(PATH_GLAVNA_BAZA)
            Dim REC As DAO.Recordset
            REC = BAZA.OpenRecordset("select * from poslovnejedinice " &
                                  "where jibfirme = '" & FIRMA_SIFRA & "' and jib = '" & PJ_SIFRA & "'")

            ' Reads the unit row by its code: field 5 becomes PJ_MJESTO, field 6 PJ_ENTITET and
            ' field 2 PJ_JIB. PJ_PDV and PJ_TIP_PART come from company settings instead, because
            ' this query returns no such data.
            PJ_MJESTO = REC.Fields(5).Value

            If FIRMA_PDV_OBVEZNIK = 1 Then
                PJ_TIP_PART = "0 - Registrovani PDV obveznik"
            Else
                PJ_TIP_PART = "1 - Firma koja nije obveznik PDV"
            End If

            PJ_ENTITET = REC.Fields(6).Value
            PJ_JIB = REC.Fields(2).Value
            PJ_PDV = FIRMA_PDV
            REC.Close()
            BAZA.Close()
            TextBox1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the partner list after each keystroke in TextBox4. A row matches when its sifra,
    ''' jib, pdv or mjesto starts with the typed text, or when its naziv contains it anywhere.
    ''' Typing "12" therefore finds codes starting with 12 and also names containing 12. With empty
    ''' text every length-0 prefix matches, so all rows with non-null values come back.
    ''' </summary>
    Private Sub FILTER(Rijec As String)

        Dim Br As Integer
        Br = Len(Rijec)
        ' Doubling single quotes keeps the user's text inside the SQL string literal.
        Dim RijecSql As String = Replace(Rijec, "'", "''")

        Dim SQL, ConnectionString As String
        ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PARTNERI_A
        SQL = "SELECT * FROM partneri WHERE LEFT(sifra,'" & Br & "') = '" & RijecSql & "' or  naziv like '%" & RijecSql & "%' or LEFT(jib,'" & Br & "') = '" & RijecSql & "' or LEFT(pdv,'" & Br & "') = '" & RijecSql & "' or LEFT(mjesto,'" & Br & "') = '" & RijecSql & "'  order BY naziv"


        Dim conn As New OleDb.OleDbConnection(ConnectionString)
        Dim ds As New DataSet()
        Dim ada As New OleDb.OleDbDataAdapter(SQL, conn)

        conn.Open()

        ada.Fill(ds, "partneri")

        DataGridView3.DataSource = ds.Tables("partneri")
        conn.Close()

        ' The indexed access below needs partneri to have at least 13 columns. Only columns 1, 2,
        ' 5, 9 and 10 stay visible. PostavkePartnerske reads these same column positions, so
        ' changing the table's column order would break both.
        For i = 11 To DataGridView3.Columns.Count - 1
            DataGridView3.Columns(i).Visible = False
        Next

        DataGridView3.Columns(0).Visible = False
        DataGridView3.Columns(1).HeaderText = "Sifra"
        DataGridView3.Columns(2).HeaderText = "Naziv"
        DataGridView3.Columns(3).Visible = False
        DataGridView3.Columns(4).Visible = False
        DataGridView3.Columns(5).HeaderText = "Mjesto"
        DataGridView3.Columns(6).Visible = False
        DataGridView3.Columns(7).Visible = False
        DataGridView3.Columns(8).Visible = False
        DataGridView3.Columns(9).HeaderText = "JIB broj"
        DataGridView3.Columns(10).HeaderText = "PDV broj"
        DataGridView3.Columns(11).Visible = False
        DataGridView3.Columns(12).Visible = False
        ' Saved widths are applied after binding because each new DataSource rebuilds the columns
        ' with default widths.
        SirineKolonaDG3()
        ' The list is shown only when the first row has a non-empty code. On Error Resume Next
        ' stays active for the rest of the procedure, so any error after it is skipped silently.
        If DataGridView3.Rows.Count > 0 Then
            On Error Resume Next
            If Convert.ToString(DataGridView3.Rows(0).Cells(1).Value) <> "" Then
                DataGridView3.Visible = True
            Else
                DataGridView3.Visible = False
            End If
        Else
            DataGridView3.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Applies the widths saved by frmKartice_FormClosing. A missing or non-numeric entry gives Val
    ''' 0, which keeps the grid's default width.
    ''' </summary>
    Private Sub SirineKolonaDG3()
        Dim INI As New IniFile(appPath & "\quaviria.ini")
        Dim i As Integer
        For i = 1 To DataGridView3.Columns.Count - 1
            If Val(INI.GetINISetting("KARTICEDATAGRID3", Str(i))) <> 0 Then
                DataGridView3.Columns(i).Width = Val(INI.GetINISetting("KARTICEDATAGRID3", Str(i)))
            End If
        Next
    End Sub
    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        PostavkePartnerske()
    End Sub
    ''' <summary>
    ''' Copies the current row of the partner list into the PARTNER_* globals and the visible
    ''' fields. Cells 1, 2, 5, 8, 6, 9 and 10 are the same partneri positions NadjiPartnera reads as
    ''' Fields, so both paths fill the globals the same way. It needs a CurrentRow, which a click or
    ''' Enter in a filled grid provides.
    ''' </summary>
    Private Sub PostavkePartnerske()
        PARTNER_SIFRA = DataGridView3.CurrentRow.Cells(1).Value.ToString
        PARTNER_NAZIV = DataGridView3.CurrentRow.Cells(2).Value.ToString
        PARTNER_MJESTO = DataGridView3.CurrentRow.Cells(5).Value.ToString
        PARTNER_TIP = DataGridView3.CurrentRow.Cells(8).Value.ToString
        PARTNER_ENTITET = DataGridView3.CurrentRow.Cells(6).Value.ToString
        PARTNER_JIB = DataGridView3.CurrentRow.Cells(9).Value.ToString
        PARTNER_PDV = DataGridView3.CurrentRow.Cells(10).Value.ToString
        TextBox4.Text = PARTNER_SIFRA
        TextBox3.Text = PARTNER_NAZIV
        Label7.Text = PARTNER_MJESTO
        Label8.Text = PARTNER_ENTITET
        Label9.Text = PARTNER_TIP
        DataGridView3.Visible = False
        DateTimePicker1.Focus()
    End Sub

    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick
    End Sub

    Private Sub DataGridView3_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView3.KeyDown

        ' Enter picks the highlighted partner the same way a click does, and Escape returns to the
        ' code box without picking.
        If e.KeyCode = Keys.Enter Then
            PostavkePartnerske()
        End If
        If e.KeyCode = Keys.Escape Then
            TextBox4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter looks the partner up by exact code, Down moves into the list so the arrow keys can
    ''' pick, and Escape clears the visible partner and every PARTNER_* global.
    ''' </summary>
    Private Sub TextBox4_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox4.KeyDown

        If e.KeyCode = Keys.Enter Then
            NadjiPartnera(TextBox4.Text)
            ' NadjiPartnera rewrites TextBox4, and that change reruns FILTER, which can show the
            ' list again; hiding it here keeps it closed after an exact match.
            DataGridView3.Visible = False
        End If
        If e.KeyCode = Keys.Down Then
            DataGridView3.Focus()
        End If

        If e.KeyCode = Keys.Escape Then
            DataGridView3.Visible = False
            TextBox4.Text = ""
            TextBox3.Text = ""
            Label7.Text = ""
            Label8.Text = ""
            Label9.Text = ""
            PARTNER_SIFRA = ""
            PARTNER_NAZIV = ""
            PARTNER_MJESTO = ""
            PARTNER_TIP = ""
            PARTNER_ENTITET = ""
            PARTNER_JIB = ""
            PARTNER_PDV = ""
            Exit Sub

        End If
    End Sub
    ''' <summary>
    ''' Finds a partner by exact sifra in partneri, with quotes doubled. If no row matches it shows
    ''' a message and returns focus to the code box. Otherwise it fills the PARTNER_* globals from
    ''' field positions 1, 2, 5, 8, 6, 9 and 10 of the first row and moves on to the start date. It
    ''' is also called from the partner-balance list with the code in that list's first column.
    ''' </summary>
    Private Sub NadjiPartnera(Sifra As String)
        Dim DBE As New DAO.DBEngine
        Dim BAZA As DAO.Database
        Dim PartneriFoxpro As String
        Dim REC As DAO.Recordset
        BAZA = DBE.OpenDatabase(PARTNERI_A)
        PartneriFoxpro = "SELECT * FROM partneri WHERE sifra= '" & Replace(Sifra, "'", "''") & "'"
        REC = BAZA.OpenRecordset(PartneriFoxpro)
        If REC.RecordCount = 0 Then
            REC.Close()
            BAZA.Close()
            MsgBox("Ne postoji partner sa takvom sifrom")
            TextBox4.Focus()
            Exit Sub
        End If
        If REC.RecordCount > 0 Then
            PARTNER_SIFRA = REC.Fields(1).Value
            PARTNER_NAZIV = REC.Fields(2).Value
            PARTNER_MJESTO = REC.Fields(5).Value
            PARTNER_TIP = REC.Fields(8).Value
            PARTNER_ENTITET = REC.Fields(6).Value
            PARTNER_JIB = REC.Fields(9).Value
            PARTNER_PDV = REC.Fields(10).Value
            REC.Close()
            BAZA.Close()
            TextBox4.Text = PARTNER_SIFRA
            TextBox3.Text = PARTNER_NAZIV
            Label7.Text = PARTNER_MJESTO
            Label8.Text = PARTNER_ENTITET
            Label9.Text = PARTNER_TIP
            DataGridView3.Visible = False
            DateTimePicker1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Each change queries the partner file again, so every keystroke costs a database round trip.
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        FILTER(TextBox4.Text)
        DataGridView3.BringToFront()
    End Sub

    ''' <summary>
    ''' Account lookup for TextBox1: a row matches when konto or nazivkonta starts with the typed
    ''' text. Rows with an empty konto are left out, and the list is ordered by konto. Typing "20"
    ''' lists 20, 200 and 2010 alike; with empty text the list is hidden instead of showing every
    ''' account.
    ''' </summary>
    Private Sub FILTERKONTO(RijecKonto As String)
        If RijecKonto = "" Then
            DataGridView5.Visible = False
            Exit Sub
        End If
        Dim Br As Integer
        Br = Len(RijecKonto)
        If Br = 0 Then Exit Sub
        Dim RijecKontoSql As String = Replace(RijecKonto, "'", "''")
        Dim SQL, ConnectionString As String
        ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & KONTA_A
        SQL = "SELECT * FROM kontniplan WHERE (LEFT(konto,'" & Br & "') = '" & RijecKontoSql & "' or  LEFT(nazivkonta,'" & Br & "') = '" & RijecKontoSql & "') and konto <> '' order BY konto"

        Dim conn As New OleDb.OleDbConnection(ConnectionString)
        Dim ds As New DataSet()
        Dim ada As New OleDb.OleDbDataAdapter(SQL, conn)

        conn.Open()

        ada.Fill(ds, "kontniplan")

        DataGridView5.DataSource = ds.Tables("kontniplan")
        conn.Close()

        ' Only konto (column 0) and its name (column 1) stay visible, so kontniplan must have at
        ' least five columns for these indexes.
        DataGridView5.Columns(3).Visible = False
        DataGridView5.Columns(4).Visible = False
        DataGridView5.Columns(0).HeaderText = "KONTO"
        DataGridView5.Columns(1).HeaderText = "Naziv konta"
        DataGridView5.Columns(2).Visible = False


        SirineKolonaDG5()
        If DataGridView5.Rows.Count > 0 Then
            On Error Resume Next
            If Convert.ToString(DataGridView5.Rows(0).Cells(1).Value) <> "" Then
                DataGridView5.Visible = True
            Else
                DataGridView5.Visible = False
            End If
        Else
            DataGridView5.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Writing the account into TextBox1 fires TextChanged and FILTERKONTO, which reopens the list
    ''' with the account and its sub-accounts; the Visible = False at the end of this handler closes
    ''' it again. Focus then moves to the partner code when the partner group is shown, otherwise to
    ''' the start date.
    ''' </summary>
    Private Sub DataGridView5_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick

        TextBox1.Text = DataGridView5.CurrentRow.Cells(0).Value
        TextBox2.Text = DataGridView5.CurrentRow.Cells(1).Value

        If GroupBox2.Visible = True Then
            TextBox4.Focus()
        Else

            DateTimePicker1.Focus()
        End If

        DataGridView5.Visible = False
    End Sub
    ''' <summary>
    ''' Enter on the list picks the row exactly as a click does, with the same list reopening and
    ''' closing afterwards.
    ''' </summary>
    Private Sub DataGridView5_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView5.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox1.Text = DataGridView5.CurrentRow.Cells(0).Value
            TextBox2.Text = DataGridView5.CurrentRow.Cells(1).Value
            If GroupBox2.Visible = True Then
                TextBox4.Focus()
            Else

                DateTimePicker1.Focus()
            End If

            DataGridView5.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Like SirineKolonaDG3, but starts at column 0, matching the loop in frmKartice_FormClosing
    ''' that saves these widths.
    ''' </summary>
    Private Sub SirineKolonaDG5()
        Dim INI As New IniFile(appPath & "\quaviria.ini")
        Dim i As Integer
        For i = 0 To DataGridView5.Columns.Count - 1
            If Val(INI.GetINISetting("KARTICEDATAGRID5", Str(i))) <> 0 Then
                DataGridView5.Columns(i).Width = Val(INI.GetINISetting("KARTICEDATAGRID5", Str(i)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Enter looks the account up by its exact value, Down moves into the list, and Escape clears
    ''' the account and its name.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown

        If e.KeyCode = Keys.Enter Then
            NadjiKonto(TextBox1.Text)
            ' NadjiKonto writes TextBox1, which refilters and can reopen the list, so the list is
            ' hidden again after the lookup.
            DataGridView5.Visible = False
        End If
        If e.KeyCode = Keys.Down Then
            DataGridView5.Focus()
        End If

        If e.KeyCode = Keys.Escape Then
            DataGridView5.Visible = False
            TextBox1.Text = ""
            TextBox2.Text = ""
            Exit Sub
        End If
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

        FILTERKONTO(TextBox1.Text)
        DataGridView5.BringToFront()
    End Sub
    ''' <summary>
    ''' Every exact lookup first checks RadioButton1, which resets the date column and sort order
    ''' that PripremiPrivremenu later uses to datumknjizenja. When the account exists, its stored
    ''' konto and name replace what was typed, and focus moves to the partner code or the start
    ''' date.
    ''' </summary>
    Private Sub NadjiKonto(Konto As String)
        RadioButton1.Checked = True
        Dim DBE As New DAO.DBEngine
        Dim BAZA As DAO.Database
        Dim KontniPlanFoxpro As String
        Dim REC As DAO.Recordset
        BAZA = DBE.OpenDatabase(KONTA_A)
        KontniPlanFoxpro = "SELECT * FROM kontniplan WHERE konto= '" & Replace(Konto, "'", "''") & "'"
        REC = BAZA.OpenRecordset(KontniPlanFoxpro)
        If REC.RecordCount = 0 Then
            REC.Close()
            BAZA.Close()
            MsgBox("Ne postoji takav konto")
            TextBox1.Focus()
            Exit Sub
        End If
        If REC.RecordCount > 0 Then
            TextBox1.Text = REC.Fields(0).Value
            TextBox2.Text = REC.Fields(1).Value
            REC.Close()
            BAZA.Close()
            DataGridView5.Visible = False
            If GroupBox2.Visible = False Then
                DateTimePicker1.Focus()
            Else
                TextBox4.Focus()
            End If
        End If
    End Sub
    Private Sub DataGridView5_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellContentClick
    End Sub

    Private Sub DataGridView5_ColumnDataPropertyNameChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DataGridView5.ColumnDataPropertyNameChanged


    End Sub

    ''' <summary>
    ''' Shared Enter/Leave pair hooked in Load: the focused text box turns yellow and turns back to
    ''' white when focus leaves.
    ''' </summary>
    Private Sub TextBoxes_Enter(sender As Object, e As EventArgs)
        CType(sender, TextBox).BackColor = Color.Yellow
    End Sub

    Private Sub TextBoxes_Leave(sender As Object, e As EventArgs)
        CType(sender, TextBox).BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Builds the single-card query and passes it to PripremaZaStampu. RadioButton1 to RadioButton3
    ''' each choose both the date column and the sort order, while RadioButton4 to RadioButton6
    ''' choose only the sort order. The SQL is then picked by five choices: an account starting with
    ''' "47" or not, tax period or date range, ANALITIKA 0 or 1, exact account (CheckBox1) or
    ''' prefix, and with or without a unit code.
    ''' </summary>
    Private Sub PripremiPrivremenu()
        Dim KoloneDatuma As String = ""
        If RadioButton1.Checked = True Then
            KoloneDatuma = "datumknjizenja"
        End If
        If RadioButton2.Checked = True Then
            KoloneDatuma = "datumdokumenta"
        End If
        If RadioButton3.Checked = True Then
            KoloneDatuma = "datumprijema"
        End If
        If PO_PORESKOM_PERODU = True Then
            KoloneDatuma = "epdvporeski"
        End If
        Dim SortList As String = ""
        If RadioButton1.Checked = True Then
            SortList = "order by val(brojnaloga), datumknjizenja, val(brojdok)"
        End If
        If RadioButton2.Checked = True Then
            SortList = "order by datumdokumenta,  val(brojdok), tipdok"
        End If
        If RadioButton3.Checked = True Then
            SortList = "order by val(brojnaloga), datumprijema"
        End If
        If RadioButton4.Checked = True Then
            SortList = "order by val(kuf)"
        End If
        If RadioButton5.Checked = True Then
            SortList = "order by val(brojnaloga), ID"
        End If
        If RadioButton6.Checked = True Then
            SortList = "order by val(brojnaloga), val(brojdok)"
        End If

        ProgressBar1.Visible = True

        Dim Sql As String = ""
        ' Both ends of the range become yyMMdd integers: 15.03.2023 gives "230315", which becomes
        ' 230315. The query builds the same number from the stored text date, so whole dates
        ' compare in order within one century.
        Dim DatumOd As Integer = Val(Format(DateTimePicker1.Value, "yyMMdd"))

        Dim DatumDo As Integer = Val(Format(DateTimePicker2.Value, "yyMMdd"))
        Dim DatumOd1 As Date = DateTimePicker1.Value.Date
        Dim DatumDo1 As Date = DateTimePicker2.Value.Date
        Dim DuzinaKonta As Integer
        ' In prefix mode the length of the typed account limits left(konto, n): "202" gives
        ' left(konto, 3) = '202', which takes in 2020, 2021 and the other sub-accounts.
        DuzinaKonta = Len(TextBox1.Text)
        Dim KontoSql As String = Replace(TextBox1.Text, "'", "''")
        Dim PartnerSql As String = Replace(TextBox4.Text, "'", "''")
        Dim PjSql As String = Replace(PJ_SIFRA, "'", "''")

        ' For accounts starting with "47" every variant also requires duguje <> potrazuje, so
        ' lines whose debit equals their credit, including all-zero lines, are left off the card.
        If Strings.Left(TextBox1.Text, 2) = "47" Then
            If PO_PORESKOM_PERODU = True Then
                Dim PoreskiPeriod As String
                ' In tax-period mode the rows are chosen by epdvporeski equal to the combo text,
                ' for example "02-23"; the date pickers are not used.
                PoreskiPeriod = Replace(ComboBox3.Text, "'", "''")
                If ANALITIKA = 0 Then

                    If CheckBox1.Checked = True Then

                        If PJ_SIFRA <> "" Then
                            ' Each variant applies its unit filter through SIFRAPJ only when a
                            ' unit was picked in ComboBox1, which set PJ_SIFRA.
                            Sql = "select * from dnevnik where duguje <> potrazuje and SIFRAPJ = '" & PjSql & "' and konto = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "Select * from dnevnik where duguje <> potrazuje and konto = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where duguje <> potrazuje and konto = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList

                            End If

                        End If
                    Else

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where duguje <> potrazuje and SIFRAPJ = '" & PjSql & "' and left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where duguje <> potrazuje and left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and  epdvporeski = '" & PoreskiPeriod & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where duguje <> potrazuje and left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and  epdvporeski = '" & PoreskiPeriod & "' " & SortList

                            End If

                        End If

                    End If

                End If

                If ANALITIKA = 1 Then

                    If CheckBox1.Checked = True Then

                        If PJ_SIFRA <> "" Then
                            ' ANALITIKA 1 adds PARTNERSIFRA equal to the code in TextBox4, so the
                            ' card covers one partner; the code must match exactly, and an empty
                            ' box matches only rows whose partner code is empty.
                            Sql = "select * from dnevnik where PARTNERSIFRA = '" & PartnerSql & "' AND SIFRAPJ = '" & PjSql & "' and duguje <> potrazuje and  konto  = '" & KontoSql & "'  and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' and duguje <> potrazuje and konto  = '" & KontoSql & "' and  epdvporeski = " & "'" & PoreskiPeriod & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' and duguje <> potrazuje and konto  = '" & KontoSql & "' and   epdvporeski = '" & PoreskiPeriod & "' " & SortList

                            End If

                        End If
                    Else

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where PARTNERSIFRA = '" & PartnerSql & "' AND SIFRAPJ = '" & PjSql & "' and duguje <> potrazuje and left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "'  and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' and duguje <> potrazuje and left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "'  and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' and duguje <> potrazuje and left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList

                            End If

                        End If

                    End If

                End If
            Else
                If ANALITIKA = 0 Then

                    If CheckBox1.Checked = True Then

                        If PJ_SIFRA <> "" Then
                            ' The date test rebuilds yyMMdd from a dd.MM.yyyy text column: for
                            ' "15.03.2023", mid(col,9,2) is "23", mid(col,4,2) is "03" and
                            ' left(col,2) is "15", which gives 230315. It is then checked against
                            ' DatumOd and DatumDo, both placed into the SQL as quoted literals.
                            Sql = "select * from dnevnik where duguje <> potrazuje and SIFRAPJ = '" & PjSql & "' and konto = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "Select * from dnevnik where duguje <> potrazuje and  konto = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where duguje <> potrazuje and konto = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList

                            End If

                        End If
                    Else

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where duguje <> potrazuje and SIFRAPJ = '" & PjSql & "' and left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where duguje <> potrazuje and left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where duguje <> potrazuje and left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList

                            End If

                        End If

                    End If

                End If

                If ANALITIKA = 1 Then

                    If CheckBox1.Checked = True Then

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where PARTNERSIFRA = '" & PartnerSql & "' AND SIFRAPJ = '" & PjSql & "' and duguje <> potrazuje and  konto  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' and duguje <> potrazuje and konto  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' and duguje <> potrazuje and konto  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList

                            End If

                        End If
                    Else

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where PARTNERSIFRA = '" & PartnerSql & "' AND SIFRAPJ = '" & PjSql & "' and duguje <> potrazuje and left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' and duguje <> potrazuje and left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "'  and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' and duguje <> potrazuje and left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList

                            End If

                        End If

                    End If

                End If

            End If
        Else
            If PO_PORESKOM_PERODU = True Then
                Dim PoreskiPeriod As String
                PoreskiPeriod = Replace(ComboBox3.Text, "'", "''")
                If ANALITIKA = 0 Then

                    If CheckBox1.Checked = True Then

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where SIFRAPJ = '" & PjSql & "' and konto = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "Select * from dnevnik where konto = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where konto = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList

                            End If

                        End If
                    Else

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where SIFRAPJ = '" & PjSql & "' and left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and  epdvporeski = '" & PoreskiPeriod & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and  epdvporeski = '" & PoreskiPeriod & "' " & SortList

                            End If

                        End If

                    End If

                End If

                If ANALITIKA = 1 Then

                    If CheckBox1.Checked = True Then

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where PARTNERSIFRA = '" & PartnerSql & "' AND SIFRAPJ = '" & PjSql & "' and  konto  = '" & KontoSql & "'  and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' AND   konto  = '" & KontoSql & "' and  epdvporeski = '" & PoreskiPeriod & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' AND   konto  = '" & KontoSql & "' and   epdvporeski = '" & PoreskiPeriod & "' " & SortList

                            End If

                        End If
                    Else

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where PARTNERSIFRA = '" & PartnerSql & "' AND SIFRAPJ = '" & PjSql & "' and  left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "'  and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' AND   left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "'  and epdvporeski = '" & PoreskiPeriod & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' AND   left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "' and epdvporeski = '" & PoreskiPeriod & "' " & SortList

                            End If

                        End If

                    End If

                End If
            Else
                If ANALITIKA = 0 Then

                    If CheckBox1.Checked = True Then

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where SIFRAPJ = '" & PjSql & "' and konto = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "Select * from dnevnik where konto = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where konto = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList

                            End If

                        End If
                    Else

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where SIFRAPJ = '" & PjSql & "' and left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where left(konto, " & DuzinaKonta & ") = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList

                            End If

                        End If

                    End If

                End If

                If ANALITIKA = 1 Then

                    If CheckBox1.Checked = True Then

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where PARTNERSIFRA = '" & PartnerSql & "' AND SIFRAPJ = '" & PjSql & "' and  konto  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' AND   konto  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' AND   konto  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList

                            End If

                        End If
                    Else

                        If PJ_SIFRA <> "" Then
                            Sql = "select * from dnevnik where PARTNERSIFRA = '" & PartnerSql & "' AND SIFRAPJ = '" & PjSql & "' and  left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                        Else
                            If Strings.Left(TextBox1.Text, 2) = "43" Then
                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' AND   left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList
                            Else

                                Sql = "select * from dnevnik where  PARTNERSIFRA = '" & PartnerSql & "' AND   left(konto, " & DuzinaKonta & ")  = '" & KontoSql & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= '" & DatumOd & "' and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <=  '" & DatumDo & "' " & SortList

                            End If

                        End If

                    End If

                End If

            End If
        End If

        ' ANALITIKA 2 and 3 replace whatever Sql was built above with per-partner totals for the exact
        ' account; dates, unit and partner fields play no part.
        If ANALITIKA = 2 Or ANALITIKA = 3 Then
            ' In ANALITIKA 2 and 3 each output row is one combination of partner code, name,
            ' place, account and saldo, with debit and credit sums. Rows that differ only in saldo
            ' therefore come out as separate lines.
            Sql = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.konto, dnevnik.saldo, Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje] FROM dnevnik GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.konto, dnevnik.saldo HAVING (((dnevnik.konto)='" & KontoSql & "')) ORDER BY dnevnik.partnernaziv"
        End If
        ' PripremaZaStampu gets the finished SQL. Button1_Click and Button2_Click then wait in a
        ' DoEvents loop until STAMPA_PRIPREMLJENA is 1.
        PripremaZaStampu(Sql)


    End Sub
    ''' <summary>
    ''' CheckBox2 unchecked prints the single card for the chosen account; checked prints all cards
    ''' through StampajSinteticke in ANALITIKA 0 or StampajAnaliticke otherwise. After the data is
    ''' ready it opens a new maximised frmStampanje inside frmMain, and closes this form when
    ''' GASENJE_PROZORA_KARTICE is 0.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If CheckBox2.Checked = False Then
            ' KARTICE_DOB is 1 when the account shares its first two characters with
            ' KONTO_DOBAVLJACI. Button2_Click uses the same test to pick repKarticedob over
            ' repKartice.
            If Strings.Left(TextBox1.Text, 2) = Strings.Left(KONTO_DOBAVLJACI, 2) Then
                KARTICE_DOB = 1
            Else
                KARTICE_DOB = 0
            End If
            PRIKAZ_PDF = 0
            ' Closes the default frmStampanje instance, so any earlier preview is gone before the
            ' new one opens below.
            frmStampanje.Close()

            ProgressBar1.Visible = True
            ' The KARTICA_* values are the header texts for the report. Dates are written as
            ' dd.MM.yyyy, and the partner text is "code - name", which becomes " - " when both
            ' boxes are empty.
            KARTICA_KONTO = TextBox1.Text
            KARTICA_KONTO_NAZIV = TextBox2.Text
            KARTICA_OD = Format(DateTimePicker1.Value, "dd.MM.yyyy")
            KARTICA_DO = Format(DateTimePicker2.Value, "dd.MM.yyyy")
            KARTICA_PARTNER = TextBox4.Text & " - " & TextBox3.Text
            ' PripremiPrivremenu reads the global, so the checkbox state must be copied before the
            ' call.
            PO_PORESKOM_PERODU = CheckBox3.Checked
            PripremiPrivremenu()
        Else
            If ANALITIKA = 0 Then

                StampajSinteticke()
            Else
                StampajAnaliticke()
            End If
            AKTIVAN_DOKUMENT = "SVEKARTICE"
        End If
        ' Do...Loop Until runs DoEvents at least once and keeps the UI responsive until the flag
        ' turns 1. In the all-cards path the flag is set at the end of StampajSinteticke or
        ' StampajAnaliticke.
        Do
            Application.DoEvents()

        Loop Until STAMPA_PRIPREMLJENA = 1

        Dim frmStamp As New frmStampanje
        frmStamp.MdiParent = frmMain
        frmStamp.WindowState = FormWindowState.Maximized
        frmStamp.Show()

        If GASENJE_PROZORA_KARTICE = 0 Then
            Me.Close()
        End If
        Button3.Text = "Zatvori"
        ProgressBar1.Visible = False
        ' Resets tax-period mode so the next run starts from date-range mode unless CheckBox3 is
        ' read again.
        PO_PORESKOM_PERODU = False

    End Sub
    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Closing through this button also clears the tax-period flag, which other code sharing the
    ''' global would otherwise still see.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        PO_PORESKOM_PERODU = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' All-cards output per account and partner. It empties svekartice in the temp database, groups
    ''' the year's journal by account and partner for the chosen dates, and writes a text card for
    ''' each group: header lines, the partner's items, a total line and a balance line. Only
    ''' accounts whose first four characters equal one of the eight configured KONTO_* codes count,
    ''' and only groups whose code, name, place and PDV fields are all non-empty are printed.
    ''' </summary>
    Private Sub StampajAnaliticke()

        ProgressBar1.Visible = True

        Dim DBE As New DAO.DBEngine
        Dim BAZA, BAZAtemp As DAO.Database
        Dim REC, RecStavke, RECTemp As DAO.Recordset

        ' The temp database is named after company and year, for example
        ' appPath\FIRMA_SIFRA_POSLOVNA_GODINA_knjizenjaTMP.mdb with the values filled in. Clearing
        ' svekartice first stops lines from an earlier run from mixing into this one.
        BAZAtemp = DBE.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb")
        BAZAtemp.Execute("delete * from svekartice")
        RECTemp = BAZAtemp.OpenRecordset("svekartice")

        BAZA = DBE.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        ' One date condition serves both the grouping query and every item query, so the totals
        ' and the listed items always cover the same dates. Its pOd and pDo parameters exist only
        ' in queries opened through OtvoriZaPeriod.
        Dim UvjetDatuma As String = UvjetZaPeriod()
        '29.01.2013 Dodao konta za potrošače u BD i FBiH
        REC = OtvoriZaPeriod(BAZA, "SELECT DISTINCTROW dnevnik.konto, dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partnerpdv, Sum(dnevnik.duguje) AS SumOfduguje, Sum(dnevnik.potrazuje) AS SumOfpotrazuje, [SumOfduguje]-[SumOfpotrazuje] AS Expr1" & vbCrLf &
            "FROM dnevnik" & vbCrLf &
            "WHERE (left(dnevnik.konto,4) = '" & KONTO_KUPCI & "' or left(dnevnik.konto,4) = '" & KONTO_KUPCI_BD & "' or left(dnevnik.konto,4) = '" & KONTO_KUPCI_FBIH & "' or left(dnevnik.konto,4) = '" & KONTO_KUPCI_IZVOZ & "' " &
            " or left(dnevnik.konto,4) = '" & KONTO_DOBAVLJACI & "' or left(dnevnik.konto,4) = '" & KONTO_DOBAVLJACI_FBIH & "' " &
            " or left(dnevnik.konto,4) = '" & KONTO_DOBAVLJACI_BD & "' or left(dnevnik.konto,4) = '" & KONTO_DOBAVLJACI_UVOZ & "') and " & UvjetDatuma & vbCrLf &
            "GROUP BY  dnevnik.konto, dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partnerpdv" & vbCrLf &
            "HAVING (((dnevnik.partnersifra)<>'') AND ((dnevnik.partnernaziv)<>'') AND ((dnevnik.partnermjesto)<>'') AND ((dnevnik.partnerpdv)<>''))" & vbCrLf & "")

        ' Every output line is built to 76 characters. Razmak is an empty left margin, Iskljucivo
        ' a row of 76 "=" used between cards, and PrijelomNaloga a row of 76 "-" around the items.
        Dim Razmak As String = ""
        Dim Iskljucivo As String = ""
        Dim NazivKolona As String
        Dim PrijelomNaloga As String
        For i = 1 To 76
            Iskljucivo = Iskljucivo + "="
        Next

        NazivKolona = "NALOG OPIS               BROJ DOKUMENTA   DATUM           DUGUJE   POTRAŽUJE"
        PrijelomNaloga = ""
        For i = 1 To 76
            PrijelomNaloga = PrijelomNaloga + "-"
        Next

        ' Each AddNew/Update pair stores one text line in Fields(1) of svekartice; the order of
        ' the inserts is the order of the printed lines. Update(1, 0) is the ordinary DAO save of
        ' the new record.
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & FIRMA_NAZIV
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & FIRMA_ADRESA
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & FIRMA_MJESTO
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & "JIB: " & FIRMA_JIB
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & "PDV: " & FIRMA_PDV
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & "ANALITIČKE KARTICE: Za period od: " & DateTimePicker1.Value & " do " & DateTimePicker2.Value
        RECTemp.Update(1, 0)


        ' Grouped fields: 0 konto, 1 partner code, 2 name, 3 place, 4 PDV, 5 debit sum, 6 credit
        ' sum, 7 debit minus credit.
        While REC.EOF = False
            System.Windows.Forms.Application.DoEvents()

            Dim TekuciKonto, TekuciPartner As String
            TekuciKonto = REC.Fields(0).Value
            TekuciPartner = REC.Fields(1).Value

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Razmak
            RECTemp.Update(1, 0)

            ' An account heading of up to 76 characters takes one line. A longer one is split into
            ' its first 76 characters and the rest from character 77, so a 90-character heading
            ' becomes 76 plus 14.
            If Len(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & modBilans.NazivKonta(REC.Fields(0).Value)) <= 76 Then

                RECTemp.AddNew()
                RECTemp.Fields(1).Value = Razmak & "KONTO: " & REC.Fields(0).Value & "  " & NazivKonta(REC.Fields(0).Value)
                RECTemp.Update(1, 0)
            End If

            If Len(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & modBilans.NazivKonta(REC.Fields(0).Value)) > 76 Then

                RECTemp.AddNew()
                RECTemp.Fields(1).Value = Strings.Left(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & NazivKonta(REC.Fields(0).Value), 76)
                RECTemp.Update(1, 0)
                RECTemp.AddNew()
                RECTemp.Fields(1).Value = Mid(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & NazivKonta(REC.Fields(0).Value), 77, Len(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & NazivKonta(REC.Fields(0).Value)))
                RECTemp.Update(1, 0)

            End If
            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Razmak & "PARTNER: " & REC.Fields(1).Value & " ," & REC.Fields(2).Value & " ," & REC.Fields(3).Value
            RECTemp.Update(1, 0)
            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Razmak
            RECTemp.Update(1, 0)
            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Iskljucivo
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = NazivKolona
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = PrijelomNaloga
            RECTemp.Update(1, 0)

            ' Fills a single space into every null nazivdok in the year's journal itself, and does
            ' so once per group. The item line passes that field through Strings.Left, and a null
            ' field value cannot be converted to a String.
            BAZA.Execute("update dnevnik set nazivdok = ' ' where isnull(nazivdok)")
            RecStavke = OtvoriZaPeriod(BAZA, "SELECT dnevnik.brojnaloga, dnevnik.NazivDok, dnevnik.Brojdok, dnevnik.datumdokumenta, dnevnik.konto, dnevnik.duguje, dnevnik.potrazuje, dnevnik.saldo" & vbCrLf &
                "FROM dnevnik" & vbCrLf &
                "WHERE (((dnevnik.konto)='" & TekuciKonto & "')) and partnersifra = '" & TekuciPartner & "' and " & UvjetDatuma & vbCrLf &
                "ORDER BY Val(dnevnik.brojnaloga), dnevnik.datumdokumenta, dnevnik.konto" & vbCrLf &
                "")

            While RecStavke.EOF = False
                System.Windows.Forms.Application.DoEvents()

                RECTemp.AddNew()
                ' Fixed-width item line: nalog padded to 5, description cut and padded to 20,
                ' document number to 15, the date "  dd.MM.yy" padded to 12, then debit and credit
                ' right-aligned in 12 each, for 76 in all. Space throws on a negative count, so a
                ' nalog longer than 5 characters or an amount wider than 12 stops the run.
                RECTemp.Fields(1).Value = Razmak & RecStavke.Fields(0).Value & Space(5 - Len(RecStavke.Fields(0).Value)) &
                  Strings.Left(RecStavke.Fields(1).Value, 20) & Space(20 - Len(Strings.Left(RecStavke.Fields(1).Value, 20))) &
                  Strings.Left(RecStavke.Fields(2).Value, 15) & Space(15 - Len(Strings.Left(RecStavke.Fields(2).Value, 15))) &
                  Format(CDate(RecStavke.Fields(3).Value), "  dd.MM.yy") & Space(12 - Len(Format(CDate(RecStavke.Fields(3).Value), "  dd.MM.yy"))) & Space(12 - Len(Format(RecStavke.Fields(5).Value, "0.00"))) & Format(RecStavke.Fields(5).Value, "0.00") & Space(12 - Len(Format(RecStavke.Fields(6).Value, "0.00"))) & Format(RecStavke.Fields(6).Value, "0.00")

                RECTemp.Update(1, 0)
                RecStavke.MoveNext()
            End While

            Dim SumaKonta As String
            ' The total line aligns with the item columns: 5 spaces, "UKUPNO" (6) and 41 spaces
            ' make 52, the same as 5+20+15+12, and the two 12-wide sums follow.
            SumaKonta = Razmak & Space(5) & "UKUPNO" & Space(41) & Space(12 - Len(Format(REC.Fields(5).Value, "0.00"))) & Format(REC.Fields(5).Value, "0.00") &
                        Space(12 - Len(Format(REC.Fields(6).Value, "0.00"))) & Format(REC.Fields(6).Value, "0.00")


            RECTemp.AddNew()
            RECTemp.Fields(1).Value = PrijelomNaloga
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = SumaKonta
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            ' Balance line: 5 spaces, "SALDO" (5) and 54 spaces make 64, so the 12-wide balance
            ' ends at column 76, under the credit column.
            RECTemp.Fields(1).Value = Razmak & Space(5) & "SALDO" & Space(54) &
                        Space(12 - Len(Format(REC.Fields(7).Value, "0.00"))) & Format(REC.Fields(7).Value, "0.00")

            RECTemp.Update(1, 0)
            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Iskljucivo
            RECTemp.Update(1, 0)

            ' PercentPosition gives the position in the grouped recordset as a percentage, which
            ' drives the bar.
            ProgressBar1.Value = REC.PercentPosition
            REC.MoveNext()

        End While

        ProgressBar1.Visible = False
        ' Setting the flag releases the waiting loop in Button1_Click. The connections are closed
        ' only after it is set.
        STAMPA_PRIPREMLJENA = 1
        BAZAtemp.Close()
        BAZA.Close()
    End Sub
    ''' <summary>
    ''' All-cards output per account only: the same temp table, header and line layout as
    ''' StampajAnaliticke, with the journal grouped by konto and no unit or partner condition. Items
    ''' are ordered by document date, then nalog.
    ''' </summary>
    Private Sub StampajSinteticke()
        ProgressBar1.Visible = True
        Dim DBE As New DAO.DBEngine
        Dim BAZA, BAZAtemp As DAO.Database
        Dim REC, RecStavke, RECTemp As DAO.Recordset

        BAZAtemp = DBE.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb")
        BAZAtemp.Execute("delete * from svekartice")
        RECTemp = BAZAtemp.OpenRecordset("svekartice")

        BAZA = DBE.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        Dim UvjetDatuma As String = UvjetZaPeriod()
        ' Groups the journal rows of the chosen dates by account; no unit or partner filter
        ' applies. Fields: 0 konto, 1 debit sum, 2 credit sum, 3 debit minus credit.
        REC = OtvoriZaPeriod(BAZA, "SELECT DISTINCTROW dnevnik.konto, Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], [Sum Of duguje]-[Sum Of potrazuje] AS Expr1" & vbCrLf &
            "FROM dnevnik" & vbCrLf &
            "WHERE " & UvjetDatuma & vbCrLf &
            "GROUP BY dnevnik.konto" & vbCrLf & "")
        Dim Razmak As String = ""
        Dim Iskljucivo As String = ""
        Dim NazivKolona As String
        Dim PrijelomNaloga As String
        For i = 1 To 76
            Iskljucivo = Iskljucivo + "="
        Next

        NazivKolona = "NALOG OPIS               BROJ DOKUMENTA   DATUM           DUGUJE   POTRAŽUJE"
        PrijelomNaloga = ""
        For i = 1 To 76
            PrijelomNaloga = PrijelomNaloga + "-"
        Next

        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & FIRMA_NAZIV
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & FIRMA_ADRESA
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & FIRMA_MJESTO
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & "JIB: " & FIRMA_JIB
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak & "PDV: " & FIRMA_PDV
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        RECTemp.Fields(1).Value = Razmak
        RECTemp.Update(1, 0)
        RECTemp.AddNew()
        ' Header line of the synthetic run, with both picker values in their default text form.
        RECTemp.Fields(1).Value = Razmak & "SUNTETIČKE KARTICE: Za period od: " & DateTimePicker1.Value & " do " & DateTimePicker2.Value
        RECTemp.Update(1, 0)


        While REC.EOF = False
            System.Windows.Forms.Application.DoEvents()

            Dim TekuciKonto As String

            TekuciKonto = REC.Fields(0).Value

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Razmak
            RECTemp.Update(1, 0)


            If Len(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & modBilans.NazivKonta(REC.Fields(0).Value)) <= 76 Then
                RECTemp.AddNew()
                RECTemp.Fields(1).Value = Razmak & "KONTO: " & REC.Fields(0).Value & "  " & NazivKonta(REC.Fields(0).Value)
                RECTemp.Update(1, 0)
            End If

            If Len(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & modBilans.NazivKonta(REC.Fields(0).Value)) > 76 Then
                RECTemp.AddNew()
                RECTemp.Fields(1).Value = Strings.Left(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & NazivKonta(REC.Fields(0).Value), 76)
                RECTemp.Update(1, 0)
                RECTemp.AddNew()
                RECTemp.Fields(1).Value = Mid(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & NazivKonta(REC.Fields(0).Value), 77, Len(Razmak & "KONTO: " & REC.Fields(0).Value & "  " & NazivKonta(REC.Fields(0).Value)))
                RECTemp.Update(1, 0)
            End If

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Razmak
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Iskljucivo
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = NazivKolona
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = PrijelomNaloga
            RECTemp.Update(1, 0)

            BAZA.Execute("update dnevnik set nazivdok = ' ' where isnull(nazivdok)")
            ' For accounts starting with "47" the listed items leave out lines whose debit equals
            ' their credit, as PripremiPrivremenu does. The sums in REC still include those lines,
            ' but each adds the same amount to both sides, so the balance line does not change.
            If Strings.Left(TekuciKonto, 2) = "47" Then
                RecStavke = OtvoriZaPeriod(BAZA, "SELECT dnevnik.brojnaloga, dnevnik.NazivDok, dnevnik.Brojdok, dnevnik.datumdokumenta, dnevnik.konto, dnevnik.duguje, dnevnik.potrazuje, dnevnik.saldo" & vbCrLf &
                                      "FROM dnevnik" & vbCrLf &
                                      "WHERE (((dnevnik.konto)='" & TekuciKonto & "') and ((dnevnik.duguje ) <> (dnevnik.potrazuje ))   ) and " & UvjetDatuma & vbCrLf &
                                      "ORDER BY dnevnik.datumdokumenta, Val(dnevnik.brojnaloga),  dnevnik.konto" & vbCrLf &
                                      "")
            Else
                RecStavke = OtvoriZaPeriod(BAZA, "SELECT dnevnik.brojnaloga, dnevnik.NazivDok, dnevnik.Brojdok, dnevnik.datumdokumenta, dnevnik.konto, dnevnik.duguje, dnevnik.potrazuje, dnevnik.saldo" & vbCrLf &
                                      "FROM dnevnik" & vbCrLf &
                                      "WHERE (((dnevnik.konto)='" & TekuciKonto & "')) and " & UvjetDatuma & vbCrLf &
                                      "ORDER BY dnevnik.datumdokumenta, Val(dnevnik.brojnaloga),  dnevnik.konto" & vbCrLf &
                                      "")
            End If



            While RecStavke.EOF = False
                System.Windows.Forms.Application.DoEvents()

                RECTemp.AddNew()
                ' Same 76-character layout as the item lines in StampajAnaliticke: 5, 20, 15, 12,
                ' 12 and 12 characters.
                RECTemp.Fields(1).Value = Razmak & RecStavke.Fields(0).Value & Space(5 - Len(RecStavke.Fields(0).Value)) &
                 Strings.Left(RecStavke.Fields(1).Value, 20) & Space(20 - Len(Strings.Left(RecStavke.Fields(1).Value, 20))) &
                 Strings.Left(RecStavke.Fields(2).Value, 15) & Space(15 - Len(Strings.Left(RecStavke.Fields(2).Value, 15))) &
                  Format(CDate(RecStavke.Fields(3).Value), "  dd.MM.yy") & Space(12 - Len(Format(CDate(RecStavke.Fields(3).Value), "  dd.MM.yy"))) & Space(12 - Len(Format(RecStavke.Fields(5).Value, "0.00"))) & Format(RecStavke.Fields(5).Value, "0.00") & Space(12 - Len(Format(RecStavke.Fields(6).Value, "0.00"))) & Format(RecStavke.Fields(6).Value, "0.00")

                RECTemp.Update(1, 0)
                RecStavke.MoveNext()
            End While

            Dim SumaKonta As String
            ' Totals come from grouped fields 1 and 2 and the balance from field 3, aligned the
            ' same way as in StampajAnaliticke.
            SumaKonta = Razmak & Space(5) & "UKUPNO" & Space(41) &
                             Space(12 - Len(Format(REC.Fields(1).Value, "0.00"))) & Format(REC.Fields(1).Value, "0.00") &
                             Space(12 - Len(Format(REC.Fields(2).Value, "0.00"))) & Format(REC.Fields(2).Value, "0.00")

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = PrijelomNaloga
            RECTemp.Update(1, 0)
            RECTemp.AddNew()
            RECTemp.Fields(1).Value = SumaKonta
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Razmak & Space(5) & "SALDO" & Space(54) &
                          Space(12 - Len(Format(REC.Fields(3).Value, "0.00"))) & Format(REC.Fields(3).Value, "0.00")
            RECTemp.Update(1, 0)

            RECTemp.AddNew()
            RECTemp.Fields(1).Value = Iskljucivo
            RECTemp.Update(1, 0)
            ProgressBar1.Value = REC.PercentPosition
            REC.MoveNext()

        End While

        ProgressBar1.Visible = False
        STAMPA_PRIPREMLJENA = 1
        BAZAtemp.Close()
        BAZA.Close()
    End Sub
    ''' <summary>
    ''' Prints the single card as a Crystal report. It fills the KARTICA_* header values, prepares
    ''' the data with PripremiPrivremenu, waits for the flag, loads the report class for the account
    ''' type into Dok, points it at the temp database and fills its header text objects. It sends
    ''' the report to the printer only when PRIKAZ_PDF is 0; Button4_Click calls it with PRIKAZ_PDF
    ''' 1 to reuse all this setup for its PDF export.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ProgressBar1.Visible = True
        KARTICA_KONTO = TextBox1.Text
        KARTICA_KONTO_NAZIV = TextBox2.Text
        KARTICA_OD = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        KARTICA_DO = Format(DateTimePicker2.Value, "dd.MM.yyyy")
        KARTICA_PARTNER = TextBox4.Text & " - " & TextBox3.Text
        PO_PORESKOM_PERODU = CheckBox3.Checked

        PripremiPrivremenu()
        Do
            Application.DoEvents()

        Loop Until STAMPA_PRIPREMLJENA = 1
        STAMPANJE = 1
        ' The same temp database that the prepare step writes into.
        Dim putanja = appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb"
        ' The card report, as frmStampanje picks it, reads DnevnikTMP_Stampanje from the temp mdb.
        If Strings.Left(TextBox1.Text, 2) = Strings.Left(KONTO_DOBAVLJACI, 2) Then Dok = New repKarticedob Else Dok = New repKartice
        ' Points the report's first table at the temp database file, then refreshes the report so
        ' it reads the data just prepared.
        Dok.Database.Tables(0).ApplyLogOnInfo(New TableLogOnInfo With {.ConnectionInfo = New ConnectionInfo With {.ServerName = putanja}})
        Dok.Refresh()
        Dim ttobj As TextObject
        ' The header fields are found by name in section index 1 of the report. Renaming a text
        ' object in the report design makes this lookup fail.
        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text8")
        ttobj.Text = FIRMA_NAZIV
        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text6")
        ttobj.Text = KARTICA_KONTO & " - " & KARTICA_KONTO_NAZIV
        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text2")
        ttobj.Text = "Period od " & KARTICA_OD & " do " & KARTICA_DO
        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text17")

        ' " - " means both partner boxes were empty; the partner line then keeps whatever text the
        ' report design holds.
        If KARTICA_PARTNER = " - " Then
        Else
            ttobj.Text = "Partner: " & KARTICA_PARTNER
        End If
        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text9")
        If PJ_NAZIV <> "" Then
            ttobj.Text = PJ_NAZIV
        Else
            ttobj.Text = ""
        End If

        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text10")
        ' The JIB line shows the selected unit's JIB when there is one, otherwise the company's.
        If PJ_JIB <> "" Then
            ttobj.Text = "JIB: " & PJ_JIB
        Else
            ttobj.Text = "JIB: " & FIRMA_JIB
        End If
        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text11")
        ttobj.Text = "PDV: " & FIRMA_PDV
        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text12")
        ttobj.Text = FIRMA_ADRESA

        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text13")
        ttobj.Text = FIRMA_MJESTO

        ttobj = Dok.ReportDefinition.Sections(1).ReportObjects.Item("Text18")
        ' "#,0.00" gives grouped thousands and two decimals, for example 1234.5 becomes
        ' "1,234.50", with the separators of the current culture.
        ttobj.Text = Format(KARTICA_SUM, "#,0.00")

        If PRIKAZ_PDF = 0 Then
            ' One copy, not collated; start and end page 0 print the whole report on the default
            ' printer.
            Dok.PrintToPrinter(1, False, 0, 0)
        End If
        PO_PORESKOM_PERODU = False
    End Sub
    ''' <summary>
    ''' Enter walks the focus from the start date to the end date and then to Button1, so a card can
    ''' be run from the keyboard.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown

        If e.KeyCode = Keys.Enter Then
            DateTimePicker2.Focus()
        End If
    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

    End Sub
    Private Sub DateTimePicker2_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker2.KeyDown

        If e.KeyCode = Keys.Enter Then
            Button1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Exports the single card to PDF. Button2_Click prepares Dok without printing because
    ''' PRIKAZ_PDF is 1. When ACROBAT_PREGLED is -1 and ACROBAT_KARTICE is 0, every running process
    ''' named AcroRd32 is ended first.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        PRIKAZ_PDF = 1
        Button2_Click(Nothing, Nothing)

        If ACROBAT_PREGLED = -1 Then
            If ACROBAT_KARTICE = 0 Then
                Dim proc() As Process = Process.GetProcesses
                For vI As Integer = 0 To proc.Length - 1
                    Dim p As Process = proc(vI)
                    If p.ProcessName = "AcroRd32" Then
                        p.Kill()
                    End If
                Next
            End If
        End If
        Dim diskOpts As DiskFileDestinationOptions
        Dim pdfOpts As PdfRtfWordFormatOptions
        Do
            Application.DoEvents()

        Loop Until STAMPA_PRIPREMLJENA = 1
        Try
            diskOpts = New DiskFileDestinationOptions()
            pdfOpts = New PdfRtfWordFormatOptions()
            ' The file name carries the time to the second, so each export gets a new file in the
            ' application folder.
            Dim pdfFile As String = appPath & "\kartice" & DateTime.Now.ToString("yyMMddHHmmss") & ".pdf"
            diskOpts.DiskFileName = pdfFile
            Dim expOpts As ExportOptions = Dok.ExportOptions

            With expOpts
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
                .DestinationOptions = diskOpts
                .FormatOptions = pdfOpts
            End With

            Dok.Export()

            PDF_IZVOR = pdfFile
            ' ACROBAT_PREGLED 0 shows the file in a frmAkrobat window inside frmMain, which reads
            ' the path from PDF_IZVOR. Any other value opens the file through the shell with its
            ' associated program.
            If ACROBAT_PREGLED = 0 Then
                Dim fAcro As New frmAkrobat
                fAcro.MdiParent = frmMain
                fAcro.WindowState = FormWindowState.Maximized
                fAcro.Show()
            Else
                WinApi.Shell32.ShellExecute(pdfFile)
            End If
            Me.Close()

        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

        ' Disposes the report's tables and the document, then puts a new empty ReportDocument in
        ' Dok, so the next Button2_Click starts from a clean report and the export options set
        ' here do not carry over.
        For Each Tabela In Dok.Database.Tables
            Tabela.Dispose()
        Next

        Dok.Database.Dispose()
        Dok.Close()
        Dok.Dispose()
        Dok = New ReportDocument

        System.GC.Collect()
        PO_PORESKOM_PERODU = False
        PRIKAZ_PDF = 0
    End Sub

    ''' <summary>
    ''' Clears the unit choice. Through ComboBox1_SelectedIndexChanged this also clears the main
    ''' form's unit combo.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ComboBox1.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' In ANALITIKA 1, leaving the account box lists the partners that have postings on that
    ''' account.
    ''' </summary>
    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        If ANALITIKA = 1 Then
            PrikaziPartnere()
        End If
    End Sub
    ''' <summary>
    ''' Fills DataGridView1 from the year's journal: one row per partner code, excluding empty codes
    ''' and 'O', for accounts starting with the text in TextBox1. Each row carries the last name
    ''' seen and the summed saldo, and the rows are sorted by name. An empty account text makes the
    ''' length-0 prefix match every row, so all such partners appear.
    ''' </summary>
    Private Sub PrikaziPartnere()

        Dim Konto As String

        Konto = TextBox1.Text


        Dim Len1 As Integer

        Len1 = Len(Konto)

        Dim SQL, ConnectionString As String
        ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb"
        SQL = "SELECT DISTINCTROW dnevnik.partnersifra, Last(dnevnik.partnernaziv) AS LastOfpartnernaziv, Sum(dnevnik.saldo) AS [Sum Of saldo] " &
            "FROM dnevnik " &
            "WHERE partnersifra <> '' and partnersifra <> 'O' and LEFT(konto,'" & Len1 & "') = '" & Replace(Konto, "'", "''") & "' " &
            "GROUP BY dnevnik.partnersifra ORDER BY Last(dnevnik.partnernaziv)"

        Dim conn As New OleDb.OleDbConnection(ConnectionString)
        Dim ds As New DataSet()
        Dim ada As New OleDb.OleDbDataAdapter(SQL, conn)

        conn.Open()

        ada.Fill(ds, "dnevnik")

        DataGridView1.DataSource = ds.Tables("dnevnik")
        conn.Close()

        For i = 11 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).Visible = False
        Next

        DataGridView1.Columns(0).HeaderText = "Šifra"
        DataGridView1.Columns(1).HeaderText = "Naziv partnera"
        ' Only code and name are shown; the summed saldo in column 2 stays hidden.
        DataGridView1.Columns(2).Visible = False

        ' Widths follow the grid width: at 800 pixels the code column gets 100 and the name column
        ' 100 × 5.9 + 41 = 631.
        DataGridView1.Columns(0).Width = DataGridView1.Width / 8
        DataGridView1.Columns(1).Width = (DataGridView1.Width / 8) * 5.9 + 41

        If DataGridView1.Rows.Count > 0 Then
            On Error Resume Next
            If Convert.ToString(DataGridView1.Rows(0).Cells(0).Value) <> "" Then
                DataGridView1.Visible = True
                Label10.Visible = True
            Else
                DataGridView1.Visible = False
                Label10.Visible = False
            End If
        Else
            DataGridView1.Visible = False
            Label10.Visible = False
        End If

        ' Clears the selection so no partner looks chosen until the user clicks a row header.
        DataGridView1.ClearSelection()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Clicking a row header looks the partner up by code, which fills the partner boxes, and then
    ''' runs Button1_Click, so the card for that partner is produced in one step.
    ''' </summary>
    Private Sub DataGridView1_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        NadjiPartnera(DataGridView1.CurrentRow.Cells(0).Value)
        Button1_Click(Nothing, Nothing)
    End Sub


    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        ' Keeps the global in step with the box as soon as it changes. Button1_Click and
        ' Button2_Click read the box again before building the query.
        PO_PORESKOM_PERODU = CheckBox3.Checked
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            ' KarticeEUR follows the box: 1 when ticked, 0 otherwise; Load starts it at 0.
            KarticeEUR = 1
        Else
            KarticeEUR = 0
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged

        ' Choosing a period switches tax-period mode on; through CheckBox3_CheckedChanged this
        ' also sets PO_PORESKOM_PERODU.
        Me.CheckBox3.Checked = True

    End Sub
    ''' <summary>
    ''' The chosen dates filter the cards printed together as PripremiPrivremenu filters one card:
    ''' yyMMdd numbers rebuilt from the date column the radio buttons pick, compared with the dates
    ''' OtvoriZaPeriod gives.
    ''' </summary>
    Private Function UvjetZaPeriod() As String
        ' RadioButton2 selects datumdokumenta and RadioButton3 datumprijema; every other choice,
        ' including RadioButton4 to RadioButton6, falls back to datumknjizenja.
        Dim KoloneDatuma As String = If(RadioButton2.Checked, "datumdokumenta", If(RadioButton3.Checked, "datumprijema", "datumknjizenja"))
        ' Builds yyMMdd from a dd.MM.yyyy text column: for "05.11.2023", mid(col,9,2) is "23",
        ' mid(col,4,2) is "11" and left(col,2) is "05", so the value is 231105. It is compared
        ' with the parameters pOd and pDo, which only OtvoriZaPeriod declares.
        Return "val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) >= pOd and val(mid(" & KoloneDatuma & ",9,2) & mid(" & KoloneDatuma & ",4,2) & left(" & KoloneDatuma & ",2)) <= pDo"
    End Function
    ''' <summary>
    ''' Opens a query of the cards printed together, with the chosen dates as its parameters pOd and
    ''' pDo: yyMMdd numbers, as PripremiPrivremenu compares them.
    ''' </summary>
    Private Function OtvoriZaPeriod(baza As DAO.Database, upit As String) As DAO.Recordset
        ' A QueryDef created with an empty name is a temporary DAO query and is not stored in the
        ' database. The PARAMETERS clause declares pOd and pDo as Long so the date condition can
        ' use them.
        Dim qd As DAO.QueryDef = baza.CreateQueryDef("", "PARAMETERS pOd Long, pDo Long; " & upit)
        ' The start and end dates go in as yyMMdd numbers: 01.01.2023 gives 230101 and 31.12.2023
        ' gives 231231.
        qd.Parameters("pOd").Value = Val(Format(DateTimePicker1.Value, "yyMMdd"))
        qd.Parameters("pDo").Value = Val(Format(DateTimePicker2.Value, "yyMMdd"))
        Return qd.OpenRecordset()
    End Function
End Class
