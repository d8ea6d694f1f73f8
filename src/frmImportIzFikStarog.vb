' Copies bookkeeping data from an older Access database picked by the user into per-year Access
' databases in a target company's folder. Button1 lists the source companies and business units.
' Selecting a target company in ComboBox1 sets SifraFirmeCilj and DirektoryFirme, and selecting a
' source company in ComboBox2 sets StaraSifra and the start year. Picking the end year in
' ComboBox4 creates the year folders and template databases. Button2 checks the input and runs
' UvozNaloga, Uvoz, UvozPartnera and UvozKonta according to the check boxes; each loops over the
' year range, empties the target table and copies rows. The remaining buttons only call the web
' routines in pairs.
Imports DAO

Public Class frmImportIzFikStarog

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Lets the user pick the source file, then fills ComboBox2 with one "sifra - Nazivfirme - JIB"
    ''' line per source company and DataGridView1 with the code and name of each business unit. If
    ''' the dialog is cancelled, the path already in TextBox1 is read again. Any error jumps to L0,
    ''' which closes the database if it was opened.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo L0

        OpenFileDialog1.Filter = "FIK baza(fik9000.mdb)|fik9000.mdb|Sve datoteke (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
        End If

        Dim strSql As String
        ' Grouping on all three selected columns makes each company and JIB combination appear
        ' once. ComboBox2_SelectedIndexChanged later cuts the old code and year out of the start
        ' of each item.
        strSql = "SELECT DISTINCTROW Firme.sifra, Firme.Nazivfirme, Firme.JIB FROM Firme GROUP BY Firme.sifra, Firme.Nazivfirme, Firme.JIB ORDER BY Firme.sifra"

        Dim dbs As Database
        Dim prs As Recordset

        dbs = New DBEngine().OpenDatabase(TextBox1.Text)

        prs = dbs.OpenRecordset(strSql)

        ComboBox2.Items.Clear()
        Do While Not prs.EOF
            ComboBox2.Items.Add(prs.Fields.Item(0).Value & " - " & prs.Fields.Item(1).Value & " - " & prs.Fields.Item(2).Value)

            prs.MoveNext()
        Loop

        Dim prs1 As Recordset

        prs1 = dbs.OpenRecordset("select * from poslovnejedinice order by sifra")

        DataGridView1.Rows.Clear()

        ' Grid visibility acts as the switch for business units. Button2, Uvoz and UvozNaloga only
        ' validate or map units while the grid is visible.
        If prs1.RecordCount > 0 Then
            DataGridView1.Visible = True

            Label7.Visible = True
            While Not prs1.EOF
                Application.DoEvents()
                ' Only the first two cells are filled. The user must type the third cell: Button2
                ' refuses to start while any third cell is empty, and the imports write it as the
                ' target unit code.
                DataGridView1.Rows.Add(prs1.Fields.Item(0).Value, prs1.Fields.Item(1).Value)
                prs1.MoveNext()
            End While
        Else
            DataGridView1.Visible = False
            Label7.Visible = False
        End If

        dbs.Close()
        ' Setting dbs to Nothing after a normal close stops the L0 block, which both paths reach,
        ' from closing it a second time.
        dbs = Nothing
L0:
        If dbs IsNot Nothing Then dbs.Close()
    End Sub

    ''' <summary>
    ''' Button6 is enabled only when FIRMA_IMA_PJ is nonzero. The target companies and the year
    ''' lists are then loaded.
    ''' </summary>
    Private Sub frmImportIzFikStarog_Load(sender As Object, e As EventArgs) Handles Me.Load
        If FIRMA_IMA_PJ <> 0 Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If

        DodajFirme()
        DodajGodine()
    End Sub

    ''' <summary>
    ''' Each item is field 1 and field 3 of a firme row. ComboBox1_SelectedIndexChanged compares the
    ''' first 13 characters of the chosen item against the jib column, so a match depends on field 1
    ''' holding that 13-character value.
    ''' </summary>
    Public Sub DodajFirme()

        ComboBox1.Items.Clear()
        Dim prs As Recordset
        Dim dbs As Database

        With Me
            dbs = New DBEngine().OpenDatabase(PATH_GLAVNA_BAZA)
            prs = dbs.OpenRecordset("select * from firme order by naziv")

            Do While Not prs.EOF
                ComboBox1.Items.Add(prs.Fields.Item(1).Value & " - " & prs.Fields.Item(3).Value)
                prs.MoveNext()
            Loop

            dbs.Close()
        End With
    End Sub

    ''' <summary>
    ''' Form-level state shared by the handlers and the imports. ComboBox1 sets DirektoryFirme and
    ''' SifraFirmeCilj, ComboBox2 sets StaraSifra, and BrojDokumentaEPDV sets NazDokFIK for each
    ''' journal row. An empty DirektoryFirme stops every import with a message.
    ''' </summary>
    Dim DirektoryFirme, SifraFirmeCilj, NazDokFIK, StaraSifra As String

    ''' <summary>
    ''' Imports journal rows. For each year, it reads the old company's dnevnik rows for that year
    ''' from the source, empties dnevnik in the year's knjizenja.mdb, restarts its counter and
    ''' writes one mapped row per source row. It then compacts the file.
    ''' </summary>
    Protected Sub Uvoz()
        Dim prs As Recordset
        Dim dbs As Database
        Dim qdf As QueryDef

        Dim Od As Double
        Dim Do1 As Double
        Od = Val(ComboBox3.Text) 'Od

        Do1 = Val(ComboBox4.Text) 'Do
        Dim Godina As String
        Dim i As Double

        ' The loop variable is a Double taken from the two year combos. A range of 2018 to 2019
        ' runs twice. A start year above the end year runs no pass at all.
        For i = Od To Do1
            ProgressBar1.Visible = True

            ' Str puts a leading space before a positive number. For 2019, Right gives "19" for
            ' matching the old code, and LTrim gives "2019" for the folder name.
            Dim GodinaS As String = Microsoft.VisualBasic.Right(Str(i), 2)
            Godina = LTrim(Str(i))

            Label6.Text = "Uvozim dnevnike iz " & Godina & " godine."

            ' The check comes before any file is opened, so this import stops without touching any
            ' year.
            If DirektoryFirme = "" Then
                MsgBox("U podesavanju firme odredite Direktorijum firme za smjestaj baza", vbCritical)
                Exit Sub
            End If

            dbs = New DBEngine().OpenDatabase(TextBox1.Text)

            ' An old sifrafirme holds the company code in its first three characters and the year
            ' in its last two. With StaraSifra "001" and GodinaS "19", "00119" matches.
            ' If(StaraSifra, "") passes an empty code when no source company was chosen.
            qdf = dbs.CreateQueryDef("", "PARAMETERS pSifra Text ( 255 ), pGodina Text ( 255 ); select * from dnevnik where left(sifrafirme,3) = pSifra and right(sifrafirme,2) = pGodina order by id")
            qdf.Parameters("pSifra").Value = If(StaraSifra, "")
            qdf.Parameters("pGodina").Value = GodinaS
            prs = qdf.OpenRecordset()

            ' A year with no source rows leaves its target database unchanged and only closes the
            ' source.
            If prs.RecordCount > 0 Then
                Dim prser As Recordset
                Dim dbser As Database

                dbser = New DBEngine().OpenDatabase(DirektoryFirme & "\" & Godina & "\" & "knjizenja.mdb")

                ' All existing journal rows are deleted first. ALTER TABLE then restarts the id
                ' counter at 1 with step 1, so the imported rows are numbered from 1 again.
                dbser.Execute("delete from dnevnik")
                System.Threading.Thread.Sleep(500)
                dbser.Execute("ALTER TABLE dnevnik ALTER COLUMN id COUNTER(1,1)")

                prser = dbser.OpenRecordset("dnevnik")

                Dim PJCilj As String

                Dim Poslovnagodina As String

                Do While Not prs.EOF
                    Application.DoEvents()

                    PJCilj = ""

                    ' A business unit is chosen from the fourth character from the end of
                    ' Nalogbroj. For "012345", Right gives "2345" and Left gives "2", so the grid
                    ' row whose first cell equals "2" supplies PJCilj. If no row matches, or the
                    ' grid is hidden, the unit stays empty.
                    If DataGridView1.Visible = True Then
                        For j = 0 To DataGridView1.Rows.Count - 1
                            If DataGridView1.Rows(j).Cells(0).Value = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(prs.Fields("Nalogbroj").Value, 4), 1) Then
                                PJCilj = DataGridView1.Rows(j).Cells(2).Value
                                Exit For
                            End If
                        Next
                    End If

                    prser.AddNew()

                    ' Each field from index 1 upward is first set to 0, so columns not copied
                    ' below get a value. Field 0 is left to the database.
                    For f = 1 To prser.Fields.Count - 1
                        prser.Fields(f).Value = 0
                    Next

                    ' The year is rebuilt from the last two characters of the old code: "00119"
                    ' gives "2019".
                    Poslovnagodina = "20" & Microsoft.VisualBasic.Right(prs.Fields("Sifrafirme").Value, 2)
                    prser.Fields("brojnaloga").Value = prs.Fields("Nalogbroj").Value
                    prser.Fields("SIFRAFIRME").Value = SifraFirmeCilj
                    prser.Fields("SIFRAPJ").Value = PJCilj
                    prser.Fields("POSLOVNAGODINA").Value = Poslovnagodina
                    prser.Fields("tipdok").Value = ""
                    ' BrojDokumentaEPDV also sets NazDokFIK as a side effect. It must run before
                    ' NazivDok is written further down.
                    prser.Fields("Brojdok").Value = BrojDokumentaEPDV(prs.Fields("opispromjene").Value)

                    ' These partner values are cleared for every row, so a row without a partner
                    ' does not inherit the previous row's details. They are written below in both
                    ' cases.
                    UNazivPart = ""
                    UMjestoPart = ""
                    UEntitetPart = ""
                    UJIBPart = ""
                    UPDVPart = ""
                    UTIPPart = ""

                    If IsDBNull(prs.Fields("partner").Value) = True Then
                    Else
                        If prs.Fields("partner").Value <> "" Then
                            ' UvozPartneri is called again with the partner code and the partner
                            ' database path until it returns True. This loop has no other exit.
                            Do
                                Application.DoEvents()
                                If UvozPartneri(prs.Fields("partner").Value, TextBox2.Text) = True Then Exit Do
                            Loop
                            ' Both tests run in order, so the second wins. A konto starting with
                            ' "43" or "20" gets "01", but "4350" or "2040" ends as "04". Any other
                            ' konto keeps the 0 written earlier.
                            If Microsoft.VisualBasic.Left(prs.Fields("konto").Value, 2) = "43" Or Microsoft.VisualBasic.Left(prs.Fields("konto").Value, 2) = "20" Then
                                prser.Fields("tipdokuino").Value = "01"
                            End If
                            If Microsoft.VisualBasic.Left(prs.Fields("konto").Value, 4) = "4350" Or Microsoft.VisualBasic.Left(prs.Fields("konto").Value, 4) = "2040" Then
                                prser.Fields("tipdokuino").Value = "04"
                            End If
                        End If
                    End If

                    prser.Fields("partnersifra").Value = prs.Fields("partner").Value
                    prser.Fields("partnernaziv").Value = UNazivPart
                    prser.Fields("partnerentitet").Value = UEntitetPart
                    prser.Fields("partnermjesto").Value = UMjestoPart
                    prser.Fields("partenrjib").Value = UJIBPart
                    prser.Fields("partnerpdv").Value = UPDVPart
                    prser.Fields("partnertip").Value = UTIPPart

                    ' The one source date is written as the booking date, the document date and
                    ' the receipt date.
                    prser.Fields("datumknjizenja").Value = CDate(prs.Fields("datum").Value)
                    prser.Fields("datumdokumenta").Value = CDate(prs.Fields("datum").Value)
                    prser.Fields("datumprijema").Value = CDate(prs.Fields("datum").Value)
                    prser.Fields("konto").Value = prs.Fields("konto").Value

                    prser.Fields("duguje").Value = prs.Fields("duguje").Value
                    prser.Fields("potrazuje").Value = prs.Fields("potrazuje").Value
                    prser.Fields("saldo").Value = prs.Fields("saldo").Value
                    prser.Fields("NazivDok").Value = NazDokFIK
                    prser.Fields("NazivKonta").Value = NazivKonta(prs.Fields("konto").Value)
                    prser.Fields("KUF").Value = prs.Fields("kuf").Value
                    prser.Update(1, False)
                    ' PercentPosition gives how far the source recordset has been read, as a
                    ' percentage.
                    ProgressBar1.Value = prs.PercentPosition
                    prs.MoveNext()
                Loop
                ' Both databases are closed inside each year's pass. The source is opened again at
                ' the start of the next year.
                dbs.Close()
                dbser.Close()

                Label6.Text = "Kompactujem bazu Knjizenja " & Godina

                ACCCompactDB(DirektoryFirme & "\" & Godina & "\" & "knjizenja.mdb", DirektoryFirme & "\" & Godina & "\" & "knjizenjatmp.mdb", DirektoryFirme & "\" & Godina)
            Else
                dbs.Close()
            End If
        Next
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Finds the target company in the main database by the first 13 characters of the ComboBox1
    ''' item. Field 1 becomes SifraFirmeCilj and field 19 becomes DirektoryFirme. It must run before
    ''' ComboBox4 is picked and before Button2, since both use the folder.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim rs As Recordset
        Dim dbs As Database
        Dim qdf As QueryDef

        dbs = New DBEngine().OpenDatabase(PATH_GLAVNA_BAZA)

        qdf = dbs.CreateQueryDef("", "PARAMETERS pJib Text ( 255 ); select * from firme where jib = pJib")
        qdf.Parameters("pJib").Value = Microsoft.VisualBasic.Left(ComboBox1.Text, 13)
        rs = qdf.OpenRecordset()

        SifraFirmeCilj = rs.Fields.Item(1).Value

        DirektoryFirme = rs.Fields.Item(19).Value
        dbs.Close()
    End Sub
    ''' <summary>
    ''' Splits an old journal description at its first digit. The text before the digit becomes
    ''' NazDokFIK and the text from the digit on is returned. For "Faktura 123" the first digit is
    ''' at position 9, so Prvibroj is 8. Right(Opis, 11 - 8) returns "123" and NazDokFIK becomes
    ''' "Faktura".
    ''' </summary>
    Private Function BrojDokumentaEPDV(ByVal Opis As String)
        BrojDokumentaEPDV = ""
        Dim Prvibroj As Integer
        For j = 1 To Len(Opis)
            If IsNumeric(Mid(Opis, j, 1)) = True Then
                Prvibroj = j - 1
                Exit For
            Else
                Prvibroj = Len(Opis)
            End If
        Next
        BrojDokumentaEPDV = LTrim(RTrim(Microsoft.VisualBasic.Right(Opis, Len(Opis) - Prvibroj)))

        ' An empty description skips the loop, so the result is "" and NazDokFIK is cleared. A
        ' description starting with "Pocet" is marked "PS" with number "0", whatever its digits.
        If Len(Opis) > 0 Then
            If Microsoft.VisualBasic.Left(Opis, 5) = "Pocet" Then
                NazDokFIK = "PS"
                BrojDokumentaEPDV = "0"
            Else
                NazDokFIK = LTrim(RTrim(Microsoft.VisualBasic.Left(Opis, Prvibroj)))
            End If
        Else
            NazDokFIK = ""
        End If
    End Function

    ''' <summary>
    ''' Starts the import after checking that all fields are filled. Journal orders run before
    ''' journal rows, and both write into the same year's knjizenja.mdb. The form closes after the
    ''' final message.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ComboBox1.Text = "" Or ComboBox2.Text = "" Or ComboBox3.Text = "" Or ComboBox4.Text = "" Or TextBox1.Text = "" Then
            MsgBox("Morate unijeti sve podatke")
            Exit Sub
        End If

        If DataGridView1.Visible = True Then
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Cells(2).Value = "" Then
                    MsgBox("Morate unijeti ispravne JIBOVE za poslovne jedinice")
                    Exit Sub
                End If
            Next
        End If

        Button3.Visible = False
        Label7.Visible = False

        If CheckBox1.Checked = True Then
            UvozNaloga()
            Uvoz()
        End If
        If CheckBox2.Checked = True Then
            UvozPartnera()
        End If
        If CheckBox3.Checked = True Then
            UvozKonta()
        End If

        MsgBox("Uvoz je uspjesno zavrsen")
        Me.Close()
    End Sub
    ''' <summary>
    ''' The loop runs for g from 0 to 10, adding the current year and the ten years before it,
    ''' newest first, to both year lists.
    ''' </summary>
    Private Sub DodajGodine()
        Dim g As Integer
        g = 0
        Do
            ComboBox3.Items.Add(Val(Format(Now, "yyyy")) - g)
            ComboBox4.Items.Add(Val(Format(Now, "yyyy")) - g)
            g = g + 1
        Loop Until g > 10
    End Sub

    ''' <summary>
    ''' For an item starting "00119", the start year becomes "2019" from characters 4 and 5, and
    ''' StaraSifra becomes "001".
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ComboBox3.Text = "20" & Mid(ComboBox2.Text, 4, 2)
        StaraSifra = Microsoft.VisualBasic.Left(ComboBox2.Text, 3)
    End Sub

    ''' <summary>
    ''' Prepares every year in the chosen range. It creates the year folder and copies each template
    ''' database that is not already there, so existing files are kept. It waits in a loop until the
    ''' new folder can be seen.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Cursor = Cursors.WaitCursor
        Dim Od As Double
        Dim Do1 As Double

        Od = Val(ComboBox3.Text) 'Od
        Do1 = Val(ComboBox4.Text) 'Do

        Dim Godina As String
        Dim i As Double

        For i = Od To Do1
            Dim strDir As String

            Godina = LTrim(Str(i))
            strDir = DirektoryFirme & "\" & Godina

            If System.IO.Directory.Exists(strDir) = False Then
                System.IO.Directory.CreateDirectory(strDir)
            End If

            Do
                Application.DoEvents()
                If System.IO.Directory.Exists(strDir) = True Then Exit Do
            Loop

            'Kreiranje baze knjizenja

            Dim NazivTemplateBaze_Now, NazivTamplateBaze_New As String
            NazivTemplateBaze_Now = DIR_TEMPLATE_BAZA & "\" & "knjizenja.mdb"
            NazivTamplateBaze_New = DirektoryFirme & "\" & Godina & "\" & "knjizenja.mdb"
            If System.IO.File.Exists(NazivTamplateBaze_New) = False Then
                System.IO.File.Copy(NazivTemplateBaze_Now, NazivTamplateBaze_New)
            End If

            'Kreiranje pomocne baze knjizenja

            NazivTemplateBaze_Now = DIR_TEMPLATE_BAZA & "\" & "knjizenjaTMP.mdb"
            ' The temporary database goes into appPath, named after the last 13 characters of the
            ' ComboBox2 item. Its name does not depend on the year, so only the first pass can
            ' copy it.
            NazivTamplateBaze_New = appPath & "\" & Microsoft.VisualBasic.Right(ComboBox2.Text, 13) & "_" & "knjizenjaTMP.mdb"
            If System.IO.File.Exists(NazivTamplateBaze_New) = False Then
                System.IO.File.Copy(NazivTemplateBaze_Now, NazivTamplateBaze_New)
            End If

            'Kreiranje baze partnera

            NazivTemplateBaze_Now = DIR_TEMPLATE_BAZA & "\" & "partneri.mdb"
            NazivTamplateBaze_New = DirektoryFirme & "\" & Godina & "\" & "partneri.mdb"
            If System.IO.File.Exists(NazivTamplateBaze_New) = False Then
                System.IO.File.Copy(NazivTemplateBaze_Now, NazivTamplateBaze_New)
            End If

            'Kreiranje baze sema

            NazivTemplateBaze_Now = DIR_TEMPLATE_BAZA & "\" & "seme.mdb"
            NazivTamplateBaze_New = DirektoryFirme & "\" & Godina & "\" & "seme.mdb"
            If System.IO.File.Exists(NazivTamplateBaze_New) = False Then
                System.IO.File.Copy(NazivTemplateBaze_Now, NazivTamplateBaze_New)
            End If

            'Kreiranje kontnog plana

            NazivTemplateBaze_Now = DIR_TEMPLATE_BAZA & "\" & "kontniplanrs.mdb"
            NazivTamplateBaze_New = DirektoryFirme & "\" & Godina & "\" & "kontniplan.mdb"
            If System.IO.File.Exists(NazivTamplateBaze_New) = False Then
                System.IO.File.Copy(NazivTemplateBaze_Now, NazivTamplateBaze_New)
            End If

        Next
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Imports journal orders. For each year, it copies the old company's naloziosnovna rows into
    ''' nalozi in the year's knjizenja.mdb after deleting what is there. Unlike Uvoz, it does not
    ''' restart a counter or compact the file.
    ''' </summary>
    Protected Sub UvozNaloga()
        Dim prs As Recordset
        Dim dbs As Database
        Dim qdf As QueryDef

        Dim Od As Double
        Dim Do1 As Double
        Od = Val(ComboBox3.Text) 'Od

        Do1 = Val(ComboBox4.Text) 'Do
        Dim Godina As String
        Dim i As Double

        For i = Od To Do1
            ProgressBar1.Visible = True

            Dim GodinaS As String = Microsoft.VisualBasic.Right(Str(i), 2)
            Godina = LTrim(Str(i))

            Label6.Text = "Uvozim naloge iz " & Godina & " godine."

            If DirektoryFirme = "" Then
                MsgBox("U podesavanju firme odredite Direktorijum firme za smjestaj baza", vbCritical)
                Exit Sub
            End If

            dbs = New DBEngine().OpenDatabase(TextBox1.Text)

            qdf = dbs.CreateQueryDef("", "PARAMETERS pSifra Text ( 255 ), pGodina Text ( 255 ); select * from naloziosnovna where left(sifrafirme,3) = pSifra and right(sifrafirme,2) = pGodina order by id")
            qdf.Parameters("pSifra").Value = If(StaraSifra, "")
            qdf.Parameters("pGodina").Value = GodinaS
            prs = qdf.OpenRecordset()

            If prs.RecordCount > 0 Then
                Dim prser As Recordset
                Dim dbser As Database

                dbser = New DBEngine().OpenDatabase(DirektoryFirme & "\" & Godina & "\" & "knjizenja.mdb")

                dbser.Execute("delete from nalozi")

                prser = dbser.OpenRecordset("nalozi")

                Dim PJCilj As String

                Dim Poslovnagodina As String

                Dim datumotvaranja, datumzatvaranja As Object

                Do While Not prs.EOF
                    Application.DoEvents()

                    PJCilj = ""

                    If DataGridView1.Visible = True Then
                        For j = 0 To DataGridView1.Rows.Count - 1
                            If DataGridView1.Rows(j).Cells(0).Value = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(prs.Fields("BrojNaloga").Value, 4), 1) Then
                                PJCilj = DataGridView1.Rows(j).Cells(2).Value
                                Exit For
                            End If
                        Next
                    End If

                    prser.AddNew()

                    Poslovnagodina = "20" & Microsoft.VisualBasic.Right(prs.Fields("Sifrafirme").Value, 2)
                    ' This error handler stays in effect for the rest of the procedure. A
                    ' statement that fails on a row is skipped, and the row is still saved.
                    On Error Resume Next
                    ' Keeps the first six characters of the old date text and appends the imported
                    ' year. With "15.03." and "2019" the result is "15.03.2019"; a missing date stays
                    ' empty.
                    datumotvaranja = Nothing : datumzatvaranja = Nothing
                    datumotvaranja = Microsoft.VisualBasic.Left(prs.Fields("DatumOtvaranja").Value, 6) & Godina
                    datumzatvaranja = Microsoft.VisualBasic.Left(prs.Fields("DatumZatvaranja").Value, 6) & Godina


                    prser.Fields("brojnaloga").Value = prs.Fields("brojnaloga").Value
                    prser.Fields("opisnaloga").Value = prs.Fields("opisnaloga").Value
                    prser.Fields("datumotvaranja").Value = datumotvaranja
                    prser.Fields("datumzatvaranja").Value = datumzatvaranja
                    prser.Fields("dugujedonos").Value = prs.Fields("DonosUkupnoDuguje").Value
                    prser.Fields("potrazujedonos").Value = prs.Fields("DonosUkupnoPotrazuje").Value
                    ' Each balance is debit minus credit. A carried-in debit of 100 and credit of
                    ' 40 gives a saldodonos of 60. The same rule applies to the order totals and
                    ' the carried-forward totals.
                    prser.Fields("saldodonos").Value = prs.Fields("DonosUkupnoDuguje").Value - prs.Fields("DonosUkupnoPotrazuje").Value
                    prser.Fields("duguje").Value = prs.Fields("NalogDuguje").Value
                    prser.Fields("potrazuje").Value = prs.Fields("NalogPotrazuje").Value
                    prser.Fields("saldo").Value = prs.Fields("NalogDuguje").Value - prs.Fields("NalogPotrazuje").Value
                    prser.Fields("dugujeprenos").Value = prs.Fields("Prenosduguje").Value
                    prser.Fields("potrazujeprenos").Value = prs.Fields("Prenospotrazuje").Value
                    prser.Fields("saldoprenos").Value = prs.Fields("Prenosduguje").Value - prs.Fields("Prenospotrazuje").Value
                    prser.Fields("url").Value = 0
                    prser.Fields("PJSIFRA").Value = PJCilj

                    ' The year is written in four digits from the loop, for example "2019".
                    prser.Fields("poslovnagodina").Value = Godina
                    prser.Update(1, False)
                    ProgressBar1.Value = prs.PercentPosition
                    prs.MoveNext()
                Loop
                dbs.Close()
                dbser.Close()

            End If
        Next
        ProgressBar1.Visible = False
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the whole partner list from the file chosen with Button4 into every year's
    ''' partneri.mdb, without filtering by company or year. Fields are matched by position from
    ''' index 1 upward, so the two tables need the same column order.
    ''' </summary>
    Protected Sub UvozPartnera()
        Dim prs As Recordset
        Dim dbs As Database

        Dim Od As Double
        Dim Do1 As Double

        Od = Val(ComboBox3.Text) 'Od
        Do1 = Val(ComboBox4.Text) 'Do

        Dim Godina As String
        Dim i As Double

        For i = Od To Do1
            ProgressBar1.Visible = True

            Dim GodinaS As String = Microsoft.VisualBasic.Right(Str(i), 2)
            Godina = LTrim(Str(i))

            Label6.Text = "Uvozim partnere u " & Godina & " godinu."

            If DirektoryFirme = "" Then
                MsgBox("U podesavanju firme odredite Direktorijum firme za smjestaj baza", vbCritical)
                Exit Sub
            End If


            dbs = New DBEngine().OpenDatabase(TextBox2.Text)

            prs = dbs.OpenRecordset("select * from partneri order by naziv")

            If prs.RecordCount > 0 Then
                Dim prser As Recordset
                Dim dbser As Database

                dbser = New DBEngine().OpenDatabase(DirektoryFirme & "\" & Godina & "\" & "partneri.mdb")

                dbser.Execute("delete from partneri")

                prser = dbser.OpenRecordset("partneri")

                Do While Not prs.EOF
                    Application.DoEvents()
                    prser.AddNew()

                    For f = 1 To prser.Fields.Count - 1
                        prser.Fields(f).Value = 0
                    Next

                    For cc = 1 To prs.Fields.Count - 1
                        prser.Fields(cc).Value = prs.Fields(cc).Value
                    Next

                    prser.Update(1, False)
                    ProgressBar1.Value = prs.PercentPosition
                    prs.MoveNext()

                Loop
                dbs.Close()
                dbser.Close()
                Label6.Text = "Compactujem bazu Partnera " & Godina

                ACCCompactDB(DirektoryFirme & "\" & Godina & "\" & "partneri.mdb", DirektoryFirme & "\" & Godina & "\" & "partneritmp.mdb", DirektoryFirme & "\" & Godina)
            End If
        Next
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the source chart of accounts into each year's kontniplan.mdb. Here fields are matched
    ''' by position from index 0, so the first column is copied too.
    ''' </summary>
    Protected Sub UvozKonta()
        Dim prs As Recordset
        Dim dbs As Database

        Dim Od As Double
        Dim Do1 As Double

        Od = Val(ComboBox3.Text) 'Od
        Do1 = Val(ComboBox4.Text) 'Do

        Dim Godina As String
        Dim i As Double

        For i = Od To Do1
            ProgressBar1.Visible = True

            Dim GodinaS As String = Microsoft.VisualBasic.Right(Str(i), 2)
            Godina = LTrim(Str(i))

            Label6.Text = "Uvozim konta u " & Godina & " godinu."

            If DirektoryFirme = "" Then
                MsgBox("U podesavanju firme odredite Direktorijum firme za smjestaj baza", vbCritical)
                Exit Sub
            End If


            dbs = New DBEngine().OpenDatabase(TextBox1.Text)

            prs = dbs.OpenRecordset("select * from kontniplan  order by konto")

            If prs.RecordCount > 0 Then
                Dim prser As Recordset
                Dim dbser As Database

                dbser = New DBEngine().OpenDatabase(DirektoryFirme & "\" & Godina & "\" & "kontniplan.mdb")

                dbser.Execute("delete from kontniplan")
                prser = dbser.OpenRecordset("kontniplan")

                Do While Not prs.EOF
                    Application.DoEvents()
                    prser.AddNew()

                    For f = 0 To prser.Fields.Count - 1
                        prser.Fields(f).Value = 0
                    Next

                    For cc = 0 To prs.Fields.Count - 1
                        prser.Fields(cc).Value = prs.Fields(cc).Value
                    Next

                    prser.Update(1, False)
                    ProgressBar1.Value = prs.PercentPosition
                    prs.MoveNext()

                Loop
                dbs.Close()
                dbser.Close()

                Label6.Text = "Kompactujem bazu Kontnog plana " & Godina

                ACCCompactDB(DirektoryFirme & "\" & Godina & "\" & "kontniplan.mdb", DirektoryFirme & "\" & Godina & "\" & "kontniplantmp.mdb", DirektoryFirme & "\" & Godina)
            End If
        Next
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Stores the chosen partner database path for UvozPartnera and for the partner lookups in
    ''' Uvoz. A cancelled dialog keeps the old path.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        On Error GoTo L0

        OpenFileDialog1.Filter = "Prtneri baza(partneri.mdb)|partneri.mdb|Sve datoteke (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox2.Text = OpenFileDialog1.FileName
        End If
L0:
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Sending runs only when WEB_URL is set. Otherwise the user gets a message.
        If WEB_URL <> "" Then
            SlanjeNaWEB("", 1)
        Else
            MsgBox("Nisu podeseni podaci o serveru ili ne postoji")
        End If
    End Sub

    ''' <summary>
    ''' Each of these buttons calls the matching delete routine first and then the send routine.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        BrisanjeNaWEBPJ()
        SlanjeNaWEBPJ()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        BrisanjeNaWEBPART()
        SlanjeNaWEBPART()
    End Sub


    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        BrisanjeNaWEBKONTA()
        SlanjeNaWEBKONTA()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        BrisanjeNaWEBFIRMI()
        SlanjeNaWEBFIRMI()
    End Sub

    ''' <summary>
    ''' Only shows a message when WEB_URL is empty. The tab still opens.
    ''' </summary>
    Private Sub TabPage2_Click(sender As Object, e As EventArgs) Handles TabPage2.Click
        If WEB_URL = "" Then
            MsgBox("Za ovu firmu niste postavili adresu servera")
            Exit Sub
        End If
    End Sub
End Class
