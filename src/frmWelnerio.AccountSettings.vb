' Holds the account-code settings screen of the import form. Codes typed into text boxes are saved
' to and loaded from section UVOZ_KONTA of inport_konta.ini under FIRMA_PATH. LoadKontaUsluge and
' SpremiKontaUsluge handle the sixteen ZAKUP and USLUGE keys. SpremiKonta writes the VP and MP
' sets through a chain: unsuffixed, then _FBIH, then _BD, then _INO. The last link sets
' KontaSpremljena. The remaining handlers copy control state into shared variables
' (WELNERIO_UVOZ_PONOVO, BAZA_IZVOR, LoadZadnje1), restore ComboBox2's last selection from
' firma.ini, and start RekapZahtjevaPovratPDV.
Option Explicit On
Imports System.Data.SqlClient
Imports System
Imports System.Threading
Imports System.String
Imports System.Drawing.Printing
Imports System.Type
Imports System.Convert

Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These boxes are bound to INI keys only by the Load and Spremi methods below, which name each
    ''' box by hand. Renumbering or reusing a box means editing every place its key is read or
    ''' written.
    ''' </summary>
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Becomes 1 only at the very end of SpremiKonta_INO, so it shows that a full save chain has
    ''' finished at least once. Nothing in this class resets it to 0.
    ''' </summary>
    Dim KontaSpremljena As Integer
#Region "Konta za usluge"

    ''' <summary>
    ''' Each of the sixteen keys follows the same pattern: a non-empty stored value overwrites both
    ''' its text box and its INPORT_ variable. An empty or missing key leaves the box text and the
    ''' variable exactly as they were, so calling this twice is harmless.
    ''' </summary>
    Private Sub LoadKontaUsluge()

        ' Same path as every saver in this class, so values written by SpremiKontaUsluge are what
        ' this method reads back.
        Dim IniPromet As New IniFile(FIRMA_PATH + "\inport_konta.ini")

        ' Each key is read up to three times: for the test, for the box, and for the variable. The
        ' key string must match in all three calls and in the matching PutINISetting, or the box
        ' and variable silently stop loading.
        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP") <> "" Then
            TextBox76.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP")
            INPORT_KONTO_ZAKUP = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP")
        End If

        ' The ZAKUP keys come as base, _FBIH, _BD and _INO, shown in TextBox76, 66, 56 and 47 in
        ' that order.
        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_FBIH") <> "" Then
            TextBox66.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_FBIH")
            INPORT_KONTO_ZAKUP_FBIH = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_FBIH")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_BD") <> "" Then
            TextBox56.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_BD")
            INPORT_KONTO_ZAKUP_BD = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_BD")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_INO") <> "" Then
            TextBox47.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_INO")
            INPORT_KONTO_ZAKUP_INO = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_INO")
        End If

        ' USLUGE keys come in PL, FL, IZVOZ triples per suffix. The unsuffixed triple uses
        ' TextBox72, 73 and 74.
        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL") <> "" Then
            TextBox72.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL")
            INPORT_KONTO_USLUGE_PL = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL") <> "" Then
            TextBox73.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL")
            INPORT_KONTO_USLUGE_FL = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ") <> "" Then
            TextBox74.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ")
            INPORT_KONTO_USLUGE_IZVOZ = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_FBIH") <> "" Then
            TextBox62.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_FBIH")
            INPORT_KONTO_USLUGE_PL_FBIH = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_FBIH")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_FBIH") <> "" Then
            TextBox63.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_FBIH")
            INPORT_KONTO_USLUGE_FL_FBIH = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_FBIH")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_FBIH") <> "" Then
            TextBox64.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_FBIH")
            INPORT_KONTO_USLUGE_IZVOZ_FBIH = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_FBIH")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_BD") <> "" Then
            TextBox52.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_BD")
            INPORT_KONTO_USLUGE_PL_BD = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_BD")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_BD") <> "" Then
            TextBox53.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_BD")
            INPORT_KONTO_USLUGE_FL_BD = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_BD")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_BD") <> "" Then
            TextBox54.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_BD")
            INPORT_KONTO_USLUGE_IZVOZ_BD = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_BD")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_INO") <> "" Then
            TextBox42.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_INO")
            INPORT_KONTO_USLUGE_PL_INO = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_INO")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_INO") <> "" Then
            TextBox43.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_INO")
            INPORT_KONTO_USLUGE_FL_INO = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_INO")
        End If

        If IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_INO") <> "" Then
            TextBox44.Text = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_INO")
            INPORT_KONTO_USLUGE_IZVOZ_INO = IniPromet.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_INO")
        End If


    End Sub

    ''' <summary>
    ''' Writes all sixteen keys unconditionally, including blank text. A box cleared before saving
    ''' therefore stores an empty value, which LoadKontaUsluge then skips, leaving whatever the box
    ''' already held. Only the file is written here; the INPORT_ variables change only when
    ''' LoadKontaUsluge runs.
    ''' </summary>
    Private Sub SpremiKontaUsluge()

        Dim IniPromet As New IniFile(FIRMA_PATH + "\inport_konta.ini")
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP", TextBox76.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_FBIH", TextBox66.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_BD", TextBox56.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_ZAKUP_INO", TextBox47.Text)

        ' Box-to-key pairs here must mirror LoadKontaUsluge exactly. For example, TextBox72 goes
        ' with USLUGE_PL both ways; a swap would load each code into the other's box.
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL", TextBox72.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL", TextBox73.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ", TextBox74.Text)

        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_FBIH", TextBox62.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_FBIH", TextBox63.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_FBIH", TextBox64.Text)

        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_BD", TextBox52.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_BD", TextBox53.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_BD", TextBox54.Text)

        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_PL_INO", TextBox42.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_FL_INO", TextBox43.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_USLUGE_IZVOZ_INO", TextBox44.Text)

    End Sub

#End Region

    ''' <summary>
    ''' First link of a four-step chain. It writes the ten unsuffixed VP and MP keys, then calls
    ''' SpremiKonta_FBIH, which calls SpremiKonta_BD, which calls SpremiKonta_INO, so one call
    ''' writes forty keys. Calling a later link directly writes only that set and the ones after it.
    ''' Each link opens its own IniFile on the same path.
    ''' </summary>
    Private Sub SpremiKonta()

        Dim IniPromet As New IniFile(FIRMA_PATH + "\inport_konta.ini")

        ' The VP keys take TextBox2 to TextBox6 in rising order, in the sequence SKLR, UKPDV, RUC,
        ' TROSKOVI, PRIHODI.
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP", TextBox2.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP", TextBox3.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP", TextBox4.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP", TextBox5.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP", TextBox6.Text)

        ' The MP keys take boxes in falling order: SKLR is TextBox41 and PRIHODI is TextBox37.
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP", TextBox41.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP", TextBox40.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP", TextBox39.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP", TextBox38.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP", TextBox37.Text)

        ' Called last so the unsuffixed keys are already written before the chain moves on. An
        ' exception in a later link leaves earlier sets saved and later ones unsaved.
        SpremiKonta_FBIH()

    End Sub

    Private Sub SpremiKonta_FBIH()

        Dim IniPromet As New IniFile(FIRMA_PATH + "\inport_konta.ini")

        ' The _FBIH VP set runs downward from TextBox11 (SKLR) to TextBox7 (PRIHODI), unlike the
        ' rising unsuffixed VP boxes.
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_FBIH", TextBox11.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_FBIH", TextBox10.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_FBIH", TextBox9.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_FBIH", TextBox8.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_FBIH", TextBox7.Text)

        ' The MP _FBIH set also runs downward, TextBox36 to TextBox32.
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_FBIH", TextBox36.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_FBIH", TextBox35.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_FBIH", TextBox34.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_FBIH", TextBox33.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_FBIH", TextBox32.Text)

        SpremiKonta_BD()

    End Sub
    Private Sub SpremiKonta_BD()

        Dim IniPromet As New IniFile(FIRMA_PATH + "\inport_konta.ini")

        ' The _BD sets follow the same falling pattern: VP uses TextBox16 to 12, and MP uses
        ' TextBox31 to 27.
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_BD", TextBox16.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_BD", TextBox15.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_BD", TextBox14.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_BD", TextBox13.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_BD", TextBox12.Text)

        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_BD", TextBox31.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_BD", TextBox30.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_BD", TextBox29.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_BD", TextBox28.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_BD", TextBox27.Text)

        ' Continues the chain to the final _INO set.
        SpremiKonta_INO()
    End Sub

    Private Sub SpremiKonta_INO()

        Dim IniPromet As New IniFile(FIRMA_PATH + "\inport_konta.ini")

        ' The _INO sets use TextBox21 to 17 for VP and TextBox26 to 22 for MP, both falling.
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_INO", TextBox21.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_INO", TextBox20.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_INO", TextBox19.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_INO", TextBox18.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_INO", TextBox17.Text)

        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_INO", TextBox26.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_INO", TextBox25.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_INO", TextBox24.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_INO", TextBox23.Text)
        IniPromet.PutINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_INO", TextBox22.Text)
        ' Reached only if all forty writes in the chain got this far without throwing. If any
        ' PutINISetting fails, the flag keeps its previous value.
        KontaSpremljena = 1

    End Sub

    ''' <summary>
    ''' Delegates entirely to RekapZahtjevaPovratPDV; the button itself adds no checks or state.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        'IZRADA ZAHTJEVA ZA POVRAT PDV-a (RUC)
        RekapZahtjevaPovratPDV()

    End Sub
    ''' <summary>
    ''' WELNERIO_UVOZ_PONOVO mirrors the box, 1 while checked and 0 otherwise, and the red text marks
    ''' the checked state.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            CheckBox4.ForeColor = Color.Red
            WELNERIO_UVOZ_PONOVO = 1
        Else
            CheckBox4.ForeColor = Color.Black
            WELNERIO_UVOZ_PONOVO = 0
        End If
    End Sub

    '//////////////////////////////////////////////////////////
    '/// LOAD ZADNJI PROSTOR                                 
    '//////////////////////////////////////////////////////////


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Disables itself first so the restore runs once per enabling, not on every interval.
        Timer1.Enabled = False
        ' The last selection lives in firma.ini, not inport_konta.ini, under section Uvoz, key
        ' Combo2.
        Dim init As New IniFile(FIRMA_PATH + "\firma.ini")

        Dim J As Integer
        ' Scans items from index 0 and selects the first one equal to the stored value. For
        ' example, with items A, B, C and a stored B, index 1 is selected and the loop stops. With
        ' no match or an empty list, the selection is left unchanged. The INI value is re-read on
        ' each pass.
        If ComboBox2.Items.Count > 0 Then
            For J = 0 To ComboBox2.Items.Count - 1
                If ComboBox2.Items(J) = init.GetINISetting("Uvoz", "Combo2") Then
                    ' Assigning SelectedIndex raises ComboBox2's SelectedIndexChanged when the
                    ' index changes, so any handler for that event runs from here.
                    ComboBox2.SelectedIndex = J

                    Exit For
                End If
            Next J
        End If
        ' Set whether or not a match was found, so it marks that the restore attempt ran rather
        ' than that it succeeded.
        LoadZadnje1 = 1
        Exit Sub


    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Copies the text whenever focus leaves, even if unchanged. The value is neither trimmed nor
    ''' checked here, so BAZA_IZVOR holds exactly what was typed.
    ''' </summary>
    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus

        BAZA_IZVOR = TextBox1.Text

    End Sub
End Class
