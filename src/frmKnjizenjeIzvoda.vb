Imports System.Data.OleDb
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic.Interaction
'Izvod jeu koloni 15
Public Class frmKnjizenjeIzvoda

    ''' <summary>
    ''' Set to 1 while OtvoriIzvod fills the grid from a saved statement, and back to 0 once the
    ''' rows are loaded.
    ''' </summary>
    Dim Otvaranje As Integer
    ''' <summary>
    ''' RIJECDOK and DOK_PR hold the text typed into column 1 of DataGridView1. DOK_PR collects the
    ''' keystrokes, and RIJECDOK is the copy that is passed to FilterDOK and written back into the
    ''' cell on Escape. CellLeave clears both.
    ''' </summary>
    Dim RIJECDOK As String
    Dim DOK_PR As String
    ''' <summary>
    ''' RIJECPART and PART_PR do the same job for column 6, the partner name, and feed FilterPART.
    ''' </summary>
    Dim RIJECPART As String
    Dim PART_PR As String
    ''' <summary>
    ''' Banka is the bank name chosen in ComboBox1, and Banka_Konto is field 3 of that bank's row in
    ''' banke. Both are set by ComboBox1_SelectedIndexChanged. They are used for the statement
    ''' header on save and for the bank line when booking.
    ''' </summary>
    Dim Banka As String
    Dim Banka_Konto As String
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The databases are made sure to exist first, then the settings grids, the bank combo and the
    ''' pending rows are filled from them.
    ''' </summary>
    Private Sub frmKnjizenjeIzvoda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridDOK, DataGridPart)
        KopirajBazu()
        ' KopirajBazu can call Me.Close when the download fails, but Close does not stop the rest
        ' of Load. This second existence check is what ends loading in that case.
        If Not FileExists(appPath + "\template\izvodi.mdb") Then Exit Sub
        LoadBanke()
        LoadDok()
        Call loadComboBank()
        Call LoadPrivremena()
    End Sub
    ''' <summary>
    ''' Reloads the statement being edited from the per-firm scratch file into DataGridView1 and
    ''' totals its debit and credit columns into TextBox2 and TextBox3. Grid cell 0 gets field 1,
    ''' cell 1 gets the booking-type name looked up from field 3, and every cell n from 2 to 16 gets
    ''' field n. SpremiToolStripMenuItem_Click relies on that match when it writes cells back by
    ''' index.
    ''' </summary>
    Public Sub LoadPrivremena()
        ' With On Error Resume Next a failing statement is skipped rather than raised. If the file
        ' cannot be opened, the form simply shows no rows. A null amount in field 12 or 13 leaves
        ' that row out of the total, because the failing addition is skipped.
        On Error Resume Next
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_izvoditmp.mdb") 'sta radim sa ovim
        Dim TMPRec As DAO.Recordset = pdatabase.OpenRecordset("select * from izvodi_stavke order by id")

        Dim TOTAL_DUGUJE As Decimal
        Dim TOTAL_POTRAZUJE As Decimal

        While Not TMPRec.EOF

            ' Overwritten on every row, so TextBox1 ends up holding field 15 of the last row read.
            TextBox1.Text = TMPRec.Fields(15).Value
            TOTAL_DUGUJE = TOTAL_DUGUJE + TMPRec.Fields(12).Value
            TOTAL_POTRAZUJE = TOTAL_POTRAZUJE + TMPRec.Fields(13).Value

            DataGridView1.Rows.Add(TMPRec.Fields(1).Value, VrstaKnizenja(TMPRec.Fields(3).Value), TMPRec.Fields(2).Value, TMPRec.Fields(3).Value, TMPRec.Fields(4).Value, TMPRec.Fields(5).Value, TMPRec.Fields(6).Value, TMPRec.Fields(7).Value, TMPRec.Fields(8).Value, TMPRec.Fields(9).Value, TMPRec.Fields(10).Value, TMPRec.Fields(11).Value, TMPRec.Fields(12).Value, TMPRec.Fields(13).Value, TMPRec.Fields(14).Value, TMPRec.Fields(15).Value, TMPRec.Fields(16).Value)


            TMPRec.MoveNext()

        End While
        pdatabase.Close()
        TextBox2.Text = Format(TOTAL_DUGUJE, "0.00")
        TextBox3.Text = Format(TOTAL_POTRAZUJE, "0.00")


    End Sub
    ''' <summary>
    ''' Returns field 2 of the first tipoviknjizenja row whose konto equals the given account, or an
    ''' empty string when none matches. The firm database is opened and closed on every call, so
    ''' loading a grid opens it once per row.
    ''' </summary>
    Public Function VrstaKnizenja(ByVal Konto As String) As String
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(FIRMA_PATH + "\izvodi.mdb") 'sta radim sa ovim
        ' Apostrophes are doubled so that an account containing one stays inside the SQL string
        ' literal.
        Dim PartRec As DAO.Recordset = pdatabase.OpenRecordset("select * from tipoviknjizenja where konto = '" + Replace(Konto, "'", "''") + "'")
        If PartRec.RecordCount > 0 Then

            VrstaKnizenja = PartRec.Fields(2).Value
        Else
            VrstaKnizenja = ""
        End If
        pdatabase.Close()



    End Function
    ''' <summary>
    ''' Fills ComboBox1 with field 2 of each banke row whose field 1 is not null.
    ''' ComboBox1_SelectedIndexChanged later looks the chosen text up again by nazivbanke to get the
    ''' bank's account.
    ''' </summary>
    Private Sub loadComboBank()
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(FIRMA_PATH + "\izvodi.mdb") 'sta radim sa ovim


        Dim BankaRec As DAO.Recordset = pdatabase.OpenRecordset("select * from banke  ORDER BY ID")

        While Not BankaRec.EOF
            If Not IsDBNull(BankaRec.Fields(1).Value) Then
                ComboBox1.Items.Add(BankaRec.Fields(2).Value)

            End If
            BankaRec.MoveNext()
        End While
        pdatabase.Close()

    End Sub
    Private Sub loadComboPrt()
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(PARTNERI_A) 'sta radim sa ovim


        Dim PartRec As DAO.Recordset = pdatabase.OpenRecordset("select * from partneri  ORDER BY naziv")

        While Not PartRec.EOF
            If Not IsDBNull(PartRec.Fields(1).Value) Then


            End If
            PartRec.MoveNext()
        End While
        pdatabase.Close()

    End Sub
    ''' <summary>
    ''' Fills the settings grid DataGridView2 with fields 1 to 6 of each bank. Grid cell k holds
    ''' field k+1, which is the layout Button1_Click writes back.
    ''' </summary>
    Private Sub LoadBanke()
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(FIRMA_PATH + "\izvodi.mdb") 'sta radim sa ovim


        Dim BankaRec As DAO.Recordset = pdatabase.OpenRecordset("select * from banke  ORDER BY ID")

        While Not BankaRec.EOF
            If Not IsDBNull(BankaRec.Fields(1).Value) Then
                DataGridView2.Rows.Add(BankaRec.Fields(1).Value, BankaRec.Fields(2).Value, BankaRec.Fields(3).Value, BankaRec.Fields(4).Value, BankaRec.Fields(5).Value, BankaRec.Fields(6).Value)
            End If
            BankaRec.MoveNext()
        End While
        pdatabase.Close()

    End Sub
    ''' <summary>
    ''' Fills DataGridView3 with fields 1 to 5 of each booking type. Cell k holds field k+1, the
    ''' layout Button2_Click saves.
    ''' </summary>
    Private Sub LoadDok()
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(FIRMA_PATH + "\izvodi.mdb") 'sta radim sa ovim


        Dim BankaRec As DAO.Recordset = pdatabase.OpenRecordset("select * from tipoviknjizenja  ORDER BY ID")

        While Not BankaRec.EOF
            If Not IsDBNull(BankaRec.Fields(1).Value) Then
                DataGridView3.Rows.Add(BankaRec.Fields(1).Value, BankaRec.Fields(2).Value, BankaRec.Fields(3).Value, BankaRec.Fields(4).Value, BankaRec.Fields(5).Value)
            End If
            BankaRec.MoveNext()
        End While
        pdatabase.Close()

    End Sub

    ''' <summary>
    ''' Splits the grid width, less 70 pixels, into tenths. The loop gives all six columns two
    ''' tenths, and then columns 0 and 2 are cut to one. For example, a width of 1070 gives 100, so
    ''' columns 1, 3, 4 and 5 become 200 wide and columns 0 and 2 become 100, a total of 1000.
    ''' </summary>
    Private Sub SirineGrid2()
        Dim sirina As Integer = (DataGridView2.Width - 70) / 10
        Dim I As Integer
        For I = 0 To 5
            DataGridView2.Columns(I).Width = sirina * 2
        Next
        DataGridView2.Columns(0).Width = sirina
        DataGridView2.Columns(2).Width = sirina
    End Sub
    ''' <summary>
    ''' Also lines the two save buttons up on the right edge of DataGridView2. The column widths are
    ''' in fifths of the width less 70. The loop's 1.5 is then overwritten for every column: a width
    ''' of 570 gives 100, so the columns become 50, 200, 50, 150 and 50.
    ''' </summary>
    Private Sub SirineGrid3()
        Dim sirina As Integer = (DataGridView3.Width - 70) / 5
        Dim I As Integer
        Button2.Top = Button1.Top
        Button1.Left = DataGridView2.Width - Button1.Width
        Button2.Left = DataGridView2.Width - Button1.Width
        For I = 0 To 4
            DataGridView3.Columns(I).Width = sirina * 1.5
        Next
        DataGridView3.Columns(0).Width = sirina / 2
        DataGridView3.Columns(1).Width = sirina * 2
        DataGridView3.Columns(2).Width = sirina / 2
        DataGridView3.Columns(3).Width = sirina * 1.5
        DataGridView3.Columns(4).Width = sirina / 2
    End Sub
    ''' <summary>
    ''' The toolbar panel is held at 65 pixels, and the main grid starts directly under it.
    ''' </summary>
    Private Sub frmKnjizenjeIzvoda_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Panel1.Height = 65
        DataGridView1.Top = Panel1.Height
        Call SirineGrid2()
        Call SirineGrid3()
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub
    ''' <summary>
    ''' Makes sure three copies of the statement database exist: the template under
    ''' appPath\template, the per-firm scratch file in appPath, and izvodi.mdb in the firm folder.
    ''' The two copies are taken from the template only when missing, so existing data is never
    ''' overwritten.
    ''' </summary>
    Private Sub KopirajBazu()

        If Not FileExists(appPath + "\template\izvodi.mdb") Then

            ' The cache entry for the template URL is deleted repeatedly, with DoEvents keeping
            ' the window responsive. The loop leaves only once DeleteUrlCacheEntry returns 0, so
            ' the download that follows does not come from a cached copy.
            Do
                Application.DoEvents()
                Dim nReturnCode As Long
                nReturnCode = modUpdate.DeleteUrlCacheEntry("http://" + URLUpdate + "/template" + "/izvodi.mdb")
                If nReturnCode = 0 Then Exit Do
            Loop
            modUpdate.DownloadFile("http://" + URLUpdate + "/template/izvodi.mdb", appPath + "\template\izvodi.mdb")
            Application.DoEvents()
            If Not FileExists(appPath + "\template\izvodi.mdb") Then

                MsgBox("Templata izvoda trenutno nije dostupna")
                Me.Close()
                Exit Sub
            End If
        End If


        ' The scratch file is keyed by FIRMA_SIFRA and holds the statement currently being edited.
        If Not FileExists(appPath + "\" + FIRMA_SIFRA + "_izvoditmp.mdb") Then
            File.Copy(appPath + "\template\izvodi.mdb", appPath + "\" + FIRMA_SIFRA + "_izvoditmp.mdb")
        End If
        If Not FileExists(FIRMA_PATH + "\izvodi.mdb") Then
            File.Copy(appPath + "\template\izvodi.mdb", FIRMA_PATH + "\izvodi.mdb")
        End If
    End Sub

    Private Sub TabPage2_Click(sender As Object, e As EventArgs) Handles TabPage2.Click

    End Sub

    ''' <summary>
    ''' Replaces the whole banke table with the settings grid. Rows whose cell 1 is empty are
    ''' dropped. That includes the grid's new row, because Nothing compares equal to an empty
    ''' string. Cell II goes to field II+1.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(FIRMA_PATH + "\izvodi.mdb")  'Prebacio
        pdatabase.Execute("delete * from banke")
        Dim BankaRec As DAO.Recordset = pdatabase.OpenRecordset("banke")

        For I = 0 To DataGridView2.Rows.Count - 1
            If DataGridView2.Rows(I).Cells(1).Value <> "" Then
                BankaRec.AddNew()
                For II = 0 To 5
                    BankaRec.Fields(II + 1).Value = DataGridView2.Rows(I).Cells(II).Value
                Next
                ' A regular DAO update, without forcing over other changes.
                BankaRec.Update(1, False)
            End If
        Next
        pdatabase.Close()
        MsgBox("Spremljeno")
        ' The combo is cleared and refilled so that it lists the banks just saved.
        ComboBox1.Items.Clear()
        Call loadComboBank()
    End Sub

    ''' <summary>
    ''' Replaces the whole tipoviknjizenja table with DataGridView3, the same way as for banks:
    ''' cells 0 to 4 go to fields 1 to 5, and rows with an empty cell 1 are skipped. VrstaKnizenja
    ''' and FilterDOK read this table afresh on each use.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(FIRMA_PATH + "\izvodi.mdb") 'Prebacio
        pdatabase.Execute("delete * from tipoviknjizenja")
        Dim VrstaKnjRec As DAO.Recordset = pdatabase.OpenRecordset("tipoviknjizenja")

        For I = 0 To DataGridView3.Rows.Count - 1
            If DataGridView3.Rows(I).Cells(1).Value <> "" Then
                VrstaKnjRec.AddNew()
                For II = 0 To 4
                    VrstaKnjRec.Fields(II + 1).Value = DataGridView3.Rows(I).Cells(II).Value
                Next
                VrstaKnjRec.Update(1, False)
            End If
        Next
        pdatabase.Close()
        MsgBox("Spremljeno")

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

    End Sub


    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick

    End Sub

    Private Sub DataGridView1_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowLeave

    End Sub
    Private Sub DataGridView1_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowEnter

    End Sub
    ''' <summary>
    ''' Saves the statement in two places. The scratch file's izvodi_stavke is rewritten, and the
    ''' business-year database gets this statement's lines and a header row. Before anything is
    ''' written, the bank, the statement number and both totals must be filled in. The totals must
    ''' also be numeric and equal to the sums of grid cells 12 and 13.
    ''' </summary>
    Private Sub SpremiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpremiToolStripMenuItem.Click
        Dim ZbirNaTeret As Decimal
        Dim ZbirUKorist As Decimal
        If ComboBox1.Text = "" Then
            MsgBox("Izaberite banku")
            Exit Sub
        End If
        If TextBox1.Text = "" Then
            MsgBox("Unesite broj izvoda")
            Exit Sub
        End If

        If TextBox3.Text = "" Or TextBox2.Text = "" Then
            MsgBox("Unesite zbir sa izvoda Na teret i U korist")
            If TextBox2.Text = "" Then
                TextBox2.Focus()
            End If
            If TextBox3.Text = "" Then
                TextBox3.Focus()
            End If
            Exit Sub
        End If
        For I = 0 To DataGridView1.Rows.Count - 1
            ' A DBNull cell is left out of the sum. The grid's new row holds Nothing instead,
            ' which CDec turns into 0.
            If IsDBNull(DataGridView1.Rows(I).Cells(12).Value) Then
                ZbirNaTeret = ZbirNaTeret + 0
            Else
                ZbirNaTeret = ZbirNaTeret + CDec(DataGridView1.Rows(I).Cells(12).Value)
            End If
            If IsDBNull(DataGridView1.Rows(I).Cells(13).Value) Then
                ZbirUKorist = ZbirUKorist + 0

            Else
                ZbirUKorist = ZbirUKorist + CDec(DataGridView1.Rows(I).Cells(13).Value)
            End If
        Next


        ' This check has to stay ahead of the comparison below, because CDec throws on text that
        ' is not numeric. The comparison is exact. Rows of 100.00 and 50.50 in cell 12 require
        ' TextBox2 to read 150.50, in the current decimal format.
        If Not IsNumeric(TextBox2.Text) Or Not IsNumeric(TextBox3.Text) Then
            MsgBox("Unesite zbir sa izvoda Na teret i U korist")
            Exit Sub
        End If
        If ZbirNaTeret <> CDec(TextBox2.Text) Or ZbirUKorist <> CDec(TextBox3.Text) Then


            MsgBox("Zbirovi uneseni u tekstove Na teret i U korist se ne slažu sa zbirovima unesenih stavki. Provjerite")
            Exit Sub
        End If


        Dim pdata As DAO.DBEngine
        Dim pdatabase As DAO.Database
        Dim pdatabaseTMP As DAO.Database



        pdata = New DAO.DBEngine
        ' The year database is created from the firm's izvodi.mdb the first time a statement is
        ' saved in POSLOVNA_GODINA.
        If Not FileExists(FIRMA_PATH + "\" + POSLOVNA_GODINA + "\izvodi.mdb") Then
            File.Copy(FIRMA_PATH + "\izvodi.mdb", FIRMA_PATH + "\" + POSLOVNA_GODINA + "\izvodi.mdb")
        End If
        ' The names are crossed: pdatabase is the scratch file in appPath, and pdatabaseTMP is the
        ' year database.
        pdatabase = pdata.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_izvoditmp.mdb")
        pdatabaseTMP = pdata.OpenDatabase(FIRMA_PATH + "\" + POSLOVNA_GODINA + "\izvodi.mdb")

        Dim DatumIzvoda As String
        DatumIzvoda = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        ' The scratch table is emptied completely. In the year database only this date and bank
        ' are deleted, so saving again replaces the statement instead of duplicating it. Date and
        ' bank together identify a statement there. The date is stored and compared as dd.MM.yyyy
        ' text.
        pdatabase.Execute("delete * from izvodi_stavke")
        pdatabaseTMP.Execute("delete * from izvodi_stavke where datum  = " + "'" + Format(DateTimePicker1.Value, "dd.MM.yyyy") + "' and banka = '" + Replace(ComboBox1.Text, "'", "''") + "'")
        pdatabaseTMP.Execute("delete * from izvodi_osnovna where datumizvoda  = " + "'" + Format(DateTimePicker1.Value, "dd.MM.yyyy") + "' and banka = '" + Replace(Banka, "'", "''") + "'")

        Dim IzvodStavke As DAO.Recordset = pdatabaseTMP.OpenRecordset("izvodi_stavke")
        Dim IzvodStavkeTmp As DAO.Recordset = pdatabase.OpenRecordset("izvodi_stavke")

        ' Only rows with an account in cell 3 are stored, which also skips the new row. Cells from
        ' 2 up to the table's last field go to fields of the same index. This assumes the grid has
        ' at least that many cells. Field 1 then gets the date, and brojizvoda and banka are set
        ' by name over whatever the cell copy put there.
        For I = 0 To DataGridView1.Rows.Count - 1

            If DataGridView1.Rows(I).Cells(3).Value <> "" Then
                IzvodStavkeTmp.AddNew()
                For II = 2 To IzvodStavkeTmp.Fields.Count - 1
                    IzvodStavkeTmp.Fields(II).Value = DataGridView1.Rows(I).Cells(II).Value
                Next
                IzvodStavkeTmp.Fields(1).Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
                IzvodStavkeTmp.Fields("brojizvoda").Value = TextBox1.Text
                IzvodStavkeTmp.Fields("banka").Value = ComboBox1.Text

                IzvodStavkeTmp.Update(1, False)

            End If


            If DataGridView1.Rows(I).Cells(3).Value <> "" Then
                IzvodStavke.AddNew()
                For II = 2 To IzvodStavke.Fields.Count - 1
                    IzvodStavke.Fields(II).Value = DataGridView1.Rows(I).Cells(II).Value
                Next
                IzvodStavke.Fields(1).Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
                IzvodStavke.Fields("brojizvoda").Value = TextBox1.Text
                IzvodStavke.Fields("banka").Value = ComboBox1.Text
                IzvodStavke.Update(1, False)
            End If
        Next

        ' The header row holds the number, the bank name, the bank account, the date text and an
        ' empty field 5. Only izvodi_stavke was emptied in the scratch file, so its izvodi_osnovna
        ' gains a row on every save.
        Dim Jedinstveni_Rec As DAO.Recordset = pdatabase.OpenRecordset("izvodi_osnovna")

        Jedinstveni_Rec.AddNew()

        Jedinstveni_Rec.Fields(1).Value = TextBox1.Text
        Jedinstveni_Rec.Fields(2).Value = Banka
        Jedinstveni_Rec.Fields(3).Value = Banka_Konto
        Jedinstveni_Rec.Fields(4).Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        Jedinstveni_Rec.Fields(5).Value = ""

        Jedinstveni_Rec.Update(1, False)

        Dim Jedinstveni_RecTMP As DAO.Recordset = pdatabaseTMP.OpenRecordset("izvodi_osnovna")

        Jedinstveni_RecTMP.AddNew()

        Jedinstveni_RecTMP.Fields(1).Value = TextBox1.Text
        Jedinstveni_RecTMP.Fields(2).Value = Banka
        Jedinstveni_RecTMP.Fields(3).Value = Banka_Konto
        Jedinstveni_RecTMP.Fields(4).Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        Jedinstveni_RecTMP.Fields(5).Value = ""
        Jedinstveni_RecTMP.Update(1, False)


        pdatabaseTMP.Close()
        pdatabase.Close()
        MsgBox("Izvod  je spremljen")
    End Sub

    ''' <summary>
    ''' Starts a new statement by emptying the scratch rows, the grid and the number. The bank, the
    ''' date and the totals are kept.
    ''' </summary>
    Private Sub NoviToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoviToolStripMenuItem.Click
        Dim pdata As DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdata = New DAO.DBEngine
        pdatabase = pdata.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_izvoditmp.mdb")
        pdatabase.Execute("DELETE * from izvodi_stavke")
        pdatabase.Close()
        DataGridView1.Rows.Clear()
        TextBox1.Text = ""

    End Sub

    ''' <summary>
    ''' Puts the chosen folder path into TextBox2.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs)
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox2.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Writes TextBox2 as FIRMA_PATH in the BAZE section of quaviria.ini.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs)
        Dim czIni As New IniFile(appPath + "\quaviria.ini") 'Ucitavnje putanja
        czIni.PutINISetting("BAZE", "FIRMA_PATH", TextBox2.Text)

    End Sub


    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Both '.' and ',' are turned into DECIMAL_SEPARATOR so that IsNumeric and CDec in the save
    ''' handler read the total in the current culture. If DECIMAL_SEPARATOR is ',', then "150.50"
    ''' becomes "150,50".
    ''' </summary>
    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        TextBox2.Text = Replace(TextBox2.Text, ".", DECIMAL_SEPARATOR)
        TextBox2.Text = Replace(TextBox2.Text, ",", DECIMAL_SEPARATOR)
    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged

    End Sub
    Private Sub TextBox3_LostFocus(sender As Object, e As EventArgs) Handles TextBox3.LostFocus
        TextBox3.Text = Replace(TextBox3.Text, ".", DECIMAL_SEPARATOR)
        TextBox3.Text = Replace(TextBox3.Text, ",", DECIMAL_SEPARATOR)
    End Sub

    Private Sub DataGridView1_GotFocus(sender As Object, e As EventArgs) Handles DataGridView1.GotFocus

    End Sub

    ''' <summary>
    ''' Banka_Konto comes from field 3 of the bank whose nazivbanke equals the combo text. If no
    ''' bank matches, the user is sent to the settings and the selection is cleared. OtvoriIzvod
    ''' also calls this handler directly.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Banka = ComboBox1.Text
        Dim pdata As DAO.DBEngine = New DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdatabase = pdata.OpenDatabase(FIRMA_PATH + "\izvodi.mdb")
        Dim Rec As DAO.Recordset = pdatabase.OpenRecordset("select * from banke where nazivbanke = '" + Replace(Banka, "'", "''") + "'")
        If Rec.RecordCount > 0 Then
            Banka_Konto = Rec.Fields(3).Value
        Else
            MsgBox("Udjite u podesavanje banaka i unesite BANKE banke")
            ComboBox1.SelectedIndex = -1
        End If
        pdatabase.Close()
    End Sub
    ''' <summary>
    ''' Handles keys from both the grid and its editing TextBox. Typing in column 1 or 6 builds a
    ''' search word and shows a popup of matches over the grid. Escape hides the popup and puts the
    ''' typed word back into the cell.
    ''' </summary>
    Private Sub DataGridView1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView1.KeyPress
        ' Mono's grid hands the key that starts an edit on to the editing TextBox, then raises its own
        ' KeyPress for it too: the TextBox's has counted it.
        If sender Is DataGridView1 And DataGridView1.IsCurrentCellInEditMode Then Exit Sub
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then

                DataGridDOK.Visible = False
                DataGridView1.CurrentRow.Cells(1).Value = RIJECDOK
            ElseIf DataGridView1.CurrentCell.ColumnIndex = 6 Then
                DataGridPart.Visible = False
                DataGridView1.CurrentRow.Cells(6).Value = RIJECPART
            End If

            Exit Sub
        End If

        ' Backspace drops the last collected character. Any other key is appended. For example,
        ' typing "u", "p" and then Backspace leaves "u". Once the word is empty, the popup is
        ' hidden instead of filtered.
        If DataGridView1.CurrentCell.ColumnIndex = 1 Then

            If e.KeyChar <> Convert.ToChar(Keys.Back) Then 'ako pritisnemo BACKSPACE ne obracamo paznju na to dugme
                DOK_PR = DOK_PR + e.KeyChar
            End If

            If e.KeyChar = Convert.ToChar(Keys.Back) Then
                If Len(DOK_PR) = 1 Then
                    DOK_PR = ""
                End If
                If Len(DOK_PR) > 0 Then
                    DOK_PR = Strings.Left(DOK_PR, Len(DOK_PR) - 1)
                End If
            End If


            RIJECDOK = DOK_PR
            If RIJECDOK <> "" Then
                FilterDOK(RIJECDOK)
            Else
                DataGridDOK.Visible = False

            End If
        End If
        '********************************************************
        '*                   Filtriranje PARTNERA               *
        '********************************************************
        If DataGridView1.CurrentCell.ColumnIndex = 6 Then

            If e.KeyChar <> Convert.ToChar(Keys.Back) Then 'ako pritisnemo BACKSPACE ne obracamo paznju na to dugme
                PART_PR = PART_PR + e.KeyChar
            End If

            If e.KeyChar = Convert.ToChar(Keys.Back) Then
                If Len(PART_PR) = 1 Then
                    PART_PR = ""
                End If
                If Len(PART_PR) > 0 Then
                    PART_PR = Strings.Left(PART_PR, Len(PART_PR) - 1)
                End If
            End If


            RIJECPART = PART_PR
            If RIJECPART <> "" Then
                FilterPART(RIJECPART)
            Else
                DataGridPart.Visible = False

            End If
        End If

    End Sub
    ''' <summary>
    ''' Fills DataGridDOK with the booking types whose nazivdok contains the typed word, using % on
    ''' both sides of a parameter so the text cannot break the query. The popup is laid over the
    ''' main grid, at its top and height, only when at least one row matches. Columns 0, 4 and 5 are
    ''' hidden, and columns 1 to 3 are named for the user.
    ''' </summary>
    Private Sub FilterDOK(RijecDokument As String)
        'Inicijalizacija zapisivanja slova

        Dim x As Integer
        x = Len(RijecDokument)
        'Permanentno zapisivanje svakog slova pri unosu
        Dim cnstr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + FIRMA_PATH + "\izvodi.mdb"
        Dim stSQL As String = "SELECT * " + _
                    "FROM tipoviknjizenja " + _
                              "WHERE nazivdok like ? order BY nazivdok"

        Dim cn As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(cnstr)
        Dim dtst As DataSet = New DataSet()
        Dim dtsa As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(stSQL, cn)
        dtsa.SelectCommand.Parameters.AddWithValue("@nazivdok", "%" + RijecDokument + "%")
        cn.Open()
        dtsa.Fill(dtst, "tipoviknjizenja")

        DataGridDOK.DataSource = dtst.Tables("tipoviknjizenja")
        cn.Close()




        'Izgled tabele:
        DataGridDOK.Columns(0).Visible = False
        DataGridDOK.Columns(4).Visible = False
        DataGridDOK.Columns(5).Visible = False
        DataGridDOK.Columns(1).HeaderText = "Tip dokumenta"
        DataGridDOK.Columns(2).HeaderText = "Vrsta knjizenja"
        DataGridDOK.Columns(3).HeaderText = "Konto"


        If DataGridDOK.Rows.Count > 0 And RijecDokument <> "" Then
            DataGridDOK.Columns(1).Width = 100
            DataGridDOK.Columns(2).Width = 380
            DataGridDOK.Columns(3).Width = 100


            If DataGridDOK.Rows.Count > 0 Then
                DataGridDOK.Top = DataGridView1.Top
                DataGridDOK.Height = DataGridView1.Height
                DataGridDOK.BringToFront()
                DataGridDOK.Visible = True
            Else
                DataGridDOK.Visible = False
            End If
        Else
            DataGridDOK.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Works like FilterDOK, but searches partneri.naziv in the PARTNERI_A database. Every column
    ''' is hidden except 2, the name, and 5, the place.
    ''' </summary>
    Private Sub FilterPART(RijecPartner As String)
        'Inicijalizacija zapisivanja slova

        Dim x As Integer
        x = Len(RijecPartner)
        'Permanentno zapisivanje svakog slova pri unosu
        Dim cnstr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + PARTNERI_A
        Dim stSQL As String = "SELECT * " + _
                    "FROM partneri " + _
                              "WHERE naziv like ? order BY naziv"

        Dim cn As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(cnstr)
        Dim dtst As DataSet = New DataSet()
        Dim dtsa As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(stSQL, cn)
        dtsa.SelectCommand.Parameters.AddWithValue("@naziv", "%" + RijecPartner + "%")
        cn.Open()
        dtsa.Fill(dtst, "partneri")
        DataGridPart.DataSource = dtst.Tables("partneri")


        cn.Close()

        'Izgled tabele:
        For I = 0 To DataGridPart.Columns.Count - 1
            DataGridPart.Columns(I).Visible = False
        Next
        DataGridPart.Columns(2).Visible = True
        DataGridPart.Columns(5).Visible = True


        DataGridPart.Columns(2).HeaderText = "Naziv partnera"
        DataGridPart.Columns(5).HeaderText = "Mjesto"


        If DataGridPart.Rows.Count > 0 And RijecPartner <> "" Then
            DataGridPart.Columns(2).Width = 300
            DataGridPart.Columns(5).Width = 200
            If DataGridPart.Rows.Count > 0 Then
                DataGridPart.Top = DataGridView1.Top
                DataGridPart.Height = DataGridView1.Height
                DataGridPart.BringToFront()
                DataGridPart.Visible = True
            Else
                DataGridPart.Visible = False
            End If
        Else
            DataGridPart.Visible = False
        End If

    End Sub
    Private Sub DataGridView1_EditingControlShowing1(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing

        ' Each editing TextBox gets the KeyPress handler once: Mono's grid makes a new one for every
        ' edit, Windows' reuses one.
        Dim txtBox As TextBox = CType(e.Control, TextBox)
        If txtBox IsNot Nothing Then

            ' Removing the handler first keeps a reused TextBox from being subscribed twice and
            ' counting every key twice.
            RemoveHandler txtBox.KeyPress, AddressOf DataGridView1_KeyPress
            AddHandler txtBox.KeyPress, AddressOf DataGridView1_KeyPress
        End If
    End Sub


    ''' <summary>
    ''' Leaving any cell starts both search words afresh, so text typed in one cell never carries
    ''' into the next.
    ''' </summary>
    Private Sub DataGridView1_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
        RIJECDOK = ""
        DOK_PR = ""
        RIJECPART = ""
        PART_PR = ""

    End Sub

    Private Sub DataGridDOK_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridDOK.CellContentClick

    End Sub

    Private Sub DataGridDOK_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridDOK.RowHeaderMouseClick
        ' Mono's grid, left while its new line is edited, moves on to the next new line: the line
        ' edited is the one above it.
        If DataGridView1.CurrentRow.IsNewRow Then DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.CurrentRow.Index - 1).Cells(1)
        ' The chosen booking type fills cell 1 with its popup column 2, and cells 2 and 3 both
        ' with its account from popup column 3. Cell 3 is the account that saving and booking
        ' depend on.
        DataGridView1.CurrentRow.Cells(1).Value = DataGridDOK.CurrentRow.Cells(2).Value 'VRSTA KNJIZENJA

        DataGridView1.CurrentRow.Cells(2).Value = DataGridDOK.CurrentRow.Cells(3).Value 'NASTAV.TIP
        DataGridView1.CurrentRow.Cells(3).Value = DataGridDOK.CurrentRow.Cells(3).Value 'KONTO


        DataGridDOK.Visible = False
        ' Mono gives the keyboard to no control once a click here has ended the grid's edit: the
        ' grid takes it back, so that the next cell clicked takes what is typed.
        DataGridView1.Focus()
        ' Cell 6, the partner name, is selected so that it is the next thing typed in.
        DataGridView1.CurrentRow.Cells(6).Selected = True

    End Sub

    Private Sub DataGridPart_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridPart.RowHeaderMouseClick
        ' As with booking types, a click on the new row is moved to the row above. Popup columns
        ' 1, 2, 5, 6, 8, 9 and 10 are then copied into grid cells 5 to 11.
        If DataGridView1.CurrentRow.IsNewRow Then DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.CurrentRow.Index - 1).Cells(6)

        DataGridView1.CurrentRow.Cells(5).Value = DataGridPart.CurrentRow.Cells(1).Value 'SifraPart
        DataGridView1.CurrentRow.Cells(6).Value = DataGridPart.CurrentRow.Cells(2).Value 'NazivPart
        DataGridView1.CurrentRow.Cells(7).Value = DataGridPart.CurrentRow.Cells(5).Value 'Mjesto
        DataGridView1.CurrentRow.Cells(8).Value = DataGridPart.CurrentRow.Cells(6).Value 'Entitet
        DataGridView1.CurrentRow.Cells(9).Value = DataGridPart.CurrentRow.Cells(8).Value 'Tip
        DataGridView1.CurrentRow.Cells(10).Value = DataGridPart.CurrentRow.Cells(9).Value  'JIB
        DataGridView1.CurrentRow.Cells(11).Value = DataGridPart.CurrentRow.Cells(10).Value  'PDV


        DataGridPart.Visible = False
        DataGridView1.Focus()
        DataGridView1.CurrentRow.Cells(6).Selected = True

    End Sub

    Private Sub OtvoriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OtvoriToolStripMenuItem.Click
        frmOtvoriIzvode.Show(frmMain)

    End Sub
    ''' <summary>
    ''' Loads a saved statement from the year database by date and bank. BrojIzvoda is only shown in
    ''' TextBox1. Each row is copied into the emptied scratch table and added to the grid with the
    ''' same cell layout as LoadPrivremena, while the debit and credit totals are summed.
    ''' </summary>
    Public Sub OtvoriIzvod(ByVal Banka As String, ByVal Datum As String, ByVal BrojIzvoda As String)
        Dim DatumIzvoda As String
        Otvaranje = 1
        DatumIzvoda = Format("datum", "dd.MM.yyyy")
        DataGridView1.Rows.Clear()


        Dim pdataTMP As DAO.DBEngine
        Dim pdatabaseTMP As DAO.Database
        pdataTMP = New DAO.DBEngine
        pdatabaseTMP = pdataTMP.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_izvoditmp.mdb")
        pdatabaseTMP.Execute("delete * from izvodi_stavke")
        Dim TMPStavke As DAO.Recordset = pdatabaseTMP.OpenRecordset("izvodi_stavke")


        Dim pdatabase As DAO.Database
        pdatabase = pdataTMP.OpenDatabase(FIRMA_PATH + "\" + POSLOVNA_GODINA + "\izvodi.mdb")

        Dim TMPRec As DAO.Recordset = pdatabase.OpenRecordset("select * from izvodi_stavke where  DATUM = " + "'" + Replace(Datum, "'", "''") + "' and banka = '" + Replace(Banka, "'", "''") + "' order by id")

        Dim TOTAL_DUGUJE As Decimal
        Dim TOTAL_POTRAZUJE As Decimal

        While Not TMPRec.EOF

            TMPStavke.AddNew()
            ' Both loops use the source's field count and the same indexes, so the scratch table
            ' and the year table must share their field order. Field 0 is not copied.
            For I = 1 To TMPRec.Fields.Count - 1
                TMPStavke.Fields(I).Value = 0
            Next
            For I = 1 To TMPRec.Fields.Count - 1
                TMPStavke.Fields(I).Value = TMPRec.Fields(I).Value
            Next
            TMPStavke.Update(1, False)

            ' A null amount adds nothing to the total, so rows without a debit or credit still
            ' load.
            If IsDBNull(TMPRec.Fields(12).Value) Then
                TOTAL_DUGUJE = TOTAL_DUGUJE + 0
            Else
                TOTAL_DUGUJE = TOTAL_DUGUJE + TMPRec.Fields(12).Value
            End If
            If IsDBNull(TMPRec.Fields(13).Value) Then
                TOTAL_POTRAZUJE = TOTAL_POTRAZUJE + 0
            Else
                TOTAL_POTRAZUJE = TOTAL_POTRAZUJE + TMPRec.Fields(13).Value
            End If

            DataGridView1.Rows.Add(TMPRec.Fields(1).Value, VrstaKnizenja(TMPRec.Fields(3).Value), TMPRec.Fields(2).Value, TMPRec.Fields(3).Value, TMPRec.Fields(4).Value, TMPRec.Fields(5).Value, TMPRec.Fields(6).Value, TMPRec.Fields(7).Value, TMPRec.Fields(8).Value, TMPRec.Fields(9).Value, TMPRec.Fields(10).Value, TMPRec.Fields(11).Value, TMPRec.Fields(12).Value, TMPRec.Fields(13).Value, TMPRec.Fields(14).Value, TMPRec.Fields(15).Value, TMPRec.Fields(16).Value)


            TMPRec.MoveNext()
        End While

        ' The handler is called directly so that Banka and Banka_Konto follow the loaded bank,
        ' whether or not setting Text raised the event.
        ComboBox1.Text = Banka
        ComboBox1_SelectedIndexChanged(Nothing, Nothing)

        Otvaranje = 0
        TextBox1.Text = BrojIzvoda
        TextBox2.Text = Format(TOTAL_DUGUJE, "0.00")
        TextBox3.Text = Format(TOTAL_POTRAZUJE, "0.00")
        ' Datum is a string and is converted to a date in the current culture.
        DateTimePicker1.Value = Datum
        pdatabase.Close()
        pdatabaseTMP.Close()
    End Sub

    ''' <summary>
    ''' The toolbar buttons only forward to the matching menu handlers.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        NoviToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        OtvoriToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        SpremiToolStripMenuItem_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Turns the scratch statement into journal rows in the firm's knjizenjaTMP dnevnik for
    ''' POSLOVNA_GODINA. One bank-account row is written for the totals, then one row per statement
    ''' line with debit and credit swapped. Finally frmKnjizenje is told to pick the rows up, and
    ''' this form closes.
    ''' </summary>
    Private Sub ProknjiziUFinansijskoKnjigovodstvoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProknjiziUFinansijskoKnjigovodstvoToolStripMenuItem.Click
        'AKO JE BIPVALA NEDOVRSENO KNJIZENJE U IZVOD NE POSEBNOJ FORMI , PRVO SE PROBA ZATVORITI ZA SLUCAJ
        'DA NISE OTVORITI FORMA KNJIZENJA AKOJEVEC POSTOJI IZVOD 1 ROW

        frmKnjizenje.ToolStripButton8_Click(Nothing, Nothing) ' ZATVARA VEC OTVORENO NEDOVRSENO KNJIZENJE


        ' IZVOD_KNJ stays 1 until every row is written and goes back to 0 just before the form
        ' closes.
        IZVOD_KNJ = 1

        Dim pdata As DAO.DBEngine
        Dim pdatabase As DAO.Database
        pdata = New DAO.DBEngine
        pdatabase = pdata.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_izvoditmp.mdb")  'Prebacio
        Dim IzvodRec As DAO.Recordset = pdatabase.OpenRecordset("select * from izvodi_stavke order by id")
        ' Null amounts are set to 0 so that reading nateret and ukorist into Decimal variables
        ' below does not fail.
        pdatabase.Execute("update izvodi_stavke set nateret = 0 where IsNull (nateret)")
        pdatabase.Execute("update izvodi_stavke set ukorist = 0 where IsNull (ukorist)")
        Dim pdatabaseTMP As DAO.Database
        pdatabaseTMP = pdata.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb")
        Dim tmpDnevnikRec As DAO.Recordset = pdatabaseTMP.OpenRecordset("dnevnik")
        Dim Konto As String

        Dim DugujeUkupno As Decimal
        Dim PotrazujeUkupno As Decimal

        ' The bank row takes its totals from the text boxes, converted in the current culture. For
        ' example, na teret 1000 and u korist 400 give duguje 1000, potrazuje 400 and saldo 600.
        DugujeUkupno = TextBox2.Text
        PotrazujeUkupno = TextBox3.Text

        With tmpDnevnikRec
            .AddNew()
            ' Every field after the first is zeroed, so any column not set by name holds 0 instead
            ' of null.
            For I = 1 To .Fields.Count - 1
                .Fields(I).Value = 0
            Next
            .Fields("brojnaloga").Value = frmKnjizenje.Label3.Text
            .Fields("sifrafirme").Value = FIRMA_SIFRA
            .Fields("sifrapj").Value = FIRMA_SIFRA
            .Fields("poslovnagodina").Value = POSLOVNA_GODINA

            .Fields("tipdok").Value = "299" 'TEKST TIP DOKUMENTA IZ SIFARNIK VRSTA DOKUMENTA
            .Fields("brojdok").Value = TextBox1.Text

            .Fields("tipdokuino").Value = "0"

            .Fields("partnersifra").Value = "0"
            .Fields("partnernaziv").Value = ""
            .Fields("partnerentitet").Value = ""
            .Fields("partnermjesto").Value = ""
            .Fields("partenrjib").Value = ""
            .Fields("partnerpdv").Value = ""
            .Fields("partnertip").Value = ""

            ' Formatting the date and converting it back drops the time of day, so every date
            ' field holds midnight of the statement date.
            .Fields("datumknjizenja").Value = CDate(Format(DateTimePicker1.Value, "dd.MM.yyyy"))
            .Fields("datumdokumenta").Value = CDate(Format(DateTimePicker1.Value, "dd.MM.yyyy"))
            .Fields("datumprijema").Value = CDate(Format(DateTimePicker1.Value, "dd.MM.yyyy"))


            .Fields("konto").Value = Banka_Konto
            .Fields("duguje").Value = DugujeUkupno
            .Fields("potrazuje").Value = PotrazujeUkupno
            .Fields("saldo").Value = DugujeUkupno - PotrazujeUkupno
            .Fields("nazivdok").Value = "Izv." + TextBox1.Text

            .Fields("NazivKonta").Value = NazivKonta(Banka_Konto)
            .Fields("kontonaziv").Value = NazivKonta(Banka_Konto)

            .Update(1, False)

            While Not IzvodRec.EOF
                Konto = IzvodRec.Fields("konto").Value

                ' Customer and supplier accounts are replaced by their variant for the partner's
                ' entity, compared in upper case: BRCKO DISTRIKT, FEDERACIJA BIH, or OSTALO, which
                ' gives export for customers and import for suppliers. Any other entity keeps the
                ' base account.
                If IzvodRec.Fields("konto").Value = KONTO_KUPCI Then
                    Konto = KONTO_KUPCI
                    If UCase(IzvodRec.Fields("partnerentitet").Value) = "BRCKO DISTRIKT" Then Konto = KONTO_KUPCI_BD
                    If UCase(IzvodRec.Fields("partnerentitet").Value) = "FEDERACIJA BIH" Then Konto = KONTO_KUPCI_FBIH
                    If UCase(IzvodRec.Fields("partnerentitet").Value) = "OSTALO" Then Konto = KONTO_KUPCI_IZVOZ
                End If

                If IzvodRec.Fields("konto").Value = KONTO_DOBAVLJACI Then
                    Konto = KONTO_DOBAVLJACI
                    If UCase(IzvodRec.Fields("partnerentitet").Value) = "BRCKO DISTRIKT" Then Konto = KONTO_DOBAVLJACI_BD
                    If UCase(IzvodRec.Fields("partnerentitet").Value) = "FEDERACIJA BIH" Then Konto = KONTO_DOBAVLJACI_FBIH
                    If UCase(IzvodRec.Fields("partnerentitet").Value) = "OSTALO" Then Konto = KONTO_DOBAVLJACI_UVOZ
                End If

                .AddNew()
                DugujeUkupno = IzvodRec.Fields("nateret").Value
                PotrazujeUkupno = IzvodRec.Fields("ukorist").Value

                For I = 1 To .Fields.Count - 1
                    .Fields(I).Value = 0
                Next
                .Fields("brojnaloga").Value = frmKnjizenje.Label3.Text
                .Fields("sifrafirme").Value = FIRMA_SIFRA
                .Fields("sifrapj").Value = FIRMA_SIFRA
                .Fields("poslovnagodina").Value = POSLOVNA_GODINA

                .Fields("tipdok").Value = "299" 'TEKST TIP DOKUMENTA IZ SIFARNIK VRSTA DOKUMENTA
                .Fields("brojdok").Value = TextBox1.Text

                .Fields("tipdokuino").Value = "0"

                .Fields("partnersifra").Value = IzvodRec.Fields("partnersifra").Value
                .Fields("partnernaziv").Value = IzvodRec.Fields("partnernaziv").Value
                .Fields("partnerentitet").Value = IzvodRec.Fields("partnerentitet").Value
                .Fields("partnermjesto").Value = IzvodRec.Fields("partnermjesto").Value
                .Fields("partenrjib").Value = IzvodRec.Fields("partnerjib").Value
                .Fields("partnerpdv").Value = IzvodRec.Fields("partnerpdv").Value
                .Fields("partnertip").Value = IzvodRec.Fields("partnertip").Value

                .Fields("datumknjizenja").Value = CDate(Format(DateTimePicker1.Value, "dd.MM.yyyy"))
                .Fields("datumdokumenta").Value = CDate(Format(DateTimePicker1.Value, "dd.MM.yyyy"))
                .Fields("datumprijema").Value = CDate(Format(DateTimePicker1.Value, "dd.MM.yyyy"))

                .Fields("konto").Value = Konto
                .Fields("NazivKonta").Value = NazivKonta(Konto)
                .Fields("kontonaziv").Value = NazivKonta(Konto)
                ' The line's sides are swapped against the bank row. A line with ukorist 250 and
                ' nateret 0 is booked as duguje 250, potrazuje 0 and saldo 250.
                .Fields("duguje").Value = PotrazujeUkupno
                .Fields("potrazuje").Value = DugujeUkupno
                .Fields("saldo").Value = PotrazujeUkupno - DugujeUkupno


                .Fields("nazivdok").Value = "Izv." + TextBox1.Text

                .Update(1, False)
                IzvodRec.MoveNext()
            End While

        End With
        pdatabaseTMP.Close()
        pdatabase.Close()

        ' The description and the timer on frmKnjizenje are set after both databases are closed,
        ' so the journal rows are already written when that form reacts.
        frmKnjizenje.TextBox6.Text = "Izvod " + ComboBox1.Text + " broj " + TextBox1.Text + " od " + Format(DateTimePicker1.Value, "dd.MM.yyyy")
        frmKnjizenje.Timer1.Enabled = True
        MsgBox("Izvod je proknjižen")
        IZVOD_KNJ = 0

        Me.Close()


    End Sub

    Private Sub ZatvoriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZatvoriToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switches to the settings tab, which holds the bank and booking-type grids.
    ''' </summary>
    Private Sub PodesavanjeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PodesavanjeToolStripMenuItem.Click
        TabControl1.SelectedTab = TabPage2
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ProknjiziUFinansijskoKnjigovodstvoToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub

End Class
