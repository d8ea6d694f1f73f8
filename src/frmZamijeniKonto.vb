' Swaps one account code (konto) for another in the dnevnik table of the selected company's
' knjizenja.mdb, but only for entries whose posting date lies in the chosen range. Button2 turns
' TextBox1's code into TextBox2's and then enables Button3, which runs the same update with the
' codes swapped over the range currently picked. Each update opens the database under FIRMA_PATH
' in the folder named by frmMain.ComboBox1 and closes it in Finally. Load presets the range to the
' business year.
Imports DAO

Public Class frmZamijeniKonto


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim D1 As Integer
        Dim D2 As Integer


        ' yyMMdd orders year, then month, then day, so within one century a later date gives a
        ' larger number.
        D1 = Format(DateTimePicker1.Value, "yyMMdd")
        D2 = Format(DateTimePicker2.Value, "yyMMdd")

        Dim odgovor As Integer

        odgovor = MsgBox("Konto " & TextBox1.Text & " bit će zamijenjen sa kontom " & TextBox2.Text & " Da li ste sigurni", vbYesNo)
        ' 7 is the No answer of a vbYesNo box, and any other answer goes ahead.
        If odgovor = 7 Then
            Exit Sub
        End If


        Dim Gok As String

        Gok = frmMain.ComboBox1.Text

        Dim db As DAO.DBEngine = New DAO.DBEngine
        Dim dbs As DAO.Database = db.OpenDatabase(FIRMA_PATH & "\" & Gok & "\" & "knjizenja.mdb")
        Try
            ' The text date is rebuilt as yymmdd, e.g. 05.03.24 gives 24 & 03 & 05 = 240305, then
            ' compared with D1 and D2; apostrophes are doubled so each code stays one SQL literal.
            dbs.Execute("update dnevnik set konto = '" & Replace(TextBox2.Text, "'", "''") & "' where konto = '" & Replace(TextBox1.Text, "'", "''") & "' and val(right(datumknjizenja,2) & mid(datumknjizenja, 4,2) & left(datumknjizenja,2)) >= '" & D1 & "' and val(right(datumknjizenja,2) & mid(datumknjizenja, 4,2) & left(datumknjizenja,2)) <= '" & D2 & "'")


        Finally
            dbs.Close()
        End Try


        MsgBox("Konto je zamijenjen.")

        ' Undo is offered only after the swap has run.
        Button3.Enabled = True
        Button1.Text = "Zatvori"


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim D1 As Integer
        Dim D2 As Integer


        D1 = Format(DateTimePicker1.Value, "yyMMdd")
        D2 = Format(DateTimePicker2.Value, "yyMMdd")

        Dim odgovor As Integer

        ' The codes are named in reverse order, since this moves entries from TextBox2's code back
        ' to TextBox1's.
        odgovor = MsgBox("Konto " & TextBox2.Text & " bit će zamijenjen sa kontom " & TextBox1.Text & " Da li ste sigurni", vbYesNo)
        If odgovor = 7 Then
            Exit Sub
        End If


        Dim Gok As String

        Gok = frmMain.ComboBox1.Text

        Dim db As DAO.DBEngine = New DAO.DBEngine
        Dim dbs As DAO.Database = db.OpenDatabase(FIRMA_PATH & "\" & Gok & "\" & "knjizenja.mdb")
        Try
            dbs.Execute("update dnevnik set konto = '" & Replace(TextBox1.Text, "'", "''") & "' where konto = '" & Replace(TextBox2.Text, "'", "''") & "' and val(right(datumknjizenja,2) & mid(datumknjizenja, 4,2) & left(datumknjizenja,2)) >= '" & D1 & "' and val(right(datumknjizenja,2) & mid(datumknjizenja, 4,2) & left(datumknjizenja,2)) <= '" & D2 & "'")


        Finally
            dbs.Close()
        End Try

        MsgBox("Vraćen je stari konto.")

    End Sub

    Private Sub frmZamijeniKonto_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim trenutna_godina As String
        trenutna_godina = Format(Date.Today, "yyyy")
        ' CDate parses the dd.MM.yyyy text using the current culture.
        DateTimePicker1.Value = CDate("01.01." & POSLOVNA_GODINA)
        DateTimePicker2.Value = Date.Today
        ' Ako je u pitanju arhivska godina onda odredi datume na kraju arhivske godine inače danas
        If POSLOVNA_GODINA <> trenutna_godina Then
            DateTimePicker2.Value = CDate("31.12." & POSLOVNA_GODINA)
        End If


    End Sub

End Class
