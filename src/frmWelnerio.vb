' Loads the import settings for the form from two INI files in the company folder and puts them
' into shared variables and onto the form's controls. LoadOpcije reads the option flags and
' download folder from firma.ini and resets any blank key to 0. LoadKonta reads account codes from
' inport_konta.ini as a chain, LoadKonta → UvozKonta_FBIH → UvozKonta_BD → UvozKonta_INO, so one
' call to LoadKonta loads every group in that order. In the account groups, a blank key keeps the
' earlier value of both the variable and its textbox.
Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so that handlers in this class can attach to them
    ''' with a Handles clause. CheckBox8 is the box that LoadOpcije sets from AnalitikaPDV.
    ''' </summary>
    Friend WithEvents TextBox74 As TextBox
    Friend WithEvents TextBox75 As TextBox
    Friend WithEvents TextBox76 As TextBox
    Friend WithEvents TextBox77 As TextBox
    Friend WithEvents TextBox78 As TextBox
    Friend WithEvents TextBox79 As TextBox
    Friend WithEvents TextBox80 As TextBox
    Friend WithEvents TextBox81 As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Button9 As Button
    Friend WithEvents CheckBox8 As CheckBox

    ''' <summary>
    ''' Closes the form and writes nothing back to either INI file, so the shared variables keep
    ''' whatever the load methods put in them.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Reads the import options from the "welnerio" section of firma.ini in the company folder. A
    ''' missing or empty key resets its variable to 0, so options left over from an earlier load
    ''' never survive.
    ''' </summary>
    Private Sub LoadOpcije()
        'OPCIJE  
        Dim f = New IniFile(FIRMA_PATH & "\firma.ini")
        ' An empty or missing folder key falls back to 0. Through the assignment at the end of
        ' this method, that 0 is what TextBox82 shows.
        If f.GetINISetting("welnerio", "FasciklaPreuzimanja") <> "" Then
            FasciklaPreuzimanja = f.GetINISetting("welnerio", "FasciklaPreuzimanja")
        Else
            FasciklaPreuzimanja = 0
        End If
        ' The INI key "gotovina" fills GotovinaNaJednojStavci. This key name is the only one in
        ' this section that differs from its variable, so keep the two in sync when renaming.
        If f.GetINISetting("welnerio", "gotovina") <> "" Then
            GotovinaNaJednojStavci = f.GetINISetting("welnerio", "gotovina")
        Else
            GotovinaNaJednojStavci = 0
        End If
        If f.GetINISetting("welnerio", "UvozSaPrethodnimDanom") <> "" Then
            UvozSaPrethodnimDanom = f.GetINISetting("welnerio", "UvozSaPrethodnimDanom")
        Else
            UvozSaPrethodnimDanom = 0
        End If
        If f.GetINISetting("welnerio", "ObracunajPdv") <> "" Then
            ObracunajPdv = f.GetINISetting("welnerio", "ObracunajPdv")
        Else
            ObracunajPdv = 0
        End If
        If f.GetINISetting("welnerio", "AnalitikaBlagajne") <> "" Then
            AnalitikaBlagajne = f.GetINISetting("welnerio", "AnalitikaBlagajne")
        Else
            AnalitikaBlagajne = 0
        End If
        If f.GetINISetting("welnerio", "AnalitikaKupaca") <> "" Then
            AnalitikaKupaca = f.GetINISetting("welnerio", "AnalitikaKupaca")
        Else
            AnalitikaKupaca = 0
        End If
        If f.GetINISetting("welnerio", "AnalitikaPDV") <> "" Then
            AnalitikaPDV = f.GetINISetting("welnerio", "AnalitikaPDV")
        Else
            AnalitikaPDV = 0
        End If

        ' CBool turns each stored value into the check state: "1" or any other nonzero number
        ' checks the box, and "0" or the 0 fallback clears it. A value that cannot be converted to
        ' Boolean raises an exception here and stops the rest of the load.
        CheckBox1.Checked = CBool(GotovinaNaJednojStavci)
        CheckBox2.Checked = CBool(UvozSaPrethodnimDanom)
        CheckBox3.Checked = CBool(ObracunajPdv)
        CheckBox5.Checked = CBool(AnalitikaBlagajne)
        CheckBox6.Checked = CBool(AnalitikaKupaca)
        CheckBox8.Checked = CBool(AnalitikaPDV)

        ' TextBox82 is set last, after all seven keys have been read.
        TextBox82.Text = FasciklaPreuzimanja

    End Sub

    ''' <summary>
    ''' Reads the ten base account codes from the UVOZ_KONTA section. Unlike LoadOpcije, a blank key
    ''' is skipped without resetting anything, so the variable and textbox keep their earlier or
    ''' designer value.
    ''' </summary>
    Private Sub LoadKonta()

        ' Every method in the chain opens its own IniFile on the same path. Changing the file name
        ' means changing it in each method.
        Dim postavke = New IniFile(FIRMA_PATH & "\inport_konta.ini")

        ' For example, if the file holds INPORT_KONTO_SKLR_VP=1320, the variable and TextBox2 both
        ' become "1320". If the key is blank, neither one changes.
        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP") <> "" Then

            INPORT_KONTO_SKLR_VP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP")
            TextBox2.Text = INPORT_KONTO_SKLR_VP

        End If

        ' The wholesale keys SKLR, UKPDV, RUC, TROSKOVI and PRIHODI fill TextBox2 through
        ' TextBox6, in ascending order.
        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP") <> "" Then

            INPORT_KONTO_UKPDV_VP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP")
            TextBox3.Text = INPORT_KONTO_UKPDV_VP

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP") <> "" Then

            INPORT_KONTO_RUC_VP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP")
            TextBox4.Text = INPORT_KONTO_RUC_VP

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP") <> "" Then

            INPORT_KONTO_TROSKOVI_VP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP")
            TextBox5.Text = INPORT_KONTO_TROSKOVI_VP

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP") <> "" Then

            INPORT_KONTO_PRIHODI_VP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP")
            TextBox6.Text = INPORT_KONTO_PRIHODI_VP

        End If

        ' The MP group runs in descending box order: SKLR_MP goes to TextBox41, UKPDV_MP to 40,
        ' RUC_MP to 39, TROSKOVI_MP to 38 and PRIHODI_MP to 37.
        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP") <> "" Then

            INPORT_KONTO_SKLR_MP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP")
            TextBox41.Text = INPORT_KONTO_SKLR_MP

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP") <> "" Then

            INPORT_KONTO_UKPDV_MP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP")
            TextBox40.Text = INPORT_KONTO_UKPDV_MP

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP") <> "" Then

            INPORT_KONTO_RUC_MP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP")
            TextBox39.Text = INPORT_KONTO_RUC_MP

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP") <> "" Then

            INPORT_KONTO_TROSKOVI_MP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP")
            TextBox38.Text = INPORT_KONTO_TROSKOVI_MP

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP") <> "" Then

            INPORT_KONTO_PRIHODI_MP = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP")
            TextBox37.Text = INPORT_KONTO_PRIHODI_MP

        End If

        ' The next group is called only after every base key has been handled, so this call must
        ' stay last. Code placed after it would run once all later groups have loaded.
        UvozKonta_FBIH()

    End Sub

    ''' <summary>
    ''' Loads the same ten codes with the _FBIH suffix, again changing only the entries whose key is
    ''' not blank. It is reached only through LoadKonta and then passes control on to UvozKonta_BD.
    ''' </summary>
    Private Sub UvozKonta_FBIH()

        Dim postavke = New IniFile(FIRMA_PATH & "\inport_konta.ini")

        ' The FBIH VP keys fill boxes in descending order: SKLR to TextBox11, UKPDV to 10, RUC to
        ' 9, TROSKOVI to 8 and PRIHODI to 7.
        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_FBIH") <> "" Then

            INPORT_KONTO_SKLR_VP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_FBIH")
            TextBox11.Text = INPORT_KONTO_SKLR_VP_FBIH

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_FBIH") <> "" Then

            INPORT_KONTO_UKPDV_VP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_FBIH")
            TextBox10.Text = INPORT_KONTO_UKPDV_VP_FBIH

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_FBIH") <> "" Then

            INPORT_KONTO_RUC_VP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_FBIH")
            TextBox9.Text = INPORT_KONTO_RUC_VP_FBIH

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_FBIH") <> "" Then

            INPORT_KONTO_TROSKOVI_VP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_FBIH")
            TextBox8.Text = INPORT_KONTO_TROSKOVI_VP_FBIH

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_FBIH") <> "" Then

            INPORT_KONTO_PRIHODI_VP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_FBIH")
            TextBox7.Text = INPORT_KONTO_PRIHODI_VP_FBIH

        End If

        ' The FBIH MP keys continue the descending pattern, from TextBox36 for SKLR down to
        ' TextBox32 for PRIHODI.
        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_FBIH") <> "" Then

            INPORT_KONTO_SKLR_MP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_FBIH")
            TextBox36.Text = INPORT_KONTO_SKLR_MP_FBIH

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_FBIH") <> "" Then

            INPORT_KONTO_UKPDV_MP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_FBIH")
            TextBox35.Text = INPORT_KONTO_UKPDV_MP_FBIH

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_FBIH") <> "" Then

            INPORT_KONTO_RUC_MP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_FBIH")
            TextBox34.Text = INPORT_KONTO_RUC_MP_FBIH

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_FBIH") <> "" Then

            INPORT_KONTO_TROSKOVI_MP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_FBIH")
            TextBox33.Text = INPORT_KONTO_TROSKOVI_MP_FBIH

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_FBIH") <> "" Then

            INPORT_KONTO_PRIHODI_MP_FBIH = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_FBIH")
            TextBox32.Text = INPORT_KONTO_PRIHODI_MP_FBIH

        End If

        ' Moves on to the BD group once all FBIH keys are handled, keeping the fixed load order of
        ' the chain.
        UvozKonta_BD()

    End Sub

    ''' <summary>
    ''' Loads the ten codes with the _BD suffix under the same rule: a blank key leaves its variable
    ''' and textbox as they were.
    ''' </summary>
    Private Sub UvozKonta_BD()

        Dim postavke = New IniFile(FIRMA_PATH & "\inport_konta.ini")

        ' The BD VP keys fill boxes in descending order: SKLR to TextBox16, UKPDV to 15, RUC to
        ' 14, TROSKOVI to 13 and PRIHODI to 12.
        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_BD") <> "" Then

            INPORT_KONTO_SKLR_VP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_VP_BD")
            TextBox16.Text = INPORT_KONTO_SKLR_VP_BD

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_BD") <> "" Then

            INPORT_KONTO_UKPDV_VP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_VP_BD")
            TextBox15.Text = INPORT_KONTO_UKPDV_VP_BD

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_BD") <> "" Then

            INPORT_KONTO_RUC_VP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_VP_BD")
            TextBox14.Text = INPORT_KONTO_RUC_VP_BD

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_BD") <> "" Then

            INPORT_KONTO_TROSKOVI_VP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_VP_BD")
            TextBox13.Text = INPORT_KONTO_TROSKOVI_VP_BD

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_BD") <> "" Then

            INPORT_KONTO_PRIHODI_VP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_VP_BD")
            TextBox12.Text = INPORT_KONTO_PRIHODI_VP_BD

        End If

        ' The BD MP keys fill TextBox31 for SKLR down to TextBox27 for PRIHODI. A key or box
        ' swapped within a group would silently show a code under the wrong label.
        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_BD") <> "" Then

            INPORT_KONTO_SKLR_MP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_SKLR_MP_BD")
            TextBox31.Text = INPORT_KONTO_SKLR_MP_BD

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_BD") <> "" Then

            INPORT_KONTO_UKPDV_MP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_UKPDV_MP_BD")
            TextBox30.Text = INPORT_KONTO_UKPDV_MP_BD

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_BD") <> "" Then

            INPORT_KONTO_RUC_MP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_RUC_MP_BD")
            TextBox29.Text = INPORT_KONTO_RUC_MP_BD

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_BD") <> "" Then

            INPORT_KONTO_TROSKOVI_MP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_TROSKOVI_MP_BD")
            TextBox28.Text = INPORT_KONTO_TROSKOVI_MP_BD

        End If

        If postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_BD") <> "" Then

            INPORT_KONTO_PRIHODI_MP_BD = postavke.GetINISetting("UVOZ_KONTA", "INPORT_KONTO_PRIHODI_MP_BD")
            TextBox27.Text = INPORT_KONTO_PRIHODI_MP_BD

        End If

        ' Hands on to UvozKonta_INO, so all BD values are already set by the time it runs.
        UvozKonta_INO()

    End Sub

End Class
