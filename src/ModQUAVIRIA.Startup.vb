' Starts the application: LOADPROGRAM reads appPath\quaviria.ini, checks for a PDF reader, records
' the local version and fetches the published one, then compares a key built from the machine and
' folder with the one stored in the ini. When the keys match it hands over to LOADSETTINGS;
' otherwise it opens the registration window with the computed key and ends there. LOADSETTINGS
' copies company, database path, rate, working-mode, account and backup settings into module
' variables. It tracks through [continue] and SELEKTNODE whether any required key is empty and
' which settings group that key belongs to. An empty required key opens the settings window; a
' known main database then has two columns ensured in its firme table before the company list is
' loaded.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Partial Module ModQUAVIRIA

    ''' <summary>
    ''' Start-up routine. It reads quaviria.ini from the program folder, detects the PDF reader,
    ''' writes the local version, fetches the published one, checks the machine key, loads database,
    ''' rate, working-mode and account settings into module variables, and opens the registration or
    ''' settings window when required data is missing.
    ''' </summary>
    Public Sub LOADPROGRAM()

        ' SELEKTNODE is reset to 0 on each start; LOADSETTINGS overwrites it with the group of the
        ' last required key it finds empty.
        SELEKTNODE = 0

        ' appPath anchors every path this module builds: the ini, version.txt, the dlls probing
        ' folder and the uputstva folder. LOADSETTINGS relies on it already being set.
        appPath = Application.StartupPath

        ' Adds appPath\dlls to the assembly probing path so that assemblies placed there can be
        ' resolved when they are first needed later in the run.
        AppDomain.CurrentDomain.AppendPrivatePath(appPath & "\dlls")

        Dim INI As IniFile = New IniFile(appPath & "\quaviria.ini")

        Dim ACROBAT_OBAVESTENJE As Integer

        ' The notice flag defaults to 1 (show) when the key is absent or empty; Val turns any
        ' non-numeric text into 0, which silences the notice.
        If INI.GetINISetting("ACROBAT", "ACROBAT_OBAVESTENJE") <> "" Then
            ACROBAT_OBAVESTENJE = Val(INI.GetINISetting("ACROBAT", "ACROBAT_OBAVESTENJE"))
        Else
            ACROBAT_OBAVESTENJE = 1
        End If


        ' ACROBAT_IMA records whether the reader executable is found under either Program Files
        ' folder, whatever the notice setting is.
        If FILEEXIST("C:\Program Files (x86)\Adobe\Acrobat Reader DC\Reader\AcroRd32.exe", "C:\Program Files (x86)\Adobe\Acrobat Reader DC\Reader") Or FILEEXIST("C:\Program Files\Adobe\Acrobat Reader DC\Reader\AcroRd32.exe", "C:\Program Files (x86)\Adobe\Acrobat Reader DC\Reader") Then
            ACROBAT_IMA = 1
        Else
            ACROBAT_IMA = 0
        End If

        ' The question is asked only while the notice flag is 1 and no reader is found. The answer
        ' is written back, so answering No stores 0 and later starts skip the message box, though
        ' ACROBAT_IMA is still detected above.
        If ACROBAT_OBAVESTENJE = 1 Then
            If FILEEXIST("C:\Program Files (x86)\Adobe\Acrobat Reader DC\Reader\AcroRd32.exe", "C:\Program Files (x86)\Adobe\Acrobat Reader DC\Reader") Or FILEEXIST("C:\Program Files\Adobe\Acrobat Reader DC\Reader\AcroRd32.exe", "C:\Program Files (x86)\Adobe\Acrobat Reader DC\Reader") Then
                ACROBAT_IMA = 1
            Else
                ACROBAT_IMA = 0
                Dim Answer As Integer
                Answer = MsgBox("Vi nemate intaliranog Acrobat Readera" & vbCrLf & "Ukoliko zelite da imate PDF prikaz dokumenata molimo da ga instalirate" & vbCrLf & vbCrLf & "Da li zelite da ubuduce prikazijem ovo obavjestenje ?", vbYesNo)

                If Answer = vbNo Then
                    INI.PutINISetting("ACROBAT", "ACROBAT_OBAVESTENJE", 0)
                Else
                    INI.PutINISetting("ACROBAT", "ACROBAT_OBAVESTENJE", 1)
                End If

            End If
        End If


        Dim mydate As Date
        mydate = DateTime.Now

        ' POSLOVNA_GODINA_TEKUCA holds the current calendar year as four digits taken from the
        ' system clock.
        POSLOVNA_GODINA_TEKUCA = Format(mydate, "yyyy")

        If INI.GetINISetting("PGM", "URLUpdate") <> "" Then
            URLUpdate = INI.GetINISetting("PGM", "URLUpdate")
        Else
            URLUpdate = "www.mitero.example/quaviria"
        End If
        ' The registration server's address, with its scheme.
        If INI.GetINISetting("PGM", "URLRegistracija") <> "" Then
            URLRegistracija = INI.GetINISetting("PGM", "URLRegistracija")
        Else
            URLRegistracija = "https://registracija.example"
        End If


        LOCAL_VERSION = Replace(Replace(My.Application.Info.Version.ToString, ".", ""), " ", "")

        ' File number 1 is opened for Output, which replaces version.txt, so after each start the
        ' file holds the running build's version.
        FileOpen(1, appPath & "\version.txt", OpenMode.Output)
        Print(1, LOCAL_VERSION)
        FileClose(1)

        ' Keeps calling DeleteUrlCacheEntry for the version page, processing window messages
        ' between calls, until it returns 0. This keeps the NetVerzija request that follows from
        ' being answered with a locally cached copy.
        Do : Application.DoEvents() : Loop Until 0 = modUpdate.DeleteUrlCacheEntry("http://" & URLUpdate & "/version.php")

        ' NET_VERSION receives whatever NetVerzija returns for the version page; nothing in this
        ' routine compares it with LOCAL_VERSION.
        NET_VERSION = modUpdate.NetVerzija("http://" & URLUpdate & "/version.php")

        FileClose(2)


        ' CStr(1 / 2) formats with the current culture, giving "0.5" or "0,5". The second
        ' character is therefore the decimal separator, "." or "," respectively.
        DECIMAL_SEPARATOR = Mid(CStr(1 / 2), 2, 1)

        ' The key joins the machine name and the program path, with underscores in place of
        ' backslashes and spaces. Machine PC1 running from C:\Program Files\Q gives
        ' PC1_C:_Program_Files_Q. Moving the program to another folder or computer therefore
        ' changes the key.
        COMPUTER_NAME = System.Environment.MachineName & "_" & Replace(appPath, "\", "_")
        COMPUTER_NAME = Replace(COMPUTER_NAME, " ", "_")

        ' Closes the settings window before the key check so it is not left open beside the
        ' registration window; LOADSETTINGS may open it again.
        frmPodesavanje1.Close()

        ' A key that differs from FIRMA/COMPUTER, including an empty value on a fresh ini, opens
        ' the registration window with the computed key prefilled and skips LOADSETTINGS. Only a
        ' matching key loads the settings.
        If INI.GetINISetting("FIRMA", "COMPUTER") <> COMPUTER_NAME Then
            frmREG.Show(frmMain)
            frmREG.TextBox4.Text = COMPUTER_NAME
        Else
            LOADSETTINGS()
        End If
    End Sub

    ''' <summary>
    ''' The part of the start-up routine behind the machine check: reads the company, database,
    ''' rate, working-mode and account settings from appPath\quaviria.ini, opens the settings window
    ''' when a required key is missing, and loads the company list.
    ''' </summary>
    Public Sub LOADSETTINGS()
        ' Reads the same ini as LOADPROGRAM. Required keys clear [continue] and set SELEKTNODE
        ' when empty, while optional keys are skipped when empty.
        Dim INI As IniFile = New IniFile(appPath & "\quaviria.ini")

            ' The company identity fields come straight from the FIRMA section; Program is fixed
            ' and SerialA is cleared on every call.
            JIB = INI.GetINISetting("FIRMA", "JIB")
            Program = "QUAVIRIA"
            Email = INI.GetINISetting("FIRMA", "EMAIL")
            Naziv = INI.GetINISetting("FIRMA", "NAZIV")
            SerialA = ""
            Telefon = INI.GetINISetting("FIRMA", "TELEFON")

            LICENSA = 50
            If LICENSA = 0 Then
                MsgBox("Vi koristite demo verziju." & vbCrLf &
                       "Molimo Vas da registrujete vas program !", vbInformation)

                frmREG.Show(frmMain)
                frmREG.TabControl1.SelectedIndex = 1

            End If

            ' [continue] stays 1 only if every required key below is non-empty; any empty one sets
            ' it to 0, and that opens the settings window at the end. An empty required key leaves
            ' its module variable unchanged.
            Dim [continue] As Integer
            [continue] = 1
            ' Database paths are group 0 for SELEKTNODE. Later assignments overwrite earlier ones,
            ' so the group left is that of the last empty required key in reading order: database
            ' paths 0, rates 1, working mode 3, accounts 2. For example, empty STOPA_PDV and
            ' KONTO_KUPCI keys leave SELEKTNODE at 2.
            If INI.GetINISetting("BAZE", "PATH_GLAVNA_BAZA") <> "" Then
                PATH_GLAVNA_BAZA = INI.GetINISetting("BAZE", "PATH_GLAVNA_BAZA")
            Else
                [continue] = 0
                SELEKTNODE = 0
            End If
            If INI.GetINISetting("BAZE", "SERVER_PUTANJA") <> "" Then
                SERVER_PUTANJA = INI.GetINISetting("BAZE", "SERVER_PUTANJA")
            Else
                [continue] = 0
                SELEKTNODE = 0
            End If
            If INI.GetINISetting("BAZE", "FASCIKA_TMP") <> "" Then
                FASCIKA_TMP = INI.GetINISetting("BAZE", "FASCIKA_TMP")
            Else
                [continue] = 0
                SELEKTNODE = 0
            End If
            If INI.GetINISetting("BAZE", "DIR_TEMPLATE_BAZA") <> "" Then
                DIR_TEMPLATE_BAZA = INI.GetINISetting("BAZE", "DIR_TEMPLATE_BAZA")
            Else
                [continue] = 0
                SELEKTNODE = 0
            End If
            If INI.GetINISetting("BAZE", "DIR_DATA_FOLDER") <> "" Then
                DIR_DATA_FOLDER = INI.GetINISetting("BAZE", "DIR_DATA_FOLDER")
            Else
                [continue] = 0
                SELEKTNODE = 0
            End If
            ' DIR_ePDV_FOLDER is optional: an empty key keeps whatever value the variable already
            ' held.
            If INI.GetINISetting("BAZE", "DIR_ePDV_FOLDER") <> "" Then
                DIR_ePDV_FOLDER = INI.GetINISetting("BAZE", "DIR_ePDV_FOLDER")
            End If
            ' Unlike the other optional keys, KONTNIPLAN_BAZA and PARTNERI_BAZA are reset to an
            ' empty string when their keys are empty, so a value from an earlier call does not
            ' carry over.
            If INI.GetINISetting("BAZE", "KONTNIPLAN_BAZA") <> "" Then
                KONTNIPLAN_BAZA = INI.GetINISetting("BAZE", "KONTNIPLAN_BAZA")
            Else
                KONTNIPLAN_BAZA = ""
            End If
            If INI.GetINISetting("BAZE", "PARTNERI_BAZA") <> "" Then
                PARTNERI_BAZA = INI.GetINISetting("BAZE", "PARTNERI_BAZA")
            Else
                PARTNERI_BAZA = ""
            End If

            ' The rate keys in STOPE are all required and belong to group 1.
            If INI.GetINISetting("STOPE", "KURSEUR") <> "" Then
                KursEUR = INI.GetINISetting("STOPE", "KURSEUR")
            Else
                [continue] = 0
                SELEKTNODE = 1
            End If
            If INI.GetINISetting("STOPE", "STOPA_PDV") <> "" Then
                STOPA_PDV = INI.GetINISetting("STOPE", "STOPA_PDV")
            Else
                [continue] = 0
                SELEKTNODE = 1
            End If

            If INI.GetINISetting("STOPE", "PR_STOPA_PDV") <> "" Then
                PR_STOPA_PDV = INI.GetINISetting("STOPE", "PR_STOPA_PDV")
            Else
                [continue] = 0
                SELEKTNODE = 1
            End If

            If INI.GetINISetting("STOPE", "STOPA_PAUSAL") <> "" Then
                STOPA_PAUSAL = INI.GetINISetting("STOPE", "STOPA_PAUSAL")
            Else
                [continue] = 0
                SELEKTNODE = 1
            End If

            ' NACINRADA mixes required keys, which set group 3, with optional ones that keep their
            ' previous values when empty.
            If INI.GetINISetting("NACINRADA", "IZNOSI_KALK") <> "" Then
                IZNOSI_KALK = INI.GetINISetting("NACINRADA", "IZNOSI_KALK")
            Else
                [continue] = 0
                SELEKTNODE = 3
            End If
            If INI.GetINISetting("NACINRADA", "TRI_KOMBA") <> "" Then
                TRI_KOMBA = INI.GetINISetting("NACINRADA", "TRI_KOMBA")
            Else
                [continue] = 0
                SELEKTNODE = 3
            End If
            If INI.GetINISetting("NACINRADA", "ACROBAT_PREGLED") <> "" Then
                ACROBAT_PREGLED = INI.GetINISetting("NACINRADA", "ACROBAT_PREGLED")
            Else
                [continue] = 0
                SELEKTNODE = 3
            End If
            If INI.GetINISetting("NACINRADA", "ACROBAT_KARTICE") <> "" Then
                ACROBAT_KARTICE = INI.GetINISetting("NACINRADA", "ACROBAT_KARTICE")
            End If
            If INI.GetINISetting("NACINRADA", "PROGRAM_VISEPUTA") <> "" Then
                PROGRAM_VISEPUTA = INI.GetINISetting("NACINRADA", "PROGRAM_VISEPUTA")
            End If

            If INI.GetINISetting("NACINRADA", "ZAJEDNICKAKNJIZENJA") <> "" Then
                ZAJEDNICKAKNJIZENJA = INI.GetINISetting("NACINRADA", "ZAJEDNICKAKNJIZENJA")
            End If

            ' ORAZAC_KNJ_UPRE_NAL, both GASENJE_PROZORA keys and SEMA_MDI are required, even
            ' though optional keys surround them.
            If INI.GetINISetting("NACINRADA", "ORAZAC_KNJ_UPRE_NAL") <> "" Then
                ORAZAC_KNJ_UPRE_NAL = INI.GetINISetting("NACINRADA", "ORAZAC_KNJ_UPRE_NAL")
            Else
                [continue] = 0
                SELEKTNODE = 3
            End If
            If INI.GetINISetting("NACINRADA", "GASENJE_PROZORA_KARTICE") <> "" Then
                GASENJE_PROZORA_KARTICE = INI.GetINISetting("NACINRADA", "GASENJE_PROZORA_KARTICE")
            Else
                [continue] = 0
                SELEKTNODE = 3
            End If
            If INI.GetINISetting("NACINRADA", "GASENJE_PROZORA_BILANSA") <> "" Then
                GASENJE_PROZORA_BILANSA = INI.GetINISetting("NACINRADA", "GASENJE_PROZORA_BILANSA")
            Else
                [continue] = 0
                SELEKTNODE = 3
            End If
            If INI.GetINISetting("NACINRADA", "SEMA_MDI") <> "" Then
                SEMA_MDI = INI.GetINISetting("NACINRADA", "SEMA_MDI")
            Else
                [continue] = 0
                SELEKTNODE = 3
            End If
            If INI.GetINISetting("NACINRADA", "NACIN_UNOSENJA_DATUMA") <> "" Then
                NACIN_UNOSENJA_DATUMA = INI.GetINISetting("NACINRADA", "NACIN_UNOSENJA_DATUMA")
            End If
            If INI.GetINISetting("NACINRADA", "FAKTURE_UVOZPOSEBNO") <> "" Then
                FAKTURE_UVOZPOSEBNO = INI.GetINISetting("NACINRADA", "FAKTURE_UVOZPOSEBNO")
            End If

            If INI.GetINISetting("NACINRADA", "INTF_UVOZPOSEBNO") <> "" Then
                INTF_UVOZPOSEBNO = INI.GetINISetting("NACINRADA", "INTF_UVOZPOSEBNO")
            End If

            If INI.GetINISetting("NACINRADA", "TRSLIJEVE") <> "" Then
                TRSLIJEVE = INI.GetINISetting("NACINRADA", "TRSLIJEVE")
            End If

            If INI.GetINISetting("NACINRADA", "POMOC_TIPDOK") <> "" Then
                POMOC_TIPDOK = INI.GetINISetting("NACINRADA", "POMOC_TIPDOK")
            End If

            If INI.GetINISetting("NACINRADA", "POMOC_TIPDOK_UINO") <> "" Then
                POMOC_TIPDOK_UINO = INI.GetINISetting("NACINRADA", "POMOC_TIPDOK_UINO")
            End If

            If INI.GetINISetting("NACINRADA", "STAVKA_PROZOR") <> "" Then
                STAVKA_PROZOR = INI.GetINISetting("NACINRADA", "STAVKA_PROZOR")
            End If

            If INI.GetINISetting("NACINRADA", "POMOC_KONTO") <> "" Then
                POMOC_KONTO = INI.GetINISetting("NACINRADA", "POMOC_KONTO")
            End If

            If INI.GetINISetting("NACINRADA", "PREDLOG_OPISA") <> "" Then
                PREDLOG_OPISA = INI.GetINISetting("NACINRADA", "PREDLOG_OPISA")
            End If

            If INI.GetINISetting("NACINRADA", "OTVARANJE_KOMBA") <> "" Then
                OTVARANJE_KOMBA = INI.GetINISetting("NACINRADA", "OTVARANJE_KOMBA")
            End If

            If INI.GetINISetting("NACINRADA", "PARTNERI_ZAJEDNICKI") <> "" Then
                PARTNERI_ZAJEDNICKI = INI.GetINISetting("NACINRADA", "PARTNERI_ZAJEDNICKI")
            End If
            If INI.GetINISetting("NACINRADA", "KONTNIPLAN_ZAJEDNICKI") <> "" Then
                KONTNIPLAN_ZAJEDNICKI = INI.GetINISetting("NACINRADA", "KONTNIPLAN_ZAJEDNICKI")
            End If

            If INI.GetINISetting("NACINRADA", "RUCNO_SVE_KOLONE") <> "" Then
                RUCNO_SVE_KOLONE = INI.GetINISetting("NACINRADA", "RUCNO_SVE_KOLONE")
            End If
            If INI.GetINISetting("NACINRADA", "SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA") <> "" Then
                SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA = INI.GetINISetting("NACINRADA", "SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA")
            End If

            If INI.GetINISetting("NACINRADA", "OZNAKA_GRUPE") <> "" Then
                OZNAKA_GRUPE = INI.GetINISetting("NACINRADA", "OZNAKA_GRUPE")
            End If
            If INI.GetINISetting("NACINRADA", "KONTIRANJE") <> "" Then
                KONTIRANJE = INI.GetINISetting("NACINRADA", "KONTIRANJE")
            End If
            If INI.GetINISetting("NACINRADA", "SAKRITI_PARTNERE") <> "" Then
                SAKRITI_PARTNERE = INI.GetINISetting("NACINRADA", "SAKRITI_PARTNERE")
            End If
            If INI.GetINISetting("NACINRADA", "OTVORI_NALOG") <> "" Then
                OTVORI_NALOG = INI.GetINISetting("NACINRADA", "OTVORI_NALOG")
            End If
            If INI.GetINISetting("NACINRADA", "POSTAVI_NA_PRETODNU_PG") <> "" Then
                POSTAVI_NA_PRETODNU_PG = INI.GetINISetting("NACINRADA", "POSTAVI_NA_PRETODNU_PG")
            End If
            If INI.GetINISetting("NACINRADA", "INPORT_RMK") <> "" Then
                INPORT_RMK = INI.GetINISetting("NACINRADA", "INPORT_RMK")
            End If
            ' The IOS and BACKUP keys are optional and keep their previous values when empty.
            If INI.GetINISetting("IOS", "A4") <> "" Then
                IOSA4 = INI.GetINISetting("IOS", "A4")
            End If

            If INI.GetINISetting("BACKUP", "BACKUP_DIR") <> "" Then
                BACKUP_DIR = INI.GetINISetting("BACKUP", "BACKUP_DIR")
            End If
            If INI.GetINISetting("BACKUP", "BACKUP_PODSJETNIK") <> "" Then
                BACKUP_PODSJETNIK = INI.GetINISetting("BACKUP", "BACKUP_PODSJETNIK")
            End If


            ' KONTO_PDV_IZLAZNI_ANALITIKA is read from NACINRADA rather than KONTA and is
            ' optional.
            If INI.GetINISetting("NACINRADA", "KONTO_PDV_IZLAZNI_ANALITIKA") <> "" Then
                KONTO_PDV_IZLAZNI_ANALITIKA = INI.GetINISetting("NACINRADA", "KONTO_PDV_IZLAZNI_ANALITIKA")
            End If

            If INI.GetINISetting("BACKUP", "BACKUP_BRISI_PRETHODNO") <> "" Then
                BACKUP_BRISI_PRETHODNO = INI.GetINISetting("BACKUP", "BACKUP_BRISI_PRETHODNO")
            End If

            '''''''''''''''''''''''''''''''''' KONTA '''''''''''''''''''''''
            If INI.GetINISetting("KONTA", "KONTO_BLAGAJNA") <> "" Then
                ' Account keys are required and belong to group 2. KONTA is the last group read,
                ' so any empty key here makes SELEKTNODE 2, whatever was missing earlier.
                KONTO_BLAGAJNA = INI.GetINISetting("KONTA", "KONTO_BLAGAJNA")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_BLAGAJNA_SV") <> "" Then
                KONTO_BLAGAJNA_SV = INI.GetINISetting("KONTA", "KONTO_BLAGAJNA_SV")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_PRELAZNI") <> "" Then
                KONTO_PRELAZNI = INI.GetINISetting("KONTA", "KONTO_PRELAZNI")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_PRELAZNI_SV") <> "" Then
                KONTO_PRELAZNI_SV = INI.GetINISetting("KONTA", "KONTO_PRELAZNI_SV")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_DOBAVLJACI") <> "" Then
                KONTO_DOBAVLJACI = INI.GetINISetting("KONTA", "KONTO_DOBAVLJACI")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_DOBAVLJACI_FBIH") <> "" Then
                KONTO_DOBAVLJACI_FBIH = INI.GetINISetting("KONTA", "KONTO_DOBAVLJACI_FBIH")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_DOBAVLJACI_BD") <> "" Then
                KONTO_DOBAVLJACI_BD = INI.GetINISetting("KONTA", "KONTO_DOBAVLJACI_BD")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_DOBAVLJACI_UVOZ") <> "" Then
                KONTO_DOBAVLJACI_UVOZ = INI.GetINISetting("KONTA", "KONTO_DOBAVLJACI_UVOZ")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If

            If INI.GetINISetting("KONTA", "KONTO_KUPCI") <> "" Then
                KONTO_KUPCI = INI.GetINISetting("KONTA", "KONTO_KUPCI")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_KUPCI_FBIH") <> "" Then
                KONTO_KUPCI_FBIH = INI.GetINISetting("KONTA", "KONTO_KUPCI_FBIH")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_KUPCI_BD") <> "" Then
                KONTO_KUPCI_BD = INI.GetINISetting("KONTA", "KONTO_KUPCI_BD")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_KUPCI_IZVOZ") <> "" Then
                KONTO_KUPCI_IZVOZ = INI.GetINISetting("KONTA", "KONTO_KUPCI_IZVOZ")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_PDV_ULAZNI") <> "" Then
                KONTO_PDV_ULAZNI = INI.GetINISetting("KONTA", "KONTO_PDV_ULAZNI")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If
            If INI.GetINISetting("KONTA", "KONTO_PDV_IZLAZNI") <> "" Then
                KONTO_PDV_IZLAZNI = INI.GetINISetting("KONTA", "KONTO_PDV_IZLAZNI")
            Else
                [continue] = 0
                SELEKTNODE = 2
            End If

            ' The GOT and FLICA output accounts are optional and do not affect [continue] or
            ' SELEKTNODE.
            If INI.GetINISetting("KONTA", "KONTO_PDV_IZLAZNI_GOT") <> "" Then
                KONTO_PDV_IZLAZNI_GOT = INI.GetINISetting("KONTA", "KONTO_PDV_IZLAZNI_GOT")
            End If
            If INI.GetINISetting("KONTA", "KONTO_PDV_IZLAZNI_FLICA") <> "" Then
                KONTO_PDV_IZLAZNI_FLICA = INI.GetINISetting("KONTA", "KONTO_PDV_IZLAZNI_FLICA")
            End If


            ' PUTANJA_EPDV comes from the PGM section and is optional.
            If INI.GetINISetting("PGM", "PUTANJA_EPDV") <> "" Then
                PUTANJA_EPDV = INI.GetINISetting("PGM", "PUTANJA_EPDV")
            End If

            ' The settings window, owned by frmMain, is shown once after every key has been read
            ' rather than at the first empty key. Loading continues below either way.
            If [continue] = 0 Then
                frmPodesavanje1.Show(frmMain)
            End If

            ' VB string comparison treats Nothing as equal to "", so this block runs only once a
            ' main database path has been set, even if other required keys were empty. The
            ' webslanje and datumpocetka columns are added to firme when absent, so a database
            ' lacking them gains them before DodajFirme runs.
            If PATH_GLAVNA_BAZA <> "" Then
                If Not FieldExists("webslanje", "firme", PATH_GLAVNA_BAZA) Then
                    AddFieldToTableInt("firme", "webslanje", 6, PATH_GLAVNA_BAZA, 0, 0)
                End If
                If Not FieldExists("datumpocetka", "firme", PATH_GLAVNA_BAZA) Then
                    AddFieldToTableStr("firme", "datumpocetka", 10, PATH_GLAVNA_BAZA, 0, "")
                End If

                DodajFirme()
            End If
            ' Creates the uputstva folder under appPath when it is missing; CreateDirectory also
            ' creates any missing parent folders.
            If Not Directory.Exists(appPath & "\uputstva") Then
                Directory.CreateDirectory(appPath & "\uputstva")
            End If

    End Sub
End Module
