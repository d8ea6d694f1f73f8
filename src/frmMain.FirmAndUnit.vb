' Switches the active company and business unit on the main form and sets up the global state the
' rest of the program reads. Choosing a company in ComboBox2 does the following in order: it
' closes open forms, loads the company record into FIRMA_* and path globals, fills ComboBox3 with
' the company's units, calls DodajGodine, normalizes the year's journal and the chart of accounts,
' picks a business year in ComboBox1, and finally checks for customer or supplier postings without
' a partner. Choosing a unit in ComboBox3 loads PJ_* and FTP settings, and falls back to the
' company's own data when the code has no unit record. Both combo boxes hold text as a
' 13-character code, a 3-character separator and a name, and both handlers cut that text at these
' fixed offsets. ZabranaKNJ separately reports whether opening-balance or closing postings exist,
' and two menu handlers open the registration form on a given tab.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 1 when either of two kinds of posting exists: opening-balance rows (document name
    ''' starting with PS) in the database of the first year listed in ComboBox1, or closing rows
    ''' (document type 999) in the current business year's database. Otherwise it returns 0. It also
    ''' sets the PSSTANJE and ZAKKNJ captions. With no company selected it shows a message and
    ''' returns 0 without opening any database.
    ''' </summary>
    Private Function ZabranaKNJ() As Integer
        ZabranaKNJ = 0
        Dim zabranak As New Integer
        Dim zabranain As New Integer
        Dim zabranaps As New Integer

        If FIRMA_PATH = "" Then
            MsgBox("Prvo izaberite firmu, pa onda poslovnu godinu")
            Exit Function
        End If

        zabranak = 0
        ' The PS check uses item 0 of the year list, not the selected year, so at least one year
        ' must be listed or Item(0) throws.
        Dim naziv As String = ComboBox1.Items.Item(0)
        Dim db As DAO.Database
        Dim prec As DAO.Recordset
        Dim dbEngine As DAO.DBEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase((FIRMA_PATH & "\" & naziv & "\knjizenja.mdb"))
        prec = db.OpenRecordset("select * from dnevnik where left(nazivdok,2) =  'PS'")

        zabranaps = 0
        ' DAO's RecordCount counts only rows visited so far, so it serves here only as an any-rows
        ' test.
        If prec.RecordCount > 0 Then
            PSSTANJE = "Pocetno stanje"
            zabranaps = 1
        Else
            PSSTANJE = ""
            zabranaps = 0
        End If
        db.Close()

        ' When the current year's file does not exist this block is skipped, ZAKKNJ keeps its
        ' previous value, and only the PS result decides the return.
        If FILEEXIST(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb", FIRMA_PATH) Then
            db = dbEngine.OpenDatabase((FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"))
            prec = db.OpenRecordset("select * from dnevnik where tipdok =  '999'")
            If prec.RecordCount > 0 Then
                zabranain = 1
                ZAKKNJ = "Zakljucna knjizenja"
            Else
                zabranain = 0
                ZAKKNJ = ""
            End If
            db.Close()
        End If

        ' Either flag alone is enough: PS rows found with no 999 rows still gives 1.
        If zabranain = 1 Or zabranaps = 1 Then
            zabranak = 1
        End If

        Return zabranak
    End Function

    Public Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' No company selected: hide or disable every company-dependent command and stop before any
        ' global is changed.
        If ComboBox2.SelectedIndex = -1 Then
            Me.ProvjeraKontnogPlanaToolStripMenuItem.Visible = False
            Me.UndoToolStripMenuItem.Visible = False
            Me.CopyToolStripMenuItem.Visible = False
            Me.CutToolStripMenuItem.Visible = False
            Me.ToolStripButton1.Visible = False
            Me.DokumentiToolStripMenuItem.Enabled = False
            Me.NewToolStripButton.Enabled = False
            Me.OpenToolStripButton.Enabled = False
            Me.NalogToolStripMenuItem.Visible = False
            Me.ToolStripSeparator7.Visible = False
            Me.ToolStripSplitButton1.Visible = False
            Exit Sub
        End If
        ' While a posting form is open the company cannot change. Restoring SelectedIndex raises
        ' this event again, but that second call matches IndexFirme and does nothing.
        If Application.OpenForms.OfType(Of frmKnjizenje)().Any() Then
            If ComboBox2.SelectedIndex = IndexFirme Then
            Else
                MsgBox("Ne mozete mijenjati firmu dok se nalazite u postupku knjizenja" & vbNewLine & "Zatvorite knjizenje a onda promijenite firmu ! ")
                ComboBox2.SelectedIndex = IndexFirme
            End If
        Else
            ' Prvo zatvaranje svih formi
            CloseALL()

            ' IndexFirme remembers the accepted choice so the guard above can restore it.
            IndexFirme = ComboBox2.SelectedIndex
            Me.ToolStripSeparator7.Visible = True
            Me.ToolStripSplitButton1.Visible = True
            Me.ProvjeraKontnogPlanaToolStripMenuItem.Visible = True
            Me.UndoToolStripMenuItem.Visible = True
            Me.CopyToolStripMenuItem.Visible = True
            Me.CutToolStripMenuItem.Visible = True
            Me.ToolStripButton1.Visible = True
            Me.DokumentiToolStripMenuItem.Enabled = True
            Me.NewToolStripButton.Enabled = True
            Me.OpenToolStripButton.Enabled = True
            Me.NalogToolStripMenuItem.Visible = True
            Me.ComboBox3.Items.Clear()
            ' Unit values are cleared because the unit list is rebuilt below for the new company.
            PJ_SIFRA = ""
            PJ_NAZIV = ""
            Dim niz As Long = 0
            niz = Len(Me.ComboBox2.Text)
            niz = niz - 16
            ' Worked example: a 20-character item whose name has 4 characters gives niz = 20 - 16
            ' = 4, so Mid from position 17 for 4 characters returns exactly the name. Text shorter
            ' than 13 characters makes Substring throw.
            FIRMA_SIFRA = Me.ComboBox2.Text.Substring(0, 13)
            FIRMA_AKTIVNA_SIFRA = FIRMA_SIFRA
            FIRMA_NAZIV = Strings.Mid(ComboBox2.Text, 17, CInt(niz))
            FIRMA_PDV_OBVEZNIK = 0
            FIRMA_IMA_PJ = 0

            Dim db As DAO.Database
            Dim prec As DAO.Recordset
            Dim dbEngine As DAO.DBEngine = New DAO.DBEngine
            db = dbEngine.OpenDatabase(PATH_GLAVNA_BAZA)
            ' Quotes in the code are doubled so the value stays a literal in the Access SQL. The
            ' fields below are read by position, so the column order of the firme table matters.
            prec = db.OpenRecordset("select * from firme where jib = '" & Replace(FIRMA_SIFRA, "'", "''") & "' order by naziv")
            ' Provjera da li je firma PDV obveznik
            If Not IsDBNull(prec.Fields.Item(2).Value) Then
                FIRMA_PDV_OBVEZNIK = 1
            End If
            ' Company details load only when field 17 is non-null. Otherwise the previous
            ' company's FIRMA_* values remain, including FIRMA_PATH, which the INI file and
            ' databases below use.
            If Not IsDBNull(prec.Fields.Item(17).Value) Then
                PJ_TIP = CStr(prec.Fields.Item(17).Value)
                FIRMA_ENTITET = CStr(prec.Fields.Item(7).Value)
                FIRMA_TIP = CStr(prec.Fields.Item(16).Value)
                FIRMA_ADRESA = CStr(prec.Fields.Item(4).Value)
                If IsDBNull(prec.Fields.Item("datumpocetka").Value) Then
                    FIRMA_POCETAK = ""
                Else
                    ' Only the last four characters of the start date are kept as the year passed
                    ' to DodajGodine; with no date an empty string is passed.
                    FIRMA_POCETAK = Strings.Right(CStr(prec.Fields.Item("datumpocetka").Value), 4)
                End If
                FIRMA_MJESTO = CStr(prec.Fields.Item(5).Value)
                FIRMA_DRZAVA = CStr(prec.Fields.Item(6).Value)
                FIRMA_JIB = CStr(prec.Fields.Item(1).Value)
                FIRMA_PDV = CStr(prec.Fields.Item(2).Value)
                FIRMA_PATH = prec.Fields.Item(19).Value

                If IsDBNull(prec.Fields.Item("email").Value) Then
                    FIRMA_EMAIL = ""
                Else
                    FIRMA_EMAIL = prec.Fields.Item("email").Value
                End If

                ' A missing scheme path only warns: PUTANJA_SEME_KNIZENJA keeps its old value and
                ' loading continues.
                If IsDBNull(prec.Fields.Item(18).Value) Then
                    MsgBox("Putanja šeme knjiženja nije podešena ! Podesite je u podešavanju firme")
                Else
                    PUTANJA_SEME_KNIZENJA = prec.Fields.Item(18).Value
                End If
                If IsDBNull(prec.Fields.Item(12).Value) Then
                    FIRMA_BAZA_WELNERIO = ""
                Else
                    FIRMA_BAZA_WELNERIO = prec.Fields.Item(12).Value
                End If
                ' inicijalizacija potrebnih varijabli
                If prec.Fields.Item(9).Value <> "" Then
                    PARTNERI_A = prec.Fields.Item(9).Value
                Else
                    If PARTNERI_ZAJEDNICKI = 1 Then
                        PARTNERI_A = PARTNERI_BAZA
                    Else
                        ' The current year, which DodajGodine below makes POSLOVNA_GODINA (the year
                        ' chosen before may not exist for this company).
                        PARTNERI_A = FIRMA_PATH + "\" + Format(Now, "yyyy") + "\partneri.mdb"
                    End If
                End If
                ' The chart of accounts uses the same three-way choice, driven by
                ' KONTNIPLAN_ZAJEDNICKI. KONTA_A is opened and rewritten further down.
                If prec.Fields.Item(10).Value <> "" Then
                    KONTA_A = prec.Fields.Item(10).Value
                Else
                    If KONTNIPLAN_ZAJEDNICKI = 1 Then
                        KONTA_A = KONTNIPLAN_BAZA
                    Else
                        KONTA_A = FIRMA_PATH + "\" + Format(Now, "yyyy") + "\kontniplan.mdb"
                    End If
                End If
                If Not IsDBNull(prec.Fields.Item(13).Value) Then FIRMA_TELEFON = prec.Fields.Item(13).Value
                If Not IsDBNull(prec.Fields.Item(15).Value) Then WEB_URL = prec.Fields.Item(15).Value
                If Not IsDBNull(prec.Fields.Item("webslanje").Value) Then WEB_SLANJE = prec.Fields.Item("webslanje").Value
                ' The ePDV database is named after the PDV number: number N in folder D gives
                ' D\N_ePDV.mdb. With no folder set, FIRMA_BAZA_EPDV is left unchanged.
                If DIR_ePDV_FOLDER <> "" Then FIRMA_BAZA_EPDV = DIR_ePDV_FOLDER + "\" + FIRMA_PDV + "_ePDV.mdb"
            End If

            ' promjenu napraviti samo u slucaju da polje zakup nije prazno
            Dim Ini2 As New IniFile(FIRMA_PATH + "\firma.ini")
            ' An empty or missing key leaves Zakup as it was; a non-numeric value makes CInt
            ' throw.
            If Ini2.GetINISetting("welnerio", "zakup") <> "" Then
                Zakup = CInt(Ini2.GetINISetting("welnerio", "zakup"))
            End If

            Dim prec2 As DAO.Recordset
            Dim dbEngine2 As DAO.DBEngine = New DAO.DBEngine
            Dim db2 As DAO.Database
            db2 = dbEngine2.OpenDatabase(PATH_GLAVNA_BAZA)
            prec2 = db2.OpenRecordset("select * from poslovnejedinice where jibfirme = '" & Replace(FIRMA_SIFRA, "'", "''") & "' order by naziv")
            ' Units exist, so the unit selector is shown. Its items use the same code - name
            ' layout as ComboBox2, so ComboBox3_SelectedIndexChanged can cut them at the same
            ' offsets.
            If prec2.RecordCount > 0 Then
                FIRMA_IMA_PJ = 1
                Label3.Visible = True
                ComboBox3.Visible = True

                ' The all-zero code has no row in poslovnejedinice, so choosing it sends
                ' ComboBox3_SelectedIndexChanged into its fallback, which copies the company's own
                ' data into PJ_*.
                If ZAJEDNICKAKNJIZENJA = 1 Then ComboBox3.Items.Add("0000000000000 - ZAJEDNICKA KNJIZENJA")

                Do While prec2.EOF = False
                    ComboBox3.Items.Add(prec2.Fields.Item(2).Value & " - " & prec2.Fields.Item(3).Value)
                    prec2.MoveNext()
                Loop

                ' Setting SelectedIndex here runs ComboBox3_SelectedIndexChanged immediately.
                ' Without the shared entry no unit is preselected and PJ_* stay empty.
                If ZAJEDNICKAKNJIZENJA = 1 Then ComboBox3.SelectedIndex = 0
            Else
                Label3.Visible = False
                ComboBox3.Visible = False
                ' Button22 is hidden only here; ComboBox3_SelectedIndexChanged shows it again when
                ' a real unit is found.
                Button22.Visible = False

            End If
            ' ---------------- Prvo setovanje varijabli kada se promjeni firma ------------------------
            GroupBox1.Enabled = True
            ' ------------------------------------------------------------------------------------
            db2.Close()
            db.Close()
            ' Podesavanje godina pa tek kad se podese one da se postavi glavni menu
            DodajGodine(FIRMA_POCETAK)

            DokumentiToolStripMenuItem.Visible = True
            ZakljucnaKnjizenjaToolStripMenuItem.Visible = True
            PrenosPocetnogStanjaToolStripMenuItem.Visible = True
            KalkulatorToolStripMenuItem.Visible = True
            EPDVProgramToolStripMenuItem.Visible = True
            SemaKnjizenjaToolStripMenuItem.Visible = True
            ServisniAlatiToolStripMenuItem.Visible = True
            IzradaKUFIKIFUEPDVToolStripMenuItem.Visible = True

            If Application.OpenForms.OfType(Of frmKnjizenje)().Any() Then
                Me.UndoToolStripMenuItem_Click(Nothing, Nothing)
            End If


            ' Citaj konta pa dalje sve
            Dim dbEngine3 As DAO.DBEngine = New DAO.DBEngine
            ' Without this year's posting database the handler stops here, so the year selection
            ' and the partner check below are also skipped.
            If FileExists((FIRMA_PATH + "\" & POSLOVNA_GODINA & "\knjizenja.mdb")) = False Then
                MsgBox("Nije podesena baza podataka za ovu firmu. Podesite pa pnovo pokrenite funkciju")
                Exit Sub
            End If

            Dim db3 As DAO.Database
            db3 = dbEngine3.OpenDatabase((FIRMA_PATH + "\" + POSLOVNA_GODINA + "\knjizenja.mdb"))
            ' Null amounts become 0 so that sums on duguje and potrazuje see numbers. The third
            ' statement fills a missing, empty or 00-00 VAT period with the document date's month
            ' and two-digit year.
            db3.Execute("update dnevnik set duguje = 0 where IsNull(duguje)")
            db3.Execute("update dnevnik set potrazuje = 0 where IsNull(potrazuje)")
            db3.Execute("update dnevnik set epdvporeski = format(datumdokumenta,'MM-yy') where isnull(epdvporeski) or epdvporeski = ''  or epdvporeski = '00-00'")
            db3.Close()

            ' Azuriranje postojecih vrijednosti
            Dim db4 As DAO.Database
            db4 = dbEngine3.OpenDatabase(KONTA_A)

            ' Surrounding spaces are trimmed from every account code so exact matches on konto
            ' succeed.
            db4.Execute("update Kontniplan set konto = ltrim(rtrim(konto))")
            db4.Close()


            ' ukoliko je selektovana pocetna godine postavlja se stampa kao vidi se
            If OTVORI_NALOG = 1 Then ToolStripButton1_Click(Nothing, Nothing)

            ' provjera da li imamo vise poslovnih godina pa da uklj.. ovu opciju
            If ComboBox1.Items.Count > 1 Then
                CheckBox1.Visible = True
            Else
                CheckBox1.Visible = False
            End If

            Dim Ini As New IniFile((appPath + "\quaviria.ini"))
            Dim godina As String
            ' The INI section is the 13-character company code, and PG holds a saved business
            ' year. If that year is not in ComboBox1 the selection stays as it was, yet CheckBox1
            ' is still checked.
            If Ini.GetINISetting(Strings.Left(ComboBox2.Text, 13), "PG") <> "" Then
                godina = Ini.GetINISetting(Strings.Left(ComboBox2.Text, 13), "PG")
                'pomocu petlje pronaci tu godinu u godine a i u poslovnoj godini i setovati

                For i As Integer = 0 To ComboBox1.Items.Count - 1
                    If ComboBox1.Items.Item(i) = godina Then
                        ComboBox1.SelectedIndex = i
                        Exit For
                    End If
                Next
                CheckBox1.Checked = True
            Else
                CheckBox1.Checked = False
                ' Ukoliko je postavljeno da se postavi prethodna godina onda to radi u slijdecoj proceduri
                If POSTAVI_NA_PRETODNU_PG = 1 Then
                    ' pocentak procedure koja treba postaviti aktivnu poslovnu godinu
                    Dim aktuelna As String
                    aktuelna = Format(Today, "yyyy")
                    ' Treba provjeriti dali se aplikacija pokrece prva puta u ovoj godini.... a da ima knjizenja u prethodnoj
                    For i As Integer = 0 To ComboBox1.Items.Count - 1
                        If ComboBox1.Items.Item(i) = aktuelna Then
                            ComboBox1.SelectedIndex = i
                            Exit For
                        End If
                    Next

                    Dim godpre As String
                    ' Computed from POSLOVNA_GODINA after the loop above: year N gives N - 1,
                    ' while a non-numeric value gives Val 0 and so -1, which matches no item.
                    godpre = (Val(POSLOVNA_GODINA) - 1).ToString

                    ' provjeriti dali ima knjizenja u aktivnoj godini, pa ako nema prebaciti na prethodnu


                    Dim prec01 As DAO.Recordset
                    Dim dbEngine01 As DAO.DBEngine = New DAO.DBEngine
                    Dim db01 As DAO.Database
                    db01 = dbEngine01.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
                    prec01 = db01.OpenRecordset("select * from dnevnik")
                    ' Only a completely empty journal triggers the switch, and the previous year
                    ' is chosen only if it appears in the list.
                    If prec01.RecordCount = 0 Then
                        If ComboBox1.Items.Count > 1 Then

                            For i As Integer = 0 To ComboBox1.Items.Count - 1
                                If ComboBox1.Items.Item(i) = godpre Then
                                    ComboBox1.SelectedIndex = i
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    db01.Close()


                    ' KRAJ PROCEDURE KOJA TREBA POSTAVITI AKTIVNU POSLOVNU GODINU , AKO JE DEFINISANO U OPCIJAMA PROGRAMA
                Else
                    ' With neither a saved year nor the option set, the first listed year is
                    ' taken.
                    ComboBox1.SelectedIndex = 0
                End If

            End If

            ' Runs only after the business year is settled, because it opens that year's database.
            ProvjeraUnosaPartnera()
        End If

    End Sub

    ''' <summary>
    ''' Searches the year's journal for postings on customer or supplier accounts, matched by the
    ''' first two characters of KONTO_KUPCI and KONTO_DOBAVLJACI, whose partner code is blank or 0.
    ''' If any are found, it offers to open frmNeispravniPartneri to correct them.
    ''' </summary>
    Private Sub ProvjeraUnosaPartnera()


        Dim prec_ As DAO.Recordset
        Dim dbEngine_ As DAO.DBEngine = New DAO.DBEngine
        Dim db_ As DAO.Database
        db_ = dbEngine_.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim kupci, dobav As String
        kupci = Strings.Left(KONTO_KUPCI, 2)
        dobav = Strings.Left(KONTO_DOBAVLJACI, 2)

        Dim dne As String
        dne = "SELECT ID, brojnaloga, NazivDok, Brojdok, partnersifra, partnernaziv, datumknjizenja, datumdokumenta, datumprijema, konto, duguje, potrazuje" +
            vbNewLine + "FROM dnevnik" +
            vbNewLine + "WHERE (left(konto,2) = '" & Replace(kupci, "'", "''") & "' or  left(konto,2) = '" & Replace(dobav, "'", "''") & "') and (ltrim(rtrim(partnersifra)) = '' or ltrim(rtrim(partnersifra)) = '0') order by id  "
        ' The partner code is trimmed before comparing, so a code made of spaces also counts as
        ' missing.
        prec_ = db_.OpenRecordset(dne)


        If prec_.RecordCount > 0 Then
            Dim rez As Integer
            rez = MsgBox("U vasim knjizenjima na kontima kupaca i dobavljača ima nedefinisanih partnera." & vbNewLine & "Da li želite to odmah ispraviti ?", MsgBoxStyle.YesNo)
            ' 7 is the No answer of the Yes/No box; the database is closed before leaving.
            If rez = 7 Then
                db_.Close()
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            ' The correction form opens maximized inside this MDI parent, and the wait cursor
            ' covers only its loading.
            frmNeispravniPartneri.MdiParent = Me
            frmNeispravniPartneri.WindowState = FormWindowState.Maximized
            frmNeispravniPartneri.Show()
            Me.Cursor = Cursors.Default
        End If
        db_.Close()
    End Sub

    ''' <summary>
    ''' Loads the chosen unit into PJ_* and FTP globals. It relies on FIRMA_SIFRA,
    ''' FIRMA_PDV_OBVEZNIK and other FIRMA_* values set by ComboBox2_SelectedIndexChanged, so a
    ''' company must already be chosen.
    ''' </summary>
    Public Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.SelectedIndex = -1 Then Exit Sub
        ' Reset first so a fallback entry never keeps the previous unit's remote flag.
        PJ_UDALJENA = 0

        Dim niz As Long = 0
        niz = Len(Me.ComboBox3.Text)
        niz = niz - 16
        ' Uses the same fixed offsets as the company text: a 13-character code, then the name from
        ' position 17.
        PJ_SIFRA = Me.ComboBox3.Text.Substring(0, 13)
        PJ_NAZIV = Strings.Mid(ComboBox3.Text, 17, CInt(niz))
        Dim db As DAO.Database
        Dim prec As DAO.Recordset
        Dim dbEngine As DAO.DBEngine = New DAO.DBEngine
        db = dbEngine.OpenDatabase(PATH_GLAVNA_BAZA)
        prec = db.OpenRecordset("select * from poslovnejedinice where jibfirme = '" & Replace(FIRMA_SIFRA, "'", "''") & "' and jib = '" & Replace(PJ_SIFRA, "'", "''") & "'")


        If prec.RecordCount > 0 Then
            PJ_MJESTO = CStr(prec.Fields.Item(5).Value)
            ' The partner type text follows the company's PDV status, not anything in the unit
            ' record.
            If FIRMA_PDV_OBVEZNIK = 1 Then
                PJ_TIP_PART = "0 - Registrovani PDV obveznik"
            Else
                PJ_TIP_PART = "1 - Firma koja nije obveznik PDV"
            End If

            PJ_ENTITET = CStr(prec.Fields.Item(6).Value)
            PJ_JIB = CStr(prec.Fields.Item(2).Value)
            PJ_PDV = FIRMA_PDV
            PJ_UDALJENA = CInt(prec.Fields.Item("udaljena").Value)

            ' CStr of a DBNull throws, so these FTP columns need values in every unit row.
            FTPRemotePath = CStr(prec.Fields.Item("websajt").Value)
            FTPRemoteDir = CStr(prec.Fields.Item("webdir").Value)
            FTPRemoteFileExtensions = CStr(prec.Fields.Item("extens").Value)
            FTPUser = CStr(prec.Fields.Item("ftpuser").Value)
            FTPPassword = CStr(prec.Fields.Item("ftppasw").Value)
            FTPLocalPath = CStr(prec.Fields.Item("downdir").Value)
            Button22.Visible = True
        Else

            ' No unit row exists, as for the all-zero shared entry, so the company's name, code
            ' and details stand in for the unit. Button22 keeps its current visibility.
            PJ_NAZIV = Strings.Mid(ComboBox2.Text, 17, CInt(Len(ComboBox2.Text) - 16))
            PJ_JIB = FIRMA_JIB
            PJ_ENTITET = FIRMA_ENTITET
            PJ_MJESTO = FIRMA_MJESTO
            PJ_SIFRA = FIRMA_SIFRA
        End If
        db.Close()
    End Sub


    Private Sub MojProfilUMiterouToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MojProfilUMiterouToolStripMenuItem.Click
        ' Both menu commands close all child forms and open frmREG owned by the main form; they
        ' differ only in the tab selected, 0 here and 1 below.
        CloseALL()
        frmREG.Show(Me)
        frmREG.TabControl1.SelectedIndex = 0
    End Sub

    Private Sub RegistracijaProgramaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistracijaProgramaToolStripMenuItem.Click
        CloseALL()
        frmREG.Show(Me)
        frmREG.TabControl1.SelectedIndex = 1
    End Sub

End Class
