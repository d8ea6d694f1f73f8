' Toolbar buttons and grid events that switch the form between ways of entering journal lines.
' Which way is active depends on Panel1, Panel2 (moved onto frmMain) or neither being visible, and
' on NacinKnjizenja; the pop-up grids DataGridPart and DataGridKonto follow the same visibility
' rules. Keystrokes in DataGridView2's partner and account columns build PARTNER_PR and KONTO_PR,
' which feed FILTER and FILTERKONTO. A click in a pop-up writes the chosen partner or account into
' whichever grid is active. PromijeniPartnera looks a partner up by name through DAO and sets
' PARTNER_TIP, which the account pick later reads. Combo picks reset PrivremenoSpremljeno to 0,
' and ToolStripButton5 then chooses Button15 or Button3 by that flag.
Imports System.Data.OleDb
Imports System.DBNull
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form


    Private Sub DataGridPart_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridPart.CellContentClick
        Dim RowIndex As Integer
        RowIndex = e.RowIndex

        ' With either panel showing, the click is passed to the panel's own partner handling and
        ' PromijeniPartnera is not reached. That method exits at once in that case anyway. With no
        ' panel showing, the row's column 2 value is used as the name to look up.
        If Panel1.Visible = True Or Panel2.Visible = True Then

            ' KONTIRANJE 0 passes the clicked row index. Any other value passes the current row's
            ' column 1 value.
            If KONTIRANJE = 0 Then
                PostavkePartnerske(RowIndex)
            Else
                NadjiPartnera(DataGridPart.CurrentRow.Cells(1).Value)
            End If
            Exit Sub
        End If

        PromijeniPartnera(DataGridPart.CurrentRow.Cells(2).Value)

    End Sub


    Private Sub DataGridKonto_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridKonto.CellContentClick


        ' The list is hidden and both search strings are cleared, so the next key typed in an
        ' account cell starts a new search rather than extending the old one.
        DataGridKonto.Visible = False
        RIJECKONTO = ""
        KONTO_PR = ""
        DataGridView4.Focus()

        If Panel2.Visible Then
            ' Mono's grid, left while its new line is edited, has moved on to the next new line: the
            ' line edited is the one above it.
            If DataGridView4.CurrentRow.IsNewRow Then DataGridView4.CurrentCell = DataGridView4.Rows(DataGridView4.CurrentRow.Index - 1).Cells(1)
            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1)


            ' RUCNO_KNJIZENJE 0 writes only the account code, and writes it into DataGridView1,
            ' not DataGridView4. Otherwise DataGridView4 gets the code in cell 0 and the account's
            ' column 1 value in cell 10.
            If RUCNO_KNJIZENJE = 0 Then
                DataGridView1.CurrentRow.Cells(0).Value = DataGridKonto.CurrentRow.Cells(0).Value

            Else

                DataGridView4.CurrentRow.Cells(0).Value = DataGridKonto.CurrentRow.Cells(0).Value


                DataGridView4.CurrentRow.Cells(10).Value = DataGridKonto.CurrentRow.Cells(1).Value
                DataGridView4.Focus()
                DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1)

                ' On the first line (RowIndeksRK 0), the code just picked in cell 0 is replaced by
                ' a fixed account. A partner whose PARTNER_TIP starts with "5" gets the _IZVOZ
                ' account, and any other partner gets KONTO_KUPCI. Cell 10 keeps the picked
                ' account's column 1 value.
                If GrupaDOK = 1 Then
                    If RowIndeksRK = 0 Then
                        If Microsoft.VisualBasic.Left(PARTNER_TIP, 1) = "5" Then
                            DataGridView4.CurrentRow.Cells(0).Value = KONTO_KUPCI_IZVOZ
                            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1)
                        Else
                            DataGridView4.CurrentRow.Cells(0).Value = KONTO_KUPCI
                            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1)
                        End If
                    End If
                End If

                ' The same first-line rule applies for GrupaDOK 0, using the DOBAVLJACI accounts.
                ' Here the cursor goes to cell 2 instead of cell 1.
                If GrupaDOK = 0 Then
                    If RowIndeksRK = 0 Then
                        If Microsoft.VisualBasic.Left(PARTNER_TIP, 1) = "5" Then
                            DataGridView4.CurrentRow.Cells(0).Value = KONTO_DOBAVLJACI_UVOZ
                            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(2)
                        Else
                            DataGridView4.CurrentRow.Cells(0).Value = KONTO_DOBAVLJACI
                            DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(2)
                        End If
                    End If
                End If

            End If

            DataGridView4.Focus()
        Else

            ' With Panel2 hidden, the pick goes to DataGridView2: the code into cell 18 and the
            ' column 1 value into cell 26. ComboBox12 writes to the same pair of cells.
            DataGridView2.CurrentRow.Cells(18).Value = DataGridKonto.CurrentRow.Cells(0).Value
            DataGridView2.CurrentRow.Cells(26).Value = DataGridKonto.CurrentRow.Cells(1).Value
            DataGridView2.Focus()
        End If
    End Sub

    Private Sub DateTimePicker5_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker5.ValueChanged
        ' The same date is kept twice: as day.month.four-digit-year text for DateDokR, and as
        ' two-digit month and year joined by a dash in Poreski.
        DateDokR.Text = Format(DateTimePicker5.Value, "dd.MM.yyyy")


        Poreski = Format(DateTimePicker5.Value, "MM-yy")

    End Sub

    Private Sub DateTimePicker4_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker4.LostFocus



    End Sub


    Private Sub frmKnjizenje_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

    End Sub


    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        ' The partner is looked up by the combo's text, not by its index. The line is then marked
        ' unsaved whether or not the lookup found a partner.
        PromijeniPartnera(ComboBox10.Text)
        DataGridView2.Focus()
        DataGridView2.CurrentRow.Cells(8).Selected = False
        DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(15)

        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"

    End Sub

    Private Sub PromijeniPartnera(Naziv As String)
        ' Lookups only apply to DataGridView2 entry; with either panel showing nothing is read.
        If Panel1.Visible = True Or Panel2.Visible = True Then Exit Sub
        Dim Baza As DAO.Database
        Dim DaoEngine As DAO.DBEngine
        Dim Rst As DAO.Recordset
        DaoEngine = New DAO.DBEngine
        Baza = DaoEngine.OpenDatabase(PARTNERI_A)
        Dim strUpit As String
        ' The name is bound as a DAO query parameter rather than joined into the SQL text, so
        ' names containing quotes need no escaping. If several partners share a name, the
        ' recordset's current (first) record is the one used.
        strUpit = "SELECT * FROM partneri WHERE naziv=[pNaziv]"
        Dim Upit As DAO.QueryDef = Baza.CreateQueryDef("", strUpit)
        Upit.Parameters("pNaziv").Value = Naziv
        Rst = Upit.OpenRecordset()
        ' No match shows the message only when ComboBox10 has a selection. Typed lookups from
        ' other paths just close the database silently at the end.
        If Rst.RecordCount = 0 Then
            If ComboBox10.SelectedIndex <> -1 Then
                MsgBox("Ne postoji partner sa takvim nazivom")
                Baza.Close()
                Exit Sub
            End If
        ElseIf Rst.RecordCount > 0 Then

            ' PARTNER_TIP is read by DataGridKonto_CellContentClick, whose first character picks
            ' the import/export account variant.
            PARTNER_ENTITET = Rst.Fields("entitet").Value
            PARTNER_TIP = Rst.Fields("tippartnera").Value
            If Not Panel1.Visible And Not Panel2.Visible Then
                DataGridView2.CurrentRow.Cells(8).Value = Rst.Fields("sifra").Value
                DataGridView2.CurrentRow.Cells(9).Value = Rst.Fields("naziv").Value
                DataGridView2.CurrentRow.Cells(10).Value = Rst.Fields("entitet").Value
                DataGridView2.CurrentRow.Cells(11).Value = Rst.Fields("mjesto").Value
                DataGridView2.CurrentRow.Cells(12).Value = Rst.Fields("jib").Value
                DataGridView2.CurrentRow.Cells(13).Value = Rst.Fields("pdv").Value
                DataGridView2.CurrentRow.Cells(14).Value = Rst.Fields("tippartnera").Value
                DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(15)
                ' The grid takes the focus from the list hidden below, as after an account is picked:
                ' Mono leaves no window focused, and a click on the grid does not give it back.
                DataGridView2.Focus()
            End If

            If Panel2.Visible Then DataGridView4.CurrentRow.Cells(6).Value = Rst.Fields("sifra").Value

            ' The partner list is hidden and its search text cleared before PredloziKonto runs for
            ' the new partner.
            DataGridPart.Visible = False
            PARTNER_PR = ""
            PredloziKonto()

        End If
        ' The database is closed both on the found path and on the silent not-found path. The
        ' not-found path with a selection closes it before its own exit.
        Baza.Close()
    End Sub

    Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ' The toolbar button simply replays Button5's click, with no sender or event data.
        Button5_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ' The order's open and close dates are refreshed first. Then an order still marked unsaved
        ' (PrivremenoSpremljeno 0) goes through Button15, and one already saved goes through
        ' Button3.
        DateOtv.Text = PrviDatum()
        DateZak.Text = ZadnjiDatum()
        If PrivremenoSpremljeno = 0 Then
            Button15_Click(Nothing, Nothing)
        Else
            Button3_Click(Nothing, Nothing)

        End If
        ' ToolStripButton18 and ToolStripButton25 are only shown when the year is not locked. They
        ' are never hidden here.
        If GODINA_ZAKLJUCANA = 0 Then
            ToolStripButton18.Visible = True
            ToolStripButton25.Visible = True
        End If


        ' Label3's number is recorded as the active order together with flag 1, for code elsewhere
        ' that reads these shared values.
        FIRMA_AKTIVAN_NALOG_BROJ = Label3.Text
        FIRMA_AKTIVAN_NALO_PROKNJIZEN = 1
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Button15_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Dim i As Integer
        Panel1.Visible = False
        ' Panel2 is moved onto frmMain so it can cover the main window instead of staying inside
        ' this form.
        Panel2.Parent = frmMain
        Panel2.BringToFront()

        ' RUCNO_SVE_KOLONE 1 shows DataGridView4's columns 6 to 10, and any other value hides
        ' them.
        If RUCNO_SVE_KOLONE = 1 Then
            For i = 6 To 10
                DataGridView4.Columns(i).Visible = True
            Next
        Else
            For i = 6 To 10
                DataGridView4.Columns(i).Visible = False
            Next
        End If
        ' The partner list fills Panel2 below Label33's height. It starts at TextBox15's right
        ' edge and runs to DataGridView4's width.
        DataGridPart.Top = Label33.Height
        DataGridPart.Height = Panel2.Height - Label33.Height
        DataGridPart.Left = TextBox15.Left + TextBox15.Width
        DataGridPart.Width = DataGridView4.Width - (TextBox15.Left + TextBox15.Width)
        NacinKnjizenja = 0

        ' ToolStripButton7 is shown by ToolStripButton2. If it is visible, the DataGridView2 mode
        ' was in use, and Button15 is run before switching.
        If ToolStripButton7.Visible Then
            Button15_Click(Nothing, Nothing)
        End If
        Button10_Click(Nothing, Nothing)
        ' All three combos go back to their first item. GrupaDOK 0 makes a first-line account pick
        ' use the DOBAVLJACI accounts until something changes it.
        Combo1.SelectedIndex = 0
        Combo2.SelectedIndex = 0
        Combo3.SelectedIndex = 0
        GrupaDOK = 0
        Combo1.Focus()

        If KONTIRANJE = 1 Then
            CheckPomoc.Checked = True
        Else
            CheckPomoc.Checked = False
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click

        Dim i, PomocnaSirina As Integer
        Panel1.Visible = False
        Panel2.Visible = False
        ToolStripButton7.Visible = True
        ' DataGridPart's left edge is the row header width plus the widths of the visible columns
        ' 0 to 9, which puts it just right of column 9. For example, a 40-pixel header and six
        ' visible 60-pixel columns give 400.
        PomocnaSirina = DataGridView2.RowHeadersWidth

        For i = 0 To 9
            If DataGridView2.Columns(i).Visible Then
                PomocnaSirina = PomocnaSirina + DataGridView2.Columns(i).Width
            End If
        Next

        DataGridPart.Parent = Me
        DataGridPart.Top = DataGridView2.Top
        DataGridPart.Left = PomocnaSirina
        DataGridPart.BringToFront()

        'DATAGRID KONTO

        PomocnaSirina = DataGridView2.RowHeadersWidth

        ' DataGridKonto uses the same sum over columns 0 to 18, so it opens beside the account
        ' column 18.
        For i = 0 To 18
            If DataGridView2.Columns(i).Visible Then
                PomocnaSirina = PomocnaSirina + DataGridView2.Columns(i).Width
            End If
        Next
        DataGridKonto.Parent = Me
        DataGridKonto.Top = DataGridView2.Top
        DataGridKonto.Left = PomocnaSirina
        DataGridKonto.BringToFront()

        ' NacinKnjizenja 1 is what lets Enter in DataGridView2_KeyPress add the next line.
        NacinKnjizenja = 1
        Button9_Click(Nothing, Nothing)


        'dodatavanje redova u datagrid
        ' The line is added to the bound table: Mono's grid doubles the new row of a bound grid
        ' once that row becomes current.
        CType(DataGridView2.DataSource, DataTable).Rows.Add()


        DataGridView2.Select()
        DataGridView2.CurrentCell = DataGridView2(5, DataGridView2.Rows.Count - 1)

        ' The new line's text cells are blanked. Amounts 19 to 24 are set to the text "0.00",
        ' cells 33, 36, 37 and 39 to 0, and dates 15 to 17 are taken from DatePicker1 to
        ' DatePicker3.
        DataGridView2.CurrentRow.Cells(5).Value = ""
        For i = 8 To 14
            DataGridView2.CurrentRow.Cells(i).Value = ""
        Next
        For i = 19 To 24
            DataGridView2.CurrentRow.Cells(i).Value = Format(0, "0.00")
        Next
        For i = 27 To 32
            DataGridView2.CurrentRow.Cells(i).Value = ""
        Next
        DataGridView2.CurrentRow.Cells(18).Value = ""
        DataGridView2.CurrentRow.Cells(33).Value = 0
        DataGridView2.CurrentRow.Cells(36).Value = 0
        DataGridView2.CurrentRow.Cells(37).Value = 0
        DataGridView2.CurrentRow.Cells(39).Value = 0
        DataGridView2.CurrentRow.Cells(15).Value = DatePicker1.Value
        DataGridView2.CurrentRow.Cells(16).Value = DatePicker2.Value
        DataGridView2.CurrentRow.Cells(17).Value = DatePicker3.Value

        ' Yellow marks the line being entered. When Enter adds the following line, this one is
        ' repainted white.
        For Each cell As DataGridViewCell In DataGridView2.CurrentRow.Cells
            cell.Style.BackColor = Color.Yellow

        Next
        ' Marking the cell dirty and ending the edit commits the values written above to the bound
        ' row.
        DataGridView2.NotifyCurrentCellDirty(True)
        DataGridView2.EndEdit()
        DataGridView2.NotifyCurrentCellDirty(False)
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Panel2.Visible = False
        Dim Baza As DAO.Database
        Dim DaoEngine As DAO.DBEngine
        DaoEngine = New DAO.DBEngine
        Baza = DaoEngine.OpenDatabase(PUTANJA_SEME_KNIZENJA)  'U MODULU MOD QUAVIRIA 
        Dim Rst As DAO.Recordset

        ' Scheme-based entry needs at least one row in the sema table. Without one, the panel is
        ' not opened and both the recordset and the database are closed.
        Rst = Baza.OpenRecordset("select * from sema")

        If Rst.RecordCount = 0 Then
            MsgBox("Nema izradjenih sema knjizenja !" & vbCrLf & _
                   "Ovaj nacin knjizenja nije moguc !")
            Rst.Close()
            Baza.Close()
            Exit Sub
        End If
        Rst.Close()
        Baza.Close()

        LoadVrstaDokAUTO()
        Panel1.Parent = frmMain
        Panel1.BringToFront()
        Dim IniFile As New IniFile(appPath & "\quaviria.ini")
        ' A saved left value in section KNJGrupBox9 of quaviria.ini restores both left and top.
        ' Otherwise the panel is centred across the form at top 127; for example, a form 1000 wide
        ' and a panel 400 wide give left 300.
        If IniFile.GetINISetting("KNJGrupBox9", "left") <> "" Then
            Panel1.Left = IniFile.GetINISetting("KNJGrupBox9", "left")
            Panel1.Top = IniFile.GetINISetting("KNJGrupBox9", "top")
        Else
            Panel1.Location = New Point((Me.Width / 2) - Panel1.Width / 2, 127)
        End If
        NacinKnjizenja = 0

        If ToolStripButton7.Visible Then
            Button15_Click(Nothing, Nothing)
        End If
        Button6_Click(Nothing, Nothing)

        ' Both pickers get today's day and month in POSLOVNA_GODINA. The "dd.MM.yyyy" text is
        ' converted to a Date implicitly, so it relies on a culture that reads day.month.year.
        DateTimePicker3.Value = Format(Date.Today, "dd.MM.") & POSLOVNA_GODINA
        DateTimePicker4.Value = Format(Date.Today, "dd.MM.") & POSLOVNA_GODINA
    End Sub
    Public Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        frmMain.NoviToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        frmMain.PregledStampeToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub Panel1_MouseMove(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub Panel1_MouseUp(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub Label25_Click(sender As Object, e As EventArgs) Handles Label25.Click


    End Sub

    Private Sub Label25_MouseMove(sender As Object, e As MouseEventArgs) Handles Label25.MouseMove
        If Dozvoljeno = 1 Then
            ' Panel1 follows the cursor, keeping the offset at which Label25 was grabbed. For
            ' example, cursor X 500 with a grab at 20 gives left 480. The top is raised by the
            ' tool-window caption height.
            Panel1.Left = MousePosition.X - MouseDownX
            Panel1.Top = MousePosition.Y - MouseDownY - SystemInformation.ToolWindowCaptionHeight
        End If

    End Sub

    Private Sub Label25_MouseDown(sender As Object, e As MouseEventArgs) Handles Label25.MouseDown
        ' Dragging is on only between MouseDown and MouseUp on Label25, and the grab point is
        ' stored in label coordinates.
        Dozvoljeno = 1
        MouseDownX = e.X
        MouseDownY = e.Y

    End Sub

    Private Sub Label25_MouseUp(sender As Object, e As MouseEventArgs) Handles Label25.MouseUp
        Dozvoljeno = 0

    End Sub

    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        ' Key code 27 (Escape) closes the partner list and drops the partner search text.
        If e.KeyCode = 27 Then
            DataGridPart.Visible = False
            PARTNER_PR = ""
        ElseIf e.KeyCode = Keys.Delete Then
            ' Mono's grid deletes the selected lines on Del without raising UserDeletingRow, and fails
            ' at the second: each line is asked about and taken out here, as Windows' grid does, and
            ' none is left selected for Mono's.
            For Each red As DataGridViewRow In DataGridView2.SelectedRows
                ' The same UserDeletingRow handler that Windows would raise decides here: if it
                ' sets Cancel, the line stays. Otherwise the row is deleted through its
                ' DataRowView, so the change goes to the bound DataTable.
                Dim brisanje As New DataGridViewRowCancelEventArgs(red)
                DataGridView2_UserDeletingRow(DataGridView2, brisanje)
                If Not brisanje.Cancel Then CType(red.DataBoundItem, DataRowView).Delete()
            Next
            DataGridView2.ClearSelection()
            ' Mono leaves the keyboard with no control once the question is answered: the grid takes it back.
            DataGridView2.Focus()
        End If
    End Sub

    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        Dim Pozicija As Integer
        Dim Sifra As String
        ' Index 0 is skipped. Other items must contain "[" and end with one character after the
        ' code.
        If ComboBox11.SelectedIndex = 0 Then Exit Sub
        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"
        Pozicija = InStr(ComboBox11.Text, "[")
        ' The code between "[" and the last character goes to cell 25, and the first three
        ' characters go to cell 5. For example, "ABC opis [42]" has "[" at 10 and length 13, so
        ' Mid(…, 11, 2) gives "42".
        Sifra = Mid(ComboBox11.Text, Pozicija + 1, Len(ComboBox11.Text) - Pozicija - 1)
        DataGridView2.CurrentRow.Cells(5).Value = Microsoft.VisualBasic.Left(ComboBox11.Text, 3)
        DataGridView2.CurrentRow.Cells(25).Value = Sifra
        DataGridView2.Focus()
        DataGridView2.CurrentRow.Cells(5).Selected = False
        DataGridView2.CurrentRow.Cells(6).Selected = True
        DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(6)
    End Sub

    Private Sub ComboBox12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox12.SelectedIndexChanged
        Dim Broj As String
        Dim Naziv As String
        Dim Pozicija As Integer

        If ComboBox12.SelectedIndex = -1 Then Exit Sub
        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"
        ' Items must hold a number, then " - ", then a name. For example, "2100 - Kasa" has " - "
        ' at 5, so Left gives "2100" and Right(11 - 5 - 2 = 4) gives "Kasa". Without " - "
        ' Pozicija is 0, and Left with length -1 raises an error.
        Pozicija = InStr(ComboBox12.Text, " - ")
        Broj = Microsoft.VisualBasic.Left(ComboBox12.Text, Pozicija - 1)
        Naziv = Microsoft.VisualBasic.Right(ComboBox12.Text, Len(ComboBox12.Text) - Pozicija - 2)
        DataGridView2.CurrentRow.Cells(18).Value = Broj
        DataGridView2.CurrentRow.Cells(26).Value = Naziv
        DataGridView2.Focus()
        DataGridView2.CurrentRow.Cells(18).Selected = False
        DataGridView2.CurrentRow.Cells(19).Selected = True
        DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(19)
    End Sub

    Private Sub ComboBox13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedIndexChanged
        If ComboBox13.SelectedIndex = -1 Then Exit Sub

        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"
        ' Only the first two characters of the item go to cell 7, and the cursor moves on to the
        ' partner cell 8.
        DataGridView2.CurrentRow.Cells(7).Value = Microsoft.VisualBasic.Left(ComboBox13.Text, 2)
        DataGridView2.Focus()
        DataGridView2.CurrentRow.Cells(7).Selected = False
        DataGridView2.CurrentRow.Cells(8).Selected = True
        DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(8)
    End Sub

    Private Sub DataGridView2_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridView2.RowsAdded
    End Sub

    Private Sub DataGridView2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView2.KeyPress
        ' The key that starts an edit is handed by Mono's grid to the new editing control and then
        ' raised on the grid too; Windows' grid hands it to the editing control alone.
        If sender Is DataGridView2 AndAlso DataGridView2.IsCurrentCellInEditMode Then Exit Sub

        ' In the partner columns, with the list open, this key moves the focus into DataGridPart
        ' so a match can be picked.
        If ColIndex = 8 Or ColIndex = 9 Then
            If e.KeyChar = Convert.ToChar(Keys.Right) Then

                If DataGridPart.Visible = True Then
                    DataGridPart.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' Every key but Escape hides all three pop-ups first. The filters below show their list
        ' again while search text remains.
        If e.KeyChar <> Convert.ToChar(Keys.Escape) Then
            DataGridKonto.Visible = False
            DataGridPart.Visible = False
            ListPomoc.Visible = False
        End If
        If POMOC_KONTO = 1 Then
            If DataGridView2.CurrentCell.ColumnIndex = 18 Then
                ' Every character except Backspace is appended to KONTO_PR, control characters
                ' included. Backspace drops the last one, so "21" becomes "2". A one-character
                ' string becomes "", and the second test then finds nothing to trim.
                If (e.KeyChar <> Convert.ToChar(Keys.Back)) Then KONTO_PR += e.KeyChar
                If e.KeyChar = Convert.ToChar(Keys.Back) Then
                    If Len(KONTO_PR) = 1 Then KONTO_PR = ""
                    If Len(KONTO_PR) > 0 Then KONTO_PR = Microsoft.VisualBasic.Left(KONTO_PR, Len(KONTO_PR) - 1)

                End If

                RIJECKONTO = KONTO_PR
                If RIJECKONTO <> "" Then
                    FILTERKONTO()
                Else
                    DataGridKonto.Visible = False
                End If
            End If
        End If
        If DataGridView2.CurrentCell.ColumnIndex = 8 Or DataGridView2.CurrentCell.ColumnIndex = 9 Then
            ' The partner search takes only printable characters and Backspace, and trims the same
            ' way as the account search. An empty result closes the list and resets both partner
            ' strings.
            If Not Char.IsControl(e.KeyChar) OrElse e.KeyChar = Convert.ToChar(Keys.Back) Then
                If (e.KeyChar <> Convert.ToChar(Keys.Back)) Then PARTNER_PR += e.KeyChar
                If e.KeyChar = Convert.ToChar(Keys.Back) Then
                    If Len(PARTNER_PR) = 1 Then PARTNER_PR = ""
                    If Len(PARTNER_PR) > 0 Then PARTNER_PR = Microsoft.VisualBasic.Left(PARTNER_PR, Len(PARTNER_PR) - 1)

                End If
                RIJECPARTNER = PARTNER_PR
                If RIJECPARTNER <> "" Then
                    FILTER(RIJECPARTNER)
                Else
                    DataGridPart.Visible = False
                    PARTNER_PR = ""
                    RIJECPARTNER = ""
                End If

                ' Label53 echoes the current partner search text.
                Label53.Text = PARTNER_PR

            End If
        End If


        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            ' Handled stays False, so the grid still gets Enter for its own default handling.
            e.Handled = False

            'Disable selektacije
            DataGridView2.CurrentCell.Selected = False

            If NacinKnjizenja = 1 Then
                Dim i As Integer
                Dim RedakA As Integer
                Dim Nalog1(14) As String
                Dim Nalog4(32) As String
                Dim DatumiNalog(17) As Date
                ' RowIndexA, set elsewhere, must point at the line just finished. Its values are
                ' copied into the arrays before Rows.Add changes the current row. Empty source
                ' cells leave Nothing in the array.
                RedakA = RowIndexA
                For i = 1 To 14
                    If Convert.ToString(DataGridView2.Rows(RedakA).Cells(i).Value) <> "" Then
                        Nalog1(i) = DataGridView2.Rows(RedakA).Cells(i).Value
                    End If

                Next
                For i = 25 To 32
                    If Convert.ToString(DataGridView2.Rows(RedakA).Cells(i).Value) <> "" Then
                        Nalog4(i) = DataGridView2.Rows(RedakA).Cells(i).Value
                    End If
                Next
                For i = 15 To 17
                    If Convert.ToString(DataGridView2.Rows(RedakA).Cells(i).Value) <> "" Then
                        DatumiNalog(i) = DataGridView2.Rows(RedakA).Cells(i).Value.ToString
                    End If
                Next

                DataGridView2.Select()
                CType(DataGridView2.DataSource, DataTable).Rows.Add()
                DataGridView2.CurrentCell = DataGridView2(5, DataGridView2.Rows.Count - 1)

                ' Cell 5 is blanked but is then refilled by the loop over cells 1 to 6. Of the
                ' copied values, only cells 1 to 6, the dates 15 to 17 and cell 25 reach the new
                ' line. A date copied from an empty cell stays at the default Date value.
                DataGridView2.CurrentRow.Cells(5).Value = ""

                For i = 1 To 6
                    DataGridView2.CurrentRow.Cells(i).Value = Nalog1(i)
                Next

                For i = 26 To 32
                    DataGridView2.CurrentRow.Cells(i).Value = ""
                Next

                For i = 15 To 17
                    DataGridView2.CurrentRow.Cells(i).Value = DatumiNalog(i)
                Next


                ' Unlike ToolStripButton2, the amounts here start as numeric 0, not the text
                ' "0.00".
                For i = 19 To 24
                    DataGridView2.CurrentRow.Cells(i).Value = 0
                Next

                For i = 8 To 14
                    DataGridView2.CurrentRow.Cells(i).Value = ""
                Next


                ' With CheckBox3 checked, the account in cell 18 is repeated and the cursor jumps
                ' to the partner cell 8. Unchecked, cell 18 keeps whatever the new row has and the
                ' cursor goes to cell 18.
                If CheckBox3.Checked Then DataGridView2.CurrentRow.Cells(18).Value = DataGridView2.Rows(RedakA).Cells(18).Value.ToString
                DataGridView2.CurrentRow.Cells(7).Value = "0"
                DataGridView2.CurrentRow.Cells(25).Value = Nalog4(25)

                DataGridView2.CurrentRow.Cells(33).Value = 0
                DataGridView2.CurrentRow.Cells(36).Value = 0
                DataGridView2.CurrentRow.Cells(37).Value = 0
                DataGridView2.CurrentRow.Cells(39).Value = 0
                DataGridView2.NotifyCurrentCellDirty(True)
                DataGridView2.EndEdit()
                DataGridView2.NotifyCurrentCellDirty(False)
                If CheckBox3.Checked Then
                    DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(8)
                Else
                    DataGridView2.CurrentCell = DataGridView2.CurrentRow.Cells(18)
                End If


                ' The finished line goes back to white, with its account, debit-side and
                ' credit-side cells tinted blue, green and red.
                For Each cell As DataGridViewCell In DataGridView2.Rows(RedakA).Cells
                    cell.Style.BackColor = Color.White

                Next

                DataGridView2.Rows(RedakA).Cells(18).Style.BackColor = Color.FromArgb(184, 209, 228)
                DataGridView2.Rows(RedakA).Cells(19).Style.BackColor = Color.FromArgb(158, 218, 152)
                DataGridView2.Rows(RedakA).Cells(20).Style.BackColor = Color.FromArgb(255, 204, 204)
                For Each cell As DataGridViewCell In DataGridView2.CurrentRow.Cells
                    cell.Style.BackColor = Color.Yellow

                Next

                LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
                LabelStatus.Text = "NALOG JE U OBRADI - NIJE SPREMLJEN"
            End If
        End If
    End Sub

    Private Sub DataGridView2_DockChanged(sender As Object, e As EventArgs) Handles DataGridView2.DockChanged

    End Sub

    Private Sub DataGridView2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing

        ' Each editing TextBox gets the KeyPress handler once (Mono's grid makes a new one for every
        ' edit, Windows' reuses one): attached twice, it would run each keystroke twice and add every
        ' character to the search text twice.
        Dim tb As TextBox = DirectCast(e.Control, TextBox)
        If tb IsNot Nothing Then
            ' Removing before adding keeps at most one attachment per editing box.
            RemoveHandler tb.KeyPress, AddressOf DataGridView2_KeyPress
            AddHandler tb.KeyPress, AddressOf DataGridView2_KeyPress
        End If

    End Sub

    Private Sub DataGridView2_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView2.CellBeginEdit
        ' Label44 shows ColIndex as it stands when the edit starts. ColIndex itself is set
        ' elsewhere.
        Label44.Text = ColIndex
    End Sub

    Private Sub ComboBox13_Click(sender As Object, e As EventArgs) Handles ComboBox13.Click

    End Sub

    Private Sub ComboBox13_GotFocus(sender As Object, e As EventArgs) Handles ComboBox13.GotFocus

    End Sub

    Private Sub DataGridView2_LostFocus(sender As Object, e As EventArgs) Handles DataGridView2.LostFocus

    End Sub
End Class
