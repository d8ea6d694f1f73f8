' Loads, restores and saves the settings of the import form. On load it arranges the entity panels
' and picks a date range, either from the posting form's label or from defaults. It then chooses
' the source database from the selected business unit, or from the firm's own path when the firm
' has no units. Picking a unit in ComboBox1 looks it up in the main database and sets BAZA_IZVOR,
' or lists local .mdb files for remote units, along with the unit's type, suffix and margin values
' used by the rest of the class. Settings live in firma.ini under the Uvoz and welnerio sections:
' Odrediperiod always reads them on load, LoadZadnje reads them only when PartneriUsaglaseni is 1,
' and FormClosing with SpremiOpcije writes them back.
Imports VB = Microsoft.VisualBasic

Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    Dim LoadZadnje1 As Integer
    Dim UvozSaPrethodnimDanom As Integer
    ''' <summary>
    ''' Date option read by Odrediperiod: 1 to 4 for the four radio buttons, or 0 when the saved
    ''' value is 0.
    ''' </summary>
    Dim OptDatum As Integer
    Dim ObracunajPdv As Integer
    Dim AnalitikaBlagajne As Integer
    Dim AnalitikaKupaca As Integer
    Dim AnalitikaPDV As Integer
    ''' <summary>
    ''' Code of the business unit being imported: the first 13 characters of the ComboBox1 entry, or
    ''' FIRMA_SIFRA when the firm has no business units.
    ''' </summary>
    Dim PJ_SIFRA_U As String
    ''' <summary>
    ''' This and PJ_SUFIX below are copied from the chosen unit's poslovnejedinice record in
    ''' ComboBox1_SelectedIndexChanged.
    ''' </summary>
    Dim TIP_PJ_KNJ As String
    Dim PJ_SUFIX As String
    Dim GotovinaNaJednojStavci As Integer

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Fills ten account codes from inport_konta.ini in the firm folder, section UVOZ_KONTA, and
    ''' shows each in its text box: VP keys go to TextBox17 to TextBox21 and MP keys to TextBox22 to
    ''' TextBox26.
    ''' </summary>
    Private Sub UvozKonta_INO()
        Dim inipath As String
        inipath = FIRMA_PATH & "\inport_konta.ini"
        Dim ff As New IniFile(inipath)
        ' Each key is read twice, once to test and once to assign; an empty or missing key leaves
        ' both the variable and its text box at their previous values.
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_INO") <> "" Then
            INPORT_KONTO_SKLR_VP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_INO")
            TextBox21.Text = INPORT_KONTO_SKLR_VP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_INO") <> "" Then
            INPORT_KONTO_UKPDV_VP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_INO")
            TextBox20.Text = INPORT_KONTO_UKPDV_VP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_INO") <> "" Then
            INPORT_KONTO_RUC_VP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_INO")
            TextBox19.Text = INPORT_KONTO_RUC_VP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_INO") <> "" Then
            INPORT_KONTO_TROSKOVI_VP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_INO")
            TextBox18.Text = INPORT_KONTO_TROSKOVI_VP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_INO") <> "" Then
            INPORT_KONTO_PRIHODI_VP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_INO")
            TextBox17.Text = INPORT_KONTO_PRIHODI_VP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_INO") <> "" Then
            INPORT_KONTO_SKLR_MP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_INO")
            TextBox26.Text = INPORT_KONTO_SKLR_MP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_INO") <> "" Then
            INPORT_KONTO_UKPDV_MP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_INO")
            TextBox25.Text = INPORT_KONTO_UKPDV_MP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_INO") <> "" Then
            INPORT_KONTO_RUC_MP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_INO")
            TextBox24.Text = INPORT_KONTO_RUC_MP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_INO") <> "" Then
            INPORT_KONTO_TROSKOVI_MP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_INO")
            TextBox23.Text = INPORT_KONTO_TROSKOVI_MP_INO
        End If
        If ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_INO") <> "" Then
            INPORT_KONTO_PRIHODI_MP_INO = ff.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_INO")
            TextBox22.Text = INPORT_KONTO_PRIHODI_MP_INO
        End If


    End Sub

    ''' <summary>
    ''' Sets up the form in a fixed order: panel layout, stored options and accounts, button labels,
    ''' date range, compaction of the temporary database, date option, source database, and finally
    ''' the last saved dates and unit.
    ''' </summary>
    Private Sub frmWelnerio_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim sf As System.Drawing.Point
        Dim i As Object
        UVOZ_UTOKU = 1
        ' Holds Panel1's original location; Point is a structure, so this is a copy and stays
        ' valid after Panel1 is moved below.
        i = Panel1.Location
        If FIRMA_ENTITET = "Federacija BiH" Then

            Panel1.Location = Panel2.Location
            Panel2.Location = i
        End If

        ' Rotates three positions: Panel1 takes Panel2's place, Panel2 takes Panel3's, and Panel3
        ' takes Panel1's original place.
        If FIRMA_ENTITET = "Brcko Distrikt" Then
            Panel1.Location = Panel2.Location
            Panel2.Location = Panel3.Location
            Panel3.Location = i
        End If
        LoadOpcije()
        LoadKonta()
        LoadKontaUsluge()
        If INTF_UVOZPOSEBNO = 1 Then
            Button3.Text = "Ulazni računi i kalkulacije"
            Button7.Visible = True
        End If

        If FAKTURE_UVOZPOSEBNO = 1 Then
            Button1.Text = "Fakture"
            Button8.Visible = True
        End If

        ' With no label on the posting form, a past working year gets all of December of that
        ' year; in the current year only the start date changes, to the first of the current
        ' month.
        If frmKnjizenje.TextBox6.Text = "" Then
            If POSLOVNA_GODINA <> POSLOVNA_GODINA_TEKUCA Then
                ' The string is in day.month.year form and is converted implicitly to a Date when
                ' assigned.
                DateTimePicker1.Value = "01.12." & POSLOVNA_GODINA
                DateTimePicker2.Value = "31.12." & POSLOVNA_GODINA
            Else
                DateTimePicker1.Value = "01." & Format(Date.Now, "MM.yyyy")
            End If
        Else
            DateTimePicker1.Value = frmKnjizenje.DateTimePicker1.Value
            DateTimePicker2.Value = frmKnjizenje.DateTimePicker2.Value
        End If
        ' A label on the posting form decides both the date range and which single import button
        ' stays enabled.
        If Not frmKnjizenje.TextBox6.Text = "" Then
            Dim SearchString As String
            Dim x As Integer
            SearchString = frmKnjizenje.TextBox6.Text
            Dim SearchChar As String
            SearchChar = "."
            x = SearchString.IndexOf(SearchChar)
            ' Parsing is attempted only when the label contains a dot after its first character.
            If x > 0 Then
                ' Within this block, a label that is too short or a date that will not convert
                ' skips only the failing statement, and the rest of the block still runs.
                On Error Resume Next

                Dim datod As String
                Dim datdo As String
                ' Any label starting with Nivelacije matches; the dates are read at positions 15
                ' and 24, so the label is expected to carry four characters, such as " od ",
                ' before the first date.
                If VB.Left(frmKnjizenje.TextBox6.Text, 10) = "Nivelacije" Then
                    datod = Mid(frmKnjizenje.TextBox6.Text, 15, 5)
                    datdo = Mid(frmKnjizenje.TextBox6.Text, 24, 5)
                    DateTimePicker1.Value = datod & "." & POSLOVNA_GODINA
                    DateTimePicker2.Value = datdo & "." & POSLOVNA_GODINA
                    Button4.Enabled = True
                    Button3.Enabled = False
                    Button7.Enabled = False
                    Button8.Enabled = False
                    Button1.Enabled = False
                End If

                ' The prefix has 15 characters, so Mid(16, 5) takes characters 16 to 20 as the
                ' start day.month and Mid(25, 5) takes 25 to 29, leaving four characters between
                ' them; 05.03 becomes 05.03.<year>.
                If VB.Left(frmKnjizenje.TextBox6.Text, 15) = "Kalkulacije od " Then
                    datod = Mid(frmKnjizenje.TextBox6.Text, 16, 5)
                    datdo = Mid(frmKnjizenje.TextBox6.Text, 25, 5)
                    DateTimePicker1.Value = datod & "." & POSLOVNA_GODINA
                    DateTimePicker2.Value = datdo & "." & POSLOVNA_GODINA
                    Button4.Enabled = False
                    Button3.Enabled = True
                    Button7.Enabled = False
                    Button8.Enabled = False
                    Button1.Enabled = False

                End If
                ' Ulazi and Kalkulacije labels both leave only Button3 enabled.
                If VB.Left(frmKnjizenje.TextBox6.Text, 9) = "Ulazi od " Then
                    datod = Mid(frmKnjizenje.TextBox6.Text, 10, 5)
                    datdo = Mid(frmKnjizenje.TextBox6.Text, 19, 5)
                    DateTimePicker1.Value = datod & "." & POSLOVNA_GODINA
                    DateTimePicker2.Value = datdo & "." & POSLOVNA_GODINA
                    Button4.Enabled = False
                    Button3.Enabled = True
                    Button7.Enabled = False
                    Button8.Enabled = False
                    Button1.Enabled = False
                End If
                ' Donosi labels leave only Button7 enabled, and DP labels below leave only
                ' Button8.
                If VB.Left(frmKnjizenje.TextBox6.Text, 10) = "Donosi od " Then
                    datod = Mid(frmKnjizenje.TextBox6.Text, 11, 5)
                    datdo = Mid(frmKnjizenje.TextBox6.Text, 20, 5)
                    DateTimePicker1.Value = datod & "." & POSLOVNA_GODINA
                    DateTimePicker2.Value = datdo & "." & POSLOVNA_GODINA
                    Button4.Enabled = False
                    Button3.Enabled = False
                    Button7.Enabled = True
                    Button8.Enabled = False
                    Button1.Enabled = False
                End If

                If VB.Left(frmKnjizenje.TextBox6.Text, 6) = "DP od " Then
                    datod = Mid(frmKnjizenje.TextBox6.Text, 7, 5)
                    datdo = Mid(frmKnjizenje.TextBox6.Text, 16, 5)
                    DateTimePicker1.Value = datod & "." & POSLOVNA_GODINA
                    DateTimePicker2.Value = datdo & "." & POSLOVNA_GODINA
                    Button4.Enabled = False
                    Button3.Enabled = False
                    Button7.Enabled = False
                    Button8.Enabled = True
                    Button1.Enabled = False
                End If


                ' The 18-character prefix puts the dates at positions 19 and 28; this and the
                ' Izlazi label both leave only Button1 enabled.
                If VB.Left(frmKnjizenje.TextBox6.Text, 18) = "Izlazni računi od " Then
                    datod = Mid(frmKnjizenje.TextBox6.Text, 19, 5)

                    datdo = Mid(frmKnjizenje.TextBox6.Text, 28, 5)
                    DateTimePicker1.Value = datod & "." & POSLOVNA_GODINA
                    DateTimePicker2.Value = datdo & "." & POSLOVNA_GODINA
                    Button4.Enabled = False
                    Button3.Enabled = False
                    Button7.Enabled = False
                    Button8.Enabled = False
                    Button1.Enabled = True
                End If
                If VB.Left(frmKnjizenje.TextBox6.Text, 10) = "Izlazi od " Then
                    datod = Mid(frmKnjizenje.TextBox6.Text, 11, 5)
                    datdo = Mid(frmKnjizenje.TextBox6.Text, 20, 5)
                    DateTimePicker1.Value = datod & "." & POSLOVNA_GODINA
                    DateTimePicker2.Value = datdo & "." & POSLOVNA_GODINA
                    Button4.Enabled = False
                    Button3.Enabled = False
                    Button7.Enabled = False
                    Button8.Enabled = False
                    Button1.Enabled = True
                End If

                On Error GoTo 0
            End If
        End If

        ' Passes the temporary postings database named by firm code and working year, a per-firm
        ' backup path, and the application folder.
        ACCCompactDB(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_knjizenjaTMPBACK.mdb", appPath)

        Odrediperiod()
        If FIRMA_IMA_PJ = 1 Then

            Dim dbs As DAO.Database, rst As DAO.Recordset
            Dim dbe As New DAO.DBEngine
            dbs = dbe.OpenDatabase(PATH_GLAVNA_BAZA)
            Dim qdf As DAO.QueryDef
            ' The firm code goes in as a query parameter rather than being concatenated into the
            ' SQL text.
            qdf = dbs.CreateQueryDef("", "PARAMETERS pJibFirme Text(255); select * from poslovnejedinice where jibfirme = pJibFirme order by naziv")
            qdf.Parameters("pJibFirme").Value = FIRMA_SIFRA
            rst = qdf.OpenRecordset()
            If (rst.RecordCount > 0) Then

                If ZAJEDNICKAKNJIZENJA = 1 Then
                    ' Thirteen zeros keep this entry in the same code-plus-separator shape as real
                    ' units, so the selection handler reads its code with the same Left(…, 13).
                    ComboBox1.Items.Add("0000000000000" & " - " & "ZAJEDNICKA KNJIZENJA")
                End If

                Do While rst.EOF = False
                    ' Fields 2 and 3 are taken by position, giving entries of the form "code -
                    ' name".
                    ComboBox1.Items.Add(rst.Fields(2).Value & " - " & rst.Fields(3).Value)
                    rst.MoveNext()
                Loop
            End If

            ' Copies the position, not the text, from the main form, so both lists must hold the
            ' same entries in the same order; setting the index fires
            ' ComboBox1_SelectedIndexChanged, which sets the source path.
            ComboBox1.SelectedIndex = frmMain.ComboBox3.SelectedIndex
            ComboBox1.Visible = True
            Label2.Visible = True

            dbs.Close()

        Else
            ComboBox1.Visible = False
            Label2.Visible = False
            TextBox1.Text = FIRMA_BAZA_WELNERIO
            If POSLOVNA_GODINA <> POSLOVNA_GODINA_TEKUCA Then
                Dim newFilename As String
                ' For a past year the file moves into a yearly archive folder: for example, with
                ' working year 2023 "\ks2015.mdb" becomes "\arhiva23\ks2015.mdb"; a path without
                ' "\ks2015.mdb" stays as it is.
                newFilename = Replace(TextBox1.Text, "\ks2015.mdb", "\arhiva" & VB.Right(POSLOVNA_GODINA, 2) & "\ks2015.mdb")
                TextBox1.Text = newFilename

            End If

            BAZA_IZVOR = TextBox1.Text
            PJ_SIFRA_U = FIRMA_SIFRA

        End If
        LoadZadnje1 = 0
        ' Runs after ComboBox1 is filled so that the saved unit can be matched; its saved dates
        ' replace the range chosen above.
        If PartneriUsaglaseni = 1 Then
            LoadZadnje()
        End If
    End Sub

    ''' <summary>
    ''' Splits the chosen entry into code and name, loads that unit's record, and sets the source
    ''' database plus the unit's type, suffix, real-margin flag and average margin.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        PJ_SIFRA_U = VB.Left(ComboBox1.Text, 13)
        ' The name starts at character 16, after the 13-character code and the three-character " -
        ' " separator; "0000000000000 - ZAJEDNICKA KNJIZENJA" yields "ZAJEDNICKA KNJIZENJA".
        PJ_NAZIV = Mid(ComboBox1.Text, 16, Len(ComboBox1.Text))

        Dim dbs As DAO.Database, rst As DAO.Recordset
        Dim dbe As New DAO.DBEngine

        dbs = dbe.OpenDatabase(PATH_GLAVNA_BAZA)
        Dim qdf As DAO.QueryDef
        qdf = dbs.CreateQueryDef("", "PARAMETERS pJibFirme Text(255), pJib Text(255); select * from poslovnejedinice where jibfirme = pJibFirme and jib = pJib order by naziv")
        qdf.Parameters("pJibFirme").Value = FIRMA_SIFRA
        qdf.Parameters("pJib").Value = PJ_SIFRA_U
        rst = qdf.OpenRecordset()
        If (rst.RecordCount > 0) Then

            ' For a local unit (udaljena 0) the database path comes from erkospath; any other
            ' value is treated as remote.
            If rst.Fields("udaljena").Value = 0 Then
                If rst.Fields("erkospath").Value = "" Then
                    MsgBox("Da bi ste mogli koristiti ovu operaciju. Morate prvo podesiti putanje baza Poslovnih jedinica")
                    Me.Close()
                Else
                    TextBox1.Text = rst.Fields("erkospath").Value
                    If Not POSLOVNA_GODINA = POSLOVNA_GODINA_TEKUCA Then
                        ' The last 19 characters are checked because "arhivaYY\ks2015.mdb" has
                        ' exactly 19, so a path that is already archived is left alone.
                        Dim nn As String = VB.Right(TextBox1.Text, 19)
                        If VB.Left(nn, 6) <> "arhiva" Then
                            Dim newFilename As String
                            ' Drops the last 10 characters, the length of "ks2015.mdb", and
                            ' appends the archive folder: "D:\pj\ks2015.mdb" with year 2022
                            ' becomes "D:\pj\arhiva22\ks2015.mdb".
                            newFilename = VB.Left(TextBox1.Text, Len(TextBox1.Text) - 10) & "arhiva" & VB.Right(POSLOVNA_GODINA, 2) & "\ks2015.mdb"
                            TextBox1.Text = newFilename
                        End If
                    End If

                    BAZA_IZVOR = TextBox1.Text
                End If
                ComboBox2.Visible = False
            Else

                ' For a remote unit the user picks a downloaded .mdb from FTPLocalPath; nothing is
                ' preselected, and BAZA_IZVOR is not set in this branch.
                ComboBox2.Items.Clear()
                Dim diDir As New System.IO.DirectoryInfo(FTPLocalPath)
                For Each fi In diDir.GetFiles("*.mdb")
                    ComboBox2.Items.Add(fi.Name)
                Next
                ComboBox2.SelectedIndex = -1
                ComboBox2.Visible = True
            End If

            TIP_PJ_KNJ = rst.Fields("TipPoslovneJedinica").Value
            PJ_SUFIX = rst.Fields("analitika").Value
            RUC_PRAVI = rst.Fields("praviruc").Value
            ' A zero or negative stored margin is stored as 0.
            If rst.Fields("prmarza").Value > 0 Then
                PROSJECNA_MARZA = rst.Fields("prmarza").Value
            Else
                PROSJECNA_MARZA = 0
            End If
        End If
        dbs.Close()
    End Sub
    ''' <summary>
    ''' Reads the date option from firma.ini, defaulting to 1 when the key is empty, and checks the
    ''' matching radio button; any value outside 1 to 4 leaves every button unchecked.
    ''' </summary>
    Private Sub Odrediperiod()
        Dim OPTTMP As Integer
        Dim ff As New IniFile(FIRMA_PATH & "\firma.ini")
        If ff.GetINISetting("Uvoz", "Opt") <> "" Then
            ' The stored text is converted implicitly to Integer, so a non-numeric value throws
            ' here.
            OPTTMP = ff.GetINISetting("Uvoz", "Opt")
        Else
            OPTTMP = 1
        End If

        OptDatum = OPTTMP
        If OPTTMP = 1 Then RadioButton1.Checked = True
        If OPTTMP = 2 Then RadioButton2.Checked = True
        If OPTTMP = 3 Then RadioButton3.Checked = True
        If OPTTMP = 4 Then RadioButton4.Checked = True
    End Sub

    ''' <summary>
    ''' Saves the date range and both combo texts for LoadZadnje, then the options and account
    ''' settings.
    ''' </summary>
    Private Sub frmWelnerio_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim ff As New IniFile(FIRMA_PATH & "\firma.ini")
        ff.PutINISetting("Uvoz", "Dat1", DateTimePicker1.Value)
        ff.PutINISetting("Uvoz", "Dat2", DateTimePicker2.Value)
        ff.PutINISetting("Uvoz", "Combo1", ComboBox1.Text)
        ff.PutINISetting("Uvoz", "Combo2", ComboBox2.Text)
        SpremiOpcije()
        SpremiKonta()
        SpremiKontaUsluge()
    End Sub
    ''' <summary>
    ''' Restores the saved date range and unit only when a start date was saved; Dat2 is read
    ''' without its own check.
    ''' </summary>
    Private Sub LoadZadnje()
        Dim ff As New IniFile(FIRMA_PATH & "\firma.ini")
        If ff.GetINISetting("Uvoz", "Dat1") <> "" Then
            DateTimePicker1.Value = ff.GetINISetting("Uvoz", "Dat1")
            DateTimePicker2.Value = ff.GetINISetting("Uvoz", "Dat2")
            Dim ttt As Integer
            Dim j As Integer
            ttt = ComboBox1.Items.Count
            For j = 0 To ttt - 1
                ' The saved text must match an item exactly; the first match is selected, which
                ' fires the unit handler, and no match leaves the selection unchanged.
                If ComboBox1.Items.Item(j) = ff.GetINISetting("Uvoz", "Combo1") Then
                    ComboBox1.SelectedIndex = j
                    Exit For
                End If
            Next
            ' Starts Timer1 once the saved state is restored.
            Timer1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Writes the date option, the checkbox flags and the download folder to firma.ini.
    ''' </summary>
    Private Sub SpremiOpcije()
        Dim OPTTMP As Integer
        ' With no radio button checked OPTTMP stays 0, and 0 is saved; Odrediperiod then reads it
        ' as a real value and checks nothing.
        If RadioButton1.Checked = True Then OPTTMP = 1
        If RadioButton2.Checked = True Then OPTTMP = 2
        If RadioButton3.Checked = True Then OPTTMP = 3
        If RadioButton4.Checked = True Then OPTTMP = 4
        Dim ff As New IniFile(FIRMA_PATH & "\firma.ini")
        ff.PutINISetting("Uvoz", "Opt", OPTTMP)
        ' Val turns True into -1, so the negation stores 1 for a ticked box and 0 for a clear one.
        ff.PutINISetting("welnerio", "gotovina", -Val(CheckBox1.Checked))
        ff.PutINISetting("welnerio", "UvozSaPrethodnimDanom", -Val(CheckBox2.Checked))
        ff.PutINISetting("welnerio", "ObracunajPdv", -Val(CheckBox3.Checked))
        ff.PutINISetting("welnerio", "AnalitikaBlagajne", -Val(CheckBox5.Checked))
        ff.PutINISetting("welnerio", "AnalitikaKupaca", -Val(CheckBox6.Checked))
        ff.PutINISetting("welnerio", "AnalitikaPDV", -Val(CheckBox8.Checked))
        ff.PutINISetting("welnerio", "FasciklaPreuzimanja", TextBox82.Text)

    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs)

    End Sub

End Class
