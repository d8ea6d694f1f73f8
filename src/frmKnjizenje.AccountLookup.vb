' Positions editing overlays (a combo box, three date pickers and a check box) over DataGridView2,
' and handles the order header, the account search and closing an order. Closing an order
' (Button3_Click) checks the balance and the description, asks the user to confirm the dates, and
' saves through SpremiNalog. When web sending is on, it then deletes the order on the web and
' resends it, waiting on the shared WEB_NALOG_IZBRISAN flag in between. FILTERKONTO fills
' DataGridKonto from kontniplan, and Enter in that grid writes the chosen konto into
' DataGridView1, DataGridView4 or DataGridView2, depending on Panel2's visibility and
' RUCNO_KNJIZENJE. Panel2's position and DataGridView4's column widths are kept in quaviria.ini:
' Label32_Click writes them, and Button10_Click and SirineKolonaDG4 read them back. A draft header
' goes to a per-company, per-year temporary database through SpremiZaglavlje, and LoadDataTMP
' reads it back by field position.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads every kontniplan row, ordered by konto, into ComboBox12 as "konto - nazivkonta", then
    ''' places the combo over grid columns 18 to 20.
    ''' </summary>
    Private Sub PozicijaKomba12()
        ComboBox12.Items.Clear()
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database
        db = dbe.OpenDatabase(KONTA_A)
        Dim sql As String, rs As DAO.Recordset
        sql = "select * from kontniplan order by konto"
        rs = db.OpenRecordset(sql)
        While rs.EOF = False
            ComboBox12.Items.Add(rs.Fields("konto").Value & " - " & rs.Fields("nazivkonta").Value)
            rs.MoveNext()
        End While
        rs.Close()
        db.Close()
        ' The left offset is the row-header width plus the widths of visible columns 0 to 17, so
        ' hidden columns take no space. Example: header 40, only two of those columns visible with
        ' widths 100 and 60, so the combo's Left is the grid's Left + 200.
        Dim i As Integer = 0
        Dim sirina As Integer

        sirina = DataGridView2.RowHeadersWidth

        While i <= 17
            If DataGridView2.Columns(i).Visible Then sirina += DataGridView2.Columns(i).Width
            i = i + 1
        End While
        ComboBox12.Location = DataGridView2.Location
        ' The overlay's bottom edge is aligned with the bottom of the column-header row, so the
        ' combo sits over the header band.
        ComboBox12.Top = DataGridView2.Top + DataGridView2.ColumnHeadersHeight - ComboBox12.Height
        ComboBox12.Left = DataGridView2.Left + sirina
        ' DataGridViewColumn.Width is read whether or not the column is visible, so the span
        ' counts all three columns.
        ComboBox12.Width = DataGridView2.Columns(18).Width + DataGridView2.Columns(19).Width + DataGridView2.Columns(20).Width
        ComboBox12.Visible = True
    End Sub

    ''' <summary>
    ''' Uses the same offset rule as PozicijaKomba12, summing visible columns 0 to 6 and covering
    ''' only column 7.
    ''' </summary>
    Private Sub PozicijaKomba13()
        Dim i As Integer = 0
        Dim sirina As Integer

        sirina = DataGridView2.RowHeadersWidth

        While i <= 6
            If DataGridView2.Columns(i).Visible Then sirina += DataGridView2.Columns(i).Width
            i = i + 1
        End While
        ComboBox13.Location = DataGridView2.Location
        ComboBox13.Top = DataGridView2.Top + DataGridView2.ColumnHeadersHeight - ComboBox13.Height
        ComboBox13.Left = DataGridView2.Left + sirina
        ComboBox13.Width = DataGridView2.Columns(7).Width

        ComboBox13.Visible = True
    End Sub

    ''' <summary>
    ''' Same layout rule, placing DatePicker1 over column 15 after the visible columns 0 to 14.
    ''' </summary>
    Private Sub PozicijaDate1()
        Dim i As Integer = 0
        Dim sirina As Integer

        sirina = DataGridView2.RowHeadersWidth

        While i <= 14
            If DataGridView2.Columns(i).Visible Then sirina += DataGridView2.Columns(i).Width
            i = i + 1
        End While
        DatePicker1.Location = DataGridView2.Location
        DatePicker1.Top = DataGridView2.Top + DataGridView2.ColumnHeadersHeight - DatePicker1.Height
        DatePicker1.Left = DataGridView2.Left + sirina
        DatePicker1.Width = DataGridView2.Columns(15).Width

        DatePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' Same layout rule, placing DatePicker2 over column 16 after the visible columns 0 to 15.
    ''' </summary>
    Private Sub PozicijaDate2()
        Dim i As Integer = 0
        Dim sirina As Integer

        sirina = DataGridView2.RowHeadersWidth

        While i <= 15
            If DataGridView2.Columns(i).Visible Then sirina += DataGridView2.Columns(i).Width
            i = i + 1
        End While
        DatePicker2.Location = DataGridView2.Location
        DatePicker2.Top = DataGridView2.Top + DataGridView2.ColumnHeadersHeight - DatePicker2.Height
        DatePicker2.Left = DataGridView2.Left + sirina
        DatePicker2.Width = DataGridView2.Columns(16).Width

        DatePicker2.Visible = True
    End Sub

    ''' <summary>
    ''' Same layout rule, placing DatePicker3 over column 17 after the visible columns 0 to 16.
    ''' </summary>
    Private Sub PozicijaDate3()
        Dim i As Integer = 0
        Dim sirina As Integer

        sirina = DataGridView2.RowHeadersWidth

        While i <= 16
            If DataGridView2.Columns(i).Visible Then sirina += DataGridView2.Columns(i).Width
            i = i + 1
        End While
        DatePicker3.Location = DataGridView2.Location
        DatePicker3.Top = DataGridView2.Top + DataGridView2.ColumnHeadersHeight - DatePicker3.Height
        DatePicker3.Left = DataGridView2.Left + sirina
        DatePicker3.Width = DataGridView2.Columns(17).Width

        DatePicker3.Visible = True
    End Sub


    ''' <summary>
    ''' Spans columns 18 to 20 like ComboBox12, but its top sits one pixel below the grid's top
    ''' instead of over the header's bottom edge.
    ''' </summary>
    Private Sub PozicijaCheck3()
        Dim i As Integer = 0
        Dim sirina As Integer

        sirina = DataGridView2.RowHeadersWidth

        While i <= 17
            If DataGridView2.Columns(i).Visible Then sirina += DataGridView2.Columns(i).Width
            i = i + 1
        End While
        CheckBox3.Location = DataGridView2.Location
        CheckBox3.Top = DataGridView2.Top + 1
        CheckBox3.Left = DataGridView2.Left + sirina
        CheckBox3.Width = DataGridView2.Columns(18).Width + DataGridView2.Columns(19).Width + DataGridView2.Columns(20).Width
        CheckBox3.Visible = True
    End Sub


    ''' <summary>
    ''' CDec throws if Label39's text is not numeric; any non-zero value blocks closing the order.
    ''' </summary>
    Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' These globals are set before any check, so they hold the picker dates even when the
        ' method exits early.
        DATUM_OTVARANJA = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        DATUM_ZAKLJUCENJA = Format(DateTimePicker2.Value, "dd.MM.yyyy")
        If CDec(Label39.Text) <> 0 Then
            MsgBox("Ovaj nalog se ne moze zakljuciti jer nema ravnoteze")
            Exit Sub
        End If
        If TextBox6.Text = "" Then
            MsgBox("Unesite opis naloga !" & vbNewLine & "Ovaj podatak je potrban radi lakseg pretrazivanja naloga", vbCritical)
            TextBox6.Focus()
            Exit Sub
        End If
        Dim msg As New MessageBox(1, Me.Text, "Da li ste sigurni u ispravnost datuma otvaranja i zatvaranja naloga ?" & vbNewLine & "Ako ste sigurni kliknite na 'Da', u suprotnom kliknite na 'Ne' i ispravite datume otvaranja i zatvaranja naloga", "Da", "Ne")
        Dim msgresult As DialogResult = msg.ShowDialog()
        ' Only an explicit No returns; any other dialog result falls through and the order is
        ' saved.
        If msgresult = DialogResult.Yes Then
        ElseIf msgresult = DialogResult.No Then
            Exit Sub
        End If

        Dim posljednji As String
        ' The saved number returned by SpremiNalog replaces Label3, so the web calls and the check
        ' below use it. CDate parses the dd.MM.yyyy text kept in DateOtv and DateZak.
        posljednji = SpremiNalog(Label3.Text, TextBox6.Text, CDate(DateOtv.Text), CDate(DateZak.Text), CDec(Label18.Text), CDec(Label19.Text))
        Label3.Text = posljednji


        ' Informational dialog; its result does not change the flow.
        Dim msg1 As New MessageBox(0, Me.Text, "Nalog je uspjesno spremljen pod brojem " & Label3.Text, "Da", "Ne")
        Dim msgresult1 As DialogResult = msg1.ShowDialog()

        ' Marks the order as saved; TextBox20_KeyDown sets it back to 0.
        PrivremenoSpremljeno = 1

        LabelStatus.BackColor = Color.FromArgb(158, 218, 152)
        LabelStatus.Text = "NALOG JE ZAKLJUČEN"
        ' These toolbar buttons are shown only while the year is not locked.
        If GODINA_ZAKLJUCANA = 0 Then
            ToolStripButton18.Visible = True
            ToolStripButton25.Visible = True
        End If

        ' Web sync runs only with WEB_SLANJE = 1 and a non-empty URL. The flag is cleared before
        ' BrisanjeNaloga, and the loop keeps pumping UI messages until it reads 1, so SlanjeNaWEB
        ' starts only after the deletion has signalled completion.
        If WEB_SLANJE = 1 Then
            If WEB_URL <> "" Then
                WEB_NALOG_IZBRISAN = 0
                BrisanjeNaloga(Label3.Text)

                Do
                    Application.DoEvents()
                Loop Until WEB_NALOG_IZBRISAN = 1
                SlanjeNaWEB(Label3.Text, 0) '0 znaci da gleda vrijeme iz postavki , vece od 10
            End If
        End If
        ' Compares exact strings: number "2" and description "PS".
        If Label3.Text.ToString = "2" And TextBox6.Text = "PS" Then ToolStripButton4.Visible = True
        ' Calls the main form's New menu handler directly to start the next order.
        frmMain.NoviToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub TextBox10_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.LostFocus
        BROJ_DOK = TextBox10.Text
    End Sub

    ''' <summary>
    ''' GrupaDOK = 2 forces type "0". Otherwise the type is the first two characters of the combo
    ''' text, e.g. "12 - x" gives "12". Focus moves to TextBox1 only when NoviDok and the three
    ''' KomboKlik flags are all not 1.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If GrupaDOK = 2 Then
            TIP_DOK_UINO = "0"
            Exit Sub
        End If

        TIP_DOK_UINO = Microsoft.VisualBasic.Left(ComboBox3.Text, 2)
        If NoviDok = 1 Or KomboKlikA1 = 1 Or KomboKlikA2 = 1 Or KomboKlikA3 = 1 Then Exit Sub
        TextBox1.Focus()
    End Sub


    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Button3_Click later parses this text with CDate.
        DateOtv.Text = Format(DateTimePicker1.Value, "dd.MM.yyyy")
    End Sub


    ''' <summary>
    ''' Poreski is the month and two-digit year joined by a hyphen. The first ComboBox4 item equal
    ''' to it is selected; if none matches, the selection is left as it was.
    ''' </summary>
    Private Sub DateTimePicker4_ValueChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker4.ValueChanged
        DatePrijem.Text = Format(DateTimePicker4.Value, "dd.MM.yyyy")
        '*** 26.10.2010.******************************
        Poreski = Format(DateTimePicker4.Value, "MM-yy")
        Dim br As Integer
        br = Me.ComboBox4.Items.Count
        For i = 0 To br - 1
            If ComboBox4.Items(i) = Poreski Then
                ComboBox4.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        DateZak.Text = Format(DateTimePicker2.Value, "dd.MM.yyyy")
    End Sub

    Private Sub TextBox11_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox11.LostFocus
        BROJ_KALK = TextBox11.Text
    End Sub

    Private Sub TextBox11_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
    End Sub

    ''' <summary>
    ''' Enter in the entry grid jumps straight to Button4.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        'pomak na dalje radi brzeg knjiženja

        If e.KeyCode = Keys.Enter Then
            Button4.Focus()
        End If


    End Sub


    ''' <summary>
    ''' Reads the temporary header from FIRMA_SIFRA_POSLOVNA_GODINA_knjizenjaTMP.mdb under appPath,
    ''' using the field positions SpremiZaglavlje writes. An empty table leaves the controls
    ''' unchanged, and ZBIR runs in either case.
    ''' </summary>
    Private Sub LoadDataTMP()

        Dim dbe As New DAO.DBEngine
        Dim rs As DAO.Recordset, db As DAO.Database
        db = dbe.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rs = db.OpenRecordset("select * from nalozi")
        If rs.RecordCount > 0 Then
            Label3.Text = rs.Fields(1).Value.ToString
            TextBox6.Text = rs.Fields(2).Value.ToString
            DateTimePicker1.Value = rs.Fields(3).Value
            DateTimePicker2.Value = rs.Fields(4).Value
        End If
        db.Close()
        ZBIR()

    End Sub


    ''' <summary>
    ''' Any edit to the description flags the order as unsaved with a red status label.
    ''' </summary>
    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"
    End Sub


    Private Sub TextBox13_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox13.LostFocus
        ' Both comma and dot become DECIMAL_SEPARATOR, so either key gives the configured
        ' separator. Example: with "," configured, "12.50" becomes "12,50".
        TextBox13.Text = Replace(TextBox13.Text, ",", DECIMAL_SEPARATOR)
        TextBox13.Text = Replace(TextBox13.Text, ".", DECIMAL_SEPARATOR)
    End Sub

    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox13.TextChanged

    End Sub

    ''' <summary>
    ''' Sets RUCNO_KNJIZENJE = 1, which makes DataGridKonto_KeyDown write into DataGridView4.
    ''' Restores the saved column widths, moves both lookup grids into Panel2 hidden, shows Panel2,
    ''' then runs Button19_Click.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        RUCNO_KNJIZENJE = 1

        ToolStripButton7.Visible = False

        SirineKolonaDG4()
        DataGridKonto.Parent = Panel2
        DataGridKonto.Location = New Point(180, Label56.Height)
        DataGridKonto.BringToFront()
        DataGridKonto.Visible = False
        DataGridPart.Visible = False
        PARTNER_PR = ""

        DataGridPart.Parent = Panel2

        DataGridPart.BringToFront()
        Panel1.Visible = False


        Dim ini As IniFile = New IniFile(appPath + "\quaviria.ini")
        ' An empty "left" setting means no position was saved, so the panel is centred
        ' horizontally at top 127. Example: form width 1000 and panel width 400 give left 300.
        If ini.GetINISetting("KNJGrupBox10", "left") <> "" Then
            Panel2.Left = ini.GetINISetting("KNJGrupBox10", "left")
            Panel2.Top = ini.GetINISetting("KNJGrupBox10", "top")
        Else
            Panel2.Location = New System.Drawing.Point(Me.Width / 2 - Me.Panel2.Width / 2, 127)
        End If
        Panel2.BringToFront()
        Panel2.Visible = True

        Button19_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds the account lookup from RIJECKONTO; an empty word hides the grid. TRSLIJEVE = 1
    ''' matches the word as a prefix of both konto and nazivkonta; otherwise konto must start with
    ''' it and nazivkonta must contain it.
    ''' </summary>
    Private Sub FILTERKONTO()

        If RIJECKONTO = "" Then DataGridKonto.Visible = False : Exit Sub
        Dim duzina As Integer = Len(RIJECKONTO)

        If duzina = 0 Then Exit Sub
        Dim strKonekcija As String
        Dim sqlSELECT As String
        strKonekcija = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & KONTA_A
        Dim konekcija As New OleDbConnection(strKonekcija)
        If TRSLIJEVE = 1 Then
            sqlSELECT = "SELECT * FROM kontniplan WHERE (LEFT(konto, ?) = ?" _
                & " or  LEFT(nazivkonta, ?) = ?) and konto <> '' order BY konto"
        Else
            sqlSELECT = "SELECT * FROM kontniplan WHERE (LEFT(konto, ?) = ?" _
                & " or  nazivkonta like ?) and konto <> '' order BY konto"
        End If

        Dim konto As New DataSet
        Dim dataAdapter As New OleDbDataAdapter(sqlSELECT, konekcija)
        ' OleDb binds parameters by position, not by name, so the values are added in the order of
        ' the "?" marks. Example: "12" gives LEFT(konto, 2) = '12'.
        dataAdapter.SelectCommand.Parameters.AddWithValue("@duzina1", duzina)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@rijec1", RIJECKONTO)
        If TRSLIJEVE = 1 Then
            dataAdapter.SelectCommand.Parameters.AddWithValue("@duzina2", duzina)
            dataAdapter.SelectCommand.Parameters.AddWithValue("@rijec2", RIJECKONTO)
        Else
            dataAdapter.SelectCommand.Parameters.AddWithValue("@rijec2", "%" & RIJECKONTO & "%")
        End If
        konekcija.Open()
        dataAdapter.Fill(konto, "kontniplan")
        DataGridKonto.DataSource = konto.Tables("kontniplan")
        konekcija.Close()


        ' Relies on kontniplan returning at least five columns: 3 and 4 are hidden and 0 to 2 get
        ' captions.
        DataGridKonto.Columns.Item(3).Visible = False
        DataGridKonto.Columns.Item(4).Visible = False
        DataGridKonto.Columns.Item(0).HeaderText = "KONTO"
        DataGridKonto.Columns.Item(1).HeaderText = "Naziv konta"
        DataGridKonto.Columns.Item(2).HeaderText = "Konto ima partnera"
        SirineKolonaDG5()

        ' The grid is shown only when its first row has a non-empty name. On Error Resume Next
        ' stays in effect for the rest of the procedure.
        If DataGridKonto.Rows.Count > 0 Then
            On Error Resume Next
            If Convert.ToString(DataGridKonto.Rows(0).Cells(1).Value) <> "" Then
                DataGridKonto.BringToFront()
                DataGridKonto.Visible = True
            Else
                DataGridKonto.Visible = False

            End If
        Else
            DataGridKonto.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Applies widths saved in section KNJIZENJEDATAGRID4, keyed by Str(index). Str puts a leading
    ''' space before non-negative numbers, e.g. " 3", which matches the keys Label32_Click writes. A
    ''' missing or zero value keeps the current width.
    ''' </summary>
    Private Sub SirineKolonaDG4()

        Dim brojac As Integer
        ' ova procedura provjerava da li postoji u ini fajlu postavke

        Dim ini As IniFile = New IniFile(appPath + "\quaviria.ini")

        For brojac = 0 To DataGridView4.Columns.Count - 1
            If Val(ini.GetINISetting("KNJIZENJEDATAGRID4", Str(brojac))) <> 0 Then
                DataGridView4.Columns(brojac).Width = Val(ini.GetINISetting("KNJIZENJEDATAGRID4", Str(brojac)))


            End If
        Next
    End Sub
    ''' <summary>
    ''' Same rule as SirineKolonaDG4, for DataGridKonto and section KNJIZENJEDATAGRID5.
    ''' </summary>
    Private Sub SirineKolonaDG5()

        Dim brojac As Integer
        ' ova procedura provjerava da li postoji u ini fajlu postavke

        Dim ini As IniFile = New IniFile(appPath + "\quaviria.ini")

        For brojac = 0 To DataGridKonto.Columns.Count - 1
            If Val(ini.GetINISetting("KNJIZENJEDATAGRID5", Str(brojac))) <> 0 Then
                DataGridKonto.Columns(brojac).Width = Val(ini.GetINISetting("KNJIZENJEDATAGRID5", Str(brojac)))


            End If
        Next
    End Sub

    Private Sub datagridview4_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)


    End Sub

    Private Sub datagridview4_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Private Sub datagridview4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Every key is marked handled, not only Tab.
        e.Handled = True 'inace prolazi tab

    End Sub

    Private Sub datagridview4_EditModeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub datagridview4_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub


    Private Sub DataGridKonto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridKonto.GotFocus

        DataGridView4.Update()
        ' Highlights the selected row while the lookup has focus; DataGridKonto_LostFocus restores
        ' white.
        DataGridKonto.DefaultCellStyle.SelectionBackColor = Color.LightSteelBlue

    End Sub

    Private Sub DataGridKonto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridKonto.KeyDown

        ' Enter hides the lookup and writes its column-0 konto. With Panel2 visible,
        ' RUCNO_KNJIZENJE = 0 targets DataGridView1 and anything else targets DataGridView4. With
        ' Panel2 hidden, DataGridView2 is the target.
        If e.KeyCode = Keys.Enter Then
            DataGridKonto.Visible = False
            If Panel2.Visible Then
                If RUCNO_KNJIZENJE = 0 Then
                    DataGridView1.CurrentRow.Cells(0).Value = DataGridKonto.CurrentRow.Cells(0).Value
                Else
                    ' Mono's grid, left while its new line is edited, has moved on to the next new line.
                    If DataGridView4.CurrentRow.IsNewRow Then DataGridView4.CurrentCell = DataGridView4.Rows(DataGridView4.CurrentRow.Index - 1).Cells(0)
                    DataGridView4.CurrentRow.Cells(0).Value = DataGridKonto.CurrentRow.Cells(0).Value
                    DataGridView4.Focus()

                    ' For GrupaDOK 1 and 0 the chosen konto is then overwritten with the
                    ' configured customer or supplier konto, using the export or import variant
                    ' when PARTNER_TIP starts with "5". The cursor goes to column 1 for GrupaDOK 1
                    ' and to column 2 for GrupaDOK 0.
                    If GrupaDOK = 1 Then
                        If Microsoft.VisualBasic.Left(PARTNER_TIP, 1) = "5" Then
                            DataGridView4.CurrentRow.Cells(0).Value = KONTO_KUPCI_IZVOZ
                            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1)
                        Else
                            DataGridView4.CurrentRow.Cells(0).Value = KONTO_KUPCI
                            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1)
                        End If
                    End If
                    If GrupaDOK = 0 Then
                        If Microsoft.VisualBasic.Left(PARTNER_TIP, 1) = "5" Then
                            DataGridView4.CurrentRow.Cells(0).Value = KONTO_DOBAVLJACI_UVOZ
                            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(2)
                        Else
                            DataGridView4.CurrentRow.Cells(0).Value = KONTO_DOBAVLJACI
                            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(2)
                        End If
                    End If
                End If
            Else
                ' Outside Panel2 the konto goes to column 18 and the account name to column 26 of
                ' DataGridView2.
                DataGridView2.CurrentRow.Cells(18).Value = DataGridKonto.CurrentRow.Cells(0).Value
                DataGridView2.CurrentRow.Cells(26).Value = DataGridKonto.CurrentRow.Cells(1).Value
                DataGridView2.Focus()
            End If


            ' KONTO_PR is cleared after every Enter, whichever grid received the konto.
            KONTO_PR = ""

        End If

    End Sub

    Private Sub DataGridKonto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridKonto.LostFocus
        DataGridKonto.DefaultCellStyle.SelectionBackColor = Color.White
        DataGridKonto.DefaultCellStyle.SelectionForeColor = Color.Black
    End Sub


    ''' <summary>
    ''' Replaces the whole nalozi table with one row, so LoadDataTMP reads exactly this header. The
    ''' number is the placeholder "U PRIPREMI", dates are stored as dd.MM.yyyy text, fields 5 to 13
    ''' and 15 are zero, 14 is PJ_SIFRA and 16 is the year.
    ''' </summary>
    Private Sub SpremiZaglavlje()
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database, rs As DAO.Recordset
        db = dbe.OpenDatabase(appPath + "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rs = db.OpenRecordset("nalozi")
        db.Execute("delete from nalozi")
        rs.AddNew()
        rs.Fields(1).Value = "U PRIPREMI"
        rs.Fields(2).Value = TextBox6.Text
        rs.Fields(3).Value = DateOtv.Text
        rs.Fields(4).Value = DateZak.Text
        rs.Fields(5).Value = 0
        rs.Fields(6).Value = 0
        rs.Fields(7).Value = 0
        rs.Fields(8).Value = 0
        rs.Fields(9).Value = 0
        rs.Fields(10).Value = 0
        rs.Fields(11).Value = 0
        rs.Fields(12).Value = 0
        rs.Fields(13).Value = 0
        rs.Fields(14).Value = PJ_SIFRA
        rs.Fields(15).Value = 0
        rs.Fields(16).Value = POSLOVNA_GODINA

        rs.Update()
        db.Close()

    End Sub


    Private Sub DataGridView2_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panel2.Visible = True
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panel2.Visible = True
    End Sub


    ''' <summary>
    ''' Saves Panel2's position and DataGridView4's column widths to quaviria.ini, then hides the
    ''' panel, recalculates totals with ZBIR and closes both partner combo drop-downs.
    ''' </summary>
    Private Sub Label32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label32.Click
        Dim i As Integer
        Dim ini As IniFile = New IniFile(appPath + "\quaviria.ini")
        ini.PutINISetting("KNJGrupBox10", "left", Panel2.Left)
        ini.PutINISetting("KNJGrupBox10", "top", Panel2.Top)
        For i = 0 To DataGridView4.Columns.Count - 1
            ini.PutINISetting("KNJIZENJEDATAGRID4", Str(i), DataGridView4.Columns(i).Width)
        Next
        Panel2.Visible = False
        ZBIR()
        ComboBox7.DroppedDown = False
        ComboBox9.DroppedDown = False
    End Sub

    Private Sub TextBox20_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox20.KeyDown
        ' Enter or Right Arrow requires a document number. It marks the order unsaved and moves to
        ' DateDokR.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Right Then

            If TextBox20.Text = "" Then
                MsgBox("Morate unijeti brojdokumenta")
                TextBox20.Focus()
                Exit Sub
            End If
            PrivremenoSpremljeno = 0
            DateDokR.Focus()

            ' Automatic posting also needs CheckBox7, KONTIRANJE = 1 and a visible Panel2. After
            ' LoadKontoPr, row 0 starts in column 1 when StranaPr(0) is true, otherwise in column
            ' 2.
            If CheckBox7.Checked Then
                If ModQUAVIRIA.KONTIRANJE = 1 And Panel2.Visible Then
                    LoadKontoPr(TIPDOK)
                    If StranaPr(0) Then DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(1) Else DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(2)
                End If
            End If
        End If
    End Sub

    Private Sub TextBox20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged

    End Sub

    ''' <summary>
    ''' Same type rule as ComboBox3. Focus moves to TextBox15 only when PromjenaIndexaComba = 0.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged

        If GrupaDOK = 2 Then
            TIP_DOK_UINO = "0"
            Exit Sub
        End If

        TIP_DOK_UINO = Microsoft.VisualBasic.Left(ComboBox9.Text, 2)
        If PromjenaIndexaComba = 0 Then
            TextBox15.Focus()
        End If
    End Sub

    ''' <summary>
    ''' ComboBox7 is shown when RadioButton4 is checked; RadioButton5's handler gives the same
    ''' result when the two buttons are exclusive.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked Then
            ComboBox7.Visible = True
            ComboBox9.Visible = False
        Else
            ComboBox7.Visible = False
            ComboBox9.Visible = True
        End If
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If Not RadioButton5.Checked Then
            ComboBox7.Visible = True
            ComboBox9.Visible = False
        Else
            ComboBox7.Visible = False
            ComboBox9.Visible = True
        End If
    End Sub

    Private Sub Panel2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Enter resolves the partner through NadjiPartnera and clears the filter globals. Down enters
    ''' the partner list. Escape also clears the text, which raises TextChanged with an empty
    ''' filter.
    ''' </summary>
    Private Sub TextBox15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox15.KeyDown

        If e.KeyCode = Keys.Enter Then
            NadjiPartnera(TextBox15.Text)
            DataGridPart.Visible = False
            RIJECPARTNER = ""
            PARTNER_PR = ""
        End If

        If e.KeyCode = Keys.Down Then DataGridPart.Focus()
        If e.KeyCode = Keys.Escape Then DataGridPart.Visible = False : RIJECPARTNER = "" : PARTNER_PR = "" : TextBox15.Text = ""
    End Sub

    Private Sub TextBox15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged
        ' Refilters the partner list on every keystroke.
        FILTER(TextBox15.Text)
        DataGridPart.BringToFront()

    End Sub

    ''' <summary>
    ''' Down enters the account list only while it is shown; Enter closes it and moves on to the
    ''' partner box.
    ''' </summary>
    Private Sub TextBox14_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Down Then
            If DataGridKonto.Visible Then DataGridKonto.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            DataGridKonto.Visible = False
            TextBox15.Focus()
        End If

        If e.KeyCode = Keys.Escape Then DataGridKonto.Visible = False
    End Sub

    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each change re-queries kontniplan through FILTERKONTO.
        FILTERKONTO()
    End Sub

    Private Sub DateTimePicker5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker5.KeyDown
    End Sub

    Private Sub DateTimePicker5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker5.LostFocus
    End Sub


    Private Sub DateTimePicker6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker6.KeyDown
    End Sub

    Private Sub DateTimePicker6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker6.LostFocus
    End Sub

    Private Sub ComboBox8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter moves from the document-type combo to the document number.
        If e.KeyCode = Keys.Enter Then
            TextBox20.Focus()
        End If
    End Sub

    Private Sub TextBox21_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox22_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TextBox25_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ComboBox8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class
