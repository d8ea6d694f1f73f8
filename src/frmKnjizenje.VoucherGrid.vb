' Totals the journal grid (DataGridView2), looks up partners in an Access database through DAO,
' suggests ledger accounts, and keeps the per-company, per-year temporary journal table "dnevnik"
' in step with grid edits. Cell edits clear the saved flags, re-total the debit and credit columns
' and write date columns straight to the table. Button15 then copies each row with an id into that
' table, marks the voucher as temporarily saved and goes on to Button3_Click unless the user
' answers No. NadjiPartnera fills module-level partner values (PARTNER_TIP, PARTNER_ENTITET and
' others), and PredloziKonto reads those values when choosing an account.
Imports DAO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports System.IO.Compression

Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums columns 19 and 20 of DataGridView2 into Label18 and Label19. Before each addition it
    ''' turns both comma and period into DECIMAL_SEPARATOR so that CDec parses either form: "12,50"
    ''' plus "3.25" gives 15.75. Under On Error Resume Next, a cell that CDec cannot convert makes
    ''' its addition statement be skipped, so that row adds nothing to the total.
    ''' </summary>
    Private Sub ZBIRDATAGRID()
        On Error Resume Next
        Dim ID As Decimal = 0
        Dim DI As Decimal = 0
        For i As Integer = 0 To DataGridView2.Rows.Count - 1
            DataGridView2.Rows(i).Cells(19).Value = Replace(DataGridView2.Rows(i).Cells(19).Value, ",", DECIMAL_SEPARATOR)
            DataGridView2.Rows(i).Cells(19).Value = Replace(DataGridView2.Rows(i).Cells(19).Value, ".", DECIMAL_SEPARATOR)
            DataGridView2.Rows(i).Cells(20).Value = Replace(DataGridView2.Rows(i).Cells(20).Value, ",", DECIMAL_SEPARATOR)
            DataGridView2.Rows(i).Cells(20).Value = Replace(DataGridView2.Rows(i).Cells(20).Value, ".", DECIMAL_SEPARATOR)
            ID = CDec(ID) + CDec(DataGridView2.Rows(i).Cells(19).Value)
            DI = CDec(DI) + CDec(DataGridView2.Rows(i).Cells(20).Value)
        Next
        Label18.Text = Format(ID, "0.00")
        Label19.Text = Format(DI, "0.00")
        ' The group box gets one colour when debits equal credits exactly and another colour
        ' otherwise.
        If CDec(ID) - CDec(DI) = 0 Then
            GroupBox3.BackColor = Color.FromArgb(192, 255, 192)
        Else
            GroupBox3.BackColor = Color.FromArgb(226, 122, 46)
        End If
        ' The difference is taken from the label texts, which are already rounded to two decimals.
        ' For example, 100.00 and 99.50 give 0.50, and Label39 shows the warning colours.
        Label39.Text = Format(CDec(Label18.Text) - CDec(Label19.Text), "0.00")

        If CDec(Label39.Text) <> 0 Then
            Label39.BackColor = Color.FromArgb(255, 128, 128)
            Label39.ForeColor = Color.Black
        Else
            Label39.BackColor = Color.FromArgb(126, 164, 123)
            Label39.ForeColor = Color.White
        End If
    End Sub


    ''' <summary>
    ''' Finds a partner by code in PARTNERI_A, with single quotes doubled inside the SQL literal.
    ''' The result goes into the PARTNER_ globals and the visible fields. ProcesNew is set back to 0
    ''' on each return path.
    ''' </summary>
    Private Sub NadjiPartnera(ByVal Sifra As String)
        Dim DBE As New DBEngine
        Dim DB As DAO.Database = DBE.OpenDatabase(PARTNERI_A)
        Dim Query As String
        Dim rsLoc As Recordset
        Query = "SELECT * FROM partneri WHERE sifra= '" & Replace(Sifra, "'", "''") & "'"
        rsLoc = DB.OpenRecordset(Query)

        ' If no row matches, group 2 with Panel2 shown returns quietly to DataGridView4. In every
        ' other case a message is shown, and focus goes to Timer4 or to TextBox15 depending on
        ' RUCNO_KNJIZENJE.
        If rsLoc.RecordCount = 0 Then
            rsLoc.Close()
            DB.Close()
            If GrupaDOK = 2 And Panel2.Visible Then
                DataGridView4.Focus()
                ProcesNew = 0
                Exit Sub
            End If
            MsgBox("Ne postoji partner sa takvom sifrom")
            If RUCNO_KNJIZENJE = 0 Then
                Timer4.Enabled = True
            Else
                TextBox15.Focus()
            End If
            ProcesNew = 0
            Exit Sub
        Else
            If rsLoc.RecordCount > 0 Then
                ' Fields are read by position (1, 2, 5, 8, 6, 9, 10), so the column order of the
                ' partneri table must stay as it is.
                PARTNER_SIFRA = rsLoc.Fields(1).Value
                PARTNER_NAZIV = rsLoc.Fields(2).Value
                PARTNER_MJESTO = rsLoc.Fields(5).Value
                PARTNER_TIP = rsLoc.Fields(8).Value
                PARTNER_ENTITET = rsLoc.Fields(6).Value

                PARTNER_JIB = rsLoc.Fields(9).Value
                PARTNER_PDV = rsLoc.Fields(10).Value

                If SAKRITI_PARTNERE = 1 And GrupaDOK = 2 Then
                    DataGridView4.CurrentRow.Cells(6).Value = PARTNER_SIFRA
                End If

                If RUCNO_KNJIZENJE = 0 Then
                    TextBox7.Text = PARTNER_NAZIV
                    Label59.Text = PARTNER_MJESTO
                    Label60.Text = PARTNER_ENTITET
                    ' Both combo boxes go to index 3 when the partner type starts with "5" and to
                    ' index 0 otherwise.
                    If Strings.Left(PARTNER_TIP, 1) = "5" Then
                        ComboBox2.SelectedIndex = 3
                        ComboBox3.SelectedIndex = 3
                    Else
                        ComboBox2.SelectedIndex = 0
                        ComboBox3.SelectedIndex = 0
                    End If

                    If TextBox10.Visible Then
                        TextBox10.Focus()
                    End If
                Else

                    TextBox16.Text = PARTNER_NAZIV
                    TextBox17.Text = PARTNER_MJESTO
                    TextBox18.Text = PARTNER_ENTITET
                    TextBox14.Text = PARTNER_TIP
                    DataGridView4.Focus()

                    ' With KONTIRANJE 0, column 0 receives the customer account for group 1 or the
                    ' supplier account for group 0. The export or import variant is used when the
                    ' type starts with "5". The cursor then moves to column 1 for customers or
                    ' column 2 for suppliers.
                    If KONTIRANJE = 0 Then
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
            End If

            PARTNER_PR = ""
            If Panel2.Visible Then
                TextBox15.Text = PARTNER_SIFRA
            End If
            DataGridPart.Visible = False

            ' With KONTIRANJE 1, LoadKontoPr fills the accounts for TIPDOK. StranaPr(0) then
            ' decides whether row 0 starts in column 1 (True) or column 2.
            If KONTIRANJE = 1 And Panel2.Visible = True Then

                LoadKontoPr(TIPDOK)
                If StranaPr(0) = True Then
                    DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(1)
                Else
                    DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(2)
                End If
            End If

        End If

        rsLoc.Close()
        DB.Close()
        ProcesNew = 0


    End Sub

    ''' <summary>
    ''' Group 2 always uses "0". Other groups take the first two characters of the combo text, so
    ''' "01 …" gives "01". A nonzero PromjenaIndexaComba suppresses the focus move.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged

        If GrupaDOK = 2 Then
            TIP_DOK_UINO = "0"
        Else
            TIP_DOK_UINO = Strings.Left(ComboBox7.Text, 2)

            If PromjenaIndexaComba = 0 Then

                TextBox15.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores each DataGridView4 column width in quaviria.ini under KNJIZENJEDATAGRID4. Str puts a
    ''' leading space before non-negative numbers, so the keys are " 0", " 1" and so on, and any
    ''' code reading them back must use the same keys.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim myIniFile As New IniFile(appPath & "\quaviria.ini")

        For Kol As Integer = 0 To DataGridView4.Columns.Count - 1
            myIniFile.PutINISetting("KNJIZENJEDATAGRID4", Str(Kol), DataGridView4.Columns(Kol).Width)
        Next

        ZBIR()

        Panel2.Visible = False


    End Sub

    Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs)


    End Sub

    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs)

    End Sub

    Private Sub datagridview4_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellContentClick

    End Sub

    Private Sub Panel1_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub DataGridView1_GotFocus(sender As Object, e As EventArgs) Handles DataGridView1.GotFocus

    End Sub

    Private Sub datagridview4_GotFocus(sender As Object, e As EventArgs) Handles DataGridView4.GotFocus


    End Sub

    ''' <summary>
    ''' Opens the partner form owned by frmMain with UREDJIVANJE_PART 0. Button21 does exactly the
    ''' same.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click


        UREDJIVANJE_PART = 0
        frmDodajPartnera.Show(frmMain)

    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click


        UREDJIVANJE_PART = 0
        frmDodajPartnera.Show(frmMain)

    End Sub

    Private Sub DataGridView1_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowLeave
        Dim j As Integer
        On Error Resume Next
        For j = 1 To DataGridView1.Columns.Count - 1
            ' e.RowIndex is the row being left; the new-row placeholder is not touched.
            ' Empty cells after column 0 become "0.00".
            If Not DataGridView1.Rows(e.RowIndex).IsNewRow AndAlso DataGridView1.Rows(e.RowIndex).Cells(j).Value = "" Then DataGridView1.Rows(e.RowIndex).Cells(j).Value = Format(0, "0.00")
        Next
        ' After the empty cells are filled, the current cell returns to column 0 of the current
        ' row.
        DataGridView1.CurrentCell = DataGridView1.CurrentRow.Cells(0)

    End Sub

    ''' <summary>
    ''' Only the exact text "0" clears and hides DataGridView1. Any other text leaves it unchanged.
    ''' </summary>
    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        If TextBox12.Text = "0" Then

            DataGridView1.Rows.Clear()
            DataGridView1.Visible = False
        End If


    End Sub

    Private Sub TextBox18_TextChanged(sender As Object, e As EventArgs) Handles TextBox18.TextChanged

    End Sub

    Private Sub Label38_Click(sender As Object, e As EventArgs) Handles Label38.Click

    End Sub

    Private Sub TextBox14_TextChanged_1(sender As Object, e As EventArgs) Handles TextBox14.TextChanged

    End Sub

    ''' <summary>
    ''' Writes a suggested account into column 18 of the current row. The first character of TIPDOK
    ''' selects suppliers ("0") or customers ("1"). The partner type "5 - Firma stranac" selects the
    ''' import or export account, and otherwise PARTNER_ENTITET selects the account variant for that
    ''' entity. An entity that matches none of the three strings leaves column 18 unchanged. Nothing
    ''' happens while CheckBox3 is checked.
    ''' </summary>
    Private Sub PredloziKonto()
        If CheckBox3.Checked Then
            Exit Sub
        End If

        ' TIPDOK is reread from column 5 only when both panels are hidden. Otherwise the value set
        ' earlier is kept.
        If Panel1.Visible = False And Panel2.Visible = False Then

            TIPDOK = DataGridView2.CurrentRow.Cells(5).Value.ToString
        End If

        If Strings.Left(TIPDOK, 1) = "0" Then
            If PARTNER_TIP = "5 - Firma stranac" Then
                DataGridView2.CurrentRow.Cells(18).Value = KONTO_DOBAVLJACI_UVOZ

            Else
                If PARTNER_ENTITET = "Republika Srpska" Then
                    DataGridView2.CurrentRow.Cells(18).Value = KONTO_DOBAVLJACI
                End If
                If PARTNER_ENTITET = "Federacija BIH" Then
                    DataGridView2.CurrentRow.Cells(18).Value = KONTO_DOBAVLJACI_FBIH
                End If
                If PARTNER_ENTITET = "Brcko Distrikt" Then DataGridView2.CurrentRow.Cells(18).Value = KONTO_DOBAVLJACI_BD
            End If
        End If

        If Strings.Left(TIPDOK, 1) = "1" Then
            If PARTNER_TIP = "5 - Firma stranac" Then
                DataGridView2.CurrentRow.Cells(18).Value = KONTO_KUPCI_IZVOZ

            Else
                If PARTNER_ENTITET = "Republika Srpska" Then
                    DataGridView2.CurrentRow.Cells(18).Value = KONTO_KUPCI
                End If
                If PARTNER_ENTITET = "Federacija BIH" Then
                    DataGridView2.CurrentRow.Cells(18).Value = KONTO_KUPCI_FBIH
                End If
                If PARTNER_ENTITET = "Brcko Distrikt" Then DataGridView2.CurrentRow.Cells(18).Value = KONTO_KUPCI_BD
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every edit marks the voucher as unsaved. ColIndex, not e.ColumnIndex, chooses the lookup
    ''' branches below, while e.ColumnIndex chooses which date column is written to the database.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit

        PrivremenoSpremljeno = 0
        LabelStatus.BackColor = Color.FromArgb(255, 128, 128)
        LabelStatus.Text = "NALOG JE U PROCESU OBRADE - NIJE SPREMLJEN"

        On Error Resume Next
        ' When a column 5 edit leaves column 25 empty, the handler selects the ComboBox11 item
        ' whose first two characters equal the new column 5 value.
        If ColIndex = 5 And DataGridView2.CurrentRow.Cells(25).Value.ToString = "" Then  'OSNOV
            For i = 0 To ComboBox11.Items.Count
                If Strings.Left(ComboBox11.Items(i), 2) = DataGridView2.CurrentRow.Cells(5).Value Then
                    ComboBox11.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        If ColIndex = 18 Then  'konto dobavljac

            ' If the account search shows exactly one match, its code and name go into columns 18
            ' and 26 and the handler returns at once. That edit therefore skips re-totalling,
            ' skips the database writes and does not enable Button15.
            If DataGridKonto.Visible = True Then
                If DataGridKonto.Rows.Count = 1 Then
                    DataGridView2.CurrentRow.Cells(18).Value = DataGridKonto.CurrentRow.Cells(0).Value '18
                    DataGridView2.CurrentRow.Cells(26).Value = DataGridKonto.CurrentRow.Cells(1).Value '26
                    DataGridKonto.Visible = False
                    KONTO_PR = ""


                    Exit Sub
                End If
            End If

        End If

        If ColIndex = 8 Or ColIndex = 9 Then

            ' A single remaining partner match is applied through PromijeniPartnera, using the
            ' code from that match's column 2.
            If DataGridPart.Rows.Count = 1 Then
                PromijeniPartnera(DataGridPart.Rows(0).Cells(2).Value.ToString)

            End If
        End If


        On Error Resume Next

        Spremljeno = 0
        'DAO ovo je samo update grida tmp baze
        If DataGridView2.CurrentCell.ColumnIndex = 19 Or DataGridView2.CurrentCell.ColumnIndex = 20 Then
            ' Only debit and credit edits (columns 19 and 20) change the totals, so only they
            ' trigger a re-total.
            ZBIRDATAGRID()
        End If

        Dim DBE As New DBEngine
        ' The temporary database file name is the firm code, an underscore, the business year and
        ' then "_knjizenjaTMP.mdb", inside appPath.
        Dim DB As DAO.Database = DBE.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' Columns 15, 16, 17 and 38 are written to dnevnik immediately, keyed by the id in column
        ' 0. Appending "" turns a Nothing cell into an empty string before the quotes are doubled.
        If e.ColumnIndex = 15 Then

            DB.Execute("update dnevnik set datumknjizenja = '" & Replace(DataGridView2.CurrentRow.Cells(15).Value & "", "'", "''") & "' where id = " & CLng(DataGridView2.CurrentRow.Cells(0).Value))
        End If

        If e.ColumnIndex = 38 Then

            DB.Execute("update dnevnik set epdvporeski = '" & Replace(DataGridView2.CurrentRow.Cells(38).Value & "", "'", "''") & "' where id = " & CLng(DataGridView2.CurrentRow.Cells(0).Value))
        End If

        If e.ColumnIndex = 16 Then

            DB.Execute("update dnevnik set datumdokumenta = '" & Replace(DataGridView2.CurrentRow.Cells(16).Value & "", "'", "''") & "' where id = " & CLng(DataGridView2.CurrentRow.Cells(0).Value))
        End If

        If e.ColumnIndex = 17 Then

            DB.Execute("update dnevnik set datumprijema = '" & Replace(DataGridView2.CurrentRow.Cells(17).Value & "", "'", "''") & "' where id = " & CLng(DataGridView2.CurrentRow.Cells(0).Value))
        End If

        DB.Close()
        Button15.Enabled = True
    End Sub

    Private Sub DataGridView2_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged

    End Sub

    ''' <summary>
    ''' Records the index of the row being left. It then marks the current cell dirty and ends the
    ''' edit, so the value just typed is committed before the totals are recomputed.
    ''' </summary>
    Private Sub DataGridView2_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.RowLeave


        RowIndexA = e.RowIndex
        DataGridView2.NotifyCurrentCellDirty(True)
        DataGridView2.EndEdit()
        DataGridView2.NotifyCurrentCellDirty(False)


        ZBIRDATAGRID()

    End Sub


    ''' <summary>
    ''' Marks the voucher as temporarily saved and copies the grid into dnevnik. In NacinKnjizenja 1
    ''' mode, rows first lose empty account rows, get "0" in empty columns 0 and 7, and are stamped
    ''' with Label3.Text, the firm, the unit (the firm when PJ_SIFRA is empty) and the year in
    ''' columns 1 to 4.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Dim i As Integer

        Spremljeno = 1
        PrivremenoSpremljeno = 1

        LabelStatus.BackColor = Color.FromArgb(255, 255, 192)
        LabelStatus.Text = "NALOG JE PRIVREMENO SPREMLJEN - NIJE AKTIVAN"

        If NacinKnjizenja = 1 Then
            DataGridView2.EndEdit()
            DataGridView2.AllowUserToAddRows = False

            If DataGridView2.RowCount > 0 Then
                ' The loop runs over a ToList snapshot, so removing a row does not disturb the
                ' enumeration. row.Index is read afresh after each earlier removal.
                For Each row As DataGridViewRow In DataGridView2.Rows.Cast(Of DataGridViewRow)().ToList()
                    If DataGridView2.Rows(row.Index).Cells(18).Value.ToString = "" Then
                        DataGridView2.Rows.Remove(row)
                    ElseIf DataGridView2.Rows(row.Index).Cells(7).Value.ToString = "" Then
                        DataGridView2.Rows(row.Index).Cells(7).Value = "0"
                    End If
                Next
            Else

                ' With no rows, the method returns after the status change but before hiding the
                ' editors or writing anything.
                Exit Sub
            End If

            For i = 0 To DataGridView2.RowCount - 1
                If DataGridView2.Rows(i).Cells(0).Value.ToString = "" Then
                    DataGridView2.Rows(i).Cells(0).Value = "0"
                End If
                If DataGridView2.Rows(i).Cells(7).Value.ToString = "" Then
                    DataGridView2.Rows(i).Cells(7).Value = "0"
                End If
                DataGridView2.Rows(i).Cells(1).Value = Label3.Text
                DataGridView2.Rows(i).Cells(2).Value = FIRMA_SIFRA
                If PJ_SIFRA <> "" Then
                    DataGridView2.Rows(i).Cells(3).Value = PJ_SIFRA
                Else
                    DataGridView2.Rows(i).Cells(3).Value = FIRMA_SIFRA
                End If
                DataGridView2.Rows(i).Cells(4).Value = POSLOVNA_GODINA
                DataGridView2.Rows(i).Cells(4).Value = POSLOVNA_GODINA
            Next
        End If
        ComboBox10.Visible = False
        ComboBox11.Visible = False
        ComboBox12.Visible = False
        ComboBox13.Visible = False
        DatePicker1.Visible = False
        DatePicker2.Visible = False
        DatePicker3.Visible = False
        CheckBox3.Visible = False
        DataGridView2.AllowUserToAddRows = False

        Dim DBE As New DBEngine
        Dim DB As DAO.Database
        Dim rsLoc As Recordset
        For i = 0 To DataGridView2.RowCount - 1
            ' The database is opened and closed once per row.
            DB = DBE.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            If DataGridView2.Rows(i).Cells(7).Value.ToString = "" Then
                DataGridView2.Rows(i).Cells(7).Value = "0"
            End If
            If DataGridView2.Rows(i).Cells(0).Value.ToString <> "" Then
                rsLoc = Nothing
                Dim IDD As Long
                IDD = CLng(DataGridView2.Rows(i).Cells(0).Value)
                rsLoc = DB.OpenRecordset("select * from dnevnik where id = " & IDD)
                ' A record found by id is edited, and any other id is appended as a new record.
                ' Grid cells 1 to n-1 are then copied by position into fields 1 to n-1, so the
                ' grid column order must match the field order, and field 0 is never written.
                If rsLoc.RecordCount > 0 Then
                    rsLoc.Edit()
                Else
                    rsLoc.AddNew()
                End If
                For col = 1 To rsLoc.Fields.Count - 1
                    rsLoc.Fields(col).Value = DataGridView2.Rows(i).Cells(col).Value
                Next
                rsLoc.Update()
            End If
            DB.Close()
        Next


        ' Answering Yes, or closing the dialog with any result other than No, continues to
        ' Button3_Click. Only No stops here.
        Timer1.Enabled = True
        Dim MB As New MessageBox(1, Me.Text, "Nalog je privremeno spremljen ." & vbCrLf & "Da li zelite da ga odmah spremim u glavnu bazu ?", "Da", "Ne")
        Dim Otvori As DialogResult
        Otvori = MB.ShowDialog()
        If Otvori = DialogResult.Yes Then

        Else
            If Otvori = DialogResult.No Then
                Exit Sub
            End If
        End If

        Button3_Click(Nothing, Nothing)

    End Sub

    Private Sub datagridview4_Enter(sender As Object, e As EventArgs) Handles DataGridView4.Enter
        ' Entered with no current cell, Windows' grid makes its first cell current and Mono's does not:
        ' the partner search writes into the current row.
        If DataGridView4.CurrentCell Is Nothing And DataGridView4.RowCount > 0 Then DataGridView4.CurrentCell = DataGridView4.Rows(0).Cells(0)
    End Sub
End Class
