' Handles the grid, date-field, filter, search and print events of frmKnjizenje. Each masked date
' box is paired with a DateTimePicker: leaving or confirming a box parses its text into the
' picker, and picker ValueChanged handlers write dd.MM.yyyy text back and derive Poreski as a
' two-digit month, hyphen, two-digit year. Choosing a column in ComboKolona sets IndexKolone and
' fills ComboVrijednost, and the filter and find buttons both depend on that. The filter copies
' matching DataGridView2 rows into DataGridSelekt, and PrintDocument1 pages those rows out. Edits
' reset PrivremenoSpremljeno to 0 and repaint LabelStatus; Activated repaints it from the database
' state.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Windows.Forms.AxHost
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports DAO
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellLeave
        ' The handler does nothing unless editing is on.
        If Uredjivanje = 0 Then Exit Sub

        ' Sort works as a one-shot flag: when it is set, exactly one cell leave is ignored and the
        ' flag is cleared.
        If Sort = 1 Then
            Sort = 0
            Exit Sub
        End If

        ' From here on, every runtime error in this handler is ignored and execution continues
        ' with the next statement.
        On Error Resume Next

        DataGridKonto.Visible = False
        DataGridPart.Visible = False
        ListPomoc.Visible = False

        ' Marking the cell dirty, ending the edit and clearing the mark commits the typed text, so
        ' cell 5's Value holds what the user entered before it is read below.
        DataGridView2.NotifyCurrentCellDirty(True)
        DataGridView2.EndEdit()
        DataGridView2.NotifyCurrentCellDirty(False)

        ' ColIndex is the last column reported by CellClick or CellEnter, so this block runs only
        ' when column 6 was the one entered or clicked.
        If ColIndex = 6 Then
            If DataGridView2.CurrentRow.Cells(5).Value.ToString = "" Then Exit Sub
            Dim TRAZENI_TIPDOK As String = ""
            Dim Pozicija1 As Integer
            Dim TIPDOK As String
            ' Finds the first ComboBox11 item whose first three characters equal the code in cell
            ' 5. If nothing matches, TRAZENI_TIPDOK stays empty.
            For J = 0 To ComboBox11.Items.Count - 1
                If Microsoft.VisualBasic.Left(ComboBox11.Items(J), 3) = DataGridView2.CurrentRow.Cells(5).Value Then
                    TRAZENI_TIPDOK = ComboBox11.Items(J)
                    Exit For
                End If
            Next


            ' Takes the text between "[" and the last character. For "AAA text [BB]", "[" is at
            ' position 10 and the length is 13, so Mid(s, 11, 2) gives "BB". If there is no "[",
            ' InStr returns 0 and the whole item minus its last character is taken.
            Pozicija1 = InStr(TRAZENI_TIPDOK, "[")
            If TRAZENI_TIPDOK <> "" Then
                TIPDOK = Mid(TRAZENI_TIPDOK, Pozicija1 + 1, Len(TRAZENI_TIPDOK) - Pozicija1 - 1)
            Else
                TIPDOK = ""
            End If
            DataGridView2.CurrentRow.Cells(25).Value = TIPDOK
            ' Puts the selection and the current cell back on column 6 after the edit has been
            ' committed.
            DataGridView2.Focus()
            DataGridView2.CurrentRow.Cells(5).Selected = False
            DataGridView2.CurrentRow.Cells(6).Selected = True
            DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(6)
        End If

    End Sub

    ''' <summary>
    ''' Writes the picked date into column 15 and advances the current cell to column 16. It then
    ''' marks the data as unsaved. DatePicker2 and DatePicker3 do the same for columns 16→17 and
    ''' 17→18.
    ''' </summary>
    Private Sub DatePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DatePicker1.ValueChanged
        DataGridView2.CurrentRow.Cells(15).Value = Format(DatePicker1.Value, "dd.MM.yyyy")
        DataGridView2.CurrentRow.Cells(15).Selected = False

        DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(16)

        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"
    End Sub

    Private Sub DatePicker1_TextChanged(sender As Object, e As EventArgs) Handles DatePicker1.TextChanged

    End Sub

    Private Sub DatePicker1_Validated(sender As Object, e As EventArgs) Handles DatePicker1.Validated

    End Sub

    Private Sub DatePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DatePicker2.ValueChanged
        DataGridView2.CurrentRow.Cells(16).Value = Format(DatePicker2.Value, "dd.MM.yyyy")
        DataGridView2.CurrentRow.Cells(16).Selected = False

        DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(17)

        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"
    End Sub

    Private Sub DatePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DatePicker3.ValueChanged
        DataGridView2.CurrentRow.Cells(17).Value = Format(DatePicker3.Value, "dd.MM.yyyy")
        DataGridView2.CurrentRow.Cells(17).Selected = False

        DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(18)

        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"
    End Sub

    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' Records the clicked column for CellLeave and shows it in Label44.
        ColIndex = e.ColumnIndex
        Label44.Text = ColIndex
    End Sub

    Private Sub DataGridView2_Leave(sender As Object, e As EventArgs) Handles DataGridView2.Leave

    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles ButtonFilter.Click
        ' FilterOdradjen tells the tab handler whether DataGridSelekt has results worth showing
        ' again.
        FilterOdradjen = 1
        DataGridSelekt.Rows.Clear()

        Dim J As Integer
        Dim ZbirF, ZbirU As Decimal

        If DataGridView2.Rows.Count > 0 Then

            For Each row As DataGridViewRow In DataGridView2.Rows
                ' Convert.ToString turns a Nothing cell into "", so empty cells match an empty
                ' ComboVrijednost text. IndexKolone must already have been set by ComboKolona.
                If Convert.ToString(DataGridView2.Rows.Item(row.Index).Cells(IndexKolone).Value) = ComboVrijednost.Text Then

                    ' Copies the row's cell values in column order. DataGridSelekt must therefore
                    ' have at least as many columns as DataGridView2.
                    DataGridSelekt.Rows.Add((From c As DataGridViewCell In DataGridView2.Rows.Item(row.Index).Cells Select c.Value).ToArray)
                    ' Columns 19 and 20 are summed separately. For matched rows with 100 and 30 in
                    ' those columns, the labels show 100.00, 30.00 and 70.00.
                    ZbirF = ZbirF + DataGridView2.Rows(row.Index).Cells(19).Value
                    ZbirU = ZbirU + DataGridView2.Rows(row.Index).Cells(20).Value

                    J = J + 1

                End If
            Next

        End If

        Label50.Text = Format(ZbirF, "0.00")
        Label48.Text = Format(ZbirU, "0.00")
        ' Label47 and Label56 both receive the same difference of the two totals.
        Label47.Text = Format(ZbirF - ZbirU, "0.00")
        Label56.Text = Format(ZbirF - ZbirU, "0.00")

        DataGridSelekt.Visible = True
        GroupBoxZbirSelekt.Text = " Odabrano broj stavki: " & J
        GroupBoxZbirSelekt.Visible = True
    End Sub

    Private Sub ComboKolona_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboKolona.SelectedIndexChanged
        ' The selected index is only a fallback. If a column's header text equals the chosen text,
        ' that column's real index replaces it, which matters when the combo's order differs from
        ' the grid's.
        IndexKolone = ComboKolona.SelectedIndex

        For I = 0 To DataGridView2.Columns.Count - 1
            If DataGridView2.Columns(I).HeaderText = ComboKolona.Text Then
                IndexKolone = I
                Exit For
            End If
        Next

        ComboVrijednost.Items.Clear()
        ' Only consecutive repeats are skipped. Values A, A, B, A produce the list A, B, A, so the
        ' list is distinct only when the grid is ordered by that column.
        Dim ProvjeraPonavljanja As String = ""
        For I = 0 To DataGridView2.Rows.Count - 1
            If Convert.ToString(DataGridView2.Rows(I).Cells(IndexKolone).Value) <> ProvjeraPonavljanja Then
                ComboVrijednost.Items.Add(Convert.ToString(DataGridView2.Rows(I).Cells(IndexKolone).Value))
                ProvjeraPonavljanja = Convert.ToString(DataGridView2.Rows(I).Cells(IndexKolone).Value)
            End If
        Next
        ' Leaves no value chosen, so the user must pick one before filtering or searching.
        ComboVrijednost.SelectedIndex = -1

    End Sub

    Private Sub ButtonFind_Click(sender As Object, e As EventArgs) Handles ButtonFind.Click


        ' The search resumes from IndexTrazenja, so each click moves to the next matching row
        ' after the previous hit.
        For I = IndexTrazenja To DataGridView2.Rows.Count - 1
            If DataGridView2.Rows(I).Cells(IndexKolone).Value.ToString = ComboVrijednost.Text Then
                DataGridView2.CurrentCell = DataGridView2.Rows(I).Cells(IndexKolone)
                ' Stores the position after the hit, so the next click continues past it.
                IndexTrazenja = I + 1
                Exit Sub
            End If
        Next


        ' Reached only when no further match exists. Resetting to 0 makes the next click wrap
        ' around to the first match.
        IndexTrazenja = 0

    End Sub

    Private Sub ComboVrijednost_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboVrijednost.SelectedIndexChanged
        ' A new search value always starts searching from the first row.
        IndexTrazenja = 0
    End Sub

    Private Sub ButtonNotFilter_Click(sender As Object, e As EventArgs) Handles ButtonNotFilter.Click
        ' Hides the filter results and clears the flag, so switching to tab 1 no longer brings
        ' them back.
        FilterOdradjen = 0
        DataGridSelekt.Visible = False
        GroupBoxZbirSelekt.Visible = False
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab 0 always hides the filter results. Tab 1 restores them only if a filter has been run
        ' and not cancelled.
        If TabControl1.SelectedIndex = 0 Then
            DataGridSelekt.Visible = False
            GroupBoxZbirSelekt.Visible = False
        End If

        If TabControl1.SelectedIndex = 1 Then
            If FilterOdradjen = 1 Then

                DataGridSelekt.Visible = True
                GroupBoxZbirSelekt.Visible = True
            End If
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Pages are printed from the filtered rows in DataGridSelekt, not from the main grid.
        Dim gridview As DataGridView = DataGridSelekt


        Dim cellFormat As New StringFormat(StringFormatFlags.LineLimit) With {
            .LineAlignment = StringAlignment.Center,
            .Trimming = StringTrimming.EllipsisCharacter
        }

        Dim nextTop As Single = e.MarginBounds.Top
        Dim row As DataGridViewRow
        ' Each PrintPage call continues from mRow. Rows already printed on earlier pages are not
        ' printed again.
        While mRow < gridview.RowCount
            row = gridview.Rows(mRow)

            Dim nextLeft As Single = e.MarginBounds.Left
            Dim heighestRow As Single = 0

            For Each cell As DataGridViewCell In row.Cells
                If Not cell.Visible Then Continue For ' the hidden columns stay off the page
                Dim rect As New RectangleF(nextLeft, nextTop, cell.Size.Width, cell.Size.Height)
                e.Graphics.DrawRectangle(Pens.Black, rect.Left, rect.Top, rect.Width, rect.Height)
                ' While newpage is set, the row's cell sizes frame the column headers, and the row
                ' itself follows below them.
                If newpage = True Then		 'If the newpage variable then draw the headings
                    e.Graphics.DrawString(DataGridSelekt.Columns(cell.ColumnIndex).HeaderText, gridview.Font, Brushes.Black, rect, cellFormat)
                Else		                  'Print the data not the headings
                    e.Graphics.DrawString(DataGridSelekt.Rows(cell.RowIndex).Cells(cell.ColumnIndex).FormattedValue.ToString(), gridview.Font, Brushes.Black, rect, cellFormat)
                End If

                nextLeft += rect.Width
                heighestRow = Math.Max(heighestRow, rect.Height)
            Next

            ' The heading pass does not advance mRow, so the same row is drawn again as data on
            ' the next loop pass.
            If newpage = False Then mRow += 1
            newpage = False
            nextTop += heighestRow

            ' Breaks the page when another row of the same height would not fit above the bottom
            ' margin; the next page starts with the headings.
            If heighestRow + nextTop > e.MarginBounds.Bottom Then
                ' Example: with a bottom margin of 1000 and rows 30 high, a row drawn at 950 moves
                ' nextTop to 980. Since 30 + 980 is greater than 1000, the page ends there.
                e.HasMorePages = True 'Determines whether to print another page

                newpage = True

                Exit Sub
            End If
        End While

        ' mRow and newpage are fields that persist across PrintPage calls. Resetting both lets a
        ' later preview or print start from the first row, with the headings.
        mRow = 0 : newpage = True
        gridview = Nothing
    End Sub

    Private Sub Button16_Click_1(sender As Object, e As EventArgs) Handles Button16.Click
        ' Showing the preview runs PrintPage once per page until HasMorePages stays False.
        PrintPreviewDialog1.Document = PrintDocument1 'Our print document
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub DateDok_KeyDown(sender As Object, e As KeyEventArgs) Handles DateDok.KeyDown
        If e.KeyCode = Keys.Enter Then
            If CheckBox8.Checked = True Then

                ' Moving focus away raises DateDok's LostFocus, which parses the text into
                ' DateTimePicker3.
                TextBox3.Focus()
                ' Assigning the text to a Date uses VB's implicit string-to-date conversion,
                ' unlike the exact-format parse in PostaviDatum.
                DateTimePicker4.Value = DateDok.Text
            Else
                DatePrijem.Focus()
            End If
        End If
    End Sub

    Private Sub DateDok_LostFocus(sender As Object, e As EventArgs) Handles DateDok.LostFocus
        PostaviDatum(DateTimePicker3, DateDok.Text)
    End Sub

    ' A date typed as dd.MM.yyyy goes into the picker; an incomplete or invalid one leaves the
    ' picker as it was.
    Private Sub PostaviDatum(Picker As DateTimePicker, Tekst As String)
        Dim Datum As Date
        ' Only text that exactly matches dd.MM.yyyy in the invariant culture is accepted. Text
        ' with mask placeholders left, or a day that the month does not have, fails the parse and
        ' leaves the picker unchanged.
        If Date.TryParseExact(Tekst, "dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Datum) Then Picker.Value = Datum
    End Sub

    Private Sub DateDok_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles DateDok.MaskInputRejected

    End Sub

    Private Sub DateDok_GotFocus(sender As Object, e As EventArgs) Handles DateDok.GotFocus
        ' Selecting all ten characters of dd.MM.yyyy lets typing replace the whole date. The Click
        ' handlers repeat this because a mouse click places the caret after focus is gained.
        DateDok.SelectionStart = 0
        DateDok.SelectionLength = 10
    End Sub

    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3.ValueChanged

        ' Keeps the masked box in step with the picker, whether the picker changed through
        ' PostaviDatum or directly.
        DateDok.Text = Format(DateTimePicker3.Value, "dd.MM.yyyy")

        ' Poreski is the picker's month and two-digit year joined by a hyphen. ComboBox4 is moved
        ' to the item with exactly that text; if none matches, its selection stays as it was.
        Poreski = Format(DateTimePicker3.Value, "MM-yy")
        For I = 0 To ComboBox4.Items.Count - 1
            If ComboBox4.Items(I) = Poreski Then
                ComboBox4.SelectedIndex = I
                Exit For
            End If
        Next
        ' The second date box follows the document date on every change of DateTimePicker3.
        DatePrijem.Text = DateDok.Text

    End Sub

    Private Sub DatePrijem_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles DatePrijem.MaskInputRejected

    End Sub

    Private Sub DatePrijem_GotFocus(sender As Object, e As EventArgs) Handles DatePrijem.GotFocus
        DatePrijem.SelectionStart = 0
        DatePrijem.SelectionLength = 10
    End Sub

    Private Sub DatePrijem_KeyDown(sender As Object, e As KeyEventArgs) Handles DatePrijem.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' With GroupBox5 shown and nothing chosen in ComboBox3, Enter sends the user to
            ' ComboBox3 first. Otherwise it goes on to TextBox1.
            If GroupBox5.Visible = True And ComboBox3.SelectedIndex = -1 Then
                ComboBox3.Focus()

            Else
                TextBox1.Focus()

            End If
        End If
    End Sub

    Private Sub DateDok_Click(sender As Object, e As EventArgs) Handles DateDok.Click
        DateDok.SelectionStart = 0
        DateDok.SelectionLength = 10
    End Sub

    Private Sub DatePrijem_Click(sender As Object, e As EventArgs) Handles DatePrijem.Click
        DatePrijem.SelectionStart = 0
        DatePrijem.SelectionLength = 10
    End Sub

    Private Sub DateDokR_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles DateDokR.MaskInputRejected

    End Sub

    Private Sub DateDokR_KeyDown(sender As Object, e As KeyEventArgs) Handles DateDokR.KeyDown
        If e.KeyCode = Keys.Enter Then
            If CheckBox7.Checked = True Then
                ' Setting DateTimePicker6 raises its ValueChanged handler, which fills DatePrijemR
                ' and sets Poreski before this code recomputes Poreski.
                DateTimePicker6.Value = DateDokR.Text
                Poreski = Format(DateTimePicker6.Value, "MM-yy")
                For I = 0 To ComboBox1.Items.Count - 1
                    If ComboBox1.Items(I) = Poreski Then
                        ComboBox1.SelectedIndex = I
                        Exit For
                    End If
                Next
                ' Clears both selections and hides GroupBox11 and GroupBox12 before moving to
                ' DataGridView4.
                ComboBox7.SelectedIndex = -1
                ComboBox9.SelectedIndex = -1
                GroupBox11.Visible = False
                GroupBox12.Visible = False
                ' Focusing the grid raises DateDokR's LostFocus, which sets Poreski again, this
                ' time from DateTimePicker5.
                DataGridView4.Focus()
            Else
                DatePrijemR.Focus()
            End If
        End If
    End Sub

    Private Sub DateTimePicker6_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker6.ValueChanged
        ' Only DatePrijemR is refreshed here; DateDokR is left unchanged.
        DatePrijemR.Text = Format(DateTimePicker6.Value, "dd.MM.yyyy")
        Poreski = Format(DateTimePicker6.Value, "MM-yy")

    End Sub

    Private Sub DatePrijemR_KeyDown(sender As Object, e As KeyEventArgs) Handles DatePrijemR.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' When SAKRITI_PARTNERE is 1 and GrupaDOK is 2, Enter skips TextBox15 and goes
            ' straight to the grid.
            If SAKRITI_PARTNERE = 1 And GrupaDOK = 2 Then
                DataGridView4.Focus()

            Else
                TextBox15.Focus()
            End If
        End If
    End Sub

    Private Sub DateDokR_GotFocus(sender As Object, e As EventArgs) Handles DateDokR.GotFocus
        DateDokR.SelectionStart = 0
        DateDokR.SelectionLength = 10
    End Sub

    Private Sub DateDokR_Click(sender As Object, e As EventArgs) Handles DateDokR.Click
        DateDokR.SelectionStart = 0
        DateDokR.SelectionLength = 10
    End Sub

    Private Sub DatePrijemR_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles DatePrijemR.MaskInputRejected

    End Sub

    Private Sub DatePrijemR_GotFocus(sender As Object, e As EventArgs) Handles DatePrijemR.GotFocus
        DatePrijemR.SelectionStart = 0
        DatePrijemR.SelectionLength = 10
    End Sub

    Private Sub DatePrijemR_Click(sender As Object, e As EventArgs) Handles DatePrijemR.Click
        DatePrijemR.SelectionStart = 0
        DatePrijemR.SelectionLength = 10
    End Sub

    Private Sub frmKnjizenje_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        frmMain.Label5_Click(Nothing, Nothing)

        ' Each activation rewrites all six date boxes from their pickers, so typed text that never
        ' reached a picker is replaced.
        DateOtv.Text = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        DateZak.Text = Format(DateTimePicker2.Value, "dd.MM.yyyy")

        DateDok.Text = Format(DateTimePicker3.Value, "dd.MM.yyyy")
        DatePrijem.Text = Format(DateTimePicker4.Value, "dd.MM.yyyy")
        DateDokR.Text = Format(DateTimePicker5.Value, "dd.MM.yyyy")
        DatePrijemR.Text = Format(DateTimePicker6.Value, "dd.MM.yyyy")


        Dim BrojZapisa As Integer
        ' A Label3 text of "U PRIPREMI" goes straight to the pale status without any database
        ' access.
        If Label3.Text = "U PRIPREMI" Then
            LabelStatus.BackColor = Color.FromArgb(255, 255, 192)
            LabelStatus.Text = "NALOG JE PRIVREMENO SPREMLJEN - NIJE AKTIVAN"
        Else

            Dim BrojVeza As Integer

            Dim E1 As DAO.DBEngine
            E1 = New DAO.DBEngine
            Dim db_firma As DAO.Database
            Dim rst_firma As DAO.Recordset
            ' The temporary database path is built from appPath, FIRMA_SIFRA and POSLOVNA_GODINA.
            ' max(id) returns DBNull when dnevnik has no rows, and that is treated as 0.
            db_firma = E1.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            rst_firma = db_firma.OpenRecordset("select max(id) as brojZap from dnevnik")
            If IsDBNull(rst_firma.Fields(0).Value) Then
                BrojZapisa = 0
            Else
                BrojZapisa = rst_firma.Fields(0).Value
            End If
            rst_firma.Close()
            db_firma.Close()

            ' From here to the end of the method, runtime errors, such as the database failing to
            ' open, are skipped and execution continues.
            On Error Resume Next
            db_firma = E1.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

            ' Single quotes in Label3.Text are doubled, so the value stays inside the SQL string
            ' literal.
            rst_firma = db_firma.OpenRecordset("select * from dnevnik where brojnaloga = '" & Replace(Label3.Text, "'", "''") & "' ORDER BY ID")

            If rst_firma.RecordCount > 0 Then
                ' A DAO recordset reports an accurate RecordCount only after moving to the last
                ' record.
                rst_firma.MoveLast()
                BrojVeza = rst_firma.RecordCount
            Else
                BrojVeza = 0
            End If
            db_firma.Close()

            ' The result of NalogProknjizen chooses between the green closed status and the pale
            ' one. The two toolbar buttons are shown only when GODINA_ZAKLJUCANA is 0.
            If NalogProknjizen() = 1 Then
                LabelStatus.BackColor = Color.FromArgb(158, 218, 152)
                LabelStatus.Text = "NALOG JE ZAKLJUČEN"
                If GODINA_ZAKLJUCANA = 0 Then
                    ToolStripButton18.Visible = True

                    ToolStripButton25.Visible = True

                End If

            Else
                LabelStatus.BackColor = Color.FromArgb(255, 255, 192)
                LabelStatus.Text = "NALOG JE PRIVREMENO SPREMLJEN - NIJE AKTIVAN"
            End If

        End If

        ' This runs whenever BrojZapisa is 0: on the "U PRIPREMI" path, which never assigns it,
        ' and when the temporary dnevnik table is empty. In both cases it replaces the status set
        ' above.
        If BrojZapisa = 0 Then
            PrivremenoSpremljeno = 0
            LabelStatus.BackColor = Color.FromArgb(158, 218, 152)
            LabelStatus.Text = "IZRADA NOVOG NALOGA"
        End If


        Me.Cursor = Cursors.Default

    End Sub

    Private Sub DateDokR_LostFocus(sender As Object, e As EventArgs) Handles DateDokR.LostFocus
        PostaviDatum(DateTimePicker5, DateDokR.Text)
        ' Poreski is taken from DateTimePicker5 even when the parse failed, so it then reflects
        ' the picker's previous date.
        Poreski = Format(DateTimePicker5.Value, "MM-yy")
    End Sub

    Private Sub DatePrijemR_LostFocus(sender As Object, e As EventArgs) Handles DatePrijemR.LostFocus
        PostaviDatum(DateTimePicker6, DatePrijemR.Text)
        Poreski = Format(DateTimePicker6.Value, "MM-yy")
    End Sub

    Private Sub DatePrijem_LostFocus(sender As Object, e As EventArgs) Handles DatePrijem.LostFocus
        PostaviDatum(DateTimePicker4, DatePrijem.Text)
    End Sub

    Private Sub DateZak_LostFocus(sender As Object, e As EventArgs) Handles DateZak.LostFocus
        PostaviDatum(DateTimePicker2, DateZak.Text)

        ' When SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA is 1, every exit from the closing-date box
        ' calls SpremiZaglavlje, including the exit caused by the Enter handler below.
        If SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA = 1 Then
            SpremiZaglavlje()
        End If
    End Sub

    Private Sub DateOtv_LostFocus(sender As Object, e As EventArgs) Handles DateOtv.LostFocus
        ' When ProvjeriDatum returns 0, focus goes back to DateOtv and the picker keeps its value.
        ' Otherwise the text is converted implicitly into DateTimePicker1.
        If ProvjeriDatum(DateOtv.Text) = 0 Then
            DateOtv.Focus()
            Exit Sub
        Else
            DateTimePicker1.Value = DateOtv.Text
        End If


    End Sub

    Private Sub DateOtv_KeyDown(sender As Object, e As KeyEventArgs) Handles DateOtv.KeyDown
        If e.KeyCode = Keys.Enter Then
            If ProvjeriDatum(DateOtv.Text) = 0 Then
                DateOtv.Focus()
            Else
                DateTimePicker1.Value = DateOtv.Text
                DateZak.Focus()
            End If
        End If


    End Sub

    Private Sub DateZak_KeyDown(sender As Object, e As KeyEventArgs) Handles DateZak.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' This assignment is not preceded by a ProvjeriDatum check. Moving focus to ToolStrip1
            ' then raises LostFocus, which parses the text again.
            DateTimePicker2.Value = DateZak.Text
            ToolStrip1.Focus()
        End If

    End Sub

    Private Sub DateOtv_GotFocus(sender As Object, e As EventArgs) Handles DateOtv.GotFocus
        DateOtv.SelectionStart = 0
        DateOtv.SelectionLength = 10
    End Sub

    Private Sub DateZak_GotFocus(sender As Object, e As EventArgs) Handles DateZak.GotFocus
        DateZak.SelectionStart = 0
        DateZak.SelectionLength = 10
    End Sub

    Private Sub DateZak_Click(sender As Object, e As EventArgs) Handles DateZak.Click
        DateZak.SelectionStart = 0
        DateZak.SelectionLength = 10
    End Sub

    Private Sub DateOtv_Click(sender As Object, e As EventArgs) Handles DateOtv.Click
        DateOtv.SelectionStart = 0
        DateOtv.SelectionLength = 10
    End Sub

    Private Sub DataGridView2_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellEnter
        ' Entering a cell updates ColIndex, which CellLeave later relies on.
        ColIndex = e.ColumnIndex
        Label44.Text = ColIndex

        ' When POMOC_TIPDOK is 1, entering column 5 fills ListPomoc with the ComboBox11 items.
        If POMOC_TIPDOK = 1 And ColIndex = 5 Then

            ListPomoc.Items.Clear()
            For I = 0 To ComboBox11.Items.Count - 1
                ListPomoc.Items.Add(ComboBox11.Items(I))
            Next

            Dim PomLeft As Integer
            ' Adds the row header width and the widths of visible columns 0 to 5. With a 40 px
            ' header and visible widths of 50, 60, 70, 80 and 90, the list starts at 390 px, the
            ' right edge of column 5.
            PomLeft = DataGridView2.RowHeadersWidth
            For I = 0 To 5
                If DataGridView2.Columns.Item(I).Visible = True Then
                    PomLeft = PomLeft + DataGridView2.Columns.Item(I).Width
                End If
            Next
            ListPomoc.Top = ComboBox11.Top + ComboBox11.Height
            ListPomoc.Left = PomLeft
            ' The height allows one row more than the item count. For example, 8 items of 13 px
            ' give 117 px.
            ListPomoc.Height = ListPomoc.ItemHeight * (ListPomoc.Items.Count + 1)
            ListPomoc.BringToFront()
            ListPomoc.Visible = True

        End If


        ' The same helper list is used for column 7, with ComboBox13's items, columns 0 to 7 for
        ' the offset and ComboBox13 for the top position.
        If POMOC_TIPDOK_UINO = 1 And ColIndex = 7 Then

            ListPomoc.Items.Clear()
            For I = 0 To ComboBox13.Items.Count - 1
                ListPomoc.Items.Add(ComboBox13.Items(I))
            Next

            Dim PomLeft As Integer
            PomLeft = DataGridView2.RowHeadersWidth
            For I = 0 To 7
                If DataGridView2.Columns.Item(I).Visible = True Then
                    PomLeft = PomLeft + DataGridView2.Columns.Item(I).Width
                End If
            Next
            ListPomoc.Top = ComboBox13.Top + ComboBox13.Height
            ListPomoc.Left = PomLeft
            ListPomoc.Height = ListPomoc.ItemHeight * (ListPomoc.Items.Count + 1)
            ListPomoc.BringToFront()
            ListPomoc.Visible = True

        End If


    End Sub

    Private Sub ComboBox7_GotFocus(sender As Object, e As EventArgs) Handles ComboBox7.GotFocus
        ' Opening the dropdown on focus shows the choices without an extra click.
        ComboBox7.DroppedDown = True
    End Sub

    Private Sub ComboBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox7.KeyDown
        If e.KeyCode = Keys.Enter Then
            TextBox15.Focus()

        End If
    End Sub

    Private Sub ComboBox8_GotFocus(sender As Object, e As EventArgs)

    End Sub

    Private Sub DataGridView2_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellMouseEnter

    End Sub

    Private Sub DateOtv_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles DateOtv.MaskInputRejected
        ' A keystroke rejected by the mask still marks the data as unsaved.
        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"

    End Sub

    Private Sub DateZak_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles DateZak.MaskInputRejected
        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"

    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        ' The partner form opens, owned by frmMain, only when PARTNER_SIFRA is set.
        ' UREDJIVANJE_PART = 1 is set before it is shown.
        If PARTNER_SIFRA <> "" Then

            UREDJIVANJE_PART = 1
            frmDodajPartnera.Show(frmMain)

        Else
            MsgBox("Izaberite partnera")
            TextBox15.Focus()
        End If


    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Same check as Button20, but when no partner is set it enables Timer4 instead of focusing
        ' TextBox15.
        If PARTNER_SIFRA <> "" Then

            UREDJIVANJE_PART = 1
            frmDodajPartnera.Show(frmMain)

        Else
            MsgBox("Izaberite partnera")
            Timer4.Enabled = True


        End If
    End Sub

End Class
