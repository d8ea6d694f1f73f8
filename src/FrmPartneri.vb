' Maintains the partneri table in the Access database at PARTNERI_A through one form. The form
' offers a grid listing, prefix filters, an add/edit panel, deletion, a country list and a bulk
' import that replaces every partner with rows from another Access table or an Excel sheet. Reads
' go through OleDb adapters bound to DataGridView1, and writes go through DAO recordsets. After a
' write, a one-shot timer reloads the grid on its next tick. Positions 1 to 12 tie together the
' grid columns, the panel controls and the recordset fields, so the column order of partneri must
' match them. Column widths are kept in an ini section, and ZadnjiRow lets a reload scroll back to
' the last row.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports System.Data.OleDb


Public Class frmPartneri
    ''' <summary>
    ''' Holds the sheet rows read by UvozKPEXC. The grid stays bound to them until the next reload,
    ''' and ExportDTGRIDTOacces reads those rows back from the grid.
    ''' </summary>
    Dim ds1 As New DataSet
    Dim ds2 As New DataSet
    ''' <summary>
    ''' Index of the row the grid last left, set by RowLeave. DatagridREFRESH uses it to scroll to
    ''' that row and select it again after a reload.
    ''' </summary>
    Dim ZadnjiRow As Integer
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        TextBox1.Text = "" ' Kada se aktivira textbox -> ocisti tekst u textboxu
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
    ''' <summary>
    ''' Keys are built with Str(i), which puts a leading space before a positive number (Str(3)
    ''' gives " 3"). SirineKolonaDG1 builds its keys the same way, so the keys match. Column 0 is
    ''' skipped because it is always hidden.
    ''' </summary>
    Private Sub frmPartneri_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'U inu zapisujem sirine kolona u datagridu
        Dim ini As New IniFile(appPath & "\quaviria.ini")
        Dim i As Integer
        For i = 1 To DataGridView1.Columns.Count - 1
            ini.PutINISetting("PARTNERIDATAGRID1", Str(i), DataGridView1.Columns(i).Width)
        Next i
    End Sub

    Private Sub frmPartneri_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DodajDrzave(Me, ComboBox2)

        'Ovo sam morao uraditi da bi se mogao pristupiti bazi preko Dao
        Dim acapp2 As New DAO.DBEngine
        Dim db2 As DAO.Database
        Dim rs2 As DAO.Recordset
        db2 = acapp2.OpenDatabase(PARTNERI_A)
        rs2 = db2.OpenRecordset("select * from partneri order by naziv")
        If rs2.RecordCount > 0 Then rs2.MoveLast() ' bez ovoga nece pokupiti sve podatke
        db2.Close()
        ' ZadnjiRow is still 0 at load, so the first row gets selected.
        DatagridREFRESH()

    End Sub

    ''' <summary>
    ''' Clearing the box raises TextChanged, but FILTER does not run because the text is now empty.
    ''' </summary>
    Private Sub TextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.GotFocus
        TextBox2.Text = ""
    End Sub

    ''' <summary>
    ''' Filters on every keystroke. When the box becomes empty, no query runs and the grid keeps its
    ''' last filtered rows until Button2 reloads.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If TextBox2.Text <> "" Then
            FILTER()
        End If
    End Sub

    ''' <summary>
    ''' Centres both panels horizontally. The grid keeps 2.5 times its left margin on the right:
    ''' with Left 12 and a form width of 800, the grid is 800 - 30 = 770 wide. Its height leaves 50
    ''' pixels below it.
    ''' </summary>
    Private Sub frmPartneri_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize


        GroupBox1.Left = Me.Width / 2 - GroupBox1.Width / 2
        GroupBox2.Left = Me.Width / 2 - GroupBox2.Width / 2

        DataGridView1.Width = Me.Width - DataGridView1.Left * 2.5
        DataGridView1.Height = Me.Height - DataGridView1.Top - 50
    End Sub


    ''' <summary>
    ''' Reloads every partner, sorted by Val(sifra) so that "10" comes after "9". The filter queries
    ''' instead sort sifra as text, where "10" comes before "9". Headers are then set by position,
    ''' the selection is restored, and the stored widths are applied.
    ''' </summary>
    Sub DatagridREFRESH()

        'Punjenje datagrid1
        Dim conStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PARTNERI_A
        Dim myAdapter As OleDbDataAdapter
        Dim ds As New DataSet

        Dim sqlquery As String = "SELECT * FROM partneri ORDER BY val(sifra)"

        Dim con As OleDbConnection = New OleDbConnection(conStr)
        myAdapter = New OleDbDataAdapter(sqlquery, con)
        con.Open()

        myAdapter.Fill(ds, "partneri")
        DataGridView1.DataSource = ds.Tables("partneri")

        'Dis imam konekciju moze da se ukine 
        con.Close()


        ' Column 0 is not shown. Columns 1 to 12 follow the same order that Button4_Click reads
        ' and Button6_Click writes.
        DataGridView1.Columns(0).Visible = False ' Eureka
        DataGridView1.Columns(1).HeaderText = "Sifra"
        DataGridView1.Columns(2).HeaderText = "Naziv"
        DataGridView1.Columns(3).HeaderText = "Adresa"
        DataGridView1.Columns(4).HeaderText = "Postanski broj"
        DataGridView1.Columns(5).HeaderText = "Mjesto"
        DataGridView1.Columns(6).HeaderText = "Entitet"
        DataGridView1.Columns(7).HeaderText = "Drzava"
        DataGridView1.Columns(8).HeaderText = "Tip partnera"
        DataGridView1.Columns(9).HeaderText = "JIB broj"
        DataGridView1.Columns(10).HeaderText = "PDV broj"
        DataGridView1.Columns(11).HeaderText = "Email"
        DataGridView1.Columns(12).HeaderText = "Telefon"


        ' Any columns the table has past Telefon are hidden here. The two filter subs leave them
        ' visible.
        For i = 13 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).Visible = False ' Eureka
        Next

        ' If ZadnjiRow points past the last row, for example 10 when only rows 0 to 9 remain after
        ' a delete, the error jumps to 100. There it steps back to row 9 and tries again with
        ' errors ignored.
        If DataGridView1.Rows.Count > 0 Then
            On Error GoTo 100
            DataGridView1.FirstDisplayedScrollingRowIndex = ZadnjiRow
            DataGridView1.Rows(ZadnjiRow).Selected = True
            ' Leaves before SirineKolonaDG1, so stored widths are applied here only when the grid
            ' is empty or the error path ran.
            Exit Sub
100:
            On Error Resume Next
            ZadnjiRow = ZadnjiRow - 1
            DataGridView1.FirstDisplayedScrollingRowIndex = ZadnjiRow
            DataGridView1.Rows(ZadnjiRow).Selected = True
        End If
        SirineKolonaDG1()
    End Sub

    ''' <summary>
    ''' Val returns 0 for a missing or non-numeric entry, and a 0 leaves the column at its current
    ''' width. A stored "150" sets the width to 150.
    ''' </summary>
    Private Sub SirineKolonaDG1()
        'SIRINE KOLONA AUTOMATSKI ==============
        Dim ini As New IniFile(appPath & "\quaviria.ini")
        Dim i As Integer
        For i = 1 To DataGridView1.Columns.Count - 1
            If Val(ini.GetINISetting("PARTNERIDATAGRID1", Str(i))) <> 0 Then
                DataGridView1.Columns(i).Width = Val(ini.GetINISetting("PARTNERIDATAGRID1", Str(i)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prepares the panel for a new partner. The sifra comes from NOVASIFRAPART and its box is
    ''' locked. ComboBox1 and ComboBox3 keep whatever they held before. The country list is rebuilt
    ''' with four fixed names, a separator item, and then every name from drzave in name order.
    ''' </summary>
    Protected Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click


        DOKUMENT = "PARTNERI"
        TextBox3.Enabled = False
        TextBox3.Text = NOVASIFRAPART()
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        TextBox13.Text = ""

        ComboBox2.Items.Clear()
        ComboBox2.Items.Add("Bosna i Hercegovina")
        ComboBox2.Items.Add("Crna Gora")
        ComboBox2.Items.Add("Hrvatska")
        ComboBox2.Items.Add("Srbija")
        ComboBox2.Items.Add("_________________________________________________________")

        Dim acapp1 As New DAO.DBEngine
        Dim db1 As DAO.Database
        Dim rs1 As DAO.Recordset
        db1 = acapp1.OpenDatabase(PARTNERI_A)
        rs1 = db1.OpenRecordset("select * from drzave order by naziv") ' U tabeli drzave u prvoj koloni nabavi podatak
        Do Until rs1.EOF
            ComboBox2.Items.Add(rs1.Fields(0).Value)
            rs1.MoveNext()
        Loop
        db1.Close()

        GroupBox1.Visible = True
        ' This caption is the mode flag that Button6_Click tests to choose an insert.
        Button6.Text = "Dodaj"
    End Sub

    ''' <summary>
    ''' Saves the panel either as a new row or over the row whose sifra is in TextBox3, depending on
    ''' the caption of Button6.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim acapp As New DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        db = acapp.OpenDatabase(PARTNERI_A)

        If Button6.Text = "Dodaj" Then
            rs = db.OpenRecordset("partneri")
            rs.AddNew()
            ' Fields 1 and up start at 0, so a field not written below still gets a value. Field 0
            ' is never written.
            For i = 1 To rs.Fields.Count - 1
                rs.Fields(i).Value = 0
            Next
        Else
            ' TextBox3 is disabled in both modes, so the sifra used to find the row is the one
            ' loaded from the grid. Apostrophes are doubled so they stay inside the literal:
            ' O'Neil becomes O''Neil.
            rs = db.OpenRecordset("select * from partneri where sifra = '" & Replace(TextBox3.Text, "'", "''") & "'")
            rs.Edit()
        End If

        ' Fields 1 to 12 take the controls in the same order that Button4_Click filled them from
        ' the grid columns.
        rs.Fields(1).Value = TextBox3.Text
        rs.Fields(2).Value = TextBox4.Text
        rs.Fields(3).Value = TextBox5.Text
        rs.Fields(4).Value = TextBox6.Text
        rs.Fields(5).Value = TextBox7.Text
        rs.Fields(6).Value = ComboBox1.Text
        rs.Fields(7).Value = ComboBox2.Text
        rs.Fields(8).Value = ComboBox3.Text
        rs.Fields(9).Value = TextBox8.Text
        rs.Fields(10).Value = TextBox9.Text
        rs.Fields(11).Value = TextBox10.Text
        rs.Fields(12).Value = TextBox13.Text
        ' Update with 1 is DAO's regular update type.
        rs.Update(1)

        db.Close()
        MsgBox("Podaci su spremljani")
        ' The reload happens on the timer's next tick, not inside this handler.
        Timer1.Enabled = True
        GroupBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Copies cells 1 to 12 of the current row into the panel and sets the caption to "Spremi", so
    ''' Button6_Click updates instead of inserting.
    ''' </summary>
    Protected Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TextBox3.Enabled = False
        ' CurrentRow is Nothing when the grid is empty (a filter with no matches): nothing to edit.
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        TextBox3.Text = DataGridView1.CurrentRow.Cells(1).Value.ToString
        TextBox4.Text = DataGridView1.CurrentRow.Cells(2).Value.ToString
        TextBox5.Text = DataGridView1.CurrentRow.Cells(3).Value.ToString
        TextBox6.Text = DataGridView1.CurrentRow.Cells(4).Value.ToString
        TextBox7.Text = DataGridView1.CurrentRow.Cells(5).Value.ToString
        ComboBox1.Text = DataGridView1.CurrentRow.Cells(6).Value.ToString
        ' A country from drzave or from an import joins the drop-down list, so saving keeps it.
        If ComboBox2.FindStringExact(DataGridView1.CurrentRow.Cells(7).Value.ToString) < 0 Then ComboBox2.Items.Add(DataGridView1.CurrentRow.Cells(7).Value.ToString)
        ComboBox2.Text = DataGridView1.CurrentRow.Cells(7).Value.ToString
        ComboBox3.Text = DataGridView1.CurrentRow.Cells(8).Value.ToString
        TextBox8.Text = DataGridView1.CurrentRow.Cells(9).Value.ToString
        TextBox9.Text = DataGridView1.CurrentRow.Cells(10).Value.ToString
        TextBox10.Text = DataGridView1.CurrentRow.Cells(11).Value.ToString
        TextBox13.Text = DataGridView1.CurrentRow.Cells(12).Value.ToString
        GroupBox1.Visible = True
        Button6.Text = "Spremi"
    End Sub
    ''' <summary>
    ''' Disables itself first, so each time the timer is enabled the grid reloads exactly once.
    ''' </summary>
    Public Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        DatagridREFRESH()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GroupBox1.Visible = False
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' CurrentRow is Nothing when the grid is empty (a filter with no matches): nothing to delete.
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim sifra As String = DataGridView1.CurrentRow.Cells(1).Value.ToString
        Dim naziv As String = DataGridView1.CurrentRow.Cells(2).Value.ToString

        ' The result is held as a String, and the comparison with vbNo converts it back to a
        ' number.
        Dim AnsNarudzba1 As String = MsgBox("Da li zelite da izbrisete partnera: " & vbNewLine & sifra & " - " & naziv, MsgBoxStyle.YesNo)
        If AnsNarudzba1 = vbNo Then
            Exit Sub
        Else

            Dim acapp1 As New DAO.DBEngine
            Dim db1 As DAO.Database
            Dim rs1 As DAO.Recordset
            db1 = acapp1.OpenDatabase(PARTNERI_A)
            ' Removes every row with this sifra, so partners that share a code are all deleted.
            db1.Execute("delete from partneri where sifra = '" & Replace(sifra, "'", "''") & "'")
            MsgBox("Partner je izbrisan")
            ' After the reload, ZadnjiRow points where the deleted row was. If that row was the
            ' last one, DatagridREFRESH's error path selects the row before it.
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prefix match on sifra, where the length is that of the typed text. "12" matches 12, 120 and
    ''' 1234 but not 312. Sifra is sorted as text, so 120 comes before 13.
    ''' </summary>
    Private Sub FILTERSIFRA()

        Dim FLT As String = TextBox1.Text
        Dim lenSIF As Integer = Len(FLT)
        ' Apostrophes are doubled so the typed text stays inside the SQL literal.
        Dim FLTsql As String = Replace(FLT, "'", "''")

        Dim conStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PARTNERI_A
        Dim myAdapter As OleDbDataAdapter
        Dim ds As New DataSet
        Dim sqlquery As String = "SELECT * FROM partneri WHERE LEFT(sifra,'" & lenSIF & "') = '" & FLTsql & "' order BY sifra"

        Dim con As OleDbConnection = New OleDbConnection(conStr)
        myAdapter = New OleDbDataAdapter(sqlquery, con)
        con.Open()

        myAdapter.Fill(ds, "partneri")
        DataGridView1.DataSource = ds.Tables("partneri")
        'Dis imam konekciju moze da se ukine 
        con.Close()

        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "Sifra"
        DataGridView1.Columns(2).HeaderText = "Naziv"
        DataGridView1.Columns(3).HeaderText = "Adresa"
        DataGridView1.Columns(4).HeaderText = "Postanski broj"
        DataGridView1.Columns(5).HeaderText = "Mjesto"
        DataGridView1.Columns(6).HeaderText = "Entitet"
        DataGridView1.Columns(7).HeaderText = "Drzava"
        DataGridView1.Columns(8).HeaderText = "Tip partnera"
        DataGridView1.Columns(9).HeaderText = "JIB broj"
        DataGridView1.Columns(10).HeaderText = "PDV broj"
        DataGridView1.Columns(11).HeaderText = "Email"
        DataGridView1.Columns(12).HeaderText = "Telefon"
        SirineKolonaDG1()
    End Sub
    ''' <summary>
    ''' Filters only when a code was typed. Otherwise it asks for one and moves focus to TextBox1,
    ''' and TextBox1's GotFocus handler then clears it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text <> "" Then
            FILTERSIFRA()
        Else
            MsgBox("Unesite oznaku sifre")
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A row matches if any of sifra, naziv, jib, pdv or mjesto starts with the typed text. For
    ''' example, "Sa" matches a naziv of "Sarajevo Promet" or a mjesto of "Sarajevo".
    ''' </summary>
    Private Sub FILTER()

        Dim FLT As String = TextBox2.Text
        Dim lenSIF As Integer = Len(FLT)
        Dim FLTsql As String = Replace(FLT, "'", "''")
        Dim conStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PARTNERI_A
        Dim myAdapter As OleDbDataAdapter
        Dim ds As New DataSet
        Dim sqlquery As String = "SELECT * FROM partneri WHERE LEFT(sifra,'" & lenSIF & "') = '" & FLTsql & "' or " _
            & " LEFT(naziv,'" & lenSIF & "') = '" & FLTsql & "' or LEFT(jib,'" & lenSIF & "') = '" & FLTsql _
            & "' or LEFT(pdv,'" & lenSIF & "') = '" & FLTsql & "' or LEFT(mjesto,'" & lenSIF & "') = '" & FLTsql & "'  order BY sifra"

        Dim con As OleDbConnection = New OleDbConnection(conStr)
        myAdapter = New OleDbDataAdapter(sqlquery, con)
        con.Open()

        myAdapter.Fill(ds, "partneri")
        DataGridView1.DataSource = ds.Tables("partneri")
        'Dis imam konekciju moze da se ukine 
        con.Close()

        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "Sifra"
        DataGridView1.Columns(2).HeaderText = "Naziv"
        DataGridView1.Columns(3).HeaderText = "Adresa"
        DataGridView1.Columns(4).HeaderText = "Postanski broj"
        DataGridView1.Columns(5).HeaderText = "Mjesto"
        DataGridView1.Columns(6).HeaderText = "Entitet"
        DataGridView1.Columns(7).HeaderText = "Drzava"
        DataGridView1.Columns(8).HeaderText = "Tip partnera"
        DataGridView1.Columns(9).HeaderText = "JIB broj"
        DataGridView1.Columns(10).HeaderText = "PDV broj"
        DataGridView1.Columns(11).HeaderText = "Email"
        DataGridView1.Columns(12).HeaderText = "Telefon"
        SirineKolonaDG1()

    End Sub

    ''' <summary>
    ''' Clearing TextBox2 does not run FILTER because its text is empty. The timer then reloads the
    ''' full list.
    ''' </summary>
    Public Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
        Timer1.Enabled = True
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        WinApi.Shell32.ShellExecute(appPath & "\DATA\Template\partneriprimer.mdb")
    End Sub
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        WinApi.Shell32.ShellExecute(appPath & "\DATA\Template\partneriprimer.xls")
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        GroupBox2.Visible = True
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        GroupBox2.Visible = False
    End Sub

    ''' <summary>
    ''' RadioButton1 selects an Access source and RadioButton2 an Excel source. After a file is
    ''' picked, ComboBox4 lists its tables or sheets. If the dialog is cancelled, TextBox12 keeps
    ''' its earlier path and the listing still runs on it.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        If RadioButton1.Checked = True Then
            OpenFileDialog1.Filter = "MS acces baza podataka(*.mdb)|*.mdb|Sve datoteke (*.*)|*.*"
        Else
            OpenFileDialog1.Filter = "MS EXCEL (*.xl*)|*.xl*|Sve datoteke (*.*)|*.*"
        End If
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox12.Text = OpenFileDialog1.FileName
        End If


        ComboBox4.Items.Clear()
        ' MS excel u kombo

        If RadioButton2.Checked = True Then
            ' HDR=NO only matters for listing. Each TABLE_NAME comes back as a sheet name with a
            ' trailing "$", such as "Sheet1$", and that exact text is later used in UvozKPEXC's
            ' query.
            Dim connstring As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & TextBox12.Text & ";Extended Properties=""Excel 12.0 Xml;HDR=NO"";"

            Dim conn As OleDbConnection = New OleDbConnection(connstring)
            conn.Open()
            Dim dt As DataTable = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            Dim slist As New List(Of String) ' Sheet list arra
            For Each dr As DataRow In dt.Rows
                slist.Add(dr("TABLE_NAME").ToString()) 'Get the names of the worksheets.
            Next

            For Each worksheetName As String In slist ' Add all sheet name to Combobox
                'Name of sheet have value as table so while we want to name of sheet we need to use "TABLE_NAME"
                ComboBox4.Items.Add(worksheetName)
            Next
            conn.Close()

        End If

        'punjenje kombo1 sa tabelama izabrane MS Access datoteke
        If RadioButton1.Checked = True Then
            Dim acapp1 As New DAO.DBEngine
            Dim db1 As DAO.Database
            Dim td As DAO.TableDef

            db1 = acapp1.OpenDatabase(TextBox12.Text)
            For Each td In db1.TableDefs
                ' System tables named MSys* and names starting with ~ are left out of the list.
                If td.Name Like "MSys*" Or td.Name Like "~*" Then
                    ' Nista
                Else
                    ComboBox4.Items.Add(td.Name)
                End If
            Next td
            td = Nothing
            db1 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Once the user confirms, every partner is deleted before the import starts. An import that
    ''' fails partway therefore leaves the table empty or only partly filled.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        If ComboBox4.Text = "" Then
            MsgBox("Odredite tabelu iz baze podataka")
            ComboBox4.Focus()
            Exit Sub
        End If
        Dim odgovorBrisanje As Integer
        odgovorBrisanje = MsgBox("Partneri ce biti izbrisan." & vbNewLine & "Bice uvezeni novi partneri." & vbNewLine & "Da li ste sigurni ?", MsgBoxStyle.YesNo)

        If odgovorBrisanje = vbYes Then
            BrisanjeKP()
            If RadioButton1.Checked = True Then
                UvozKPACC()
            Else
                UvozKPEXC()
                ' The Excel path loads the sheet into the grid first, and then writes the grid
                ' rows into partneri.
                ExportDTGRIDTOacces()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes every row of partneri, with no condition.
    ''' </summary>
    Private Sub BrisanjeKP()
        Dim acapp As New DAO.DBEngine
        Dim db As DAO.Database
        db = acapp.OpenDatabase(PARTNERI_A)
        db.Execute("delete from partneri")
        db.Close()
    End Sub
    ''' <summary>
    ''' Appends each row of the chosen table, ordered by sifra, so the source must have a sifra
    ''' column. Source fields are copied by position 1 to 12, and source field 0 is ignored.
    ''' </summary>
    Private Sub UvozKPACC()
        'samo uvoz iz acessa
        Dim acappKP As New DAO.DBEngine
        Dim dbKP As DAO.Database
        Dim rsKP As DAO.Recordset

        dbKP = acappKP.OpenDatabase(PARTNERI_A)
        rsKP = dbKP.OpenRecordset("partneri")

        Dim acapp2 As New DAO.DBEngine
        Dim db2 As DAO.Database
        Dim rs2 As DAO.Recordset

        db2 = acapp2.OpenDatabase(TextBox12.Text)
        ' fiksna imena odnosno naziv kolona treba osigurati kao  redoslijed ( sifra-naziv-adresa-postanski broj-mjesto.... )
        Dim TabelaKP As String
        TabelaKP = ComboBox4.Text ' tabela koja ce se procitati
        Dim QueryKP As String
        ' The name is bracketed, so a table name with a space, such as "stari partneri", is read.
        QueryKP = "select * from [" & TabelaKP & "] order by sifra"
        rs2 = db2.OpenRecordset(QueryKP)

        Do Until rs2.EOF
            ' Lets the form repaint and respond between rows.
            Application.DoEvents()
            rsKP.AddNew()

            'Prvo napravimo zbrku
            For i = 1 To rsKP.Fields.Count - 1 ' neprebacivan je u kolone da ne bude nesto u kolonama koje ne postoje
                rsKP.Fields(i).Value = 0
            Next
            'proitajmo 12 drugih  polja 
            Dim a As Integer
            For a = 1 To 12 ' za prvih 12 kolona
                ' Type 10 is DAO's text type. A null becomes "", and longer text is cut to the
                ' target size, so a 60-character name going into a 50-character field keeps its
                ' first 50 characters. Fields of other types get the source value as it is.
                If rsKP.Fields(a).Type = 10 Then ' polje je text
                    If IsDBNull(rs2.Fields(a).Value) Then
                        rsKP.Fields(a).Value = ""
                    Else
                        rsKP.Fields(a).Value = Strings.Left(rs2.Fields(a).Value, rsKP.Fields(a).Size)
                    End If
                Else
                    rsKP.Fields(a).Value = rs2.Fields(a).Value
                End If
            Next

            rsKP.Update(1)

            rs2.MoveNext()
        Loop
        dbKP.Close()
        db2.Close()

        ' Timer3's tick reloads the grid once this import finishes.
        Timer3.Enabled = True
        MsgBox("Uvoz je gotov")
        GroupBox2.Visible = False
    End Sub
    ''' <summary>
    ''' Reads the whole chosen sheet through ACE. No HDR setting is given, so the provider's default
    ''' header handling applies. The grid is then bound to the result, and ExportDTGRIDTOacces reads
    ''' the rows from there.
    ''' </summary>
    Private Sub UvozKPEXC()
        'samo uvoz iz MS excela bez refreah grida i bez brisanja partnera
        'import podataka iz excela u datagrid
        Dim file As String = TextBox12.Text
        Dim constr As String
        constr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & file & ";Extended Properties=Excel 12.0;"

        Dim conn As New OleDb.OleDbConnection(constr)
        Dim da As New OleDbDataAdapter
        Dim cmd As New OleDbCommand
        cmd.Connection = conn
        cmd.CommandText = "SELECT * FROM [" & ComboBox4.Text & "]"
        da.SelectCommand = cmd
        Dim liked As String
        Try
            liked = LCase(Replace(ComboBox4.Text, "$", ""))
            ' Fill and DataMember use the same literal table name, so the two strings must stay
            ' identical. Each import fills a new data set, so the rows of an earlier import are not
            ' imported again.
            ds1 = New DataSet
            da.Fill(ds1, "& rijeckombo &")
            DataGridView1.DataSource = ds1
            DataGridView1.DataMember = "& rijeckombo &"
            SirineKolonaDG1()

        Catch ex As Exception
            ' The failure is only reported, so Button9_Click still calls ExportDTGRIDTOacces on
            ' whatever the grid holds.
            System.Windows.Forms.MessageBox.Show("Import Failed, correct Column name in the sheet!")
        End Try

    End Sub
    ''' <summary>
    ''' One-shot reload, the same as Timer1_Tick.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Timer3.Enabled = False
        DatagridREFRESH()
    End Sub

    ''' <summary>
    ''' Appends one record per grid row, taking cells 1 to 12 by position. Cell 0 is skipped, so the
    ''' sheet's first column is ignored and its second to thirteenth columns become sifra through
    ''' telefon. Each field is written as the cell's text.
    ''' </summary>
    Private Sub ExportDTGRIDTOacces()
        ' Export podatka iz dataGridView1 u tabelu

        Dim acapp As New DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        'Export podatka iz dataGridView1 u bazu
        db = acapp.OpenDatabase(PARTNERI_A)
        rs = db.OpenRecordset("partneri")


        For i = 0 To DataGridView1.Rows.Count - 1
            rs.AddNew()
            ' Every field starts at 0, as in Button6_Click, before cells 1 to 12 overwrite their
            ' fields.
            For a = 1 To rs.Fields.Count - 1 ' prvo ocistim 
                rs.Fields(a).Value = 0
            Next
            rs.Fields(1).Value = DataGridView1.Rows(i).Cells(1).Value.ToString
            rs.Fields(2).Value = DataGridView1.Rows(i).Cells(2).Value.ToString
            rs.Fields(3).Value = DataGridView1.Rows(i).Cells(3).Value.ToString
            rs.Fields(4).Value = DataGridView1.Rows(i).Cells(4).Value.ToString
            rs.Fields(5).Value = DataGridView1.Rows(i).Cells(5).Value.ToString
            rs.Fields(6).Value = DataGridView1.Rows(i).Cells(6).Value.ToString
            rs.Fields(7).Value = DataGridView1.Rows(i).Cells(7).Value.ToString
            rs.Fields(8).Value = DataGridView1.Rows(i).Cells(8).Value.ToString
            rs.Fields(9).Value = DataGridView1.Rows(i).Cells(9).Value.ToString
            rs.Fields(10).Value = DataGridView1.Rows(i).Cells(10).Value.ToString
            rs.Fields(11).Value = DataGridView1.Rows(i).Cells(11).Value.ToString
            rs.Fields(12).Value = DataGridView1.Rows(i).Cells(12).Value.ToString
            rs.Update(1)
        Next

        db.Close()

        MsgBox("Uvoz je gotov")

        ' Reloading replaces the imported sheet in the grid with the saved partneri rows.
        Timer1.Enabled = True
        GroupBox2.Visible = False

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Kept for DatagridREFRESH, which scrolls to this row and selects it after a reload.
    ''' </summary>
    Private Sub DataGridView1_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowLeave
        ZadnjiRow = e.RowIndex
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim countryName As String = InputBox("Unesite naziv države")
        ' InputBox returns "" both when the box is left empty and when it is cancelled, so both
        ' cases add nothing.
        If countryName = "" Then Exit Sub

        'Dodavanje drzave u tabelu
        Dim acappD As New DAO.DBEngine
        Dim dbD As DAO.Database
        Dim rsD As DAO.Recordset
        dbD = acappD.OpenDatabase(PARTNERI_A)

        ' UCase is applied on both sides, so "srbija" finds an existing "Srbija". Apostrophes are
        ' doubled for the literal.
        rsD = dbD.OpenRecordset("select * from drzave where Ucase(Naziv) = '" & UCase(Replace(countryName, "'", "''")) & "'")
        If rsD.RecordCount > 0 Then
            MsgBox("Navedena država postoji u bazi")
            dbD.Close()
            Exit Sub
        End If


        ' The new row is added through the filtered recordset, which is empty here, and it is
        ' stored in drzave.
        rsD.AddNew()
        rsD.Fields("Naziv").Value = countryName
        rsD.Update(1)
        dbD.Close()
        MsgBox("Država je uspješno dodata")
        ' The list is a drop-down list, so the new country joins its items to be chosen. Button3_Click
        ' rebuilds the list from drzave.
        ComboBox2.Items.Add(countryName)
        ComboBox2.Text = countryName
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub
End Class
