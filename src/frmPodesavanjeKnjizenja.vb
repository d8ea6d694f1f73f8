''' <summary>
''' Settings dialog for journal posting. Values are written to quaviria.ini under NACINRADA on accept,
''' and copied into ModQUAVIRIA only when the form closes.
''' </summary>
Public Class frmPodesavanjeKnjizenja

    ''' <summary>
    ''' Closes without writing anything itself, but the Closing handler still runs and reloads the
    ''' in-memory settings from the ini file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes every option to the NACINRADA section at once; the in-memory ModQUAVIRIA values stay
    ''' unchanged until the form closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        ' Relabels the second button after a save, since closing no longer discards anything.
        Button2.Text = "Zatvori"

        Dim ini As IniFile = New IniFile(ModQUAVIRIA.appPath & "\quaviria.ini")

        ' Val of a Boolean gives -1 for True and 0 for False, and the minus sign flips that to 1
        ' or 0. For example, a ticked box gives Val = -1, negated to 1, and is stored as "1". The
        ' Closing handler compares against 1, so the sign matters.
        ini.PutINISetting("NACINRADA", "FAKTURE_UVOZPOSEBNO", CStr(-Val(CheckBox23.Checked)))
        ini.PutINISetting("NACINRADA", "INTF_UVOZPOSEBNO", CStr(-Val(CheckBox22.Checked)))
        ini.PutINISetting("NACINRADA", "KUPCIDOBAVLJACI_ANALITIKA", CStr(-Val(CheckBox21.Checked)))

        ini.PutINISetting("NACINRADA", "ALAT_INPORT_ROBNO", CStr(-Val(CheckBox12.Checked)))
        ini.PutINISetting("NACINRADA", "ALAT_AUTOMATSKO", CStr(-Val(CheckBox13.Checked)))
        ini.PutINISetting("NACINRADA", "ALAT_POLUAUTOMATSKO", CStr(-Val(CheckBox14.Checked)))
        ini.PutINISetting("NACINRADA", "ALAT_RUCNO", CStr(-Val(CheckBox15.Checked)))
        ini.PutINISetting("NACINRADA", "ALAT_POLUAUTOMATSKO_IZVODI", CStr(-Val(CheckBox16.Checked)))
        ini.PutINISetting("NACINRADA", "ALAT_INPORT_DATOTEKE", CStr(-Val(CheckBox17.Checked)))
        ini.PutINISetting("NACINRADA", "ALAT_ISPRAVKE_POPUP", CStr(-Val(CheckBox18.Checked)))
        ini.PutINISetting("NACINRADA", "ALAT_ISPRAVKE_TABELA", CStr(-Val(CheckBox19.Checked)))
        ini.PutINISetting("NACINRADA", "ALAT_PDV_PRIJAVA", CStr(-Val(CheckBox20.Checked)))

        ini.PutINISetting("NACINRADA", "POMOC_TIPDOK", CStr(-Val(CheckBox1.Checked)))
        ini.PutINISetting("NACINRADA", "POMOC_TIPDOK_UINO", CStr(-Val(CheckBox2.Checked)))
        ini.PutINISetting("NACINRADA", "POMOC_KONTO", CStr(-Val(CheckBox3.Checked)))
        ini.PutINISetting("NACINRADA", "PREDLOG_OPISA", CStr(-Val(CheckBox4.Checked)))
        ini.PutINISetting("NACINRADA", "OTVARANJE_KOMBA", CStr(-Val(CheckBox5.Checked)))
        ini.PutINISetting("NACINRADA", "RUCNO_SVE_KOLONE", CStr(-Val(CheckBox6.Checked)))
        ini.PutINISetting("NACINRADA", "SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA", CStr(-Val(CheckBox7.Checked)))
        ini.PutINISetting("NACINRADA", "OZNAKA_GRUPE", CStr(-Val(CheckBox8.Checked)))
        ini.PutINISetting("NACINRADA", "KONTIRANJE", CStr(-Val(CheckBox9.Checked)))
        ini.PutINISetting("NACINRADA", "SAKRITI_PARTNERE", CStr(-Val(CheckBox10.Checked)))
        ' Only RadioButton1 is stored, so selecting any other button in its group saves 0.
        ini.PutINISetting("NACINRADA", "TRSLIJEVE", CStr(-Val(RadioButton1.Checked)))
        ini.PutINISetting("NACINRADA", "STAVKA_PROZOR", CStr(-Val(CheckBox11.Checked)))
        ' The rate is stored as typed, after the LostFocus handler has normalised its separator;
        ' it is not checked here, so bad text fails only when Closing converts it with CDec.
        ini.PutINISetting("NACINRADA", "KURS_EUR", TextBox1.Text)


        MsgBox("Promjene su spremljene")

    End Sub

    ''' <summary>
    ''' Fills the controls from the current ModQUAVIRIA values, not from the ini file. Reopening the
    ''' dialog after a save but before a close would therefore show the older values.
    ''' </summary>
    Private Sub frmPodesavanjeKnjizenja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Negating turns a stored 1 into -1. Any nonzero integer converts to True and 0 converts
        ' to False, so both 1 and -1 tick the box.
        CheckBox23.Checked = -FAKTURE_UVOZPOSEBNO
        CheckBox22.Checked = -INTF_UVOZPOSEBNO

        CheckBox21.Checked = -KUPCIDOBAVLJACI_ANALITIKA

        CheckBox12.Checked = -ALAT_INPORT_ROBNO
        CheckBox13.Checked = -ALAT_AUTOMATSKO
        CheckBox14.Checked = -ALAT_POLUAUTOMATSKO
        CheckBox15.Checked = -ALAT_RUCNO
        CheckBox16.Checked = -ALAT_POLUAUTOMATSKO_IZVODI
        CheckBox17.Checked = -ALAT_INPORT_DATOTEKE
        CheckBox18.Checked = -ALAT_ISPRAVKE_POPUP
        CheckBox19.Checked = -ALAT_ISPRAVKE_TABELA
        CheckBox20.Checked = -ALAT_PDV_PRIJAVA

        CheckBox1.Checked = -POMOC_TIPDOK
        CheckBox2.Checked = -POMOC_TIPDOK_UINO
        CheckBox3.Checked = -POMOC_KONTO
        CheckBox4.Checked = -PREDLOG_OPISA
        CheckBox5.Checked = -OTVARANJE_KOMBA
        CheckBox6.Checked = -RUCNO_SVE_KOLONE
        CheckBox7.Checked = -SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA
        CheckBox8.Checked = -OZNAKA_GRUPE
        CheckBox9.Checked = -KONTIRANJE
        CheckBox10.Checked = -SAKRITI_PARTNERE
        CheckBox11.Checked = -STAVKA_PROZOR
        RadioButton1.Checked = -TRSLIJEVE
        TextBox1.Text = CStr(KURS_EUR)

    End Sub
    ''' <summary>
    ''' Runs on every close, whether or not anything was saved. Keys that are missing or empty leave
    ''' the current ModQUAVIRIA value untouched.
    ''' </summary>
    Private Sub frmPodesavanjeKnjizenja_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Reads from the same path Button1 writes to. If nothing was saved in this session,
        ' whatever the file already held is applied.
        Dim ini As IniFile = New IniFile(ModQUAVIRIA.appPath & "\quaviria.ini")

        ' Each key is read twice, once for the empty test and once for the conversion. CInt throws
        ' on text that is not numeric, and that stops the rest of this handler.
        If ini.GetINISetting("NACINRADA", "FAKTURE_UVOZPOSEBNO") <> "" Then
            ModQUAVIRIA.FAKTURE_UVOZPOSEBNO = CInt(ini.GetINISetting("NACINRADA", "FAKTURE_UVOZPOSEBNO"))
        End If

        If ini.GetINISetting("NACINRADA", "INTF_UVOZPOSEBNO") <> "" Then
            ModQUAVIRIA.INTF_UVOZPOSEBNO = CInt(ini.GetINISetting("NACINRADA", "INTF_UVOZPOSEBNO"))
        End If

        ' The ALAT_* keys written by Button1 are not copied into ModQUAVIRIA here.
        If ini.GetINISetting("NACINRADA", "TRSLIJEVE") <> "" Then
            ModQUAVIRIA.TRSLIJEVE = CInt(ini.GetINISetting("NACINRADA", "TRSLIJEVE"))
        End If
        If ini.GetINISetting("NACINRADA", "POMOC_TIPDOK") <> "" Then
            ModQUAVIRIA.POMOC_TIPDOK = CInt(ini.GetINISetting("NACINRADA", "POMOC_TIPDOK"))
        End If
        If ini.GetINISetting("NACINRADA", "POMOC_TIPDOK_UINO") <> "" Then
            ModQUAVIRIA.POMOC_TIPDOK_UINO = CInt(ini.GetINISetting("NACINRADA", "POMOC_TIPDOK_UINO"))
        End If
        If ini.GetINISetting("NACINRADA", "POMOC_KONTO") <> "" Then
            ModQUAVIRIA.POMOC_KONTO = CInt(ini.GetINISetting("NACINRADA", "POMOC_KONTO"))
        End If
        If ini.GetINISetting("NACINRADA", "PREDLOG_OPISA") <> "" Then
            ModQUAVIRIA.PREDLOG_OPISA = CInt(ini.GetINISetting("NACINRADA", "PREDLOG_OPISA"))
        End If
        If ini.GetINISetting("NACINRADA", "OTVARANJE_KOMBA") <> "" Then
            ModQUAVIRIA.OTVARANJE_KOMBA = CInt(ini.GetINISetting("NACINRADA", "OTVARANJE_KOMBA"))
        End If

        If ini.GetINISetting("NACINRADA", "RUCNO_SVE_KOLONE") <> "" Then
            ModQUAVIRIA.RUCNO_SVE_KOLONE = CInt(ini.GetINISetting("NACINRADA", "RUCNO_SVE_KOLONE"))
        End If
        If ini.GetINISetting("NACINRADA", "SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA") <> "" Then
            ModQUAVIRIA.SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA = CInt(ini.GetINISetting("NACINRADA", "SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA"))
        End If
        If ini.GetINISetting("NACINRADA", "OZNAKA_GRUPE") <> "" Then
            ModQUAVIRIA.OZNAKA_GRUPE = CInt(ini.GetINISetting("NACINRADA", "OZNAKA_GRUPE"))
        End If
        If ini.GetINISetting("NACINRADA", "KONTIRANJE") <> "" Then
            ModQUAVIRIA.KONTIRANJE = CInt(ini.GetINISetting("NACINRADA", "KONTIRANJE"))
        End If
        If ini.GetINISetting("NACINRADA", "SAKRITI_PARTNERE") <> "" Then
            ModQUAVIRIA.SAKRITI_PARTNERE = CInt(ini.GetINISetting("NACINRADA", "SAKRITI_PARTNERE"))
        End If
        If ini.GetINISetting("NACINRADA", "STAVKA_PROZOR") <> "" Then
            ModQUAVIRIA.STAVKA_PROZOR = CInt(ini.GetINISetting("NACINRADA", "STAVKA_PROZOR"))
        End If
        If ini.GetINISetting("NACINRADA", "KURS_EUR") <> "" Then
            ' CDec parses with the current culture, which is why the text box forces
            ' DECIMAL_SEPARATOR before saving.
            ModQUAVIRIA.KURS_EUR = CDec(ini.GetINISetting("NACINRADA", "KURS_EUR"))
        End If

        If ini.GetINISetting("NACINRADA", "KUPCIDOBAVLJACI_ANALITIKA") <> "" Then
            ModQUAVIRIA.KUPCIDOBAVLJACI_ANALITIKA = CInt(ini.GetINISetting("NACINRADA", "KUPCIDOBAVLJACI_ANALITIKA"))
        End If

        ' Only the exact value 1 hides the two buttons on frmKnjizenje; 0 or any other value shows
        ' them.
        If ModQUAVIRIA.SPREMANJE_NALOGA_PRIJE_POCETKA_KNJIZENJA = 1 Then
            ' My.Forms returns the default instance of frmKnjizenje and creates it if it does not
            ' yet exist.
            My.Forms.frmKnjizenje.Button11.Visible = False : My.Forms.frmKnjizenje.Button14.Visible = False
        Else
            My.Forms.frmKnjizenje.Button11.Visible = True : My.Forms.frmKnjizenje.Button14.Visible = True
        End If

        ' Runs last so that LoadAlati sees the values just updated above.
        My.Forms.frmKnjizenje.LoadAlati()

    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Replaces both "." and "," with DECIMAL_SEPARATOR, so "1.95" and "1,95" end up as the same
    ''' text. The replacement happens only when focus leaves the box, not while typing.
    ''' </summary>
    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        TextBox1.Text = Replace(TextBox1.Text, ".", DECIMAL_SEPARATOR)
        TextBox1.Text = Replace(TextBox1.Text, ",", DECIMAL_SEPARATOR)
    End Sub

    ''' <summary>
    ''' This handler is wired to TextChanged but does nothing, so edits are normalised only in
    ''' LostFocus.
    ''' </summary>
    Private Sub TextBox1_TextChanged_1(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' This handler is wired to tab changes but has no effect; switching tabs neither saves nor
    ''' reloads anything.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub
End Class
