Imports DAO
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO.Compression
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs up to three steps on every close request. First it asks to confirm leaving, unless
    ''' PorukaIzlazak is already 1. Then it closes the MDI children. Last, it offers a backup if
    ''' BACKUP_PODSJETNIK is 1, or else exits the application.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' PorukaIzlazak is set to 1 after the first "Yes". Any later run of this handler then
        ' skips the question, including the run when the backup window ends the program.
        If PorukaIzlazak = 0 Then
            Dim MyAns As Integer
            ' The MsgBox style 4 is Yes/No, and the result 7 is No. Choosing No cancels the close
            ' and leaves everything open.
            MyAns = MsgBox("Da li želite da napustite program ?", 4)
            If MyAns = 7 Then
                e.Cancel = True
                Exit Sub
            Else
                PorukaIzlazak = 1
            End If
        End If

        Dim frm As Form
        ' The children are closed before the backup question is asked. So if that question is then
        ' cancelled, the main form stays open with no child windows.
        For Each frm In Me.MdiChildren
            frm.Close()
        Next frm

        VRACANJE_PODATAKA = 0 ' oznaka dal radimo vraćanje iz bekcupa


        If BACKUP_PODSJETNIK = 1 Then
            Dim OdgovorNaPitanje As Integer
            ' The style 3 is Yes/No/Cancel. Cancel (2) keeps the program open. No (7) ends the
            ' process at once with End. Yes opens the backup window and holds the close until that
            ' window finishes.
            OdgovorNaPitanje = MsgBox("Da li želite da izradite rezervnu kopiju baza podataka ?", 3)
            If (OdgovorNaPitanje = 2) Then
                e.Cancel = True
                Exit Sub
            End If

            ' End stops the process straight away, so no later close events run.
            If OdgovorNaPitanje = 7 Then
                End
            Else
                e.Cancel = True
                ' Not "GLAVNA", so the backup window ends the program once it is done or cancelled.
                BACKUP_IZ = ""
                frmBackup.Show(Me)
            End If

        Else
            ' Mono's Application.Exit raises this FormClosing again, so it is called once.
            Static Izlazak As Boolean
            If Not Izlazak Then Izlazak = True : Application.Exit()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Closes every open child window first, then opens the year-end postings form as an owned
    ''' window rather than as an MDI child.
    ''' </summary>
    Private Sub ZakljucnaKnjizenjaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZakljucnaKnjizenjaToolStripMenuItem.Click
        CloseALL()
        frmZakljucnaKnjizenjaPro.Show(Me)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        ' Forwards to the menu handler. That handler ignores its sender and event arguments, so
        ' passing Nothing is fine.
        ZakljucnaKnjizenjaToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Closes all child windows, then opens the opening-balance transfer form as an owned window.
    ''' </summary>
    Private Sub PrenosPocetnogStanjaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrenosPocetnogStanjaToolStripMenuItem.Click
        CloseALL()
        frmPrenosPs.Show(Me)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        PrenosPocetnogStanjaToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub BilansUspjehaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BilansUspjehaToolStripMenuItem.Click

    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        FinasijskiKalkulatorToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub FinasijskiKalkulatorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinasijskiKalkulatorToolStripMenuItem.Click
        ' MdiParent is set before Show so that the form opens inside the main window. Unlike most
        ' other entries, it does not call CloseALL, so windows that are already open stay open.
        frmBilansStanja.MdiParent = Me
        frmBilansStanja.Show()
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click

    End Sub

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Resets the cursor whenever the main form is activated. This clears a wait cursor left by
        ' any long step, such as the year setup in ComboBox1_SelectedIndexChanged.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub UredjivanjeDokumenataKnjizenjaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UredjivanjeDokumenataKnjizenjaToolStripMenuItem.Click

        ' A FILEEXIST result of 0 is taken to mean that the manual is not on disk. It is only in
        ' that case that the download branch runs.
        If FILEEXIST(appPath & "\uputstva\dokumentiknjizenja.pdf", appPath & "\uputstva") = 0 Then

            ' The cache-entry call is repeated, with messages pumped between tries, until it
            ' returns 0. Only then does the download start.
            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/dokumentiknjizenja.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/dokumentiknjizenja.pdf", appPath & "\uputstva\dokumentiknjizenja.pdf")
            ' Pumps messages once more before checking whether the downloaded file exists.
            Application.DoEvents()

            ' After the download, only -1 counts as found. Any other result shows "not available",
            ' and nothing opens.
            If FILEEXIST(appPath & "\uputstva\dokumentiknjizenja.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\dokumentiknjizenja.pdf")
        Else
            ' The error handler is only turned on in this branch. If opening an existing local
            ' copy fails, no message is shown.
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\dokumentiknjizenja.pdf")
        End If
    End Sub

    Private Sub PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem.Click
        ' Uses the same download-then-open steps as the posting-documents manual, for
        ' podesavanje.pdf.
        If FILEEXIST(appPath & "\uputstva\podesavanje.pdf", appPath & "\uputstva") = 0 Then

            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/podesavanje.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/podesavanje.pdf", appPath & "\uputstva\podesavanje.pdf")
            Application.DoEvents()

            If FILEEXIST(appPath & "\uputstva\podesavanje.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\podesavanje.pdf")
        Else
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\podesavanje.pdf")
        End If
    End Sub

    Private Sub IzradaSemaKnjizenjaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IzradaSemaKnjizenjaToolStripMenuItem.Click
        ' Uses the same download-then-open steps, for izradasema.pdf.
        If FILEEXIST(appPath & "\uputstva\izradasema.pdf", appPath & "\uputstva") = 0 Then

            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/izradasema.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/izradasema.pdf", appPath & "\uputstva\izradasema.pdf")
            Application.DoEvents()

            If FILEEXIST(appPath & "\uputstva\izradasema.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\izradasema.pdf")
        Else
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\izradasema.pdf")
        End If
    End Sub

    Private Sub KnjizenjeAutomatskoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KnjizenjeAutomatskoToolStripMenuItem.Click
        ' Uses the same download-then-open steps, for automatskoknjizenje.pdf.
        If FILEEXIST(appPath & "\uputstva\automatskoknjizenje.pdf", appPath & "\uputstva") = 0 Then

            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/automatskoknjizenje.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/automatskoknjizenje.pdf", appPath & "\uputstva\automatskoknjizenje.pdf")
            Application.DoEvents()

            If FILEEXIST(appPath & "\uputstva\automatskoknjizenje.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\automatskoknjizenje.pdf")
        Else
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\automatskoknjizenje.pdf")
        End If
    End Sub

    Private Sub KnjizenjeRucnoKrozTabeluToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KnjizenjeRucnoKrozTabeluToolStripMenuItem.Click
        ' Uses the same download-then-open steps, for rucnoknjizenjetab.pdf.
        If FILEEXIST(appPath & "\uputstva\rucnoknjizenjetab.pdf", appPath & "\uputstva") = 0 Then

            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/rucnoknjizenjetab.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/rucnoknjizenjetab.pdf", appPath & "\uputstva\rucnoknjizenjetab.pdf")
            Application.DoEvents()

            If FILEEXIST(appPath & "\uputstva\rucnoknjizenjetab.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\rucnoknjizenjetab.pdf")
        Else
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\rucnoknjizenjetab.pdf")
        End If
    End Sub

    Private Sub KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KnjizenjeRucnoKrozIskacuciProzorToolStripMenuItem.Click
        ' Uses the same download-then-open steps, for rucnoknjizenjeprozor.pdf.
        If FILEEXIST(appPath & "\uputstva\rucnoknjizenjeprozor.pdf", appPath & "\uputstva") = 0 Then

            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/rucnoknjizenjeprozor.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/rucnoknjizenjeprozor.pdf", appPath & "\uputstva\rucnoknjizenjeprozor.pdf")
            Application.DoEvents()

            If FILEEXIST(appPath & "\uputstva\rucnoknjizenjeprozor.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\rucnoknjizenjeprozor.pdf")
        Else
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\rucnoknjizenjeprozor.pdf")
        End If
    End Sub

    Private Sub DokumentiProgramaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DokumentiProgramaToolStripMenuItem.Click
        ' Uses the same download-then-open steps, for dokumenti.pdf.
        If FILEEXIST(appPath & "\uputstva\dokumenti.pdf", appPath & "\uputstva") = 0 Then

            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/dokumenti.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/dokumenti.pdf", appPath & "\uputstva\dokumenti.pdf")
            Application.DoEvents()

            If FILEEXIST(appPath & "\uputstva\dokumenti.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\dokumenti.pdf")
        Else
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\dokumenti.pdf")
        End If
    End Sub

    Private Sub NapredoStampanjeSvihDokumenataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NapredoStampanjeSvihDokumenataToolStripMenuItem.Click
        ' Uses the same download-then-open steps, for naprednostampanje.pdf.
        If FILEEXIST(appPath & "\uputstva\naprednostampanje.pdf", appPath & "\uputstva") = 0 Then

            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/naprednostampanje.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/naprednostampanje.pdf", appPath & "\uputstva\naprednostampanje.pdf")
            Application.DoEvents()

            If FILEEXIST(appPath & "\uputstva\naprednostampanje.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\naprednostampanje.pdf")
        Else
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\naprednostampanje.pdf")
        End If
    End Sub

    Private Sub IspravkeIResavanjeProblemaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IspravkeIResavanjeProblemaToolStripMenuItem.Click
        ' Uses the same download-then-open steps, for ispravkegesaka.pdf.
        If FILEEXIST(appPath & "\uputstva\ispravkegesaka.pdf", appPath & "\uputstva") = 0 Then

            Do
                Application.DoEvents()
            Loop Until DeleteUrlCacheEntry(("http://" & URLUpdate & "/uputstva/ispravkegesaka.pdf")) = 0

            DownloadFile("http://" & URLUpdate & "/uputstva/ispravkegesaka.pdf", appPath & "\uputstva\ispravkegesaka.pdf")
            Application.DoEvents()

            If FILEEXIST(appPath & "\uputstva\ispravkegesaka.pdf", appPath & "\uputstva") <> -1 Then
                MsgBox("Uputstvo trenutno nije dostupno")
                Exit Sub
            End If

            WinApi.Shell32.ShellExecute(appPath & "\uputstva\ispravkegesaka.pdf")
        Else
            On Error Resume Next
            WinApi.Shell32.ShellExecute(appPath & "\uputstva\ispravkegesaka.pdf")
        End If
    End Sub

    Private Sub IzradaReyervneKopijeBazaPodatakaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IzradaReyervneKopijeBazaPodatakaToolStripMenuItem.Click
        ' BACKUP_IZ set to "GLAVNA" lets the backup window return to the program.
        ' VRACANJE_PODATAKA 0 selects making a backup rather than restoring one.
        CloseALL()
        BACKUP_IZ = "GLAVNA"
        VRACANJE_PODATAKA = 0
        frmBackup.Show(Me)
    End Sub

    Private Sub VraćanjePodatakaIzRezervneKopijeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VraćanjePodatakaIzRezervneKopijeToolStripMenuItem.Click
        Dim Naknada As Integer
        ' Restoring overwrites data, so it needs an explicit Yes first. No (7) returns without
        ' closing any window.
        Naknada = MsgBox("Ovaj alat koristite samo ako je došlo do gubitka podataka ili" & vbNewLine & "ako želite da podatke vratite na odredjeni datum i vrijeme" & vbNewLine & "Da li želite da nastavite ?", 4)
        If Naknada = 7 Then
            Exit Sub
        End If

        CloseALL()
        BACKUP_IZ = "GLAVNA"
        ' VRACANJE_PODATAKA set to 1 tells the shared backup window to restore rather than back
        ' up.
        VRACANJE_PODATAKA = 1
        frmBackup.Show(Me)
    End Sub

    Private Sub ToolStripSplitButton1_ButtonClick(ByVal sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick

        ' A company with business units (FIRMA_IMA_PJ = 1) must have a unit chosen in ComboBox3
        ' before the cash journal opens. Companies without units skip this check.
        If (FIRMA_IMA_PJ = 1) And (ComboBox3.Text = "") Then

            MsgBox("Odaberite poslovnu jedinicu")

            Exit Sub

        End If

        CloseALL()


        ' BLAGAJNAD 0 selects the domestic-currency journal. Unlike the domestic-currency menu
        ' item, this button leaves ToolStripLabel2's text as it was.
        BLAGAJNAD = 0
        frmDnevnikBlagajne.MdiParent = Me
        frmDnevnikBlagajne.WindowState = FormWindowState.Maximized
        frmDnevnikBlagajne.Show()
        ' The caption is set after Show and ends with the current company text from ComboBox2.
        frmDnevnikBlagajne.Text = "Dnevnik blagajne domaća valuta " & ComboBox2.Text

    End Sub

    Private Sub DomaćaValutaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DomaćaValutaToolStripMenuItem.Click
        ' Uses the same business-unit check as the split button.
        If (FIRMA_IMA_PJ = 1) And (ComboBox3.Text = "") Then
            MsgBox("Odaberite poslovnu jedinicu")
            Exit Sub
        End If
        CloseALL()
        BLAGAJNAD = 0
        frmDnevnikBlagajne.ToolStripLabel2.Text = "DOMAĆA VALUTA"
        frmDnevnikBlagajne.MdiParent = Me
        frmDnevnikBlagajne.WindowState = FormWindowState.Maximized
        frmDnevnikBlagajne.Show()
        frmDnevnikBlagajne.Text = "Dnevnik blagajne domaća valuta " & ComboBox2.Text
    End Sub

    Private Sub StranaValuatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StranaValuatToolStripMenuItem.Click

        If (FIRMA_IMA_PJ = 1) And (ComboBox3.Text = "") Then
            MsgBox("Odaberite poslovnu jedinicu")
            Exit Sub
        End If
        CloseALL()
        ' BLAGAJNAD 1 selects the foreign-currency journal. The same form instance is reused, and
        ' the flag and label are set before Show.
        BLAGAJNAD = 1
        frmDnevnikBlagajne.ToolStripLabel2.Text = "STRANA VALUTA"
        frmDnevnikBlagajne.MdiParent = Me
        frmDnevnikBlagajne.WindowState = FormWindowState.Maximized
        frmDnevnikBlagajne.Show()
        frmDnevnikBlagajne.Text = "Dnevnik blagajne strana valuta " & ComboBox2.Text


    End Sub

    Private Sub PregledKnjiženihFakturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PregledKnjiženihFakturaToolStripMenuItem.Click
        ' Both a company (ComboBox2) and a year (ComboBox1) must be chosen before the
        ' posted-invoices view opens.
        If ComboBox2.Text = "" Or ComboBox1.Text = "" Then
            MsgBox("Odredite firmu")
            Exit Sub
        End If
        CloseALL()
        frmKUFKIF.MdiParent = Me
        frmKUFKIF.WindowState = FormWindowState.Maximized
        frmKUFKIF.Show()
    End Sub

    Private Sub PregledKnjiženihFakturaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PregledKnjiženihFakturaToolStripMenuItem1.Click
        CloseALL()
        frmFakture.MdiParent = Me
        frmFakture.Show()
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        PregledKnjiženihFakturaToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        ' Opens the company form in save mode, then waits here until that form sets
        ' POP_UP_ZATVOREN to 1.
        frmFirma.Show(Me)
        frmFirma.Button1.Text = "Spremi" '    pretvara u spremanje firme
        frmFirma.LoadData()
        ' The flag is cleared before waiting, so an old value of 1 cannot end the wait early.
        POP_UP_ZATVOREN = 0
        ' The loop condition 1 = 0 is never true, so leaving the loop depends only on
        ' POP_UP_ZATVOREN. Messages keep being pumped, so the company form stays usable while this
        ' handler waits.
        Do
            Application.DoEvents()
            If POP_UP_ZATVOREN = 1 Then
                POP_UP_ZATVOREN = 0 'napunjeno sI spremljeno
                Exit Do
            End If
        Loop Until 1 = 0
    End Sub

    Private Sub FinansijskiIzvještajToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinansijskiIzvještajToolStripMenuItem.Click
        frmFinansijski.Show(Me)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Stores the chosen year under the key PG, in an ini section named after the first 13
        ' characters of the company text. A 20-character name keeps only its first 13 characters,
        ' and a shorter name is used whole.
        Dim ini As New IniFile(appPath & "\quaviria.ini")

        If CheckBox1.Checked Then
            ini.PutINISetting(Strings.Left(ComboBox2.Text, 13), "PG", ComboBox1.Text)
        Else
            ' Unchecking writes an empty value rather than removing the key.
            ini.PutINISetting(Strings.Left(ComboBox2.Text, 13), "PG", "")
        End If
    End Sub

    Private Sub ProvjerritiIIspravitiKontaPartneraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProvjerritiIIspravitiKontaPartneraToolStripMenuItem.Click
        ispravkaKontaPartnera()
    End Sub

    ''' <summary>
    ''' Rewrites the account (konto) on journal rows for customers and suppliers. Each row whose
    ''' partner code is filled gets the account that KontoKupca or KontoDobavljaca returns for that
    ''' partner.
    ''' </summary>
    Private Sub ispravkaKontaPartnera()
        Dim DB As DBEngine
        Dim DBR As DAO.Database
        Dim RS1 As Recordset
        Dim Sql2 As String

        DB = New DBEngine

        ' The database is opened before Try. If opening fails, the error goes straight to the
        ' caller and the Finally block does not run.
        DBR = DB.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb") ' mdb mora biti na pc
        Try
        Dim KupciD As String
        Dim DobavljaciD As String
        ' Only the first two characters of the configured accounts are compared. For example, a
        ' KONTO_KUPCI of "2110" selects every row whose konto starts with "21".
        KupciD = Strings.Left(KONTO_KUPCI, 2)
        DobavljaciD = Strings.Left(KONTO_DOBAVLJACI, 2)
        ' Single quotes in the prefixes are doubled so they stay inside the SQL string literals.
        ' Rows are read in id order.
        Sql2 = "select * from dnevnik where left(konto,2) = '" & Replace(KupciD, "'", "''") & "' or left(konto,2) = '" & Replace(DobavljaciD, "'", "''") & "' order by id"
        RS1 = DBR.OpenRecordset(Sql2)
        ProgressBar1.Visible = True
        Do While Not RS1.EOF
            Application.DoEvents()
            ' Rows with a null or blank partner code are left unchanged. They are skipped before
            ' Edit, so no empty update is written.
            If IsDBNull(RS1.Fields("partnersifra").Value) Then
            Else
                If LTrim(RTrim(RS1.Fields("partnersifra").Value)) = "" Then
                Else
                    RS1.Edit()

                    ' The customer test runs first. The supplier test that follows reads konto
                    ' again, so it sees any value the customer step has just written.
                    If Strings.Left(RS1.Fields("konto").Value, 2) = KupciD Then
                        RS1.Fields("konto").Value = KontoKupca(RS1.Fields("partnersifra").Value)
                    End If

                    If Strings.Left(RS1.Fields("konto").Value, 2) = DobavljaciD Then
                        RS1.Fields("konto").Value = KontoDobavljaca(RS1.Fields("partnersifra").Value)
                    End If

                    ' Update saves the row. This happens even when neither prefix matched after
                    ' trimming, because Edit has already been called.
                    RS1.Update()

                End If
            End If
            ' The bar shows how far through the recordset the loop is, as the recordset's percent
            ' position.
            ProgressBar1.Value = RS1.PercentPosition
            RS1.MoveNext()
        Loop
        ProgressBar1.Visible = False
        MsgBox("Pregled i ispravke konta su izvrseni")

        Finally
            ' RS1 is still Nothing if OpenRecordset failed, so it is only closed when it was
            ' opened. The database is always closed here.
            If RS1 IsNot Nothing Then RS1.Close()
            DBR.Close()
        End Try
    End Sub

    Private Sub ComboBox1_DpiChangedBeforeParent(sender As Object, e As EventArgs)

    End Sub
End Class
