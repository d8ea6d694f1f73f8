' Runs the main MDI window. Menu and toolbar handlers close open child forms through CloseALL,
' then open the partner, chart-of-accounts, company and settings forms, while frmMain_Load runs
' startup. Startup shows frmCekanje, calls LOADPROGRAM, refuses a second running instance, clears
' PDF files under appPath and, when quaviria.mdb holds administrators, waits for a login through
' frmWelcome before UpdateFIK. Choosing a year in ComboBox1 sets the shared POSLOVNA_GODINA,
' ZABRANA and GODINA_ZAKLJUCANA values, applies the lock state to the menus through
' Zakljucaj_Otkljucaj and prepares that year's databases. The database paths built in the menu
' handlers depend on FIRMA_PATH and on POSLOVNA_GODINA as the last year selection left it.
Imports System.IO
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

	Private Property child_hwnd As Object
	Private Property old_parent As Object
	''' <summary>
	''' Forwards to the NoviToolStripMenuItem handler with empty sender and arguments, so the menu
	''' item and the toolbar button behave exactly like that item.
	''' </summary>
	Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles NewWindowToolStripMenuItem.Click, NewToolStripButton.Click
		Call NoviToolStripMenuItem_Click(Nothing, Nothing)
	End Sub
    ''' <summary>
    ''' Closes every open child first, then shows frmOtvaranjeNaloga owned by this window rather
    ''' than as an MDI child.
    ''' </summary>
    Private Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripButton.Click
        Call CloseALL()
        frmOtvaranjeNaloga.Show(Me)
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim saveDialog As New SaveFileDialog()

        saveDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        saveDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If saveDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim FileName As String = saveDialog.FileName
        End If
    End Sub
    ''' <summary>
    ''' The End statement stops the process at once, so the FormClosing and FormClosed handlers of
    ''' this form and its children do not run.
    ''' </summary>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' The partner database is looked up under the company folder and the selected year, such
        ' as FIRMA_PATH\2023\partneri.mdb. A result of 0 means it is missing, and then nothing is
        ' closed or opened.
        If FILEEXIST(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\partneri.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA) = 0 Then
            MsgBox("Ne postoji baza partnera." & vbNewLine & "Podesite to u registru firmi.")
            Exit Sub
        End If
		Call CloseALL()
		' An empty ComboBox2 leaves the window with no children at all, because CloseALL has
		' already run.
		If ComboBox2.Text = "" Then
		Else
			Dim frmF = New frmPartneri()
			frmF.Text = "Registar partnera firme " & ComboBox2.Text
			frmF.MdiParent = Me
			frmF.WindowState = FormWindowState.Maximized
			frmF.Show()
		End If
	End Sub
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
		' Makes the same check as the partner handler, but against kontniplan.mdb. This handler
		' does not call CloseALL, so existing child windows stay open.
		If FILEEXIST(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\kontniplan.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA) = 0 Then
			MsgBox("Ne postoji baza kontnogplana." & vbNewLine & "Podesite to u registru firmi.")
			Exit Sub
		End If
		If ComboBox2.Text = "" Then
		Else
			Dim frmF = New frmKontniPlan()
			frmF.Text = "KOntni plan firme " & ComboBox2.Text
			frmF.MdiParent = Me
			frmF.WindowState = FormWindowState.Maximized
			frmF.Show()
		End If
	End Sub
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' Visibility follows the item's Checked state as it stands when the Click event fires.
        Me.ToolStrip.Visible = Me.ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        Me.StatusStrip.Visible = Me.StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Private Sub EditMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMenu.Click
	End Sub
    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        ' Replaces all open children with a maximized company register window.
        Call CloseALL()
        Dim P = New frmFirme()
        P.MdiParent = Me
        P.WindowState = FormWindowState.Maximized
        P.Show()
    End Sub
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    ''' <summary>
    ''' The start routine, run when the start form loads.
    ''' </summary>
    Public Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        frmCekanje.Show()
        ' RegionalBIH.exe is looked for in the current working directory, which may differ from
        ' appPath. It is started with argument 1 only when present.
        If FileExists(CurDir() & "\RegionalBIH.exe") Then
            Process.Start(CurDir() & "\RegionalBIH.exe", 1)
        End If

        Call LOADPROGRAM()



        Dim wfile As New IniFile(appPath & "\quaviria.ini")
        ' Writes 1 to PROGRAM_VISEPUTA in the NACINRADA section of quaviria.ini. The check below
        ' reads the PROGRAM_VISEPUTA variable, not the value just written.
        wfile.PutINISetting("NACINRADA", "PROGRAM_VISEPUTA", 1)

        If PROGRAM_VISEPUTA = 1 Then
            Dim currentAssembly = System.Diagnostics.Process.GetCurrentProcess()
            Dim currentModule = currentAssembly.MainModule.ModuleName
            Dim moduleName = System.IO.Path.GetFileNameWithoutExtension(currentModule)
            ' Counts running processes that have this executable's name. More than one means
            ' another instance is already running, so this one hides, closes the waiting form,
            ' reports and ends.
            If Process.GetProcessesByName(moduleName).Length > 1 Then
                Me.Visible = False
                Call frmCekanje.Close()
                MsgBox("Program je već pokrenut", MsgBoxStyle.Exclamation)
                End
            End If
        End If


        ' Deletes PDF files left in appPath and in all its subfolders before work begins.
        Call Me.DeleteFilesFromFolder(appPath)

        ' ovo je baza quaviria
        Dim DBEngine As New DAO.DBEngine
        Dim dbase As DAO.Database
        Dim rs As DAO.Recordset

        dbase = DBEngine.OpenDatabase(appPath & "\quaviria.mdb")
        rs = dbase.OpenRecordset("select * from administratori order by korisnickoime")
        ' Any administrator row turns on the login. The main window is disabled and the loop pumps
        ' messages with DoEvents until Prijavljen becomes non-empty, then closes the welcome form.
        ' With no rows, no login is asked for.
        If rs.RecordCount > 0 Then
			Call frmWelcome.Show(Me)
			Me.Enabled = False
			While 1 = 1
				Application.DoEvents()
				If Prijavljen <> "" Then
					frmWelcome.Close()
					Exit While
				End If
			End While
		End If
        rs.Close()
        dbase.Close()
        ' Runs only after the login wait has finished and quaviria.mdb is closed.
        Call UpdateFIK()


    End Sub
    ''' <summary>
    ''' With On Error Resume Next, a file that cannot be deleted or a folder that cannot be read is
    ''' skipped and the walk goes on. The extension comparison is exact, so a file ending in ".PDF"
    ''' is kept.
    ''' </summary>
    Private Sub DeleteFilesFromFolder(Folder As String)
        On Error Resume Next
        If Directory.Exists(Folder) Then

            For Each filePath As String In Directory.GetFiles(Folder)
                If System.IO.Path.GetExtension(filePath) = ".pdf" Then
                    File.Delete(filePath)
                End If
            Next

            For Each subfolder As String In Directory.GetDirectories(Folder)

                DeleteFilesFromFolder(subfolder)
            Next
        End If
    End Sub
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
		Call CloseALL()
		frmPodesavanje1.Show(Me)
	End Sub

    Private Sub StatusStrip_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles StatusStrip.ItemClicked

    End Sub
    Public Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        CloseALL()
        IndexGodine = ComboBox1.SelectedIndex

        ' Index 0 sets ZABRANA to 0 without calling ZabranaKNJ. Every other index takes its value
        ' from ZabranaKNJ.
        If ComboBox1.SelectedIndex = 0 Then
            ZABRANA = 0
        Else
            ZABRANA = ZabranaKNJ()
        End If

        POSLOVNA_GODINA = ComboBox1.Text
        Dim wfile As New IniFile(appPath & "\quaviria.ini")
        ' The lock flag is read from the quaviria.ini section named after the year, key
        ' zakljucana. A missing or empty key counts as unlocked (0).
        If wfile.GetINISetting(POSLOVNA_GODINA, "zakljucana") <> "" Then
            GODINA_ZAKLJUCANA = wfile.GetINISetting(POSLOVNA_GODINA, "zakljucana")
        Else
            GODINA_ZAKLJUCANA = 0
        End If
        Call Zakljucaj_Otkljucaj()


        If FIRMA_SIFRA <> "" Then
            ' Each company and year gets its own copy of the knjizenjaTMP template in appPath; for
            ' example, company code 12 and year 2023 give 12_2023_knjizenjaTMP.mdb. The copy is
            ' made only when that file is missing.
            If Not FileExists(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb") Then
                My.Computer.FileSystem.CopyFile(DIR_TEMPLATE_BAZA & "\knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP" & ".mdb", False)
            End If
        End If


        ' ovo je baza knjizenja
        Dim DBEngine As New DAO.DBEngine
        Dim dbase As DAO.Database
        If FIRMA_PATH <> "" Then
            If (FileExists(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb") = True) Then
                dbase = DBEngine.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
                ' Rewrites each dnevnik date whose last four characters differ from the year. The
                ' first six characters are kept and the year is appended, so with year 2023 the
                ' text 15.03.2022 becomes 15.03.2023. The year is passed as a query parameter.
                Dim qdGodina As DAO.QueryDef = dbase.CreateQueryDef("", "PARAMETERS pGodina Text ( 255 ); Update dnevnik set datumknjizenja = left(datumknjizenja,6) & [pGodina] where right(datumknjizenja,4) <> [pGodina]")
                qdGodina.Parameters("pGodina").Value = POSLOVNA_GODINA
                qdGodina.Execute()
                dbase.Close()

            Else
                MsgBox("Nema knjizenja u izabranoj godini")
                POSLOVNA_GODINA = Format(Date.Now, "yyyy")
                ' Selecting the current year's item raises SelectedIndexChanged again, which
                ' redoes all of this for that year, so this call exits. If no item matches, the
                ' year stays at the current year, and the table work below is skipped because it
                ' equals the current year.
                For x = 0 To ComboBox1.Items.Count - 1
                    If ComboBox1.Items.Item(x) = POSLOVNA_GODINA Then
                        ComboBox1.SelectedIndex = x
                        Exit Sub
                    End If
                Next
            End If
        End If
        ' ovdje se vrši kreiranje tabela u bazama knjizenja, partnera, ... ako ne 
        '   postoje ako se radi o naredno godini
        ' i ažuriranje na osnovnom nivou informacijma iz knjiženja (dužine polja, ...)
        If POSLOVNA_GODINA <> Format(Date.Now, "yyyy") Then
            ' The wait cursor and DoEvents let the cursor repaint before the long table work
            ' starts.
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            KreirajTabele(FIRMA_SIFRA, FIRMA_PATH, PUTANJA_SEME_KNIZENJA, POSLOVNA_GODINA)
            AzurirajBaze(FIRMA_SIFRA, FIRMA_PATH, PUTANJA_SEME_KNIZENJA, POSLOVNA_GODINA)
            Me.Cursor = Cursors.Default
        End If


    End Sub
    ''' <summary>
    ''' Any GODINA_ZAKLJUCANA value other than 1 counts as unlocked. When locked, GroupBox5,
    ''' NalogToolStripMenuItem and every ToolsMenu item except the lock item are disabled, and the
    ''' lock item's text offers to unlock. Otherwise all of them are enabled again and the item
    ''' offers to lock.
    ''' </summary>
    Private Sub Zakljucaj_Otkljucaj()
        If GODINA_ZAKLJUCANA = 1 Then
            GroupBox5.Enabled = False
            NalogToolStripMenuItem.Enabled = False

            For x As Integer = 0 To ToolsMenu.DropDownItems.Count - 1
                ' The lock item is found by its Name and is never disabled here, so a locked year
                ' can still be unlocked.
                If ToolsMenu.DropDownItems.Item(x).Name = "ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem" Then
                    ToolsMenu.DropDownItems.Item(x).Text = "Otključaj poslovnu godinu"
                Else
                    ToolsMenu.DropDownItems.Item(x).Enabled = False

                End If
            Next
        Else
            GroupBox5.Enabled = True
            NalogToolStripMenuItem.Enabled = True

            For x As Integer = 0 To ToolsMenu.DropDownItems.Count - 1
                If ToolsMenu.DropDownItems.Item(x).Name = "ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem" Then
                    ToolsMenu.DropDownItems.Item(x).Text = "Zaključaj poslovnu godinu"
                Else
                    ToolsMenu.DropDownItems.Item(x).Enabled = True


                End If
            Next
        End If


    End Sub
End Class
