' Lists journal entries from the year's knjizenja.mdb whose account starts with the same two
' characters as KONTO_KUPCI or KONTO_DOBAVLJACI but whose partner code is blank or '0', and lets
' the user attach a partner to each one. On load, LoadGrid fills DataGridView1 and SirineKolonaDG1
' restores column widths from the ini file. Clicking a code or name cell places TextBox1 over it,
' and each keystroke runs FilterPart, which shows matching partners in DataGridPart beside the
' box. Picking a partner and confirming calls SpremiPartnera, which writes the partner onto that
' journal row by ID and reloads the list. ColIndex carries the clicked column from the cell-click
' handlers to TextChanged.
Imports System.Data.OleDb
Public Class frmNeispravniPartneri
    ''' <summary>
    ''' Last clicked column of DataGridView1; TextChanged only filters partners while this is 4
    ''' (code) or 5 (name).
    ''' </summary>
    Dim ColIndex As Integer
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ColIndex = e.ColumnIndex

    End Sub

    Private Sub frmNeispravniPartneri_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs against DataGridPart before the main grid is filled.
        ZaglavljaRedova(DataGridPart)
        LoadGrid()
        SirineKolonaDG1()
    End Sub

    Private Sub LoadGrid()
        Dim k2CC As String, k2DC As String
        ' Only the first two characters of each account setting are compared, so with a value such
        ' as "2110" every account beginning "21" qualifies.
        k2CC = Strings.Left(KONTO_KUPCI, 2)
        k2DC = Strings.Left(KONTO_DOBAVLJACI, 2)


        ' Column order here fixes the grid indexes used below and in SpremiPartnera: 0 is the
        ' hidden ID, 4 and 5 are partner code and name, 9 is the account.
        Dim SQL As String = "SELECT ID, brojnaloga, NazivDok, Brojdok, partnersifra, partnernaziv, datumknjizenja, datumdokumenta, datumprijema, konto, duguje, potrazuje
FROM dnevnik
WHERE (left(konto,2) = '" & k2CC & "' or  left(konto,2) = '" & k2DC & "') and (ltrim(rtrim(partnersifra)) = '' or ltrim(rtrim(partnersifra)) = '0') order by id  "
        Me.Cursor = Cursors.WaitCursor

        ' From here on any runtime error jumps to the handler at the end, which tells the user that
        ' loading failed.
        On Error GoTo GreskaUcitavanja


        ' The database path is built from the firm folder and the business-year subfolder, the
        ' same file SpremiPartnera updates.
        Dim ConnStringBaza = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"
        Dim Cn As New OleDb.OleDbConnection(ConnStringBaza)


        Dim Ds As New DataSet
        Dim Da As New OleDb.OleDbDataAdapter(SQL, Cn)
        Cn.Open()

        Da.Fill(Ds, "dnevnik")
        ' The grid binds to the filled table, so the column settings below only work after this
        ' line.
        DataGridView1.DataSource = Ds.Tables("dnevnik")

        Cn.Close()

        Ds = Nothing
        Da = Nothing

        DataGridView1.Columns(9).HeaderCell.ToolTipText = "Ažirirajte partnera"
        ' ID is hidden but still read from cell 0 of the current row when a partner is saved.
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "Broj Naloga"
        DataGridView1.Columns(2).HeaderText = "Naziv dokumenta"
        DataGridView1.Columns(3).HeaderText = "Broj dokumenta"
        DataGridView1.Columns(4).HeaderText = "Šifra partnera"
        DataGridView1.Columns(5).HeaderText = "Naziv partnera"
        DataGridView1.Columns(6).HeaderText = "Datum knjizenja"
        DataGridView1.Columns(7).HeaderText = "Datum dokumenta"
        DataGridView1.Columns(8).HeaderText = "Datum prijema dokumenta"


        DataGridView1.Columns(6).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView1.Columns(7).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView1.Columns(8).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView1.Columns(9).HeaderText = "KONTO"
        DataGridView1.Columns(10).HeaderText = "DUGUJE"
        DataGridView1.Columns(11).HeaderText = "POTRAŽUJE"
        DataGridView1.Columns(10).DefaultCellStyle.Format = "0.00"
        DataGridView1.Columns(11).DefaultCellStyle.Format = "0.00"
        DataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        'kad zavrsimo gvozdenom pravilu zatvaramo cn
        Cn.Close()
        Me.Cursor = Cursors.Default
        Exit Sub
' Reached from any error after the On Error line; it restores the cursor and shows the error text
' before closing the connection.
GreskaUcitavanja:
        Me.Cursor = Cursors.Default
        MsgBox(Err.Description)
        If Cn IsNot Nothing Then Cn.Close()

    End Sub


    ''' <summary>
    ''' A missing or non-numeric ini value gives Val 0, so that column keeps its default width; keys
    ''' come from Str(I), e.g. " 3", matching the keys written by SpremiSirineDG1.
    ''' </summary>
    Private Sub SirineKolonaDG1()
        Dim ini As New IniFile(appPath & "\quaviria.ini")
        Dim I As Integer

        For I = 0 To DataGridView1.Columns.Count - 1
            If Val(ini.GetINISetting("NEISPRAVNIPARTNERIG1", Str(I))) <> 0 Then
                DataGridView1.Columns(I).Width = Val(ini.GetINISetting("NEISPRAVNIPARTNERIG1", Str(I)))
            End If
        Next
    End Sub
    Private Sub SpremiSirineDG1()
        Dim ini As New IniFile(appPath & "\quaviria.ini")
        Dim I As Integer

        ' Widths go to the same NEISPRAVNIPARTNERIG1 section that SirineKolonaDG1 reads on the
        ' next load.
        For I = 1 To DataGridView1.Columns.Count - 1
            ini.PutINISetting("NEISPRAVNIPARTNERIG1", Str(I), DataGridView1.Columns(I).Width)
        Next
    End Sub

    Private Sub frmNeispravniPartneri_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        SpremiSirineDG1()

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim rh As Integer
        Dim rw As Integer
        ColIndex = e.ColumnIndex

        ' Only data rows of the code and name columns open the editor; header clicks have RowIndex
        ' -1.
        If (ColIndex = 4 Or ColIndex = 5) And e.RowIndex >= 0 Then
            rw = DataGridView1.RowHeadersWidth
            ' The left edge is the row-header width plus every visible column to the left; e.g.
            ' headers 40 with hidden column 0 and widths 80, 120, 90 for columns 1–3 put column 4
            ' at 330.
            For I = 0 To e.ColumnIndex - 1
                If DataGridView1.Columns(I).Visible Then
                    rw += DataGridView1.Columns(I).Width
                End If
            Next
            rh = DataGridView1.Rows(0).Height
            ' Uses the first row's height for every row and counts rows from the top of the grid.
            TextBox1.Top = DataGridView1.Top + DataGridView1.ColumnHeadersHeight + rh * e.RowIndex
            TextBox1.Left = rw
            TextBox1.Width = DataGridView1.Columns(e.ColumnIndex).Width
            TextBox1.Text = DataGridView1.CurrentRow.Cells(e.ColumnIndex).Value
            TextBox1.Visible = True
            TextBox1.Focus()

            ' The partner list is placed just right of the edit box and runs from below the header
            ' to the grid's bottom.
            DataGridPart.Top = DataGridView1.Top + DataGridView1.ColumnHeadersHeight
            DataGridPart.Left = rw + TextBox1.Width
            DataGridPart.Height = DataGridView1.Height - DataGridView1.ColumnHeadersHeight




        End If
    End Sub


    Private Sub DataGridView1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEnter

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If ColIndex = 4 Or ColIndex = 5 Then
            ' Every change of the text reruns the partner query, so the popup follows each
            ' keystroke.
            FilterPart(TextBox1.Text)
        End If

    End Sub
    Private Sub FilterPart(Rijec As String)
        ' The length lets the query compare the leading characters of sifra; typing "AB" matches
        ' codes starting "AB" or names containing "AB".
        Dim Duzina As Integer = Len(Rijec)
        Dim ConnStringBaza As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PARTNERI_A
        Dim SQL1 As String = "SELECT * FROM partneri WHERE LEFT(sifra, ?) = ? or  naziv like ?   order BY naziv"

        Dim Cn As New OleDb.OleDbConnection(ConnStringBaza)
        Dim Ds As New DataSet
        Dim Da As New OleDb.OleDbDataAdapter(SQL1, Cn)
        ' OleDb binds ? markers by position, not by name, so these three must stay in the order
        ' length, code, name pattern.
        Da.SelectCommand.Parameters.AddWithValue("@duzina", Duzina)
        Da.SelectCommand.Parameters.AddWithValue("@sifra", Rijec)
        Da.SelectCommand.Parameters.AddWithValue("@naziv", "%" & Rijec & "%")
        Cn.Open()


        Da.Fill(Ds, "partneri")
        DataGridPart.DataSource = Ds.Tables("partneri")
        Cn.Close()

        ' Columns 11 onward are hidden, then selected ones below; the code expects the partneri
        ' table to have at least 13 columns.
        For I = 11 To DataGridPart.Columns.Count - 1
            DataGridPart.Columns(I).Visible = False
        Next
        DataGridPart.Columns(0).Visible = False
        DataGridPart.Columns(1).HeaderText = "Sifra"
        DataGridPart.Columns(2).HeaderText = "Naziv"
        DataGridPart.Columns(3).Visible = False
        DataGridPart.Columns(4).Visible = False
        DataGridPart.Columns(5).HeaderText = "Mjesto"
        DataGridPart.Columns(6).Visible = False
        DataGridPart.Columns(7).Visible = False
        DataGridPart.Columns(8).Visible = False
        DataGridPart.Columns(9).HeaderText = "JIB broj"
        DataGridPart.Columns(10).HeaderText = "PDV broj"
        DataGridPart.Columns(11).Visible = False
        DataGridPart.Columns(12).Visible = False

        ' With no matches or an empty text the popup is hidden and stored popup widths are not
        ' applied.
        If DataGridPart.Rows.Count > 0 And Rijec <> "" Then

            Dim ini As New IniFile(appPath & "\quaviria.ini")
            Dim I As Integer
            'ovo je nova linija koja podesava sirine kolona u datagridu
            For I = 0 To DataGridPart.Columns.Count - 1
                If Val(ini.GetINISetting("DATAGRIDPARTPOPUP", Str(I))) <> 0 Then
                    DataGridPart.Columns(I).Width = Val(ini.GetINISetting("DATAGRIDPARTPOPUP", Str(I)))
                End If

            Next
            ' From here any error in the rest of the routine is skipped without a message.
            On Error Resume Next

            ' The popup is shown only when the first result has a non-empty code.
            If Convert.ToString(DataGridPart.Rows(0).Cells(1).Value) <> "" Then
                DataGridPart.BringToFront()
                DataGridPart.Visible = True

            Else
                DataGridPart.Visible = False
            End If
        Else
            DataGridPart.Visible = False
        End If

    End Sub

    Private Sub DataGridPart_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridPart.CellContentClick
        Dim result As Integer
        If DataGridPart.Visible = True Then
            ' Both this and the row-header handler ask the same question and pass the same cells;
            ' a result of 7 is the No button, which cancels.
            result = MsgBox("Dali ste sigurni da izabrano knjiženje pripada partneru: " & DataGridPart.Rows(e.RowIndex).Cells(2).Value, MsgBoxStyle.YesNo)
            If result = 7 Then
                Exit Sub
            End If
            ' Cell mapping: 1 code, 2 name, 6 entity, 5 place, 9 JIB, 10 VAT number, 8 type; the
            ' journal ID comes from the hidden column 0 of the current main-grid row.
            SpremiPartnera(DataGridPart.Rows(e.RowIndex).Cells(1).Value, DataGridPart.Rows(e.RowIndex).Cells(2).Value, Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(6).Value), Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(5).Value), Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(9).Value), Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(10).Value), Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(8).Value), DataGridView1.CurrentRow.Cells(0).Value)

        End If
    End Sub
    Private Sub DataGridPart_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridPart.RowHeaderMouseClick
        Dim result As Integer
        If DataGridPart.Visible = True Then
            result = MsgBox("Dali ste sigurni da izabrano knjiženje pripada partneru: " & DataGridPart.Rows(e.RowIndex).Cells(2).Value, MsgBoxStyle.YesNo)
            If result = 7 Then
                Exit Sub
            End If
            SpremiPartnera(DataGridPart.Rows(e.RowIndex).Cells(1).Value, DataGridPart.Rows(e.RowIndex).Cells(2).Value, Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(6).Value), Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(5).Value), Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(9).Value), Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(10).Value), Convert.ToString(DataGridPart.Rows(e.RowIndex).Cells(8).Value), DataGridView1.CurrentRow.Cells(0).Value)

        End If
    End Sub
    ''' <summary>
    ''' Writes the chosen partner into one journal row, then clears the editor and popup and
    ''' reloads, so the fixed row drops out of the list because its code is no longer blank.
    ''' </summary>
    Private Sub SpremiPartnera(PartnerSifra As String, PartnerNaziv As String, PartnerEntitet As String, PartnerMjesto As String, PartnerJIB As String, PartnerPDV As String, PartnerTip As String, ID As Long)
        Dim db As DAO.DBEngine = New DAO.DBEngine
        Dim DBP As DAO.Database

        DBP = db.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' Single quotes in each value are doubled so they stay inside the SQL string literals; the
        ' ID is appended as a number.
        DBP.Execute("Update dnevnik set partnersifra = '" & Replace(PartnerSifra, "'", "''") & "', partnernaziv = '" & Replace(PartnerNaziv, "'", "''") & "', partnerentitet = '" & Replace(PartnerEntitet, "'", "''") & "', partnermjesto = '" & Replace(PartnerMjesto, "'", "''") & "', partenrjib = '" & Replace(PartnerJIB, "'", "''") & "', partnerpdv = '" & Replace(PartnerPDV, "'", "''") & "', partnertip = '" & Replace(PartnerTip, "'", "''") & "' where id = " & ID)
        DBP.Close()
        TextBox1.Text = ""
        TextBox1.Visible = False
        DataGridPart.Visible = False
        LoadGrid()
    End Sub


    Private Sub DataGridPart_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridPart.RowEnter
    End Sub

    Private Sub frmNeispravniPartneri_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
    End Sub

    Private Sub frmNeispravniPartneri_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The main grid fills the form below the toolbar, and TextBox2 stretches to the right
        ' edge.
        DataGridView1.Top = ToolStrip1.Height
        DataGridView1.Height = Me.Height - ToolStrip1.Height
        DataGridView1.Left = 0
        DataGridView1.Width = Me.Width

        TextBox2.Width = Me.Width - TextBox2.Left
    End Sub

    Private Sub frmNeispravniPartneri_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' The new form is shown modeless with frmMain as owner, so this list does not refresh when
        ' a partner is added.
        frmDodajPartnera.Show(frmMain)

    End Sub

    Private Sub DataGridView1_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        ' Shows the result of NazivKonta for the konto cell of the row being entered.
        TextBox2.Text = NazivKonta(DataGridView1.Rows(e.RowIndex).Cells(9).Value)
    End Sub

    Private Sub frmNeispravniPartneri_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter

    End Sub
End Class
