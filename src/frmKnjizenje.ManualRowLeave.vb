' Fills in and checks the rows of a manual posting grid, DataGridView4, each time the user leaves
' a row, and keeps the grid's column totals on screen. The RowLeave event enters through a wrapper
' that uses RowLeaveTraje so that only one call runs at a time. The wrapper calls the main
' handler, which ends by calling ZBIRRUCNO to total the grid. The handler takes its accounts,
' partner code and entity from ModQUAVIRIA and its document kind from DOKVRSTA, and chooses
' between a short path and a full path from KONTIRANJE_ZAVRSENO and GrupaDOK. Besides the row
' being left, it writes to fixed rows: row 0 columns 3 and 4 take a PDV amount, and row 1 takes a
' PDV account.
Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only here. When ModQUAVIRIA.KONTIRANJE is also 1, a value of 1 sends RowLeave down the
    ''' short path, which only places the cursor, fills the PDV amount in row 0 and recomputes the
    ''' totals.
    ''' </summary>
    Dim KONTIRANJE_ZAVRSENO As Integer
    ''' <summary>
    ''' Written into column 8 of the row being filled. On the GrupaDOK 2 path it is not written when
    ''' Combo3 selects the user-written description.
    ''' </summary>
    Dim DOKVRSTA As String
    ''' <summary>
    ''' True while the handler is running. It is checked at entry, so a RowLeave raised by the
    ''' handler's own CurrentCell changes returns at once.
    ''' </summary>
    Dim RowLeaveTraje As Boolean
    ' Mono's grid raises RowLeave again for a current cell set inside it, where Windows' refuses to
    ' set it there: the handler runs once.
    Private Sub DataGridView4_RowLeaveJednom(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.RowLeave
        ' A nested call returns here without touching the flag, so only the outer call clears it.
        If RowLeaveTraje Then Exit Sub
        RowLeaveTraje = True
        Try
            DataGridView4_RowLeave(sender, e)
        Finally
            ' Cleared in Finally so that an exception in the handler does not leave the flag set,
            ' which would make every later RowLeave exit at the first line.
            RowLeaveTraje = False
        End Try
    End Sub
    ''' <summary>
    ''' Decides what to do from state outside the row: Panel2 visibility, ProcesNew, the KONTIRANJE
    ''' flags and GrupaDOK. Reads of the left row mostly use e.RowIndex, while account replacement
    ''' and cursor moves use CurrentRow, and PDV amounts always go to row 0 columns 3 and 4.
    ''' </summary>
    Private Sub DataGridView4_RowLeave(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
        If Panel2.Visible = False Then Exit Sub
        If ProcesNew = 1 Then Exit Sub
        ' With VB's late-bound comparison, a cell holding Nothing also equals "", so a current row
        ' with no account value of either kind stops here.
        If (DataGridView4.CurrentRow.Cells(0).Value = "") = True Then Exit Sub
        If ModQUAVIRIA.KONTIRANJE = 1 And KONTIRANJE_ZAVRSENO = 1 Then
            ' The cursor goes to column 1 when StranaPr returns True for RowIndeksRK + 1, and to
            ' column 2 otherwise.
            If StranaPr(RowIndeksRK + 1) Then DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1) Else DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(2)
            If DataGridView4.CurrentRow.Cells(0).Value = ModQUAVIRIA.KONTO_PDV_ULAZNI Then
                ' NotifyCurrentCellDirty(True) followed by EndEdit commits the value still being
                ' edited before row 0 is written; the False call then clears the dirty mark.
                DataGridView4.NotifyCurrentCellDirty(True)
                DataGridView4.EndEdit()
                DataGridView4.NotifyCurrentCellDirty(False)
                ' On this path row 0 column 3 is always overwritten, taking column 1 of row
                ' RowIndeksRK. For example, "250" becomes "250.00" under a culture whose decimal
                ' separator is a period, and column 4 becomes 0.00.
                DataGridView4.Rows(0).Cells(3).Value = Format(CDec(DataGridView4.Rows(RowIndeksRK).Cells(1).Value), "0.00")
                DataGridView4.Rows(0).Cells(4).Value = Format(0, "0.00")
            End If
            ' Same as the input PDV case above, but copies column 2 of row RowIndeksRK.
            If DataGridView4.CurrentRow.Cells(0).Value.ToString = ModQUAVIRIA.KONTO_PDV_IZLAZNI Then
                DataGridView4.NotifyCurrentCellDirty(True)
                DataGridView4.EndEdit()
                DataGridView4.NotifyCurrentCellDirty(False)
                DataGridView4.Rows(0).Cells(3).Value = Format(CDec(DataGridView4.Rows(RowIndeksRK).Cells(2).Value), "0.00")
                DataGridView4.Rows(0).Cells(4).Value = Format(0, "0.00")
            End If
            ' Totals are recomputed after the row 0 writes so the labels reflect them.
            ZBIRRUCNO()
        Else
            Dim RowDG As Integer
            ' RowDG is the row being left. The rest of this branch treats it as the row
            ' just entered, while the current row is used for the writes to row 0.
            RowDG = e.RowIndex
            ' Each empty cell in columns 1 to 5 of the left row becomes a formatted zero, so later
            ' CDec calls get a number instead of an empty string, which CDec cannot convert. A row
            ' with no account is left as it is.
            For i = 1 To 5
                ' On Error Resume Next covers only this loop; normal error handling is restored
                ' right after it.
                On Error Resume Next
                If DataGridView4.Rows(RowDG).Cells(0).Value = "" Then Exit For
                If DataGridView4.Rows(RowDG).Cells(i).Value = "" Then DataGridView4.Rows(RowDG).Cells(i).Value = Format(0, "0.00")
            Next
            On Error GoTo 0
            ' KONTO_FIN stays empty unless PARTNER_ENTITET matches one of four exact strings; an
            ' empty value means the row's own account is kept.
            Dim KONTO_FIN As String
            KONTO_FIN = ""
            If GrupaDOK <> 2 Then
                ' Only when RowIndeksRK is 0 does the left row get the partner code in column 6.
                ' In that case a partner or cash account also gets TIP_DOK_UINO in column 7, and
                ' any other account gets "0".
                If RowIndeksRK = 0 Then
                    DataGridView4.Rows(RowDG).Cells(6).Value = ModQUAVIRIA.PARTNER_SIFRA
                    If DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI _
                        Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_FBIH _
                        Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_BD _
                        Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_IZVOZ _
                        Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI _
                        Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_FBIH _
                        Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_BD _
                        Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_UVOZ _
                        Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_BLAGAJNA Then
                        DataGridView4.Rows(RowDG).Cells(7).Value = ModQUAVIRIA.TIP_DOK_UINO
                    Else
                        DataGridView4.Rows(RowDG).Cells(7).Value = "0"
                    End If
                Else
                    DataGridView4.Rows(RowDG).Cells(6).Value = "0"
                End If
                ' On this path, every row with an account gets the document kind in column 8 and
                ' the TextBox20 text in column 9.
                DataGridView4.Rows(RowDG).Cells(8).Value = DOKVRSTA
                DataGridView4.Rows(RowDG).Cells(9).Value = TextBox20.Text
                ' GrupaDOK 0 maps the entity to one of four DOBAVLJACI accounts, and GrupaDOK 1
                ' maps it to the matching KUPCI account. For example, GrupaDOK 1 with "Federacija
                ' BIH" gives KONTO_KUPCI_FBIH, while an unmatched entity leaves KONTO_FIN empty.
                If GrupaDOK = 0 Then
                    If ModQUAVIRIA.PARTNER_ENTITET = "Republika Srpska" Then KONTO_FIN = ModQUAVIRIA.KONTO_DOBAVLJACI
                    If ModQUAVIRIA.PARTNER_ENTITET = "Federacija BIH" Then KONTO_FIN = ModQUAVIRIA.KONTO_DOBAVLJACI_FBIH
                    If ModQUAVIRIA.PARTNER_ENTITET = "Brcko Distrikt" Then KONTO_FIN = ModQUAVIRIA.KONTO_DOBAVLJACI_BD
                    If ModQUAVIRIA.PARTNER_ENTITET = "OSTALO" Then KONTO_FIN = ModQUAVIRIA.KONTO_DOBAVLJACI_UVOZ
                End If
                If GrupaDOK = 1 Then
                    If ModQUAVIRIA.PARTNER_ENTITET = "Republika Srpska" Then KONTO_FIN = ModQUAVIRIA.KONTO_KUPCI
                    If ModQUAVIRIA.PARTNER_ENTITET = "Federacija BIH" Then KONTO_FIN = ModQUAVIRIA.KONTO_KUPCI_FBIH
                    If ModQUAVIRIA.PARTNER_ENTITET = "Brcko Distrikt" Then KONTO_FIN = ModQUAVIRIA.KONTO_KUPCI_BD
                    If ModQUAVIRIA.PARTNER_ENTITET = "OSTALO" Then KONTO_FIN = ModQUAVIRIA.KONTO_KUPCI_IZVOZ
                End If
                ' Only when leaving row 0 are the current row's account and its name in column 10
                ' replaced by the entity account; NazivKonta supplies the name so that columns 0
                ' and 10 stay in step.
                If e.RowIndex = 0 Then
                    If KONTO_FIN <> "" Then
                        DataGridView4.CurrentRow.Cells(0).Value = KONTO_FIN
                        DataGridView4.CurrentRow.Cells(10).Value = NazivKonta(KONTO_FIN)
                    End If
                End If
                ' Unlike the short path, row 0 column 3 is filled only while it is still zero, so
                ' an amount already there survives. The source is column 1 of the left row, and
                ' the cursor then returns to column 0.
                If DataGridView4.CurrentRow.Cells(0).Value.ToString = ModQUAVIRIA.KONTO_PDV_ULAZNI = True Then
                    If CDec(DataGridView4.Rows(0).Cells(3).Value) = 0 Then
                        DataGridView4.NotifyCurrentCellDirty(True)
                        DataGridView4.EndEdit()
                        DataGridView4.NotifyCurrentCellDirty(False)
                        DataGridView4.Rows(0).Cells(3).Value = Format(CDec(DataGridView4.Rows(RowDG).Cells(1).Value), "0.00")
                        DataGridView4.Rows(0).Cells(4).Value = Format(0, "0.00")
                    End If
                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(0)
                End If
                ' Same as the input PDV case, but the amount comes from column 2 of the left row.
                If DataGridView4.CurrentRow.Cells(0).Value.ToString = ModQUAVIRIA.KONTO_PDV_IZLAZNI = True Then
                    If CDec(DataGridView4.Rows(0).Cells(3).Value) = 0 Then
                        DataGridView4.NotifyCurrentCellDirty(True)
                        DataGridView4.EndEdit()
                        DataGridView4.NotifyCurrentCellDirty(False)
                        DataGridView4.Rows(0).Cells(3).Value = Format(CDec(DataGridView4.Rows(RowDG).Cells(2).Value), "0.00")
                        DataGridView4.Rows(0).Cells(4).Value = Format(0, "0.00")
                    End If
                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(0)
                End If
                ' The cursor ends on a column chosen by the left row's account. A supplier account
                ' puts input PDV in row 1 and moves the cursor to column 1. Any other account
                ' moves it to column 0, unless the customer or cash check below puts output PDV in
                ' row 1 and moves it to column 2. For example, leaving a row with KONTO_KUPCI_BD
                ' ends on column 2.
                If DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI _
                       Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_FBIH _
                       Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_BD _
                       Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_UVOZ Then
                    DataGridView4.Rows(1).Cells(0).Value = ModQUAVIRIA.KONTO_PDV_ULAZNI
                    DataGridView4.Rows(1).Cells(10).Value = NazivKonta(ModQUAVIRIA.KONTO_PDV_ULAZNI)
                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(1) '--11.04.2021.
                Else
                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(0) '--11.04.2021.
                End If
                If DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI _
                  Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_FBIH _
                  Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_BD _
                  Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_IZVOZ _
                  Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_BLAGAJNA Then
                    DataGridView4.Rows(1).Cells(0).Value = ModQUAVIRIA.KONTO_PDV_IZLAZNI
                    DataGridView4.Rows(1).Cells(10).Value = NazivKonta(ModQUAVIRIA.KONTO_PDV_IZLAZNI)
                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(2) '--11.04.2021.
                End If
            End If

            If GrupaDOK = 2 Then
                ' Leaving a row without an account moves focus to Button17 and returns before
                ' KONTO_PR is cleared and before ZBIRRUCNO runs, so the totals keep their previous
                ' values.
                If DataGridView4.Rows(RowDG).Cells(0).Value = "" Then
                    Button17.Focus() : Exit Sub
                Else
                    ' A row without a partner code in column 6 keeps its account and goes straight
                    ' to the shared steps below.
                    If DataGridView4.Rows(RowDG).Cells(6).Value = "" Then
                    Else
                        ' For a partner or cash account, the current row's account is replaced
                        ' with the entity-matching account of the same family, and column 6 takes
                        ' PARTNER_SIFRA; any other account sets column 6 to "0". KONTO_BLAGAJNA
                        ' matches neither inner family, so KONTO_FIN stays empty and the cash
                        ' account remains.
                        If DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI _
                             Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_FBIH _
                             Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_BD _
                             Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_UVOZ _
                             Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI _
                             Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_FBIH _
                             Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_BD _
                             Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_IZVOZ _
                             Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_BLAGAJNA Then
                            If DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI _
                              Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_FBIH _
                              Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_BD _
                              Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_DOBAVLJACI_UVOZ Then
                                If ModQUAVIRIA.PARTNER_ENTITET = "Republika Srpska" Then KONTO_FIN = ModQUAVIRIA.KONTO_DOBAVLJACI
                                If ModQUAVIRIA.PARTNER_ENTITET = "Federacija BIH" Then KONTO_FIN = ModQUAVIRIA.KONTO_DOBAVLJACI_FBIH
                                If ModQUAVIRIA.PARTNER_ENTITET = "Brcko Distrikt" Then KONTO_FIN = ModQUAVIRIA.KONTO_DOBAVLJACI_BD
                                If ModQUAVIRIA.PARTNER_ENTITET = "OSTALO" Then KONTO_FIN = ModQUAVIRIA.KONTO_DOBAVLJACI_UVOZ
                                If KONTO_FIN <> "" Then
                                    DataGridView4.CurrentRow.Cells(0).Value = KONTO_FIN
                                    DataGridView4.CurrentRow.Cells(10).Value = NazivKonta(KONTO_FIN)  ' usaglašavanje sa kolonom 0
                                End If
                            End If
                            If DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI _
                                Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_FBIH _
                                Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_BD _
                                Or DataGridView4.Rows(RowDG).Cells(0).Value = ModQUAVIRIA.KONTO_KUPCI_IZVOZ Then
                                If ModQUAVIRIA.PARTNER_ENTITET = "Republika Srpska" Then KONTO_FIN = ModQUAVIRIA.KONTO_KUPCI
                                If ModQUAVIRIA.PARTNER_ENTITET = "Federacija BIH" Then KONTO_FIN = ModQUAVIRIA.KONTO_KUPCI_FBIH
                                If ModQUAVIRIA.PARTNER_ENTITET = "Brcko Distrikt" Then KONTO_FIN = ModQUAVIRIA.KONTO_KUPCI_BD
                                If ModQUAVIRIA.PARTNER_ENTITET = "OSTALO" Then KONTO_FIN = ModQUAVIRIA.KONTO_KUPCI_IZVOZ
                            End If
                            ' For supplier rows this repeats the write made above with the same
                            ' value; for customer rows it is the only write.
                            If KONTO_FIN <> "" Then
                                DataGridView4.CurrentRow.Cells(0).Value = KONTO_FIN
                                DataGridView4.CurrentRow.Cells(10).Value = NazivKonta(KONTO_FIN)  ' usaglašavanje sa kolonom 0
                            End If
                            DataGridView4.CurrentRow.Cells(6).Value = ModQUAVIRIA.PARTNER_SIFRA
                        Else
                            DataGridView4.CurrentRow.Cells(6).Value = "0"
                        End If
                    End If
                End If
5000:
                ' Runs for every GrupaDOK 2 row that has an account: column 7 is reset to "0", and
                ' column 8 is kept as typed when Combo3 shows the user-description choice.
                DataGridView4.CurrentRow.Cells(7).Value = "0"
                If Combo3.Text = "KORISNIČKI OPIS KNJIŽENJA" Then
                    'nista
                Else
                    DataGridView4.CurrentRow.Cells(8).Value = DOKVRSTA
                End If
                DataGridView4.CurrentRow.Cells(9).Value = TextBox20.Text
                ' The edit is committed and the cursor returned to column 0 only when the current
                ' row has an account.
                If DataGridView4.CurrentRow.Cells(0).Value = "" Then
                Else
                    DataGridView4.NotifyCurrentCellDirty(True)
                    DataGridView4.EndEdit()
                    DataGridView4.NotifyCurrentCellDirty(False)
                    DataGridView4.CurrentCell = DataGridView4.CurrentRow.Cells(0)
                End If
            End If

            ' KONTO_PR is reset on each pass through this branch that gets this far.
            KONTO_FIN = ""
            KONTO_PR = ""
            ZBIRRUCNO()
        End If
    End Sub
    ''' <summary>
    ''' Rewrites columns 1 to 5 of every row to use ModQUAVIRIA.DECIMAL_SEPARATOR, then sums columns
    ''' 1 and 2 over all rows. It shows both totals, their difference, and colours that mark whether
    ''' they balance.
    ''' </summary>
    Private Sub ZBIRRUCNO()
        Dim DUGBROJ As Decimal
        Dim POTBROJ As Decimal
        DUGBROJ = 0
        POTBROJ = 0
        For i = 0 To DataGridView4.Rows.Count - 1
            ' Both commas and periods become the configured separator, so amounts typed either way
            ' are read alike. For example, "12,5" becomes "12.5" when the separator is a period.
            DataGridView4.Rows(i).Cells(1).Value = Replace(DataGridView4.Rows(i).Cells(1).Value, ",", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(1).Value = Replace(DataGridView4.Rows(i).Cells(1).Value, ".", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(2).Value = Replace(DataGridView4.Rows(i).Cells(2).Value, ",", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(2).Value = Replace(DataGridView4.Rows(i).Cells(2).Value, ".", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(3).Value = Replace(DataGridView4.Rows(i).Cells(3).Value, ",", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(3).Value = Replace(DataGridView4.Rows(i).Cells(3).Value, ".", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(4).Value = Replace(DataGridView4.Rows(i).Cells(4).Value, ",", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(4).Value = Replace(DataGridView4.Rows(i).Cells(4).Value, ".", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(5).Value = Replace(DataGridView4.Rows(i).Cells(5).Value, ",", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DataGridView4.Rows(i).Cells(5).Value = Replace(DataGridView4.Rows(i).Cells(5).Value, ".", ModQUAVIRIA.DECIMAL_SEPARATOR)
            DUGBROJ = DUGBROJ + CDec(DataGridView4.Rows(i).Cells(1).Value)
            POTBROJ = POTBROJ + CDec(DataGridView4.Rows(i).Cells(2).Value)
        Next
        Label18.Text = Format(DUGBROJ, "0.00")
        Label19.Text = Format(POTBROJ, "0.00")
        ' Only an exact zero difference colours GroupBox3 and Label56 light green; any other
        ' difference colours them orange.
        If DUGBROJ - POTBROJ = 0 Then
            GroupBox3.BackColor = Color.FromArgb(192, 255, 192)
            Label56.BackColor = Color.FromArgb(192, 255, 192)
        Else
            GroupBox3.BackColor = Color.FromArgb(226, 122, 46)
            Label56.BackColor = Color.FromArgb(226, 122, 46)
        End If
        ' The difference is recomputed from the label text rather than from the Decimal totals.
        ' For example, totals of 100.00 and 80.00 give 20.00.
        Label39.Text = Format(CDec(Label18.Text) - CDec(Label19.Text), "0.00")
        Label56.Text = Format(CDec(Label18.Text) - CDec(Label19.Text), "0.00")
        ' A nonzero difference turns Label39 and Label56 pink with black text, and a zero
        ' difference turns them dark green with white text. This replaces the colour Label56 was
        ' given above, so Label56's final colour is set here.
        If CDec(Label39.Text) <> 0 Then
            Label39.BackColor = Color.FromArgb(255, 128, 128)
            Label39.ForeColor = Color.Black
            Label56.BackColor = Color.FromArgb(255, 128, 128)
            Label56.ForeColor = Color.Black
        Else
            Label39.BackColor = Color.FromArgb(126, 164, 123)
            Label39.ForeColor = Color.White
            Label56.BackColor = Color.FromArgb(126, 164, 123)
            Label56.ForeColor = Color.White
        End If
    End Sub
End Class
