''' <summary>
''' Edits the rows of the korisnik table in three grids and, for a selected grid row, the matching
''' rows of the redoslijed table in DataGridRedoslijed inside GroupBox1. LoadGridovi fills
''' DataGridULD, DataGridIzlD and DataGridOstD from korisnik, split by tipulazizlaz 0, 1 and 2.
''' Saving deletes the whole table and writes it back from the grids, and can also write the same
''' rows into the template database. IDDOK holds the code of the selected row, UcitaniDok the code
''' whose redoslijed rows are loaded, and Izmjene marks unsaved edits to them. Before another code's
''' rows are loaded, pending edits are saved under UcitaniDok, so these fields must change in that
''' order.
''' </summary>
Public Class frmDokumenti
    Dim Index As Integer
    ''' <summary>
    ''' Chooses the grid that ToolNovi adds a row to: 0 is DataGridULD, 1 is DataGridIzlD and 2 is
    ''' DataGridOstD, as set in TabControl1_Click.
    ''' </summary>
    Dim TabIndeks As Integer
    ''' <summary>
    ''' Code from column 0 of the selected row in one of the three grids; CellEndEdit stamps it into
    ''' new redoslijed rows and SpremiRedoslijed deletes and inserts under it.
    ''' </summary>
    Dim IDDOK As String
    ''' <summary>
    ''' Code whose redoslijed rows fill DataGridRedoslijed; it stays Nothing until LoadRedoslijed
    ''' runs for the first time.
    ''' </summary>
    Dim UcitaniDok As String
    ''' <summary>
    ''' Set to 1 by DataGridRedoslijed_CellEndEdit and back to 0 after a save; SpremiRedoslijed
    ''' writes nothing while it is 0.
    ''' </summary>
    Public Izmjene As Integer
    Private Sub frmDokumenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridOstD, DataGridIzlD, DataGridULD)
        GroupBox1.Location = New Point(355, 43)
        ' Loading the grids can move the current cell, so a CurrentCellChanged handler may already
        ' set IDDOK during this call.
        Call LoadGridovi()
    End Sub

    ''' <summary>
    ''' Each grid column maps to a korisnik field: cell 0 to Fields(1), cell 1 to Fields(3) and cell
    ''' 2 to Fields(4); Fields(2) is the tipulazizlaz value that picks the grid. Button1_Click
    ''' writes back with the same mapping, so a change to one side must be made to the other as
    ''' well.
    ''' </summary>
    Private Sub LoadGridovi()
        ' The grids are cleared first so that a reload after saving shows no row twice.
        DataGridULD.Rows.Clear()
        DataGridIzlD.Rows.Clear()
        DataGridOstD.Rows.Clear()

        ' POPUNJAVAM ULAZNE DOKUMENTE
        Dim dbs As DAO.Database
        Dim dbe As DAO.DBEngine
        dbe = New DAO.DBEngine
        dbs = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        Dim recobj As DAO.Recordset
        recobj = dbs.OpenRecordset("select * from korisnik where tipulazizlaz = 0 order by idbroj")
        If recobj.RecordCount > 0 Then
            Do While Not recobj.EOF
                DataGridULD.Rows.Add(recobj.Fields(1).Value, recobj.Fields(3).Value, recobj.Fields(4).Value)
                recobj.MoveNext()
            Loop
        End If
        recobj = dbs.OpenRecordset("select * from korisnik where tipulazizlaz = 1 order by idbroj")
        If recobj.RecordCount > 0 Then
            Do While Not recobj.EOF
                DataGridIzlD.Rows.Add(recobj.Fields(1).Value, recobj.Fields(3).Value, recobj.Fields(4).Value)
                recobj.MoveNext()
            Loop
        End If
        recobj = dbs.OpenRecordset("select * from korisnik where tipulazizlaz = 2 order by idbroj")
        If recobj.RecordCount > 0 Then
            Do While Not recobj.EOF
                DataGridOstD.Rows.Add(recobj.Fields(1).Value, recobj.Fields(3).Value, recobj.Fields(4).Value)
                recobj.MoveNext()
            Loop

            ' This selection block sits inside the tipulazizlaz = 2 branch, so DataGridULD gets
            ' its last row selected only when that third query returned rows.
            If DataGridULD.RowCount > 0 Then
                DataGridULD.Rows(0).Cells(0).Selected = False
                ' Scrolls to the last row and makes it current, so the newest code is in view and
                ' IDDOK starts on it.
                DataGridULD.FirstDisplayedScrollingRowIndex = DataGridULD.RowCount - 1
                DataGridULD.Rows(DataGridULD.RowCount - 1).Selected = True
                DataGridULD.Rows(DataGridULD.RowCount - 1).Cells(1).Selected = True
                If DataGridULD.Rows(DataGridULD.RowCount - 1).Cells(0).Value <> "" Then
                    IDDOK = DataGridULD.Rows(DataGridULD.RowCount - 1).Cells(0).Value
                End If
            End If

        End If
        ' The DBEngine object is not closed; only the database is, and each method makes a new
        ' engine.
        dbs.Close()
    End Sub

    Private Sub DataGridULD_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridULD.CellContentClick

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Every korisnik row is deleted before anything is written back, so an error part way
        ' through leaves the table only partly filled.
        Me.Cursor = Cursors.WaitCursor
        ' BRISEM SVE REDOVE
        Dim dbs As DAO.Database
        Dim dbe As DAO.DBEngine
        dbe = New DAO.DBEngine
        dbs = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        ' With no WHERE clause, all three tipulazizlaz groups go at once; the loops below then
        ' write back every grid row whose column 1 is not empty.
        dbs.Execute("delete from korisnik")
        dbs.Close()

        ' KOPIRAM U SEBI SVE REDOVE
        If FILEEXIST(DIR_TEMPLATE_BAZA & "\semeBack.mdb", DIR_TEMPLATE_BAZA) = 0 Then
            System.IO.File.Copy(DIR_TEMPLATE_BAZA & "\seme.mdb", DIR_TEMPLATE_BAZA & "\semeBack.mdb", True)
        End If
        ' The compacted copy is made beside the database, in the folder ACCCompactDB then waits on.
        Call ACCCompactDB(PUTANJA_SEME_KNIZENJA, IO.Path.GetDirectoryName(PUTANJA_SEME_KNIZENJA) & "\semeBack.mdb", IO.Path.GetDirectoryName(PUTANJA_SEME_KNIZENJA))

        ' PRIPREMAM RECORDSET
        dbs = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        Dim recobj As DAO.Recordset
        recobj = dbs.OpenRecordset("korisnik")

        ' SPREMAM ULAZNE DOKUMENTE
        For I = 0 To DataGridULD.Rows.Count - 1
            If DataGridULD.Rows(I).Cells(1).Value <> "" Then
                recobj.AddNew()
                recobj.Fields(1).Value = DataGridULD.Rows(I).Cells(0).Value
                recobj.Fields(2).Value = 0
                recobj.Fields(3).Value = DataGridULD.Rows(I).Cells(1).Value
                recobj.Fields(4).Value = DataGridULD.Rows(I).Cells(2).Value
                recobj.Update(1)
            End If
        Next

        For I = 0 To DataGridIzlD.Rows.Count - 1
            If DataGridIzlD.Rows(I).Cells(1).Value <> "" Then
                recobj.AddNew()
                recobj.Fields(1).Value = DataGridIzlD.Rows(I).Cells(0).Value
                recobj.Fields(2).Value = 1
                recobj.Fields(3).Value = DataGridIzlD.Rows(I).Cells(1).Value
                recobj.Fields(4).Value = DataGridIzlD.Rows(I).Cells(2).Value
                recobj.Update(1)
            End If
        Next
        For I = 0 To DataGridOstD.Rows.Count - 1
            If DataGridOstD.Rows(I).Cells(1).Value <> "" Then
                recobj.AddNew()
                recobj.Fields(1).Value = DataGridOstD.Rows(I).Cells(0).Value
                recobj.Fields(2).Value = 2
                recobj.Fields(3).Value = DataGridOstD.Rows(I).Cells(1).Value
                recobj.Fields(4).Value = DataGridOstD.Rows(I).Cells(2).Value
                recobj.Update(1)
            End If
        Next
        dbs.Close()

        ' The reload puts the saved rows back in idbroj order and resets the selection.
        Call LoadGridovi()
        ' Only one success message appears: SpremiUTemplate shows its own, and the Else branch
        ' shows this one.
        If CheckBox1.Checked = True Then
            Call SpremiUTemplate()
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.Default
            MsgBox("Spremljeno uspjesno")
        End If
    End Sub
    ''' <summary>
    ''' Does the same as Button1_Click, but against seme.mdb in DIR_TEMPLATE_BAZA, using the grid
    ''' contents as they stand after LoadGridovi. The delete, the backup copy and the compaction
    ''' come before the inserts, in the same order as in Button1_Click.
    ''' </summary>
    Private Sub SpremiUTemplate()
        ' BRISEM SVE REDOVE
        Dim dbs As DAO.Database
        Dim dbe As DAO.DBEngine
        dbe = New DAO.DBEngine
        dbs = dbe.OpenDatabase(DIR_TEMPLATE_BAZA & "\seme.mdb")
        dbs.Execute("delete from korisnik")
        dbs.Close()

        ' KOPIRAM U SEBI SVE REDOVE
        If FILEEXIST(DIR_TEMPLATE_BAZA & "\semeBack.mdb", DIR_TEMPLATE_BAZA) = 0 Then
            System.IO.File.Copy(DIR_TEMPLATE_BAZA & "\seme.mdb", DIR_TEMPLATE_BAZA & "\semeBack.mdb", True)
        End If
        ' Here both the source and the backup are in DIR_TEMPLATE_BAZA, which is also the folder
        ' passed as the third argument.
        Call ACCCompactDB(DIR_TEMPLATE_BAZA & "\seme.mdb", DIR_TEMPLATE_BAZA & "\semeBack.mdb", DIR_TEMPLATE_BAZA)

        ' PRIPREMAM RECORDSET
        dbs = dbe.OpenDatabase(DIR_TEMPLATE_BAZA & "\seme.mdb")
        Dim recobj As DAO.Recordset
        recobj = dbs.OpenRecordset("korisnik")

        ' The loops match Button1_Click row for row, so the template gets the same tipulazizlaz
        ' values and the same field mapping.
        For I = 0 To DataGridULD.Rows.Count - 1
            If DataGridULD.Rows(I).Cells(1).Value <> "" Then
                recobj.AddNew()
                recobj.Fields(1).Value = DataGridULD.Rows(I).Cells(0).Value
                recobj.Fields(2).Value = 0
                recobj.Fields(3).Value = DataGridULD.Rows(I).Cells(1).Value
                recobj.Fields(4).Value = DataGridULD.Rows(I).Cells(2).Value
                recobj.Update(1)
            End If
        Next

        For I = 0 To DataGridIzlD.Rows.Count - 1
            If DataGridIzlD.Rows(I).Cells(1).Value <> "" Then
                recobj.AddNew()
                recobj.Fields(1).Value = DataGridIzlD.Rows(I).Cells(0).Value
                recobj.Fields(2).Value = 1
                recobj.Fields(3).Value = DataGridIzlD.Rows(I).Cells(1).Value
                recobj.Fields(4).Value = DataGridIzlD.Rows(I).Cells(2).Value
                recobj.Update(1)
            End If
        Next
        For I = 0 To DataGridOstD.Rows.Count - 1
            If DataGridOstD.Rows(I).Cells(1).Value <> "" Then
                recobj.AddNew()
                recobj.Fields(1).Value = DataGridOstD.Rows(I).Cells(0).Value
                recobj.Fields(2).Value = 2
                recobj.Fields(3).Value = DataGridOstD.Rows(I).Cells(1).Value
                recobj.Fields(4).Value = DataGridOstD.Rows(I).Cells(2).Value
                recobj.Update(1)
            End If
        Next
        dbs.Close()
        MsgBox("Spremljeno uspjesno")
    End Sub

    Private Sub DataGridULD_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridULD.RowLeave

    End Sub

    Private Sub DataGridULD_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridULD.CellEnter

    End Sub

    Private Sub DataGridULD_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridULD.RowsAdded

    End Sub

    Private Sub DataGridULD_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridULD.CellEndEdit

    End Sub

    Private Sub DataGridULD_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridULD.RowValidated

    End Sub

    Private Sub DataGridULD_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridULD.RowValidating

    End Sub

    ''' <summary>
    ''' Closing the form triggers frmDokumenti_Closing, which may call LoadVrstaDok on other forms.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles Zatvori.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' EndEdit runs first on each grid so that a cell still being typed into counts in the check. A
    ''' cell holding Nothing is equal to "" in this late-bound comparison, so a blank new cell also
    ''' stops the save. Only when columns 1 and 2 are filled in every row of all three grids does
    ''' the save go ahead.
    ''' </summary>
    Private Sub Spremi_Click(sender As Object, e As EventArgs) Handles Spremi.Click
        DataGridULD.EndEdit()
        For I = 0 To DataGridULD.Rows.Count - 1
            If DataGridULD.Rows(I).Cells(1).Value = "" Or
               DataGridULD.Rows(I).Cells(2).Value = "" Then
                MsgBox("Morate upisati sve podatke", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Next
        DataGridIzlD.EndEdit()
        For I = 0 To DataGridIzlD.Rows.Count - 1
            If DataGridIzlD.Rows(I).Cells(1).Value = "" Or
               DataGridIzlD.Rows(I).Cells(2).Value = "" Then
                MsgBox("Morate upisati sve podatke", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Next

        DataGridOstD.EndEdit()
        For I = 0 To DataGridOstD.Rows.Count - 1
            If DataGridOstD.Rows(I).Cells(1).Value = "" Or
               DataGridOstD.Rows(I).Cells(2).Value = "" Then
                MsgBox("Morate upisati sve podatke", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Next

        ' The handler is called directly with Nothing arguments; Button1_Click reads neither of
        ' them.
        Call Button1_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Adds a row to the grid of the tab last clicked. TabIndeks starts at 0, so before any tab
    ''' click the row goes into DataGridULD.
    ''' </summary>
    Private Sub ToolNovi_Click(sender As Object, e As EventArgs) Handles ToolNovi.Click
        If TabIndeks = 0 Then
            Datagrid0()
        End If
        If TabIndeks = 1 Then
            Datagrid1()
        End If
        If TabIndeks = 2 Then
            Datagrid2()
        End If
    End Sub
    ''' <summary>
    ''' The next code is the last row's code plus one, padded to three digits. For example, "207"
    ''' gives Val 207, then 208, which formats as "208". An empty grid starts at "201". A last code
    ''' that is not numeric gives Val 0 and so "001". After "999" the result is "1000", because
    ''' "000" only sets the minimum width.
    ''' </summary>
    Private Sub Datagrid2()
        Dim IDbr As String
        Dim DgO As DataGridView
        DgO = DataGridOstD
        With DgO
            If .Rows.Count > 0 Then
                IDbr = Format(Val(.Rows(.RowCount - 1).Cells(0).Value) + 1, "000")
            Else
                IDbr = "201"
            End If
            ' Turning AllowUserToAddRows on creates the placeholder row at NewRowIndex, so the
            ' code can be written into it. Before that, with adding off, RowCount - 1 is the last
            ' real row.
            .AllowUserToAddRows = True

            .CurrentCell = DataGridOstD(1, .NewRowIndex)
            .Rows(.NewRowIndex).Cells(0).Value = IDbr
            .Select()
            ' Marking the cell dirty and then calling EndEdit commits the placeholder as a real
            ' row that holds IDbr. Focus then goes to column 1 for typing.
            .NotifyCurrentCellDirty(True)

            .EndEdit()
            .NotifyCurrentCellDirty(False)
            .CurrentCell = DataGridOstD(1, .NewRowIndex)
            ' Mono's grid does not commit the marked new row; the row is then added as one of its own.
            If .Rows.Cast(Of DataGridViewRow).All(Function(r) r.IsNewRow OrElse CStr(r.Cells(0).Value) <> IDbr) Then .CurrentCell = DataGridOstD(1, .Rows.Add(IDbr))
            ' Adding is turned off again so that no empty placeholder row stays at the bottom,
            ' where the save and the checks would see it.
            .AllowUserToAddRows = False
        End With
        DgO = Nothing
    End Sub
    ''' <summary>
    ''' Same steps as Datagrid2 for DataGridIzlD, where numbering starts at "101" when the grid is
    ''' empty; for example, a last code of "105" gives "106".
    ''' </summary>
    Private Sub Datagrid1()
        Dim IDbr As String
        Dim DgO As DataGridView
        DgO = DataGridIzlD
        With DgO
            If .Rows.Count > 0 Then
                IDbr = Format(Val(.Rows(.RowCount - 1).Cells(0).Value) + 1, "000")
            Else
                IDbr = "101"
            End If
            .AllowUserToAddRows = True
            .CurrentCell = DataGridIzlD(1, .NewRowIndex)
            .Rows(.NewRowIndex).Cells(0).Value = IDbr
            .Select()
            .NotifyCurrentCellDirty(True)

            .EndEdit()
            .NotifyCurrentCellDirty(False)
            .CurrentCell = DataGridIzlD(1, .NewRowIndex)
            ' Mono's grid does not commit the marked new row; the row is then added as one of its own.
            If .Rows.Cast(Of DataGridViewRow).All(Function(r) r.IsNewRow OrElse CStr(r.Cells(0).Value) <> IDbr) Then .CurrentCell = DataGridIzlD(1, .Rows.Add(IDbr))
            .AllowUserToAddRows = False
        End With
        DgO = Nothing
    End Sub
    ''' <summary>
    ''' Same steps as Datagrid2 for DataGridULD, where numbering starts at "001" when the grid is
    ''' empty; for example, a last code of "009" gives "010".
    ''' </summary>
    Private Sub Datagrid0()
        Dim IDbr As String
        Dim DgO As DataGridView
        DgO = DataGridULD
        With DgO
            If DataGridULD.Rows.Count > 0 Then
                IDbr = Format(Val(.Rows(.RowCount - 1).Cells(0).Value) + 1, "000")
            Else
                IDbr = "001"
            End If
            .AllowUserToAddRows = True
            .CurrentCell = DataGridULD(1, .NewRowIndex)
            .Rows(.NewRowIndex).Cells(0).Value = IDbr
            .Select()
            .NotifyCurrentCellDirty(True)

            .EndEdit()
            .NotifyCurrentCellDirty(False)
            .CurrentCell = DataGridULD(1, .NewRowIndex)
            ' Mono's grid does not commit the marked new row; the row is then added as one of its own.
            If .Rows.Cast(Of DataGridViewRow).All(Function(r) r.IsNewRow OrElse CStr(r.Cells(0).Value) <> IDbr) Then .CurrentCell = DataGridULD(1, .Rows.Add(IDbr))
            .AllowUserToAddRows = False
        End With
        DgO = Nothing

    End Sub
    Private Sub DataGridULD_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridULD.KeyPress
        ' Enter first moves focus to column 1. If column 1 or column 2 is empty, a message is
        ' shown and focus moves to the empty cell. When both are empty, the column 2 check runs
        ' last, so focus ends on column 2.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            With DataGridULD
                .CurrentCell = .CurrentRow.Cells(1)

                If .CurrentRow.Cells(1).Value = "" Or
                   .CurrentRow.Cells(2).Value = "" Then

                    MsgBox("Morate unijeti Vrstu dokumenta i skraceni naziv")
                    If .CurrentRow.Cells(1).Value = "" Then
                        .CurrentCell = .CurrentRow.Cells(1)
                    End If
                    If .CurrentRow.Cells(2).Value = "" Then
                        .CurrentCell = .CurrentRow.Cells(2)
                    End If
                    Exit Sub
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' TabIndeks is reset to 0 first, so any tab other than 1 and 2 points ToolNovi at DataGridULD.
    ''' This runs on a click on the tab control, not on each change of SelectedIndex.
    ''' </summary>
    Private Sub TabControl1_Click(sender As Object, e As EventArgs) Handles TabControl1.Click
        TabIndeks = 0
        If TabControl1.SelectedIndex = 1 Then
            TabIndeks = 1
            ' As in LoadGridovi, the last row is made current and its code becomes IDDOK. The
            ' redoslijed rows are reloaded only while GroupBox1 is shown.
            If DataGridIzlD.RowCount > 0 Then
                DataGridIzlD.Rows(0).Cells(0).Selected = False
                DataGridIzlD.FirstDisplayedScrollingRowIndex = DataGridIzlD.RowCount - 1
                DataGridIzlD.Rows(DataGridIzlD.RowCount - 1).Selected = True
                DataGridIzlD.Rows(DataGridIzlD.RowCount - 1).Cells(1).Selected = True
                If DataGridIzlD.Rows(DataGridIzlD.RowCount - 1).Cells(0).Value <> "" Then
                    IDDOK = DataGridIzlD.Rows(DataGridIzlD.RowCount - 1).Cells(0).Value
                    If GroupBox1.Visible = True Then
                        Call LoadRedoslijed()
                    End If
                End If
            End If
        End If
        If TabControl1.SelectedIndex = 2 Then
            TabIndeks = 2
            If DataGridOstD.Rows.Count > 0 Then
                DataGridOstD.Rows(0).Cells(0).Selected = False
                DataGridOstD.FirstDisplayedScrollingRowIndex = DataGridOstD.RowCount - 1
                DataGridOstD.Rows(DataGridOstD.RowCount - 1).Selected = True
                DataGridOstD.Rows(DataGridOstD.RowCount - 1).Cells(1).Selected = True
                If DataGridOstD.Rows(DataGridOstD.RowCount - 1).Cells(0).Value <> "" Then
                    IDDOK = DataGridOstD.Rows(DataGridOstD.RowCount - 1).Cells(0).Value
                    If GroupBox1.Visible = True Then
                        Call LoadRedoslijed()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' IZ_KNJIZENJA and IZ_SEME are read here but set elsewhere; when one is 1, LoadVrstaDok is
    ''' called on the matching form.
    ''' </summary>
    Private Sub frmDokumenti_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If IZ_KNJIZENJA = 1 Then
            frmKnjizenje.LoadVrstaDok()
        End If
        If IZ_SEME = 1 Then
            frmSema.LoadVrstaDok()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the redoslijed panel. Showing it loads the rows for IDDOK; hiding it first saves any
    ''' pending edits, with the same checks and prompts as SpremiRedoslijed.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If GroupBox1.Visible = False Then
            Call LoadRedoslijed()
            GroupBox1.Visible = True
            GroupBox1.BringToFront()
            ToolStripButton1.ToolTipText = "Isključi pregled redoslijeda kontiranja za pomoć u ručnom knjiženju"
        Else
            Call SpremiRedoslijed()
            GroupBox1.Visible = False

            ToolStripButton1.ToolTipText = "Uključi pregled redoslijeda kontiranja za pomoć u ručnom knjiženju"
        End If
    End Sub
    ''' <summary>
    ''' Saves by replacing rather than merging: all redoslijed rows for IDDOK are deleted, then each
    ''' grid row is inserted again. A row is kept only if column 1 is not empty and at least one of
    ''' the check columns 2 and 3 is True.
    ''' </summary>
    Private Sub SpremiRedoslijed()
        ' EndEdit commits a cell still being edited, which sets Izmjene through CellEndEdit.
        DataGridRedoslijed.EndEdit()
        If Izmjene = 1 Then
            ' With no code selected, nothing is written and Izmjene stays 1, so the next save
            ' attempt shows this message again.
            If IDDOK = "" Then
                MsgBox("Kliknte na red dokumenta za koji pravite redoslijed kontiranja")
                Exit Sub
            End If
            Dim dbs As DAO.Database
            Dim dbe As DAO.DBEngine
            dbe = New DAO.DBEngine
            dbs = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)

            ' Single quotes in the code are doubled so the SQL string literal stays closed.
            dbs.Execute("delete from redoslijed where iddok = '" & Replace(IDDOK, "'", "''") & "'")
            Dim recobj As DAO.Recordset
            recobj = dbs.OpenRecordset("redoslijed")
            For I = 0 To DataGridRedoslijed.Rows.Count - 1
                If DataGridRedoslijed.Rows(I).Cells(1).Value <> "" And
               (DataGridRedoslijed.Rows(I).Cells(2).Value = True Or DataGridRedoslijed.Rows(I).Cells(3).Value = True) Then
                    recobj.AddNew()
                    ' Column 0 holds the code that CellEndEdit stamped in, so saved rows carry
                    ' IDDOK, not UcitaniDok, when the two differ.
                    recobj.Fields(1).Value = DataGridRedoslijed.Rows(I).Cells(0).Value
                    recobj.Fields(2).Value = DataGridRedoslijed.Rows(I).Cells(1).Value
                    recobj.Fields(3).Value = DataGridRedoslijed.Rows(I).Cells(2).Value
                    recobj.Fields(4).Value = DataGridRedoslijed.Rows(I).Cells(3).Value
                    recobj.Update(1)
                End If
            Next
            dbs.Close()
            ' Izmjene is cleared only after the inserts and Close have succeeded, so a failure
            ' before this line leaves the edits marked as unsaved.
            Izmjene = 0
            MsgBox("Spremljeno uspjesno")
        End If
    End Sub
    Private Sub LoadRedoslijed()
        ' Unsaved edits in the grid belong to the document loaded last, so they are saved under
        ' that code before the grid is reloaded.
        Dim NoviDok As String = IDDOK
        ' On the first call UcitaniDok is Nothing, which equals "" here. Pending edits therefore
        ' show the prompt instead of being saved under an empty code.
        IDDOK = UcitaniDok
        Call SpremiRedoslijed()
        IDDOK = NoviDok
        UcitaniDok = IDDOK

        Dim dbs As DAO.Database
        Dim dbe As DAO.DBEngine
        dbe = New DAO.DBEngine
        dbs = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        DataGridRedoslijed.Rows.Clear()
        Dim recobj As DAO.Recordset
        ' Rows are read in id order, so the grid shows them in the order they were inserted.
        ' Fields(1) to Fields(4) fill grid columns 0 to 3, the same mapping SpremiRedoslijed
        ' writes back.
        recobj = dbs.OpenRecordset("select * from redoslijed where iddok = '" & Replace(IDDOK, "'", "''") & "' order by id")
        Do Until recobj.EOF
            ' DoEvents lets the form repaint during the load. It also lets other events run
            ' partway through the loop, so a handler that changes IDDOK could run here.
            Application.DoEvents()
            DataGridRedoslijed.Rows.Add(recobj.Fields(1).Value, recobj.Fields(2).Value, recobj.Fields(3).Value,
                                        recobj.Fields(4).Value)

            recobj.MoveNext()
        Loop
        ' Loading always shows the panel, so a row header click opens it even when it was hidden.
        GroupBox1.Visible = True

        dbs.Close()

    End Sub

    Private Sub DataGridOstD_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridOstD.CellContentClick

    End Sub

    Private Sub DataGridOstD_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridOstD.RowLeave

    End Sub

    Private Sub DataGridOstD_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridOstD.RowEnter

    End Sub

    Private Sub DataGridOstD_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridOstD.RowValidated

    End Sub

    Private Sub DataGridOstD_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridOstD.RowValidating

    End Sub

    ''' <summary>
    ''' Unlike CurrentCellChanged, a click on a row header reloads the redoslijed rows even while
    ''' GroupBox1 is hidden, and so opens the panel.
    ''' </summary>
    Private Sub DataGridOstD_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridOstD.RowHeaderMouseClick
        If DataGridOstD.CurrentRow.Cells(0).Value <> "" Then
            IDDOK = DataGridOstD.CurrentRow.Cells(0).Value
            Call LoadRedoslijed()
        End If
    End Sub

    Private Sub DataGridOstD_CurrentCellChanged(sender As Object, e As EventArgs) Handles DataGridOstD.CurrentCellChanged
        ' Errors are skipped, for example when CurrentRow is Nothing while a grid is cleared or
        ' loaded.
        On Error Resume Next
        If DataGridOstD.CurrentRow.Cells(0).Value <> "" Then
            IDDOK = DataGridOstD.CurrentRow.Cells(0).Value
            If GroupBox1.Visible = True Then
                Call LoadRedoslijed()
            End If
        End If
    End Sub

    Private Sub DataGridOstD_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridOstD.CellEnter

    End Sub

    Private Sub DataGridOstD_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridOstD.CellClick

    End Sub

    Private Sub DataGridULD_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridULD.RowEnter

    End Sub

    ''' <summary>
    ''' Same as the DataGridOstD handler: selecting a row with a code makes that code IDDOK. The
    ''' redoslijed rows are reloaded only while the panel is shown.
    ''' </summary>
    Private Sub DataGridULD_CurrentCellChanged(sender As Object, e As EventArgs) Handles DataGridULD.CurrentCellChanged
        On Error Resume Next
        If DataGridULD.CurrentRow.Cells(0).Value <> "" Then
            IDDOK = DataGridULD.CurrentRow.Cells(0).Value
            If GroupBox1.Visible = True Then
                Call LoadRedoslijed()
            End If
        End If
    End Sub

    Private Sub DataGridIzlD_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridIzlD.CellContentClick

    End Sub

    ''' <summary>
    ''' Same handling for DataGridIzlD. Any pending redoslijed edits are saved under the previous
    ''' code inside LoadRedoslijed.
    ''' </summary>
    Private Sub DataGridIzlD_CurrentCellChanged(sender As Object, e As EventArgs) Handles DataGridIzlD.CurrentCellChanged
        On Error Resume Next
        If DataGridIzlD.CurrentRow.Cells(0).Value <> "" Then
            IDDOK = DataGridIzlD.CurrentRow.Cells(0).Value
            If GroupBox1.Visible = True Then
                Call LoadRedoslijed()
            End If
        End If
    End Sub

    Private Sub DataGridOstD_DataSourceChanged(sender As Object, e As EventArgs) Handles DataGridOstD.DataSourceChanged

    End Sub

    Private Sub DataGridRedoslijed_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs)
        Call SpremiRedoslijed()
    End Sub

    ''' <summary>
    ''' Returns at once when the current row has no code. Otherwise, with unsaved edits, it asks
    ''' whether to save. Izmjene is cleared on either answer, so edits that were not saved are no
    ''' longer marked.
    ''' </summary>
    Private Sub DataGridRedoslijed_LostFocus(sender As Object, e As EventArgs)
        If DataGridRedoslijed.CurrentRow.Cells(0).Value = "" Then Exit Sub
        If Izmjene = 1 Then
            Dim Odg As Integer
            Odg = MsgBox("Da li želite da spremite ove izmjene u redoslijedu kontiranja ?", MsgBoxStyle.YesNo)
            If Odg = vbYes Then
                Call Button3_Click_1(Nothing, Nothing)
                Izmjene = 0
            Else
                Izmjene = 0
            End If
        End If

    End Sub

    Private Sub DataGridRedoslijed_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs)

    End Sub

    Private Sub DataGridIzlD_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridIzlD.RowLeave

    End Sub

    Private Sub DataGridULD_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridULD.CellValidating

    End Sub

    ''' <summary>
    ''' The save depends on Izmjene: with no edits since the last save, this click writes nothing
    ''' and shows no message.
    ''' </summary>
    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        Call SpremiRedoslijed()
    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub DataGridRedoslijed_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridRedoslijed.CellContentClick

    End Sub

    ''' <summary>
    ''' Any finished edit stamps the current IDDOK into column 0 of the row and marks the grid as
    ''' changed. A row is therefore saved under the code selected when it was last edited.
    ''' </summary>
    Private Sub DataGridRedoslijed_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridRedoslijed.CellEndEdit
        DataGridRedoslijed.CurrentRow.Cells(0).Value = IDDOK
        Izmjene = 1
    End Sub

    ''' <summary>
    ''' As for DataGridOstD, a click on a row header with a code loads that code's redoslijed rows
    ''' and shows the panel.
    ''' </summary>
    Private Sub DataGridIzlD_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridIzlD.RowHeaderMouseClick
        If DataGridIzlD.CurrentRow.Cells(0).Value <> "" Then
            IDDOK = DataGridIzlD.CurrentRow.Cells(0).Value
            Call LoadRedoslijed()
        End If
    End Sub

    ''' <summary>
    ''' Same for DataGridULD. A row whose code cell is still empty is ignored, so IDDOK and the
    ''' panel stay as they were.
    ''' </summary>
    Private Sub DataGridULD_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridULD.RowHeaderMouseClick
        If DataGridULD.CurrentRow.Cells(0).Value <> "" Then
            IDDOK = DataGridULD.CurrentRow.Cells(0).Value
            Call LoadRedoslijed()
        End If
    End Sub
End Class
