' Menu and toolbar handlers on the main form run maintenance jobs against the Access databases of
' the selected company and business year, which are found through FIRMA_PATH and POSLOVNA_GODINA.
' Most jobs open DAO databases, walk a recordset row by row, and call Application.DoEvents on each
' row so that ProgressBar1 can follow RS.PercentPosition. They then close the databases and report
' with a MsgBox. The destructive account clean-up first calls ZIPUJ, which zips the year folder
' and signals completion through the ZipovanjeZavrseno flag. Other handlers open child forms, lock
' or unlock the year through an INI setting, and collapse or expand the side panel by keeping
' control captions in tooltips.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes a value usable inside a single-quoted SQL literal by doubling each apostrophe, so
    ''' O'Brien becomes O''Brien. Concatenating with "" first turns Nothing into an empty string
    ''' before Replace runs.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(value & "", "'", "''")
    End Function

    ''' <summary>
    ''' After the user confirms, copies the current name, entity, place, JIB, PDV and partner type
    ''' of each row in partneri onto every dnevnik row that has the same partnersifra. Only the code
    ''' is matched, so dnevnik rows whose code is not in partneri keep their old data. Sorting by
    ''' naziv only sets the order in which the updates run.
    ''' </summary>
    Private Sub AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AzuriratjPodatkeOPartnerimaUDnevnikuKnjizenjaToolStripMenuItem.Click
        Dim REZ As Integer = MsgBox("Pokrenite ovu opciju ako ste primijetili da vam se u pregledu dugovanja ili potraživanja neki partneri javljaju dva ili više puta ili ako primijetite neke druge nelogičnosti u vezi izvještaja vezane za partnere. " & vbCrLf & vbCrLf & "Ovaj alat ce uskladiti podatke o partnerima u dnevniku knjiženja prema ternutnim podacima o partnerim. Ako ste sigurni da su Vam podaci o partnerima ispravni, pokrenite ovaj alata." & vbCrLf & vbCrLf & "Da li želite nastaviti ?", MsgBoxStyle.YesNo)
        If REZ = vbNo Then Exit Sub
        Dim NAZIV, JIB, SIFRA, TIP, PDV As String
        ProgressBar1.Visible = True
        Dim ws As DAO.DBEngine = New DAO.DBEngine
        Dim db_partneri As DAO.Database = ws.OpenDatabase(PARTNERI_A)
        Dim DB As DAO.Database = ws.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim ENTITET As String
        Dim MJESTO As String
        Dim RS As DAO.Recordset = db_partneri.OpenRecordset("select * from partneri order by naziv")
        While Not RS.EOF
            System.Windows.Forms.Application.DoEvents()

            DB.Execute("Update dnevnik set partnernaziv = '" & SqlText(RS("naziv").Value) & "', partnerentitet = '" & SqlText(RS("entitet").Value) & "', partnermjesto = '" & SqlText(RS("mjesto").Value) & "',partenrjib = '" & SqlText(RS("jib").Value) & "',partnerpdv = '" & SqlText(RS("pdv").Value) & "', partnertip = '" & SqlText(RS("tippartnera").Value) & "' where partnersifra = '" & SqlText(RS("sifra").Value) & "'")
            ' PercentPosition runs from 0 to 100, which matches the progress bar's range here.
            ProgressBar1.Value = RS.PercentPosition

            RS.MoveNext()
        End While
        ProgressBar1.Visible = False
        db_partneri.Close()
        DB.Close()
        MsgBox("Uskladjivanje je završeno.")

    End Sub

    Private Sub IspravkeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IspravkeToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Renumbers partner codes as 1, 2, 3 and so on, in JIB order, with no confirmation prompt.
    ''' Each new code is written to partneri, to dnevnik rows matched by partenrjib, and to
    ''' dok_osnovna in every business-unit database listed for this company. Because the matching
    ''' uses JIB, two partners that share a JIB get codes such as 5 and 6, and their postings end up
    ''' with 6, the last code written.
    ''' </summary>
    Private Sub PopraviSifrePartenaraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PopraviSifrePartenaraToolStripMenuItem.Click
        ProgressBar1.Visible = True
        Dim ws As DAO.DBEngine = New DAO.DBEngine
        Dim db_partneri As DAO.Database = ws.OpenDatabase(PARTNERI_A)
        Dim DB_KNJIZENJE As DAO.Database = ws.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim RS As DAO.Recordset = db_partneri.OpenRecordset("select * from partneri order by jib")
        Dim BRP As Integer = 1

        While Not RS.EOF
            System.Windows.Forms.Application.DoEvents()
            ' Turns the counter into plain text with no padding, so a BRP of 12 gives "12".
            Dim SIFRAMP As String = LTrim(RTrim(Val(BRP)))
            Dim JIB As String = RS("jib").Value

            RS.Edit()
            RS("sifra").Value = SIFRAMP
            RS.Update(1, False)
            DB_KNJIZENJE.Execute("update dnevnik set partnersifra = '" & SqlText(SIFRAMP) & "' where partenrjib = '" & SqlText(JIB) & "'")

            Dim DB_PJ As DAO.Database
            ' The main database and its list of business units are opened again and closed on
            ' every partner row. Only units with a non-empty erkospath are visited.
            Dim db_main As DAO.Database = ws.OpenDatabase(PATH_GLAVNA_BAZA)
            Dim RS_PJ As DAO.Recordset = db_main.OpenRecordset("select * from poslovnejedinice where JIBFIRME = '" & SqlText(FIRMA_SIFRA) & "' and erkospath <> ''")

            While Not RS_PJ.EOF
                DB_PJ = ws.OpenDatabase(RS_PJ("erkospath").Value)
                DB_PJ.Execute("update dok_osnovna set partnersifra = '" & SqlText(SIFRAMP) & "' where partnerjib = '" & SqlText(JIB) & "'")
                DB_PJ.Close()
                RS_PJ.MoveNext()
            End While
            BRP = BRP + 1

            db_main.Close()
            ProgressBar1.Value = RS.PercentPosition

            RS.MoveNext()
        End While
        db_partneri.Close()
        DB_KNJIZENJE.Close()
        ProgressBar1.Visible = False
        MsgBox("Gotovo")
    End Sub


    Private Sub EPDVProgramToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Opens the PDV refund form only when knjizenja.mdb exists for the chosen year. The form
        ' opens as a maximized MDI child, and AKTIVAN_DOKUMENT is set first.
        If FILEEXIST(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA) = vbFalse Then
            MsgBox("Ova firma nema knjizenja za odabranu godinu", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        AKTIVAN_DOKUMENT = "POVRATPDV"
        My.Forms.frmPovratPDV.MdiParent = Me
        My.Forms.frmPovratPDV.WindowState = FormWindowState.Maximized
        My.Forms.frmPovratPDV.Show()

    End Sub

    ''' <summary>
    ''' For each dnevnik posting whose konto starts with "47", looks for a posting in the same
    ''' nalog, document and PJ. That posting must be on one of the five cash or customer accounts
    ''' and have non-zero duguje, and its partner fields are copied onto the 47 row. It also
    ''' recomputes osnovicapdv from potrazuje.
    ''' </summary>
    Private Sub Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Azurirati4700SaPodacimaOPartnerimaIOsnovicomPDVaToolStripMenuItem.Click
        ProgressBar1.Visible = True
        Dim ws As DAO.DBEngine = New DAO.DBEngine
        Dim DB As DAO.Database = ws.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim DB_temp As DAO.Database
        Dim RS As DAO.Recordset
        Dim RS2 As DAO.Recordset
        RS = DB.OpenRecordset("select * from dnevnik where left(konto,2)  = '47'   order by val(brojdok)")
        While Not RS.EOF
            System.Windows.Forms.Application.DoEvents()
            ' A second connection to the same file is opened for the lookup on every row and
            ' closed after that row is saved.
            DB_temp = ws.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
            RS2 = DB_temp.OpenRecordset("select * from dnevnik where brojnaloga = '" & SqlText(RS("brojnaloga").Value) & "' And brojdok = '" & SqlText(RS("brojdok").Value) & "' AND SIFRAPJ = '" & SqlText(RS("SIFRAPJ").Value) & "' and (left(konto,4) = '" & KONTO_BLAGAJNA & "' or left(konto,4)  = '" & KONTO_KUPCI & "' or left(konto,4)   = '" & KONTO_KUPCI_BD & "' or left(konto,4)  = '" & KONTO_KUPCI_FBIH & "' or left(konto,4)  = '" & KONTO_KUPCI_IZVOZ & "')  and duguje <> 0 ")

            Dim PARTNERSIFRA As String
            Dim PARTNERNAZIV As String
            Dim PARTNERENTITET As String
            Dim PARTNERMJESTO As String
            Dim TIPPARTNERA As String
            Dim PARTNERPDV As String
            Dim PARTENRJIB As String
            Dim TIPDOKUINO As String
            ' Only the first matching row is read. When there is no match, or the match has no
            ' partner name, fixed placeholder values for a natural-person partner are written
            ' instead.
            If RS2.RecordCount > 0 Then

                If IsDBNull(RS2("partnernaziv").Value) Then


                    PARTNERSIFRA = "0"
                    PARTNERNAZIV = "FIZICKA LICA"
                    TIPDOKUINO = "01"
                    PARTNERENTITET = "Republika Srpska"
                    PARTNERMJESTO = "Samac"
                    TIPPARTNERA = "2 - Fizicko lice"
                    PARTNERPDV = "0"
                    PARTENRJIB = "0"

                Else
                    PARTNERSIFRA = RS2("partnersifra").Value
                    PARTNERNAZIV = RS2("partnernaziv").Value
                    TIPDOKUINO = RS2("tipdokuino").Value
                    PARTNERENTITET = RS2("partnerentitet").Value
                    PARTNERMJESTO = RS2("partnermjesto").Value
                    TIPPARTNERA = RS2("partnertip").Value
                    PARTNERPDV = RS2("partnerpdv").Value
                    PARTENRJIB = RS2("partenrjib").Value
                End If

            Else

                PARTNERSIFRA = "0"
                PARTNERNAZIV = "FIZICKA LICA"
                TIPDOKUINO = "01"
                PARTNERENTITET = "Republika Srpska"
                PARTNERMJESTO = "Samac"
                TIPPARTNERA = "2 - Fizicko lice"
                PARTNERPDV = "0"
                PARTENRJIB = "0"

            End If
            RS.Edit()
            With RS

                .Fields("partnersifra").Value = PARTNERSIFRA
                .Fields("partnernaziv").Value = PARTNERNAZIV
                .Fields("tipdokuino").Value = TIPDOKUINO
                .Fields("partnerentitet").Value = PARTNERENTITET
                .Fields("partnermjesto").Value = PARTNERMJESTO
                .Fields("partnertip").Value = TIPPARTNERA
                .Fields("partnerpdv").Value = PARTNERPDV
                .Fields("partenrjib").Value = PARTENRJIB
                ' Divides by 17, multiplies by 100 and rounds to two decimals. For example, a
                ' potrazuje of 34 gives 34 / 17 * 100 = 200, which is stored as 200.00.
                .Fields("osnovicapdv").Value = CDec(Format(((.Fields("potrazuje").Value / 17) * 100), "0.00"))
            End With
            RS.Update(1, False)
            ProgressBar1.Value = RS.PercentPosition
            DB_temp.Close()
            RS.MoveNext()
        End While
        DB.Close()
        ProgressBar1.Visible = False
        MsgBox("Gotovo")
    End Sub
    ''' <summary>
    ''' Removes the per-business-unit analytics from customer and supplier accounts. It shortens
    ''' their dnevnik konto values to four characters and deletes the longer accounts from
    ''' kontniplan. A zip backup of the year folder is made before any data changes.
    ''' </summary>
    Private Sub IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IspraviKontaKupacaDaBuduBezAnaltikePoPoslovnimJedinicamaToolStripMenuItem.Click
        Dim REZ As Integer = MsgBox("Sva konta kupaca i dobavljača u dnevniku knjiženja će biti biti ispravljena da nemaju anlitike po PJ " & vbCrLf & "Sva analitička konta kupaca i dobavljača po PJ u kontnom planu bit će izbrisana." & vbCrLf & "Da li želite nastaviti", MsgBoxStyle.YesNo)
        If REZ = vbNo Then Exit Sub
        MsgBox("Izradit ću rezervnu kopiju baze knjiženja i kontnog plana")
        ZipovanjeZavrseno = 0
        ZIPUJ()
        ' Waits until ZIPUJ sets ZipovanjeZavrseno to 1, so the changes below begin only after the
        ' backup is written.
        While True
            System.Windows.Forms.Application.DoEvents()
            If ZipovanjeZavrseno = 1 Then Exit While
        End While

        ProgressBar1.Visible = True
        Dim ws As DAO.DBEngine = New DAO.DBEngine
        Dim DB As DAO.Database = ws.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim DB_KONTA As DAO.Database = ws.OpenDatabase(KONTA_A)
        Dim RS As DAO.Recordset = DB.OpenRecordset("select * from dnevnik where left(konto,2)  = '" & Strings.Left(KONTO_KUPCI, 2) & "' or left(konto,2)  = '" & Strings.Left(KONTO_DOBAVLJACI, 2) & "'  order by val(brojdok)")
        While Not RS.EOF
            System.Windows.Forms.Application.DoEvents()
            ' Keeps the first four characters, so a konto of "20201" becomes "2020". Only rows
            ' whose first two characters match the KONTO_KUPCI or KONTO_DOBAVLJACI prefix are
            ' selected.
            If Len(RS("konto").Value) > 4 Then
                RS.Edit()
                RS("konto").Value = Strings.Left(RS("konto").Value, 4)
                RS.Update(1, False)
            End If
            ProgressBar1.Value = RS.PercentPosition
            RS.MoveNext()
        End While
        ' Pads three-character konto values with a trailing zero, so "202" becomes "2020". Every
        ' customer and supplier konto then ends up exactly four characters long, provided it was
        ' at least three characters to begin with.
        DB.Execute("update dnevnik set konto = konto & '0' where len(konto) = 3 and (left(konto,2)  = '" & Strings.Left(KONTO_KUPCI, 2) & "' or left(konto,2)  = '" & Strings.Left(KONTO_DOBAVLJACI, 2) & "')")
        ' Runs after dnevnik is updated, so no remaining posting points at the deleted analytic
        ' accounts.
        DB_KONTA.Execute("Delete * from kontniplan where (left(konto,2)  = '" & Strings.Left(KONTO_KUPCI, 2) & "' or left(konto,2)  = '" & Strings.Left(KONTO_DOBAVLJACI, 2) & "')and  len(konto) > 4")
        DB.Close()
        DB_KONTA.Close()
        ProgressBar1.Visible = False
        MsgBox("Ažuriranje je gotovo !")
    End Sub
    ''' <summary>
    ''' Zips the whole year folder into FIRMA_PATH, in a file named with the date and the time to
    ''' the second. Passing False leaves out the folder itself, so the archive root holds its
    ''' contents. A second backup in the same second would reuse the name, and CreateFromDirectory
    ''' throws when the file already exists.
    ''' </summary>
    Private Sub ZIPUJ()
        Dim objectstream As System.IO.Stream
        Dim stream As System.IO.StreamWriter
        Me.Cursor = Cursors.WaitCursor
        Dim ZIP_NAZIV As String = FIRMA_PATH & "\quaviria_kopija_" & Format((Now), "dd_MM_yyyy") & TimeOfDay.ToString("_HH_mm_ss") & ".zip"
        System.IO.Compression.ZipFile.CreateFromDirectory(FIRMA_PATH & "\" & POSLOVNA_GODINA, ZIP_NAZIV, System.IO.Compression.CompressionLevel.Optimal, False)

        Me.Cursor = Cursors.Default
        ZipovanjeZavrseno = 1
    End Sub

    Private Sub ZamjenaStarihKontaSaNovimToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZamjenaStarihKontaSaNovimToolStripMenuItem.Click
        ' Shows the form as an owned window, so it stays above the main form.
        My.Forms.frmZamjenakonta.Show(Me)
    End Sub

    Private Sub DodajKorisnikaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DodajKorisnikaToolStripMenuItem.Click
        My.Forms.frmDodajKorisnika.Show(Me)
    End Sub

	Private Sub PromijeniSifruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PromijeniSifruToolStripMenuItem.Click
		My.Forms.frmPromjenaLozinke.Show(Me)
	End Sub

	''' <summary>
	''' Rounds every duguje and potrazuje in dnevnik to two decimals through Access Format, so
	''' 12.3456 becomes 12.35. It does nothing when no company is selected, and it warns when the
	''' year has no postings file.
	''' </summary>
	Private Sub SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SravniStanjeDnevnikaNaDvijeDecimaleToolStripMenuItem.Click
		Dim ws As DAO.DBEngine = New DAO.DBEngine
		If FIRMA_PATH <> "" Then
			If FileExists(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb") Then
				Dim DB As DAO.Database = ws.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
				DB.Execute("Update dnevnik set duguje = format(duguje,'0.00'),potrazuje = format(potrazuje,'0.00') ")
				DB.Close()
				MsgBox("Sravnjenje na dvije decimale je zavrseno.")
			Else
				MsgBox("Nema knjizenja u izabranoj godini")
			End If
		End If
	End Sub

	''' <summary>
	''' Switches the year lock in the direction shown by the menu text. Any text other than the
	''' exact lock caption runs the unlock branch. The lock is stored as zakljucana in the INI
	''' section named after POSLOVNA_GODINA, and GODINA_ZAKLJUCANA is updated to match before
	''' Zakljucaj_Otkljucaj is called.
	''' </summary>
	Private Sub ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem.Click
		Dim rezultat As Integer

		Dim objIniFile As New IniFile(appPath & "\quaviria.ini")

		If Me.ZakljucajGodinuZaDaljnjeIzmjeneToolStripMenuItem.Text = "Zaključaj poslovnu godinu" Then
			rezultat = MsgBox("Ova godina ce biti zaključana za daljnje izmjene. Da li ste sigurni", MsgBoxStyle.YesNo)
			If rezultat = vbNo Then Exit Sub
			objIniFile.PutINISetting(POSLOVNA_GODINA, "zakljucana", CStr(1))
			GODINA_ZAKLJUCANA = 1
		Else
			rezultat = MsgBox("Ova godina ce biti otključana za daljnje izmjene. Da li ste sigurni", MsgBoxStyle.YesNo)
			If rezultat = vbNo Then Exit Sub
			objIniFile.PutINISetting(POSLOVNA_GODINA, "zakljucana", CStr(0))
			GODINA_ZAKLJUCANA = 0
		End If
		Zakljucaj_Otkljucaj()


	End Sub

	''' <summary>
	''' Collapses or expands the side panel, and is ignored while UVOZ_UTOKU is 1. When collapsing,
	''' each caption is saved in the control's tooltip and then cleared. When expanding, the caption
	''' is read back from the tooltip and the tooltip is cleared, so the two branches must stay in
	''' step.
	''' </summary>
	Public Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
		If UVOZ_UTOKU = 1 Then Exit Sub

		If Label5.Text = "<<" Then
			GroupBox1.Width = 50
			Label5.Left = 13
			Label5.Text = ">>"
			ToolTip.SetToolTip(GroupBox1, GroupBox1.Text)
			GroupBox1.Text = ""
			For Each ctrl As Control In GroupBox1.Controls
				' Compares the exact type name, so only plain GroupBox children are handled, and
				' only Buttons placed directly inside them. Buttons sitting straight on GroupBox1
				' keep their width and text.
				If ctrl.GetType.Name = "GroupBox" Then
					ToolTip.SetToolTip(ctrl, ctrl.Text)
					ctrl.Text = ""
					Dim WHAT As GroupBox = CType(ctrl, GroupBox)
					For Each s As Control In WHAT.Controls
						If TypeOf s Is Button Then
							s.Width = 30
							Dim ToolTipText As String = s.Text
							ToolTip.SetToolTip(s, ToolTipText)
							s.Text = ""
						End If
					Next
				End If
			Next

		Else
			' These widths restore the expanded layout: 228 for the panel and 208 for each button,
			' against 50 and 30 when collapsed.
			GroupBox1.Width = 228
			Label5.Left = 192
			Label5.Text = "<<"
			GroupBox1.Text = ToolTip.GetToolTip(GroupBox1)
			ToolTip.SetToolTip(GroupBox1, "")
			For Each ctrl As Control In GroupBox1.Controls
				If ctrl.GetType.Name = "GroupBox" Then

					ctrl.Text = ToolTip.GetToolTip(ctrl)

					ToolTip.SetToolTip(ctrl, "")
					Dim WHAT As GroupBox = CType(ctrl, GroupBox)

					For Each s As Control In WHAT.Controls
						If TypeOf s Is Button Then
							s.Width = 208
							s.Text = ToolTip.GetToolTip(s)
							ToolTip.SetToolTip(s, "")

						End If
					Next
				End If

			Next
		End If
	End Sub

    Private Sub ToolStrip_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip.ItemClicked

    End Sub
End Class
