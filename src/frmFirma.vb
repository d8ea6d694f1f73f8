' Edits one company row in the "firme" table of the main database, with an extra purchase flag
' kept in firma.ini. LoadData finds the row by jib, using frmFirme.JIB or FIRMA_SIFRA when that is
' empty, and fills the controls from it. Button1 writes the same controls back in the same column
' order, as a new row or an edit of the found row. The browse buttons and the ComboBox2 handler
' fill the database and folder path boxes. After a successful add, KopirajFajlove copies template
' databases into the company folder for the current year.
Imports System.IO
Imports System.Data.OleDb

Public Class frmFirma
    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim iniGF As New IniFile(FIRMA_PATH + "\firma.ini")
        ' Val returns -1 for True, so the negation writes 1 when CheckBox2 is checked; LoadData
        ' reverses this with CBool(-Val(...)).
        iniGF.PutINISetting("welnerio", "zakup", CStr(-Val(CheckBox2.Checked)))
        Dim db As New DAO.DBEngine
        Dim dbbase As DAO.Database
        Dim tabela As DAO.Recordset
        Dim sqlupit As String
        dbbase = db.OpenDatabase(PATH_GLAVNA_BAZA)
        Try
        ' The mode depends only on the exact button caption: "Dodaj" appends a new row, and any
        ' other caption edits the row found by jib.
        If Button1.Text = "Dodaj" Then
            tabela = dbbase.OpenRecordset("firme")
            tabela.AddNew()
        Else
            ' Uses the same jib choice as LoadData, so the row saved is the row that was loaded.
            ' Single quotes are doubled so a jib such as O'X stays inside the SQL string literal.
            If frmFirme.JIB = "" Then
                sqlupit = "select * from firme where jib = '" & Replace(FIRMA_SIFRA, "'", "''") & "'"
                tabela = dbbase.OpenRecordset(sqlupit)
            Else
                sqlupit = "select * from firme where jib = '" & Replace(frmFirme.JIB, "'", "''") & "'"
                tabela = dbbase.OpenRecordset(sqlupit)
            End If
            ' Edit acts on the current record, which is the first row the query returned.
            tabela.Edit()
        End If
        ' Columns are set by position, and each index must match the control LoadData reads it
        ' into. Inserting a column into the table shifts every index after it.
        tabela(1).Value = TextBox1.Text
        tabela(2).Value = TextBox2.Text
        tabela(3).Value = TextBox3.Text
        tabela(4).Value = TextBox4.Text
        tabela(5).Value = TextBox5.Text
        tabela(6).Value = ComboBox1.Text
        tabela(7).Value = ComboBox2.Text
        tabela(8).Value = TextBox6.Text
        tabela(9).Value = TextBox7.Text
        tabela(10).Value = TextBox8.Text
        tabela(11).Value = TextBox9.Text
        tabela(12).Value = TextBox10.Text
        tabela(13).Value = TextBox11.Text
        tabela(14).Value = TextBox12.Text
        tabela(15).Value = TextBox13.Text
        tabela(16).Value = ComboBox3.Text
        tabela(17).Value = ComboBox4.Text
        tabela(18).Value = TextBox14.Text
        tabela(19).Value = TextBox15.Text
        ' The start date goes to a named column, so it does not depend on the positions used
        ' around it.
        tabela("datumpocetka").Value = DateOtv.Text
        tabela(20).Value = TextBox18.Text
        tabela(21).Value = TextBox19.Text
        tabela(22).Value = TextBox17.Text
        tabela(23).Value = TextBox20.Text

        ' Stored as 1 or 0; LoadData shows the box checked only for the value 1.
        If CheckBox1.Checked = True Then
            tabela("webslanje").Value = 1
        Else
            tabela("webslanje").Value = 0
        End If

        tabela.Update()
        Finally
            dbbase.Close()
        End Try
        ' Template files are copied only after a successful add and after the database is closed;
        ' updates never copy files.
        If Button1.Text = "Dodaj" Then
            KopirajFajlove()
            MsgBox("Zapis je uspjesno dodat")
        Else
            MsgBox("Podaci o firmi su azurirani")
        End If

        ' Sets the shared flag to 1 before LOADPROGRAM runs, then closes the form.
        POP_UP_ZATVOREN = 1
        LOADPROGRAM()
        Me.Close()


    End Sub

    ''' <summary>
    ''' Buttons 3, 4, 5, 7 and 8 share this pattern, each for its own path box. Cancelling the
    ''' dialog leaves the existing text unchanged.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ofd As New OpenFileDialog
        Dim s As String
        ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ofd.Filter = "MS Acces (*.mdb)|*.mdb|All Files (*.*)|*.*"

        If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            s = ofd.FileName
            TextBox6.Text = s

        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ofd As New OpenFileDialog
        Dim s As String
        ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ofd.Filter = "MS Acces (*.mdb)|*.mdb|All Files (*.*)|*.*"

        If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            s = ofd.FileName
            TextBox7.Text = s

        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim ofd As New OpenFileDialog
        Dim s As String
        ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ofd.Filter = "MS Acces (*.mdb)|*.mdb|All Files (*.*)|*.*"

        If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            s = ofd.FileName
            TextBox8.Text = s

        End If
    End Sub

    ''' <summary>
    ''' Buttons 6 and 9 pick a folder the same way, for TextBox9 and TextBox15.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox9.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim ofd As New OpenFileDialog
        Dim s As String
        ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ofd.Filter = "MS Acces (*.mdb)|*.mdb|All Files (*.*)|*.*"

        If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            s = ofd.FileName
            TextBox10.Text = s

        End If

    End Sub

    Private Sub frmFirma_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Fills the controls from the company row, in the same column order that Button1_Click writes.
    ''' </summary>
    Sub LoadData()
        Dim iniFF As New IniFile(FIRMA_PATH + "\firma.ini")

        ' An empty or missing setting leaves CheckBox2 as it was. Example: "1" gives -Val = -1 and
        ' CBool gives True, while "0" gives False.
        If iniFF.GetINISetting("welnerio", "zakup") <> "" Then
            CheckBox2.Checked = CBool(-Val(iniFF.GetINISetting("welnerio", "zakup")))

        End If
        Dim db As New DAO.DBEngine
        Dim dbbase As DAO.Database
        Dim tabela As DAO.Recordset
        dbbase = db.OpenDatabase(PATH_GLAVNA_BAZA)
        If frmFirme.JIB = "" Then
            tabela = dbbase.OpenRecordset("select * from firme where jib = '" & Replace(FIRMA_SIFRA, "'", "''") & "'")

        Else
            tabela = dbbase.OpenRecordset("select * from firme where jib = '" & Replace(frmFirme.JIB, "'", "''") & "'")
        End If

        ' From here on, any assignment that fails is skipped and that control keeps its previous
        ' value. This covers a DBNull column, and every field when no row matched.
        On Error Resume Next
        TextBox1.Text = tabela(1).Value
        TextBox2.Text = tabela(2).Value
        TextBox3.Text = tabela(3).Value
        TextBox4.Text = tabela(4).Value
        TextBox5.Text = tabela(5).Value
        ComboBox1.Text = tabela(6).Value
        ComboBox2.Text = tabela(7).Value
        TextBox6.Text = tabela(8).Value
        TextBox7.Text = tabela(9).Value
        TextBox8.Text = tabela(10).Value
        TextBox9.Text = tabela(11).Value
        TextBox10.Text = tabela(12).Value
        TextBox11.Text = tabela(13).Value
        TextBox12.Text = tabela(14).Value
        TextBox13.Text = tabela(15).Value
        ComboBox3.Text = tabela(16).Value
        ComboBox4.Text = tabela(17).Value
        TextBox14.Text = tabela(18).Value 'baza seme knjizenja
        TextBox15.Text = tabela(19).Value 'fascikla firme
        DateOtv.Text = tabela("datumpocetka").Value
        TextBox18.Text = tabela(20).Value
        TextBox19.Text = tabela(21).Value
        TextBox17.Text = tabela(22).Value
        TextBox20.Text = tabela(23).Value

        ' AndAlso keeps the comparison from running on a DBNull value.
        CheckBox1.Checked = Not IsDBNull(tabela("webslanje").Value) AndAlso tabela("webslanje").Value = 1

        dbbase.Close()
    End Sub


    ''' <summary>
    ''' Reads every firme row, sorted by NAZIV, into a new DataSet and binds that table to
    ''' frmFirme's grid. The grid keeps the detached table after the connection closes.
    ''' </summary>
    Private Sub DatagridREFRESH()

        Dim conStr, sqlStr As String
        conStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + PATH_GLAVNA_BAZA
        sqlStr = "SELECT * FROM FIRME ORDER BY NAZIV"
        Dim myConnection As New OleDbConnection(conStr)
        Dim myDataSet As New DataSet()
        Dim myDataAdapter As New OleDbDataAdapter(sqlStr, myConnection)
        myConnection.Open()
        myDataAdapter.Fill(myDataSet, "firme")
        frmFirme.DataGridView1.DataSource = myDataSet.Tables("firme")
        myConnection.Close()
    End Sub
    ''' <summary>
    ''' Proposes paths from the name in TextBox3. Commas, dots, semicolons, hyphens, question marks
    ''' and colons become underscores, double quotes are removed and spaces are kept.
    ''' </summary>
    Private Sub PredloziBazePodataka()
        Dim tempNaziv As String

        tempNaziv = Replace(TextBox3.Text, ",", "_")
        tempNaziv = Replace(tempNaziv, ".", "_")
        tempNaziv = Replace(tempNaziv, ";", "_")
        tempNaziv = Replace(tempNaziv, "-", "_")
        tempNaziv = Replace(tempNaziv, "?", "_")
        tempNaziv = Replace(tempNaziv, ":", "_")
        tempNaziv = Replace(tempNaziv, Chr(34), "")
        ' Only one trailing underscore is removed. Example: "Firma d.o.o." becomes "Firma d_o_o_"
        ' and then "Firma d_o_o".
        If Microsoft.VisualBasic.Right(tempNaziv, 1) = "_" Then tempNaziv = Microsoft.VisualBasic.Left(tempNaziv, Microsoft.VisualBasic.Len(tempNaziv) - 1)



        ' Bookings, partners and chart of accounts go in a subfolder named after the current
        ' four-digit year. The booking scheme and the company folder below are not tied to a year.
        TextBox6.Text = DIR_DATA_FOLDER + "\" + tempNaziv + "\" + Format(Date.Now, "yyyy") + "\" + "knjizenja.mdb"
        TextBox7.Text = DIR_DATA_FOLDER + "\" + tempNaziv + "\" + Format(Date.Now, "yyyy") + "\" + "partneri.mdb"
        TextBox8.Text = DIR_DATA_FOLDER + "\" + tempNaziv + "\" + Format(Date.Now, "yyyy") + "\" + "kontniplan.mdb"
        TextBox14.Text = DIR_DATA_FOLDER + "\" + tempNaziv + "\" + "seme.mdb"
        TextBox15.Text = DIR_DATA_FOLDER + "\" + tempNaziv


    End Sub

    ''' <summary>
    ''' Uses the folder in TextBox15, so that box must hold the company folder before an add.
    ''' </summary>
    Private Sub KopirajFajlove()
        'Kopiraj glavne fajlove u data FOLDER
        If Not System.IO.Directory.Exists(TextBox15.Text + "\" + Format(Date.Now, "yyyy")) Then
            ' CreateDirectory also creates a missing TextBox15 folder as part of the path.
            IO.Directory.CreateDirectory(TextBox15.Text + "\" + Format(Date.Now, "yyyy"))
        End If

        Dim fajl1 = DIR_TEMPLATE_BAZA + "\" + "knjizenja.mdb"
        Dim fajl2 = TextBox15.Text + "\" + Format(Date.Now, "yyyy") + "\" + "knjizenja.mdb"
        ' Copies only when the template exists and the target is absent, so a company that already
        ' has data for this year keeps its files.
        If System.IO.File.Exists(fajl1) AndAlso Not System.IO.File.Exists(fajl2) Then
            System.IO.File.Copy(fajl1, fajl2)
        End If

        fajl1 = DIR_TEMPLATE_BAZA + "\" + "knjizenjaTMP.mdb"
        ' The temporary bookings database goes to appPath, with TextBox1's text as prefix, and is
        ' always overwritten.
        fajl2 = appPath + "\" + TextBox1.Text + "_" + "knjizenjaTMP.mdb"
        If System.IO.File.Exists(fajl1) Then
            System.IO.File.Copy(fajl1, fajl2, True)
        End If

        fajl1 = DIR_TEMPLATE_BAZA + "\" + "partneri.mdb"
        fajl2 = TextBox15.Text + "\" + Format(Date.Now, "yyyy") + "\" + "partneri.mdb"
        If System.IO.File.Exists(fajl1) AndAlso Not System.IO.File.Exists(fajl2) Then
            System.IO.File.Copy(fajl1, fajl2)
        End If

        fajl1 = DIR_TEMPLATE_BAZA + "\" + "seme.mdb"
        fajl2 = TextBox15.Text + "\" + "seme.mdb"
        If System.IO.File.Exists(fajl1) AndAlso Not System.IO.File.Exists(fajl2) Then
            System.IO.File.Copy(fajl1, fajl2)
        End If


        ' Defaults to the general chart of accounts when no type and entity pair below matches.
        Dim fajl3 As String = DIR_TEMPLATE_BAZA + "\" + "kontniplan.mdb"
        ' The template is chosen from the exact ComboBox3 and ComboBox2 item texts. Changing a
        ' designer item breaks the match. A later matching line wins, and with no match the
        ' general chart of accounts is copied.
        Dim template As String = DIR_TEMPLATE_BAZA
        'kopiraj kontni plan
        If ComboBox3.Text = "Privredna organizacija" And ComboBox2.Text = "Brcko Distrikt" Then fajl3 = template + "\" + "kontniplanbd.mdb"

        If ComboBox3.Text = "Privredna organizacija" And ComboBox2.Text = "Federacija BiH" Then fajl3 = template + "\" + "kontniplanfb.mdb"

        If ComboBox3.Text = "Privredna organizacija" And ComboBox2.Text = "Republika Srpska" Then fajl3 = template + "\" + "kontniplanrs.mdb"

        If ComboBox3.Text = "Budzetska organizacija" And ComboBox2.Text = "Brcko Distrikt" Then fajl3 = template + "\" + "kontniplanBObd.mdb"

        If ComboBox3.Text = "Budzetska organizacija" And ComboBox2.Text = "Federacija BiH" Then fajl3 = template + "\" + "kontniplanBOfb.mdb"

        If ComboBox3.Text = "Budzetska organizacija" And ComboBox2.Text = "Republika Srpska" Then fajl3 = template + "\" + "kontniplanBOrs.mdb"

        If ComboBox3.Text = "Nevladina organizacija" And ComboBox2.Text = "Brcko Distrikt" Then fajl3 = template + "\" + "kontniplanNObd.mdb"

        If ComboBox3.Text = "Nevladina organizacija" And ComboBox2.Text = "Federacija BiH" Then fajl3 = template + "\" + "kontniplanNOfb.mdb"

        If ComboBox3.Text = "Nevladina organizacija" And ComboBox2.Text = "Republika Srpska" Then fajl3 = template + "\" + "kontniplanNOrs.mdb"

        ' A bank uses one chart regardless of ComboBox2, and because this test comes last it
        ' overrides any earlier match.
        If ComboBox3.Text = "Bankovna organizacija" Then fajl3 = template + "\" + "kontniplanBK.mdb"

        ' Copied under the fixed name kontniplan.mdb, whichever template was chosen, matching the
        ' name PredloziBazePodataka proposes in TextBox8.
        Dim fajl4 As String = TextBox15.Text + "\" + Format(Date.Now, "yyyy") + "\" + "kontniplan.mdb"

        If System.IO.File.Exists(fajl3) AndAlso Not System.IO.File.Exists(fajl4) Then
            System.IO.File.Copy(fajl3, fajl4)
        End If


    End Sub
    ''' <summary>
    ''' Proposes paths only when ComboBox1 and ComboBox2 both have text. It overwrites any paths
    ''' typed or browsed before, and it reads the name from TextBox3 as it is at that moment.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox1.Text <> "" And ComboBox2.Text <> "" Then
            PredloziBazePodataka()
        End If

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim ofd As New OpenFileDialog
        Dim s As String
        ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ofd.Filter = "MS Acces (*.mdb)|*.mdb|All Files (*.*)|*.*"

        If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            s = ofd.FileName
            TextBox14.Text = s

        End If

    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged

    End Sub

    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox15.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged

    End Sub
End Class
