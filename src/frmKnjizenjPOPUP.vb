' Builds and saves one row of the DNEVNIK table in the temporary Access database for the current
' company and business year. The user picks a document kind in ComboBox1, which sets the visible
' fields and defaults. A typed partner code filters DataGridPart and PostaviPartnera resolves it
' into the partner labels. A typed account filters DataGridKonto and PostaviKonto resolves it into
' Label23/Label22, also showing or hiding the VAT inputs. Button17_Click checks the entries and
' ProknjiziStavku writes the row: it updates the row whose id equals the shared ID, or adds a new
' row, then recomputes the balance shown by ZBIR.
Imports System.Data.OleDb
Public Class frmKnjizenjPOPUP
    ''' <summary>
    ''' Id of the DNEVNIK row being edited. The caller sets it before PopuniObrazac, and
    ''' ProknjiziStavku edits that row if it exists, otherwise adds one. Because it is Shared it
    ''' outlives a form instance, so ProknjiziStavku, Button19 and Button3 reset it to 0.
    ''' </summary>
    Public Shared ID As Long
    ''' <summary>
    ''' Shared like ID and reset to empty after each save; ProknjiziStavku tests it but writes the
    ''' same tipdok value on both branches.
    ''' </summary>
    Public Shared TipDok As String
    ''' <summary>
    ''' Set to 1 by PopuniObrazac when the loaded row has tipknj AFIK. ComboBox1 then holds the
    ''' coded item list and tipdok is saved as the item's first three characters. When 0, tipdok is
    ''' saved as "99" plus the index, and index 5 gets the special opening layout.
    ''' </summary>
    Dim AutomatskoKnjizenje As Integer
    ''' <summary>
    ''' Attached in Load to the Enter event of text boxes on the form and in GroupBox1-3; selecting
    ''' the contents means typing replaces the old value instead of appending.
    ''' </summary>
    Private Sub TextBoxes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).BackColor = Color.Yellow
        CType(sender, TextBox).SelectAll()
    End Sub
    ''' <summary>
    ''' Paired with TextBoxes_GotFocus through the Leave event, so only the field holding focus is
    ''' yellow.
    ''' </summary>
    Private Sub TextBoxes_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        CType(sender, TextBox).BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Resets both type lists and re-enables the fields up front, so a layout left by the previous
    ''' selection does not survive. It then picks the tax period and, by index, the description, the
    ''' visible date fields, the radio button and the default type.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ComboBox7.SelectedIndex = -1
        ComboBox9.SelectedIndex = -1
        TextBox7.Enabled = True
        TextBox1.Enabled = True
        GroupBox11.Visible = True
        Label3.Visible = True
        DateTimePicker2.Visible = True
        DateTimePicker2.Enabled = True
        ' ComboPorPer holds "00-00" at index 0 and months 1-12 at the matching index, so the month
        ' number is the index. A date in March formats as "03", Val gives 3, and item 3 is
        ' "03-yy". Kinds 0, 2 and 6 use DateTimePicker1; kinds 1 and 3 use DateTimePicker2.
        If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 2 Or ComboBox1.SelectedIndex = 6 Then
            ComboPorPer.SelectedIndex = Val(Format(DateTimePicker1.Value, "MM"))
        ElseIf ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 3 Then
            ComboPorPer.SelectedIndex = Val(Format(DateTimePicker2.Value, "MM"))
        Else
            ComboPorPer.SelectedIndex = 0
        End If
        ' Kind 0 shows TextBox8 and the receipt date and selects the ComboBox7 side with its first
        ' entry preselected.
        If ComboBox1.SelectedIndex = 0 Then
            TextBox7.Text = "UlRn"
            Label32.Visible = True
            TextBox8.Visible = True
            Label4.Visible = True
            DateTimePicker1.Visible = True
            ' Checking RadioButton4 fires its CheckedChanged handler, which shows ComboBox7 and
            ' hides ComboBox9.
            RadioButton4.Checked = True
            ' Setting the index fires ComboBox7_SelectedIndexChanged, which focuses TextBox2; the
            ' DateTimePicker3.Focus below runs later, so focus lands on the posting date.
            ComboBox7.SelectedIndex = 0
            ComboBox9.SelectedIndex = -1
            DateTimePicker3.Focus()
        Else
            Label32.Visible = False
            TextBox8.Visible = False
            Label4.Visible = False
            DateTimePicker1.Visible = False
            ' Kind 1 mirrors kind 0 on the other side: RadioButton5, ComboBox9 with its first
            ' entry, and no receipt date.
            If ComboBox1.SelectedIndex = 1 Then
                TextBox7.Text = "IzlRn"
                RadioButton5.Checked = True
                ComboBox7.SelectedIndex = -1
                ComboBox9.SelectedIndex = 0
                DateTimePicker3.Focus()
            Else
                ' Kind 2 gets the same fields and ComboBox7 default as kind 0 but leaves the radio
                ' buttons as they were.
                If ComboBox1.SelectedIndex = 2 Then
                    TextBox7.Text = "KODob"
                    Label32.Visible = True
                    TextBox8.Visible = True
                    Label4.Visible = True
                    DateTimePicker1.Visible = True
                    ComboBox7.SelectedIndex = 0
                    ComboBox9.SelectedIndex = -1
                    DateTimePicker3.Focus()
                Else
                    Label32.Visible = False
                    TextBox8.Visible = False
                    Label4.Visible = False
                    DateTimePicker1.Visible = False
                    If ComboBox1.SelectedIndex = 3 Then
                        TextBox7.Text = "KOKup"
                        RadioButton5.Checked = True
                        ComboBox7.SelectedIndex = -1
                        ComboBox9.SelectedIndex = 0
                        DateTimePicker3.Focus()
                    Else
                        ' Kind 4 sets no type default and hides the receipt date.
                        If ComboBox1.SelectedIndex = 4 Then
                            TextBox7.Text = "Izvod"
                            Label4.Visible = False
                            DateTimePicker1.Visible = False
                            DateTimePicker3.Focus()
                        Else
                            ' The opening layout applies only to the manual list. With the coded
                            ' list, index 5 is an ordinary item: it falls through to the checks
                            ' below, which match neither 6 nor 7, so only the shared setup above
                            ' applies.
                            If AutomatskoKnjizenje = 0 Then
                                ' Index 5 forces all three dates to 1 January of POSLOVNA_GODINA
                                ' and fixes the document number to "0". It also hides the
                                ' description and date inputs and jumps straight to the partner.
                                ' Exit Sub skips the later branches.
                                If ComboBox1.SelectedIndex = 5 Then
                                    TextBox7.Text = "PS"
                                    Label32.Visible = False
                                    TextBox8.Visible = False
                                    TextBox7.Enabled = False
                                    GroupBox11.Visible = False

                                    Label3.Visible = False
                                    Label4.Visible = False
                                    DateTimePicker2.Enabled = False
                                    DateTimePicker1.Visible = False
                                    DateTimePicker2.Visible = False
                                    ' Day and month are both 01, so "01.01.year" parses to 1
                                    ' January whichever order the current culture uses.
                                    DateTimePicker1.Value = CDate("01.01." & quaviria.POSLOVNA_GODINA)
                                    DateTimePicker2.Value = CDate("01.01." & quaviria.POSLOVNA_GODINA)
                                    ' DateTimePicker3_ValueChanged copies this value into the
                                    ' other two pickers as well.
                                    DateTimePicker3.Value = CDate("01.01." & quaviria.POSLOVNA_GODINA)
                                    TextBox1.Text = "0"
                                    TextBox1.Enabled = False
                                    TextBox2.Focus()
                                    Exit Sub
                                Else
                                    TextBox7.Enabled = True
                                    TextBox1.Enabled = True
                                    Label3.Visible = True
                                    DateTimePicker2.Visible = True
                                End If

                            End If
                            ' Kind 6 uses the same fields and defaults as kind 0.
                            If ComboBox1.SelectedIndex = 6 Then
                                TextBox7.Text = "GRSH"
                                Label32.Visible = True
                                TextBox8.Visible = True
                                Label4.Visible = True
                                DateTimePicker1.Visible = True
                                RadioButton4.Checked = True
                                ComboBox7.SelectedIndex = 0
                                ComboBox9.SelectedIndex = -1
                                DateTimePicker3.Focus()
                            Else
                                ' Kind 7 leaves the description empty, so Enter on the posting
                                ' date sends focus to TextBox7 for typing one.
                                If ComboBox1.SelectedIndex = 7 Then
                                    TextBox7.Text = ""
                                    Label32.Visible = False
                                    TextBox8.Visible = False
                                    Label4.Visible = True
                                    DateTimePicker1.Visible = True
                                    Label3.Visible = True
                                    DateTimePicker2.Visible = True
                                    DateTimePicker3.Focus()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DateTimePicker3_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        ' The posting date overwrites both other dates on every change, so the document and
        ' receipt dates must be adjusted after it. PopuniObrazac relies on this order when loading
        ' a row.
        DateTimePicker1.Value = DateTimePicker3.Value
        DateTimePicker2.Value = DateTimePicker3.Value
    End Sub

    Private Sub DateTimePicker3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        ' Enter goes to the description if it is empty. Otherwise it goes to TextBox8 when that
        ' field is shown (kinds 0, 2 and 6), else to the document number.
        If e.KeyCode = 13 Then
            If TextBox7.Text = "" Then
                TextBox7.Focus()
            Else
                If TextBox8.Visible = True Then
                    TextBox8.Focus()
                Else
                    TextBox1.Focus()
                End If
            End If


        End If
    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox7.TextChanged

    End Sub

    ''' <summary>
    ''' Enter moves on to TextBox8; TextBox8 in turn moves to the document number.
    ''' </summary>
    Private Sub TextBox7_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox7.KeyDown
        If e.KeyCode = 13 Then
            TextBox8.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The period list follows the index rule used elsewhere: item i for i from 1 to 12 is the
    ''' two-digit month, a dash and the last two characters of POSLOVNA_GODINA. If the year ends in
    ''' 07, the items are "01-07" to "12-07". Button17_Click finds items by this text, so the format
    ''' must stay "MM-yy".
    ''' </summary>
    Private Sub LoadPeriodPDV()
        ComboPorPer.Items.Add("00-00")
        Dim i As Integer
        For i = 1 To 12
            ComboPorPer.Items.Add(Format(i, "00") & "-" & Microsoft.VisualBasic.Right(quaviria.POSLOVNA_GODINA, 2))
        Next
        ComboPorPer.SelectedIndex = 0

    End Sub
    Private Sub frmKnjizenjPOPUP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must run before anything sets ComboPorPer.SelectedIndex, because the list starts empty.
        LoadPeriodPDV()

        Dim objTextBox As TextBox
        Dim lCount As Integer
        ' Controls.OfType returns only direct children, so text boxes inside GroupBox1, GroupBox2
        ' and GroupBox3 need their own loops below. Boxes in other containers get no highlighting.
        For Each objTextBox In Me.Controls.OfType(Of TextBox)()

            AddHandler objTextBox.Enter, AddressOf TextBoxes_GotFocus
            AddHandler objTextBox.Leave, AddressOf TextBoxes_Leave
        Next


        For Each objTextBox In GroupBox1.Controls.OfType(Of TextBox)()

            AddHandler objTextBox.Enter, AddressOf TextBoxes_GotFocus
            AddHandler objTextBox.Leave, AddressOf TextBoxes_Leave
        Next
        For Each objTextBox In GroupBox2.Controls.OfType(Of TextBox)()

            AddHandler objTextBox.Enter, AddressOf TextBoxes_GotFocus
            AddHandler objTextBox.Leave, AddressOf TextBoxes_Leave
        Next

        For Each objTextBox In GroupBox3.Controls.OfType(Of TextBox)()

            AddHandler objTextBox.Enter, AddressOf TextBoxes_GotFocus
            AddHandler objTextBox.Leave, AddressOf TextBoxes_Leave
        Next

        ' The grids sit on the form, not in GroupBox1, so their Left adds GroupBox1's offset to
        ' TextBox2's position to place them just right of the partner field. Both stay hidden
        ' until a filter returns rows.
        DataGridPart.Left = GroupBox1.Left + TextBox2.Left + TextBox2.Width
        DataGridPart.Visible = False
        DataGridKonto.Left = GroupBox1.Left + TextBox2.Left + TextBox2.Width
        DataGridKonto.Width = DataGridPart.Width
        DataGridKonto.Visible = False
        ' Called to paint Label30 with the current balance; the returned flag is not used here.
        lCount = ZBIR()
        ' The posting date comes from the main posting form, and DateTimePicker3_ValueChanged
        ' spreads it to the other two dates.
        DateTimePicker3.Value = frmKnjizenje.DateTimePicker1.Value


    End Sub

    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click

        ' Closing raises frmKnjizenjPOPUP_Closing, which stores the grid column widths and clears
        ' Uredjivanje_Stavke.
        Me.Close()

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        ' Enter moves to the document date, whose own Enter handler continues to the receipt date
        ' or the partner.
        If e.KeyCode = 13 Then
            DateTimePicker2.Focus()
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged

    End Sub

    Private Sub DateTimePicker1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        If e.KeyCode = 13 Then
            ' Enter on the receipt date recomputes the period from it for kinds 0, 2 and 6, so a
            ' date changed after the kind was chosen still sets the right month. Other kinds get
            ' "00-00".
            If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 2 Or ComboBox1.SelectedIndex = 6 Then
                ComboPorPer.SelectedIndex = Val(Format(DateTimePicker1.Value, "MM"))
            Else
                ComboPorPer.SelectedIndex = 0
            End If
            TextBox2.Focus()
        End If
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker2.ValueChanged

    End Sub

    ''' <summary>
    ''' The receipt date is skipped when hidden, as for kinds 1, 3 and 4.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        If e.KeyCode = 13 Then
            If DateTimePicker1.Visible = True Then
                DateTimePicker1.Focus()
            Else
                TextBox2.Focus()
            End If

        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox2.TextChanged
        ' The partner query reruns on every keystroke, so the grid follows what is typed.
        Call FilterPart(TextBox2.Text)
    End Sub
    ''' <summary>
    ''' Matches partners whose code starts with the typed text or whose name contains it. For "12"
    ''' that means codes such as 12 or 125, plus any name containing 12. Doubling single quotes
    ''' keeps a quote in the text inside the SQL string literal. A new Jet OLE DB connection to
    ''' PARTNERI_A is opened and closed on each call.
    ''' </summary>
    Private Sub FilterPart(ByVal Rijec As String)
        Dim dbAdapter As OleDbDataAdapter
        Dim dbCon As OleDbConnection
        Dim dSet As DataSet
        Dim Konekcija As String
        Dim Upit As String

        Dim i As Integer
        Dim Duzina As Integer

        Konekcija = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PARTNERI_A
        Duzina = Microsoft.VisualBasic.Len(Rijec)
        Upit = "SELECT * FROM partneri WHERE LEFT(sifra,'" & Duzina & "') = '" & Replace(Rijec, "'", "''") & "' or  naziv like '%" & Replace(Rijec, "'", "''") & "%'   order BY naziv"
        dbCon = New OleDbConnection(Konekcija)
        dSet = New DataSet
        dbAdapter = New OleDbDataAdapter(Upit, dbCon)
        dbCon.Open()
        dbAdapter.Fill(dSet, "partneri")
        DataGridPart.DataSource = dSet.Tables("partneri")
        dbCon.Close()
        ' The layout assumes the partneri table has at least 13 columns, with code in 1, name in
        ' 2, place in 5, JIB in 9 and PDV number in 10. Everything else is hidden. PostaviPartnera
        ' reads the same positions.
        For i = 11 To DataGridPart.Columns.Count - 1
            DataGridPart.Columns(i).Visible = False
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

        ' With empty text, every partner matches, so the grid stays hidden until something is
        ' typed. Widths come from the DATAGRIDPARTPOPUP section keyed by Str(i), which has a
        ' leading space (" 3"), the same key the Closing handler writes. A missing or zero value
        ' keeps the default width.
        If DataGridPart.Rows.Count > 0 And Rijec <> "" Then
            Dim ini As New IniFile(appPath & "\quaviria.ini")
            For i = 0 To DataGridPart.Columns.Count - 1
                If Val(ini.GetINISetting("DATAGRIDPARTPOPUP", Str(i))) <> 0 Then
                    DataGridPart.Columns(i).Width = Val(ini.GetINISetting("DATAGRIDPARTPOPUP", Str(i)))
                End If
            Next
            Rem vidi da li je vidljivo
            On Error Resume Next
            ' The grid is brought to the front only when the first row has a code. The On Error
            ' Resume Next above lets the procedure finish even if that cell cannot be read.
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

    Private Sub TextBox2_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown

        ' PostaviPartnera may move focus itself, but TextBox3.Focus runs after it returns, so
        ' Enter always ends on the account field.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then

            Call PostaviPartnera(TextBox2.Text)
            TextBox3.Focus()
        End If
        ' Down arrow moves into the visible grid, where Enter or a click passes the chosen row's
        ' code to PostaviPartnera.
        If eventArgs.KeyCode = Keys.Down Then
            If DataGridPart.Visible = True Then DataGridPart.Focus()

        End If


    End Sub

    Private Sub TextBox3_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox3.TextChanged
        ' The account grid is refiltered on every keystroke, as TextBox2 does for partners.
        Call FilterKonto(TextBox3.Text)
    End Sub

    Private Sub TextBox3_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown

        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then

            ' An empty account blocks moving on because every saved row needs a konto;
            ' Button17_Click checks Label23 again.
            If TextBox3.Text = "" Then
                MsgBox("Konto se mora odabrati")
                Exit Sub
            End If

            ' Focus moves to the debit field first, so PostaviKonto can override it with the field
            ' that fits the chosen account.
            TextBox4.Focus()
            Call PostaviKonto(TextBox3.Text)
        End If
        If eventArgs.KeyCode = Keys.Down Then
            If DataGridKonto.Visible = True Then DataGridKonto.Focus()

        End If
    End Sub

    Private Sub TextBox4_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox4.TextChanged

    End Sub

    Private Sub TextBox4_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown
        If e.KeyCode = 13 Then
            TextBox5.Focus()
        End If
    End Sub

    Private Sub TextBox5_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox5.TextChanged

    End Sub

    ''' <summary>
    ''' Enter goes to the VAT base when shown, then to the VAT amount, and otherwise straight to the
    ''' save button.
    ''' </summary>
    Private Sub TextBox5_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = 13 Then
            If TextBox9.Visible = True Then
                TextBox9.Focus()
                Exit Sub
            End If
            If TextBox6.Visible Then
                TextBox6.Focus()
            Else
                Button17.Focus()
            End If
        End If
    End Sub

    Private Sub TextBox6_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox6.TextChanged

    End Sub

    Private Sub TextBox6_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyDown
        If e.KeyCode = 13 Then
            Button17.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Together with RadioButton5_CheckedChanged this keeps exactly one type list visible:
    ''' ComboBox7 for the RadioButton4 side and ComboBox9 for the other.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            ComboBox7.Visible = True
            ComboBox9.Visible = False
        Else
            ComboBox7.Visible = False
            ComboBox9.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Also fires when code sets SelectedIndex, which is why ComboBox1_SelectedIndexChanged focuses
    ''' the date again afterwards.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        TextBox2.Focus()
    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged
        TextBox2.Focus()
    End Sub
    ''' <summary>
    ''' Looks up the exact partner code with DAO and copies fields by position into the partner
    ''' labels. It then takes the account from KontoDobavljaca for kinds 0 and 2, or from KontoKupca
    ''' for kinds 1, 3 and 6, and resolves it with PostaviKonto. An empty code skips the lookup,
    ''' which allows lines without a partner.
    ''' </summary>
    Private Sub PostaviPartnera(ByVal Sifra As String)
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        Dim SqlString As String

        If Sifra = "" Then
            TextBox3.Focus()
            Exit Sub
        End If

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PARTNERI_A)

        SqlString = "SELECT * FROM partneri WHERE sifra= '" & Replace(Sifra, "'", "''") & "'"

        rs = db.OpenRecordset(SqlString)

        ' DAO reports a nonzero RecordCount as soon as any row matches, so this only tests whether
        ' the code exists.
        If rs.RecordCount > 0 Then
            Label8.Text = rs.Fields(1).Value     'šifra
            Label9.Text = rs.Fields(2).Value    'naziv partnera
            Label11.Text = rs.Fields(5).Value '5 mjesto partnera
            ' Label15's first character and Label13's text decide, in PostaviKonto, which regional
            ' or foreign variant of the receivable or payable account is used.
            Label15.Text = rs.Fields(8).Value '8 tip partnera
            Label13.Text = rs.Fields(6).Value '6 entitet partnera
            Label17.Text = rs.Fields(9).Value '9 JIB partnera
            Label19.Text = rs.Fields(10).Value ' PDV partnera

            DataGridPart.Visible = False
            If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 2 Then
                TextBox3.Text = KontoDobavljaca(Sifra)
                TextBox3.Focus()
            End If
            If ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 3 Or ComboBox1.SelectedIndex = 3 Or ComboBox1.SelectedIndex = 6 Then
                TextBox3.Text = KontoKupca(Sifra)
                TextBox4.Focus()
            End If
            ' Resolving the derived account at once fills the account labels and VAT fields before
            ' the user reaches the amounts.
            If TextBox3.Text <> "" Then
                PostaviKonto(TextBox3.Text)
            End If
        Else
            MsgBox("Nema partnera sa nevedenom sifrom")
            TextBox2.Focus()
        End If
        db.Close()
    End Sub

    Private Sub DataGridPart_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridPart.CellContentClick

    End Sub

    Private Sub DataGridPart_CellContextMenuStripChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridPart.CellContextMenuStripChanged

    End Sub

    Private Sub DataGridPart_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridPart.CellClick
        ' Clicking any cell takes the code from column 1 of the current row, the column headed
        ' Sifra.
        Call PostaviPartnera(DataGridPart.CurrentRow.Cells(1).Value)
    End Sub

    Private Sub DataGridPart_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridPart.KeyDown
        If e.KeyCode = 13 Then
            Call PostaviPartnera(DataGridPart.CurrentRow.Cells(1).Value)
        End If
    End Sub


    ''' <summary>
    ''' Lists accounts whose code starts with the typed text. The name must start with it when
    ''' TRSLIJEVE is 1, or contain it otherwise. For "20", accounts 20, 201 and 2020 match, plus
    ''' names beginning with (or containing) 20. Rows with an empty konto are excluded.
    ''' </summary>
    Private Sub FilterKonto(ByVal RijecKonto As String)
        Dim dbAdapterKonto As OleDbDataAdapter
        Dim dbCon As OleDbConnection
        Dim dSet As DataSet
        Dim Konekcija As String
        Dim Upit As String

        Dim i As Integer
        Dim Duzina As Integer

        Duzina = Microsoft.VisualBasic.Len(RijecKonto)
        Konekcija = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & KONTA_A
        If TRSLIJEVE = 1 Then
            Upit = "SELECT * FROM kontniplan WHERE (LEFT(konto,'" & Duzina & "') = '" & Replace(RijecKonto, "'", "''") & "' or  LEFT(nazivkonta,'" & Duzina & "') = '" & Replace(RijecKonto, "'", "''") & "') and konto <> '' order BY konto"
        Else
            Upit = "SELECT * FROM kontniplan WHERE (LEFT(konto,'" & Duzina & "') = '" & Replace(RijecKonto, "'", "''") & "' or  nazivkonta like '%" & Replace(RijecKonto, "'", "''") & "%') and konto <> '' order BY konto"
        End If
        dbCon = New OleDbConnection(Konekcija)
        dSet = New DataSet
        dbAdapterKonto = New OleDbDataAdapter(Upit, dbCon)
        dbCon.Open()
        dbAdapterKonto.Fill(dSet, "kontniplan")
        DataGridKonto.DataSource = dSet.Tables("kontniplan")
        dbCon.Close()
        ' The layout assumes kontniplan has the account in column 0, the name in 1 and the
        ' has-partner flag in 2; PostaviKonto and NazivKonta read the name from field 1.
        DataGridKonto.Columns(3).Visible = False
        DataGridKonto.Columns(4).Visible = False
        DataGridKonto.Columns(0).HeaderText = "KONTO"
        DataGridKonto.Columns(1).HeaderText = "Naziv konta"
        DataGridKonto.Columns(2).HeaderText = "Konto ima partnera"

        ' Widths come from DATAGRIDKONTOPOPUP with the same Str(i) keys the Closing handler saves.
        ' The grid is shown only when the current row has an account.
        If DataGridKonto.Rows.Count > 0 And RijecKonto <> "" Then
            Dim Ini As New IniFile(appPath & "\quaviria.ini")
            For i = 0 To DataGridKonto.Columns.Count - 1
                If Val(Ini.GetINISetting("DATAGRIDKONTOPOPUP", Str(i))) <> 0 Then
                    DataGridKonto.Columns(i).Width = Val(Ini.GetINISetting("DATAGRIDKONTOPOPUP", Str(i)))
                End If
            Next
            Rem vidi da li je vidljivo
            If DataGridKonto.CurrentRow.Cells(0).Value.ToString <> "" Then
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
    ''' Resolves an account code into Label23 and Label22 and swaps in regional or foreign
    ''' receivable and payable accounts. It then shows the VAT inputs and sets focus based on the
    ''' code's prefix. If the code is not in the chart, it offers to add it.
    ''' </summary>
    Private Sub PostaviKonto(ByVal Sifra As String)
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        Dim SqlString As String
        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(KONTA_A)
        SqlString = "SELECT * FROM kontniplan WHERE konto= '" & Replace(Sifra, "'", "''") & "'"
        rs = db.OpenRecordset(SqlString)


        If rs.RecordCount > 0 Then
            Label23.Text = rs.Fields(0).Value     'konto
            Label22.Text = rs.Fields(1).Value    'naziv konta

            ' A match on KONTO_KUPCI becomes KONTO_KUPCI_IZVOZ when the partner type starts with
            ' "5". Otherwise the entity text, compared in upper case, selects the BD or FBIH
            ' variant, and any other entity keeps KONTO_KUPCI. Only the labels change; Sifra keeps
            ' the typed code for the prefix tests below.
            If rs.Fields(0).Value = KONTO_KUPCI Then
                If Microsoft.VisualBasic.Left(Label15.Text, 1) = "5" Then
                    Label23.Text = KONTO_KUPCI_IZVOZ
                    Label22.Text = NazivKonta(Label23.Text)
                Else
                    If UCase(Label13.Text) = "BRCKO DISTRIKT" Then
                        Label23.Text = KONTO_KUPCI_BD
                        Label22.Text = NazivKonta(Label23.Text)
                    End If
                    If UCase(Label13.Text) = "FEDERACIJA BIH" Then
                        Label23.Text = KONTO_KUPCI_FBIH
                        Label22.Text = NazivKonta(Label23.Text)
                    End If
                End If
            End If
            ' Same substitution for payables: type "5" gives the import account, and the two
            ' entity names give their variants.
            If rs.Fields(0).Value = KONTO_DOBAVLJACI Then
                If Microsoft.VisualBasic.Left(Label15.Text, 1) = "5" Then
                    Label23.Text = KONTO_DOBAVLJACI_UVOZ
                    Label22.Text = NazivKonta(Label23.Text)
                Else
                    If UCase(Label13.Text) = "BRCKO DISTRIKT" Then
                        Label23.Text = KONTO_DOBAVLJACI_BD
                        Label22.Text = NazivKonta(Label23.Text)
                    End If
                    If UCase(Label13.Text) = "FEDERACIJA BIH" Then
                        Label23.Text = KONTO_DOBAVLJACI_FBIH
                        Label22.Text = NazivKonta(Label23.Text)
                    End If
                End If
            End If
            DataGridKonto.Visible = False

            ' Codes starting with 2 or 4 show TextBox6 and CheckBox1. ProknjiziStavku stores
            ' TextBox6 as deductible or non-deductible VAT depending on CheckBox1; for other codes
            ' both stay hidden.
            If Microsoft.VisualBasic.Left(Sifra, 1) = "2" Or Microsoft.VisualBasic.Left(Sifra, 1) = "4" Then
                TextBox6.Visible = True
                CheckBox1.Visible = True

            Else
                TextBox6.Visible = False
                CheckBox1.Visible = False
            End If

            ' These prefix tests are separate Ifs, not ElseIf, so one code can match several. The
            ' Focus of the last match wins. Each match hides the VAT base for kind 6, since
            ' ProknjiziStavku saves osnovicapdv as 0 for that kind.
            If Microsoft.VisualBasic.Left(Sifra, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_IZLAZNI, 2) Then
                Label34.Visible = True
                If ComboBox1.SelectedIndex = 6 Then
                    TextBox9.Visible = False
                Else
                    TextBox9.Visible = True
                End If

                TextBox5.Focus()

            End If
            If Microsoft.VisualBasic.Left(Sifra, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) Then
                Label34.Visible = True
                If ComboBox1.SelectedIndex = 6 Then
                    TextBox9.Visible = False
                Else
                    TextBox9.Visible = True
                End If

                TextBox4.Focus()

            End If
            If Microsoft.VisualBasic.Left(Sifra, 2) = Microsoft.VisualBasic.Left(KONTO_DOBAVLJACI, 2) Then
                Label34.Visible = True
                If ComboBox1.SelectedIndex = 6 Then
                    TextBox9.Visible = False
                Else
                    TextBox9.Visible = True
                End If
                TextBox5.Focus()

            End If
            If Microsoft.VisualBasic.Left(Sifra, 2) = Microsoft.VisualBasic.Left(KONTO_KUPCI, 2) Then
                Label34.Visible = True
                If ComboBox1.SelectedIndex = 6 Then
                    TextBox9.Visible = False
                Else
                    TextBox9.Visible = True
                End If
                TextBox4.Focus()

            End If
            If Microsoft.VisualBasic.Left(Sifra, 1) = "6" Then
                Label34.Visible = True
                If ComboBox1.SelectedIndex = 6 Then
                    TextBox9.Visible = False
                Else
                    TextBox9.Visible = True
                End If
                TextBox5.Focus()

            End If
            If Microsoft.VisualBasic.Left(Sifra, 1) = "5" Then
                Label34.Visible = True
                If ComboBox1.SelectedIndex = 6 Then
                    TextBox9.Visible = False
                Else
                    TextBox9.Visible = True
                End If

                TextBox4.Focus()

            End If
            If Microsoft.VisualBasic.Left(Sifra, 2) = "13" Then
                Label34.Visible = True
                If ComboBox1.SelectedIndex = 6 Then
                    TextBox9.Visible = False
                Else
                    TextBox9.Visible = True
                End If

                TextBox4.Focus()

            End If


        Else
            ' After the notice, a Yes/No prompt follows, and MsgBox returns 7 for No. On Yes, the
            ' name is typed in and the row is added through the same recordset, which was opened
            ' on the empty query result. An empty name or Cancel adds nothing.
            MsgBox("Nema konta u kontnom planu")
            Dim msgres1 As Integer
            msgres1 = MsgBox("Nema konta u kontnom planu. Da li ga želite dodati ?", vbYesNo)
            If msgres1 = 7 Then
                TextBox3.Focus()
                db.Close()
                Exit Sub
            End If

            Dim Adresa As String
            Adresa = InputBox("Unesite naziv konta.", "Dodavanje novog konta " & TextBox3.Text)
            If Adresa <> "" Then
                rs.AddNew()
                rs.Fields(0).Value = TextBox3.Text
                rs.Fields(1).Value = Adresa
                ' In DAO Update, type 1 is the regular update and False means no forced overwrite.
                rs.Update(1, False)
                Label23.Text = TextBox3.Text
                Label22.Text = Adresa
                TextBox4.Focus()
            Else
                TextBox3.Focus()
            End If
        End If

        ' The No branch closed the database and exited above; this covers the found and add paths,
        ' and an error from closing is ignored.
        On Error Resume Next
        db.Close()

    End Sub
    ''' <summary>
    ''' Returns the account name, or "" with a notice when the code is missing. It also moves focus
    ''' to the debit or account field, which PostaviKonto's later focus calls can override. With no
    ''' As clause, the result is typed Object.
    ''' </summary>
    Private Function NazivKonta(ByVal Konto As String)
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        Dim SqlString As String

        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(KONTA_A)

        SqlString = "SELECT * FROM kontniplan WHERE konto= '" & Replace(Konto, "'", "''") & "'"

        rs = db.OpenRecordset(SqlString)

        'VIDJETI DA LI PRONADJE KONTO
        If rs.RecordCount > 0 Then
            NazivKonta = rs.Fields(1).Value    'naziv konta
            TextBox4.Focus()
        Else
            MsgBox("Nema konta u kontnom planu")
            NazivKonta = ""
            TextBox3.Focus()
        End If

        db.Close()
    End Function

    Private Sub DataGridKonto_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridKonto.CellContentClick

    End Sub

    Private Sub DataGridKonto_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridKonto.CellClick
        ' The account code is in column 0 of the selected row.
        Call PostaviKonto(DataGridKonto.CurrentRow.Cells(0).Value)

    End Sub

    Private Sub DataGridKonto_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridKonto.KeyDown
        If e.KeyCode = 13 Then
            Call PostaviKonto(DataGridKonto.CurrentRow.Cells(0).Value)
        End If
    End Sub

    ''' <summary>
    ''' Clears the edit flag and saves column widths for FilterPart and FilterKonto to reload next
    ''' time. The partner loop starts at column 1; column 0 is hidden and FilterPart does not
    ''' restore it.
    ''' </summary>
    Private Sub frmKnjizenjPOPUP_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Uredjivanje_Stavke = 0
        Dim ini As New IniFile(appPath & "\quaviria.ini")
        Dim i As Integer
        For i = 1 To DataGridPart.Columns.Count - 1
            ini.PutINISetting("DATAGRIDPARTPOPUP", Str(i), DataGridPart.Columns(i).Width)
        Next
        For i = 0 To DataGridKonto.Columns.Count - 1
            ini.PutINISetting("DATAGRIDKONTOPOPUP", Str(i), DataGridKonto.Columns(i).Width)
        Next

    End Sub

    ''' <summary>
    ''' UREDJIVANJE_PART 0 opens the partner form for a new partner, with frmMain as owner.
    ''' </summary>
    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        UREDJIVANJE_PART = 0
        frmDodajPartnera.Show(frmMain)
    End Sub

    ''' <summary>
    ''' The selected code goes through PARTNER_SIFRA, and UREDJIVANJE_PART 1 opens the same form in
    ''' edit mode; Button17_Click also calls this when partner data is incomplete.
    ''' </summary>
    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        PARTNER_SIFRA = Label8.Text '  sifra partnera
        If PARTNER_SIFRA = "" Then
            MsgBox("Izaberite partnera")
            TextBox2.Focus()
        Else
            UREDJIVANJE_PART = 1
            frmDodajPartnera.Show(frmMain)
        End If

    End Sub

    ''' <summary>
    ''' Clears the partner fields. For an input or output VAT account it first warns that the KUF or
    ''' KIF needs the partner; answering No (7) keeps them.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If Microsoft.VisualBasic.Left(Label23.Text, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) Then
            Dim msgres As Integer
            msgres = MsgBox("Potrebni su podaci o partneru - DOBAVLJAČU radi automatskog formiranja KUF-a." & vbCrLf & "Ako ga izbrišete KUF neće biti ispravan." & vbCrLf & "Da li ga želite izbrisati u knjženju ?", vbYesNo)
            If msgres = 7 Then
                Exit Sub
            End If
        End If
        If Microsoft.VisualBasic.Left(Label23.Text, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_IZLAZNI, 2) Then
            Dim msgres1 As Integer
            msgres1 = MsgBox("Potrebni su podaci o partneru - KUPCU radi automatskog formiranja KIF-a." & vbCrLf & "Ako ga izbrišete KIF neće biti ispravan." & vbCrLf & "Da li ga želite izbrisati u knjiženju ?", vbYesNo)
            If msgres1 = 7 Then
                Exit Sub
            End If
        End If

        TextBox2.Text = ""
        Label8.Text = ""
        Label9.Text = ""
        Label11.Text = ""
        Label15.Text = ""
        Label13.Text = ""
        Label17.Text = ""
        Label19.Text = ""

    End Sub
    ''' <summary>
    ''' Sums duguje and potrazuje over the whole DNEVNIK table of the temporary database. Label30
    ''' shows the difference: green and a return of 1 when balanced or empty, orange and 0
    ''' otherwise. For 150.00 against 100.00 it shows "50.00", turns orange and returns 0.
    ''' </summary>
    Public Function ZBIR() As Integer
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        ZBIR = 1
        dbEngine = New DAO.DBEngine
        ' The file name combines appPath, FIRMA_SIFRA and POSLOVNA_GODINA; ProknjiziStavku,
        ' IznosRacuna and PopuniObrazac open the same file.
        db = dbEngine.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & quaviria.POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        rs = db.OpenRecordset("select sum(duguje) , sum(potrazuje)  from DNEVNIK")
        ' SUM over an empty table gives Null on both columns, which would fail the subtraction
        ' below, so that case is shown as 0.00.
        If IsDBNull(rs.Fields(0).Value) And IsDBNull(rs.Fields(1).Value) Then
            Label30.Text = Format(0, "0.00")
            ZBIR = 1
            Label30.BackColor = Color.FromArgb(192, 255, 192)
        Else
            If rs.Fields(0).Value <> rs.Fields(1).Value Then
                ZBIR = 0
            Else
                ZBIR = 1
            End If
            If ZBIR = 0 Then
                Label30.BackColor = Color.FromArgb(226, 122, 46)
            Else
                Label30.BackColor = Color.FromArgb(192, 255, 192)
            End If
            Label30.Text = Format(rs.Fields(0).Value - rs.Fields(1).Value, "0.00")
        End If
        db.Close()

    End Function

    ''' <summary>
    ''' Turns both "." and "," into DECIMAL_SEPARATOR. If the partner has a PDV number and the
    ''' account starts with "27", an empty or zero TextBox6 gets this amount, and an empty TextBox9
    ''' gets IznosRacuna minus it. With an invoice of 117.00 and 17.00 here, TextBox9 becomes 100. A
    ''' partner without a PDV number gets both fields set to 0.00.
    ''' </summary>
    Private Sub TextBox4_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox4.LostFocus
        TextBox4.Text = Replace(TextBox4.Text, ".", DECIMAL_SEPARATOR)
        TextBox4.Text = Replace(TextBox4.Text, ",", DECIMAL_SEPARATOR)
        If Label19.Text <> "" Then
            If Microsoft.VisualBasic.Left(Label23.Text, 2) = "27" Then
                If TextBox6.Text = "" Or TextBox6.Text = "0" Then TextBox6.Text = TextBox4.Text
                If TextBox4.Text <> "" Then
                    ' The inner CDec and Format round the typed amount to two decimals before it
                    ' is subtracted.
                    If TextBox9.Text = "" Then TextBox9.Text = IznosRacuna(Label8.Text, TextBox1.Text) - CDec(Format(CDec(TextBox4.Text), "0.00"))
                End If
            End If
        Else
            TextBox6.Text = Format(0, "0.00")
            TextBox9.Text = Format(0, "0.00")
        End If
    End Sub
    ''' <summary>
    ''' Finds the invoice line already posted for this partner and document number. For an input VAT
    ''' account it takes potrazuje of the line whose konto starts with "43"; for output VAT, duguje
    ''' of the line starting with "20". It returns 0 with a notice when none exists, and the input
    ''' side stays silent for kind 6. The first matching row is used.
    ''' </summary>
    Private Function IznosRacuna(ByVal PartnerSifra As String, ByVal Brojdok As String) As Decimal
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        IznosRacuna = 0
        dbEngine = New DAO.DBEngine
        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & quaviria.POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        If Microsoft.VisualBasic.Left(Label23.Text, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) Then
            rs = db.OpenRecordset("select potrazuje from dnevnik where partnersifra = '" & Replace(PartnerSifra, "'", "''") & "' and brojdok = '" & Replace(Brojdok, "'", "''") & "' and left(konto,2) = '43'")
            If rs.RecordCount > 0 Then
                IznosRacuna = rs.Fields(0).Value
            Else
                If Not ComboBox1.SelectedIndex = 6 Then MsgBox("Molim Vas da prilikom knjiženja prvo knjižite dugovanja prema dobavljaču." & vbCrLf & "Ne mogu da izračunam osnovicu PDV -a." & vbCrLf & "ZATO JE MORATE UNIJETI RUČNO, ukoliko želte da imate ispravan KUF")
            End If
        End If
        If Microsoft.VisualBasic.Left(Label23.Text, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_IZLAZNI, 2) Then
            rs = db.OpenRecordset("select duguje from dnevnik where partnersifra = '" & Replace(PartnerSifra, "'", "''") & "' and brojdok = '" & Replace(Brojdok, "'", "''") & "' and left(konto,2) = '20'")
            If rs.RecordCount > 0 Then
                IznosRacuna = rs.Fields(0).Value
            Else
                MsgBox("Molim Vas da prilikom knjiženja prvo knjižite potraživanje KUPCA." & vbCrLf & "Ne mogu da izračunam osnovicu PDV -a." & vbCrLf & "ZATO JE MORATE UNIJETI RUČNO, ukoliko želte da imate ispravan KIF")
            End If
        End If
        db.Close()
    End Function
    ''' <summary>
    ''' The credit-side counterpart for accounts starting with "47". Unlike TextBox4, it also
    ''' refills a TextBox9 holding "0" and does not check the partner's PDV number.
    ''' </summary>
    Private Sub TextBox5_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox5.LostFocus
        TextBox5.Text = Replace(TextBox5.Text, ".", DECIMAL_SEPARATOR)
        TextBox5.Text = Replace(TextBox5.Text, ",", DECIMAL_SEPARATOR)
        If Microsoft.VisualBasic.Left(Label23.Text, 2) = "47" Then
            If TextBox6.Text = "" Or TextBox6.Text = "0" Then TextBox6.Text = TextBox5.Text
            If TextBox5.Text <> "" Then
                If TextBox9.Text = "" Or TextBox9.Text = "0" Then TextBox9.Text = IznosRacuna(Label8.Text, TextBox1.Text) - CDec(Format(CDec(TextBox5.Text), "0.00"))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Requires a description before the VAT amount is accepted, then turns an empty value into "0"
    ''' so CDec in Button17_Click and ProknjiziStavku gets a number.
    ''' </summary>
    Private Sub TextBox6_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox6.LostFocus
        If TextBox7.Text = "" Then
            MsgBox("Unesite opis knjizenja")
            TextBox7.Enabled = True
            TextBox7.Focus()
            Exit Sub
        End If

        If TextBox6.Text = "" Then
            TextBox6.Text = "0"
        End If
        TextBox6.Text = Replace(TextBox6.Text, ".", DECIMAL_SEPARATOR)
        TextBox6.Text = Replace(TextBox6.Text, ",", DECIMAL_SEPARATOR)
    End Sub

    ''' <summary>
    ''' Mirror of RadioButton4_CheckedChanged, so either button leaves the matching list visible.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked = True Then
            ComboBox7.Visible = False
            ComboBox9.Visible = True
        Else
            ComboBox7.Visible = True
            ComboBox9.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Marks the main form as unsaved before checking. Each failed check focuses the field
    ''' concerned and exits without saving, and the checks run in this order.
    ''' </summary>
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        frmKnjizenje.LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        frmKnjizenje.LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"
        If Label23.Text = "" Then
            MsgBox("Unesite konto")
            Exit Sub
        End If
        ' For receivable or output VAT accounts, the period is reset from the document date by
        ' finding the item whose text equals "MM-yy". A March document in a year ending 07 selects
        ' "03-07". If the year differs from POSLOVNA_GODINA, no item matches and the selection is
        ' left as it was.
        If Microsoft.VisualBasic.Left(Label23.Text, 3) = Microsoft.VisualBasic.Left(KONTO_KUPCI, 3) Or Microsoft.VisualBasic.Left(Label23.Text, 3) = Microsoft.VisualBasic.Left(KONTO_KUPCI_FBIH, 3) Or Microsoft.VisualBasic.Left(Label23.Text, 3) = Microsoft.VisualBasic.Left(KONTO_KUPCI_BD, 3) Or Microsoft.VisualBasic.Left(Label23.Text, 3) = Microsoft.VisualBasic.Left(KONTO_KUPCI_IZVOZ, 3) Or Microsoft.VisualBasic.Left(Label23.Text, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_IZLAZNI, 2) Then
            Dim razrez As String
            razrez = Format(DateTimePicker2.Value, "MM-yy")
            Dim i As Integer
            Dim ldate As Integer = ComboPorPer.Items.Count
            For i = 0 To ldate - 1
                If ComboPorPer.Items(i) = razrez Then
                    ComboPorPer.SelectedIndex = i
                    Exit For
                End If

            Next
        End If
        ' A chosen partner missing its entity, type or JIB cannot be posted; the edit-partner form
        ' opens instead.
        If (Label13.Text = "" Or Label15.Text = "" Or Label17.Text = "") And Label8.Text <> "" Then
            MsgBox("Svi podaci o partneru moraju biti uneseni !!!" & vbCrLf & "Uredite podatke o partneru !!!")
            Button20_Click(Nothing, Nothing)
            Exit Sub
        End If

        If TextBox7.Text = "" Then
            MsgBox("Unesite opis knjiženja !!")
            TextBox7.Focus()
            Exit Sub
        End If
        If TextBox1.Text = "" Then
            MsgBox("Unesite brojdokumenta !!")
            TextBox1.Focus()
            Exit Sub
        End If
        ' When the VAT base is shown but empty, Yes (6) sends the user back to fill it. No stores
        ' "00", which CDec reads as 0 when saving.
        If TextBox9.Visible = True Then
            If TextBox9.Text = "" Then
                Dim msgres As Integer

                msgres = MsgBox("Ukoliko želite da automatski formirate KIF unesite osnovicu za PDV !!" & vbCrLf & "Da li je želite unijeti ?", vbYesNo)
                If msgres = 6 Then
                    TextBox9.Focus()
                    Exit Sub
                Else
                    TextBox9.Text = Format(0, "00")
                End If
            End If
        End If
        ' Only the first four characters of Label23 are compared. When one of these constants has
        ' four characters, any sub-account that extends it also counts as a receivable or payable
        ' account.
        If Microsoft.VisualBasic.Left(Label23.Text, 4) = KONTO_KUPCI Or Microsoft.VisualBasic.Left(Label23.Text, 4) = KONTO_KUPCI_BD Or Microsoft.VisualBasic.Left(Label23.Text, 4) = KONTO_KUPCI_FBIH Or Microsoft.VisualBasic.Left(Label23.Text, 4) = KONTO_KUPCI_IZVOZ Or Microsoft.VisualBasic.Left(Label23.Text, 4) = KONTO_DOBAVLJACI Or Microsoft.VisualBasic.Left(Label23.Text, 4) = KONTO_DOBAVLJACI_BD Or Microsoft.VisualBasic.Left(Label23.Text, 4) = KONTO_DOBAVLJACI_FBIH Or Microsoft.VisualBasic.Left(Label23.Text, 4) = KONTO_DOBAVLJACI_UVOZ Then
            ' PS lines may be posted without a partner.
            If Label8.Text = "" And TextBox7.Text <> "PS" Then
                MsgBox("Odredite partnera")
                TextBox2.Focus()
                Exit Sub
            End If
            ' The type from ComboBox7 or ComboBox9 is required except for PS and Izvod lines.
            If ComboBox7.SelectedIndex = -1 And ComboBox9.SelectedIndex = -1 And TextBox7.Text <> "PS" And TextBox7.Text <> "Izvod" Then
                MsgBox("Tip dokumenta uino je obavezan ")
                Exit Sub
            End If
            ' Runs only for accounts that passed the test above. For a partner with a PDV number
            ' and an empty VAT amount, answering Yes (6) stops the save so the amount can be
            ' typed.
            If Label19.Text <> "" Then
                If Microsoft.VisualBasic.Left(Label23.Text, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) Or Microsoft.VisualBasic.Left(Label23.Text, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_IZLAZNI, 2) Then
                    If TextBox6.Text = "" And TextBox7.Text <> "PS" Then
                        Dim msgres As Integer
                        msgres = MsgBox("Izabrani partner je PDV obveznik. Da li je roba podložna PDV-u ?", vbYesNo)
                        If msgres = 6 Then
                            MsgBox("Onda unesite iznos PDV-a")
                            If TextBox6.Visible = True Then
                                TextBox6.Focus()
                            Else
                                Button17.Focus()
                            End If
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
        ' Empty amounts become "0" so CDec does not fail here or in ProknjiziStavku; a line with
        ' zero on both sides is refused.
        If TextBox4.Text = "" Then TextBox4.Text = "0"
        If TextBox5.Text = "" Then TextBox5.Text = "0"
        If TextBox6.Text = "" Then TextBox6.Text = "0"
        If CDec(TextBox4.Text) = 0 And CDec(TextBox5.Text) = 0 Then
            MsgBox("Unesite iznose")
            TextBox4.Focus()
            Exit Sub

        End If

        ' Disabled so a second click cannot post the line twice. ProknjiziStavku enables it again
        ' only on the new-row path; the edit path closes the form.
        Button17.Enabled = False
        Call ProknjiziStavku()
        TextBox3.Focus()

    End Sub
    ''' <summary>
    ''' Opens the temporary database and loads the row with the shared ID: it edits the row if
    ''' found, otherwise adds one. It writes every field from the form, then recomputes the balance
    ''' and enables the main form's Timer1. After editing an existing row it closes; after a new row
    ''' it clears the account and amounts for the next line.
    ''' </summary>
    Private Sub ProknjiziStavku()
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & quaviria.POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' When no row has this ID, including after the reset to 0, a new row is added.
        rs = db.OpenRecordset("select * from dnevnik where id =" & ID)
        With rs
            If .RecordCount > 0 Then
                .Edit()
            Else
                .AddNew()
            End If
            ' New and edited rows carry "U PRIPREMI" as their order number.
            rs.Fields("brojnaloga").Value = "U PRIPREMI"
            rs.Fields("sifrafirme").Value = FIRMA_SIFRA
            rs.Fields("sifrapj").Value = PJ_SIFRA
            rs.Fields("poslovnagodina").Value = quaviria.POSLOVNA_GODINA
            ' A coded item such as "231 - Poreska faktura" is stored as "231"; manual index 4 is
            ' stored as "994". PopuniObrazac reverses this, using the last character as the index
            ' for manual rows. That works because the manual kinds use single-digit indices.
            If AutomatskoKnjizenje = 1 Then
                rs.Fields("tipdok").Value = Microsoft.VisualBasic.Left(ComboBox1.Text, 3)
            Else
                If TipDok <> "" Then
                    rs.Fields("tipdok").Value = "99" & ComboBox1.SelectedIndex
                Else
                    rs.Fields("tipdok").Value = "99" & ComboBox1.SelectedIndex
                End If
            End If

            rs.Fields("brojdok").Value = TextBox1.Text
            rs.Fields("tipdokuino").Value = "0"
            ' Stores the first two characters of the visible type list's item, or "0" for other
            ' kinds. PopuniObrazac maps it back with Val minus 1, which assumes item i's text
            ' starts with the number i+1.
            If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 2 Or ComboBox1.SelectedIndex = 6 Then
                rs.Fields("tipdokuino").Value = Microsoft.VisualBasic.Left(ComboBox7.Text, 2)
            ElseIf ComboBox1.SelectedIndex = 1 Or ComboBox1.SelectedIndex = 3 Then
                rs.Fields("tipdokuino").Value = Microsoft.VisualBasic.Left(ComboBox9.Text, 2)
            End If
            rs.Fields("partnersifra").Value = Label8.Text
            rs.Fields("partnernaziv").Value = Label9.Text
            rs.Fields("partnerentitet").Value = Label13.Text
            rs.Fields("partnermjesto").Value = Label11.Text
            rs.Fields("partenrjib").Value = Label17.Text
            rs.Fields("partnerpdv").Value = Label19.Text
            rs.Fields("partnertip").Value = Label15.Text
            ' Dates are saved as dd.MM.yyyy text; PopuniObrazac assigns them back straight into
            ' the pickers.
            rs.Fields("datumknjizenja").Value = Format(DateTimePicker3.Value, "dd.MM.yyyy")
            rs.Fields("datumdokumenta").Value = Format(DateTimePicker2.Value, "dd.MM.yyyy")
            rs.Fields("datumprijema").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
            rs.Fields("konto").Value = Label23.Text
            rs.Fields("duguje").Value = CDec(TextBox4.Text)
            rs.Fields("potrazuje").Value = CDec(TextBox5.Text)
            ' CheckBox1 decides which of the two VAT fields gets TextBox6; the other is set to 0.
            If CheckBox1.Checked = True Then
                rs.Fields("pdvkojisemozeodbiti").Value = 0
                rs.Fields("pdvkojisenemozeodbiti").Value = CDec(TextBox6.Text)
            Else
                rs.Fields("pdvkojisemozeodbiti").Value = CDec(TextBox6.Text)
                rs.Fields("pdvkojisenemozeodbiti").Value = 0
            End If
            rs.Fields("iznoszaoslobodjenjepdv").Value = 0

            rs.Fields("nazivdok").Value = TextBox7.Text
            rs.Fields("nazivkonta").Value = Label22.Text
            rs.Fields("kontozbd").Value = ""
            rs.Fields("kontozfb").Value = ""
            rs.Fields("kontozrs").Value = ""
            rs.Fields("kontonaziv").Value = Label22.Text
            rs.Fields("KUF").Value = TextBox8.Text

            rs.Fields("KIF").Value = ""
            rs.Fields("url").Value = 0
            rs.Fields("datumblagajne").Value = "0"

            rs.Fields("epdvporeski").Value = ComboPorPer.Text
            rs.Fields("usluge").Value = 0
            rs.Fields("uslugeizvoz").Value = 0


            ' Kind 6 never stores a VAT base, matching PostaviKonto hiding TextBox9 for that kind.
            If TextBox9.Text <> "" And ComboBox1.SelectedIndex <> 6 Then
                rs.Fields("osnovicapdv").Value = CDec(TextBox9.Text)
            Else
                rs.Fields("osnovicapdv").Value = 0
            End If
            rs.Fields("tipknj").Value = "RKNJ"
            .Update(1, False)
        End With
        db.Close()
        ZBIR()
        frmKnjizenje.Timer1.Enabled = True
        ' A positive ID means an existing row was edited, so the form closes; the shared values
        ' are reset afterwards because they outlive the form.
        If ID > 0 Then
            Me.Close()
            ' Closing clears the edit flag; it is set again so that the edited line stays selected.
            Uredjivanje_Stavke = 1
            TipDok = ""
            ID = 0
        Else
            TipDok = ""
            ID = 0
            Button17.Enabled = True
            ' On a new line, Button19 keeps the partner, dates and document but clears the account
            ' and amounts, so the next line of the same document can be typed at once.
            Button19_Click(Nothing, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Public entry for editing: the caller sets ID and then calls this to fill the form from that
    ''' DNEVNIK row. If no row has the ID, the current row of the main form's DataGridView2 is
    ''' loaded instead. In that case AutomatskoKnjizenje and the ComboBox1 list stay as they were.
    ''' </summary>
    Public Sub PopuniObrazac()
        Dim dbEngine As DAO.DBEngine
        Dim db As DAO.Database
        Dim rs As DAO.Recordset
        dbEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & quaviria.POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' This form saves tipknj as RKNJ, so any row with an empty or Null tipknj is marked AFIK
        ' here and then loaded with the coded list.
        db.Execute("update dnevnik set tipknj = 'AFIK' where isnull(tipknj) or tipknj = ''")
        rs = db.OpenRecordset("select * from dnevnik where id = " & ID)

        If rs.RecordCount = 0 Then
            rs = Nothing
            rs = db.OpenRecordset("select * from dnevnik where id = " & Val(frmKnjizenje.DataGridView2.CurrentRow.Cells(0).Value))
        Else
            If rs.Fields("tipknj").Value = "AFIK" Then
                AutomatskoKnjizenje = 1
                ' The manual item list is replaced by coded entries, so index 5 here is not the
                ' opening kind; ComboBox1_SelectedIndexChanged checks AutomatskoKnjizenje for that
                ' reason.
                ComboBox1.Items.Clear()
                ComboBox1.Items.Add("001 - Nivelacija")
                ComboBox1.Items.Add("110 - Kalkulacija prodajne cijene")
                ComboBox1.Items.Add("111 - Donos robe iz druge PJ")
                ComboBox1.Items.Add("113 - Prenos robe u drugu poslovnu jedinicu")
                ComboBox1.Items.Add("114 - Povrat robe dobavljaču")
                ComboBox1.Items.Add("135 - Interna faktura")
                ComboBox1.Items.Add("230 - Dnevni promet registar kase")
                ComboBox1.Items.Add("231 - Poreska faktura")
                ComboBox1.Items.Add("232 - Račun - otpremnica")
                ComboBox1.Items.Add("236 - Povrat robe od kupca")
            Else
                AutomatskoKnjizenje = 0
            End If
        End If
        With rs
            Dim i As Integer
            ' Setting ComboBox1.SelectedIndex runs its handler, which clears both type lists and
            ' resets the layout. It must therefore come before the account-based settings below. A
            ' manual tipdok of "992" selects index 2.
            If AutomatskoKnjizenje = 1 Then
                For i = 0 To ComboBox1.Items.Count - 1
                    If (Microsoft.VisualBasic.Left(ComboBox1.Items(i).ToString, 3) = rs.Fields("tipdok").Value) Then
                        ComboBox1.SelectedIndex = i
                        Exit For
                    End If
                Next

            Else
                ComboBox1.SelectedIndex = Val(Microsoft.VisualBasic.Right(rs.Fields("tipdok").Value, 1))
            End If

            TextBox1.Text = rs.Fields("brojdok").Value
            ComboBox7.SelectedIndex = -1
            ComboBox9.SelectedIndex = -1
            ' For payable or input VAT accounts, tipdokuino "03" selects ComboBox7 index 2; an
            ' empty or "0" value leaves it unselected.
            If rs.Fields("konto").Value = KONTO_DOBAVLJACI Or rs.Fields("konto").Value = KONTO_DOBAVLJACI_BD Or rs.Fields("konto").Value = KONTO_DOBAVLJACI_FBIH Or rs.Fields("konto").Value = KONTO_DOBAVLJACI_UVOZ Or Microsoft.VisualBasic.Left(rs.Fields("konto").Value, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) Then
                RadioButton4.Checked = True
                If rs.Fields("tipdokuino").Value <> "" And rs.Fields("tipdokuino").Value <> "0" Then
                    ComboBox7.SelectedIndex = Val(rs.Fields("tipdokuino").Value) - 1
                Else
                    ComboBox7.SelectedIndex = -1
                End If
            End If
            If rs.Fields("konto").Value = KONTO_KUPCI Or rs.Fields("konto").Value = KONTO_KUPCI_BD Or rs.Fields("konto").Value = KONTO_KUPCI_FBIH Or rs.Fields("konto").Value = KONTO_KUPCI_IZVOZ Or rs.Fields("konto").Value = KONTO_BLAGAJNA Or Microsoft.VisualBasic.Left(rs.Fields("konto").Value, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_IZLAZNI, 2) Then
                RadioButton5.Checked = True
                ' Only Null is tested here; "0" or "" give Val 0, and 0 minus 1 is -1, which also
                ' means no selection.
                If Not IsDBNull(rs.Fields("tipdokuino").Value) Then
                    ComboBox9.SelectedIndex = Val(rs.Fields("tipdokuino").Value) - 1
                Else
                    ComboBox9.SelectedIndex = -1
                End If
            End If
            ' The VAT base is shown for VAT accounts, except for kind 6, and loaded from
            ' osnovicapdv.
            If Microsoft.VisualBasic.Left(rs.Fields("konto").Value, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) Or Microsoft.VisualBasic.Left(rs.Fields("konto").Value, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_IZLAZNI, 2) Then
                If ComboBox1.SelectedIndex = 6 Then
                    TextBox9.Visible = False
                Else
                    TextBox9.Visible = True
                End If

                TextBox9.Text = rs.Fields("osnovicapdv").Value
                Label34.Visible = True

            End If

            If Microsoft.VisualBasic.Left(rs.Fields("konto").Value, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) Then
                TextBox6.Visible = True


                ' A nonzero non-deductible amount means the line was saved with CheckBox1 checked,
                ' so both the amount and the box are restored that way.
                If CDec(rs.Fields("pdvkojisenemozeodbiti").Value) <> 0 Then
                    TextBox6.Text = rs.Fields("pdvkojisenemozeodbiti").Value
                    CheckBox1.Checked = True
                Else
                    TextBox6.Text = rs.Fields("pdvkojisemozeodbiti").Value
                    CheckBox1.Checked = False
                End If
                CheckBox1.Visible = True
            End If
            ' On output VAT rows CheckBox1 is shown relabelled and disabled, so the amount is
            ' always saved as deductible.
            If Microsoft.VisualBasic.Left(rs.Fields("konto").Value, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_IZLAZNI, 2) Then
                TextBox6.Visible = True
                TextBox6.Text = rs.Fields("pdvkojisemozeodbiti").Value
                CheckBox1.Text = "Iznos pdv-a"
                CheckBox1.Visible = True
                CheckBox1.Enabled = False


            End If
            ' From here on, a statement that fails, such as assigning a Null field to a Text
            ' property, is skipped and loading continues.
            On Error Resume Next
            If Not IsDBNull(rs.Fields("partnersifra").Value) Then
                Label8.Text = rs.Fields("partnersifra").Value
                Label9.Text = rs.Fields("partnernaziv").Value
                Label13.Text = rs.Fields("partnerentitet").Value
                Label11.Text = rs.Fields("partnermjesto").Value
                Label17.Text = rs.Fields("partenrjib").Value
                Label19.Text = rs.Fields("partnerpdv").Value
                Label15.Text = rs.Fields("partnertip").Value

            End If
            ' The posting date is set first because its ValueChanged overwrites the other two
            ' pickers; the saved document and receipt dates are then put back.
            DateTimePicker3.Value = rs.Fields("datumknjizenja").Value

            DateTimePicker2.Value = rs.Fields("datumdokumenta").Value

            DateTimePicker1.Value = rs.Fields("datumprijema").Value
            Label23.Text = rs.Fields("konto").Value
            TextBox4.Text = Format(rs.Fields("duguje").Value, "0.00")
            TextBox5.Text = Format(rs.Fields("potrazuje").Value, "0.00")
            ' Falls back to the deductible VAT field when the branches above left TextBox6 empty
            ' or zero.
            If CDec(TextBox6.Text) = 0 Then
                TextBox6.Text = Format(rs.Fields("pdvkojisemozeodbiti").Value, "0.00")
            End If
            If IsDBNull(rs.Fields("nazivdok").Value) Then
                TextBox7.Text = ""
            Else
                TextBox7.Text = rs.Fields("nazivdok").Value
            End If
            ' ProknjiziStavku writes the same name into nazivkonta and kontonaziv, so either gives
            ' the account name.
            If Not IsDBNull(rs.Fields("nazivkonta").Value) Then
                Label22.Text = rs.Fields("nazivkonta").Value
            Else
                Label22.Text = rs.Fields("kontonaziv").Value
            End If
        End With
        db.Close()

    End Sub

    ''' <summary>
    ''' Starts a new line: ID 0 makes the next save insert. Only the account and amounts are
    ''' cleared.
    ''' </summary>
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        ID = 0

        Label23.Text = ""
        Label22.Text = ""
        TextBox4.Text = 0
        TextBox5.Text = 0
        TextBox6.Text = 0
        TextBox3.Focus()
    End Sub


    Private Sub TextBox7_GotFocus(sender As Object, e As System.EventArgs) Handles TextBox7.GotFocus

    End Sub

    Private Sub TextBox8_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox8.TextChanged

    End Sub

    Private Sub TextBox8_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox8.KeyDown
        If e.KeyCode = 13 Then
            TextBox1.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Full reset for a new document. Button1_Click clears the partner, but for a VAT account it
    ''' may ask first, and answering No keeps the partner while the rest is still cleared.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ID = 0
        ComboBox7.SelectedIndex = -1
        ComboBox9.SelectedIndex = -1

        Button1_Click(Nothing, Nothing)
        TextBox1.Text = ""
        Label23.Text = ""
        Label22.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        ComboBox1.Focus()
    End Sub

    Private Sub TextBox9_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox9.TextChanged

    End Sub

    ''' <summary>
    ''' Same separator normalisation as the other amount fields, so CDec reads the value.
    ''' </summary>
    Private Sub TextBox9_LostFocus(sender As Object, e As System.EventArgs) Handles TextBox9.LostFocus
        TextBox9.Text = Replace(TextBox9.Text, ",", DECIMAL_SEPARATOR)
        TextBox9.Text = Replace(TextBox9.Text, ".", DECIMAL_SEPARATOR)
    End Sub

    Private Sub TextBox9_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox9.KeyDown
        If e.KeyCode = 13 Then
            If TextBox6.Visible Then
                TextBox6.Focus()
            Else
                Button17.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only for input VAT accounts: checking copies the line amount into TextBox6, and the debit
    ''' amount wins when both sides are nonzero because it is copied last. Unchecking sets 0.00.
    ''' With TextBox4 "17,00" and TextBox5 "0", TextBox6 becomes "17,00".
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Microsoft.VisualBasic.Left(Label23.Text, 2) = Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2) Then
            If CheckBox1.Checked Then
                If TextBox4.Text = "" Then TextBox4.Text = Format(0, "0.00")
                If TextBox5.Text = "" Then TextBox5.Text = Format(0, "0.00")
                If CDec(TextBox5.Text) <> 0 Then
                    TextBox6.Text = TextBox5.Text
                End If
                If CDec(TextBox4.Text) <> 0 Then
                    TextBox6.Text = TextBox4.Text
                End If
            Else
                TextBox6.Text = Format(0, "0.00")
            End If

        End If
    End Sub

    ''' <summary>
    ''' On accounts starting with "27", the credit field cannot be entered while the debit amount is
    ''' empty or zero; focus goes back to TextBox4.
    ''' </summary>
    Private Sub TextBox5_GotFocus(sender As Object, e As System.EventArgs) Handles TextBox5.GotFocus
        If Microsoft.VisualBasic.Left(Label23.Text, 2) = "27" And (TextBox4.Text = "" Or TextBox4.Text = Format(0, "0.00")) Then TextBox4.Focus()
    End Sub
End Class
