' Handles the amount and header fields of frmKnjizenje. Each amount box rewrites comma and dot to
' DECIMAL_SEPARATOR when it loses focus. Several boxes then derive their neighbours from
' STOPA_PDV, STOPA_PAUSAL, PR_STOPA_PDV or KURS_EUR. Enter and Right-arrow handlers move focus
' through the boxes toward Button4, whose click validates the entries, marks the state as
' temporarily saved and passes the amounts to KnjizenjePrivremeno or KnjizenjePrivremenoNiv.
' Button1_Click clears the fields for the next entry and also runs at the end of Button6_Click,
' after the partner grid is placed inside Panel1. TextBox7 either fills the PARTNER_* values
' directly or passes its text to NadjiPartnera and FILTER, and the Button5 handlers empty tables
' of an .mdb through DAO before enabling Timer1.
Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboA3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboA2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboA1 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Button4_Click_1 copies the raw Text of DatePrijem into DATUM_PRIJEMA, with no date parsing
    ''' here.
    ''' </summary>
    Friend WithEvents DatePrijem As System.Windows.Forms.MaskedTextBox

    ''' <summary>
    ''' Only Button1_Click sets this: it is 1 while the fields are being reset and goes back to 0
    ''' when the reset ends.
    ''' </summary>
    Dim NoviDok As Integer


    ''' <summary>
    ''' Comma and dot both become DECIMAL_SEPARATOR, so the CDec calls below see one separator
    ''' character. TextBox5 is then derived: with FIRMA_PDV_OBVEZNIK 1 it gets TextBox4 plus the
    ''' STOPA_PDV share, otherwise a plain copy of TextBox4.
    ''' </summary>
    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        TextBox4.Text = Replace(TextBox4.Text, ",", DECIMAL_SEPARATOR)
        TextBox4.Text = Replace(TextBox4.Text, ".", DECIMAL_SEPARATOR)
        If FIRMA_PDV_OBVEZNIK = 1 Then
            ' The share is rounded to two places through Format before it is added. For example,
            ' TextBox4 100 with STOPA_PDV 17 gives a share of 17.00, so TextBox5 becomes 117.
            TextBox5.Text = CDec(TextBox4.Text) + CDec(Format(((CDec(TextBox4.Text) * STOPA_PDV) / 100), "0.00"))
        Else
            TextBox5.Text = TextBox4.Text
        End If
    End Sub
    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Unlike TextBox4, leaving TextBox5, TextBox9 or TextBox8 through these handlers only
    ''' normalizes the separator and recalculates nothing.
    ''' </summary>
    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        TextBox5.Text = Replace(TextBox5.Text, ",", DECIMAL_SEPARATOR)
        TextBox5.Text = Replace(TextBox5.Text, ".", DECIMAL_SEPARATOR)
    End Sub
    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TextBox9_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        TextBox9.Text = Replace(TextBox9.Text, ",", DECIMAL_SEPARATOR)
        TextBox9.Text = Replace(TextBox9.Text, ".", DECIMAL_SEPARATOR)
    End Sub
    Private Sub TextBox9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TextBox8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        TextBox8.Text = Replace(TextBox8.Text, ",", DECIMAL_SEPARATOR)
        TextBox8.Text = Replace(TextBox8.Text, ".", DECIMAL_SEPARATOR)
    End Sub
    Private Sub TextBox8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' GroupBox8 is shown exactly while RadioButton3 is checked.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If RadioButton3.Checked = True Then GroupBox8.Visible = True Else GroupBox8.Visible = False
    End Sub

    ''' <summary>
    ''' While Label3 reads "U PRIPREMI", the user must answer Yes before anything is deleted. The
    ''' answer is compared with vbNo, so any other answer goes on to the delete.
    ''' </summary>
    Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim msg As Integer
        If Label3.Text = "U PRIPREMI" Then
            msg = MsgBox("Ovaj dokument nije spremljen" + vbNewLine + _
            "Dali zelite da ga ipak obrisete", MsgBoxStyle.YesNo)
            If msg = vbNo Then Exit Sub
        End If
        Dim dbEngine As New DAO.DBEngine
        ' The file name joins FIRMA_SIFRA and POSLOVNA_GODINA with underscores in front of
        ' _knjizenjaTMP.mdb, inside appPath.
        Dim db As DAO.Database = dbEngine.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb")
        ' DAO Execute runs this as Access SQL and removes every row of dnevnik. The database is
        ' closed right after, and Timer1 is enabled only after the close.
        db.Execute("delete * from dnevnik")
        db.Close()
        Timer1.Enabled = True
    End Sub

    Private Sub TextBox7_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox7.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TextBox7.Text = "0" Then
                PARTNER_SIFRA = "0"
                PARTNER_NAZIV = ("Registar blagajna") & (" " + PJ_NAZIV)
                PARTNER_MJESTO = PJ_MJESTO
                PARTNER_TIP = PJ_TIP_PART
                PARTNER_ENTITET = PJ_ENTITET
                PARTNER_JIB = PJ_JIB
                PARTNER_PDV = FIRMA_PDV
                TextBox10.Focus()
            Else
                DataGridPart.Visible = False
                PARTNER_PR = ""
                NadjiPartnera(TextBox7.Text)
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If DataGridPart.Visible = True Then DataGridPart.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            If DataGridPart.Visible = True Then DataGridPart.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            If DataGridPart.Visible = True Then
                DataGridPart.Visible = False
                PARTNER_PR = ""
                TextBox7.Text = ""
                Label59.Text = ""
                Label60.Text = ""
            End If
        End If
    End Sub
    Private Sub TextBox7_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
        FILTER(TextBox7.Text)
    End Sub
    Private Sub DataGridPart_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridPart.CellClick
    End Sub

    ''' <summary>
    ''' Same confirmation as Button5_Click, but both dnevnik and nalozi are emptied.
    ''' </summary>
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim msg As Integer
        If Label3.Text = "U PRIPREMI" Then
            msg = MsgBox("Tekuci nalog nije spremljen !" + vbNewLine + _
            "Da li zelite ipak da ga obrisete ?", MsgBoxStyle.YesNo)
            If msg = vbNo Then Exit Sub
        End If
        Dim dbEngine As New DAO.DBEngine
        Dim db As DAO.Database = dbEngine.OpenDatabase(appPath + "\" + FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb")
        db.Execute("delete from dnevnik")
        db.Execute("delete from nalozi")
        System.Threading.Thread.Sleep(500)
        ' COUNTER(1,1) redefines the id autonumber with seed 1 and step 1, so new rows in each
        ' table number from 1 again. These statements run after both deletes, so the restart
        ' applies to emptied tables.
        db.Execute("ALTER TABLE dnevnik ALTER COLUMN id COUNTER(1,1)")
        db.Execute("ALTER TABLE nalozi ALTER COLUMN id COUNTER(1,1)")
        Timer1.Enabled = True
        db.Close()
    End Sub

    ''' <summary>
    ''' Switches to the Panel1 layout, then resets the entry fields.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStripButton7.Visible = False
        RUCNO_KNJIZENJE = 0
        DataGridKonto.Visible = False
        DataGridPart.Visible = False
        ' Both grids are hidden and PARTNER_PR is cleared, so no lookup result from an earlier
        ' entry stays on screen.
        PARTNER_PR = ""
        '------------Mora bit ovdje---------------------------------------
        DataGridPart.Parent = Panel1
        DataGridPart.BringToFront()
        ' The grid fills Panel1 below Label25 and to the right of TextBox15. For example, with a
        ' panel 400 high and 600 wide, Label25 20 high, and TextBox15 at Left 100 and 150 wide,
        ' the grid gets Top 20, Height 380, Left 250 and Width 350.
        DataGridPart.Top = Label25.Height
        DataGridPart.Height = Panel1.Height - Label25.Height
        DataGridPart.Left = TextBox15.Left + TextBox15.Width
        DataGridPart.Width = Panel1.Width - DataGridPart.Left
        GroupBox5.Parent = GroupBox6
        Panel1.Visible = True
        ' Button1_Click reads neither of its arguments, so passing Nothing is enough to run the
        ' reset.
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub GroupBox7_Enter_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox7.Enter

    End Sub


    Private Sub Label30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label30.Click


        Dim ini As New IniFile(appPath + "\quaviria.ini")
        ' The panel position is stored in quaviria.ini under section KNJGrupBox9.
        ini.PutINISetting("KNJGrupBox9", "left", Panel1.Left)
        ini.PutINISetting("KNJGrupBox9", "top", Panel1.Top)

        ' Panel1 is hidden only after its Left and Top have been written. Button2_Click hides it
        ' without writing anything.
        Panel1.Visible = False

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Panel1.Visible = False
    End Sub

    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' OrElse stops at the first empty box, so CDec is never handed an empty string. A zero in
        ' TextBox1 or TextBox3 is rejected just like an empty one.
        If TextBox1.Text = "" OrElse TextBox3.Text = "" OrElse CDec(TextBox1.Text) = 0 OrElse CDec(TextBox3.Text) = 0 Then
            MsgBox("Iznos ulaznog dokumenta mora biti unesen")
            TextBox1.Focus()
            Return
        End If
        ' The two dates are copied into the shared variables before the remaining checks, so they
        ' are updated even when a later check stops the save.
        DATUM_DOKUMENTA = DateDok.Text
        DATUM_PRIJEMA = DatePrijem.Text

        ' Label39 has to read exactly zero. Any other value blocks the save and sends focus to
        ' DataGridView4.
        If CDec(Label39.Text) <> 0 Then
            MsgBox("Ne mozete spremiti !" + vbNewLine + _
            "Knizenje nema ravnoteze !", MsgBoxStyle.Exclamation)
            DataGridView4.Focus()
            Exit Sub
        End If
        ' The save is blocked only when all three combos are still at index 0. A selection in any
        ' one of them is enough.
        If ComboA1.SelectedIndex = 0 And _
            ComboA2.SelectedIndex = 0 And _
            ComboA3.SelectedIndex = 0 Then
            MsgBox("Ne mozete spremiti !" + vbNewLine + _
            "Morate odrediti vrstu dokumenta !", MsgBoxStyle.Exclamation)
            ComboA1.Focus()
            Exit Sub
        End If

        If TextBox10.Text = "" Then
            MsgBox("Ne mozete spremiti !" + vbNewLine + _
            "Morate unijeti broj dokumenta !", MsgBoxStyle.Exclamation)
            TextBox10.Focus()
            Exit Sub
        End If
        ' The status is set to temporarily saved only after all the checks above have passed.
        PrivremenoSpremljeno = 1
        LabelStatus.BackColor = Color.FromArgb(255, 255, 192)
        LabelStatus.Text = "NALOG JE PRIVREMENO SPREMLJEN - NIJE AKTIVAN"
        ' Button4 stays disabled after a save until Button1_Click enables it again, which prevents
        ' a second save of the same entry.
        Button4.Enabled = False

        ' With CheckBox8 checked, only TextBox3, TextBox1 and TextBox2 are passed. Otherwise ten
        ' amounts are passed, two of them computed here.
        If CheckBox8.Checked = True Then
            KnjizenjePrivremenoNiv(CDec(TextBox3.Text), CDec(TextBox1.Text), CDec(TextBox2.Text))
        Else
            ' The second argument is TextBox4 minus TextBox1 minus TextBox13, and the sixth is
            ' TextBox5 minus TextBox4. For example, 120 - 100 - 5 gives 15, and 140.40 - 120 gives
            ' 20.40.
            KnjizenjePrivremeno(CDec(TextBox3.Text), _
                                CDec(TextBox4.Text) - CDec(TextBox1.Text) - CDec(TextBox13.Text), _
                                CDec(TextBox8.Text), _
                                CDec(TextBox4.Text), _
                                CDec(TextBox5.Text), _
                                CDec(TextBox5.Text) - CDec(TextBox4.Text), _
                                CDec(TextBox8.Text), _
                                CDec(TextBox9.Text), _
                                CDec(TextBox12.Text), _
                                CDec(TextBox13.Text))
        End If

        ' KnjizenjeZavrseno is checked after the posting call. It is cleared to 0 before Timer1 is
        ' enabled, so a later save does not find an old 1.
        If KnjizenjeZavrseno = 1 Then
            KnjizenjeZavrseno = 0
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the entry for a new one. With CheckBox5 checked, the combos, TextBox7 and the partner
    ''' labels are kept, and focus goes to TextBox10. Otherwise everything is cleared, DataGridView1
    ''' is hidden and focus goes to ComboA1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        LabelAK1.Visible = False
        LabelAK2.Visible = False
        LabelAK3.Visible = False
        NoviDok = 1
        If CheckBox5.Checked = True Then
            TextBox10.Text = ""
            TextBox11.Text = ""
            TextBox1.Text = "0"
            TextBox2.Text = "0"
            TextBox3.Text = "0"
            TextBox4.Text = "0"
            TextBox5.Text = "0"
            TextBox8.Text = "0"
            TextBox9.Text = "0"
            TextBox12.Text = "0"
            TextBox10.Focus()
        Else
            ComboA1.SelectedIndex = 0
            ComboA2.SelectedIndex = 0
            ComboA3.SelectedIndex = 0
            TextBox7.Text = ""
            Label59.Text = ""
            Label60.Text = ""
            TextBox10.Text = ""
            TextBox11.Text = ""
            TextBox1.Text = "0"
            TextBox2.Text = "0"
            TextBox3.Text = "0"
            TextBox4.Text = "0"
            TextBox5.Text = "0"
            TextBox8.Text = "0"
            TextBox9.Text = "0"
            TextBox12.Text = "0"
            DataGridView1.Visible = False
            ComboA1.Focus()
        End If
        ' Re-enables saving that Button4_Click_1 disabled, and hides any open partner list.
        Button4.Enabled = True
        NoviDok = 0
        DataGridPart.Visible = False
    End Sub

    ''' <summary>
    ''' Right jumps to TextBox12. Enter follows CheckBox1: when checked, focus goes to TextBox5 or
    ''' TextBox4 depending on IZNOSI_KALK, or straight to Button4 if TextBox4 is hidden. When
    ''' unchecked, focus goes to TextBox2 for manual entry.
    ''' </summary>
    Private Sub TextBox1_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Right Then
            TextBox12.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            If CheckBox1.Checked = True Then
                If TextBox4.Visible = True Then
                    If IZNOSI_KALK = 1 Then
                        TextBox5.Focus()
                    Else
                        TextBox4.Focus()
                    End If
                Else
                    Button4.Focus()
                End If

            Else
                TextBox2.Focus()

            End If

        End If
    End Sub

    Private Sub TextBox1_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        ' Modified is read before the Replace assignments, because setting Text from code resets
        ' the flag. Without this, the KURS_EUR conversion below would never see the user's edit.
        Dim izmijenjen As Boolean = TextBox1.Modified
        TextBox1.Text = Replace(TextBox1.Text, ",", DECIMAL_SEPARATOR)
        TextBox1.Text = Replace(TextBox1.Text, ".", DECIMAL_SEPARATOR)
        If TextBox1.Text <> "" And CheckBox6.Checked = True And izmijenjen Then
            ' With CheckBox6 checked, an amount typed since the last conversion is multiplied by
            ' KURS_EUR and rounded to two decimals. For example, 50 with KURS_EUR 2 gives 100.00.
            TextBox1.Text = Format(CDec(TextBox1.Text) * KURS_EUR, "0.00")
            TextBox1.Modified = False
        End If
        ' With CheckBox1 checked, TextBox2, TextBox3 and TextBox8 are derived from TextBox1. The
        ' first character of PARTNER_TIP picks the rule. An empty PARTNER_TIP matches none of the
        ' first two tests and falls through to the last one.
        If CheckBox1.Checked = True Then
            If Strings.Left(PARTNER_TIP, 1) = "5" Then
                ' Formatting the string "0.00" with an empty pattern leaves "0.00", so TextBox3
                ' ends up equal to TextBox1. TextBox8 is not touched in this branch.
                TextBox2.Text = Format("0.00", "")
                TextBox3.Text = CDec(TextBox1.Text) + CDec(TextBox2.Text)
            Else
                If Strings.Left(PARTNER_TIP, 1) = "3" Then
                    ' In this branch TextBox2 gets the flat-rate amount, and TextBox3 and TextBox8
                    ' follow it.
                    TextBox2.Text = Format(((CDec(TextBox1.Text) * STOPA_PAUSAL) / 100), "0.00")
                    TextBox3.Text = CDec(TextBox1.Text) + CDec(TextBox2.Text)
                    TextBox8.Text = TextBox2.Text
                Else
                    ' STOPA_PDV applies when PARTNER_TIP starts with "0" or when ComboA2 has any
                    ' selection past index 0. Otherwise the added amount is 0.00 and TextBox3
                    ' copies TextBox1.
                    If Strings.Left(PARTNER_TIP, 1) = "0" Or ComboA2.SelectedIndex > 0 Then
                        TextBox2.Text = Format(((CDec(TextBox1.Text) * STOPA_PDV) / 100), "0.00")
                        TextBox3.Text = CDec(TextBox1.Text) + CDec(TextBox2.Text)
                        TextBox8.Text = TextBox2.Text
                    Else
                        TextBox2.Text = Format(0, "0.00")
                        TextBox3.Text = CDec(TextBox1.Text) + CDec(TextBox2.Text)
                        TextBox8.Text = TextBox2.Text
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Right Then
            TextBox12.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            TextBox3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' After normalizing, TextBox8 mirrors TextBox2, so a hand-edited TextBox2 also replaces the
    ''' derived TextBox8.
    ''' </summary>
    Private Sub TextBox2_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        TextBox2.Text = Replace(TextBox2.Text, ",", DECIMAL_SEPARATOR)
        TextBox2.Text = Replace(TextBox2.Text, ".", DECIMAL_SEPARATOR)
        TextBox8.Text = TextBox2.Text
    End Sub
    Private Sub TextBox2_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Right jumps to TextBox12. With CheckBox8 checked, Enter splits TextBox3 back into TextBox1
    ''' and TextBox2 and goes to Button4.
    ''' </summary>
    Private Sub TextBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
        If e.KeyCode = Keys.Right Then
            TextBox12.Focus()
        End If
        If e.KeyCode = Keys.Enter Then

            If CheckBox8.Checked = True Then
                ' The PR_STOPA_PDV share is taken from the total itself. For example, TextBox3 100
                ' with PR_STOPA_PDV 20 gives TextBox2 20.00 and TextBox1 80.00.
                TextBox2.Text = Format(((CDec(TextBox3.Text) * PR_STOPA_PDV) / 100), "0.00")
                TextBox1.Text = Format(CDec(TextBox3.Text) - CDec(TextBox2.Text), "0.00")
                Button4.Focus()

            Else
                ' Only IZNOSI_KALK -1 leads to TextBox5. Every other value leads to TextBox4.
                If IZNOSI_KALK = -1 Then
                    TextBox5.Focus()
                Else
                    TextBox4.Focus()
                End If

            End If
        End If
    End Sub
    Private Sub TextBox3_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        TextBox3.Text = Replace(TextBox3.Text, ",", DECIMAL_SEPARATOR)
        TextBox3.Text = Replace(TextBox3.Text, ".", DECIMAL_SEPARATOR)
        ' Runs the same split as Enter, so tabbing out of TextBox3 gives the same TextBox1 and
        ' TextBox2 as pressing Enter.
        If CheckBox8.Checked = True Then
            TextBox2.Text = Format(((CDec(TextBox3.Text) * PR_STOPA_PDV) / 100), "0.00")
            TextBox1.Text = Format(CDec(TextBox3.Text) - CDec(TextBox2.Text), "0.00")
        End If

    End Sub

    Private Sub TextBox3_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged

    End Sub

    ''' <summary>
    ''' Enter here, as in TextBox5, goes straight to Button4, and Right jumps to TextBox12.
    ''' </summary>
    Private Sub TextBox4_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown
        If e.KeyCode = Keys.Right Then
            TextBox12.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            Button4.Focus()
        End If
    End Sub
    Private Sub TextBox4_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.LostFocus
        TextBox4.Text = Replace(TextBox4.Text, ",", DECIMAL_SEPARATOR)
        TextBox4.Text = Replace(TextBox4.Text, ".", DECIMAL_SEPARATOR)
        ' When FIRMA_PDV_OBVEZNIK is not 1, this handler leaves TextBox5 as it was. It does not
        ' copy TextBox4.
        If FIRMA_PDV_OBVEZNIK = 1 Then
            TextBox5.Text = CDec(TextBox4.Text) + CDec(Format(((CDec(TextBox4.Text) * STOPA_PDV) / 100), "0.00"))
        End If
    End Sub
    Private Sub TextBox4_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
    End Sub

    Private Sub TextBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox5.KeyDown
        If e.KeyCode = Keys.Right Then
            TextBox12.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            Button4.Focus()
        End If
    End Sub
    Private Sub TextBox5_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.LostFocus
        TextBox5.Text = Replace(TextBox5.Text, ",", DECIMAL_SEPARATOR)
        TextBox5.Text = Replace(TextBox5.Text, ".", DECIMAL_SEPARATOR)
        ' The share is subtracted from TextBox5 itself. For example, 117 with PR_STOPA_PDV 10
        ' gives 117 - 11.7 = 105.30.
        If IZNOSI_KALK = 1 Then TextBox4.Text = Format(CDec(TextBox5.Text) - ((CDec(TextBox5.Text) * PR_STOPA_PDV) / 100), "0.00")

    End Sub
    Private Sub TextBox5_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged

    End Sub

    ''' <summary>
    ''' Enter adds TextBox12 to TextBox3, then shows and focuses DataGridView1. Button1_Click hides
    ''' that grid again only when CheckBox5 is unchecked.
    ''' </summary>
    Private Sub TextBox12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox12.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' TextBox12 is added to TextBox3 only when it was edited since the last Enter, so
            ' pressing it twice adds the amount once.
            If TextBox12.Modified Then TextBox3.Text = CDec(TextBox3.Text) + CDec(TextBox12.Text)
            TextBox12.Modified = False
            DataGridView1.Visible = True
            DataGridView1.Focus()
        End If
    End Sub
    Private Sub TextBox12_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.LostFocus
        TextBox12.Text = Replace(TextBox12.Text, ",", DECIMAL_SEPARATOR)
        TextBox12.Text = Replace(TextBox12.Text, ".", DECIMAL_SEPARATOR)
    End Sub
    ''' <summary>
    ''' Only the separator is normalized here. TextBox8 gets its value from TextBox2 or from the
    ''' TextBox1 rules.
    ''' </summary>
    Private Sub TextBox8_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.LostFocus
        TextBox8.Text = Replace(TextBox8.Text, ",", DECIMAL_SEPARATOR)
        TextBox8.Text = Replace(TextBox8.Text, ".", DECIMAL_SEPARATOR)
    End Sub

    Private Sub TextBox8_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged

    End Sub

    Private Sub TextBox9_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.LostFocus
        TextBox9.Text = Replace(TextBox9.Text, ",", DECIMAL_SEPARATOR)
        TextBox9.Text = Replace(TextBox9.Text, ".", DECIMAL_SEPARATOR)
    End Sub
End Class
