' Event handlers and one loader for the booking form. The form works on a journal grid
' (DataGridView2), on two sets of three document-type combos (Combo1-3 and ComboA1-3), and on an
' account-order grid (DataGridView4). The handlers talk to each other through module-level state
' rather than parameters. TIPDOK, DOKVRSTA, GrupaDOK, OpisRUCNO and OpisAUTO hold the chosen
' document type and are read by the panel buttons. Uredjivanje_Stavke and Nalog_Stavka_Index tie
' grid selection to the line being edited. In each combo set, entering one combo resets the other
' two to their first entry, so only one group carries a choice at a time.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Data.DataTable
Imports DAO
Imports quaviria.modQUAVIRIA
Imports quaviria.modBilans

Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One-shot handler: it turns itself off first, so each start colours and reselects the journal
    ''' grid once, and its last step starts Timer8.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As System.EventArgs) Handles Timer3.Tick
        Dim Suma1 As Decimal
        Dim Suma2 As Decimal
        Dim SumaP As Decimal
        Dim SumaD As Decimal
        Dim z As Integer
        Dim i As Integer
        Dim zadnjiRed As Integer

        Timer3.Enabled = False
        DataGridView2.ClearSelection()
        ' After a line edit the flag is cleared and the view returns to the edited line, so
        ' Nalog_Stavka_Index must still be a valid row index here. Otherwise the view goes to the
        ' last row.
        If Uredjivanje_Stavke = 1 Then
            Uredjivanje_Stavke = 0
            zadnjiRed = Nalog_Stavka_Index
            DataGridView2.FirstDisplayedScrollingRowIndex = Nalog_Stavka_Index
            DataGridView2.Rows(Nalog_Stavka_Index).Selected = True
        Else
            ' For an empty grid this is -1, which the check after the loop relies on.
            zadnjiRed = DataGridView2.Rows.Count - 1
            If DataGridView2.RowCount > 0 Then
                DataGridView2.FirstDisplayedScrollingRowIndex = DataGridView2.RowCount - 1
                DataGridView2.Rows(DataGridView2.RowCount - 1).Selected = True
            End If
        End If
        z = 0
        Suma1 = 0
        Suma2 = 0
        SumaP = 0
        SumaD = 0

        For i = 0 To DataGridView2.Rows.Count - 1
            ' A cell that CDec cannot convert raises an error here, and the failing statement is
            ' skipped. That row then adds nothing to the sum, and the painting of the remaining
            ' rows goes on.
            On Error Resume Next
            SumaP = SumaP + CDec(DataGridView2.Rows(i).Cells(19).Value)
            SumaD = SumaD + CDec(DataGridView2.Rows(i).Cells(20).Value)
            DataGridView2.Rows(i).Cells(19).Style.BackColor = Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(152, Byte), Integer))
            DataGridView2.Rows(i).Cells(20).Style.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
            ' Only the first four characters of the account in column 18 are compared with the
            ' customer, supplier and cash accounts. Each matching row flips z and resets both
            ' running sums, which splits the grid into alternating bands. Example: accounts
            ' KONTO_KUPCI, X, KONTO_DOBAVLJACI, Y give z = 1, 1, 0, 0. Rows 0-1 then take the z =
            ' 1 tint and rows 2-3 the z = 0 tint.
            If Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_KUPCI Or Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_KUPCI_BD Or Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_KUPCI_FBIH Or Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_KUPCI_IZVOZ Or Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_DOBAVLJACI Or Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_DOBAVLJACI_BD Or Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_DOBAVLJACI_FBIH Or Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_DOBAVLJACI_UVOZ Or Strings.Left(DataGridView2.Rows(i).Cells(18).Value, 4) = KONTO_BLAGAJNA Then
                If z = 0 Then
                    If SumaP <> SumaD Then
                    End If
                    z = 1
                    SumaP = 0
                    SumaD = 0
                Else
                    z = 0
                    If SumaP <> SumaD Then
                    End If
                    SumaP = 0
                    SumaD = 0
                End If
            End If
            ' z picks the band colour for the whole row and its header. The z = 0 band and the z =
            ' 1 band use two close blue tints.
            If z = 0 Then
                If Suma1 - Suma2 <> 0 Then
                    DataGridView2.Rows.Item(i).DefaultCellStyle.BackColor = Color.LightCoral
                    DataGridView2.Rows.Item(i).HeaderCell.Style.BackColor = Color.LightCoral
                Else
                    DataGridView2.Rows.Item(i).DefaultCellStyle.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(255, Byte), Integer))
                    DataGridView2.Rows.Item(i).HeaderCell.Style.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(255, Byte), Integer))
                End If
            Else
                If Suma1 - Suma2 <> 0 Then
                    DataGridView2.Rows.Item(i).DefaultCellStyle.BackColor = Color.LightCoral
                    DataGridView2.Rows.Item(i).HeaderCell.Style.BackColor = Color.LightCoral
                Else
                    DataGridView2.Rows.Item(i).DefaultCellStyle.BackColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(245, Byte), Integer))
                    DataGridView2.Rows.Item(i).HeaderCell.Style.BackColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(245, Byte), Integer))
                End If

            End If
            ' These cell styles are set after the row default style and override it, so the
            ' account column and column 38 keep their own colour in every band.
            DataGridView2.Rows(i).Cells(18).Style.BackColor = Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(228, Byte), Integer))
            DataGridView2.Rows(i).Cells(38).Style.BackColor = Color.PaleTurquoise
        Next
        ' The row selected above (the edited row, else the last row) ends up current and selected.
        ' Nalog_Stavka_Index is set to it, which is -1 when the grid is empty.
        Nalog_Stavka_Index = zadnjiRed
        ' Skipped for an empty grid, where zadnjiRed is -1.
        If zadnjiRed > -1 Then
            DataGridView2.ClearSelection()
            ' Setting CurrentCell raises SelectionChanged. Uredjivanje_Stavke is 0 by now, so that
            ' handler stores the same row index in Nalog_Stavka_Index again.
            DataGridView2.CurrentCell = DataGridView2.Rows(zadnjiRed).Cells(0)
            DataGridView2.Rows(zadnjiRed).Selected = True
        End If
        Timer8.Enabled = True
    End Sub

    Private Sub ERKOSRMKToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ERKOSRMKToolStripMenuItem.Click
        frmImportFromWelnerio.Show(Me)
    End Sub

    Private Sub ToolStripSeparator7_Click(sender As Object, e As System.EventArgs)
    End Sub

    Private Sub ToolStripButton11_Click_1(sender As Object, e As System.EventArgs) Handles ToolStripButton11.Click
        frmPodesavanjeKnjizenja.Show(Me)
    End Sub

    Private Sub DataGridView2_SelectionChanged(sender As Object, e As System.EventArgs) Handles DataGridView2.SelectionChanged
        ' The line the user chose is the one the pop-up edit opens (-1: none). While a line is being
        ' edited it stays that line, so that the reload after the edit selects it again.
        If Uredjivanje_Stavke = 0 Then Nalog_Stavka_Index = DataGridView2.CurrentCellAddress.Y
    End Sub

    Private Sub ListPomoc_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListPomoc.SelectedIndexChanged

    End Sub

    Private Sub ListPomoc_Click(sender As Object, e As System.EventArgs) Handles ListPomoc.Click

    End Sub


    Private Sub TextBox1_GotFocus(sender As Object, e As System.EventArgs) Handles TextBox1.GotFocus
        If CheckBox5.Checked = False Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' One-shot: it moves focus to TextBox7 on its tick, after the handler that started the timer
    ''' has returned.
    ''' </summary>
    Private Sub Timer4_Tick(sender As Object, e As System.EventArgs) Handles Timer4.Tick
        Timer4.Enabled = False
        TextBox7.Focus()
    End Sub

    Private Sub DatePrijemR_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DatePrijemR.MouseUp
    End Sub

    ''' <summary>
    ''' Entering ComboA1 resets ComboA2 and ComboA3 to their first entry.
    ''' ComboA_SelectedIndexChanged ignores index 0, so the reset does not change TIPDOK. Each list
    ''' needs at least one item, because setting SelectedIndex to 0 on an empty list raises an
    ''' error.
    ''' </summary>
    Private Sub ComboA1_GotFocus(sender As Object, e As System.EventArgs) Handles ComboA1.GotFocus

        LabelAK1.Visible = False
        LabelAK2.Visible = False
        LabelAK3.Visible = False
        ComboA2.SelectedIndex = 0
        ComboA3.SelectedIndex = 0
        ' With OTVARANJE_KOMBA = 1 the list opens as soon as the combo gets focus.
        If OTVARANJE_KOMBA = 1 Then
            ComboA1.DroppedDown = True
        End If

    End Sub

    Private Sub ComboBox3_GotFocus(sender As Object, e As System.EventArgs) Handles ComboBox3.GotFocus
        If OTVARANJE_KOMBA = 1 Then
            ComboBox3.DroppedDown = True
        End If

    End Sub

    ''' <summary>
    ''' Right goes to ComboA2 and Enter goes to TextBox7. These keys and Left are marked handled,
    ''' while every other key goes on to the combo as usual.
    ''' </summary>
    Private Sub ComboA1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ComboA1.KeyDown

        If e.KeyCode = Keys.Right Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Left Then
            e.Handled = True
            If e.KeyCode = Keys.Right Then
                KomboKlikA2 = 0
                ComboA2.Focus()
            End If
            If e.KeyCode = Keys.Enter Then
                TextBox7.Focus()
            End If
        Else
            e.Handled = False

            Exit Sub
        End If


    End Sub



    ''' <summary>
    ''' The flag is raised only for the duration of the main form's print call and lowered right
    ''' after it.
    ''' </summary>
    Private Sub ToolStripButton12_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton12.Click
        PRIKAZ_PDF = 1
        frmMain.StampajToolStripMenuItem_Click(Nothing, Nothing)
        PRIKAZ_PDF = 0
    End Sub
    Private Sub DataGridKonto_AutoSizeColumnsModeChanged(sender As Object, e As System.Windows.Forms.DataGridViewAutoSizeColumnsModeEventArgs) Handles DataGridKonto.AutoSizeColumnsModeChanged

    End Sub

    ''' <summary>
    ''' With PREDLOG_OPISA = 1 the date range is read from the working database named
    ''' appPath\FIRMA_SIFRA_POSLOVNA_GODINA_knjizenjaTMP.mdb. The two pickers are set to the
    ''' earliest and latest datumprijema in dnevnik. If dnevnik has no rows, MIN and MAX return Null
    ''' and the assignment to a Date raises an error.
    ''' </summary>
    Private Sub Button14_Click_1(sender As Object, e As System.EventArgs) Handles Button14.Click

        If PREDLOG_OPISA = 1 Then
            Dim DateOpeningMode As Date
            Dim DateLockingMode As Date
            Dim dbe1 As New DBEngine
            Dim ds1 As Database
            Dim rs1 As Recordset

            ds1 = dbe1.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            rs1 = ds1.OpenRecordset("SELECT min(datumprijema) AS pocetni FROM dnevnik")
            DateOpeningMode = rs1.Fields("pocetni").Value
            rs1 = ds1.OpenRecordset("SELECT max(datumprijema) AS krajnji FROM dnevnik")
            DateLockingMode = rs1.Fields("krajnji").Value
            ds1.Close()
            DateTimePicker1.Value = DateOpeningMode
            DateTimePicker2.Value = DateLockingMode

            ' The proposed description is the manual document type followed by " / " and the
            ' closing-date text.
            TextBox6.Text = OpisRUCNO & " / " & DateZak.Text

            ' Here Button17 runs only inside the PREDLOG_OPISA branch. Button11 instead calls
            ' Button4 whether or not a description is proposed.
            If PrivremenoSpremljeno = 0 Then
                Button17_Click(Nothing, Nothing)
            End If

        End If

        ' Button3 then runs in both cases, and the manual-booking panel closes.
        Button3_Click(Nothing, Nothing)
        Panel2.Visible = False

    End Sub

    ''' <summary>
    ''' PromjenaIndexaComba only records that some list changed selection. It is set to 1 and is not
    ''' cleared by any handler here.
    ''' </summary>
    Private Sub Combo2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo2.SelectedIndexChanged
        PromjenaIndexaComba = 1

    End Sub

    Private Sub Combo3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo3.SelectedIndexChanged
        PromjenaIndexaComba = 1

    End Sub

    ''' <summary>
    ''' Opening one list sets its own KomboKlik flag and clears the other two, so at most one of the
    ''' three flags is 1 at a time.
    ''' </summary>
    Private Sub Combo1_DropDown(sender As Object, e As System.EventArgs) Handles Combo1.DropDown

        KomboKlik1 = 1
        KomboKlik2 = 0
        KomboKlik3 = 0
    End Sub

    Private Sub Combo2_DropDown(sender As Object, e As System.EventArgs) Handles Combo2.DropDown

        KomboKlik2 = 1
        KomboKlik1 = 0
        KomboKlik3 = 0
    End Sub

    Private Sub Combo3_DropDown(sender As Object, e As System.EventArgs) Handles Combo3.DropDown

        KomboKlik3 = 1
        KomboKlik1 = 0
        KomboKlik2 = 0
    End Sub
    Private Sub Label33_Click(sender As System.Object, e As System.EventArgs) Handles Label33.Click

    End Sub
    ''' <summary>
    ''' Dragging Label33 moves Panel2. The new position is the screen pointer position
    ''' (MousePosition) minus the offset stored at MouseDown, minus the tool-window caption height.
    ''' </summary>
    Private Sub Label33_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Label33.MouseMove
        If Dozvoljeno = 1 Then
            If Dozvoljeno = 1 Then
                Panel2.Left = MousePosition.X - MouseDownX
                Panel2.Top = MousePosition.Y - MouseDownY - SystemInformation.ToolWindowCaptionHeight
            End If
        End If
    End Sub


    ''' <summary>
    ''' Dozvoljeno = 1 starts the drag, and e.X/e.Y give the pointer's offset inside the label.
    ''' MouseUp sets Dozvoljeno back to 0.
    ''' </summary>
    Private Sub Label33_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Label33.MouseDown
        Dozvoljeno = 1
        MouseDownX = e.X
        MouseDownY = e.Y
    End Sub

    Private Sub Label33_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Label33.MouseUp
        Dozvoljeno = 0
    End Sub

    ''' <summary>
    ''' Same one-flag rule as Combo1-3, here applied to the scheme-based combos.
    ''' </summary>
    Private Sub ComboA1_DropDown(sender As Object, e As System.EventArgs) Handles ComboA1.DropDown
        KomboKlikA1 = 1
        KomboKlikA2 = 0
        KomboKlikA3 = 0
    End Sub

    Private Sub ComboA2_DropDown(sender As Object, e As System.EventArgs) Handles ComboA2.DropDown
        KomboKlikA1 = 0
        KomboKlikA3 = 0
        KomboKlikA2 = 1
    End Sub

    Private Sub ComboA3_DropDown(sender As Object, e As System.EventArgs) Handles ComboA3.DropDown
        KomboKlikA3 = 1
        KomboKlikA1 = 0
        KomboKlikA2 = 0
    End Sub

    Private Sub ComboA3_RightToLeftChanged(sender As Object, e As System.EventArgs) Handles ComboA3.RightToLeftChanged

    End Sub

    ''' <summary>
    ''' Scheme-based counterpart of Button14. It writes OpisAUTO into the description and calls
    ''' Button4, not Button17, when PrivremenoSpremljeno = 0. It then runs Button3 and hides Panel1.
    ''' </summary>
    Private Sub Button11_Click_1(sender As Object, e As System.EventArgs) Handles Button11.Click

        If PREDLOG_OPISA = 1 Then
            Dim DateOpeningMode As Date
            Dim DateLockingMode As Date
            Dim dbe1 As New DBEngine
            Dim ds1 As Database
            Dim rs1 As Recordset

            ds1 = dbe1.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            rs1 = ds1.OpenRecordset("SELECT min(datumprijema) AS pocetni FROM dnevnik")
            DateOpeningMode = rs1.Fields("pocetni").Value
            rs1 = ds1.OpenRecordset("SELECT max(datumprijema) AS krajnji FROM dnevnik")
            DateLockingMode = rs1.Fields("krajnji").Value
            ds1.Close()
            DateTimePicker1.Value = DateOpeningMode
            DateTimePicker2.Value = DateLockingMode

            TextBox6.Text = OpisAUTO & " / " & DateZak.Text
        End If
        If PrivremenoSpremljeno = 0 Then
            Button4_Click(Nothing, Nothing)
        End If

        Button3_Click(Nothing, Nothing)
        Panel1.Visible = False

    End Sub

    ''' <summary>
    ''' PanFocus is placed 3 pixels up and left of the focused combo and serves as its frame.
    ''' Resetting Combo2 and Combo3 to 0 fires their SelectedIndexChanged handlers only if their
    ''' index was different.
    ''' </summary>
    Private Sub Combo1_GotFocus(sender As Object, e As System.EventArgs) Handles Combo1.GotFocus

        PanFocus.Left = Combo1.Left - 3
        PanFocus.Top = Combo1.Top - 3
        PanFocus.Visible = True
        LabelSG1.Visible = False
        LabelSG2.Visible = False
        LabelSG3.Visible = False
        Combo2.SelectedIndex = 0
        Combo3.SelectedIndex = 0
        If OTVARANJE_KOMBA = 1 Then
            Combo1.DroppedDown = True
        End If

    End Sub

    ''' <summary>
    ''' Turns the Combo1 choice into the booking type. TipDokRG0 and OpisRG0 are indexed by list
    ''' position, so they must line up with Combo1's items. Index 0 means no type and gives an empty
    ''' TIPDOK.
    ''' </summary>
    Private Sub Combo1_LostFocus(sender As Object, e As System.EventArgs) Handles Combo1.LostFocus
        PanFocus.Visible = False

        KomboKlik1 = 0
        ' The typed-description entry sets TIPDOK to "299" and jumps past the lookup. DOKVRSTA and
        ' OpisRUCNO then keep whatever they held before.
        If Combo1.Text = "KORISNIČKI OPIS KNJIŽENJA" Then
            TIPDOK = "299"
            GoTo PreskociC1
        End If

        If Combo1.SelectedIndex <> 0 Then
            TIPDOK = TipDokRG0(Combo1.SelectedIndex)
            DOKVRSTA = OpisRG0(Combo1.SelectedIndex)
            OpisRUCNO = Combo1.Text
        Else
            TIPDOK = ""
        End If
        ' The description is filled only when it is empty, so text the user typed is never
        ' replaced.
        If TextBox6.Text = "" Then
            TextBox6.Text = OpisRUCNO
        End If

        LabelSG1.Text = Combo1.Text
        If OZNAKA_GRUPE = 1 Then
            LabelSG1.Visible = True
        End If
PreskociC1:

        ' GrupaDOK records which of the three groups (0, 1, 2) made the choice.
        GrupaDOK = 0

        LabelSG1.Text = Combo1.Text

        If OZNAKA_GRUPE = 1 Then
            LabelSG1.Visible = True
        End If

        ' Group 0 shows GroupBox11 with RadioButton4 only when CheckBox7 is off. Group 1 always
        ' shows it with RadioButton5, and group 2 leaves it as it is.
        If CheckBox7.Checked = False Then
            GroupBox11.Visible = True
            RadioButton4.Checked = True
        End If
        Combo1.DroppedDown = False
    End Sub

    ''' <summary>
    ''' Fills DataGridView4 with the accounts listed for document IDDOK in the scheme database's
    ''' redoslijed table, in id order. KONTIRANJE_ZAVRSENO stays 0 unless every record is processed.
    ''' When KONTIRANJE is 0, or the document has no order, the grid is left empty and still accepts
    ''' new rows.
    ''' </summary>
    Private Sub LoadKontoPr(IDDOK As String)
        Dim i As Integer
        Dim dbe1 As New DBEngine
        Dim ds1 As Database
        Dim rs As Recordset
        Dim RowCount1 As Integer
        Dim j As Integer

        DataGridPart.Visible = False
        DataGridView4.Rows.Clear()
        DataGridView4.AllowUserToAddRows = True
        KONTIRANJE_ZAVRSENO = 0
        If KONTIRANJE = 0 Then
            DataGridView4.AllowUserToAddRows = True
            Exit Sub
        End If

        Erase KontoPr
        Erase StranaPr
        ds1 = dbe1.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        ' Single quotes in IDDOK are doubled, so the value stays one SQL string: O'K becomes
        ' 'O''K'.
        rs = ds1.OpenRecordset("select * from redoslijed where iddok = '" & Replace(IDDOK, "'", "''") & "' order by id")
        RowCount1 = rs.RecordCount
        If RowCount1 = 0 Then
            MsgBox("Ovaj dokument nema redoslijeda knjiženja")
            ds1.Close()
            Exit Sub
        End If

        ' KontoPr and StranaPr have 13 slots (0-12). A 14th kept account raises an index error.
        ReDim KontoPr(12)
        For i = 0 To 12
            KontoPr(i) = ""
        Next
        ReDim StranaPr(12)
        For i = 0 To 12
            StranaPr(i) = False
        Next
        Dim z As Integer
        z = 0
        ' The body runs before the EOF test, which is safe only because the zero-count case has
        ' already returned.
        Do
            Application.DoEvents()
            ' VAT accounts are skipped when the partner has no VAT code. GoTo 5000 bypasses both
            ' the row and the z increment, so z always equals the next grid row index. Example:
            ' the order A, VAT, B with no PARTNER_PDV gives rows A (0) and B (1), and ZadnjiRedK =
            ' 2.
            If rs.Fields(2).Value = ModQUAVIRIA.KONTO_PDV_IZLAZNI Or rs.Fields(2).Value = ModQUAVIRIA.KONTO_PDV_ULAZNI Then
                If ModQUAVIRIA.PARTNER_PDV = "" Then
                    GoTo 5000
                End If
            End If
            KontoPr(z) = rs.Fields(2).Value
            StranaPr(z) = rs.Fields(3).Value
            ' AllowUserToAddRows is still True, so Add inserts before the new-row placeholder and
            ' the new row's index is z.
            DataGridView4.Rows.Add(rs.Fields(2).Value)
            DataGridView4.Rows(z).Cells(0).ReadOnly = True
            ' Column 7 defaults to "0" and is overwritten only for partner accounts.
            DataGridView4.Rows(z).Cells(7).Value = "0"
            ' The generic customer account is replaced by the variant for the partner. Type "5 -
            ' Firma stranac" gets the export account. Otherwise the entity decides: Republika
            ' Srpska keeps the base account, while Federacija BIH and Brcko Distrikt get their
            ' own. Any other entity keeps the base account.
            If DataGridView4.Rows(z).Cells(0).Value = KONTO_KUPCI Then
                If PARTNER_TIP = "5 - Firma stranac" Then
                    DataGridView4.Rows(z).Cells(0).Value = KONTO_KUPCI_IZVOZ
                Else
                    If PARTNER_ENTITET = "Republika Srpska" Then
                        DataGridView4.Rows(z).Cells(0).Value = KONTO_KUPCI
                    End If
                    If PARTNER_ENTITET = "Federacija BIH" Then
                        DataGridView4.Rows(z).Cells(0).Value = KONTO_KUPCI_FBIH
                    End If
                    If PARTNER_ENTITET = "Brcko Distrikt" Then
                        DataGridView4.Rows(z).Cells(0).Value = KONTO_KUPCI_BD
                    End If
                End If
                ' Partner accounts carry the partner code and TIP_DOK_UINO, both locked against
                ' editing.
                DataGridView4.Rows(z).Cells(6).Value = PARTNER_SIFRA
                DataGridView4.Rows(z).Cells(7).Value = TIP_DOK_UINO
                DataGridView4.Rows(z).Cells(6).ReadOnly = True
                DataGridView4.Rows(z).Cells(7).ReadOnly = True
            End If
            If DataGridView4.Rows(z).Cells(0).Value = KONTO_DOBAVLJACI Then
                If PARTNER_TIP = "5 - Firma stranac" Then
                    DataGridView4.Rows(z).Cells(0).Value = KONTO_DOBAVLJACI_UVOZ
                Else
                    If PARTNER_ENTITET = "Republika Srpska" Then
                        DataGridView4.Rows(z).Cells(0).Value = KONTO_DOBAVLJACI
                    End If
                    If PARTNER_ENTITET = "Federacija BIH" Then
                        DataGridView4.Rows(z).Cells(0).Value = KONTO_DOBAVLJACI_FBIH
                    End If
                    If PARTNER_ENTITET = "Brcko Distrikt" Then
                        DataGridView4.Rows(z).Cells(0).Value = KONTO_DOBAVLJACI_BD
                    End If
                End If
                DataGridView4.Rows(z).Cells(6).Value = PARTNER_SIFRA
                DataGridView4.Rows(z).Cells(7).Value = TIP_DOK_UINO
                DataGridView4.Rows(z).Cells(6).ReadOnly = True
                DataGridView4.Rows(z).Cells(7).ReadOnly = True
            End If
            DataGridView4.Rows(z).Cells(8).Value = DOKVRSTA
            DataGridView4.Rows(z).Cells(9).Value = TextBox20.Text
            ' The account name is looked up after the substitution, so it matches the account
            ' finally shown in column 0.
            DataGridView4.Rows(z).Cells(10).Value = NazivKonta(DataGridView4.Rows(z).Cells(0).Value)
            For j = 1 To 5
                ' Amount columns 1-5 start at zero formatted with two decimals, using the current
                ' culture's decimal separator.
                DataGridView4.Rows(z).Cells(j).Value = Format(0, "0.00")
            Next
            ' The side flag decides which amount column is editable and highlighted yellow. True
            ' unlocks column 1 and locks column 2, and False does the reverse.
            If rs.Fields(3).Value = True Then
                DataGridView4.Rows(z).Cells(1).Style.BackColor = Color.Yellow
                DataGridView4.Rows(z).Cells(2).Style.BackColor = Color.White
                DataGridView4.Rows(z).Cells(1).ReadOnly = False
                DataGridView4.Rows(z).Cells(2).ReadOnly = True
            Else
                DataGridView4.Rows(z).Cells(2).Style.BackColor = Color.Yellow
                DataGridView4.Rows(z).Cells(1).Style.BackColor = Color.White
                DataGridView4.Rows(z).Cells(2).ReadOnly = False
                DataGridView4.Rows(z).Cells(1).ReadOnly = True
            End If
            z = z + 1
5000:
            rs.MoveNext()
        Loop While Not rs.EOF
        ' Removing the placeholder row leaves exactly ZadnjiRedK rows.
        DataGridView4.AllowUserToAddRows = False
        ' From here on, errors are ignored. One case is a grid with no current cell, where
        ' CurrentCell is Nothing.
        On Error Resume Next
        DataGridView4.CurrentCell.Selected = False
        ds1.Close()
        ZadnjiRedK = z
        KONTIRANJE_ZAVRSENO = 1
    End Sub

    ''' <summary>
    ''' Right goes to Combo2 and Enter goes to TextBox20. Combo1 does not intercept Left.
    ''' </summary>
    Private Sub Combo1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Combo1.KeyDown

        If e.KeyCode = Keys.Right Or e.KeyCode = Keys.Enter Then
            e.Handled = True
            If e.KeyCode = Keys.Right Then
                KomboKlik2 = 0
                Combo2.Focus()
            End If
            If e.KeyCode = Keys.Enter Then
                TextBox20.Focus()
            End If
        Else
            e.Handled = False

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Left and Right move between the neighbouring combos, and Enter goes to TextBox20.
    ''' </summary>
    Private Sub Combo2_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Combo2.KeyDown

        If e.KeyCode = Keys.Right Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Left Then
            e.Handled = True
            If e.KeyCode = Keys.Left Then
                KomboKlik1 = 0
                Combo1.Focus()
            End If
            If e.KeyCode = Keys.Right Then
                KomboKlik3 = 0
                Combo3.Focus()
            End If
            If e.KeyCode = Keys.Enter Then
                TextBox20.Focus()
            End If
        Else
            e.Handled = False
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' As the last combo of the set, both Right and Enter lead on to TextBox20.
    ''' </summary>
    Private Sub Combo3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Combo3.KeyDown

        If e.KeyCode = Keys.Right Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Left Then
            e.Handled = True
            If e.KeyCode = Keys.Left Then
                KomboKlik2 = 0
                Combo2.Focus()
            End If
            If e.KeyCode = Keys.Right Then
                TextBox20.Focus()
            End If
            If e.KeyCode = Keys.Enter Then
                TextBox20.Focus()
            End If
        Else
            e.Handled = False

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same framing and reset as Combo1_GotFocus, with Combo1 and Combo3 reset to 0.
    ''' </summary>
    Private Sub Combo2_GotFocus(sender As Object, e As System.EventArgs) Handles Combo2.GotFocus

        PanFocus.Left = Combo2.Left - 3
        PanFocus.Top = Combo2.Top - 3
        PanFocus.Visible = True
        LabelSG1.Visible = False
        LabelSG2.Visible = False
        LabelSG3.Visible = False
        Combo1.SelectedIndex = 0
        Combo3.SelectedIndex = 0
        If OTVARANJE_KOMBA = 1 Then
            Combo2.DroppedDown = True
        End If

    End Sub

    ''' <summary>
    ''' Group 1 counterpart of Combo1_LostFocus. It uses TipDokRG1 and OpisRG1, and its
    ''' typed-description entry gives TIPDOK "199".
    ''' </summary>
    Private Sub Combo2_LostFocus(sender As Object, e As System.EventArgs) Handles Combo2.LostFocus
        PanFocus.Visible = False
        If Combo2.Text = "KORISNIČKI OPIS KNJIŽENJA" Then
            TIPDOK = "199"
            GoTo PreskociC2
        End If

        If Combo2.SelectedIndex <> 0 Then
            TIPDOK = TipDokRG1(Combo2.SelectedIndex)
            DOKVRSTA = OpisRG1(Combo2.SelectedIndex)
            OpisRUCNO = Combo2.Text
        Else
            TIPDOK = ""
        End If
        If TextBox6.Text = "" Then
            TextBox6.Text = OpisRUCNO
        End If

        LabelSG2.Text = Combo2.Text
        If OZNAKA_GRUPE = 1 Then
            LabelSG2.Visible = True
        End If
PreskociC2:

        ' GrupaDOK is set to 1 on both paths, including after the jump.
        GrupaDOK = 1

        LabelSG2.Text = Combo2.Text
        If OZNAKA_GRUPE = 1 Then
            LabelSG2.Visible = True
        End If

        GroupBox11.Visible = True
        RadioButton5.Checked = True

        Combo2.DroppedDown = False
    End Sub

    Private Sub Combo1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Combo1.SelectedIndexChanged
        PromjenaIndexaComba = 1

    End Sub

    ''' <summary>
    ''' Same framing and reset as Combo1_GotFocus, with Combo1 and Combo2 reset to 0.
    ''' </summary>
    Private Sub Combo3_GotFocus(sender As Object, e As System.EventArgs) Handles Combo3.GotFocus

        PanFocus.Left = Combo3.Left - 3
        PanFocus.Top = Combo3.Top - 3
        PanFocus.Visible = True
        LabelSG1.Visible = False
        LabelSG2.Visible = False
        LabelSG3.Visible = False
        Combo1.SelectedIndex = 0
        Combo2.SelectedIndex = 0
        If OTVARANJE_KOMBA = 1 Then
            Combo3.DroppedDown = True
        End If

    End Sub

    ''' <summary>
    ''' Group 2 counterpart of Combo1_LostFocus, using TipDokRG2 and OpisRG2. It sets GrupaDOK = 2.
    ''' </summary>
    Private Sub Combo3_LostFocus(sender As Object, e As System.EventArgs) Handles Combo3.LostFocus
        PanFocus.Visible = False
        If Combo3.Text = "KORISNIČKI OPIS KNJIŽENJA" Then
            ' The other documents' typed description is type "299", as on bank statement lines.
            TIPDOK = "299"
            GoTo PreskociC3
        End If

        If Combo3.SelectedIndex <> 0 Then
            TIPDOK = TipDokRG2(Combo3.SelectedIndex)
            DOKVRSTA = OpisRG2(Combo3.SelectedIndex)
            OpisRUCNO = Combo3.Text
        Else
            TIPDOK = ""
        End If
        If TextBox6.Text = "" Then
            TextBox6.Text = OpisRUCNO
        End If
PreskociC3:

        GrupaDOK = 2

        LabelSG3.Text = Combo3.Text
        If OZNAKA_GRUPE = 1 Then
            LabelSG3.Visible = True
        End If

        Combo3.DroppedDown = False
    End Sub

    ''' <summary>
    ''' The scheme-based document type chosen in ComboA1-3 (group 0, 1 or 2): TipDokAG/OpisAG are
    ''' filled in step with the three lists by LoadVrstaDokAUTO.
    ''' </summary>
    Private Sub ComboA_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboA1.SelectedIndexChanged, ComboA2.SelectedIndexChanged, ComboA3.SelectedIndexChanged
        Dim Kombo As ComboBox = sender
        ' Index 0 (the first entry) and -1 (no selection) are ignored. This is why the GotFocus
        ' resets leave TIPDOK and DOKVRSTA unchanged.
        If Kombo.SelectedIndex < 1 Then Exit Sub
        If Kombo Is ComboA1 Then GrupaDOK = 0 : TIPDOK = TipDokAG0(Kombo.SelectedIndex) : DOKVRSTA = OpisAG0(Kombo.SelectedIndex) : LabelAK1.Text = Kombo.Text : LabelAK1.Visible = (OZNAKA_GRUPE = 1)
        If Kombo Is ComboA2 Then GrupaDOK = 1 : TIPDOK = TipDokAG1(Kombo.SelectedIndex) : DOKVRSTA = OpisAG1(Kombo.SelectedIndex) : LabelAK2.Text = Kombo.Text : LabelAK2.Visible = (OZNAKA_GRUPE = 1)
        If Kombo Is ComboA3 Then GrupaDOK = 2 : TIPDOK = TipDokAG2(Kombo.SelectedIndex) : DOKVRSTA = OpisAG2(Kombo.SelectedIndex) : LabelAK3.Text = Kombo.Text : LabelAK3.Visible = (OZNAKA_GRUPE = 1)
        ' OpisAUTO follows the latest scheme choice, and the description box takes it only while
        ' it is empty.
        OpisAUTO = Kombo.Text
        If TextBox6.Text = "" Then TextBox6.Text = OpisAUTO
    End Sub

    Private Sub Button22_Click(sender As Object, e As System.EventArgs) Handles Button22.Click
        ' frmDokumenti edits the document types; closing it reloads the lists here (IZ_KNJIZENJA).
        frmDokumenti.Show(Me)
    End Sub

    Private Sub CheckPomoc_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckPomoc.CheckedChanged
        ' "Kontiraj tabelu" for this session: LoadKontoPr fills DataGridView4 from the account order.
        If CheckPomoc.Checked Then KONTIRANJE = 1 Else KONTIRANJE = 0
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        ' Started after lines were written to the working copy: the grid is read again.
        Timer1.Enabled = False
        Datagrid2REFRESH()
    End Sub

End Class
