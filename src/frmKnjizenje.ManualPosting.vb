' Manual journal posting: the rows typed into DataGridView4 are written to the "dnevnik" table of
' a temporary Access database. Button17 checks the entry and marks it as temporarily saved, then
' KnjizenjeRucno appends one record per row that has an amount. Partner details come from the
' partneri table, either through PARTNER_KNJ or through an inline query, and are passed between
' them in the shared PARTNER_* values. Key handlers on the grid collect typed characters in
' KONTO_PR and PARTNER_PR and use them to filter the account and partner lookup grids. Button19
' resets the form for the next entry.
Imports DAO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports AcroPDFLib

Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents DatePrijemR As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateDokR As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateOtv As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label

    ''' <summary>
    ''' Set to 1 while Button19 clears the form and when a non-numeric partner code is left in
    ''' column 6; Button19 sets it back to 0 when it finishes.
    ''' </summary>
    Dim ProcesNew As Integer
    ''' <summary>
    ''' Set to True by every CellEndEdit of DataGridView4.
    ''' </summary>
    Dim Celija_Editovana As Boolean
    ''' <summary>
    ''' Used with RowIndeksRK in the Enter handler: the save balance check runs only when
    ''' RowIndeksRK equals ZadnjiRedK - 1.
    ''' </summary>
    Dim ZadnjiRedK As Integer
    Dim RowIndeksRK As Integer
    ''' <summary>
    ''' When this is 2 and SAKRITI_PARTNERE is 1, KnjizenjeRucno looks up partners inline instead of
    ''' through PARTNER_KNJ.
    ''' </summary>
    Dim GrupaDOK As Integer
    Dim KomboKlik1 As Integer
    Dim RIJECKONTO As String
    Dim RIJECPARTNER As String

    ''' <summary>
    ''' Characters typed into the account column (column 0); they are copied to RIJECKONTO before
    ''' FILTERKONTO runs.
    ''' </summary>
    Dim KONTO_PR As String


    ''' <summary>
    ''' The checks run in a fixed order: Label39 must be 0, TIPDOK must be set, and a document
    ''' number must be entered. Only when all three pass are the dates stored and the rows written.
    ''' Disabling Button17 at the end stops the same rows from being appended again until Button19
    ''' enables it.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        If CDec(Label39.Text) <> 0 Then
            MsgBox("Ne mozete spremiti !" & vbNewLine & "Knizenje nema ravnoteze !", vbExclamation)
            DataGridView4.Focus()
        Else
            If TIPDOK = "" Then
                MsgBox("Ne mozete spremiti !" & vbNewLine & "Morate odrediti vrstu dokumenta !", vbExclamation)

            Else
                If TextBox20.Text = "" Then
                    MsgBox("Ne mozete spremiti !" & vbNewLine & "Morate unijeti broj dokumenta !", vbExclamation)
                    TextBox20.Focus()
                Else
                    ' KnjizenjeRucno writes these shared dates into fields 16 and 17, so they must
                    ' be set before it is called.
                    DATUM_DOKUMENTA = DateDokR.Text
                    DATUM_PRIJEMA = DatePrijemR.Text
                    PrivremenoSpremljeno = 1
                    ' Gives the status label a pale yellow background (255, 255, 192) for a
                    ' temporarily saved entry.
                    LabelStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                    LabelStatus.Text = "NALOG JE PRIVREMENO SPREMLJEN - NIJE AKTIVAN"
                    KnjizenjeRucno()

                    Button17.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub Button17_GotFocus(sender As Object, e As EventArgs) Handles Button17.GotFocus

    End Sub

    ''' <summary>
    ''' When CheckBox4 is checked, only the document number is cleared, so the header fields stay
    ''' for the next entry. Otherwise the header is reset. In both cases the grid is emptied,
    ''' Button17 is enabled again and ZBIR recalculates the totals for the empty grid.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click

        ProcesNew = 1

        If CheckBox4.Checked = True Then
            TextBox20.Text = ""
            TextBox20.Focus()
        Else
            For Each ctl As Control In GroupBox12.Controls
                ' Matches on the name prefix only: every control in GroupBox12 whose name starts
                ' with "TextBox" is blanked, and labels and combos are left alone.
                If Strings.Left(ctl.Name, 7) = "TextBox" Then
                    ctl.Text = ""
                End If
            Next

            LabelSG1.Visible = False
            LabelSG2.Visible = False
            LabelSG3.Visible = False

            Combo1.SelectedIndex = 0
            Combo2.SelectedIndex = 0
            Combo2.SelectedIndex = 0
            ' An index of -1 leaves these combos with no selection.
            ComboBox7.SelectedIndex = -1
            ComboBox9.SelectedIndex = -1

            TextBox20.Text = ""
            KomboKlik1 = 0
            Combo1.Focus()
        End If
        DataGridView4.Rows.Clear()
        Button17.Enabled = True

        ZBIR()
        DataGridPart.Visible = False
        ProcesNew = 0

    End Sub

    ''' <summary>
    ''' Empties the shared partner values; called when column 6 is left holding text that is not
    ''' numeric.
    ''' </summary>
    Private Sub ClearPartneri()
        PARTNER_SIFRA = ""
        PARTNER_NAZIV = ""
        PARTNER_MJESTO = ""
        PARTNER_TIP = ""
        PARTNER_ENTITET = ""
        PARTNER_JIB = ""
        PARTNER_PDV = ""
    End Sub

    ''' <summary>
    ''' Opens "&lt;appPath&gt;\&lt;FIRMA_SIFRA&gt;_&lt;POSLOVNA_GODINA&gt;_knjizenjaTMP.mdb" and
    ''' appends to dnevnik. The header values (status, company, unit, year, TIPDOK, document number,
    ''' dates) are the same on every record, and the amounts, account and notes come from each grid
    ''' row.
    ''' </summary>
    Private Sub KnjizenjeRucno()
        Dim dbs1 As DAO.DBEngine
        Dim mydb1 As DAO.Database
        Dim rs1 As DAO.Recordset
        Dim duguje, potrazuje As Decimal
        Dim i As Integer

        DATUM_OTVARANJA = DateOtv.Text
        dbs1 = New DAO.DBEngine

        mydb1 = dbs1.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb")

        rs1 = mydb1.OpenRecordset("dnevnik")

        For j As Integer = 0 To DataGridView4.Rows.Count - 1
            ' For rows that have an account code, blank cells in columns 1 to 5 become "0", so the
            ' decimal conversion below and the field writes get a number.
            If DataGridView4.Rows(j).Cells(0).Value <> "" Then

                If DataGridView4.Rows(j).Cells(1).Value = "" Then
                    DataGridView4.Rows(j).Cells(1).Value = "0"
                End If
                If DataGridView4.Rows(j).Cells(2).Value = "" Then
                    DataGridView4.Rows(j).Cells(2).Value = "0"
                End If

                If DataGridView4.Rows(j).Cells(3).Value = "" Then
                    DataGridView4.Rows(j).Cells(3).Value = "0"
                End If


                If DataGridView4.Rows(j).Cells(4).Value = "" Then
                    DataGridView4.Rows(j).Cells(4).Value = "0"
                End If

                If DataGridView4.Rows(j).Cells(5).Value = "" Then
                    DataGridView4.Rows(j).Cells(5).Value = "0"
                End If
            End If

            duguje = DataGridView4.Rows(j).Cells(1).Value
            potrazuje = DataGridView4.Rows(j).Cells(2).Value

            ' Rows where both debit and credit are zero are skipped, so empty trailing rows
            ' produce no records.
            If duguje <> 0 Or potrazuje <> 0 Then

                rs1.AddNew()
                ' Every field from index 1 upward is first set to 0. Any field not assigned later,
                ' such as the partner fields when PARTNER_KNJ finds no match, keeps 0 instead of
                ' staying empty.
                For i = 1 To rs1.Fields.Count - 1
                    rs1.Fields(i).Value = 0
                Next

                rs1.Fields(1).Value = "U PRIPREMI"  'STATUS
                rs1.Fields(2).Value = FIRMA_SIFRA
                rs1.Fields(3).Value = PJ_SIFRA
                rs1.Fields(4).Value = POSLOVNA_GODINA
                rs1.Fields(5).Value = TIPDOK

                rs1.Fields(6).Value = TextBox20.Text
                rs1.Fields(7).Value = DataGridView4.Rows(j).Cells(7).Value

                'SIFARNIK PARTNERA
                If SAKRITI_PARTNERE = 1 And GrupaDOK = 2 Then
                    ' In this branch the partner fields are always written: with the found data,
                    ' or blank when there is no match. In the other branch they are written only
                    ' when PARTNER_KNJ finds the code.
                    Dim dbs22 As DAO.DBEngine
                    Dim mydb22 As DAO.Database
                    Dim rs22 As DAO.Recordset
                    Dim qd22 As DAO.QueryDef
                    Dim SelectStringPartneri As String

                    dbs22 = New DAO.DBEngine
                    mydb22 = dbs22.OpenDatabase(PARTNERI_A)

                    ' The partner code is passed as the pSifra parameter, not joined into the SQL
                    ' text.
                    SelectStringPartneri = "PARAMETERS pSifra Text ( 255 ); SELECT * FROM partneri WHERE sifra = pSifra"

                    qd22 = mydb22.CreateQueryDef("", SelectStringPartneri)
                    ' Joining with "" turns an empty (Nothing) cell into an empty string before it
                    ' is used as the parameter value.
                    qd22.Parameters("pSifra").Value = "" & DataGridView4.Rows(j).Cells(6).Value
                    rs22 = qd22.OpenRecordset()

                    If rs22.RecordCount > 0 Then
                        ' Fields are read by position: 1, 2, 5, 8, 6, 9 and 10 fill SIFRA, NAZIV,
                        ' MJESTO, TIP, ENTITET, JIB and PDV.
                        PARTNER_SIFRA = rs22.Fields(1).Value
                        PARTNER_NAZIV = rs22.Fields(2).Value
                        PARTNER_MJESTO = rs22.Fields(5).Value
                        PARTNER_TIP = rs22.Fields(8).Value
                        PARTNER_ENTITET = rs22.Fields(6).Value
                        PARTNER_JIB = rs22.Fields(9).Value
                        PARTNER_PDV = rs22.Fields(10).Value

                    Else
                        PARTNER_SIFRA = ""
                        PARTNER_NAZIV = ""
                        PARTNER_MJESTO = ""
                        PARTNER_TIP = ""
                        PARTNER_ENTITET = ""
                        PARTNER_JIB = ""
                        PARTNER_PDV = ""

                    End If

                    rs22.Close()
                    qd22.Close()
                    mydb22.Close()

                    rs1.Fields(8).Value = PARTNER_SIFRA
                    rs1.Fields(9).Value = PARTNER_NAZIV
                    rs1.Fields(10).Value = PARTNER_ENTITET
                    rs1.Fields(11).Value = PARTNER_MJESTO
                    rs1.Fields(12).Value = PARTNER_JIB
                    rs1.Fields(13).Value = PARTNER_PDV
                    rs1.Fields(14).Value = PARTNER_TIP

                Else
                    ' A return of 1 means the shared PARTNER_* values were just filled for this
                    ' code. On 0 the fields keep the zeros set above, and the PARTNER_* values
                    ' keep whatever they held before.
                    If PARTNER_KNJ(DataGridView4.Rows(j).Cells(6).Value) = 1 Then

                        rs1.Fields(8).Value = PARTNER_SIFRA
                        rs1.Fields(9).Value = PARTNER_NAZIV
                        rs1.Fields(10).Value = PARTNER_ENTITET
                        rs1.Fields(11).Value = PARTNER_MJESTO
                        rs1.Fields(12).Value = PARTNER_JIB
                        rs1.Fields(13).Value = PARTNER_PDV
                        rs1.Fields(14).Value = PARTNER_TIP

                    End If

                End If

                rs1.Fields(15).Value = DATUM_OTVARANJA
                rs1.Fields(16).Value = DATUM_DOKUMENTA
                rs1.Fields(17).Value = DATUM_PRIJEMA
                rs1.Fields(18).Value = DataGridView4.Rows(j).Cells(0).Value

                rs1.Fields(19).Value = duguje
                rs1.Fields(20).Value = potrazuje
                ' Field 21 is debit minus credit. For example, duguje 0 and potrazuje 250 store
                ' -250, and duguje 100 with potrazuje 0 stores 100.
                rs1.Fields(21).Value = duguje - potrazuje

                rs1.Fields(22).Value = DataGridView4.Rows(j).Cells(3).Value
                rs1.Fields(23).Value = DataGridView4.Rows(j).Cells(4).Value
                rs1.Fields(24).Value = DataGridView4.Rows(j).Cells(5).Value
                rs1.Fields(25).Value = DataGridView4.Rows(j).Cells(8).Value
                rs1.Fields(26).Value = DataGridView4.Rows(j).Cells(10).Value
                ' This is the only field set by name; all the others are set by position.
                rs1.Fields("epdvporeski").Value = Poreski

                ' Saves the new record before the loop moves to the next row.
                rs1.Update(1)
            End If
        Next

        mydb1.Close()

        ' The partner values are kept when CheckBox4 is checked, just as Button19 keeps the header
        ' fields in that mode.
        If Not CheckBox4.Checked = True Then
            PARTNER_SIFRA = ""
            PARTNER_NAZIV = ""
            PARTNER_MJESTO = ""
            PARTNER_TIP = ""
            PARTNER_ENTITET = ""
            PARTNER_JIB = ""
            PARTNER_PDV = ""
        End If
        ' KnjizenjeZavrseno is 1 only while Timer1 is started and ZBIR runs, then it goes back to
        ' 0.
        KnjizenjeZavrseno = 1
        Timer1.Enabled = True
        ZBIR()

        KnjizenjeZavrseno = 0

    End Sub


    ''' <summary>
    ''' Returns 1 and fills the shared PARTNER_* values when the code exists in partneri. It returns
    ''' 0 and leaves them unchanged otherwise. The partner database is opened and closed on every
    ''' call.
    ''' </summary>
    Private Function PARTNER_KNJ(Sifra As String) As Integer
        Dim dbs22d As DAO.DBEngine
        Dim mydb22d As DAO.Database
        Dim rs22d As DAO.Recordset
        Dim qd22d As DAO.QueryDef
        Dim SelectStringPartneri As String

        PARTNER_KNJ = 0
        dbs22d = New DAO.DBEngine
        mydb22d = dbs22d.OpenDatabase(PARTNERI_A)

        SelectStringPartneri = "PARAMETERS pSifra Text ( 255 ); SELECT * FROM partneri WHERE sifra = pSifra"

        qd22d = mydb22d.CreateQueryDef("", SelectStringPartneri)
        qd22d.Parameters("pSifra").Value = "" & Sifra
        rs22d = qd22d.OpenRecordset()

        If rs22d.RecordCount > 0 Then
            PARTNER_SIFRA = rs22d.Fields(1).Value
            PARTNER_NAZIV = rs22d.Fields(2).Value
            PARTNER_MJESTO = rs22d.Fields(5).Value
            PARTNER_TIP = rs22d.Fields(8).Value
            PARTNER_ENTITET = rs22d.Fields(6).Value
            PARTNER_JIB = rs22d.Fields(9).Value
            PARTNER_PDV = rs22d.Fields(10).Value
            PARTNER_KNJ = 1
        End If
        rs22d.Close()
        qd22d.Close()
        mydb22d.Close()
    End Function


    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Takes the first two characters of the combo text; for example, "05 ..." gives "05" and
        ' ticks CheckBox6.
        TIP_DOK_UINO = Strings.Left(ComboBox2.Text, 2)
        If TIP_DOK_UINO = "04" Or TIP_DOK_UINO = "05" Then 'ima PDV
            CheckBox6.Checked = True
        Else
            CheckBox6.Checked = False
        End If
    End Sub

    Private Sub datagridview4_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellEndEdit
        ' With Resume Next, a failing step (for example .ToString on an empty cell) is skipped and
        ' the rest of the handler still runs.
        On Error Resume Next

        Celija_Editovana = True

        If DataGridView4.CurrentCell.ColumnIndex = 6 Then

            ' A numeric code is resolved directly by NadjiPartnera. Any other text sends focus to
            ' the partner lookup grid and clears the partner values.
            If IsNumeric(DataGridView4.CurrentRow.Cells(6).Value) Then

                DataGridPart.Visible = False

                NadjiPartnera(DataGridView4.CurrentRow.Cells(6).Value)

            Else
                DataGridPart.Focus()

                ClearPartneri()
                ProcesNew = 1
            End If
        End If

        If DataGridView4.CurrentCell.ColumnIndex = 0 Then
            DataGridKonto.Visible = False


            If DataGridView4.CurrentCell.Value.ToString <> "" Then
                ' Column 10 gets the account name from NazivKonta; KnjizenjeRucno later stores it
                ' in field 26.
                DataGridView4.CurrentRow.Cells(10).Value = NazivKonta(DataGridView4.CurrentRow.Cells(0).Value.ToString)

                ' Marking the cell dirty and calling EndEdit commits the value written into column
                ' 10 to the grid.
                DataGridView4.NotifyCurrentCellDirty(True)
                DataGridView4.EndEdit()
                DataGridView4.NotifyCurrentCellDirty(False)
            End If

        End If

    End Sub

    Private Sub datagridview4_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellLeave

    End Sub
    Private Sub datagridview4_EditingControlShowing1(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing

        ' The KeyDown handler is attached once to each editing control, also to one the grid reuses.
        RemoveHandler e.Control.KeyDown, AddressOf Me.cell_KeyDown
        AddHandler e.Control.KeyDown, AddressOf Me.cell_KeyDown

        ' Each TextBox editor gets the KeyPress handler once (Mono's grid makes a new one for every
        ' edit, Windows' reuses one). After that, this form stops handling the other
        ' EditingControlShowing event.
        Dim tb As TextBox = CType(e.Control, TextBox)
        If tb IsNot Nothing Then
            RemoveHandler tb.KeyPress, AddressOf datagridview4_KeyPress
            AddHandler tb.KeyPress, AddressOf datagridview4_KeyPress
            RemoveHandler DataGridView4.EditingControlShowing, AddressOf DataGridView4_EditingControlShowing
        End If

    End Sub

    Private Sub cell_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then

        End If
    End Sub


    ''' <summary>
    ''' Enter or Escape hides the account lookup. When KONTIRANJE is 0, Enter on a row with no
    ''' account moves focus to Button17, and Enter on a row with an account moves to the next
    ''' column. When KONTIRANJE is 1, Enter recalculates with ZBIRRUCNO and then runs the balance
    ''' check on the last row.
    ''' </summary>
    Private Sub datagridview4_KeyDown1(sender As Object, e As KeyEventArgs) Handles DataGridView4.KeyDown

        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Escape Then
            DataGridKonto.Visible = False
        End If

        If KONTIRANJE = 0 Then

            If e.KeyCode = Keys.Return And DataGridView4.CurrentRow.Cells(0).Value = "" Then
                Button17.Focus()
                DataGridView4.CurrentCell.Selected = False
                DataGridView4.CurrentRow.Cells(0).Value = ""
            ElseIf e.KeyCode = Keys.Return And DataGridView4.CurrentRow.Cells(0).Value <> "" Then
                SelektujSledecuKolonu()
            End If

        End If

        If KONTIRANJE = 1 Then

            If e.KeyCode = Keys.Enter Then

                ZBIRRUCNO()

                ' Any error from here on jumps to label 25, for example a non-numeric amount in
                ' the addition below, and the check is skipped.
                On Error GoTo 25

                If RowIndeksRK = ZadnjiRedK - 1 Then
                    ' Focus moves to Button17 only when the row amounts do not add up to zero and
                    ' Label56 shows 0. Otherwise an imbalance message is shown and focus stays on
                    ' the grid.
                    If DataGridView4.CurrentRow.Cells(1).Value + DataGridView4.CurrentRow.Cells(1).Value + 0 + DataGridView4.CurrentRow.Cells(2).Value <> 0 And Label56.Text = 0 Then
                        DataGridView4.NotifyCurrentCellDirty(True)
                        DataGridView4.EndEdit()
                        DataGridView4.NotifyCurrentCellDirty(False)

                        Button17.Focus()
                        DataGridView4.CurrentCell.Selected = False

                    Else
                        MsgBox("Nalog nema ravnoteze ! " & vbNewLine & "Ne moze se spremiti.", vbCritical)
                        DataGridView4.Focus()
                    End If

                End If

25:
            End If

        End If

    End Sub

    Private Sub DataGridView4_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView4.EditingControlShowing

        ' Only the TextBox editor of the account column gets CellKeyPress. Removing the handler
        ' before adding it keeps it from being attached twice to a reused editor.
        If DataGridView4.CurrentCell.ColumnIndex = 0 AndAlso TypeOf e.Control Is TextBox Then
            RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf CellKeyPress
            AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf CellKeyPress
        End If

    End Sub
    Private Sub CellKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    End Sub


    Private Sub datagridview4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView4.KeyPress
        ' The key that starts an edit reaches the editing control alone, as on Windows (see DataGridView2_KeyPress).
        If sender Is DataGridView4 AndAlso DataGridView4.IsCurrentCellInEditMode Then Exit Sub

        ' Character 27 is Escape: it hides all three lookup lists and leaves both buffers
        ' unchanged.
        If e.KeyChar = Convert.ToChar(27) Then
            DataGridKonto.Visible = False
            DataGridPart.Visible = False
            ListPomoc.Visible = False
        Else
            If DataGridView4.CurrentCell.ColumnIndex = 0 Then
                If DataGridView4.CurrentCell.ColumnIndex = 0 Then

                    ' Each typed character is appended to KONTO_PR, and Backspace (character 8)
                    ' removes the last one. For example, typing "2", "0" and then Backspace leaves
                    ' "2", and FILTERKONTO filters on "2".
                    If Not e.KeyChar = Convert.ToChar(8) Then
                        KONTO_PR = KONTO_PR & e.KeyChar
                    End If
                    If e.KeyChar = Convert.ToChar(8) Then


                        ' A one-character buffer becomes empty here, and then the length check
                        ' below is false, so nothing further is removed.
                        If Len(KONTO_PR) = 1 Then KONTO_PR = ""
                        If Len(KONTO_PR) > 0 Then KONTO_PR = Strings.Left(KONTO_PR, Len(KONTO_PR) - 1)

                    End If

                    RIJECKONTO = Me.KONTO_PR

                    ' An empty buffer hides the account lookup instead of filtering it.
                    If RIJECKONTO <> "" Then
                        FILTERKONTO()
                    Else
                        DataGridKonto.Visible = False
                    End If
                End If
            End If

            If DataGridView4.CurrentCell.ColumnIndex = 6 Then
                ' Control characters other than Backspace do not change the partner buffer.
                If Not Char.IsControl(e.KeyChar) OrElse e.KeyChar = Convert.ToChar(8) Then
                    If Not e.KeyChar = Convert.ToChar(8) Then
                        PARTNER_PR = PARTNER_PR & e.KeyChar

                    End If

                    If e.KeyChar = Convert.ToChar(8) Then

                        If Len(PARTNER_PR) = 1 Then PARTNER_PR = ""
                        If Len(PARTNER_PR) > 0 Then PARTNER_PR = Strings.Left(PARTNER_PR, Len(PARTNER_PR) - 1)

                    End If

                    RIJECPARTNER = PARTNER_PR

                    ' A non-empty partner buffer filters the partner list. An empty one hides the
                    ' list and resets both partner strings, so the next key press starts a new
                    ' search.
                    If RIJECPARTNER <> "" Then
                        FILTER(RIJECPARTNER)
                    Else
                        DataGridPart.Visible = False

                        PARTNER_PR = ""
                        RIJECPARTNER = ""
                    End If

                    ' Label53 shows the current partner search text.
                    Label53.Text = PARTNER_PR

                End If

            End If
        End If

    End Sub

End Class
