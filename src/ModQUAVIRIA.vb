' Keeps the program's shared state as Public fields of one module, so forms and routines can read
' and write a single copy without passing it around. None of the fields is given an initial value
' here. Each therefore starts at its Visual Basic default until other code assigns it: 0 for
' numeric types, Nothing for String, False for Boolean, and midnight on 1 January of year 1 for
' Date. The only method is a private pass-through to the shell's known-folder lookup, and it can
' be called only from within this module.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module ModQUAVIRIA
    Public UVOZ_UTOKU As Integer
    ''' <summary>
    ''' Returns an HRESULT, where 0 means success. The Guid is marshalled as a pointer to the folder
    ''' ID. pszPath receives a shell-allocated Unicode string that the caller must read with
    ''' Marshal.PtrToStringUni and then release with Marshal.FreeCoTaskMem. Passing IntPtr.Zero for
    ''' hToken means the current user. Being Private, it is callable only from code in ModQUAVIRIA.
    ''' </summary>
    Private Function SHGetKnownFolderPath(ByVal rfid As Guid, ByVal dwFlags As UInteger, ByVal hToken As IntPtr, ByRef pszPath As IntPtr) As Integer
        ' Forwards the four arguments unchanged and hands back the raw HRESULT, so a failure
        ' raises no exception here. The caller has to test for a nonzero result before it reads or
        ' frees pszPath.
        Return WinApi.Shell32.SHGetKnownFolderPath(rfid, dwFlags, hToken, pszPath)
    End Function
    ''' <summary>
    ''' Integer fields like these read as 0 until something assigns them, so a check such as
    ''' PJ_UDALJENA = 1 is False on a fresh start.
    ''' </summary>
    Public PJ_UDALJENA As Integer
    Public PJIZMAIN As Integer
    ''' <summary>
    ''' These String fields are Nothing until assigned. Joining Nothing with &amp; gives empty text,
    ''' but calling a member such as .Length or .Trim on it throws NullReferenceException.
    ''' </summary>
    Public FTPRemotePath As String
    Public FTPRemoteDir As String
    Public FTPRemoteFileExtensions As String
    Public FTPUser As String
    Public FTPPassword As String
    Public FTPLocalPath As String
    Public FasciklaPreuzimanja As String
    ''' <summary>
    ''' These are independent Integers, so setting one has no effect on the other.
    ''' </summary>
    Public BLAGAJNA_DONOS_DA As Integer
    Public BLAGAJNA_DONOS_FIK As Integer
    Public Zakup As Integer
    ' ZA INPORT PODESENJE KONJKATA IZ AFIK'a
    Public INPORT_KONTO_USLUGE_PL As String
    Public INPORT_KONTO_USLUGE_FL As String
    Public INPORT_KONTO_ZAKUP As String
    Public INPORT_KONTO_USLUGE_IZVOZ As String

    ''' <summary>
    ''' Repeats the four names above with a _FBIH suffix, and the _BD and _INO groups below follow
    ''' the same pattern, giving 16 separate strings. They are not grouped in an array or structure,
    ''' so the reading code must pick the right suffix itself. Filling one group leaves the others
    ''' Nothing.
    ''' </summary>
    Public INPORT_KONTO_USLUGE_PL_FBIH As String
    Public INPORT_KONTO_USLUGE_FL_FBIH As String
    Public INPORT_KONTO_ZAKUP_FBIH As String
    Public INPORT_KONTO_USLUGE_IZVOZ_FBIH As String


    Public INPORT_KONTO_USLUGE_PL_BD As String
    Public INPORT_KONTO_USLUGE_FL_BD As String
    Public INPORT_KONTO_ZAKUP_BD As String
    Public INPORT_KONTO_USLUGE_IZVOZ_BD As String

    Public INPORT_KONTO_USLUGE_PL_INO As String
    Public INPORT_KONTO_USLUGE_FL_INO As String
    Public INPORT_KONTO_ZAKUP_INO As String
    Public INPORT_KONTO_USLUGE_IZVOZ_INO As String

    'UVODJENJE POSEBNOG PLANA AFIK-A
    Public INPORT_KONTO_SKLR_VP As String
    Public INPORT_KONTO_UKPDV_VP As String
    Public INPORT_KONTO_RUC_VP As String
    Public INPORT_KONTO_TROSKOVI_VP As String
    Public INPORT_KONTO_PRIHODI_VP As String
    Public INPORT_KONTO_SKLR_MP As String
    Public INPORT_KONTO_UKPDV_MP As String
    Public INPORT_KONTO_RUC_MP As String
    Public INPORT_KONTO_TROSKOVI_MP As String
    Public INPORT_KONTO_PRIHODI_MP As String

    ''' <summary>
    ''' Repeats the ten VP and MP names above with _FBIH, and the _BD and _INO sets follow, giving
    ''' 40 strings in this block. Each is its own field, so a value placed in one set is never
    ''' copied to another.
    ''' </summary>
    Public INPORT_KONTO_SKLR_VP_FBIH As String
    Public INPORT_KONTO_UKPDV_VP_FBIH As String
    Public INPORT_KONTO_RUC_VP_FBIH As String
    Public INPORT_KONTO_TROSKOVI_VP_FBIH As String
    Public INPORT_KONTO_PRIHODI_VP_FBIH As String
    Public INPORT_KONTO_SKLR_MP_FBIH As String
    Public INPORT_KONTO_UKPDV_MP_FBIH As String
    Public INPORT_KONTO_RUC_MP_FBIH As String
    Public INPORT_KONTO_TROSKOVI_MP_FBIH As String
    Public INPORT_KONTO_PRIHODI_MP_FBIH As String

    Public INPORT_KONTO_SKLR_VP_BD As String
    Public INPORT_KONTO_UKPDV_VP_BD As String
    Public INPORT_KONTO_RUC_VP_BD As String
    Public INPORT_KONTO_TROSKOVI_VP_BD As String
    Public INPORT_KONTO_PRIHODI_VP_BD As String
    Public INPORT_KONTO_SKLR_MP_BD As String
    Public INPORT_KONTO_UKPDV_MP_BD As String
    Public INPORT_KONTO_RUC_MP_BD As String
    Public INPORT_KONTO_TROSKOVI_MP_BD As String
    Public INPORT_KONTO_PRIHODI_MP_BD As String

    Public INPORT_KONTO_SKLR_VP_INO As String
    Public INPORT_KONTO_UKPDV_VP_INO As String
    Public INPORT_KONTO_RUC_VP_INO As String
    Public INPORT_KONTO_TROSKOVI_VP_INO As String
    Public INPORT_KONTO_PRIHODI_VP_INO As String
    Public INPORT_KONTO_SKLR_MP_INO As String
    Public INPORT_KONTO_UKPDV_MP_INO As String
    Public INPORT_KONTO_RUC_MP_INO As String
    Public INPORT_KONTO_TROSKOVI_MP_INO As String
    Public INPORT_KONTO_PRIHODI_MP_INO As String

    Public NALOG_AFIK As Integer
    Public GODINA_ZAKLJUCANA As Integer
    Public NivoKorisnika As Integer
    Public Prijavljen As String
    Public KONTO_PDV_IZLAZNI_ANALITIKA As Integer
    Public FAKTURE_UVOZPOSEBNO As Integer
    Public INTF_UVOZPOSEBNO As Integer
    Public RUC_PRAVI As Integer
    ''' <summary>
    ''' This is a Decimal that stays 0 until assigned. A Decimal division by it before then throws
    ''' DivideByZeroException rather than returning infinity.
    ''' </summary>
    Public PROSJECNA_MARZA As Decimal
    Public ZAJEDNICKAKNJIZENJA As Integer
    Public KUPCIDOBAVLJACI_ANALITIKA As Integer
    Public KarticeEUR As Integer
    ''' <summary>
    ''' KursEUR is a Double and is distinct from KURS_EUR, a Decimal declared further down, so
    ''' writing one leaves the other unchanged. A Double holding 0.1 stores the nearest binary
    ''' fraction, while a Decimal holds 0.1 exactly, so the two can differ in their last digits.
    ''' </summary>
    Public KursEUR As Double
    Public ALAT_INPORT_ROBNO As Integer
    Public ALAT_AUTOMATSKO As Integer
    Public ALAT_POLUAUTOMATSKO As Integer
    Public ALAT_RUCNO As Integer
    Public ALAT_POLUAUTOMATSKO_IZVODI As Integer
    Public ALAT_INPORT_DATOTEKE As Integer
    Public ALAT_ISPRAVKE_POPUP As Integer
    Public ALAT_ISPRAVKE_TABELA As Integer
    Public ALAT_PDV_PRIJAVA As Integer
    Public IOSA4 As Integer
    Public PartneriUsaglaseni As Integer
    Public WELNERIO_UVOZ_PONOVO As Integer

    ''' <summary>
    ''' Saldo_Blagajne here and SaldoBlagajne below are two different String fields, because the
    ''' underscore makes the names distinct even though Visual Basic ignores case. Code must use the
    ''' same one for writing and reading.
    ''' </summary>
    Public Saldo_Blagajne As String
    Public SQLPOVRATIVD As String
    ''' <summary>
    ''' This Boolean starts False, while most switches in this module are Integers that start at 0.
    ''' </summary>
    Public PO_PORESKOM_PERODU As Boolean
    Public PrometBlagajne As Decimal
    Public DonosPara1 As Decimal
    ''' <summary>
    ''' This field is separate from Saldo_Blagajne above. Neither is kept in step with the other.
    ''' </summary>
    Public SaldoBlagajne As String
    Public INPORT_RMK As Integer
    Public Fak1 As String
    Public Fak2 As String
    Public MjesecWelnerio As String
    Public UVOZ_WELNERIO As Integer
    Public KolonaTrazenje As String
    Public NALOG_PG As String
    Public BAZA_IZVOR As String
    Public FIRMA_AKTIVNA_SIFRA As String
    Public FIRMA_AKTIVAN_NALOG_BROJ As String
    Public FIRMA_AKTIVAN_NALO_PROKNJIZEN As Integer
    Public FIRMA_AKTIVNA_GODINA As String
    Public OPIS_NALOGA_WELNERIO As String
    Public SEMA_IE As Integer
    Public KARTICE_DOB As Integer
    Public IZVODI_PATH As String
    Public PDV_PRIJAVA As Integer
    Public IZVOD_KNJ As Integer
    Public SELEKTOVANO_STAVKI As Integer
    Public BROJ_NALOGAST As String
    ''' <summary>
    ''' This Decimal is separate from the Double KursEUR above.
    ''' </summary>
    Public KURS_EUR As Decimal
    Public PUTANJA_SEME_KNIZENJA As String
    Public OTVORI_NALOG As Integer
    Public POSTAVI_NA_PRETODNU_PG As Integer
    Public BrojFirmi As Integer
    Public DOKUMENT As String
    Public Uredjivanje_Stavke As Integer
    Public Nalog_Stavka_Index As Long
    Public TRSLIJEVE As Integer
    Public BLAGAJNA_PDV As Integer
    Public BLAGAJNA_BROJ As Integer
    Public BLAGAJNA_SIFRA As String
    Public KONTOBL_KARTICE As String
    Public KONTOBL_VIRMAN As String
    Public KONTOBL_PVR As String
    Public KONTOBL_NVR As String
    Public STAVKA_PROZOR As Integer
    Public KONTOBL_UKPDV As String
    Public KONTO_AVANSI_P As String
    Public KONTOBL_SKLPR As String
    Public KONTOBL_TRPR As String
    Public KONTOBL_PDVPR As String
    Public KONTOBL_PPVR As String
    Public KONTOBL_PRP As String
    Public KONTOBL_PRU As String
    Public KONTOBL_PPVR_FBIH As String
    Public KONTOBL_PRP_FBIH As String
    Public KONTOBL_PRU_FBIH As String
    Public KONTOBL_PPVR_BD As String
    Public KONTOBL_PRP_BD As String
    Public KONTOBL_PRU_BD As String
    ''' <summary>
    ''' Declaring the array with an upper bound of 1000 gives 1001 Long elements, indexed from 0 to
    ''' 1000, and all of them start at 0. Using index 1001 throws IndexOutOfRangeException, and
    ''' nothing here resizes the array.
    ''' </summary>
    Public ID_STAVKI(1000) As Long
    Public PROGRAM_VISEPUTA As Integer
    Public NALOGB As Integer
    Public TEMELJNICA As String
    Public ID_STAVKE_DB As Integer
    Public BLAGAJNAD As Integer
    Public BACKUP_IZ As String
    Public VRACANJE_PODATAKA As Integer
    Public BACKUP_DIR As String
    Public BACKUP_PODSJETNIK As Integer
    Public BACKUP_BRISI_PRETHODNO As Integer
    Public ZABRANA As Integer
    Public KONTIRANJE As Integer
    Public PARTNERI_A As String
    Public KONTA_A As String
    Public SAKRITI_PARTNERE As Integer
    Public OZNAKA_GRUPE As Integer
    Public SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA As Integer
    Public RUCNO_SVE_KOLONE As Integer
    Public IZ_KNJIZENJA As Integer
    Public IZ_SEME As Integer
    Public SELEKTNODE As Integer
    Public ACROBAT_KARTICE As Integer
    Public POMOC_TIPDOK As Integer
    Public POMOC_TIPDOK_UINO As Integer
    Public POMOC_KONTO As Integer
    Public PREDLOG_OPISA As Integer
    Public OTVARANJE_KOMBA As Integer
    Public ZAKLJUCNA_IZ_PRENOS As Integer
    Public UREDJIVANJE_PART As Integer
    Public NACIN_UNOSENJA_DATUMA As Integer
    Public PITAO As Integer
    Public Spremljeno As Integer
    Public WEB_SLANJE As Integer
    Public WEB_NALOG_IZBRISAN As Integer
    Public WEB_URL As String
    Public WEB_DB_HOST As String
    Public WEB_DB_NAME As String
    Public WEB_DB_USER As String
    Public WEB_DB_PSW As String
    Public ACROBAT_PREGLED As Integer
    Public UNazivPart As String
    Public UMjestoPart As String
    Public UEntitetPart As String
    Public UJIBPart As String
    Public UPDVPart As String
    Public UTIPPart As String
    Public POTRAZIVANJA As Integer
    Public DUGOVANJA As Integer
    ''' <summary>
    ''' This field is a Boolean and defaults to False, so it is tested with True or False rather
    ''' than with 0 or 1.
    ''' </summary>
    Public SEMA_MDI As Boolean
    Public BILANS_ZAVRSEN As Integer
    Public PRIKAZ_PDF As Integer
    Public PDF_IZVOR As String
    Public ACROBAT_IMA As Integer
    Public BILANS_KONTO As Integer
    Public BILANS_GRUPA As Integer
    Public BILANS_RAZRED As Integer
    Public BILANS_KLASA As Integer
    Public BILANS_ZBIR As Integer
    ''' <summary>
    ''' BILANS_OD and BILANS_DO are Integers, while BILANS_ODD and BILANS_DOO just below are
    ''' Strings. They are four separate fields, so no conversion links the numeric pair to the text
    ''' pair.
    ''' </summary>
    Public BILANS_OD As Integer
    Public BILANS_DO As Integer
    Public BILANS_ODD As String
    Public BILANS_DOO As String
    ''' <summary>
    ''' This is a separate String from POSLOVNA_GODINA and FIRMA_AKTIVNA_GODINA. Assigning any one
    ''' of the three leaves the others as they were.
    ''' </summary>
    Public POSLOVNA_GODINA_TEKUCA As String
    Public GASENJE_PROZORA_KARTICE As Integer
    Public GASENJE_PROZORA_BILANSA As Integer
    Public FIRMA_PATH As String
    Public SERVER_PUTANJA As String
    Public ANALITIKA As Integer
    Public KARTICA_KONTO As String
    Public KARTICA_KONTO_NAZIV As String
    Public KARTICA_OD As String
    Public KARTICA_DO As String
    Public KARTICA_PARTNER As String
    ''' <summary>
    ''' This Decimal starts at 0, so sums added onto it begin from zero unless it is reset or preset
    ''' first.
    ''' </summary>
    Public KARTICA_SUM As Decimal
    Public STAMPA_PRIPREMLJENA As Integer
    Public PUTANJA_EPDV As String
    Public AKTIVAN_DOKUMENT As String
    Public STAMPANJE As Integer
    Public ORAZAC_KNJ_UPRE_NAL As Integer
    Public RUCNO_KNJIZENJE As Integer
    Public FASCIKA_TMP As String
    Public DECIMAL_SEPARATOR As String
    Public appPath As String
    Public URLUpdate As String
    Public URLRegistracija As String
    Public COMPUTER_NAME As String
    Public PATH_GLAVNA_BAZA As String
    Public DIR_TEMPLATE_BAZA As String
    Public DIR_DATA_FOLDER As String
    Public FIRMA_BAZA_EPDV As String
    Public FIRMA_BAZA_WELNERIO As String
    ''' <summary>
    ''' These rates are Decimals that read 0 until loaded. Multiplying by an unset one gives 0, and
    ''' dividing by one throws DivideByZeroException.
    ''' </summary>
    Public STOPA_PDV As Decimal
    Public PR_STOPA_PDV As Decimal
    Public STOPA_PAUSAL As Decimal
    Public DIR_ePDV_FOLDER As String
    'PLAN NA RAZINI BiH
    Public KONTO_BLAGAJNA As String
    ''' <summary>
    ''' Each code in this block is a plain String with no link to the suffixed copies. For example,
    ''' KONTO_KUPCI_FBIH and KONTO_KUPCI_BD must be set on their own.
    ''' </summary>
    Public KONTO_BLAGAJNA_SV As String
    Public KONTO_PRELAZNI As String
    Public KONTO_PRELAZNI_SV As String
    Public KONTO_DOBAVLJACI As String
    Public KONTO_DOBAVLJACI_UVOZ As String
    Public KONTO_KUPCI As String
    Public KONTO_KUPCI_IZVOZ As String
    Public KONTO_PDV_ULAZNI As String
    Public KONTO_PDV_IZLAZNI As String
    Public KONTO_PDV_IZLAZNI_GOT As String
    Public KONTO_PDV_IZLAZNI_FLICA As String
    Public KONTO_DOBAVLJACI_FBIH As String
    Public KONTO_DOBAVLJACI_BD As String
    Public KONTO_KUPCI_FBIH As String
    Public KONTO_KUPCI_BD As String
    ''' <summary>
    ''' This field is distinct from POSLOVNA_GODINA_TEKUCA and FIRMA_AKTIVNA_GODINA.
    ''' </summary>
    Public POSLOVNA_GODINA As String
    Public FIRMA_SIFRA As String
    Public FIRMA_POCETAK As String
    Public FIRMA_NAZIV As String
    Public FIRMA_ADRESA As String
    Public FIRMA_MJESTO As String
    Public FIRMA_TELEFON As String
    Public FIRMA_JIB As String
    Public FIRMA_PDV As String
    Public FIRMA_ENTITET As String
    Public FIRMA_DRZAVA As String
    Public FIRMA_TIP As String
    Public FIRMA_TIP_PART As String
    Public FIRMA_EMAIL As String
    Public PJ_SIFRA As String
    Public PJ_NAZIV As String
    Public PJ_ENTITET As String
    Public PJ_MJESTO As String
    Public PJ_TIP As String
    Public PJ_TIP_PART As String
    Public PJ_JIB As String
    Public PJ_PDV As String
    ''' <summary>
    ''' These are Integers rather than Booleans. A test written as If FIRMA_IMA_PJ Then is True for
    ''' any nonzero value, not only for 1.
    ''' </summary>
    Public FIRMA_PDV_OBVEZNIK As Integer
    Public FIRMA_IMA_PJ As Integer


    Public PATH_KNJIZENJE_BAZA As String
    Public PARTNERI_ZAJEDNICKI As Integer
    Public KONTNIPLAN_ZAJEDNICKI As Integer
    Public PARTNERI_BAZA As String
    Public KONTNIPLAN_BAZA As String
    Public POP_UP_ZATVOREN As Integer
    Public JIB As String
    Public Program As String
    Public Email As String
    Public Naziv As String
    Public SerialA As String
    Public Telefon As String
    Public LICENSA As String

    Public IZNOSI_KALK As Integer
    Public TRI_KOMBA As Integer

    Public BROJ_NALOGA As String
    Public BROJ_DOK As String
    Public BROJ_KALK As String
    Public TIP_DOK_UINO As String
    ''' <summary>
    ''' An unassigned Date holds 1 January of year 1. A check such as DATUM_OTVARANJA &lt; Today is
    ''' therefore True before anything sets it, and an unset value may show up as that year in
    ''' formatted output.
    ''' </summary>
    Public DATUM_OTVARANJA As Date
    Public DATUM_DOKUMENTA As Date
    Public DATUM_PRIJEMA As Date
    Public DATUM_ZAKLJUCENJA As Date
    Public DOKUMENT_OTVOREN As String

    Public PARTNER_SIFRA As String
    Public PARTNER_NAZIV As String
    Public PARTNER_MJESTO As String
    Public PARTNER_TIP As String
    Public PARTNER_ENTITET As String
    Public PARTNER_JIB As String
    Public PARTNER_PDV As String
    ''' <summary>
    ''' Both Longs start at 0 and are equal until set. A comparison such as NET_VERSION &gt;
    ''' LOCAL_VERSION is False until at least one of them is assigned, and assigning 5 to
    ''' NET_VERSION while LOCAL_VERSION is still 0 makes it True.
    ''' </summary>
    Public LOCAL_VERSION As Long
    Public NET_VERSION As Long

End Module
