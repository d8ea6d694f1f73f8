' Builds a statement list of partner balances from the dnevnik journal up to a chosen date. It
' also lets the user add partners one at a time from a searchable helper grid, then turns the
' checked rows into report records for printing, preview or PDF export. Button1 fills
' DataGridView1 through IzradiIzvode, reading a DAO recordset for every partner of the konto group
' picked in ComboBox1 (index 0 gives prefix '20', otherwise '43'). RadioButton3 instead loads
' DataGridView3 through an OleDb adapter, and single rows are copied across on Enter or a
' row-header click. Every path adds the same six-value row: code, name, address, place, balance
' and a check flag. The print handlers first run PripremaZaStampuIzvoda, which rewrites the
' zaglavlje table of a temporary database from the checked rows, and then point the report in Dok
' at that file.
Imports System.Data.OleDb
Imports DAO
Imports CrystalDecisions.Shared

Public Class frmIzvodi
    ''' <summary>
    ''' Report chosen once in Load from IOSA4 and shared by the three toolbar handlers, each of
    ''' which repoints its first table at the temporary database before refreshing it.
    ''' </summary>
    Dim Dok As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Saves the current column widths of both grids to quaviria.ini under two sections, so that
    ''' Load and SirineDataGrid3 can restore them next time.
    ''' </summary>
    Private Sub frmIzvodi_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim ini As IniFile = New IniFile(appPath & "\" & "quaviria.ini")
        Dim ColCount As Integer
        Dim i As Integer
        ColCount = Me.DataGridView1.Columns.Count - 1
        For i = 0 To ColCount
            ' Str puts a leading space before non-negative numbers, so the keys are " 0", " 1" and
            ' so on; Load and SirineDataGrid3 build the same keys with Str, so writing and reading
            ' stay aligned.
            ini.PutINISetting("IZVODIDTGRID1", Str(i), Me.DataGridView1.Columns(i).Width)
        Next
        ColCount = Me.DataGridView3.Columns.Count - 1
        ' DataGridView3 widths are stored from index 1 upwards, matching SirineDataGrid3, which
        ' also restores from index 1; column 0 keeps its designer width.
        For i = 1 To ColCount
            ini.PutINISetting("IZVODIDATAGRID3", Str(i), Me.DataGridView3.Columns(i).Width)
        Next
    End Sub
    ''' <summary>
    ''' Prepares the form: sets up DataGridView3, picks the report class, restores DataGridView1
    ''' column widths and docks that grid to the bottom of the form.
    ''' </summary>
    Private Sub frmIzvodi_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridView3)
        Me.DataGridView3.Location = New Point(0, 200)
        ' An IOSA4 value of 1 selects repIzvodi2; any other value selects repIzvodi.
        ' PripremaZaStampuIzvoda also branches on IOSA4 when it fills the address field, so the
        ' two choices go together.
        If IOSA4 = 1 Then
            Me.Dok = New repIzvodi2
        Else
            Me.Dok = New repIzvodi
        End If
        Dim ini As IniFile = New IniFile(appPath & "\" & "quaviria.ini")
        For i As Integer = 0 To (Me.DataGridView1.Columns.Count - 1)

            ' A stored value that Val reads as zero leaves the designer width in place, so an
            ' absent or non-numeric entry does not collapse a column.
            If Not Val(ini.GetINISetting("IZVODIDTGRID1", Str(i))) = 0 Then
                Me.DataGridView1.Columns(i).Width = Val(ini.GetINISetting("IZVODIDTGRID1", Str(i)))
            End If
        Next
        Me.DataGridView1.Top = 280
        Me.DataGridView1.Left = 0
        Me.DataGridView1.Height = Me.Height - 250
        ' Docking to the bottom takes over the position set just above; the height of Me.Height -
        ' 250 still decides how much of the form the grid covers.
        Me.DataGridView1.Dock = DockStyle.Bottom
    End Sub
    ''' <summary>
    ''' Clears nothing itself (Button1 empties the grid first); it appends one row per partner with
    ''' the summed balance up to Datum, a yyMMdd integer. Kupci 0 reads konto prefix '20' and any
    ''' other value reads '43'.
    ''' </summary>
    Private Sub IzradiIzvode(NultiSaldo As Boolean, Svi As Boolean, Datum As Integer, Kupci As Integer)
        Me.ProgressBar1.Visible = True
        Dim Upit As String
        ' When NultiSaldo is set, the query has no HAVING clause, so partners whose balance sums
        ' to zero are listed too; otherwise only non-zero balances are returned.
        If NultiSaldo = True Then
            If Kupci = 0 Then
                ' The text date is rebuilt as last two characters, characters four and five, then
                ' the first two. For example, "15.03.24" becomes "240315", which Val turns into
                ' 240315 and compares with Datum such as 240331, so entries on or before that day
                ' are summed.
                Upit = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib, " &
                  "Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.saldo) AS [Sum Of saldo] " &
                  "FROM dnevnik WHERE " &
                " (((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & " &
                "left(datumknjizenja,2)) <= '" & Datum & "')) AND (left((dnevnik.konto), 2)='20'))" &
                  " GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib " &
                  "ORDER BY dnevnik.partnernaziv"
            Else
                Upit = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib, " &
                  "Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.saldo) AS [Sum Of saldo] " &
                  "FROM dnevnik WHERE " &
                  "  (((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <= '" & Datum & "')) AND (left((dnevnik.konto), 2)='43'))" &
                  " GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib " &
                  "ORDER BY dnevnik.partnernaziv"
            End If
        Else
            If Kupci = 0 Then
                ' The HAVING Sum(saldo)<>0 clause drops every partner whose debits and credits
                ' cancel out by the chosen date.
                Upit = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib, " &
                  "Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.saldo) AS [Sum Of saldo] " &
                  "FROM dnevnik WHERE " &
                " (((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & " &
                "left(datumknjizenja,2)) <= '" & Datum & "')) AND (left((dnevnik.konto), 2)='20'))" &
                  " GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib HAVING (((Sum(dnevnik.saldo))<>0)) " &
                  "ORDER BY dnevnik.partnernaziv"

            Else
                Upit = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib, " &
                  "Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.saldo) AS [Sum Of saldo] " &
                  "FROM dnevnik WHERE " &
                  "(((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <= '" & Datum & "')) AND (left((dnevnik.konto), 2)='43'))" &
                  " GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib HAVING (((Sum(dnevnik.saldo))<>0)) " &
                  "ORDER BY dnevnik.partnernaziv"
            End If
        End If

        Dim DBEng As New DBEngine
        Dim DB As Database
        DB = DBEng.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        Dim Dset As DAO.Recordset
        Dim Konto1 As String = Strings.Left(KONTO_KUPCI, 2)
        Dim Konto2 As String = Strings.Left(KONTO_DOBAVLJACI, 2)
        ' The saldo column is recomputed as duguje - potrazuje for both konto groups before the
        ' query runs, because the query sums saldo. Opening the recordset before this update would
        ' total whatever values were stored earlier.
        DB.Execute("update dnevnik set saldo = duguje - potrazuje where left(konto,2) = '" & Konto1 & "' or left(konto,2) = '" & Konto2 & "'")
        Dset = DB.OpenRecordset(Upit)


        Dim Adresa As String
        Dim Red As Integer = 1
        ' Each recordset row becomes a grid row of code, name, address from PartnerAdresa, place,
        ' summed saldo (field 6) and True, so every partner starts out checked for printing.
        While Not Dset.EOF
            ' DoEvents lets the form repaint and the progress bar move while a long recordset is
            ' read.
            Application.DoEvents()
            Adresa = PartnerAdresa(Dset.Fields(0).Value)
            Me.DataGridView1.Rows.Add(Dset.Fields(0).Value, Dset.Fields(1).Value, Adresa, Dset.Fields(2).Value, Dset.Fields(6).Value, True)

            ' PercentPosition reports how far through the recordset the cursor is and drives the
            ' progress bar.
            Me.ProgressBar1.Value = Dset.PercentPosition()
            Dset.MoveNext()

        End While
        Me.DataGridView1.Visible = True
        Me.ProgressBar1.Visible = False
        DB.Close()
        Me.ProgressBar1.Visible = False
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.DataGridView1.Rows.Clear()
        Me.DataGridView1.Visible = False
        ' The date is formatted as yyMMdd text and converted to the Integer parameter; 31 March
        ' 2024 becomes 240331. ComboBox1's index picks the konto group, so no selection (-1) falls
        ' into the '43' branch.
        IzradiIzvode(Me.CheckBox1.Checked, Me.RadioButton1.Checked, Format(Format(Me.DateTimePicker1.Value, "yyMMdd"), ""), Me.ComboBox1.SelectedIndex)
    End Sub
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.DataGridView1.Rows.Clear()
    End Sub
    Private Sub RadioButton3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged
        ' In single-partner mode, DataGridView3 is laid over DataGridView1's bounds, the search
        ' box is enabled and Button1 is disabled. The helper grid is loaded for the selected konto
        ' group and date.
        If Me.RadioButton3.Checked Then
            Me.DataGridView3.Top = Me.DataGridView1.Top
            Me.DataGridView3.Left = Me.DataGridView1.Left
            Me.DataGridView3.Width = Me.DataGridView1.Width
            Me.DataGridView3.Height = Me.DataGridView1.Height
            Me.TextBox1.Text = ""
            Me.TextBox1.Enabled = True
            Me.Button1.Enabled = False
            Me.TextBox1.Focus()
            PopuniPartnere(CInt(Me.ComboBox1.SelectedIndex), Val(Format(Me.DateTimePicker1.Value, "yyMMdd")))
            Me.CheckBox2.Text = "Isključi pomoćnu tabelu partnera"
            ' Setting Checked can raise CheckBox2_CheckedChanged, which, because RadioButton3 is
            ' checked, shows DataGridView3 and sets the same label text.
            Me.CheckBox2.Checked = True
        Else
            Me.Button1.Enabled = True
            Me.TextBox1.Text = ""
            Me.TextBox1.Enabled = False
        End If
    End Sub
    Private Sub NadjiPartnera()
        ' A partner is copied only when the helper grid holds exactly one row; with any other
        ' count, Enter in the search box just hides the grid.
        If Me.DataGridView3.Rows.Count = 1 Then
            Dim Adresa As String
            Adresa = PartnerAdresa(Me.DataGridView3.CurrentRow.Cells(0).Value)
            Me.DataGridView1.Rows.Add(Me.DataGridView3.CurrentRow.Cells(0).Value, Me.DataGridView3.CurrentRow.Cells(1).Value, Adresa, Me.DataGridView3.CurrentRow.Cells(2).Value, Me.DataGridView3.CurrentRow.Cells(6).Value, True)
            Me.DataGridView3.Visible = False
            Me.TextBox1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter tries to add the single remaining partner and then hides the helper grid, Down moves
    ''' focus into the grid for row picking, and Escape hides it.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            NadjiPartnera()
            Me.DataGridView3.Visible = False
        End If
        If e.KeyCode = Keys.Down Then
            Me.DataGridView3.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.DataGridView3.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Selects every helper-grid row whose code or name (columns 0 and 1) contains the typed text,
    ''' ignoring case. Typing "mar" selects "MARKO" and "Omar" alike. Each match is scrolled to the
    ''' top in turn, so the last match ends up first on screen.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Me.DataGridView3.ClearSelection()
        If Me.TextBox1.Text = "" Then
            Me.DataGridView3.ClearSelection()
        Else
            For Each Red As DataGridViewRow In Me.DataGridView3.Rows
                For Kolona As Integer = 0 To 1
                    If Me.DataGridView3.Columns(Kolona) Is Nothing Then
                    Else
                        If CStr(Me.DataGridView3.Rows(Red.Index).Cells(Kolona).Value).ToLower.Contains(Me.TextBox1.Text.ToLower) Then
                            Red.Selected = True
                            Me.DataGridView3.FirstDisplayedScrollingRowIndex = Red.Index
                            ' Exit For leaves only the inner column loop, so a row matching in
                            ' both columns is handled once and the scan moves on to the next row.
                            Exit For
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Loads DataGridView3 the same way as PopuniPartnere but without the sort or number format. An
    ''' empty Rijec simply hides the grid.
    ''' </summary>
    Private Sub FILTER(ByVal Rijec As String, Kupci As Integer, Datum As Integer)
        If Rijec = "" Then
            Me.DataGridView3.Visible = False
            Exit Sub
        End If
        ' A Kupci of -1 means no ComboBox1 selection, so the user gets a message instead of a
        ' query.
        If Kupci = -1 Then
            MsgBox("Odaberite kupce ili dobavljace")
        Else
            Dim Duzina As Integer = Len(Rijec)
            Dim ConStr As String
            ConStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb"
            Dim Upit As String
            ' Both konto branches use the same query apart from the konto prefix they filter on.
            If Kupci = 0 Then
                ' The balance column and the HAVING filter are summed from duguje - potrazuje,
                ' not from the stored saldo column, which may be stale.
                Upit = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib, " &
                      "Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.duguje - dnevnik.potrazuje) AS [Sum Of saldo]  " &
                      "FROM dnevnik WHERE " &
                      " ((left((dnevnik.konto), 2)='20')) and " &
                      "((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & " &
                      "left(datumknjizenja,2)) <= '" & Datum & "'))" &
                      "GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib " &
                      "HAVING (((Sum(dnevnik.duguje - dnevnik.potrazuje))<>0)) " &
                      "ORDER BY dnevnik.partnernaziv"
            Else
                Upit = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib, " &
                         "Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.duguje - dnevnik.potrazuje) AS [Sum Of saldo] " &
                         "FROM dnevnik WHERE " &
                         "((left((dnevnik.konto), 2)='43'))  and " &
                         "((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & " &
                         "left(datumknjizenja,2)) <= '" & Datum & "'))" &
                         "GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib " &
                         "HAVING (((Sum(dnevnik.duguje - dnevnik.potrazuje))<>0)) " &
                         "ORDER BY dnevnik.partnernaziv"
            End If

            Dim ConTekst As OleDbConnection = New OleDbConnection(ConStr)
            Dim DSet As New DataSet
            Dim DtAddapter As New OleDbDataAdapter(Upit, ConTekst)

            ' NapuniTabelu fills a table named "dnevnik" in DSet, and the grid binds to that table
            ' by the same name.
            NapuniTabelu(ConTekst, DtAddapter, DSet)
            Me.DataGridView3.DataSource = DSet.Tables("dnevnik")
            ConTekst.Close()
            'Closing the connection.
            Dim ColCount As Integer = Me.DataGridView3.Columns.Count - 1
            ' The queries return seven columns, so only columns 0 to 6 receive headers; columns 3
            ' to 5 (the JIB and the separate debit and credit sums) are hidden, leaving code,
            ' name, place and balance.
            For i As Integer = 11 To ColCount
                Me.DataGridView3.Columns(i).Visible = False
            Next
            Me.DataGridView3.Columns(0).HeaderText = "Sifra"
            Me.DataGridView3.Columns(1).HeaderText = "Naziv"
            Me.DataGridView3.Columns(2).HeaderText = "Mjesto"
            Me.DataGridView3.Columns(3).Visible = False
            Me.DataGridView3.Columns(4).Visible = False
            Me.DataGridView3.Columns(5).Visible = False
            Me.DataGridView3.Columns(6).HeaderText = "SALDO"
            Me.DataGridView3.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If Me.DataGridView3.Rows.Count > 0 Then
                ' From here, any runtime error in the rest of the method is skipped and execution
                ' continues with the next statement.
                On Error Resume Next
                ' A blank code in the first row is treated as an empty result, so the helper grid
                ' stays hidden and no widths are restored.
                If Not Convert.ToString(Me.DataGridView3.Rows(0).Cells(0).Value) = "" Then
                    SirineDataGrid3()
                    Me.DataGridView3.Visible = True
                Else
                    Me.DataGridView3.Visible = False
                End If
            Else
                Me.DataGridView3.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restores the DataGridView3 column widths saved on closing, from index 1 onward, using the
    ''' same " n" keys that Str produces.
    ''' </summary>
    Private Sub SirineDataGrid3()
        Dim ini As IniFile = New IniFile(appPath & "\" & "quaviria.ini")
        For i As Integer = 1 To (Me.DataGridView3.Columns.Count - 1)

            If Not Val(ini.GetINISetting("IZVODIDATAGRID3", Str(i))) = 0 Then
                Me.DataGridView3.Columns(i).Width = Val(ini.GetINISetting("IZVODIDATAGRID3", Str(i)))
            End If
        Next


    End Sub
    ''' <summary>
    ''' Copies the helper grid's current row into DataGridView1 in the standard six-value layout,
    ''' whatever the row count, and formats the balance column to two decimals.
    ''' </summary>
    Private Sub PostavkePartnerske()
        Dim Adresa As String
        Adresa = PartnerAdresa(Me.DataGridView3.CurrentRow.Cells(0).Value)
        Me.DataGridView1.Rows.Add(Me.DataGridView3.CurrentRow.Cells(0).Value, Me.DataGridView3.CurrentRow.Cells(1).Value, Adresa, Me.DataGridView3.CurrentRow.Cells(2).Value, Me.DataGridView3.CurrentRow.Cells(6).Value, True)
        Me.DataGridView1.Columns(4).DefaultCellStyle.Format = "0.00"
    End Sub
    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick

    End Sub

    ''' <summary>
    ''' Enter adds the highlighted partner to the statement list, and Escape returns focus to
    ''' DataGridView1.
    ''' </summary>
    Private Sub DataGridView3_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView3.KeyDown
        If e.KeyCode = Keys.Enter Then
            PostavkePartnerske()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.DataGridView1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Empties the zaglavlje table of the temporary database and compacts the file. It then reopens
    ''' the file and writes one record per checked DataGridView1 row, finally setting
    ''' STAMPA_PRIPREMLJENA so the toolbar handlers can proceed.
    ''' </summary>
    Private Sub PripremaZaStampuIzvoda()
        Me.ProgressBar1.Visible = True
        Dim Eng As DBEngine = New DBEngine
        Dim db As Database = Eng.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        db.Execute("delete from zaglavlje")
        db.Close()
        ' Compaction runs after the delete and while the database is closed, so the file is
        ' reopened afresh before the new records are written.
        ACCCompactDB(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_knjizenjaTMPBACK.mdb", appPath)
        db = Eng.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        Dim Dset As Recordset = db.OpenRecordset("zaglavlje")
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            ' Only rows whose check column (index 5) is True produce a record, so unticking a row
            ' leaves that partner out of the printout.
            If Me.DataGridView1.Rows(i).Cells(5).Value = True Then
                Dset.AddNew()
                Dset.Fields("firma").Value = FIRMA_NAZIV
                If IOSA4 = 1 Then
                    Dset.Fields("adresa").Value = FIRMA_ADRESA & ", " & FIRMA_MJESTO
                    Dset.Fields("mjesto").Value = FIRMA_MJESTO
                Else
                    Dset.Fields("adresa").Value = FIRMA_ADRESA
                    Dset.Fields("mjesto").Value = FIRMA_MJESTO
                End If
                ' The report fields are filled by name: jib holds the company phone, pj the
                ' partner name, pdv the partner address, nazivdokumenta the partner place and
                ' konto the company e-mail.
                Dset.Fields("jib").Value = FIRMA_TELEFON
                Dset.Fields("pj").Value = Me.DataGridView1.Rows(i).Cells(1).Value
                Dset.Fields("pdv").Value = Me.DataGridView1.Rows(i).Cells(2).Value
                Dset.Fields("nazivdokumenta").Value = Me.DataGridView1.Rows(i).Cells(3).Value
                Dset.Fields("perioddo").Value = Format(Me.DateTimePicker1.Value, "dd.MM.yyyy")
                ' The balance is written as text with grouping and "KM"; for example, -1234.5
                ' becomes "-1,234.50 KM " (separators follow the current culture).
                Dset.Fields("partner").Value = Format(Me.DataGridView1.Rows(i).Cells(4).Value, "###,###,###,##0.00 ") & "KM "
                ' A negative balance gets "U VAŠU KORIST" and a positive one gets "U NAŠU KORIST".
                If CDec(Me.DataGridView1.Rows(i).Cells(4).Value) < 0 Then
                    Dset.Fields("vrsta").Value = "U VAŠU KORIST"
                Else
                    Dset.Fields("vrsta").Value = "U NAŠU KORIST"
                End If
                Dset.Fields("konto").Value = FIRMA_EMAIL
                ' A zero balance overrides both labels with an empty string, so no side is named.
                If CDec(Me.DataGridView1.Rows(i).Cells(4).Value) = 0 Then Dset.Fields("vrsta").Value = ""
                Dset.Update()
            End If
        Next
        Me.ProgressBar1.Visible = False
        ' The flag is set before this method returns, so the waiting loops in the toolbar handlers
        ' exit on their first pass.
        STAMPA_PRIPREMLJENA = 1
        db.Close()

    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Call PripremaZaStampuIzvoda()
        ' Spins with DoEvents until the preparation flag reads 1.
        While True
            Application.DoEvents()
            If STAMPA_PRIPREMLJENA = 1 Then Exit While
        End While
        ' Opens the print form as a maximised MDI child of frmMain after the zaglavlje records
        ' have been written.
        Dim frm As frmStampanje = New frmStampanje
        frm.MdiParent = frmMain
        frm.WindowState = FormWindowState.Maximized
        frm.Show()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Call PripremaZaStampuIzvoda()
        While True
            Application.DoEvents()
            If STAMPA_PRIPREMLJENA = 1 Then Exit While
        End While
        ' STAMPANJE is set to 1 before printing begins.
        STAMPANJE = 1
        Dim BazaKnjizenja As String = appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        Dim ReportInfo As New CrystalDecisions.Shared.ConnectionInfo
        Dim TabLogOnInf As New CrystalDecisions.Shared.TableLogOnInfo
        With ReportInfo
            .ServerName = BazaKnjizenja
        End With
        TabLogOnInf.ConnectionInfo = ReportInfo
        ' Points the report's first table at the freshly rewritten temporary database. Refresh
        ' must follow this so that the printout reads the new zaglavlje rows rather than cached
        ' data.
        Me.Dok.Database.Tables(0).ApplyLogOnInfo(TabLogOnInf)
        Me.Dok.Refresh()

        ' Prints one uncollated copy; start and end page of 0 make the report engine print every
        ' page.
        Call Me.Dok.PrintToPrinter(1, False, 0, 0)
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Dim BazaKnjizenja As String = appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        Dim ReportInfo As New CrystalDecisions.Shared.ConnectionInfo
        Dim TabLogOnInf As New CrystalDecisions.Shared.TableLogOnInfo
        With ReportInfo
            .ServerName = BazaKnjizenja
        End With
        TabLogOnInf.ConnectionInfo = ReportInfo
        Me.Dok.Database.Tables(0).ApplyLogOnInfo(TabLogOnInf)
        ' When ACROBAT_PREGLED is -1 and ACROBAT_KARTICE is 0, every running process named
        ' AcroRd32 is ended before the new PDF is produced.
        If ACROBAT_PREGLED = -1 Then
            If ACROBAT_KARTICE = 0 Then
                Dim procList() As Process
                procList = System.Diagnostics.Process.GetProcesses()
                Dim proc As Process
                For Each proc In procList
                    'rem -- determine if the anticipated process is running
                    If proc.ProcessName = "AcroRd32" Then
                        proc.Kill()
                    End If
                Next proc
            End If
        End If

        ' Preparation runs after the table has been repointed but before Refresh, so the export
        ' reads the rows just written.
        Call PripremaZaStampuIzvoda()
        While True
            Application.DoEvents()
            If STAMPA_PRIPREMLJENA = 1 Then Exit While
        End While
        Me.Dok.Refresh()
        Try

            Dim DiskOpts As New CrystalDecisions.Shared.DiskFileDestinationOptions
            Dim FormatOpts As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
            ' The file name carries a yyMMddHHmmss timestamp, such as izvodi240331142505.pdf, so
            ' each export writes a new file in the application folder.
            Dim IzlaziPDF As String = appPath & "\" & "izvodi" & Date.Now.ToString("yyMMddHHmmss") & ".pdf"

            DiskOpts.DiskFileName = IzlaziPDF
            With Me.Dok.ExportOptions
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
                .DestinationOptions = DiskOpts
                .FormatOptions = FormatOpts
            End With
            Me.Dok.Export()
            PDF_IZVOR = IzlaziPDF
            ' An ACROBAT_PREGLED of 0 opens the PDF in frmAkrobat as a maximised MDI child,
            ' reading PDF_IZVOR. Any other value hands the file to ShellExecute.
            If ACROBAT_PREGLED = 0 Then
                Dim dlg As New frmAkrobat
                dlg.MdiParent = frmMain
                dlg.WindowState = FormWindowState.Maximized
                dlg.Show()
            Else
                WinApi.Shell32.ShellExecute(IzlaziPDF)
            End If
            ' The form closes only after a successful export. Any exception in the export block is
            ' shown in full in a message box, and the form stays open.
            Me.Close()

        Catch rptEx As Exception
            MsgBox(rptEx.ToString)
        End Try
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

    End Sub
    ''' <summary>
    ''' Opens the connection, fills DSet with a table named "dnevnik" and closes the connection in
    ''' Finally, so it is released even when Fill throws. The exception still reaches the caller.
    ''' </summary>
    Private Sub NapuniTabelu(ConTekst As OleDbConnection, DtAddapter As OleDbDataAdapter, DSet As DataSet)
        Try
            ConTekst.Open()
            DtAddapter.Fill(DSet, "dnevnik")
        Finally
            ConTekst.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads DataGridView3 with every partner of the chosen konto group that has a non-zero balance
    ''' up to Datum. The balance is summed directly from duguje - potrazuje, so it does not depend
    ''' on the stored saldo column.
    ''' </summary>
    Private Sub PopuniPartnere(ByVal Kupci As Integer, ByVal Datum As Integer)
        If Kupci = -1 Then
            MsgBox("Odaberite kupce ili dobavljace")
        Else
            Me.DataGridView3.Visible = False
            Dim ConStr As String
            Dim Upit As String
            ConStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb"
            If Kupci = 0 Then
                Upit = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib, " &
                          "Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.duguje - dnevnik.potrazuje) AS [Sum Of saldo]  " &
                          "FROM dnevnik WHERE " &
                          " ((left((dnevnik.konto), 2)='20')) and " &
                          "((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & " &
                          "left(datumknjizenja,2)) <= '" & Datum & "'))" &
                          "GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib " &
                          "HAVING (((Sum(dnevnik.duguje - dnevnik.potrazuje))<>0)) " &
                          "ORDER BY dnevnik.partnernaziv"
            Else
                Upit = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib, " &
                     "Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.duguje - dnevnik.potrazuje) AS [Sum Of saldo] " &
                     "FROM dnevnik WHERE " &
                     "((left((dnevnik.konto), 2)='43'))  and " &
                     "((val(right(datumknjizenja,2) & mid(datumknjizenja,4,2) & " &
                     "left(datumknjizenja,2)) <= '" & Datum & "'))" &
                     "GROUP BY dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnermjesto, dnevnik.partenrjib " &
                     "HAVING (((Sum(dnevnik.duguje - dnevnik.potrazuje))<>0)) " &
                     "ORDER BY dnevnik.partnernaziv"
            End If

            Dim ConTekst As OleDbConnection = New OleDbConnection(ConStr)
            Dim DSet As New DataSet
            Dim DtAddapter As New OleDbDataAdapter(Upit, ConTekst)

            NapuniTabelu(ConTekst, DtAddapter, DSet)
            Me.DataGridView3.DataSource = DSet.Tables("dnevnik")
            ConTekst.Close()
            'Closing the connection.
            Dim ColCount As Integer = Me.DataGridView3.Columns.Count - 1
            For i As Integer = 11 To ColCount
                Me.DataGridView3.Columns(i).Visible = False
            Next
            Me.DataGridView3.Columns(0).HeaderText = "Sifra"
            Me.DataGridView3.Columns(1).HeaderText = "Naziv"
            Me.DataGridView3.Columns(2).HeaderText = "Mjesto"
            Me.DataGridView3.Columns(3).Visible = False
            Me.DataGridView3.Columns(4).Visible = False
            Me.DataGridView3.Columns(5).Visible = False
            Me.DataGridView3.Columns(6).HeaderText = "SALDO"
            Me.DataGridView3.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If Me.DataGridView3.Rows.Count > 0 Then
                On Error Resume Next
                If Not Convert.ToString(Me.DataGridView3.Rows(0).Cells(0).Value) = "" Then
                    SirineDataGrid3()
                    Me.DataGridView3.Visible = True
                Else
                    Me.DataGridView3.Visible = False
                End If
            Else
                Me.DataGridView3.Visible = False
            End If
            Me.DataGridView3.Columns(6).DefaultCellStyle.Format = "0.00"
            ' Sorting by balance in descending order puts the largest positive balances first and
            ' the most negative last; balances of 300, 150 and -20 are shown in that order.
            Me.DataGridView3.Sort(Me.DataGridView3.Columns(6), System.ComponentModel.ListSortDirection.Descending)
        End If
    End Sub
    ''' <summary>
    ''' Focusing the search box always reveals the helper grid with nothing selected, so a previous
    ''' search's highlights are gone.
    ''' </summary>
    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
        Me.DataGridView3.Visible = True
        Me.DataGridView3.ClearSelection()
    End Sub

    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub

    Private Sub DataGridView3_RowErrorTextChanged(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridView3.RowErrorTextChanged

    End Sub

    ''' <summary>
    ''' Clicking a row header adds that partner, the same as pressing Enter in the grid.
    ''' </summary>
    Private Sub DataGridView3_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.RowHeaderMouseClick
        Call PostavkePartnerske()
    End Sub

    ''' <summary>
    ''' Only acts in single-partner mode; the check box shows or hides the helper grid and swaps its
    ''' own label to match.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If Not Me.RadioButton3.Checked Then Exit Sub
        If Me.CheckBox2.Checked Then
            Me.CheckBox2.Text = "Isključi pomoćnu tabelu partnera"
            Me.DataGridView3.Visible = True
        Else
            Me.CheckBox2.Text = "Uključi pomoćnu tabelu partnera"
            Me.DataGridView3.Visible = False
        End If
    End Sub
End Class
