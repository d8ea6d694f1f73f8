''' <summary>
''' Edits two lists of document rows and a set of account codes and flags. The rows live in the
''' dokumentiblagajne table of the database at PUTANJA_SEME_KNIZENJA: DataGridView1 holds group 0
''' and DataGridView2 holds group 1. The settings live in blagajna.ini under FIRMA_PATH and are
''' mirrored in shared variables. On load, the text boxes and checkboxes are filled from those
''' variables and each grid is filled from its group's rows, ordered by id. One ComboBox laid over
''' the form shows and sets column 5 of the current row on the active grid tab. Button1 saves by
''' rewriting the whole table in one transaction from both grids, then writing every setting to the
''' ini file and reading non-empty values back into the variables.
''' </summary>
Public Class frmDokumentiBL
    ''' <summary>
    ''' Set to 1 while the load handler fills the controls and back to 0 at its end;
    ''' ComboBox1_SelectedIndexChanged exits while it is 1, so setting the combo during load never
    ''' writes into grid cells.
    ''' </summary>
    Dim LoadForm As Integer

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    Private Sub DataGridView1_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowLeave
        ' The first grid's code comes from the index of the row being left, padded to three
        ' digits: index 4 gives "005". Column 2 is set to "0", the group this grid belongs to.
        DataGridView1.CurrentRow.Cells(0).Value = Format(e.RowIndex + 1, "000")
        DataGridView1.CurrentRow.Cells(2).Value = "0"
    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
    End Sub

    Private Sub DataGridView2_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.RowLeave
        ' The second grid's codes start at 101: index 0 gives "101" and index 4 gives "105".
        ' Column 2 is set to "1" to match group 1.
        DataGridView2.CurrentRow.Cells(0).Value = Format(e.RowIndex + 101, "")
        DataGridView2.CurrentRow.Cells(2).Value = "1"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim DBB1 As DAO.DBEngine = New DAO.DBEngine()
        Dim VDB1 As DAO.Database
        Dim rs As DAO.Recordset
        Dim Iniupis As IniFile


        VDB1 = DBB1.OpenDatabase(PUTANJA_SEME_KNIZENJA)

        ' The delete and all inserts commit together. On any failure the catch rolls back, closes
        ' the database and rethrows, so the old rows stay and none of the ini writes below run.
        DBB1.BeginTrans()
        Try
        ' The table is emptied first, so after the commit it holds exactly the filled rows of both
        ' grids, in grid order: first grid, then second.
        VDB1.Execute("delete * from dokumentiblagajne")
        rs = VDB1.OpenRecordset("dokumentiblagajne")
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Rows whose column 1 is empty or unset are skipped. An unset value compares equal to
            ' "" here, which also drops the grid's blank new-entry row.
            If DataGridView1.Rows(i).Cells(1).Value <> "" Then


                rs.AddNew()
                ' Fields 1, 2, 4, 5 and 6 take columns 0, 1, 3, 4 and 5. Field 3 is the group and
                ' is fixed per grid, so column 2 of the grid is never saved.
                rs.Fields(1).Value = DataGridView1.Rows(i).Cells(0).Value
                rs.Fields(2).Value = DataGridView1.Rows(i).Cells(1).Value
                rs.Fields(3).Value = 0
                rs.Fields(4).Value = DataGridView1.Rows(i).Cells(3).Value
                rs.Fields(5).Value = DataGridView1.Rows(i).Cells(4).Value
                rs.Fields(6).Value = DataGridView1.Rows(i).Cells(5).Value
                rs.Update()
            End If
        Next
        For i As Integer = 0 To DataGridView2.Rows.Count - 1
            If DataGridView2.Rows(i).Cells(1).Value <> "" Then

                rs.AddNew()
                rs.Fields(1).Value = DataGridView2.Rows(i).Cells(0).Value
                rs.Fields(2).Value = DataGridView2.Rows(i).Cells(1).Value
                ' Group 1 marks these rows, and the load handler reads them back with grupa = 1
                ' into the second grid.
                rs.Fields(3).Value = 1
                rs.Fields(4).Value = DataGridView2.Rows(i).Cells(3).Value
                rs.Fields(5).Value = DataGridView2.Rows(i).Cells(4).Value
                rs.Fields(6).Value = DataGridView2.Rows(i).Cells(5).Value
                rs.Update()
            End If
        Next
            DBB1.CommitTrans()
        Catch
            DBB1.Rollback()
            VDB1.Close()
            Throw
        End Try
        VDB1.Close()

        ' This point is reached only after a successful commit, so database rows and ini settings
        ' are saved together or not at all.
        Iniupis = New IniFile(FIRMA_PATH + "\blagajna.ini")
        Iniupis.PutINISetting("KONTA", "KONTOBL_PVR", TextBox1.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_NVR", TextBox2.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_UKPDV", TextBox5.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PPVR", TextBox3.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PRP", TextBox6.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PRU", TextBox7.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PPVR_FBIH", TextBox31.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PRP_FBIH", TextBox61.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PRU_FBIH", TextBox71.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PPVR_BD", TextBox32.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PRP_BD", TextBox62.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PRU_BD", TextBox72.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_KARTICE", TextBox8.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_VIRMAN", TextBox9.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_SKLPR", TextBox10.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_TRPR", TextBox11.Text)
        Iniupis.PutINISetting("KONTA", "KONTOBL_PDVPR", TextBox12.Text)
        Iniupis.PutINISetting("BLAGAJNA", "BLAGAJNA_SIFRA", TextBox4.Text)
        ' Each flag is written as the negated Val of the control's Checked state; the load handler
        ' assigns the stored variables straight back to Checked.
        Iniupis.PutINISetting("BLAGAJNA", "BLAGAJNA_PDV", -Val(CheckBox1.Checked))
        Iniupis.PutINISetting("BLAGAJNA", "BLAGAJNA_BROJ", -Val(CheckBox2.Checked))
        Iniupis.PutINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA", -Val(CheckBox3.Checked))
        Iniupis.PutINISetting("BLAGAJNA", "BLAGAJNA_DONOS_FIK", -Val(RadioButton1.Checked))
        ' Each setting is read back from the file, and a shared variable changes only when the
        ' value read is non-empty. An empty read leaves the previous value in memory.
        If Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA") <> "" Then BLAGAJNA_DONOS_DA = Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_DA")
        If Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_FIK") <> "" Then BLAGAJNA_DONOS_FIK = Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_DONOS_FIK")

        If Iniupis.GetINISetting("KONTA", "KONTOBL_PVR") <> "" Then KONTOBL_PVR = Iniupis.GetINISetting("KONTA", "KONTOBL_PVR")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_NVR") <> "" Then KONTOBL_NVR = Iniupis.GetINISetting("KONTA", "KONTOBL_NVR")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_UKPDV") <> "" Then KONTOBL_UKPDV = Iniupis.GetINISetting("KONTA", "KONTOBL_UKPDV")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PPVR") <> "" Then KONTOBL_PPVR = Iniupis.GetINISetting("KONTA", "KONTOBL_PPVR")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PRP") <> "" Then KONTOBL_PRP = Iniupis.GetINISetting("KONTA", "KONTOBL_PRP")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PRU") <> "" Then KONTOBL_PRU = Iniupis.GetINISetting("KONTA", "KONTOBL_PRU")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PPVR_FBIH") <> "" Then KONTOBL_PPVR_FBIH = Iniupis.GetINISetting("KONTA", "KONTOBL_PPVR_FBIH")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PRP_FBIH") <> "" Then KONTOBL_PRP_FBIH = Iniupis.GetINISetting("KONTA", "KONTOBL_PRP_FBIH")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PRU_FBIH") <> "" Then KONTOBL_PRU_FBIH = Iniupis.GetINISetting("KONTA", "KONTOBL_PRU_FBIH")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PPVR_BD") <> "" Then KONTOBL_PPVR_BD = Iniupis.GetINISetting("KONTA", "KONTOBL_PPVR_BD")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PRP_BD") <> "" Then KONTOBL_PRP_BD = Iniupis.GetINISetting("KONTA", "KONTOBL_PRP_BD")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PRU_BD") <> "" Then KONTOBL_PRU_BD = Iniupis.GetINISetting("KONTA", "KONTOBL_PRU_BD")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_KARTICE") <> "" Then KONTOBL_KARTICE = Iniupis.GetINISetting("KONTA", "KONTOBL_KARTICE")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_VIRMAN") <> "" Then KONTOBL_VIRMAN = Iniupis.GetINISetting("KONTA", "KONTOBL_VIRMAN")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_SKLPR") <> "" Then KONTOBL_SKLPR = Iniupis.GetINISetting("KONTA", "KONTOBL_SKLPR")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_TRPR") <> "" Then KONTOBL_TRPR = Iniupis.GetINISetting("KONTA", "KONTOBL_TRPR")
        If Iniupis.GetINISetting("KONTA", "KONTOBL_PDVPR") <> "" Then KONTOBL_PDVPR = Iniupis.GetINISetting("KONTA", "KONTOBL_PDVPR")

        If Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_SIFRA") <> "" Then BLAGAJNA_SIFRA = Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_SIFRA")
        If Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_PDV") <> "" Then BLAGAJNA_PDV = Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_PDV")
        If Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_BROJ") <> "" Then BLAGAJNA_BROJ = Iniupis.GetINISetting("BLAGAJNA", "BLAGAJNA_BROJ")
        ' Shown only when both the database and ini steps finished; exceptions from the
        ' transaction have already left the method.
        MsgBox("Podesavanja su uspjesno spremljena")
    End Sub

    Private Sub frmDokumentiBL_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim VDB1 As DAO.Database
        Dim RS1 As DAO.Recordset
        ' Adding rows below raises each grid's SelectionChanged, which sets
        ' ComboBox1.SelectedIndex. This flag keeps the combo handler from copying those indexes
        ' back into rows.
        LoadForm = 1


        TextBox1.Text = KONTOBL_PVR
        TextBox2.Text = KONTOBL_NVR
        TextBox5.Text = KONTOBL_UKPDV
        TextBox3.Text = KONTOBL_PPVR
        TextBox6.Text = KONTOBL_PRP
        TextBox7.Text = KONTOBL_PRU
        TextBox8.Text = KONTOBL_KARTICE
        TextBox9.Text = KONTOBL_VIRMAN
        TextBox10.Text = KONTOBL_SKLPR
        TextBox11.Text = KONTOBL_TRPR
        TextBox12.Text = KONTOBL_PDVPR
        TextBox31.Text = KONTOBL_PPVR_FBIH
        TextBox61.Text = KONTOBL_PRP_FBIH
        TextBox71.Text = KONTOBL_PRU_FBIH
        TextBox32.Text = KONTOBL_PPVR_BD
        TextBox62.Text = KONTOBL_PRP_BD
        TextBox72.Text = KONTOBL_PRU_BD
        TextBox4.Text = BLAGAJNA_SIFRA

        ' These flags come from the shared variables that the save handler fills from the ini
        ' file.
        CheckBox1.Checked = BLAGAJNA_PDV
        CheckBox2.Checked = BLAGAJNA_BROJ
        CheckBox3.Checked = BLAGAJNA_DONOS_DA
        RadioButton1.Checked = BLAGAJNA_DONOS_FIK
        ' RadioButton2 is the alternative to RadioButton1: it is cleared when BLAGAJNA_DONOS_FIK
        ' is 1 and checked for any other value.
        If BLAGAJNA_DONOS_FIK = 1 Then
            RadioButton2.Checked = False
        Else
            RadioButton2.Checked = True
        End If
        ' The combo is moved onto the form itself at a fixed point and raised to the top, so it
        ' stays visible above whichever tab page is shown.
        ComboBox1.Location = New Point(631, 86)
        ComboBox1.Parent = Me
        ComboBox1.BringToFront()
        ComboBox1.Visible = True

        Dim DBB1 As DAO.DBEngine = New DAO.DBEngine
        VDB1 = DBB1.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        ' The grid columns take fields 1 to 6 in order. Field 3, the group, lands in column 2, and
        ' field 6 lands in column 5, the value the combo uses as its index.
        RS1 = VDB1.OpenRecordset("select * from dokumentiblagajne where grupa = 0 order by id")
        While Not RS1.EOF
            DataGridView1.Rows.Add(RS1.Fields(1).Value, RS1.Fields(2).Value, RS1.Fields(3).Value, RS1.Fields(4).Value, RS1.Fields(5).Value, RS1.Fields(6).Value)

            RS1.MoveNext()
        End While

        RS1 = VDB1.OpenRecordset("select * from dokumentiblagajne where grupa =1 order by id")
        While Not RS1.EOF
            DataGridView2.Rows.Add(RS1.Fields(1).Value, RS1.Fields(2).Value, RS1.Fields(3).Value, RS1.Fields(4).Value, RS1.Fields(5).Value, RS1.Fields(6).Value)

            RS1.MoveNext()
        End While
        VDB1.Close()
        ' The timer puts focus and the first combo selection off until after loading; its tick
        ' turns the timer off, so this runs once.
        Timer1.Enabled = True
        LoadForm = 0
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closes without writing anything, so edits not saved with Button1 are discarded.
        Me.Close()
    End Sub

    Private Sub DataGridView2_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs) Handles TabPage3.Click

    End Sub

    Private Sub TabPage2_Click(sender As Object, e As EventArgs) Handles TabPage2.Click

    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tabs 2 and 3 hold no grid, so the combo is hidden there. Tabs 0 and 1 sync it with their
        ' grid's current row before showing it.
        If TabControl1.SelectedIndex = 2 Or TabControl1.SelectedIndex = 3 Then
            ComboBox1.Visible = False
        Else
            If TabControl1.SelectedIndex = 0 Then
                DataGridView1.Focus()
                If DataGridView1.Rows.Count > 0 Then
                    ' Column 5 of the current row is used directly as the combo index, so it must
                    ' be a valid item position. With no rows the combo falls back to the first
                    ' item.
                    ComboBox1.SelectedIndex = DataGridView1.CurrentRow.Cells(5).Value
                Else
                    ComboBox1.SelectedIndex = 0
                End If
            End If
            If TabControl1.SelectedIndex = 1 Then
                DataGridView2.Focus()
                If DataGridView2.Rows.Count > 0 Then
                    ComboBox1.SelectedIndex = DataGridView2.CurrentRow.Cells(5).Value
                Else
                    ComboBox1.SelectedIndex = 0
                End If

            End If
            ' Re-parenting and bringing it to the front again keeps the combo above the newly
            ' shown tab page.
            ComboBox1.Parent = Me
            ComboBox1.BringToFront()
            ComboBox1.Visible = True

        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Skips the write-back while loading. After that, errors such as a grid with no current
        ' row are ignored.
        If LoadForm = 1 Then Exit Sub
        On Error Resume Next
        ' The selected index is stored in column 5 of the current row of the grid on the active
        ' tab, and it is saved as field 6.
        If TabControl1.SelectedIndex = 0 Then DataGridView1.CurrentRow.Cells(5).Value = ComboBox1.SelectedIndex
        If TabControl1.SelectedIndex = 1 Then DataGridView2.CurrentRow.Cells(5).Value = ComboBox1.SelectedIndex
    End Sub

    Private Sub DataGridView2_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.RowEnter

    End Sub

    Private Sub DataGridView1_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
        On Error Resume Next

    End Sub

    Private Sub DataGridView1_Validated(sender As Object, e As EventArgs) Handles DataGridView1.Validated

    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        ' Shows the current row's item type and writes it back, so a new row gets the one shown.
        ComboBox1.SelectedIndex = DataGridView1.CurrentRow.Cells(5).Value
        DataGridView1.CurrentRow.Cells(5).Value = ComboBox1.SelectedIndex
    End Sub

    Private Sub DataGridView1_Leave(sender As Object, e As EventArgs) Handles DataGridView1.Leave


    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
    End Sub

    Private Sub DataGridView2_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView2.SelectionChanged
        ' Mirrors the first grid: the combo shows this row's column 5, and the resulting index is
        ' written back to the row.
        ComboBox1.SelectedIndex = DataGridView2.CurrentRow.Cells(5).Value
        DataGridView2.CurrentRow.Cells(5).Value = ComboBox1.SelectedIndex
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabling first makes this a one-shot step after the load handler.
        Timer1.Enabled = False

        DataGridView1.Focus()
        If DataGridView1.Rows.Count > 0 Then
            ' Uses row 0 rather than the current row, which matches the first selected row right
            ' after loading; an empty grid falls back to index 0.
            ComboBox1.SelectedIndex = DataGridView1.Rows(0).Cells(5).Value
        Else
            ComboBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged

    End Sub

    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged

    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged

    End Sub

    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged

    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub


    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged

    End Sub
End Class
