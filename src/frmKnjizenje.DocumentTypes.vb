' Takes the partner chosen in the DataGridPart lookup grid and copies it into shared PARTNER_*
' globals, then into whichever entry area is active: Panel2, DataGridView2 or the header fields.
' Which area is used depends on NacinKnjizenja, RUCNO_KNJIZENJE and GrupaDOK. It also fills
' document-type combo boxes from the korisnik table in the PUTANJA_SEME_KNIZENJA database, grouped
' by tipulazizlaz 0, 1 and 2, with parallel arrays indexed from 1. The automatic variant keeps
' only types that SemaIma finds in the sema table. Enter-key handlers chain focus between header
' fields, and Button9 unlocks DataGridView2 and places overlay combo boxes just above its column
' headers.
Imports quaviria.ModQUAVIRIA
Imports System
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IndR is used as a row index into DataGridPart, read at fixed cell positions 1, 2, 5, 6, 8, 9
    ''' and 10. Each cell must hold a value, because ToString is called on it directly. The globals
    ''' are set first so every branch below reads the same values.
    ''' </summary>
    Private Sub PostavkePartnerske(ByVal IndR As Object)
        PARTNER_SIFRA = DataGridPart.Rows(IndR).Cells(1).Value.ToString
        PARTNER_NAZIV = DataGridPart.Rows(IndR).Cells(2).Value.ToString
        PARTNER_MJESTO = DataGridPart.Rows(IndR).Cells(5).Value.ToString
        PARTNER_TIP = DataGridPart.Rows(IndR).Cells(8).Value.ToString
        PARTNER_ENTITET = DataGridPart.Rows(IndR).Cells(6).Value.ToString
        PARTNER_JIB = DataGridPart.Rows(IndR).Cells(9).Value.ToString
        PARTNER_PDV = DataGridPart.Rows(IndR).Cells(10).Value.ToString
        ' When Panel2 is shown, the partner goes to TextBox14–18 and its code goes to column 6 of
        ' DataGridView4's current row. One row is added first when the grid has no current row.
        If Panel2.Visible = True Then
            TextBox15.Text = PARTNER_SIFRA
            TextBox16.Text = PARTNER_NAZIV
            TextBox17.Text = PARTNER_MJESTO
            TextBox18.Text = PARTNER_ENTITET
            TextBox14.Text = PARTNER_TIP
            DataGridPart.Visible = False
            TextBox15.Focus()
            If IsNothing(DataGridView4.CurrentRow) Then DataGridView4.Rows.Add(1)
            DataGridView4.CurrentRow.Cells(6).Value = PARTNER_SIFRA

        Else
            ' With NacinKnjizenja 1, all seven partner values go into cells 8–14 of
            ' DataGridView2's current row. Only ProcesNew is reset here; SA_GRIDA keeps its value
            ' in this branch.
            If NacinKnjizenja = 1 Then
                DataGridView2.CurrentRow.Cells(8).Value = PARTNER_SIFRA
                DataGridView2.CurrentRow.Cells(9).Value = PARTNER_NAZIV
                DataGridView2.CurrentRow.Cells(10).Value = PARTNER_ENTITET
                DataGridView2.CurrentRow.Cells(11).Value = PARTNER_MJESTO
                DataGridView2.CurrentRow.Cells(12).Value = PARTNER_JIB
                DataGridView2.CurrentRow.Cells(13).Value = PARTNER_PDV
                DataGridView2.CurrentRow.Cells(14).Value = PARTNER_TIP
                ProcesNew = 0
            Else
                If NacinKnjizenja = 0 Then
                    If RUCNO_KNJIZENJE = 0 Then
                        ' The name is read from cell 2 again, the same column that filled
                        ' PARTNER_NAZIV.
                        TextBox7.Text = DataGridPart.Rows(IndR).Cells(2).Value.ToString
                        Label59.Text = PARTNER_MJESTO
                        Label60.Text = PARTNER_ENTITET
                    Else
                        TextBox15.Text = PARTNER_SIFRA
                        TextBox16.Text = PARTNER_NAZIV
                        TextBox17.Text = PARTNER_MJESTO
                        TextBox18.Text = PARTNER_ENTITET
                        TextBox14.Text = PARTNER_TIP
                    End If
                    ' A PARTNER_TIP starting with "5" preselects a combo entry. In automatic mode,
                    ' GrupaDOK 0 sets ComboBox3 and GrupaDOK 1 sets ComboBox2, both to index 3. In
                    ' manual mode, GrupaDOK 0 sets ComboBox7 to 3. For example, TIPDOK "13" with
                    ' type "52" sets ComboBox9 to 4, while "11" or "12" sets it to 3.
                    If RUCNO_KNJIZENJE = 0 Then
                        If Strings.Left(PARTNER_TIP, 1) = "5" Then
                            If GrupaDOK = 0 Then ComboBox3.SelectedIndex = 3
                        End If
                        If Strings.Left(PARTNER_TIP, 1) = "5" Then
                            If GrupaDOK = 1 Then ComboBox2.SelectedIndex = 3
                        End If
                    Else
                        If Strings.Left(PARTNER_TIP, 1) = "5" Then
                            If GrupaDOK = 0 Then ComboBox7.SelectedIndex = 3
                        End If
                        If Strings.Left(PARTNER_TIP, 1) = "5" Then
                            If TIPDOK = "11" Or TIPDOK = "12" Then ComboBox9.SelectedIndex = 3
                            If TIPDOK = "13" Then ComboBox9.SelectedIndex = 4
                        End If
                    End If
                    DataGridView1.Columns(0).DefaultCellStyle.SelectionBackColor = Color.White
                    DataGridPart.Visible = False
                    PARTNER_PR = ""
                    ' Automatic mode returns focus to TextBox10. Manual mode with KONTIRANJE 0
                    ' moves into DataGridView4 to start the first posting line.
                    If RUCNO_KNJIZENJE = 0 Then
                        TextBox10.Focus()
                    Else
                        If KONTIRANJE = 0 Then
                            DataGridView4.Focus()

                            ' Column 0 gets the partner account and the cursor jumps ahead.
                            ' GrupaDOK 1 uses KONTO_KUPCI, or KONTO_KUPCI_IZVOZ for type "5…", and
                            ' lands on column 1. GrupaDOK 0 uses KONTO_DOBAVLJACI or
                            ' KONTO_DOBAVLJACI_UVOZ and lands on column 2. Any other GrupaDOK
                            ' leaves the row untouched.
                            If GrupaDOK = 1 Then
                                If Strings.Left(PARTNER_TIP, 1) = "5" Then
                                    DataGridView4.CurrentRow.Cells(0).Value = KONTO_KUPCI_IZVOZ
                                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1)
                                Else
                                    DataGridView4.CurrentRow.Cells(0).Value = KONTO_KUPCI
                                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1)
                                End If
                            End If
                            If GrupaDOK = 0 Then
                                If Strings.Left(PARTNER_TIP, 1) = "5" Then
                                    DataGridView4.CurrentRow.Cells(0).Value = KONTO_DOBAVLJACI_UVOZ
                                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(2)
                                Else
                                    DataGridView4.CurrentRow.Cells(0).Value = KONTO_DOBAVLJACI
                                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(2)
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Any NacinKnjizenja other than 0 or 1 passes the partner name to
                    ' PromijeniPartnera instead of filling fields here.
                    PromijeniPartnera(PARTNER_NAZIV)
                    DataGridPart.Visible = False
                    DataGridView2.Focus()
                    PARTNER_PR = ""
                End If
                ' Both flags are cleared for every NacinKnjizenja except 1.
                SA_GRIDA = 0
                ProcesNew = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter goes to DateTimePicker4 when it is shown, otherwise to TextBox1. This is the last link
    ''' in the TextBox10 → TextBox11 → DateDok chain.
    ''' </summary>
    Private Sub DateDok_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateDok.KeyDown
        If e.KeyCode = Keys.Enter Then
            If DateTimePicker4.Visible = True Then
                DateTimePicker4.Focus()
            Else
                TextBox1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the CellContentClick handler with Nothing for both sender and event data, so that
    ''' handler is reached without either. Escape only enables Timer4.
    ''' </summary>
    Private Sub DataGridPart_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridPart.KeyDown
        If e.KeyCode = Keys.Enter Then
            DataGridPart_CellContentClick_1(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            Timer4.Enabled = True
        End If
    End Sub

    Private Sub DataGridPart_NewRowNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridPart.NewRowNeeded
    End Sub

    ''' <summary>
    ''' Enter skips TextBox11 when it is hidden and goes straight to DateDok.
    ''' </summary>
    Private Sub TextBox10_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox10.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TextBox11.Visible = True Then
                TextBox11.Focus()
            Else : DateDok.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the document header layout. All groups and panels are made visible and both type
    ''' combos are cleared to -1, then the parts that do not apply to the current GrupaDOK are
    ''' hidden. GrupaDOK 1 and 2 produce the same layout. Any other value only enables Timer4,
    ''' leaving everything visible.
    ''' </summary>
    Private Sub DefinisanjeIzgledaObrascaAK()
        If CheckBox8.Visible Then Exit Sub 'ako se prikazuje sve van ovoga, pa se ponovo poziva metod
        GroupBox1.Visible = True 'podaci sa fakture
        GroupBox2.Visible = True 'podaci sa kalkulacije
        GroupBox5.Visible = True 'knjizenje van kalkulacije
        GroupBox8.Visible = True 'generisanje delova
        ComboBox2.Visible = False
        ComboBox3.Visible = False
        ComboBox2.SelectedIndex = -1
        ComboBox3.SelectedIndex = -1
        PANULDBR.Visible = True
        PANDAPR.Visible = True
        If GrupaDOK = 0 Then
            ComboBox3.SelectedIndex = 0
            ComboBox3.Visible = True
            ComboBox3.SelectedIndex = 0
            ComboBox2.Visible = False
            ' Only TIPDOK "001", "002" and "003" keep GroupBox2 and PANULDBR. "001" gets the
            ' kalkulacija captions and the other two get the ulaz captions. For example, TIPDOK
            ' "005" hides both.
            If TIPDOK = "001" Or TIPDOK = "002" Or TIPDOK = "003" Then
                If TIPDOK = "001" Then
                    Label26.Text = "Broj kalkulacije"
                    GroupBox2.Text = "Podaci sa kalkulacije"
                Else
                    Label26.Text = "Broj ulaza"
                    GroupBox2.Text = "Podaci sa ulaza"
                End If

            Else
                GroupBox2.Visible = False
                PANULDBR.Visible = False
            End If
            TextBox7.Focus()
        ElseIf GrupaDOK = 1 Then
            GroupBox2.Visible = False
            GroupBox8.Visible = False
            PANULDBR.Visible = False
            PANDAPR.Visible = False
            ComboBox3.Visible = False
            ComboBox2.Visible = True
            ComboBox2.SelectedIndex = 0
        ElseIf GrupaDOK = 2 Then
            GroupBox2.Visible = False
            GroupBox8.Visible = False
            PANULDBR.Visible = False
            PANDAPR.Visible = False
            ComboBox3.Visible = False
            ComboBox2.Visible = True
            ComboBox2.SelectedIndex = 0
        Else : Timer4.Enabled = True
        End If
    End Sub

    Private Sub TextBox11_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox11.KeyDown
        If e.KeyCode = Keys.Enter Then
            DateDok.Focus()
        End If
    End Sub

    Private Sub DateTimePicker4_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker4.KeyDown
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        TextBox1.Focus()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    ''' <summary>
    ''' Both separators are rewritten to DECIMAL_SEPARATOR, commas first and then dots. With "," as
    ''' the separator, "1.5" becomes "1,5". With ".", "1,5" becomes "1.5" because the second pass
    ''' leaves the new dot alone.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        DataGridView1.CurrentCell.Value = Replace(DataGridView1.CurrentCell.Value, ",", DECIMAL_SEPARATOR)
        DataGridView1.CurrentCell.Value = Replace(DataGridView1.CurrentCell.Value, ".", DECIMAL_SEPARATOR)
    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
    End Sub
    ''' <summary>
    ''' An empty entry is turned into "0" rather than rejected. While the cell is being edited, the
    ''' editing control text is set so the commit picks it up; otherwise the cell value is set
    ''' directly. Validation is never cancelled.
    ''' </summary>
    Private Sub DataGridView1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        If e.FormattedValue = "" Then
            If DataGridView1.IsCurrentCellInEditMode Then DataGridView1.EditingControl.Text = "0" Else DataGridView1.CurrentCell.Value = "0"
        End If
    End Sub


    ''' <summary>
    ''' Puts the journal grid into edit mode. Both edit flags are set to 1, the overlay combos and
    ''' pickers are positioned, and every column except column 0 is made writable, since the loop
    ''' starts at 1. The confirmation message appears only when NacinKnjizenja is 0.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Uredjivanje = 1
        Button15.Enabled = True
        PozicijaKomba10()
        PozicijaKomba11()
        PozicijaKomba12()
        PozicijaKomba13()
        PozicijaDate1()
        PozicijaDate2()
        PozicijaDate3()
        PozicijaCheck3()
        ToolStripButton7.Visible = True
        Uredjenje_Stavki = 1
        For I = 1 To DataGridView2.Columns.Count - 1
            DataGridView2.Columns(I).ReadOnly = False
        Next
        If NacinKnjizenja = 0 Then MsgBox("Sad je tabela naloga otkljucana za uredjenje")
        DataGridView2.Focus()
    End Sub
    ''' <summary>
    ''' Reloads ComboBox10 with every partner naziv from PARTNERI_A in alphabetical order. It then
    ''' lays the combo over columns 8 and 9 of DataGridView2. The left offset is the row-header
    ''' width plus the widths of visible columns 0–7, so hidden columns take no space. For example,
    ''' a 40-pixel header and visible widths totalling 560 put it 600 pixels right of the grid's
    ''' left edge.
    ''' </summary>
    Private Sub PozicijaKomba10()
        ComboBox10.Items.Clear()
        Dim dbe As New DAO.DBEngine()
        Dim db As DAO.Database
        db = dbe.OpenDatabase(PARTNERI_A)
        Dim rs As DAO.Recordset
        Dim sSQL As String
        sSQL = "select * from partneri order by naziv"
        rs = db.OpenRecordset(sSQL)
        While rs.EOF = False
            ComboBox10.Items.Add(rs.Fields("naziv").Value)
            rs.MoveNext()
        End While
        rs.Close()
        db.Close()
        Dim Udaljenost As Integer = DataGridView2.RowHeadersWidth
        For i = 0 To 7
            If DataGridView2.Columns(i).Visible = True Then
                Udaljenost = Udaljenost + DataGridView2.Columns(i).Width
            End If
        Next i
        ComboBox10.Location = DataGridView2.Location
        ' Subtracting the combo height from the header height puts its bottom edge on the bottom
        ' of the column-header row.
        ComboBox10.Top = DataGridView2.Top + DataGridView2.ColumnHeadersHeight - ComboBox10.Height
        ComboBox10.Left = DataGridView2.Left + Udaljenost
        ComboBox10.Width = DataGridView2.Columns(9).Width + DataGridView2.Columns(8).Width
        ComboBox10.Visible = True
    End Sub
    ''' <summary>
    ''' Returns 1 when sema has at least one row for this document type under the current PJ_TIP,
    ''' FIRMA_DRZAVA and FIRMA_ENTITET, and returns 0 otherwise. Single quotes are doubled so a
    ''' value containing an apostrophe stays part of the literal. The database is opened once per
    ''' call.
    ''' </summary>
    Private Function SemaIma(ByVal TipDok As String) As Integer 'Funkcija odredjuje moguce vrste dokumenata za zaduzenje
        SemaIma = 0
        Dim dbe As New DAO.DBEngine()
        Dim db As DAO.Database
        db = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        Dim rs As DAO.Recordset
        Dim sSQL As String
        sSQL = "select * from sema where dokument = '" & Replace(TipDok, "'", "''") & "' and vrstapj = '" & Replace(PJ_TIP, "'", "''") & "' and drzava = '" & Replace(FIRMA_DRZAVA, "'", "''") & "' and entitet = '" & Replace(FIRMA_ENTITET, "'", "''") & "'"
        rs = db.OpenRecordset(sSQL)
        If rs.RecordCount > 0 Then
            SemaIma = 1
        End If
        db.Close()
    End Function
    Public Sub LoadVrstaDok()
        Dim dbe As New DAO.DBEngine()
        Dim db As DAO.Database
        db = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        Combo1.Items.Clear()
        Combo2.Items.Clear()
        Combo3.Items.Clear()
        ComboBox11.Items.Clear()
        ' ComboBox11 holds all three groups in one list, with headers and divider lines between
        ' them. Its indices therefore do not match the RG arrays.
        Combo1.Items.Add("ULAZNI DOKUMENTI")
        ComboBox11.Items.Add("ULAZNI DOKUMENTI")
        ComboBox11.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        Dim rs As DAO.Recordset
        Dim j As Integer = 1
        rs = db.OpenRecordset("select * from korisnik where tipulazizlaz = 0 order by idbroj")
        While rs.EOF = False
            Combo1.Items.Add(rs.Fields(3).Value)
            ' Each ComboBox11 entry joins fields 1, 3 and 4. For example, a row with field 1 "10",
            ' field 3 "A" and field 4 "B" shows as "10 - A [B]".
            ComboBox11.Items.Add(rs.Fields(1).Value & " - " & rs.Fields(3).Value & " [" & rs.Fields(4).Value & "]")
            OpisRG0(j) = rs.Fields(4).Value
            TipDokRG0(j) = rs.Fields(1).Value
            j = j + 1
            rs.MoveNext()
        End While
        rs = db.OpenRecordset("select * from korisnik where tipulazizlaz = 1 order by idbroj")
        Combo2.Items.Add("IZLAZNI DOKUMENTI")
        ComboBox11.Items.Add("=====================================================================================")
        ComboBox11.Items.Add("IZLAZNI DOKUMENTI")
        ComboBox11.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        ' j restarts at 1 for each group because each group has its own arrays.
        j = 1
        While rs.EOF = False
            Combo2.Items.Add(rs.Fields(3).Value)
            ComboBox11.Items.Add(rs.Fields(1).Value & " - " & rs.Fields(3).Value & " [" & rs.Fields(4).Value & "]")
            OpisRG1(j) = rs.Fields(4).Value
            TipDokRG1(j) = rs.Fields(1).Value
            j = j + 1
            rs.MoveNext()
        End While

        rs = db.OpenRecordset("select * from korisnik where tipulazizlaz = 2 order by idbroj")
        ComboBox11.Items.Add("=====================================================================================")
        Combo3.Items.Add("OSTALI DOKUMENTI")
        ComboBox11.Items.Add("OSTALI DOKUMENTI")
        ComboBox11.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        j = 1
        While rs.EOF = False
            Combo3.Items.Add(rs.Fields(3).Value)
            ComboBox11.Items.Add(rs.Fields(1).Value & " - " & rs.Fields(3).Value & " [" & rs.Fields(4).Value & "]")
            OpisRG2(j) = rs.Fields(4).Value
            TipDokRG2(j) = rs.Fields(1).Value
            j = j + 1
            rs.MoveNext()
        End While
        ComboBox11.Items.Add("=====================================================================================")
        ' After the data rows, each combo gets a divider, the "KORISNIČKI OPIS KNJIŽENJA" item and
        ' another divider. These come after the last document type, so they do not shift the array
        ' mapping.
        Combo1.Items.Add("=====================================================================================")
        Combo2.Items.Add("=====================================================================================")
        Combo3.Items.Add("=====================================================================================")
        Combo1.Items.Add("KORISNIČKI OPIS KNJIŽENJA")
        Combo2.Items.Add("KORISNIČKI OPIS KNJIŽENJA")
        Combo3.Items.Add("KORISNIČKI OPIS KNJIŽENJA")
        Combo1.Items.Add("=====================================================================================")
        Combo2.Items.Add("=====================================================================================")
        Combo3.Items.Add("=====================================================================================")
        ' Index 0 is the group header, so each combo starts with no document type chosen.
        Combo1.SelectedIndex = 0
        Combo2.SelectedIndex = 0
        Combo3.SelectedIndex = 0
        ComboBox11.SelectedIndex = 0
        db.Close()
    End Sub
    Public Sub LoadVrstaDokAUTO()
        Dim dbe As New DAO.DBEngine()
        Dim db As DAO.Database
        db = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        ComboA1.Items.Clear()
        ComboA2.Items.Clear()
        ComboA3.Items.Clear()
        ComboA1.Items.Add("ULAZNI DOKUMENTI")
        Dim rs As DAO.Recordset
        Dim j As Integer = 1
        rs = db.OpenRecordset("select * from korisnik where tipulazizlaz = 0 order by idbroj")
        While rs.EOF = False
            If SemaIma(rs.Fields(1).Value) = 1 Then
                ComboA1.Items.Add(rs.Fields(3).Value)
                OpisAG0(j) = rs.Fields(4).Value
                TipDokAG0(j) = rs.Fields(1).Value
                j = j + 1
            End If
            rs.MoveNext()
        End While
        ' A combo holding only its header has nothing to pick, so it is hidden.
        If ComboA1.Items.Count > 1 Then ComboA1.Visible = True Else ComboA1.Visible = False

        rs = db.OpenRecordset("select * from korisnik where tipulazizlaz = 1 order by idbroj")
        ComboA2.Items.Add("IZLAZNI DOKUMENTI")
        j = 1
        While rs.EOF = False
            If SemaIma(rs.Fields(1).Value) = 1 Then
                ComboA2.Items.Add(rs.Fields(3).Value)
                OpisAG1(j) = rs.Fields(4).Value
                TipDokAG1(j) = rs.Fields(1).Value
                j = j + 1
            End If
            rs.MoveNext()
        End While
        If ComboA2.Items.Count > 1 Then ComboA2.Visible = True Else ComboA2.Visible = False

        rs = db.OpenRecordset("select * from korisnik where tipulazizlaz = 2 order by idbroj")
        ComboA3.Items.Add("OSTALI DOKUMENTI")
        j = 1
        While rs.EOF = False
            If SemaIma(rs.Fields(1).Value) = 1 Then
                ComboA3.Items.Add(rs.Fields(3).Value)
                OpisAG2(j) = rs.Fields(4).Value
                TipDokAG2(j) = rs.Fields(1).Value
                j = j + 1
            End If
            rs.MoveNext()
        End While
        If ComboA3.Items.Count > 1 Then ComboA3.Visible = True Else ComboA3.Visible = False
        ComboA1.SelectedIndex = 0
        ComboA2.SelectedIndex = 0
        ComboA3.SelectedIndex = 0
        db.Close()
    End Sub
    ''' <summary>
    ''' Places ComboBox11 over columns 5 and 6 of DataGridView2, using the same visible-width sum as
    ''' PozicijaKomba10 over columns 0–4. Its items are not reloaded here; they come from
    ''' LoadVrstaDok.
    ''' </summary>
    Private Sub PozicijaKomba11()
        Dim Udaljenost As Integer = DataGridView2.RowHeadersWidth
        For i = 0 To 4
            If DataGridView2.Columns(i).Visible = True Then
                Udaljenost = Udaljenost + DataGridView2.Columns(i).Width
            End If
        Next i
        ComboBox11.Location = DataGridView2.Location
        ComboBox11.Top = DataGridView2.Top + DataGridView2.ColumnHeadersHeight - ComboBox11.Height
        ComboBox11.Left = DataGridView2.Left + Udaljenost
        ComboBox11.Width = DataGridView2.Columns(5).Width + DataGridView2.Columns(6).Width
        ComboBox11.Visible = True
    End Sub

End Class
