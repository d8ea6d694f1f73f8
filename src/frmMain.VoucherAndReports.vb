' Menu, toolbar and quick-access handlers of the main MDI window, used to work with accounting
' vouchers and to open report windows. Many buttons only forward to a menu handler with Nothing
' arguments, so the menu handlers are the real entry points. Voucher actions usually check
' ComboBox2 first, call CloseALL, and reuse the default frmKnjizenje instance. The voucher being
' edited lives in a temporary .mdb under appPath, one per company code and year, and both the
' editor and the voucher print read it. Report actions pass settings to other forms through shared
' globals such as AKTIVAN_DOKUMENT, ANALITIKA, POTRAZIVANJA/DUGOVANJA and STAMPANJE, which are set
' before the target form is shown.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reopens the voucher editor without emptying the temp database. After validation it closes
    ''' frmKnjizenje and compacts the temp file, so the reopened editor shows whatever that file
    ''' still holds.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click

        If ComboBox2.Text = "" Then
            MsgBox("Odaberite firmu")
            Exit Sub
        End If
        ' And evaluates both sides here. The unit combo is required only when FIRMA_IMA_PJ is 1.
        If FIRMA_IMA_PJ = 1 And ComboBox3.Text = "" Then
            MsgBox("Odaberite poslovnu jedinicu")
            Exit Sub
        End If

        frmKnjizenje.Close()

        CloseALL()
        ' The temp file is appPath\<FIRMA_SIFRA>_<POSLOVNA_GODINA>_knjizenjaTMP.mdb. The second
        ' path has no year in it, so every year of one company passes the same name.
        ACCCompactDB(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_knjizenjaTMPBACK.mdb", appPath)

        frmKnjizenje.MdiParent = Me
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()

        ' Showing the voucher menu and hiding FileMenu keeps the menu bar matched to an open
        ' editor; the other handlers that open the editor as an MDI child do the same.
        NalogToolStripMenuItem.Visible = True
        FileMenu.Visible = False

    End Sub

    ''' <summary>
    ''' Same as the handler above but without compacting. NaloziToolStripMenuItem_Click also calls
    ''' it to send the user back to an unposted voucher.
    ''' </summary>
    Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click

        frmKnjizenje.Close()
        ' These toolbar buttons are enabled before validation, so they stay enabled even when the
        ' method exits early.
        PrintPreviewToolStripButton.Enabled = True
        SaveToolStripButton.Enabled = True
        PrintToolStripButton.Enabled = True

        If ComboBox2.Text = "" Then
            MsgBox("Odaberite firmu")
            Exit Sub
        End If
        If FIRMA_IMA_PJ = 1 And ComboBox3.Text = "" Then
            MsgBox("Odaberite poslovnu jedinicu")
            Exit Sub
        End If

        CloseALL()

        ' The wait cursor covers the editor's creation and load during Show.
        Me.Cursor = Cursors.WaitCursor
        frmKnjizenje.MdiParent = Me
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()
        Me.Cursor = Cursors.Default

        NalogToolStripMenuItem.Visible = True
        FileMenu.Visible = False
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        GroupBox1.Visible = False
        BrziPristupToolStripMenuItem.Checked = False
    End Sub

    Private Sub BrziPristupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrziPristupToolStripMenuItem.Click

        ' Checked is read after the click, so GroupBox1 follows whatever state the menu item holds
        ' at that moment.
        If BrziPristupToolStripMenuItem.Checked = True Then
            GroupBox1.Visible = True
        Else
            GroupBox1.Visible = False
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        Oprogramu.Show(Me)
    End Sub

    Private Sub Label4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        GroupBox1.Visible = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Quick-access buttons pass Nothing for sender and e; the handlers they call here do not
        ' use either argument.
        Me.SintetickeKarticeToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.NaloziToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' CloseALL runs here because the cash-journal handler does not call it itself.
        CloseALL()
        Me.DnevnikBlagajneToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DnevnikKnjizenjaToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Starts a new voucher. It may clear blocking year-end documents, empties nalozi and dnevnik
    ''' in the temp database, resets import state and shows a blank editor.
    ''' </summary>
    Sub NoviToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NoviToolStripMenuItem.Click

        If ComboBox2.Text = "" Then
            MsgBox("Izaberite firmu")
            Exit Sub
        End If

        ' NalogProknjizen() returning 0 means the current voucher is not posted, and the user may
        ' discard it. MsgBox returns 7 for No, which cancels.
        If NalogProknjizen() = 0 Then
            Dim odgovor200 As Integer
            odgovor200 = MsgBox("Nalog nije proknjižen u ovom obliku. Da li želite da nastavite sa izradom novog naloga ?", MsgBoxStyle.YesNo)
            If odgovor200 = 7 Then
                Exit Sub
            End If
        End If


        ' This is set before the ZABRANA block, so it stays 1 even if the user declines the
        ' deletion below.
        FIRMA_AKTIVAN_NALO_PROKNJIZEN = 1

        UVOZ_WELNERIO = 0
        OPIS_NALOGA_WELNERIO = ""

        Dim dbeng As DAO.DBEngine
        Dim idb, idbTMP As DAO.Database

        dbeng = New DAO.DBEngine

        ' When ZABRANA is 1, no new voucher is allowed until the user agrees to delete. The prompt
        ' depends on which of ZAKKNJ and PSSTANJE are non-empty; for example, ZAKKNJ filled and
        ' PSSTANJE empty picks the second text.
        If ZABRANA = 1 Then
            Dim poruka22 As MessageBox
            Dim odgovor22 As DialogResult
            Dim poruka As String

            poruka = ""
            If ZAKKNJ <> "" And PSSTANJE <> "" Then
                poruka = "U izabranoj godini zavrsili ste zakljucna knjizenja a u tekucoj godini ste otvorili pocetno stanje. Dok ne izbristete ove dokumente ne mozete vrsiti ispravke u prethodnoj godini niti praviti nove naloge." & vbNewLine & "Dali zelite da to izbrisem ?"
            ElseIf ZAKKNJ <> "" And PSSTANJE = "" Then
                poruka = "U izabranoj godini zavrsili ste zakljucna knjizenja. Dok ne izbristete ovaj dokument ne mozete vrsiti ispravke u prethodnoj godini niti praviti nove naloge." & vbNewLine & "Dali zelite da to izbrisem ?"
            ElseIf ZAKKNJ = "" And PSSTANJE <> "" Then
                poruka = "Prenijeli ste pocetno stanje u tekucu godinu iz odabrane poslovne godine. Dok ne izbristete ovaj dokument ne mozete vrsiti ispravke u prethodnoj godini niti praviti nove naloge." & vbNewLine & "Dali zelite da to izbrisem ?"
            End If

            ' MessageBox here is a class built with New and shown through ShowDialog, not the
            ' static WinForms MessageBox.
            poruka22 = New MessageBox(1, Me.Text, poruka, "Da", "Ne")

            odgovor22 = poruka22.ShowDialog()

            ' On Yes, both deletions run before the new voucher is prepared. Any other answer
            ' leaves both year databases untouched and exits.
            If odgovor22 = DialogResult.Yes Then

                idbTMP = dbeng.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

                ' In the selected year's knjizenja.mdb, removes journal rows whose tipdok is '999'
                ' or '99'.
                idbTMP.Execute("delete * from dnevnik where tipdok =  '999' or tipdok =  '99'")

                idbTMP.Close()

                idbTMP = dbeng.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA_TEKUCA & "\knjizenja.mdb")

                ' In the current year's knjizenja.mdb, removes journal rows whose nazivdok starts
                ' with "PS".
                idbTMP.Execute("delete * from dnevnik where left(nazivdok,2) = 'PS'")

                idbTMP.Close()

            Else
                Exit Sub
            End If


        End If

        Me.Cursor = Cursors.WaitCursor
        frmKnjizenje.Close()

        idb = dbeng.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' Both tables are emptied, so the new voucher begins with no header rows and no journal
        ' lines.
        idb.Execute("delete from nalozi")
        idb.Execute("delete from dnevnik")

        idb.Close()
        ' Compacting after the deletes shrinks the temp file before the editor opens it.
        ACCCompactDB(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_knjizenjaTMPBACK.mdb", appPath)

        IMPORT_OPIS = ""
        IMPORT_DATUM_OD = ""
        IMPORT_DATUM_DO = ""

        frmKnjizenje.MdiParent = Me
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()

        ' The import drop-down and its separator appear only when FIRMA_BAZA_WELNERIO is
        ' non-empty.
        If FIRMA_BAZA_WELNERIO <> "" Then
            frmKnjizenje.ToolStripDropDownButton1.Visible = True
            frmKnjizenje.ToolStripSeparator8.Visible = True
        Else
            frmKnjizenje.ToolStripDropDownButton1.Visible = False
            frmKnjizenje.ToolStripSeparator8.Visible = False
        End If

        frmKnjizenje.TextBox6.Text = ""
        ' Marks the editor as "U PRIPREMI" and resets NALOG_AFIK to 0 for the new voucher.
        frmKnjizenje.Label3.Text = "U PRIPREMI"
        NALOG_AFIK = 0
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens the voucher selection dialog. Unlike NaloziToolStripMenuItem_Click, it does not check
    ''' NalogProknjizen first.
    ''' </summary>
    Private Sub OtvoriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtvoriToolStripMenuItem.Click

        If ComboBox2.Text = "" Then
            MsgBox("Izaberite firmu")
            Exit Sub
        End If

        CloseALL()
        Me.Cursor = Cursors.WaitCursor
        frmOtvaranjeNaloga.Show(Me)

    End Sub

    Private Sub SpremiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpremiToolStripMenuItem.Click
        ' Save, delete and close call handlers on frmKnjizenje's default instance. If no editor is
        ' open, that access creates a new one that is never shown.
        frmKnjizenje.Button3_Click(Nothing, Nothing)
    End Sub

    Private Sub IzbrisiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IzbrisiToolStripMenuItem.Click
        frmKnjizenje.Button5_Click(Nothing, Nothing)
    End Sub

    Private Sub ZatvotiKnjizenjeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZatvotiKnjizenjeToolStripMenuItem.Click
        frmKnjizenje.ToolStripButton10_Click(Nothing, Nothing)
    End Sub

    Private Sub SemaKnjizenjaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SemaKnjizenjaToolStripMenuItem.Click

        ' SEMA_MDI decides the window type. When True, a new maximized MDI child opens and the
        ' voucher menu is shown; otherwise the default frmSema opens as a separate window.
        If SEMA_MDI = True Then
            Dim frmSema1 As frmSema
            frmSema1 = New frmSema
            frmSema1.MdiParent = Me
            frmSema1.WindowState = FormWindowState.Maximized
            frmSema1.Show()

            NalogToolStripMenuItem.Visible = True
            FileMenu.Visible = False

        Else
            frmSema.Show()
        End If

    End Sub

    Private Sub CrystalReportViewer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Sub PregledStampeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PregledStampeToolStripMenuItem.Click

        ' STAMPANJE is 0 for preview and 1 in the print handler. Each call opens a new
        ' frmStampanje.
        STAMPANJE = 0

        Dim rpt As frmStampanje
        rpt = New frmStampanje

        rpt.MdiParent = Me
        rpt.WindowState = FormWindowState.Maximized
        rpt.Show()



    End Sub


    ''' <summary>
    ''' Prints the voucher held in the temp database. It sends it straight to the printer, or, when
    ''' PRIKAZ_PDF is nonzero, exports it to a PDF file and opens that through the shell.
    ''' </summary>
    Sub StampajToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampajToolStripMenuItem.Click

        STAMPANJE = 1

        Dim rpt As New repNalog
        Dim nazivdokumenta As String
        ' This uses the same temp-file name as the editor, so the report reads the voucher
        ' currently being edited.
        nazivdokumenta = appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"

        Dim connectionInfo As New CrystalDecisions.Shared.ConnectionInfo
        With connectionInfo
            ' For an Access file the path goes in ServerName. Applying this to table 0 points
            ' repNalog at this company's and year's temp file.
            .ServerName = nazivdokumenta
        End With
        Dim tableLogonInfo As New CrystalDecisions.Shared.TableLogOnInfo
        tableLogonInfo.ConnectionInfo = connectionInfo
        rpt.Database.Tables(0).ApplyLogOnInfo(tableLogonInfo)
        rpt.Refresh()
        Dim txtObj As CrystalDecisions.CrystalReports.Engine.TextObject

        ' Header text objects are looked up by name in Sections(1). These names must match the
        ' objects in repNalog.
        txtObj = rpt.ReportDefinition.Sections(1).ReportObjects("Text8")
        txtObj.Text = FIRMA_NAZIV

        txtObj = rpt.ReportDefinition.Sections(1).ReportObjects("Text9")
        If PJ_NAZIV <> "" Then
            txtObj.Text = PJ_NAZIV
        Else
            txtObj.Text = ""
        End If

        txtObj = rpt.ReportDefinition.Sections(1).ReportObjects("Text10")
        ' The unit's JIB takes precedence. For example, with PJ_JIB empty, the text becomes "JIB:
        ' " followed by FIRMA_JIB.
        If PJ_JIB <> "" Then
            txtObj.Text = "JIB: " & PJ_JIB
        Else
            txtObj.Text = "JIB: " & FIRMA_JIB

        End If

        txtObj = rpt.ReportDefinition.Sections(1).ReportObjects("Text11")
        txtObj.Text = "PDV: " & FIRMA_PDV

        txtObj = rpt.ReportDefinition.Sections(1).ReportObjects("Text12")
        txtObj.Text = FIRMA_ADRESA

        txtObj = rpt.ReportDefinition.Sections(1).ReportObjects("Text13")
        txtObj.Text = FIRMA_MJESTO

        If PRIKAZ_PDF = 0 Then
            ' Prints one copy, uncollated; a page range of 0 to 0 prints all pages.
            rpt.PrintToPrinter(1, False, 0, 0)
            rpt.Close()
            rpt.Dispose()

        Else

            ' When ACROBAT_KARTICE is 0, every running process whose name matches the comparison
            ' below is ended before the export.
            If ACROBAT_KARTICE = 0 Then

                Dim prs() As Process '' niz sa procesima
                Dim i5 As Integer '' brojač


                Dim pr As Process '' pojedinačni proces

                prs = Process.GetProcesses()


                For i5 = 0 To prs.Length - 1

                    pr = prs(i5)

                    '' ako pronađe isto ime - zatvaramo proces
                    If pr.ProcessName = "AcroRd32" Then
                        pr.Kill()
                    End If


                Next
            End If

            Try

                Dim oExportOptions As CrystalDecisions.Shared.ExportOptions

                ' The yyMMddHHmmss stamp gives a new file name each second; two exports within the
                ' same second produce the same name.
                Dim strExportFile As String = appPath & "\nalog" & Date.Now.ToString("yyMMddHHmmss") & ".pdf"

                '' variables
                Dim DiskOpts As New CrystalDecisions.Shared.DiskFileDestinationOptions()
                Dim PdfOpts As New CrystalDecisions.Shared.PdfRtfWordFormatOptions()

                'This is the PDF file name.
                DiskOpts.DiskFileName = strExportFile

                '' assign export options for the reportdocument 
                oExportOptions = rpt.ExportOptions

                With oExportOptions
                    .ExportDestinationType = CrystalDecisions.[Shared].ExportDestinationType.DiskFile
                    .ExportFormatType = CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat
                    .DestinationOptions = DiskOpts
                    .FormatOptions = PdfOpts
                End With

                ''Export
                rpt.Export()

                ' Stores the exported path in the shared PDF_IZVOR before the file is opened.
                PDF_IZVOR = strExportFile
                '' launch the proccess

                WinApi.Shell32.ShellExecute(strExportFile)

            Catch ex As Exception

                ' An export or launch failure shows the full exception text, and the cleanup below
                ' still runs.
                MsgBox(ex.ToString)

            End Try

            With rpt
                ' Tables and the database are disposed before the report itself, then a collection
                ' is forced to free report resources before the next print.
                For Each crTable In .Database.Tables
                    crTable.Dispose()
                Next
                .Database.Dispose()

                .Close()
                .Dispose()
                GC.Collect()
            End With

            ' The reset makes PDF mode apply to one print only; the next call goes to the printer
            ' unless PRIKAZ_PDF is set again.
            PRIKAZ_PDF = 0

        End If
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer disables itself first, so each enabling opens exactly one preview.
        Timer1.Enabled = False

        Dim rpt As frmStampanje
        rpt = New frmStampanje

        rpt.MdiParent = Me
        rpt.WindowState = FormWindowState.Maximized
        rpt.Show()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click

        CutToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        CopyToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        RedoToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        Me.SemaKnjizenjaToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        SpremiToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        StampajToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PregledStampeToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub NaloziToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NaloziToolStripMenuItem.Click

        If ComboBox2.Text = "" Then
            MsgBox("Izaberite firmu")
            Exit Sub
        End If

        If NalogProknjizen() = 0 Then
            MsgBox("Imate neproknjižen nalog. Riješite šta će te uraditi sa njim ! ", MsgBoxStyle.Exclamation)
            ' Instead of opening another voucher, it reopens the editor on the unposted one and
            ' stops here.
            ToolStripButton1_Click(Nothing, Nothing)

            Exit Sub
        End If


        CloseALL()
        Me.Cursor = Cursors.WaitCursor
        frmOtvaranjeNaloga.Show(Me)

    End Sub

    Private Sub ExportUEPDVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        frmDokumenti.Show(Me)
    End Sub

    Private Sub ServisniAlatiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServisniAlatiToolStripMenuItem.Click
        CloseALL()

        frmImportIzFikStarog.Show(Me)
    End Sub

    Private Sub DnevnikKnjizenjaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DnevnikKnjizenjaToolStripMenuItem.Click
        CloseALL()
        Dim sqlstring As String
        ' val(brojnaloga) sorts voucher numbers as numbers, so "10" comes after "9" rather than
        ' after "1".
        sqlstring = "select * from dnevnik order by val(brojnaloga) asc"

        PripremaZaStampu(sqlstring)

        ' Loops while pumping window messages until STAMPA_PRIPREMLJENA is 1; the preview opens
        ' only after that flag is set.
        Do

            Application.DoEvents()
            If STAMPA_PRIPREMLJENA = 1 Then Exit Do
        Loop

        ' AKTIVAN_DOKUMENT is set before frmStampanje is created, so the new form sees "DNEVNIK".
        AKTIVAN_DOKUMENT = "DNEVNIK"
        Dim frm As frmStampanje
        frm = New frmStampanje
        frm.MdiParent = Me
        frm.WindowState = FormWindowState.Maximized
        frm.Show()

    End Sub

    Private Sub SintetickeKarticeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SintetickeKarticeToolStripMenuItem.Click
        CloseALL()
        ' ANALITIKA set to 0 here and to 1 in the next handler is the only difference between the
        ' two; both show the same frmSP.
        ANALITIKA = 0
        frmSP.Show(Me)

    End Sub

    Private Sub AnalitickeKarticeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalitickeKarticeToolStripMenuItem.Click
        CloseALL()
        ANALITIKA = 1
        frmSP.Show(Me)

    End Sub

    Private Sub PregledPotrazivanjaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PregledPotrazivanjaToolStripMenuItem.Click
        CloseALL()
        ' POTRAZIVANJA and DUGOVANJA are set as an opposite pair, and the next handler swaps them.
        ' Both handlers open the same frmSaldaPart.
        AKTIVAN_DOKUMENT = "SALDA_PART"
        POTRAZIVANJA = 1
        DUGOVANJA = 0

        frmSaldaPart.Show(Me)

    End Sub

    Private Sub PregledDugovanjaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PregledDugovanjaToolStripMenuItem.Click
        CloseALL()
        AKTIVAN_DOKUMENT = "SALDA_PART"
        POTRAZIVANJA = 0
        DUGOVANJA = 1

        frmSaldaPart.Show(Me)
    End Sub

    Private Sub BrutoBilansToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrutoBilansToolStripMenuItem.Click

        CloseALL()
        frmBilans.Show(Me)
    End Sub

    Private Sub IzStareVerzijeMiteroFikToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.AnalitickeKarticeToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.BrutoBilansToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub DnevnikBlagajneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DnevnikBlagajneToolStripMenuItem.Click


        ' FILEEXIST gets the file path and its folder; 0 means the file is missing, so nothing
        ' opens for a year without knjizenja.mdb.
        If FILEEXIST(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA) = 0 Then
            MsgBox("Ova firma nema knjizenja za odabranu godinu", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        AKTIVAN_DOKUMENT = "BLAGAJNA"
        frmDnevnikBlagajne.MdiParent = Me
        frmDnevnikBlagajne.WindowState = FormWindowState.Maximized
        frmDnevnikBlagajne.Show()
    End Sub


    Private Sub ProvjeraKontnogPlanaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProvjeraKontnogPlanaToolStripMenuItem.Click


        ' Shows frmDokumenti as an owned window, as Button18 does.
        frmDokumenti.Show(Me)


        Dim TXT_MISS, TXT_DUPL As String


        Dim dbeng As DAO.DBEngine
        Dim FirmDatb As DAO.Database
        Dim FirmRS As DAO.Recordset
        Dim KnizenDatb As DAO.Database
        Dim KnizenRS As DAO.Recordset

        Dim SQLSTR As String
        Dim ULAZ As Boolean
        Dim BROJAC2 As Boolean
        Dim BROJAC3 As Boolean


    End Sub


    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.PregledPotrazivanjaToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.PregledDugovanjaToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub DokumentiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumentiToolStripMenuItem.Click

    End Sub

    Private Sub KalkulatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KalkulatorToolStripMenuItem.Click

        ' Starts "Calc" as a separate process; nothing waits for it or tracks it.
        Dim myProcess As New System.Diagnostics.ProcessStartInfo("Calc")
        System.Diagnostics.Process.Start(myProcess)

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Me.KalkulatorToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub IzvodiOtvorenihStavkiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IzvodiOtvorenihStavkiToolStripMenuItem.Click


        ' A new frmIzvodi is created on each call, so several can be open at once.
        AKTIVAN_DOKUMENT = "IZVODI"
        Dim myForm As frmIzvodi
        myForm = New frmIzvodi
        myForm.MdiParent = Me
        myForm.WindowState = FormWindowState.Maximized

        myForm.Show()

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.IzvodiOtvorenihStavkiToolStripMenuItem_Click(Nothing, Nothing)

    End Sub

    Private Sub IzradaKUFIKIFUEPDVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IzradaKUFIKIFUEPDVToolStripMenuItem.Click

        ' Both ComboBox1 and ComboBox2 must be filled; Or evaluates both sides.
        If ComboBox2.Text = "" Or ComboBox1.Text = "" Then
            MsgBox("Odredite firmu")
            Exit Sub
        End If

        CloseALL()
        frmKUFKIF.MdiParent = Me
        frmKUFKIF.WindowState = FormWindowState.Maximized
        frmKUFKIF.Show()
    End Sub

    Private Sub NalogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NalogToolStripMenuItem.Click

    End Sub

End Class
