' Edits booking schemes kept in the DAO database at PUTANJA_SEME_KNIZENJA. Each scheme is the set
' of sema rows sharing one five-part key: document code, unit type, state, entity and account
' type. Each row carries an account, debit and credit entries, a short document name and three
' further accounts. The form's five key fields are set by the open dialog (GroupBox1 with
' DataGridView2) or the new-scheme dialog (GroupBox2), and SemaUpit binds them into every keyed
' query, so loading, the existence check, saving and deleting all act on the last key chosen.
' Columns 1 to 3 of the scheme grid are edited through three combo boxes laid over the current
' row, while typing in column 0 filters an account chart from a second database into DataGridKonto
' for picking, and both grids' column widths are kept in quaviria.ini.
Imports System.IO.Compression
Imports DAO
Imports System.Drawing.Printing
Public Class frmSema
    ''' <summary>
    ''' Text typed so far in column 0, copied from KONTO_PR after each key; Escape writes it back
    ''' into the cell, and CellLeave empties it.
    ''' </summary>
    Dim RIJECKONTO As String
    ''' <summary>
    ''' Keystroke buffer for column 0: printable keys are appended and Backspace drops the last
    ''' character, so typing "2", "0", Backspace leaves "2". It resets to "" whenever the current
    ''' cell is left.
    ''' </summary>
    Dim KONTO_PR As String

    ''' <summary>
    ''' On close, IZ_SEME drops back to 0 (Load set it to 1), the main menu strip is shown again and
    ''' the scheme grid's column widths go to quaviria.ini; frmKnjizenje.LoadVrstaDokAUTO is called
    ''' only when IZ_KNJIZENJA is 1.
    ''' </summary>
    Private Sub frmSema_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        IZ_SEME = 0
        frmMain.MenuStrip.Visible = True
        Dim Ky As Integer
        Dim iniFile As IniFile = New IniFile(appPath + "\quaviria.ini")
        For Ky = 0 To DataGridView1.Columns.Count - 1
            ' Str(Ky) yields a key with a leading space, such as " 0" for the first column; Load
            ' reads with the same Str(Ky), so the two must stay in step for widths to come back.
            iniFile.PutINISetting("SEMADTGRID1", Str(Ky), DataGridView1.Columns(Ky).Width)

        Next
        If IZ_KNJIZENJA = 1 Then

            frmKnjizenje.LoadVrstaDokAUTO()

        End If
    End Sub

    ''' <summary>
    ''' These five fields are the key of the scheme on screen. They start as Nothing, which SemaUpit
    ''' turns into "", and are set only by OtvoriSemu (from the chosen DataGridView2 row) or Button8
    ''' (from the new-scheme combos); saving and deleting use whatever they hold at that moment.
    ''' </summary>
    Dim VrstaDok As String
    Dim VrstaPJ As String
    Dim Sdrzava As String
    Dim Sentitet As String
    Dim SVrstaKonta As String


    ''' <summary>
    ''' Marks the form open through IZ_SEME, fixes the grid's place, restores saved widths, then
    ''' fills the document lists. LoadVrstaDok must come before the PozicijaCombo calls because it
    ''' also copies the item lists into the three overlay combos.
    ''' </summary>
    Private Sub frmUredjivanjeSemaKnjizenja_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridKonto)
        IZ_SEME = 1
        DataGridView1.Top = 140
        DataGridView1.Left = 0
        ' Docked to the bottom, the grid keeps this height on later resizes and only its width
        ' follows the form, leaving 140 pixels above it.
        DataGridView1.Height = Me.Height - 140
        DataGridView1.Dock = DockStyle.Bottom
        Dim Ky As Integer
        Dim iniFile As IniFile = New IniFile(appPath + "\quaviria.ini")
        For Ky = 0 To DataGridView1.Columns.Count - 1


            ' Val of a missing or non-numeric setting is 0, so columns without a stored width keep
            ' their designer width.
            If Val(iniFile.GetINISetting("SEMADTGRID1", Str(Ky))) = 0 Then

            Else
                DataGridView1.Columns(Ky).Width = Val(iniFile.GetINISetting("SEMADTGRID1", Str(Ky)))
            End If
        Next

        LoadVrstaDok()

        PozicijaCombo31()

        PozicijaCombo32()
        PozicijaCombo33()
    End Sub
    ''' <summary>
    ''' Places ComboBox31 over column 1 of row RoWIndeks. Left is the row header width plus column
    ''' 0's width; top is the grid top plus the header height plus row 0's height times RoWIndeks,
    ''' so every row is taken as tall as row 0. With top 140, header 23, row height 22 and RoWIndeks
    ''' 2, the combo sits at 140 + 23 + 44 = 207. Label16 shows the row height used.
    ''' </summary>
    Private Sub PozicijaCombo31()
        Dim CEL_WIDTH As Integer
        CEL_WIDTH = DataGridView1.RowHeadersWidth + DataGridView1.Columns(0).Width
        Dim RORIGHT As Integer
        RORIGHT = DataGridView1.Rows(0).Height
        Label16.Text = RORIGHT
        ComboBox31.Top = DataGridView1.Top + DataGridView1.ColumnHeadersHeight + RORIGHT * RoWIndeks
        ComboBox31.Left = CEL_WIDTH
        ComboBox31.Width = DataGridView1.Columns(1).Width
        ComboBox31.Visible = True


    End Sub
    ''' <summary>
    ''' Same placement for ComboBox32 over column 2; left adds only the visible ones of columns 0
    ''' and 1, so with a 40-pixel row header and widths 80 and 100 it starts at 220.
    ''' </summary>
    Private Sub PozicijaCombo32()
        Dim CEL_WIDTH As Integer
        CEL_WIDTH = DataGridView1.RowHeadersWidth
        Dim i As Integer
        For i = 0 To 1
            If DataGridView1.Columns(i).Visible Then
                CEL_WIDTH = CEL_WIDTH + DataGridView1.Columns(i).Width

            End If

        Next

        Dim RORIGHT As Integer
        RORIGHT = DataGridView1.Rows(0).Height
        Label16.Text = RORIGHT
        ComboBox32.Top = DataGridView1.Top + DataGridView1.ColumnHeadersHeight + RORIGHT * RoWIndeks
        ComboBox32.Left = CEL_WIDTH
        ComboBox32.Width = DataGridView1.Columns(2).Width
        ComboBox32.Visible = True


    End Sub
    ''' <summary>
    ''' Same placement for ComboBox33 over column 3, adding the visible widths of columns 0 to 2.
    ''' </summary>
    Private Sub PozicijaCombo33()
        Dim CEL_WIDTH As Integer
        CEL_WIDTH = DataGridView1.RowHeadersWidth
        Dim i As Integer
        For i = 0 To 2
            If DataGridView1.Columns(i).Visible Then
                CEL_WIDTH = CEL_WIDTH + DataGridView1.Columns(i).Width

            End If

        Next

        Dim RORIGHT As Integer
        RORIGHT = DataGridView1.Rows(0).Height
        Label16.Text = RORIGHT
        ComboBox33.Top = DataGridView1.Top + DataGridView1.ColumnHeadersHeight + RORIGHT * RoWIndeks
        ComboBox33.Left = CEL_WIDTH
        ComboBox33.Width = DataGridView1.Columns(3).Width
        ComboBox33.Visible = True


    End Sub
    ''' <summary>
    ''' Fills ComboVrstaDok and ComboBox8 from the korisnik table in three groups, tipulazizlaz 0, 1
    ''' and 2, each ordered by idbroj, with a title line and separator lines around each group. Both
    ''' lists are rebuilt from empty on every call, and at the end AzurirajCombaDatagrid copies
    ''' ComboBox8 into ComboBox33, so the overlay list follows it.
    ''' </summary>
    Sub LoadVrstaDok()
        Dim Dbe As DBEngine
        Dbe = New DBEngine
        Dim DB As DAO.Database
        DB = Dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        ComboVrstaDok.Items.Clear()
        ComboBox8.Items.Clear()
        ComboVrstaDok.Items.Add("ULAZNI DOKUMENTI")
        ComboVrstaDok.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        ComboBox8.Items.Add("ULAZNI DOKUMENTI")
        ComboBox8.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        Dim RS_IsporukaF As DAO.Recordset
        Dim RedniBroj As Integer = 1
        RS_IsporukaF = DB.OpenRecordset("select * from korisnik where tipulazizlaz = 0 order by idbroj")
        Do Until RS_IsporukaF.EOF
            ' The ComboVrstaDok text starts with field 1, whose first three characters later serve
            ' as the document code; the ComboBox8 text starts with field 4, and the part before "
            ' - " is what column 3 of the scheme grid stores.
            ComboVrstaDok.Items.Add(RS_IsporukaF.Fields(1).Value & " - " & RS_IsporukaF.Fields(3).Value & " [" & RS_IsporukaF.Fields(4).Value & "]")
            ComboBox8.Items.Add(RS_IsporukaF.Fields(4).Value & " - " & RS_IsporukaF.Fields(3).Value)
            RS_IsporukaF.MoveNext()
        Loop
        RS_IsporukaF = DB.OpenRecordset("select * from korisnik where tipulazizlaz = 1 order by idbroj")
        ComboVrstaDok.Items.Add("=====================================================================================")
        ComboVrstaDok.Items.Add("IZLAZNI DOKUMENTI")
        ComboVrstaDok.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        ComboBox8.Items.Add("=====================================================================================")
        ComboBox8.Items.Add("IZLAZNI DOKUMENTI")
        ComboBox8.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        RedniBroj = 1
        Do Until RS_IsporukaF.EOF
            ComboVrstaDok.Items.Add(RS_IsporukaF.Fields(1).Value & " - " & RS_IsporukaF.Fields(3).Value & " [" & RS_IsporukaF.Fields(4).Value & "]")
            ComboBox8.Items.Add(RS_IsporukaF.Fields(4).Value & " - " & RS_IsporukaF.Fields(3).Value)
            RS_IsporukaF.MoveNext()
        Loop

        RS_IsporukaF = DB.OpenRecordset("select * from korisnik where tipulazizlaz = 2 order by idbroj")
        ComboVrstaDok.Items.Add("=====================================================================================")
        ComboVrstaDok.Items.Add("OSTALI DOKUMENTI")
        ComboVrstaDok.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        ComboBox8.Items.Add("=====================================================================================")
        ComboBox8.Items.Add("OSTALI DOKUMENTI")
        ComboBox8.Items.Add("----------------------------------------------------------------------------------------------------------------------------------------------------")
        RedniBroj = 1
        Do Until RS_IsporukaF.EOF
            ComboVrstaDok.Items.Add(RS_IsporukaF.Fields(1).Value & " - " & RS_IsporukaF.Fields(3).Value & " [" & RS_IsporukaF.Fields(4).Value & "]")
            ComboBox8.Items.Add(RS_IsporukaF.Fields(4).Value & " - " & RS_IsporukaF.Fields(3).Value)
            RS_IsporukaF.MoveNext()
        Loop

        ComboVrstaDok.Items.Add("=====================================================================================")
        ComboBox8.Items.Add("=====================================================================================")

        ' Index 0 is the first group's title line, which has no " - " and so cannot pass Button8's
        ' check until a real document is chosen.
        ComboVrstaDok.SelectedIndex = 0
        DB.Close()
        AzurirajCombaDatagrid()
    End Sub


    ''' <summary>
    ''' Centres both dialogs on the form; a 1000-pixel-wide form and a 400-pixel group give a left
    ''' of 500 - 200 = 300.
    ''' </summary>
    Private Sub frmUredjivanjeSemaKnjizenja_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        GroupBox1.Left = (Me.Width / 2) - (GroupBox1.Width / 2)
        GroupBox1.Top = (Me.Height / 2) - (GroupBox1.Height / 2)
        GroupBox2.Left = (Me.Width / 2) - (GroupBox2.Width / 2)
        GroupBox2.Top = (Me.Height / 2) - (GroupBox2.Height / 2)
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged

    End Sub

    Private Sub DataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Loads the scheme picked in DataGridView2: the key comes from its current row, all sema rows
    ''' with that key are read in id order into the grid, and the overlays are moved to row 0 and
    ''' given its values. The grid stays hidden while rows are added, and DoEvents keeps the form
    ''' responsive during the loop.
    ''' </summary>
    Private Sub OtvoriSemu()
        DataGridView1.Visible = False
        ' Column 1 holds the ComboVrstaDok text found by ImeDokumenta, so its first three
        ' characters give back the code that ImeDokumenta matched on; when no item matched, the
        ' cell is "" and so is the code.
        VrstaDok = Microsoft.VisualBasic.Left(DataGridView2.CurrentRow.Cells(1).Value, 3)


        VrstaPJ = DataGridView2.CurrentRow.Cells(2).Value
        Sdrzava = DataGridView2.CurrentRow.Cells(3).Value
        Sentitet = DataGridView2.CurrentRow.Cells(4).Value
        SVrstaKonta = DataGridView2.CurrentRow.Cells(5).Value

        DataGridView1.Rows.Clear()

        Dim Upit As String

        Dim dbe As DBEngine
        dbe = New DBEngine
        Dim db As DAO.Database

        Dim RS_Ishodi As DAO.Recordset

        ' Columns 0 to 6 of the grid take these seven fields in this order;
        ' SpremiToolStripMenuItem_Click writes them back by table position.
        Upit = "SELECT konto, iznosd, iznosp,nazivdok,KONTOBD,KONTOFB,KONTORS  FROM sema where dokument = [pDokument] and vrstapj = [pVrstaPJ] and drzava = [pDrzava] and entitet = [pEntitet] and vrstak = [pVrstaK] ORDER BY id"
        db = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)

        RS_Ishodi = SemaUpit(db, Upit).OpenRecordset()
        Dim BrojStavki As Integer = 0
        Do Until RS_Ishodi.EOF
            System.Windows.Forms.Application.DoEvents()

            DataGridView1.Rows.Add()
            DataGridView1.Rows(BrojStavki).Cells(0).Value = RS_Ishodi.Fields(0).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(1).Value = RS_Ishodi.Fields(1).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(2).Value = RS_Ishodi.Fields(2).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(3).Value = RS_Ishodi.Fields(3).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(4).Value = RS_Ishodi.Fields(4).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(5).Value = RS_Ishodi.Fields(5).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(6).Value = RS_Ishodi.Fields(6).Value.ToString()
            BrojStavki = BrojStavki + 1


            RS_Ishodi.MoveNext()
        Loop

        RoWIndeks = 0
        PozicijaCombo31()
        PozicijaCombo32()
        PozicijaCombo33()
        ComboBox31.Text = DataGridView1.Rows(0).Cells(1).Value
        ComboBox32.Text = DataGridView1.Rows(0).Cells(2).Value

        Dim X_Broj As Integer


        For X_Broj = 0 To ComboBox33.Items.Count - 1
            ' Same prefix rule as CellClick. Row 0 drives the overlay combos because the row index
            ' is reset to 0 above.
            If Microsoft.VisualBasic.Left(ComboBox33.Items(X_Broj), Len(DataGridView1.Rows(0).Cells(3).Value)) = DataGridView1.Rows(0).Cells(3).Value Then
                ComboBox33.SelectedIndex = X_Broj
                Exit For
            End If
        Next


        db.Close()

        ' Label12 shows the full document text from DataGridView2 followed by the other four key
        ' parts, separated by "; ".
        Label12.Text = DataGridView2.CurrentRow.Cells(1).Value & "; " & VrstaPJ & "; " & Sdrzava & "; " & Sentitet & "; " & SVrstaKonta


        DataGridView1.Visible = True

        GroupBox1.Visible = False
    End Sub
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

    End Sub

    Private Sub DataGridView1_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp

    End Sub


    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    ''' <summary>
    ''' Lists every distinct key in sema, one DataGridView2 row each, numbered from 1 and ordered by
    ''' the five key columns, then shows the open dialog. DISTINCTROW with GROUP BY over all five
    ''' columns gives one row per key however many scheme lines share it.
    ''' </summary>
    Private Sub OtvoriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OtvoriToolStripMenuItem.Click
        Dim VDOK As String
        VDOK = Microsoft.VisualBasic.Left(ComboVrstaDok.Text, 2)
        Dim RS_Vrsta As DAO.Recordset
        Dim dbe As DBEngine
        dbe = New DBEngine
        Dim db As DAO.Database
        Dim Upit As String = "SELECT DISTINCTROW sema.dokument, sema.VRSTAPJ, sema.drzava, sema.entitet, sema.vrstak FROM sema GROUP BY sema.dokument, sema.VRSTAPJ, sema.drzava, sema.entitet, sema.vrstak ORDER BY sema.dokument, sema.VRSTAPJ, sema.drzava, sema.entitet, sema.vrstak"
        db = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        Dim RR As Integer = 1
        DataGridView2.Rows.Clear()
        RS_Vrsta = db.OpenRecordset(Upit)
        Do Until RS_Vrsta.EOF
            ' The document column shows the ComboVrstaDok item for the stored code rather than the
            ' code itself, so LoadVrstaDok must have run; OtvoriSemu takes the first three
            ' characters back out.
            DataGridView2.Rows.Add(RR, ImeDokumenta(RS_Vrsta.Fields(0).Value), RS_Vrsta.Fields(1).Value, RS_Vrsta.Fields(2).Value, RS_Vrsta.Fields(3).Value, RS_Vrsta.Fields(4).Value)
            RR = RR + 1
            RS_Vrsta.MoveNext()
        Loop
        GroupBox1.Visible = True
        DataGridView2.Visible = True
        DataGridView2.Focus()
        db.Close()

    End Sub

    ''' <summary>
    ''' Returns the first ComboVrstaDok item whose first three characters equal Tip, or "" when none
    ''' does; only those three characters are compared, so the earliest item sharing them wins.
    ''' </summary>
    Function ImeDokumenta(ByVal Tip As String)
        ImeDokumenta = ""
        Dim X_Broj As Integer
        For X_Broj = 0 To ComboVrstaDok.Items.Count - 1
            If Microsoft.VisualBasic.Left(ComboVrstaDok.Items(X_Broj), 3) = Tip Then
                ImeDokumenta = ComboVrstaDok.Items(X_Broj)
                Exit For
            End If
        Next
    End Function

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        GroupBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Button2 loads the scheme selected in the open dialog.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        OtvoriSemu()
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        GroupBox2.Visible = False
    End Sub

    ''' <summary>
    ''' Checks that all five parts of a new key are chosen, stores them in the key fields, then
    ''' either loads the existing scheme with that key or clears the grid for a new one. Nothing
    ''' reaches the database here; a new scheme exists only after SpremiToolStripMenuItem_Click.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Header and separator lines in ComboVrstaDok contain no " - ", so they fail this test.
        If ComboVrstaDok.Text = "" Or InStr(ComboVrstaDok.Text, " - ") = 0 Or ComboBox2.Text = "" Or ComboBox3.Text = "" Or ComboBox4.Text = "" Or ComboBox5.Text = "" Then
            MsgBox("Morate odrediti sve osobine nove šeme knjiženja")
            Exit Sub
        End If

        ' Only the first three characters are kept as the document code, the same width OtvoriSemu
        ' and ImeDokumenta use.
        VrstaDok = Microsoft.VisualBasic.Left(ComboVrstaDok.Text, 3)


        VrstaPJ = ComboBox2.Text
        Sdrzava = ComboBox3.Text
        Sentitet = ComboBox4.Text
        SVrstaKonta = ComboBox5.Text

        ' DokumentIma reads the key set just above, so these assignments must come before the
        ' check.
        If DokumentIma() = True Then
            MsgBox("Takav dokument vec postoji", MsgBoxStyle.Information)
            ' OtvoriSemu2 is used rather than OtvoriSemu because the key comes from the combos
            ' here, not from a DataGridView2 row.
            OtvoriSemu2()

            GroupBox2.Visible = False

        Else

            Label12.Text = "Izrada nove šeme: " & ComboVrstaDok.Text & "; " & VrstaPJ & "; " & Sdrzava & "; " & Sentitet & "; " & SVrstaKonta
            GroupBox2.Visible = False
            DataGridView1.Rows.Clear()
        End If

    End Sub

    Private Sub ComboVrstaDok_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboVrstaDok.SelectedIndexChanged

    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Opens the new-scheme dialog with focus on the document list.
    ''' </summary>
    Private Sub NovaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NovaToolStripMenuItem.Click

        GroupBox2.Visible = True
        ComboVrstaDok.Focus()
    End Sub

    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click

        GroupBox2.Visible = False

    End Sub
    ''' <summary>
    ''' Index of the grid row the three overlay combos sit on; CellClick sets it, opening or
    ''' deleting a scheme resets it to 0, and every PozicijaCombo call reads it.
    ''' </summary>
    Dim RoWIndeks As Integer

    ''' <summary>
    ''' Saves the grid as the scheme for the current key. Every row with an account in column 0 must
    ''' have a short document name in column 3; then all stored rows for the key are deleted and
    ''' each row with an account is added again in grid order, so the table holds what the grid
    ''' shows and rows without an account are dropped.
    ''' </summary>
    Private Sub SpremiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpremiToolStripMenuItem.Click
        Dim BrojRedova As Integer
        BrojRedova = DataGridView1.Rows.Count - 1
        Dim IndexR As Integer

        For IndexR = 0 To BrojRedova
            ' A cell that was never filled holds Nothing, which VB compares equal to "", so the
            ' blank new row passes this check and is skipped when rows are added.
            If (DataGridView1.Rows(IndexR).Cells(3).Value = "" And (DataGridView1.Rows(IndexR).Cells(0).Value <> "")) Then
                MsgBox("Fali Vam skraceni naziv dokumenta za opis knjizenja")
                Exit Sub
            End If
        Next
        Dim dbe As DBEngine
        dbe = New DBEngine
        Dim dB As DAO.Database

        Dim RS As DAO.Recordset
        dB = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)

        SemaUpit(dB, "DELETE from sema where dokument = [pDokument] and vrstapj = [pVrstaPJ] and drzava = [pDrzava] and entitet = [pEntitet] and vrstak = [pVrstaK]").Execute()
        ' Opening the table by name gives a recordset that takes AddNew; fields are then filled by
        ' their position in the sema table, not by name.
        RS = dB.OpenRecordset("sema")

        For IndexR = 0 To BrojRedova
            If DataGridView1.Rows(IndexR).Cells(0).Value <> "" Then
                RS.AddNew()    'Pokrećemo kreiranje novog sloga 

                RS.Fields(1).Value = VrstaDok 'Vrstadok
                RS.Fields(2).Value = VrstaPJ 'Vrsta poslovne jedinice
                RS.Fields(3).Value = Sdrzava 'Drzava
                RS.Fields(4).Value = Sentitet 'Entitet
                RS.Fields(5).Value = SVrstaKonta 'vrsta konta
                RS.Fields(6).Value = DataGridView1.Rows(IndexR).Cells(0).Value 'Konto
                RS.Fields(7).Value = DataGridView1.Rows(IndexR).Cells(1).Value 'Iznos duguje
                RS.Fields(8).Value = DataGridView1.Rows(IndexR).Cells(2).Value 'iznos potrazuje
                RS.Fields(10).Value = DataGridView1.Rows(IndexR).Cells(4).Value 'Konto Brcko Distrikt
                RS.Fields(11).Value = DataGridView1.Rows(IndexR).Cells(5).Value 'Konto Za Federaciju BiH
                RS.Fields(12).Value = DataGridView1.Rows(IndexR).Cells(6).Value 'Konto Za Republiku Srpsku
                RS.Fields(9).Value = DataGridView1.Rows(IndexR).Cells(3).Value 'Skraceni naziv dokumenta za opis knjizenja
                ' Update with type 1 (dbUpdateRegular) and Force False commits the new record.
                RS.Update(1, False)    'Prihvata novi slog 

            End If
        Next


        dB.Close()

        Label12.Text = ComboVrstaDok.Text & "; " & VrstaPJ & "; " & Sdrzava & "; " & Sentitet & "; " & SVrstaKonta
        MsgBox("Sema je uspjesno spremljena")
    End Sub
    ''' <summary>
    ''' Deletes every stored row with the current key after a Yes answer, then empties the grid and
    ''' parks the cleared overlays on row 0.
    ''' </summary>
    Private Sub IzbrisiOvuSemuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IzbrisiOvuSemuToolStripMenuItem.Click
        Dim Konto As Integer
        Konto = MsgBox("Da li ste sigurni da zelite da izbrisete ovu semu knjizenja ?", MsgBoxStyle.YesNo)
        ' MsgBox returns a MsgBoxResult; its No shares the value 7 with DialogResult.No, so this
        ' test catches the No answer.
        If Konto = DialogResult.No Then Exit Sub
        Dim dbe As DBEngine
        dbe = New DBEngine
        Dim dB As DAO.Database


        dB = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)

        ' The key fields stay as they were, so a save right after this writes the now-empty grid
        ' under the same key, which adds nothing.
        SemaUpit(dB, "DELETE from sema where dokument = [pDokument] and vrstapj = [pVrstaPJ] and drzava = [pDrzava] and entitet = [pEntitet] and vrstak = [pVrstaK]").Execute()


        dB.Close()
        DataGridView1.Rows.Clear()
        RoWIndeks = 0
        PozicijaCombo31()
        PozicijaCombo32()
        PozicijaCombo33()
        ' Index -1 makes the overlays blank, and their SelectedIndexChanged handlers return early
        ' on -1, so no cell is written.
        ComboBox31.SelectedIndex = -1
        ComboBox32.SelectedIndex = -1
        ComboBox33.SelectedIndex = -1
    End Sub
    Private Sub Label14_Click(sender As Object, e As EventArgs) Handles Label14.Click
        GroupBox1.Visible = False
    End Sub

    Private Sub DatotekaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatotekaToolStripMenuItem.Click

    End Sub

    Private Sub ZatvoriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZatvoriToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' The menu handlers ignore their arguments, so the toolbar buttons pass Nothing.
        NovaToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        OtvoriToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        SpremiToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub DodajOvuŠemuUPredloškeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DodajOvuŠemuUPredloškeToolStripMenuItem.Click
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        DodajOvuŠemuUPredloškeToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click


        ' Shows frmDokumenti with this form as owner.
        frmDokumenti.Show(Me)

    End Sub

    ''' <summary>
    ''' Builds a two-character number for a korisnik record of type Tip. The default is "41", "51"
    ''' or "61"; when records of that type exist, field 1 of the one with the highest Cint(idbroj)
    ''' is raised by one and its last digit follows the type's first digit. Field 1 of 47 gives 48
    ''' and "48"; 49 gives 50 and "40". A Tip other than 0, 1 or 2 returns "".
    ''' </summary>
    Private Function IDbroj(Tip As Integer) As String
        IDbroj = ""
        If Tip = 0 Then IDbroj = "41"
        If Tip = 1 Then IDbroj = "51"
        If Tip = 2 Then IDbroj = "61"
        Dim dbe As DBEngine
        dbe = New DBEngine
        Dim dB As DAO.Database
        Dim RS As DAO.Recordset
        dB = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        RS = dB.OpenRecordset("select * from korisnik where TipUlazIzlaz = " & Tip)
        ' Right after opening, RecordCount is non-zero whenever any record exists, so it serves
        ' here only as an emptiness test.
        If RS.RecordCount = 0 Then

        Else

            RS = Nothing
            RS = dB.OpenRecordset("select * from korisnik where TipUlazIzlaz = " & Tip & " order by Cint(idbroj) DESC")
            If RS.RecordCount > 0 Then
                ' Str puts a leading space before non-negative numbers, which LTrim removes before
                ' Right takes the last digit.
                If Tip = 0 Then IDbroj = "4" & Microsoft.VisualBasic.Right(LTrim(Str(CInt(RS.Fields(1).Value) + 1)), 1)
                If Tip = 1 Then IDbroj = "5" & Microsoft.VisualBasic.Right(LTrim(Str(CInt(RS.Fields(1).Value) + 1)), 1)
                If Tip = 2 Then IDbroj = "6" & Microsoft.VisualBasic.Right(LTrim(Str(CInt(RS.Fields(1).Value) + 1)), 1)
            End If
        End If
        dB.Close()
    End Function

    ''' <summary>
    ''' Builds an unnamed, unsaved QueryDef for Upit and binds the five key fields by name, with
    ''' Nothing turned into "". Every query passed here must declare all five parameters
    ''' [pDokument], [pVrstaPJ], [pDrzava], [pEntitet] and [pVrstaK].
    ''' </summary>
    Private Function SemaUpit(db As DAO.Database, Upit As String) As DAO.QueryDef
        Dim qd As DAO.QueryDef = db.CreateQueryDef("", Upit)
        qd.Parameters("pDokument").Value = If(VrstaDok, "")
        qd.Parameters("pVrstaPJ").Value = If(VrstaPJ, "")
        qd.Parameters("pDrzava").Value = If(Sdrzava, "")
        qd.Parameters("pEntitet").Value = If(Sentitet, "")
        qd.Parameters("pVrstaK").Value = If(SVrstaKonta, "")
        Return qd
    End Function



    ''' <summary>
    ''' Copies the items of ComboBox6, ComboBox7 and ComboBox8 into the overlay combos 31, 32 and
    ''' 33, replacing what they held.
    ''' </summary>
    Private Sub AzurirajCombaDatagrid()


        ComboBox31.Items.Clear()
        Dim F As Integer
        For F = 0 To ComboBox6.Items.Count - 1
            ComboBox31.Items.Add(ComboBox6.Items.Item(F))
        Next

        ComboBox32.Items.Clear()
        Dim F32 As Integer
        For F32 = 0 To ComboBox7.Items.Count - 1
            ComboBox32.Items.Add(ComboBox7.Items.Item(F32))
        Next

        ComboBox33.Items.Clear()
        Dim F33 As Integer
        For F33 = 0 To ComboBox8.Items.Count - 1

            ComboBox33.Items.Add(ComboBox8.Items.Item(F33))
        Next

    End Sub

    ''' <summary>
    ''' True when at least one sema row exists for the current key; it runs the loaders' query but
    ''' only checks the count.
    ''' </summary>
    Private Function DokumentIma() As Boolean
        DokumentIma = False
        Dim Upit As String
        Dim dbe As DBEngine
        dbe = New DBEngine
        Dim db As DAO.Database
        Dim RS_Ishodi As DAO.Recordset
        Upit = "SELECT konto, iznosd, iznosp,nazivdok,KONTOBD,KONTOFB,KONTORS  FROM sema where dokument = [pDokument] and vrstapj = [pVrstaPJ] and drzava = [pDrzava] and entitet = [pEntitet] and vrstak = [pVrstaK] ORDER BY id"
        db = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        RS_Ishodi = SemaUpit(db, Upit).OpenRecordset()
        If RS_Ishodi.RecordCount > 0 Then
            DokumentIma = True
        End If
        RS_Ishodi.Close()
        db.Close()
    End Function

    ''' <summary>
    ''' Loads the scheme for the key already in the fields, as Button8 sets it, without reading
    ''' DataGridView2. Column 3 is filled only when the stored short name equals the code before " -
    ''' " in some ComboBox8 item; otherwise it stays empty.
    ''' </summary>
    Private Sub OtvoriSemu2()
        DataGridView1.Visible = False
        DataGridView1.Rows.Clear()

        Dim Upit As String

        Dim dbe As DBEngine
        dbe = New DBEngine
        Dim db As DAO.Database

        Dim RS_Ishodi As DAO.Recordset

        Upit = "SELECT konto, iznosd, iznosp,nazivdok,KONTOBD,KONTOFB,KONTORS  FROM sema where dokument = [pDokument] and vrstapj = [pVrstaPJ] and drzava = [pDrzava] and entitet = [pEntitet] and vrstak = [pVrstaK] ORDER BY id"
        db = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)

        RS_Ishodi = SemaUpit(db, Upit).OpenRecordset()
        Dim BrojStavki As Integer = 0
        Do Until RS_Ishodi.EOF
            System.Windows.Forms.Application.DoEvents()
            DataGridView1.Rows.Add()
            DataGridView1.Rows(BrojStavki).Cells(0).Value = RS_Ishodi.Fields(0).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(1).Value = RS_Ishodi.Fields(1).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(2).Value = RS_Ishodi.Fields(2).Value.ToString()


            DataGridView1.Rows(BrojStavki).Cells(4).Value = RS_Ishodi.Fields(4).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(5).Value = RS_Ishodi.Fields(5).Value.ToString()
            DataGridView1.Rows(BrojStavki).Cells(6).Value = RS_Ishodi.Fields(6).Value.ToString()

            For ComboIndex = 0 To ComboBox8.Items.Count - 1
                Dim Str As String
                Dim ZagradaX = InStr(ComboBox8.Items(ComboIndex).ToString, " - ")
                If ZagradaX > 0 Then
                    ' Extracts the code before the first " - ". For "ABC - Name" this gives
                    ' "ABC". Items without " - " are never matched.
                    Str = Mid(ComboBox8.Items(ComboIndex).ToString, 1, ZagradaX - 1)


                    If Str = RS_Ishodi.Fields(3).Value.ToString() Then
                        DataGridView1.Rows(BrojStavki).Cells(3).Value = Str
                        Exit For
                    End If
                End If
            Next
            BrojStavki = BrojStavki + 1
            RS_Ishodi.MoveNext()
        Loop
        db.Close()

        ' Unlike OtvoriSemu, the label takes the document text from ComboVrstaDok, which Button8
        ' has just checked.
        Label12.Text = ComboVrstaDok.Text & "; " & VrstaPJ & "; " & Sdrzava & "; " & Sentitet & "; " & SVrstaKonta


        DataGridView1.Visible = True
        ' The overlay combos move to row 0 and show its values, as a click on that row does.
        DataGridView1.CurrentCell = DataGridView1.Rows(0).Cells(1)
        DataGridView1_CellClick(Nothing, New DataGridViewCellEventArgs(1, 0))

        GroupBox1.Visible = False
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        IzbrisiOvuSemuToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmSema_MinimumSizeChanged(sender As Object, e As EventArgs) Handles Me.MinimumSizeChanged

    End Sub

    ''' <summary>
    ''' For column 3 edited through a combo box editor, commits are routed to
    ''' ComboBox_SelectionchangeCommitted; removing before adding keeps one handler however often
    ''' the editor is shown.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        If DataGridView1.CurrentCell.ColumnIndex = 3 Then
            Dim cmb As ComboBox = TryCast(e.Control, ComboBox)
            If cmb IsNot Nothing Then
                RemoveHandler cmb.SelectionChangeCommitted, AddressOf ComboBox_SelectionchangeCommitted
                AddHandler cmb.SelectionChangeCommitted, AddressOf ComboBox_SelectionchangeCommitted
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cuts a committed choice to its first three characters, so "ABC - Name" becomes "ABC";
    ''' choosing the item at index 0 keeps its full text.
    ''' </summary>
    Private Sub ComboBox_SelectionchangeCommitted(sender As Object, e As EventArgs)
        Dim cmb As ComboBox = DirectCast(sender, ComboBox)
        If cmb.SelectedIndex <> 0 Then

            cmb.Text = Microsoft.VisualBasic.Left(cmb.Text, 3)
        End If
    End Sub

    Private Sub frmSema_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

    End Sub

    ''' <summary>
    ''' Dragging a column border changes the x positions of the cells the overlays cover, so they
    ''' are placed again.
    ''' </summary>
    Private Sub DataGridView1_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged

        PozicijaCombo31()

        PozicijaCombo32()
        PozicijaCombo33()
    End Sub


    Private Sub DataGridView1_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowLeave

    End Sub

    Private Sub DataGridView1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEnter

    End Sub

    Private Sub DataGridView1_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowEnter

    End Sub

    ''' <summary>
    ''' Makes the clicked row the one the overlays edit: stores its index, moves them there and
    ''' loads the current row's columns 1 to 3 into them. The values come from CurrentRow rather
    ''' than e.RowIndex, which is why OtvoriSemu2 sets CurrentCell before calling this.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        RoWIndeks = e.RowIndex

        Label15.Text = RoWIndeks
        PozicijaCombo31()

        PozicijaCombo32()
        PozicijaCombo33()

        ' Nothing and "" both count as empty; index -1 blanks the combo without its handler
        ' writing back.
        If DataGridView1.CurrentRow.Cells(1).Value = "" Then
            ComboBox31.SelectedIndex = -1
        Else
            ComboBox31.Text = DataGridView1.CurrentRow.Cells(1).Value
        End If


        If DataGridView1.CurrentRow.Cells(2).Value = "" Then
            ComboBox32.SelectedIndex = -1
        Else
            ComboBox32.Text = DataGridView1.CurrentRow.Cells(2).Value
        End If

        If DataGridView1.CurrentRow.Cells(3).Value = "" Then
            ComboBox33.SelectedIndex = -1
        Else
            Dim X_Broj As Integer


            For X_Broj = 0 To ComboBox33.Items.Count - 1
                ' The cell's code is compared with the same number of leading characters of each
                ' item, so "ABC" matches "ABC - Name"; the first item in list order that matches
                ' is selected.
                If Microsoft.VisualBasic.Left(ComboBox33.Items(X_Broj), Len(DataGridView1.CurrentRow.Cells(3).Value)) = DataGridView1.CurrentRow.Cells(3).Value Then
                    ComboBox33.SelectedIndex = X_Broj
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Writes the chosen text into column 1 of the current row; -1, set when a cell is empty or a
    ''' scheme is cleared, is ignored so it never blanks a cell.
    ''' </summary>
    Private Sub ComboBox31_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox31.SelectedIndexChanged
        If ComboBox31.SelectedIndex = -1 Then Exit Sub
        DataGridView1.CurrentRow.Cells(1).Value = ComboBox31.Text
    End Sub

    Private Sub ComboBox32_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox32.SelectedIndexChanged
        If ComboBox32.SelectedIndex = -1 Then Exit Sub
        DataGridView1.CurrentRow.Cells(2).Value = ComboBox32.Text
    End Sub

    ''' <summary>
    ''' Stores only the code before " - " in column 3, so "ABC - Name" leaves "ABC"; title and
    ''' separator lines hold no " - " and leave the cell as it was.
    ''' </summary>
    Private Sub ComboBox33_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox33.SelectedIndexChanged

        If ComboBox33.SelectedIndex = -1 Then Exit Sub
        Dim A = InStr(ComboBox33.Text, " - ")
        If A > 0 Then
            DataGridView1.CurrentRow.Cells(3).Value = Mid(ComboBox33.Text, 1, A - 1)
        End If
    End Sub

    ''' <summary>
    ''' Drives the account lookup for column 0. Each printable key grows KONTO_PR and each Backspace
    ''' shrinks it; a non-empty result is searched with FilterKonto and an empty one hides the list.
    ''' Escape acts in any column: it hides the list and puts the typed text back into column 0.
    ''' </summary>
    Private Sub DataGridView1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView1.KeyPress
        ' Mono's grid hands the key that starts an edit on to the editing TextBox, then raises its own
        ' KeyPress for it too: the TextBox's has counted it.
        If sender Is DataGridView1 And DataGridView1.IsCurrentCellInEditMode Then Exit Sub

        If (e.KeyChar = Convert.ToChar(Keys.Escape)) Then

            DataGridKonto.Visible = False
            Button1.Visible = False
            DataGridView1.CurrentRow.Cells(0).Value = RIJECKONTO
        Else
            If DataGridView1.CurrentCell.ColumnIndex = 0 Then


                If DataGridView1.CurrentCell.ColumnIndex = 0 Then
                    If (e.KeyChar <> Convert.ToChar(Keys.Back)) Then
                        KONTO_PR = KONTO_PR + e.KeyChar
                    End If
                    If (e.KeyChar = Convert.ToChar(Keys.Back)) Then
                        ' A one-character buffer becomes "", and the next line then skips it
                        ' because its length is 0.
                        If Len(KONTO_PR) = 1 Then KONTO_PR = ""
                        If Len(KONTO_PR) > 0 Then KONTO_PR = Microsoft.VisualBasic.Left(KONTO_PR, Len(KONTO_PR) - 1)
                    End If
                    RIJECKONTO = KONTO_PR
                    If RIJECKONTO <> "" Then
                        FilterKonto(RIJECKONTO)

                    Else
                        DataGridKonto.Visible = False
                        Button1.Visible = False

                    End If
                End If

            End If

        End If
    End Sub


    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting

    End Sub
    ''' <summary>
    ''' Queries kontniplan in the KONTA_A database through OleDb for accounts whose number starts
    ''' with the typed text or whose name contains it, excluding empty numbers and sorted by number,
    ''' and shows them beside column 0 of the scheme grid. Button1 is laid over the list's top-left
    ''' corner as a row-header-sized square that closes it. An empty result hides both.
    ''' </summary>
    Private Sub FilterKonto(RijecKonto As String)
        Dim VrstaRijeci As Integer
        VrstaRijeci = Len(RijecKonto)
        Dim odbc_konto_access_source As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & KONTA_A
        Dim sqlconm As String
        ' The prefix length is written into the SQL text, while the typed text goes to the two ?
        ' placeholders, which OleDb fills by position in the order the parameters are added. For
        ' "20" this means LEFT(konto,'2') = '20' or nazivkonta like '%20%'.
        sqlconm = "SELECT * FROM kontniplan WHERE (LEFT(konto,'" & VrstaRijeci & "') = ? or nazivkonta like  ?) and konto <> '' order BY konto"

        Dim AccessDBCn As OleDb.OleDbConnection = New OleDb.OleDbConnection(odbc_konto_access_source)
        Dim ds As DataSet = New DataSet
        Dim DBAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sqlconm, AccessDBCn)
        DBAdapter.SelectCommand.Parameters.AddWithValue("@konto", RijecKonto)
        DBAdapter.SelectCommand.Parameters.AddWithValue("@nazivkonta", "%" & RijecKonto & "%")
        AccessDBCn.Open()
        DBAdapter.Fill(ds, "kontniplan")

        DataGridKonto.DataSource = ds.Tables("kontniplan")
        AccessDBCn.Close()
        ' These positions follow the column order of kontniplan as SELECT * returns it.
        DataGridKonto.Columns(3).Visible = False
        DataGridKonto.Columns(4).Visible = False
        DataGridKonto.Columns(0).HeaderText = "KONTO"
        DataGridKonto.Columns(1).HeaderText = "Naziv konta"
        DataGridKonto.Columns(2).HeaderText = "Konto ima partnera"
        If DataGridKonto.Rows.Count > 0 And RijecKonto <> "" Then
            Dim Ky As Integer
            Dim iniFile As IniFile = New IniFile(appPath + "\quaviria.ini")
            For Ky = 0 To DataGridKonto.Columns.Count - 1
                ' Widths stored under DATAGRIDKONTOSEMA are applied on every search; 0 or a
                ' missing entry keeps the default width.
                If Val(iniFile.GetINISetting("DATAGRIDKONTOSEMA", Str(Ky))) = 0 Then

                Else
                    DataGridKonto.Columns(Ky).Width = Val(iniFile.GetINISetting("DATAGRIDKONTOSEMA", Str(Ky)))
                End If

            Next

            If DataGridKonto.Rows.Count > 0 Then
                DataGridKonto.Top = DataGridView1.Top
                ' The list starts right of column 0, so the cell being typed in stays visible.
                DataGridKonto.Left = DataGridView1.Left + DataGridView1.Columns(0).Width + DataGridView1.RowHeadersWidth


                DataGridKonto.Height = DataGridView1.Height
                Button1.Top = DataGridKonto.Top
                Button1.Left = DataGridKonto.Left
                Button1.Width = DataGridKonto.RowHeadersWidth
                Button1.Height = DataGridKonto.RowHeadersWidth
                DataGridKonto.BringToFront()

                DataGridKonto.Visible = True
                Button1.Visible = True
                Button1.BringToFront()
            Else
                DataGridKonto.Visible = False
                Button1.Visible = False
            End If
        Else
            DataGridKonto.Visible = False
            Button1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the account list's column widths under DATAGRIDKONTOSEMA, the section FilterKonto
    ''' reads back.
    ''' </summary>
    Private Sub frmSema_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Dim Ky As Integer
        Dim iniFile As IniFile = New IniFile(appPath + "\quaviria.ini")
        For Ky = 0 To DataGridKonto.Columns.Count - 1
            iniFile.PutINISetting("DATAGRIDKONTOSEMA", Str(Ky), DataGridKonto.Columns(Ky).Width)

        Next

    End Sub

    Private Sub frmSema_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    End Sub

    Private Sub TextBox2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub TextBox2_GotFocus(sender As Object, e As EventArgs)
        DataGridView1.Rows.Add()
    End Sub


    ''' <summary>
    ''' Gives each TextBox editor the KeyPress handler, which is how typing in column 0 reaches the
    ''' lookup; combo editors fail the TryCast and get none.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing1(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Dim txt As TextBox

        txt = TryCast(e.Control, TextBox)

        If Not (txt Is Nothing) Then

            ' Each editing TextBox gets the KeyPress handler once: Mono's grid makes a new one for
            ' every edit, Windows' reuses one.
            RemoveHandler txt.KeyPress, AddressOf DataGridView1_KeyPress
            AddHandler txt.KeyPress, AddressOf DataGridView1_KeyPress

        End If
    End Sub

    ''' <summary>
    ''' Leaving a cell empties the typed buffer, so a search starts afresh in the next cell.
    ''' </summary>
    Private Sub DataGridView1_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
        RIJECKONTO = ""
        KONTO_PR = ""
    End Sub


    Private Sub DataGridView1_Enter(sender As Object, e As EventArgs) Handles DataGridView1.Enter
    End Sub

    Private Sub DataGridView1_ImeModeChanged(sender As Object, e As EventArgs) Handles DataGridView1.ImeModeChanged
    End Sub


    ''' <summary>
    ''' Button1, laid over the list's corner by FilterKonto, closes the lookup without choosing.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        DataGridKonto.Visible = False
        Button1.Visible = False
    End Sub

    Private Sub DataGridKonto_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridKonto.CellContentClick

    End Sub

    Private Sub DataGridKonto_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridKonto.CellClick
        ' Mono gives the list no keyboard when a click on its row ends the scheme grid's edit: it
        ' takes it, so that Enter picks the row.
        DataGridKonto.Focus()
    End Sub

    Private Sub DataGridKonto_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridKonto.RowEnter


    End Sub

    Private Sub DataGridKonto_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridKonto.RowHeaderMouseClick
        ' Copies the chosen account number into column 0 of the scheme row that was current when
        ' the lookup opened. Mono's grid, left while its new line is edited, has moved on to the
        ' next new line: the line edited is the one above it.
        If DataGridView1.CurrentRow.IsNewRow Then DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.CurrentRow.Index - 1).Cells(0)
        DataGridView1.CurrentRow.Cells(0).Value = DataGridKonto.CurrentRow.Cells(0).Value

        DataGridKonto.Visible = False
        Button1.Visible = False
        ' Mono gives the keyboard to no control once a click here has ended the grid's edit: the
        ' grid takes it back, so that the next cell clicked takes what is typed.
        DataGridView1.Focus()

    End Sub

    ''' <summary>
    ''' e is passed on as Nothing; the header-click handler never reads it.
    ''' </summary>
    Private Sub DataGridKonto_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridKonto.KeyDown


        ' Enter picks the row as a click on its header does.
        If e.KeyCode = Keys.Enter Then DataGridKonto_RowHeaderMouseClick(sender, Nothing)

    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Asks for confirmation, sets SEMA_IE to 0 and opens frmInportseme owned by frmMain with
    ''' import texts and the company name, then closes this form, which runs FormClosing.
    ''' </summary>
    Private Sub ImportujŠemuIzDrugeFirmeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportujŠemuIzDrugeFirmeToolStripMenuItem.Click
        Dim IMORT As Integer
        IMORT = MsgBox("Ova operacija importuje kompletnu šemu knjiženja. " & vbNewLine & "U postojećoj šemi svi podaci ukoliko postoje bit će zaminjeni novima." & vbNewLine & "Da li želite nastaviti ?", MsgBoxStyle.YesNo)
        ' As in deleting, MsgBoxResult.No and DialogResult.No share the value 7.
        If IMORT = DialogResult.No Then Exit Sub
        SEMA_IE = 0
        frmInportseme.Show(frmMain)
        frmInportseme.Text = "Inport šeme knjiženja"
        frmInportseme.Label1.Text = "Odaberi firmu iz koje želiš da importuješ  šemu knjiženja u  firmu:"

        frmInportseme.Label2.Text = UCase(FIRMA_NAZIV)
        Me.Close()
    End Sub


    ''' <summary>
    ''' The export path: SEMA_IE is 1, and frmInportseme also gets an export button text and a
    ''' visible CheckBox1 before this form closes.
    ''' </summary>
    Private Sub EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem.Click

        Dim EXPORT As Integer
        EXPORT = MsgBox("Ova operacija exportuje kompletnu šemu knjiženja. " & vbNewLine & "U šemama knjiženje firmi u koje exportujete šemu knjiženja svi podaci ukoliko postoje bit će zaminjeni novima." & vbNewLine & "Da li želite nastaviti ?", MsgBoxStyle.YesNo)
        If EXPORT = DialogResult.No Then Exit Sub
        SEMA_IE = 1
        frmInportseme.Show(frmMain)
        frmInportseme.Text = "Export šeme knjiženja"
        frmInportseme.Label1.Text = "Odaberi firmu u koju želiš da exportuješ  šemu knjiženja iz firme"
        frmInportseme.Label2.Text = UCase(FIRMA_NAZIV)
        frmInportseme.Button2.Text = "Exportuj"
        frmInportseme.CheckBox1.Visible = True
        Me.Close()
    End Sub
End Class
