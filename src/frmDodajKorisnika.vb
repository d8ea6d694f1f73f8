''' <summary>
''' Adds a user to the administratori table of quaviria.mdb (under ModQUAVIRIA.appPath) from the
''' form's fields. Button1 first checks that a level, full name, username and password are all
''' given. It then queries the table for the username and inserts a row only if no match exists.
''' Leaving the username box runs the same lookup, but it only warns; the button repeats the check
''' before writing.
''' </summary>
Public Class frmDodajKorisnika
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Fields are checked in screen order, and only the first empty one is reported and
        ' focused; the database is not opened until all four pass.
        If (ComboBox1.SelectedIndex = -1) Then
            MsgBox("Odredite nivo korisnika")
            ComboBox1.Focus()
        ElseIf TextBox1.Text = "" Then
            MsgBox("Unesite ime i prezime")
            TextBox1.Focus()
        ElseIf TextBox2.Text = "" Then
            MsgBox("Unesite korisnicko ime")
            TextBox2.Focus()
        ElseIf TextBox3.Text = "" Then
            MsgBox("Unesite lozinku")
            TextBox3.Focus()
        Else
            Dim dbS As New DAO.DBEngine
            Dim con As DAO.Database = dbS.OpenDatabase(ModQUAVIRIA.appPath & "\quaviria.mdb")

            Dim rs As DAO.Recordset = Nothing
            Try
            '   DATUM: 13.11.2009
            '   ažuriram bazu

            rs = con.OpenRecordset("administratori ")
            ' The empty name makes a temporary QueryDef that is not saved in the database, and the
            ' parameter keeps the typed username out of the SQL text.
            Dim qd As DAO.QueryDef = con.CreateQueryDef("", "PARAMETERS pKorisnickoIme Text(255); select * from administratori where korisnickoime = pKorisnickoIme ")
            qd.Parameters("pKorisnickoIme").Value = TextBox2.Text
            Dim rsProvjera As DAO.Recordset = qd.OpenRecordset()
            ' A DAO recordset reports a nonzero RecordCount as soon as any row matches, so no
            ' MoveLast is needed for this yes/no test.
            Dim postoji As Boolean = rsProvjera.RecordCount > 0
            rsProvjera.Close()
            qd.Close()
            If postoji Then
                MsgBox("Korisničko ime se već koristi dodajte neko drugo")
                TextBox2.Focus()
                ' Return inside Try still runs Finally, so rs and con are closed and the form
                ' stays open for another username.
                Return
            End If
            ' Populating table.
            rs.AddNew()
            rs.Fields("imeiprezime").Value = TextBox1.Text
            rs.Fields("korisnickoime").Value = TextBox2.Text
            rs.Fields("lozinka").Value = TextBox3.Text
            ' Only the first character of the selected item is stored, so an item whose text
            ' starts with "2" stores "2".
            rs.Fields("nivo").Value = Microsoft.VisualBasic.Left(ComboBox1.Text, 1)
            ' Updating table.
            rs.Update()
            Finally
                If rs IsNot Nothing Then rs.Close()
                con.Close()
            End Try
            ' Reached only after Update succeeds; if any DAO call throws, Finally closes the
            ' objects and the exception propagates without closing the form.
            Close()
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' An empty or duplicate-free username passes silently; on a match the focus is pushed back,
    ''' but nothing stops the user from leaving again.
    ''' </summary>
    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        Dim dbS As New DAO.DBEngine
        Dim con As DAO.Database = dbS.OpenDatabase(ModQUAVIRIA.appPath & "\quaviria.mdb")
        Dim rs As DAO.Recordset
        Dim qd As DAO.QueryDef = con.CreateQueryDef("", "PARAMETERS pKorisnickoIme Text(255); select * from administratori where korisnickoime = pKorisnickoIme ")
        qd.Parameters("pKorisnickoIme").Value = TextBox2.Text
        rs = qd.OpenRecordset()
        If rs.RecordCount > 0 Then
            MsgBox("Korisničko ime se već koristi dodajte neko drugo")
            TextBox2.Focus()
        End If
        rs.Close()
        qd.Close()
        con.Close()
    End Sub

    Private Sub frmDodajKorisnika_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
