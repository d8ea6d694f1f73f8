''' <summary>
''' A form that copies one company's "BazaSema" database file over another's, using company rows
''' from the firme table in the main database. On load, ComboBox1 is filled with every company
''' except the current one (FIRMA_SIFRA). Button2 picks the direction from SEMA_IE. For 0 (import),
''' the selected company's file overwrites the current company's file. For 1 (export), the current
''' company's file overwrites the selected company's file, or every other company's file when
''' CheckBox1 is checked. Each copy overwrites the target and is silently skipped if the source file
''' does not exist.
''' </summary>
Public Class frmInportseme
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()

        frmSema.Show()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Only the values 0 and 1 trigger an action; any other SEMA_IE value makes the button do
        ' nothing.
        If SEMA_IE = 0 Then
            Call Inport()
        End If
        If SEMA_IE = 1 Then
            Call Export()
        End If
    End Sub

    Private Sub Export()
        Dim BazaDestinacijaSema As String
        Dim BazaFirmaSema As String
        ' When checked, the combo selection is ignored and ExportUSve copies to all other
        ' companies instead.
        If CheckBox1.Checked = True Then
            Call ExportUSve()
            Exit Sub
        End If
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database
        Dim rs1 As DAO.Recordset

        Dim rs2 As DAO.Recordset

        db = dbe.OpenDatabase(PATH_GLAVNA_BAZA)
        Try

        ' The first 13 characters of the combo entry are used as the jib, and single quotes are
        ' doubled so the SQL literal stays closed, e.g. 12'4 becomes 12''4.
        rs2 = db.OpenRecordset("select * from firme where jib ='" & Replace(Microsoft.VisualBasic.Left(ComboBox1.Text, 13), "'", "''") & "'")
        ' An empty or unmatched combo text ends here, and the Finally block still closes db.
        If rs2.EOF Then
            MsgBox("Izaberite firmu")
            Exit Sub
        End If
        BazaDestinacijaSema = rs2.Fields("BazaSema").Value


        rs1 = db.OpenRecordset("select * from firme where jib ='" & Replace(FIRMA_SIFRA, "'", "''") & "'")
        BazaFirmaSema = rs1.Fields("BazaSema").Value
        Finally
            db.Close()
        End Try

        ' The completion message below is shown even when the source file was missing and nothing
        ' was copied.
        If System.IO.File.Exists(BazaFirmaSema) Then

            System.IO.File.Copy(BazaFirmaSema, BazaDestinacijaSema, True)
        End If
        MsgBox("Export je završen")
        Me.Close()
    End Sub
    Private Sub ExportUSve()
        Dim BazaDestinacijaSema As String
        Dim BazaFirmaSema As String
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database
        Dim rs1 As DAO.Recordset
        Dim rs3 As DAO.Recordset

        db = dbe.OpenDatabase(PATH_GLAVNA_BAZA)


        rs1 = db.OpenRecordset("select * from firme where jib ='" & Replace(FIRMA_SIFRA, "'", "''") & "'")
        BazaFirmaSema = rs1.Fields("BazaSema").Value
        rs3 = db.OpenRecordset("select * from firme")

        While Not rs3.EOF
            ' The current company's own row is skipped so its file is never copied onto itself.
            If rs3.Fields("jib").Value <> FIRMA_SIFRA Then
                BazaDestinacijaSema = rs3.Fields("BazaSema").Value
                If System.IO.File.Exists(BazaFirmaSema) Then

                    System.IO.File.Copy(BazaFirmaSema, BazaDestinacijaSema, True)
                End If

            End If

            rs3.MoveNext()
        End While

        db.Close()


        MsgBox("Export je završen")
        Me.Close()

    End Sub
    Private Sub Inport()
        Dim dbe As New DAO.DBEngine

        Dim db1 As DAO.Database
        Dim rsex As DAO.Recordset
        Dim rs1 As DAO.Recordset
        Dim BazaFirmaSema As String
        Dim BazaDestinacijaSema As String
        db1 = dbe.OpenDatabase(PATH_GLAVNA_BAZA)
        ' Here the selected company is the source and the current company is the destination, the
        ' reverse of Export.
        rs1 = db1.OpenRecordset("select * from firme where jib ='" & Replace(Microsoft.VisualBasic.Left(ComboBox1.Text, 13), "'", "''") & "'")
        If rs1.EOF Then
            db1.Close()
            MsgBox("Izaberite firmu")
            Exit Sub
        End If
        BazaFirmaSema = rs1.Fields("BazaSema").Value
        rsex = db1.OpenRecordset("select * from firme where jib ='" & Replace(FIRMA_SIFRA, "'", "''") & "'")
        BazaDestinacijaSema = rsex.Fields("BazaSema").Value
        ' The database is closed before the copy, so the file copy runs with no open DAO
        ' connection.
        db1.Close()
        If System.IO.File.Exists(BazaFirmaSema) Then

            System.IO.File.Copy(BazaFirmaSema, BazaDestinacijaSema, True)
        End If
        MsgBox("Inport je završen")
        Me.Close()
        frmSema.Show()
    End Sub

    Private Sub frmInportseme_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim dbe As New DAO.DBEngine

        Dim db1 As DAO.Database
        Dim rs1 As DAO.Recordset

        db1 = dbe.OpenDatabase(PATH_GLAVNA_BAZA)

        rs1 = db1.OpenRecordset("select * from firme order by naziv")
        BrojFirmi = rs1.RecordCount
        While Not rs1.EOF

            ' Excluding the current company keeps it from being chosen as its own source or
            ' target.
            If rs1.Fields("JIB").Value <> FIRMA_SIFRA Then
                ComboBox1.Items.Add(rs1.Fields(1).Value & " - " & rs1.Fields(3).Value)

            End If

            rs1.MoveNext()
        End While
        db1.Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            ' Hiding the combo shows that the export will go to every company, not to one selected
            ' company.
            ComboBox1.Visible = False
        Else
            ComboBox1.Visible = True
        End If
    End Sub
End Class
