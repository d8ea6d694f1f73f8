' Appends closing entries to the dnevnik table in the current year's knjizenja.mdb, one for each
' account whose code begins with a given two-character prefix and still carries a balance. Both
' subs follow the same path. A grouped query lists the candidate accounts, a query on a second
' connection re-sums duguje and potrazuje for each account, and a row is added only when those
' sums differ. Dates come from DateTimePicker1 on frmZakljucnaKnjizenjaPro, and that form's
' ProgressBar1 advances as the accounts are processed. KnjizenjeZak6 posts the difference to the
' side opposite the larger total, while KnjizenjeZak5 always posts its absolute value to
' potrazuje.
Imports DAO

Module modZakljucna
    ''' <summary>
    ''' KontoZ is compared with Left(konto,2), so a value longer than two characters matches no
    ''' account.
    ''' </summary>
    Public Sub KnjizenjeZak6(ByVal KontoZ As String, ByVal Duguje As Boolean, ByVal Potrazuje As Boolean, ByVal brNaloga As String)
        Dim DBS As DAO.DBEngine
        DBS = New DAO.DBEngine
        Dim db As Database, db1 As Database
        db = DBS.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        Dim rs As Recordset, rs1 As Recordset

        ' rs is the recordset on dnevnik that receives every new closing row; it stays open for
        ' the whole loop and is released only when db closes at the end.
        rs = db.OpenRecordset("dnevnik")
        Dim UpitSQL2 As String
        'desavale su greske u bilansu pa sam dodao grupisanje
        UpitSQL2 = "PARAMETERS pKontoZ Text ( 255 );" & vbCrLf & _
                   "SELECT DISTINCTROW dnevnik.konto, Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje]" & vbCrLf & _
                   "FROM dnevnik" & vbCrLf & _
                   "where left(konto,2) = pKontoZ" & vbCrLf & _
                   "        GROUP BY dnevnik.konto" & vbCrLf & _
                   "HAVING (((Sum(dnevnik.duguje))<>0)) OR (((Sum(dnevnik.potrazuje))<>0));"
        Dim qd As QueryDef
        qd = db.CreateQueryDef("", UpitSQL2)
        qd.Parameters("pKontoZ").Value = KontoZ
        ' rs1 yields one row per account under the prefix and drops accounts whose debit and
        ' credit totals are both zero; an account with equal nonzero totals still appears and is
        ' skipped later by the difference check.
        rs1 = qd.OpenRecordset()
        Dim SifraKonta As String
        Do While Not rs1.EOF
            Application.DoEvents()
            SifraKonta = rs1.Fields("konto").Value
            ' A separate connection to the same file is opened for each account, and it is closed
            ' in both branches below.
            db1 = DBS.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
            Dim rs2 As Recordset
            Dim qd2 As QueryDef
            ' The select lists sum(duguje) twice, so Fields(1) is the debit total and Fields(2)
            ' the credit total; Fields(0) is never read.
            qd2 = db1.CreateQueryDef("", "PARAMETERS pKonto Text ( 255 );" & vbCrLf & "SELECT sum(duguje), sum(duguje), Sum(potrazuje) from dnevnik where konto = pKonto")
            qd2.Parameters("pKonto").Value = SifraKonta
            rs2 = qd2.OpenRecordset()
            ' Only a nonzero balance produces a row; debit 200 and credit 200 give 0, so nothing
            ' is posted.
            If (rs2.Fields(1).Value - rs2.Fields(2).Value) <> 0 Then
                rs.AddNew()
                ' Every field from index 1 on is pre-filled, with 0 for type codes 3, 4, 5 or 8
                ' and an empty string otherwise, so the specific assignments below only overwrite
                ' what they need; field 0 is not touched.
                For i = 1 To rs.Fields.Count - 1
                    If rs.Fields(i).Type = 3 Or rs.Fields(i).Type = 4 Or rs.Fields(i).Type = 5 Or rs.Fields(i).Type = 8 Then
                        rs.Fields(i).Value = 0
                    Else
                        rs.Fields(i).Value = ""
                    End If
                Next

                rs.Fields("brojnaloga").Value = brNaloga
                rs.Fields("Sifrafirme").Value = FIRMA_SIFRA
                rs.Fields("Sifrapj").Value = FIRMA_SIFRA
                rs.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                rs.Fields("tipdok").Value = "99"
                rs.Fields("brojdok").Value = brNaloga
                rs.Fields("Konto").Value = SifraKonta
                rs.Fields("nazivkonta").Value = NazivKonta(SifraKonta)
                ' All three date fields receive the same picker value as text in dd.MM.yyyy form.
                rs.Fields("datumknjizenja").Value = Format(frmZakljucnaKnjizenjaPro.DateTimePicker1.Value, "dd.MM.yyyy")
                rs.Fields("datumdokumenta").Value = Format(frmZakljucnaKnjizenjaPro.DateTimePicker1.Value, "dd.MM.yyyy")
                rs.Fields("datumprijema").Value = Format(frmZakljucnaKnjizenjaPro.DateTimePicker1.Value, "dd.MM.yyyy")
                rs.Fields("nazivdok").Value = "Zakljucno knjizenje"
                rs.Fields("Duguje").Value = 0
                rs.Fields("potrazuje").Value = 0
                ' provera duguje i potrazuje i detrminisanje odredisnog konta                
                Dim Duguje1 As Decimal, Potrazuje1 As Decimal
                Duguje1 = rs2.Fields(1).Value
                Potrazuje1 = rs2.Fields(2).Value
                ' If credit exceeds debit, the difference goes to duguje. For example, debit 100
                ' and credit 250 post duguje 150. Otherwise potrazuje gets the difference, so
                ' debit 300 and credit 50 post potrazuje 250.
                If Duguje1 - Potrazuje1 < 0 Then
                    rs.Fields("duguje").Value = Potrazuje1 - Duguje1
                    rs.Fields("Potrazuje").Value = 0
                Else
                    rs.Fields("Potrazuje").Value = Duguje1 - Potrazuje1
                    rs.Fields("duguje").Value = 0
                End If

                rs.Fields("datumblagajne").Value = 0
                rs.Fields("epdvporeski").Value = "00-00"
                rs.Fields("tipknj").Value = "AFIK"
                rs.Update()
                db1.Close()
            Else
                db1.Close()
            End If

            ' The bar follows rs1's relative position and is set after the current account has
            ' been handled.
            frmZakljucnaKnjizenjaPro.ProgressBar1.Value = rs1.PercentPosition + 0.001
            rs1.MoveNext()
        Loop
        ' db1 has already been closed on every pass, so only the main connection remains to close
        ' here.
        db.Close()

    End Sub
   ''' <summary>
   ''' Runs the same steps as KnjizenjeZak6 up to the posting; only the side that receives the
   ''' balance differs.
   ''' </summary>
   Public Sub KnjizenjeZak5(ByVal KontoZ As String, ByVal Duguje As Boolean, ByVal Potrazuje As Boolean, ByVal brNaloga As String)
        Dim DBS As DAO.DBEngine
        DBS = New DAO.DBEngine
        Dim db As Database, db1 As Database
        db = DBS.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        Dim rs As Recordset, rs1 As Recordset

        rs = db.OpenRecordset("dnevnik")
        Dim UpitSQL2 As String
        'desavale su greske u bilansu pa sam dodao grupisanje
        UpitSQL2 = "PARAMETERS pKontoZ Text ( 255 );" & vbCrLf & _
                   "SELECT DISTINCTROW dnevnik.konto, Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje]" & vbCrLf & _
                   "FROM dnevnik" & vbCrLf & _
                   "where left(konto,2) = pKontoZ" & vbCrLf & _
                   "        GROUP BY dnevnik.konto" & vbCrLf & _
                   "HAVING (((Sum(dnevnik.duguje))<>0)) OR (((Sum(dnevnik.potrazuje))<>0));"
        Dim qd As QueryDef
        qd = db.CreateQueryDef("", UpitSQL2)
        qd.Parameters("pKontoZ").Value = KontoZ
        rs1 = qd.OpenRecordset()
        Dim SifraKonta As String
        Do While Not rs1.EOF
            Application.DoEvents()
            SifraKonta = rs1.Fields("konto").Value
            db1 = DBS.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
            Dim rs2 As Recordset
            Dim qd2 As QueryDef
            qd2 = db1.CreateQueryDef("", "PARAMETERS pKonto Text ( 255 );" & vbCrLf & "SELECT sum(duguje), sum(duguje), Sum(potrazuje) from dnevnik where konto = pKonto")
            qd2.Parameters("pKonto").Value = SifraKonta
            rs2 = qd2.OpenRecordset()
            If (rs2.Fields(1).Value - rs2.Fields(2).Value) <> 0 Then
                rs.AddNew()
                For i = 1 To rs.Fields.Count - 1
                    If rs.Fields(i).Type = 3 Or rs.Fields(i).Type = 4 Or rs.Fields(i).Type = 5 Or rs.Fields(i).Type = 8 Then
                        rs.Fields(i).Value = 0
                    Else
                        rs.Fields(i).Value = ""
                    End If
                Next

                rs.Fields("brojnaloga").Value = brNaloga
                rs.Fields("Sifrafirme").Value = FIRMA_SIFRA
                rs.Fields("Sifrapj").Value = FIRMA_SIFRA
                rs.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                rs.Fields("tipdok").Value = "99"
                rs.Fields("brojdok").Value = brNaloga
                rs.Fields("Konto").Value = SifraKonta
                rs.Fields("nazivkonta").Value = NazivKonta(SifraKonta)
                rs.Fields("datumknjizenja").Value = Format(frmZakljucnaKnjizenjaPro.DateTimePicker1.Value, "dd.MM.yyyy")
                rs.Fields("datumdokumenta").Value = Format(frmZakljucnaKnjizenjaPro.DateTimePicker1.Value, "dd.MM.yyyy")
                rs.Fields("datumprijema").Value = Format(frmZakljucnaKnjizenjaPro.DateTimePicker1.Value, "dd.MM.yyyy")
                rs.Fields("nazivdok").Value = "Zakljucno knjizenje"
                ' duguje is not assigned again in this sub, so every closing row it writes carries
                ' its amount in potrazuje.
                rs.Fields("Duguje").Value = 0
                rs.Fields("potrazuje").Value = 0
                ' provera duguje i potrazuje i detrminisanje odredisnog konta                
                Dim Duguje1 As Decimal, Potrazuje1 As Decimal
                Duguje1 = rs2.Fields(1).Value
                Potrazuje1 = rs2.Fields(2).Value
                ' potrazuje receives the absolute balance either way: debit 300 and credit 50 give
                ' 250, and debit 100 and credit 250 give -150, which is negated to 150.
                If Duguje1 - Potrazuje1 > 0 Then
                    rs.Fields("potrazuje").Value = Duguje1 - Potrazuje1
                Else
                    rs.Fields("potrazuje").Value = 0 - (Duguje1 - Potrazuje1)
                End If

                rs.Fields("datumblagajne").Value = 0
                rs.Fields("epdvporeski").Value = "00-00"
                rs.Fields("tipknj").Value = "AFIK"
                ' Update commits the row to dnevnik; db1 is then closed in either branch before
                ' the loop moves on.
                rs.Update()
                db1.Close()
            Else
                db1.Close()
            End If

            ' Progress tracking matches KnjizenjeZak6 and is driven by rs1's position before
            ' MoveNext.
            frmZakljucnaKnjizenjaPro.ProgressBar1.Value = rs1.PercentPosition + 0.001
            rs1.MoveNext()
        Loop
        db.Close()

    End Sub
End Module
