''' <summary>
''' Adds or edits one business unit in poslovnejedinice of the main database. Label17 holds the
''' company's JIB and Label19 its name; the caller sets Button1 to "Dodaj" (new unit) or "Spremi"
''' (edit the unit chosen in frmFirme, or the main window's unit when PJIZMAIN is 1).
''' </summary>
Public Class frmPJ
    ' The unit's JIB as loaded, so an edit finds its row even when the JIB box is changed.
    Dim StariJIB As String = ""

    Public Sub LoadData()
        If PJIZMAIN = 1 Then
            StariJIB = PJ_SIFRA
        Else
            StariJIB = frmFirme.JIBPJ
        End If

        Dim db As New DAO.DBEngine
        Dim dbbase As DAO.Database
        Dim tabela As DAO.Recordset
        dbbase = db.OpenDatabase(PATH_GLAVNA_BAZA)
        tabela = PJUpit(dbbase).OpenRecordset()

        If tabela.RecordCount > 0 Then
            TextBox1.Text = tabela("jib").Value & ""
            TextBox2.Text = tabela("naziv").Value & ""
            TextBox3.Text = tabela("adresa").Value & ""
            TextBox4.Text = tabela("mjesto").Value & ""
            TextBox15.Text = tabela("telefon").Value & ""
            ComboBox1.Text = tabela("entitet").Value & ""
            ComboBox2.Text = tabela("TipPoslovneJedinica").Value & ""
            TextBox5.Text = tabela("SifraPoslovneJediniceuPDV").Value & ""
            TextBox6.Text = tabela("erkospath").Value & ""
            CheckBox1.Checked = (Val(tabela("udaljena").Value & "") = 1)
            TextBox7.Text = tabela("analitika").Value & ""
            TextBox8.Text = tabela("prmarza").Value & ""
            CheckBox2.Checked = (Val(tabela("praviruc").Value & "") = 1)
            TextBox9.Text = tabela("websajt").Value & ""
            TextBox10.Text = tabela("webdir").Value & ""
            TextBox11.Text = tabela("downdir").Value & ""
            TextBox12.Text = tabela("ftpuser").Value & ""
            TextBox13.Text = tabela("ftppasw").Value & ""
            TextBox14.Text = tabela("extens").Value & ""
        End If
        dbbase.Close()
    End Sub

    Private Function PJUpit(dbbase As DAO.Database) As DAO.QueryDef
        Dim qd As DAO.QueryDef
        qd = dbbase.CreateQueryDef("", "PARAMETERS pJibFirme Text, pJib Text; select * from poslovnejedinice where jibfirme = pJibFirme and jib = pJib")
        qd.Parameters("pJibFirme").Value = Label17.Text
        qd.Parameters("pJib").Value = StariJIB
        Return qd
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim db As New DAO.DBEngine
        Dim dbbase As DAO.Database
        Dim tabela As DAO.Recordset
        dbbase = db.OpenDatabase(PATH_GLAVNA_BAZA)
        ' As in frmFirma, the caption is the mode: "Dodaj" adds a row, any other text edits one.
        If Button1.Text = "Dodaj" Then
            tabela = dbbase.OpenRecordset("poslovnejedinice")
            tabela.AddNew()
        Else
            tabela = PJUpit(dbbase).OpenRecordset()
            tabela.Edit()
        End If

        tabela("jibfirme").Value = Label17.Text
        tabela("jib").Value = TextBox1.Text
        tabela("naziv").Value = TextBox2.Text
        tabela("adresa").Value = TextBox3.Text
        tabela("mjesto").Value = TextBox4.Text
        tabela("telefon").Value = TextBox15.Text
        tabela("entitet").Value = ComboBox1.Text
        tabela("TipPoslovneJedinica").Value = ComboBox2.Text
        tabela("SifraPoslovneJediniceuPDV").Value = TextBox5.Text
        tabela("erkospath").Value = TextBox6.Text
        tabela("udaljena").Value = If(CheckBox1.Checked, 1, 0)
        tabela("analitika").Value = TextBox7.Text
        tabela("prmarza").Value = If(IsNumeric(TextBox8.Text), CDec(TextBox8.Text), 0)
        tabela("praviruc").Value = If(CheckBox2.Checked, 1, 0)
        tabela("websajt").Value = TextBox9.Text
        tabela("webdir").Value = TextBox10.Text
        tabela("downdir").Value = TextBox11.Text
        tabela("ftpuser").Value = TextBox12.Text
        tabela("ftppasw").Value = TextBox13.Text
        tabela("extens").Value = TextBox14.Text
        tabela.Update()
        dbbase.Close()

        If Button1.Text = "Dodaj" Then
            MsgBox("Zapis je uspjesno dodat")
        Else
            MsgBox("Podaci o poslovnoj jedinici su azurirani")
        End If

        ' Opened from the main window: the unit's settings there are read again.
        If PJIZMAIN = 1 Then frmMain.ComboBox3_SelectedIndexChanged(Nothing, Nothing)
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "MS Acces (*.mdb)|*.mdb|All Files (*.*)|*.*"
        If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            TextBox6.Text = ofd.FileName
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim fbd As New FolderBrowserDialog
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            TextBox11.Text = fbd.SelectedPath
        End If
    End Sub

    ' frmFirme waits for POP_UP_ZATVOREN after showing this window, so closing it in any way
    ' ends that wait.
    Private Sub frmPJ_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        PJIZMAIN = 0
        POP_UP_ZATVOREN = 1
    End Sub

End Class
