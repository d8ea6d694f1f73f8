' Prepares the posting form on load and binds its journal grid to a temporary Access database kept
' per company and per business year. Load first queries the main database for remote business
' units, then fills the month lists, shows or hides controls from company-wide settings, resets
' the form's flags and attaches shared Enter/Leave handlers to the text boxes. It then reads the
' temporary journal to pick the matching entry in frmMain.ComboBox3 before Datagrid2REFRESH
' rebinds DataGridView2. Datagrid2REFRESH reloads the dnevnik table, sets captions, formats,
' visibility and editability, copies the column set into DataGridSelekt and records which columns
' are visible, calling SirineKolonaDG2 for widths saved in quaviria.ini. A locked year hides most
' toolbar commands at the end of Load.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Threading
Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Integer flag set to 1 by Load; it starts every form instance at that value.
    ''' </summary>
    Dim NalogPSpremljen As Integer
    ''' <summary>
    ''' Integer flag set to 1 by Load, alongside the shared Spremljeno and PITAO flags.
    ''' </summary>
    Dim PrivremenoSpremljeno As Integer

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridKonto As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ComboKolona As System.Windows.Forms.ComboBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton

    ''' <summary>
    ''' Runs once per form instance; the code above the On Error line is not guarded, so a failure
    ''' opening the main database raises an exception, while every later step that fails is skipped
    ''' silently.
    ''' </summary>
    Private Sub frmKnjizenje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridPart, DataGridView2)
        Dim DBASA As DAO.Database
        Dim RS As DAO.Recordset
        Dim DAO_Engine As DAO.DBEngine
        DAO_Engine = New DAO.DBEngine
        DBASA = DAO_Engine.OpenDatabase(PATH_GLAVNA_BAZA)
        ' Apostrophes in the company code are doubled so the value stays inside the SQL string
        ' literal; only rows flagged udaljena = 1 count.
        RS = DBASA.OpenRecordset("select * from " & "poslovnejedinice" & " where jibfirme = '" & Replace(FIRMA_SIFRA, "'", "''") & "' and udaljena = 1")
        ' A DAO RecordCount is nonzero as soon as the recordset holds at least one row, so this
        ' test only asks whether any remote unit exists, not how many.
        If RS.RecordCount > 0 Then
            Me.ToolStripButton27.Visible = True
        Else
            Me.ToolStripButton27.Visible = False
        End If
        RS.Close()
        DBASA.Close()
        ' Centres Button5 on the top-left header corner of DataGridView2; with a header height of
        ' 40 and a button height of 24, Top becomes the grid's Top plus 20 minus 12, that is plus
        ' 8.
        Button5.Top = DataGridView2.Top + DataGridView2.ColumnHeadersHeight / 2 - Button5.Height / 2
        Button5.Left = DataGridView2.Left + DataGridView2.RowHeadersWidth / 2 - Button5.Width / 2

        ' From here to the end of Load, any failing statement is skipped and execution continues
        ' with the next one, so a missing file or setting leaves the related control in its
        ' designer state.
        On Error Resume Next
        LoadAlati()
        ComboBox1.Items.Clear()
        ' Takes the third and fourth characters of the business year, so the month lists read
        ' MM-YY; a year ending in 37 gives items from 01-37 to 12-37.
        Dim GGNN As String = Mid$(POSLOVNA_GODINA, 3, 2)
        For i = 1 To 12
            ComboBox1.Items.Add(Format(i, "00") & "-" & GGNN)
        Next
        ComboBox4.Items.Clear()
        For i = 1 To 12
            ComboBox4.Items.Add(Format(i, "00") & "-" & GGNN)
        Next
        If FIRMA_IMA_PJ = 1 Then
            ToolStripButton13.Visible = True
        Else
            ToolStripButton13.Visible = False
        End If
        DataGridPart.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(215, 228, 242)
        DataGridKonto.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(215, 228, 242)
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(215, 228, 242)
        DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(215, 228, 242)
        DataGridView4.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(215, 228, 242)
        Me.KeyPreview = True
        ' When orders must be saved before posting begins, the two buttons that offer that step
        ' are hidden.
        If SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA = 1 Then
            Button11.Visible = False
            Button14.Visible = False
        Else
            Button11.Visible = True
            Button14.Visible = True
        End If
        Label59.Text = ""
        Label60.Text = ""

        IZ_KNJIZENJA = 1
        LoadVrstaDok()
        Button22.Text = "DODAJ" & vbCrLf & "NOVU VRSTU"

        ' Imported data pre-fills the description only if the box is still empty, but the two
        ' dates are always overwritten with the imported range.
        If IMPORT_OPIS <> "" Then
            If TextBox6.Text = "" Then
                TextBox6.Text = IMPORT_OPIS
            End If
            DateTimePicker1.Value = IMPORT_DATUM_OD
            DateTimePicker2.Value = IMPORT_DATUM_DO
        End If
        Dim DatumDAN = Today
        ' These flags are reset to their starting values on each load, so earlier posting sessions
        ' do not carry over into this form instance.
        PrivremenoSpremljeno = 1
        PITAO = 0
        Spremljeno = 1
        NacinKnjizenja = 0
        NalogPSpremljen = 1
        LoadCombo5()
        ' Only text boxes placed directly in each container are found, because Controls.OfType
        ' does not search nested containers; a box inside a panel within one of these groups gets
        ' no handlers.
        For Each box As TextBox In GroupBox13.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox1.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox2.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox3.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox4.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox5.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox6.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox7.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox8.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In Panel1.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In Panel2.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox14.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox15.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In PANULDBR.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In PANDAPR.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox11.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        For Each box As TextBox In GroupBox12.Controls.OfType(Of TextBox)()
            AddHandler box.Enter, AddressOf TextBoxes_Enter
            AddHandler box.Leave, AddressOf TextBoxes_Leave
        Next
        ' The comparison is exact and case-sensitive, so any other spelling of the entity name
        ' hides the check box.
        If FIRMA_ENTITET = "Republika Srpska" Then
            CheckBox2.Visible = True
        Else
            CheckBox2.Visible = False
        End If
        ' White selection colours make a selected row look unselected in the account grid.
        DataGridKonto.DefaultCellStyle.SelectionBackColor = Color.White
        DataGridKonto.DefaultCellStyle.SelectionForeColor = Color.Black
        DataGridKonto.Visible = False
        AKTIVAN_DOKUMENT = "KNJIZENJE"

        LoadDataTMP()
        If FIRMA_PDV_OBVEZNIK = 1 Then
            GroupBox5.Visible = True
        Else
            GroupBox5.Visible = False
        End If

        Dim DAO_Engine1 As New DAO.DBEngine
        Dim DBASA1 As DAO.Database
        Dim RS1 As DAO.Recordset
        ' The temporary journal lives next to the program as company code, underscore, business
        ' year, then _knjizenjaTMP.mdb.
        DBASA1 = DAO_Engine1.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        RS1 = DBASA1.OpenRecordset("select * from dnevnik order by id")
        If RS1.RecordCount > 0 Then
            ' For companies with business units, the unit code of the first journal row (lowest
            ' id) selects the item in frmMain.ComboBox3 whose first 13 characters equal that code;
            ' without a match the selection is left unchanged.
            If FIRMA_IMA_PJ = 1 Then
                Dim BrojPJ As String = RS1.Fields("SIFRAPJ").Value
                For i = 0 To frmMain.ComboBox3.Items.Count - 1

                    If Strings.Left(frmMain.ComboBox3.Items.Item(i), 13) = BrojPJ Then
                        frmMain.ComboBox3.SelectedIndex = i
                        Exit For
                    End If
                Next i
            End If
            RS1.MoveLast()
        End If

        ' The grid is hidden before rebinding, and ZBIR runs after the refresh so that its work
        ' follows the reloaded rows.
        DataGridView2.Visible = False
        Datagrid2REFRESH()
        ZBIR()
        DBASA1.Close()

        Dim IniRub As New IniFile(appPath & "\quaviria.ini")
        ' INI values replace the shared settings only when present; an empty or missing key keeps
        ' the value already held.
        If IniRub.GetINISetting("NACINRADA", "KURS_EUR") <> "" Then
            KURS_EUR = IniRub.GetINISetting("NACINRADA", "KURS_EUR")
        End If
        If IniRub.GetINISetting("NACINRADA", "KUPCIDOBAVLJACI_ANALITIKA") <> "" Then
            KUPCIDOBAVLJACI_ANALITIKA = IniRub.GetINISetting("NACINRADA", "KUPCIDOBAVLJACI_ANALITIKA")
        End If
        ' In a locked year every ToolStripButton in ToolStrip1 except ToolStripButton9 is hidden;
        ' the drop-down button is not a ToolStripButton, so OfType skips it and it is hidden by
        ' name together with three more items.
        If GODINA_ZAKLJUCANA = 1 Then
            For Each btn As ToolStripButton In ToolStrip1.Items.OfType(Of ToolStripButton)()
                If btn.Name <> "ToolStripButton9" Then
                    btn.Visible = False
                End If
            Next
            ToolStripButton26.Visible = False
            ToolStripDropDownButton1.Visible = False
            ToolStripButton18.Visible = False
            ToolStripButton25.Visible = False

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds DataGridView2 from the dnevnik table in the temporary database, then applies the
    ''' column layout by fixed position, so the table's column order must match these indexes up to
    ''' 38; with fewer columns, the failing statements are skipped under On Error Resume Next.
    ''' </summary>
    Private Sub Datagrid2REFRESH()
        Me.Cursor = Cursors.WaitCursor
        On Error Resume Next
        Dim SIROVINEPUTANJETMP As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
        appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        Dim sqlStringNalozi1stavke As String
        sqlStringNalozi1stavke = "SELECT * FROM dnevnik ORDER BY id"
        Dim myConnection As OleDb.OleDbConnection = _
        New OleDb.OleDbConnection(SIROVINEPUTANJETMP)
        Dim myDataSet_sirovinematerijala As DataSet = New DataSet()
        Dim myDataAdapter_sirovinematerijala As OleDb.OleDbDataAdapter = _
        New OleDb.OleDbDataAdapter(sqlStringNalozi1stavke, myConnection)
        myConnection.Open()
        ' The data set is filled and bound while the connection is open, and the bound DataTable
        ' remains the grid's source after the local references are cleared.
        myDataAdapter_sirovinematerijala.Fill(myDataSet_sirovinematerijala, "dnevnik")
        DataGridView2.DataSource = myDataSet_sirovinematerijala.Tables("dnevnik")
        myConnection.Close()
        myDataSet_sirovinematerijala = Nothing
        myDataAdapter_sirovinematerijala = Nothing
        ' All of columns 0 to 17 are hidden first, then only the record number, document, partner
        ' and date columns are shown again.
        For i = 0 To 17
            DataGridView2.Columns(i).Visible = False
        Next

        DataGridView2.Columns(9).HeaderCell.ToolTipText = "Promijenite ili azurirajte partnera"
        DataGridView2.Columns(0).Visible = True
        DataGridView2.Columns(0).HeaderText = "RB"
        DataGridView2.Columns(5).HeaderText = "Tip dokumenta"
        DataGridView2.Columns(6).HeaderText = "Broj dokumenta"
        DataGridView2.Columns(7).HeaderText = "Tip dokumenta UINO"
        DataGridView2.Columns(9).HeaderText = "Naziv partnera"
        DataGridView2.Columns(15).HeaderText = "Datum knjizenja"
        DataGridView2.Columns(16).HeaderText = "Datum dokumenta"
        DataGridView2.Columns(17).HeaderText = "Datum prijema dokumenta"
        DataGridView2.Columns(15).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView2.Columns(16).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView2.Columns(17).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView2.Columns(5).Visible = True
        DataGridView2.Columns(6).Visible = True
        DataGridView2.Columns(7).Visible = True
        DataGridView2.Columns(15).Visible = True
        DataGridView2.Columns(16).Visible = True
        DataGridView2.Columns(17).Visible = True
        DataGridView2.Columns(9).Visible = True

        DataGridView2.Columns(8).Visible = True
        DataGridView2.Columns(8).HeaderText = "Sifra partnera"
        DataGridView2.Columns(9).Visible = True
        DataGridView2.Columns(9).HeaderText = "Naziv partnera"
        DataGridView2.Columns(18).HeaderText = "KONTO"
        DataGridView2.Columns(19).HeaderText = "DUGUJE"
        DataGridView2.Columns(20).HeaderText = "POTRAZUJE"
        ' Columns 18 to 25 keep their default visibility except column 21, so the account, amount
        ' and VAT columns appear next to the identifying ones.
        DataGridView2.Columns(21).Visible = False
        DataGridView2.Columns(22).HeaderText = "IZNOS PDV (ZA KUF: KOJI SE MOZE ODBITI)"
        DataGridView2.Columns(23).HeaderText = "PDV KOJI SE NEMOZE ODBITI"
        DataGridView2.Columns(24).HeaderText = "IZNOS KOJI NE PODLIJEŽE PDV-u"
        DataGridView2.Columns(25).HeaderText = "Naziv dokumenta za opis knjizenja"
        DataGridView2.Columns(37).HeaderText = "Usluge su vezane za izvoz"
        DataGridView2.Columns(38).HeaderText = "ePDV poreski period"
        ' ComboKolona receives the captions of the visible columns 0 to 25 in column order; items
        ' are appended without clearing, so each refresh adds the list again.
        For o = 0 To 25
            If DataGridView2.Columns(o).Visible = True Then
                ComboKolona.Items.Add(DataGridView2.Columns(o).HeaderText)
            End If
        Next
        ' Everything from column 26 on is hidden, and only column 38 is shown again afterwards;
        ' column 37 gets a colour and editability but stays hidden.
        For o = 26 To DataGridView2.Columns.Count - 1
            DataGridView2.Columns(o).Visible = False
        Next
        DataGridView2.Columns(38).Visible = True
        DataGridView2.Columns(37).DefaultCellStyle.BackColor = Color.PaleTurquoise
        DataGridView2.Columns(38).DefaultCellStyle.BackColor = Color.PaleTurquoise
        ' Columns 18 to 24 use Verdana 10; column 18 keeps its plain layout, while 19 to 24 are
        ' right-aligned with two decimals, so 1234.5 shows as 1234.50.
        For b = 18 To 24
            DataGridView2.Columns(b).HeaderCell.Style.Font = New Font("Verdana", 10)
            DataGridView2.Columns(b).DefaultCellStyle.Font = New Font("Verdana", 10)
            If b = 18 Then
            Else
                DataGridView2.Columns(b).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView2.Columns(b).DefaultCellStyle.Format = "0.00"
            End If
1:
        Next
        DataGridView2.Columns(18).DefaultCellStyle.BackColor = Color.FromArgb(184, 209, 228)
        DataGridView2.Columns(19).DefaultCellStyle.BackColor = Color.FromArgb(158, 218, 152)
        DataGridView2.Columns(20).DefaultCellStyle.BackColor = Color.FromArgb(255, 204, 204)
        ' Every column is made read-only first, so only the three date columns and columns 37 and
        ' 38 can be edited in the grid.
        For y = 0 To DataGridView2.Columns.Count - 1
            DataGridView2.Columns(y).ReadOnly = True
        Next
        DataGridView2.Columns(15).ReadOnly = False
        DataGridView2.Columns(16).ReadOnly = False
        DataGridView2.Columns(17).ReadOnly = False
        DataGridView2.Columns(37).ReadOnly = False
        DataGridView2.Columns(38).ReadOnly = False
        ' Saved widths are applied after formatting so that they override the default widths of
        ' the bound columns.
        SirineKolonaDG2()

        ' DataGridSelekt gets a clone of each grid column, added in the same order as in
        ' DataGridView2; its columns are not cleared first, so repeated refreshes add further
        ' copies.
        For Each column As DataGridViewColumn In DataGridView2.Columns
            ' Mono's copy keeps the display place of the column copied: it takes the next one, as
            ' in Windows.
            Dim kopija As DataGridViewColumn = column.Clone()
            ' For example, the third column copied gets DisplayIndex 2 because two columns were
            ' already added.
            kopija.DisplayIndex = DataGridSelekt.Columns.Count
            DataGridSelekt.Columns.Add(kopija)
        Next
        Button15.Enabled = False
        Timer3.Enabled = True
        myConnection.Close()
        ' Predvidjeno keeps 1 for each column visible at this point and 0 for each hidden one,
        ' indexed by column position, as a snapshot of the default layout.
        For i = 0 To DataGridView2.Columns.Count - 1
            If DataGridView2.Columns(i).Visible = True Then
                Predvidjeno(i) = 1
            Else
                Predvidjeno(i) = 0
            End If
        Next

    End Sub
    ''' <summary>
    ''' Applies column widths saved in the KNJIZENJEDATAGRID2 section of quaviria.ini; a missing,
    ''' empty or zero value leaves the column's current width.
    ''' </summary>
    Private Sub SirineKolonaDG2()
        Dim IniFajl As New IniFile(appPath & "\quaviria.ini")
        Dim sirina As Integer
        For s = 0 To DataGridView2.Columns.Count - 1
            ' Str of a non-negative number keeps a leading space for the sign, so the key for
            ' column 3 is " 3", and the INI keys must be written the same way.
            If Val(IniFajl.GetINISetting("KNJIZENJEDATAGRID2", Str(s))) = 0 Then

            Else
                ' Val reads only the leading number in the text, so a stored "120px" still gives a
                ' width of 120.
                sirina = Val(IniFajl.GetINISetting("KNJIZENJEDATAGRID2", Str(s)))
                DataGridView2.Columns(s).Width = sirina
            End If
        Next s

    End Sub
    ''' <summary>
    ''' Passes the values of the entry fields to KnjizenjePrivremeno, working out two differences on
    ''' the way: with TextBox4 at 100 and TextBox1 at 30 the second argument is 70, and with
    ''' TextBox5 at 150 the sixth is 150 minus 100, that is 50.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' CDec parses with the current culture and raises an exception on empty or non-numeric
        ' text; with no error handler here, that stops the click before Timer1 is enabled.
        KnjizenjePrivremeno(TextBox3.Text, CDec(TextBox4.Text) - CDec(TextBox1.Text), TextBox8.Text, TextBox4.Text, TextBox5.Text, CDec(TextBox5.Text) - CDec(TextBox4.Text), TextBox8.Text, TextBox9.Text, TextBox12.Text, TextBox13.Text)
        ' Timer1 starts only after the posting call returns without an exception.
        Timer1.Enabled = True
    End Sub

End Class
