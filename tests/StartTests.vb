''' <summary>
''' The start: the licence check, the settings behind it, the settings window, login, password
''' change, the profile-string rules every setting rests on, and a manual from the update site.
''' </summary>
Public Class StartTests
    ' The program's default form instances, which are kept per thread: read on the UI thread.
    Private Shared Function NewFolder() As String
        ' A GUID in the "N" format gives every call its own folder under the temp directory, so
        ' tests never read each other's files; nothing here deletes it.
        Dim f = IO.Path.Combine(IO.Path.GetTempPath(), "quaviria-start-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(f)
        Return f
    End Function

    ' The program's shipped files, built next to the tests.
    Private Shared ReadOnly Shipped As String = AppDomain.CurrentDomain.BaseDirectory

    ' A data folder with the shipped quaviria.mdb, holding user ana / tajna added through Alati › Dodaj korisnika.
    Private Shared Function FolderWithUser() As String
        Dim f = NewFolder()
        IO.File.Copy(IO.Path.Combine(Shipped, "quaviria.mdb"), IO.Path.Combine(f, "quaviria.mdb"))
        ' appPath must point at the copied quaviria.mdb before frmDodajKorisnika is created, so
        ' the form stores the new user in this copy and not in another data folder. Callers run
        ' this inside Ui.Run.
        appPath = f
        Dim d = New frmDodajKorisnika
        d.Show()
        d.TextBox1.Text = "Ana Anić" : d.TextBox2.Text = "ana" : d.TextBox3.Text = "tajna" : d.ComboBox1.SelectedIndex = 0
        d.Button1.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub StartStopsAtTheLicenceCheckWithTheRegistrationWindowShowingTheKey()
        InProgramFolder(Sub()
                            ' These globals are cleared first, so the asserts below show that the
                            ' check stopped the start before the settings were loaded, not that an
                            ' earlier test left them empty.
                            PATH_GLAVNA_BAZA = "" : KONTO_KUPCI = "" : PROGRAM_VISEPUTA = 0
                            Dim main As frmMain = Forms.frmMain
                            main.Show()
                            ' DoEvents lets Load run, along with the windows it opens, before
                            ' frmREG is inspected.
                            Application.DoEvents()
                            Dim reg As frmREG = Forms.frmREG
                            Assert.True(reg.Visible)
                            Assert.Equal(COMPUTER_NAME, reg.TextBox4.Text)
                            Assert.Contains(Environment.MachineName, reg.TextBox4.Text)
                            ' Nothing behind the check was loaded, and the waiting window is gone.
                            Assert.Equal("", PATH_GLAVNA_BAZA)
                            Assert.Equal("", KONTO_KUPCI)
                            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmCekanje)
                        End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowAsksOnceAndCloses()
        InProgramFolder(Sub()
                            Dim main As frmMain = Forms.frmMain
                            main.Show()
                            Application.DoEvents()
                            ' The value is zeroed only after Load has run, so Load cannot
                            ' overwrite it before Close.
                            BACKUP_PODSJETNIK = 0
                            main.Close()
                            ' Ui.Seen collects the messages shown, so a count of exactly one
                            ' proves that closing asks the leave question once.
                            Assert.Equal(1, Ui.Seen.Where(Function(s) s.Contains("napustite program")).Count())
                            Assert.False(main.Visible)
                        End Sub)
    End Sub

    <Fact>
    Public Sub SettingsPartLoadsACompleteIniAndAsksForAMissingKey()
        Ui.Run(Sub()
                   ' NewData writes KONTO_KUPCI=2010 and a template path built with Path.Combine,
                   ' which uses "/" here, into the ini and runs LOADSETTINGS. That is why both
                   ' values are already set.
                   Dim folder = TestData.NewData()
                   Assert.Equal("2010", KONTO_KUPCI)
                   Assert.Equal(folder & "/DATA/Template", DIR_TEMPLATE_BAZA)
                   Dim main As frmMain = Forms.frmMain
                   ' Company items read "JIB - name", for example "4400000000001 - Test d.o.o.".
                   Assert.Contains(TestData.FirmaJib & " - " & TestData.FirmaNaziv, main.ComboBox2.Items.Cast(Of Object).Select(Function(i) i.ToString()))
                   Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is frmPodesavanje1)
                   ' Writing Nothing as the value deletes the key, as
                   ' ProfileStringsFollowWindowsRules checks. With STOPA_PDV gone, LOADSETTINGS
                   ' must open the settings window at the Stope group.
                   Call New IniFile(folder & "\quaviria.ini").PutINISetting("STOPE", "STOPA_PDV", Nothing)
                   LOADSETTINGS()
                   Dim p As frmPodesavanje1 = Forms.frmPodesavanje1
                   Assert.True(p.Visible)
                   Assert.Equal("Stope", p.TreeView1.SelectedNode.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationIsRefusedAndTheMachineKeyStaysUnwritten()
        Dim folder = NewFolder()
        Dim port = StartServer(NewFolder())
        Ui.Run(Sub()
                   ' COMPUTER_NAME is set to a known key so the test can check that the refusal
                   ' leaves FIRMA/COMPUTER unwritten while JIB is still saved.
                   appPath = folder : URLRegistracija = "http://127.0.0.1:" & port : COMPUTER_NAME = "racunar_kljuc"
                   Dim reg As frmREG = Forms.frmREG
                   reg.Show()
                   reg.TextBox1.Text = "Firma d.o.o." : reg.TextBox2.Text = "4200000000001" : reg.TextBox3.Text = "firma@example.org"
                   reg.Button2.PerformClick()
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("nije odobrena"))
               End Sub)
        ' The ini is read only after Ui.Run returns, once the form has finished writing.
        Dim ini As New IniFile(folder & "\quaviria.ini")
        Assert.Equal("4200000000001", ini.GetINISetting("FIRMA", "JIB"))
        Assert.Equal("", ini.GetINISetting("FIRMA", "COMPUTER"))
    End Sub

    <Fact>
    Public Sub SettingsWindowOpensAtItsGroupAndWritesTheKeys()
        Dim folder = NewFolder()
        InProgramFolder(Sub()
                            ' SELEKTNODE chooses the tree node the window opens at; with 2 that is
                            ' "Konta".
                            appPath = folder : SELEKTNODE = 2
                            Dim f As frmPodesavanje1 = Forms.frmPodesavanje1
                            f.Show()
                            Assert.Equal("Konta", f.TreeView1.SelectedNode.Text)
                            Assert.True(f.Controls.Find("KONTO_KUPCI", True)(0).Visible)
                            f.Controls.Find("KONTO_KUPCI", True)(0).Text = "2110"
                            ' The surrounding spaces are expected to be trimmed on save, so " 17 "
                            ' is stored as "17".
                            f.Controls.Find("STOPA_PDV", True)(0).Text = " 17 "
                            f.Button1.PerformClick()
                        End Sub)
        Dim ini As New IniFile(folder & "\quaviria.ini")
        Assert.Equal("2110", ini.GetINISetting("KONTA", "KONTO_KUPCI"))
        Assert.Equal("17", ini.GetINISetting("STOPE", "STOPA_PDV"))
        ' The folder had no ini, and the save writes the filled keys. KONTO_BLAGAJNA, never
        ' filled, must not appear in the file at all.
        Assert.DoesNotContain("KONTO_BLAGAJNA", IO.File.ReadAllText(folder & "\quaviria.ini"))
    End Sub

    <Fact>
    Public Sub LoginAcceptsAStoredUserAndRefusesAWrongPassword()
        Ui.Run(Sub()
                   FolderWithUser()
                   Prijavljen = ""
                   Dim w As frmWelcome = Forms.frmWelcome
                   w.Show()
                   ' "Tajna" differs from the stored "tajna" only in case, so the login compares
                   ' passwords case-sensitively and Prijavljen stays "".
                   w.TextBox1.Text = "ana" : w.TextBox2.Text = "Tajna"
                   w.Button1.PerformClick()
                   Assert.Equal("", Prijavljen)
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("Pogrešno"))
                   w.TextBox2.Text = "tajna"
                   w.Button1.PerformClick()
                   Assert.Equal("ana", Prijavljen)
               End Sub)
    End Sub

    <Fact>
    Public Sub PasswordChangeNeedsTheOldPasswordAndStoresTheNewOne()
        Ui.Run(Sub()
                   FolderWithUser()
                   Prijavljen = "ana"
                   Dim main As frmMain = Forms.frmMain
                   ' The menu opens frmPromjenaLozinke with the logged-in user, taken from
                   ' Prijavljen, already filled in.
                   main.PromijeniSifruToolStripMenuItem.PerformClick()
                   Dim p As frmPromjenaLozinke = Forms.frmPromjenaLozinke
                   Assert.Equal("ana", p.TextBox1.Text)
                   p.TextBox2.Text = "kriva" : p.TextBox3.Text = "nova" : p.TextBox4.Text = "nova"
                   p.Button1.PerformClick()
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("stara lozinka"))
                   p.TextBox2.Text = "tajna"
                   ' With the right old password the change is stored. A fresh login with "nova"
                   ' below proves it reached the database.
                   p.Button1.PerformClick()
                   Prijavljen = ""
                   Dim w As frmWelcome = Forms.frmWelcome
                   w.Show()
                   w.TextBox1.Text = "ana" : w.TextBox2.Text = "nova"
                   w.Button1.PerformClick()
                   Assert.Equal("ana", Prijavljen)
               End Sub)
    End Sub

    <Fact>
    Public Sub ProfileStringsFollowWindowsRules()
        Dim path = NewFolder() & "\quaviria.ini"
        Dim ini As New IniFile(path)
        ' A file that does not exist yet reads as "", and only the write below creates it.
        Assert.Equal("", ini.GetINISetting("PGM", "URLUpdate"))
        ini.PutINISetting("Baze", "Putanja", "c:\data")
        Assert.True(IO.File.Exists(path))
        ' Section and key names match without regard to case or surrounding spaces, so " BAZE "
        ' and "putanja " find [Baze] Putanja.
        Assert.Equal("c:\data", ini.GetINISetting(" BAZE ", "putanja "))
        ' The key is padded with spaces and the value quoted; reading strips both, giving a b.
        IO.File.AppendAllText(path, "[Druga]" & vbCrLf & "  Kljuc  =  ""a b""  " & vbCrLf)
        Assert.Equal("a b", ini.GetINISetting("druga", "KLJUC"))
        ini.PutINISetting("BAZE", "PUTANJA", New String("x"c, 300))
        ' Values are cut to 254 characters, so the 300 x's come back as 254.
        Assert.Equal(New String("x"c, 254), ini.GetINISetting("Baze", "Putanja"))
        ini.PutINISetting("baze", "putanja", Nothing)
        Assert.Equal("", ini.GetINISetting("Baze", "Putanja"))
        ' A Nothing key removes the whole section. [Baze] keeps the case it was first written in,
        ' even after writes as BAZE and baze.
        ini.PutINISetting("DRUGA", Nothing, Nothing)
        Assert.Equal("", ini.GetINISetting("Druga", "Kljuc"))
        Assert.DoesNotContain("Druga", IO.File.ReadAllText(path))
        Assert.Contains("[Baze]", IO.File.ReadAllText(path))
    End Sub

    <Fact>
    Public Sub HelpManualDownloadsFromTheUpdateSiteAndOpensInTheViewer()
        Dim site = NewFolder()
        IO.Directory.CreateDirectory(site & "/uputstva")
        IO.File.WriteAllText(site & "/uputstva/podesavanje.pdf", "%PDF-1.4 uputstvo")
        Dim port = StartServer(site)
        ' xdg-open as the desktop's viewer: it notes the document it is given.
        Dim viewer = NewFolder()
        ' This script stands in for the viewer: it writes the path it is given into the file
        ' "opened".
        IO.File.WriteAllText(viewer & "/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > " & viewer & "/opened" & vbLf)
        Process.Start("chmod", "+x " & viewer & "/xdg-open").WaitForExit()
        ' Putting the folder first on PATH makes this xdg-open the one that is found.
        Environment.SetEnvironmentVariable("PATH", viewer & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim app = NewFolder()
        IO.Directory.CreateDirectory(app & "/uputstva")
        Ui.Run(Sub()
                   ' URLUpdate holds host and port without a scheme.
                   appPath = app : URLUpdate = "127.0.0.1:" & port
                   Dim main As frmMain = Forms.frmMain
                   main.PodesavanjeProgramaIUnosenjeFirmiToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal("%PDF-1.4 uputstvo", IO.File.ReadAllText(app & "/uputstva/podesavanje.pdf"))
        ' The viewer runs as a separate process, so the test waits up to 50 × 100 ms = 5 s for its
        ' file.
        For i = 1 To 50
            If IO.File.Exists(viewer & "/opened") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Trim removes the newline that echo adds.
        Assert.Equal(app & "/uputstva/podesavanje.pdf", IO.File.ReadAllText(viewer & "/opened").Trim())
    End Sub
End Class
