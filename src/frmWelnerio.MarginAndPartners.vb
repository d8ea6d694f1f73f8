' Computes journal balances from a company- and year-specific temporary journal database and
' brings partners from a remote unit's database into the local partner register, all through DAO.
' Choosing an entry in ComboBox2 builds the source database path, stores it in BAZA_IZVOR and,
' while PartneriUsaglaseni is 0, runs the partner reconciliation, which sets that flag to 1 when
' it finishes. PartnerSifra then maps a JIB to a local partner code. Each routine opens its own
' DBEngine and database.
Imports quaviria.ModQUAVIRIA
Imports System.IO
Imports System.IO.Compression


Partial Public Class frmWelnerio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns debit minus credit for one document, rounded to two decimals via Format. Type "001"
    ''' keeps the sign and other types get the absolute value: sums of 120.456 and 200 give -79.54
    ''' for "001" and 79.54 otherwise. No matching rows make SUM Null, so the result stays 0.
    ''' </summary>
    Private Function RazlikaUCijeni(Tipdok As String, BrojDok As String) As Decimal
        Dim w As DAO.Database
        Dim rs As DAO.Recordset
        Dim cn1 As DAO.DBEngine


        RazlikaUCijeni = 0

        cn1 = New DAO.DBEngine
        w = cn1.OpenDatabase(appPath + "\" & FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb")

        ' Apostrophes are doubled so values stay inside the SQL string literals.
        rs = w.OpenRecordset("Select sum(duguje)- sum(potrazuje) from dnevnik where tipdok = '" & Replace(Tipdok, "'", "''") & "' and brojdok = '" & Replace(BrojDok, "'", "''") & "'")

        If Not IsDBNull(rs.Fields(0).Value) Then
            If Tipdok = "001" Then
                RazlikaUCijeni = Format(rs.Fields(0).Value, "0.00")
            Else
                If CDec(Format(rs.Fields(0).Value, "0.00")) < 0 Then
                    RazlikaUCijeni = -CDec(Format(rs.Fields(0).Value, "0.00"))
                Else
                    RazlikaUCijeni = Format(rs.Fields(0).Value, "0.00")
                End If
            End If
        End If

        w.Close()

    End Function

    ''' <summary>
    ''' Totals all dnevnik rows whatever the arguments. Both branches yield debit total minus credit
    ''' total, so 50 and 80 give -30; a Null in either sum leaves 0.
    ''' </summary>
    Private Function RazlikaUCijeniUlazi(Tipdok As String, BrojDok As String) As Decimal
        Dim w As DAO.Database
        Dim rs As DAO.Recordset
        Dim cn1 As DAO.DBEngine


        RazlikaUCijeniUlazi = 0

        cn1 = New DAO.DBEngine
        w = cn1.OpenDatabase(appPath + "\" & FIRMA_SIFRA + "_" + POSLOVNA_GODINA + "_knjizenjaTMP.mdb")

        rs = w.OpenRecordset("Select sum(duguje), sum(potrazuje) from dnevnik")

        If Not IsDBNull(rs.Fields(0).Value) And Not IsDBNull(rs.Fields(1).Value) Then
            If CDec(Format(rs.Fields(0).Value, "0.00")) < 0 Then
                RazlikaUCijeniUlazi = CDec(Format(rs.Fields(0).Value, "0.00")) - CDec(Format(rs.Fields(1).Value, "0.00"))
            Else
                RazlikaUCijeniUlazi = -(CDec(Format(rs.Fields(1).Value, "0.00")) - CDec(Format(rs.Fields(0).Value, "0.00")))
            End If
        End If

        w.Close()

    End Function

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged

        ' A cleared selection reports index -1 and is ignored.
        If ComboBox2.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim myDownloads As String = GetDownloadsFolder()
        Dim dirDownloads As DirectoryInfo = New DirectoryInfo(myDownloads)


        TextBox1.Text = FasciklaPreuzimanja & "\" & ComboBox2.Text
        ' For a past working year, the last 10 characters are replaced so that year 2019 yields
        ' "...\arhiva19\ks2015.mdb". The 6 characters starting 19 from the end already read
        ' "arhiva" in such a path, which stops a second replacement.
        If POSLOVNA_GODINA <> POSLOVNA_GODINA_TEKUCA Then
            If Strings.Left(Strings.Right(TextBox1.Text, 19), 6) <> "arhiva" Then
                Dim str As String = Strings.Left(TextBox1.Text, Len(TextBox1.Text) - 10) & "arhiva" & Strings.Right(POSLOVNA_GODINA, 2) & "\ks2015.mdb"
                TextBox1.Text = str
            End If
        End If
        BAZA_IZVOR = TextBox1.Text
        ' The flag stops reconciliation from running again after one run has completed.
        If PartneriUsaglaseni = 0 Then
            If BAZA_IZVOR <> "" Then
                MsgBox("Usaglasiću podatke o partnerima udaljene poslovne jedinice")
                UsaglasavanjePartnera()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds each source partner whose JIB is absent from PARTNERI_A to that register. The form
    ''' stays disabled while DoEvents keeps the window repainting.
    ''' </summary>
    Private Sub UsaglasavanjePartnera()
        Enabled = False
        Dim cn1 As DAO.DBEngine
        Dim w1, w2 As DAO.Database
        Dim rs1, rs2, rs3 As DAO.Recordset

        cn1 = New DAO.DBEngine
        w2 = cn1.OpenDatabase(PARTNERI_A)
        w1 = cn1.OpenDatabase(BAZA_IZVOR)

        rs2 = w1.OpenRecordset("select * from partneri order by val(sifra)")

        Try
        While Not rs2.EOF
            System.Windows.Forms.Application.DoEvents()

            Dim JIB As String = If(IsDBNull(rs2.Fields("jib").Value), "", CStr(rs2.Fields("jib").Value))

            ' A failing statement ends the loop, closes the databases and is reported.
            rs1 = w2.OpenRecordset("Select * from partneri where jib = '" & Replace(JIB, "'", "''") & "'")
            ' The new code is the highest numeric local code plus one, so 157 gives "158".
            If rs1.RecordCount = 0 Then
                rs3 = w2.OpenRecordset("select * from partneri order by val(sifra)")
                rs3.MoveLast(0)
                Dim sifra As String = LTrim(RTrim((Val(rs3.Fields("sifra").Value) + 1).ToString))
                rs1.AddNew()
                ' Columns are copied by position from index 2, so both tables need the same column
                ' order. Index 1 then receives the new code.
                For i As Integer = 2 To rs2.Fields.Count - 1
                    rs1.Fields(i).Value = rs2.Fields(i).Value
                Next i
                rs1.Fields(1).Value = sifra
                rs1.Update(1, False)
            End If
            rs2.MoveNext()
        End While
        Catch ex As Exception
            w2.Close()
            w1.Close()
            Enabled = True
            MsgBox(ex.Message)
            Exit Sub
        End Try
        w2.Close()
        w1.Close()
        ' Reached only when every source row was processed without an exception.
        PartneriUsaglaseni = 1
        MsgBox("Usaglasavanje partnera je zavrseno. Mozete nastaviti")
        Enabled = True
    End Sub
    ''' <summary>
    ''' Returns the code of the first local partner with this JIB, or "NEPOZNATO" when none matches.
    ''' </summary>
    Private Function PartnerSifra(JIB As String) As String
        Dim cn1 As DAO.DBEngine
        Dim w1 As DAO.Database
        Dim rs1 As DAO.Recordset

        cn1 = New DAO.DBEngine
        w1 = cn1.OpenDatabase(PARTNERI_A)
        rs1 = w1.OpenRecordset("select * from partneri where jib = '" & Replace(JIB, "'", "''") & "'")

        If rs1.RecordCount > 0 Then
            PartnerSifra = rs1.Fields("sifra").Value
        Else
            PartnerSifra = "NEPOZNATO"
        End If
        w1.Close()
    End Function

End Class
