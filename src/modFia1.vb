' Rebuilds four summary tables in a per-company, per-year temporary Access database from the
' journal table dnevnik in that year's knjizenja.mdb, using DAO. Each public routine empties its
' own target table and then walks account prefixes of one, two and three digits within a fixed
' range of leading digits. For each prefix it sums the journal lines whose konto starts with that
' prefix. From those sums it derives a gross magnitude, a correction from negative-amount lines, a
' net magnitude and a prior value taken from 'PS' documents, and it appends a row when the gross
' or prior value is nonzero. Rows are written depth-first, so a two-digit row comes before its
' three-digit rows, and the routines share only the global path, company and year values they
' read.
Imports DAO

Module modFia1
    ''' <summary>
    ''' Fills fiabsa for account classes 0 to 2. It is the only routine here that stores bruto,
    ''' ispravka, neto and prethodna together. Every stored amount is an absolute value rounded to
    ''' whole units, so the table does not keep whether a balance was debit or credit.
    ''' </summary>
    Public Sub IzradiFIABSA()
        Dim bdKnjizenjaPOD As Database
        ' In a VB.NET Dim list each name takes the type written after the list, so bdKnjizenjaPOD1
        ' and bdKnjizenjaPOD2 are both Database. The same holds for the Recordset, String and
        ' Decimal lists below.
        Dim bdKnjizenjaPOD1, bdKnjizenjaPOD2 As Database
        Dim bdFikprii As Database
        Dim wrkDefault As DBEngine
        Dim rds, rdsPrihodiPrenesena As Recordset
        Dim tmpKonto, tmpOpis As String
        ' These hold the working amounts for the prefix being processed. They are zeroed before
        ' each prefix's query so that an empty prefix cannot inherit the figures of the one before
        ' it.
        Dim uBruto, uNeto, uPretodna, uIspravka As Decimal
        Dim Klasa As Integer
        Dim Klasa1 As Integer
        Dim Klasa2 As Integer
        ' One DAO engine instance opens every database this routine touches, including the extra
        ' handles on knjizenja.mdb that are opened inside the loops.
        wrkDefault = New DBEngine
        ' The target is a temporary file in appPath whose name is built from FIRMA_SIFRA and
        ' POSLOVNA_GODINA. The source is the year folder's knjizenja.mdb under FIRMA_PATH, which
        ' holds dnevnik.
        bdFikprii = wrkDefault.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        bdKnjizenjaPOD = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        ' Emptying the table first makes each call a full rebuild. Without it, rows from an
        ' earlier run would stay alongside the new ones.
        bdFikprii.Execute("delete * from fiabsa")
        Dim rstFiabsa As Recordset
        ' The recordset is opened on the bare table name and is used only for AddNew/Update
        ' appends for the rest of the routine.
        rstFiabsa = bdFikprii.OpenRecordset("fiabsa")
        ' The class loop sets the leading account digit to 0, 1 and 2 in turn.
        For Klasa = 0 To 2
            ' This query totals the one-digit prefix. Str puts a leading space before non-negative
            ' numbers, so LTrim/RTrim turn Str(1) into '1' before it is quoted. The 19 in
            ' left(nazivdok,19) is the length of 'Zakljucno knjizenje', so documents whose name
            ' starts with that text are excluded. Only lines with a positive debit or credit are
            ' counted.
            rds = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                   "FROM dnevnik" & vbCrLf &
                                   "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,1) ='" & RTrim(LTrim(Str(Klasa))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                   )
            uBruto = 0
            uNeto = 0
            uPretodna = 0
            uIspravka = 0
            ' Without GROUP BY the aggregate returns one row whose sums are Null when no line
            ' matches. That Null is what marks an empty class here, and an empty class writes no
            ' row and goes straight to its two-digit prefixes.
            If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                tmpKonto = RTrim(LTrim(Str(Klasa)))
                ' The text NazivKonta returns for the prefix is stored unchanged in pozicija.
                tmpOpis = NazivKonta(tmpKonto)

                ' The gross amount is the absolute difference of the two sums. A debit sum of 1200
                ' and a credit sum of 1500 give -300, which the next line turns into 300.
                uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                uIspravka = 0
                ' This second query covers the same prefix, still without closing documents, but
                ' selects only lines with a negative debit or credit. Its two sums drive the
                ' correction amount.
                rdsPrihodiPrenesena = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                            "            From dnevnik" & vbCrLf &
                            "            Where  left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and Left(Konto, 1) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                ' The correction is the magnitude of a negative sum. A debit sum of -80 sets
                ' uIspravka to 80, and a negative credit sum, which is checked second, then sets
                ' it to that sum's own magnitude.
                If rdsPrihodiPrenesena.RecordCount > 0 Then
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                        If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                            uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                        End If
                    End If
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                        If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                            uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                        End If
                    End If
                End If
                ' Net is the absolute value of gross minus correction. Gross 300 with correction
                ' 80 gives 220, and gross 50 with correction 80 gives -30, which is stored as 30.
                uNeto = uBruto - uIspravka
                If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                uPretodna = 0
                ' The prior value is the net debit minus credit over lines whose document name is
                ' exactly 'PS'. Unlike the two queries above, this one filters neither by sign nor
                ' by closing documents.
                rdsPrihodiPrenesena = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                            "            From dnevnik" & vbCrLf &
                            "            Where nazivdok = 'PS' and Left(Konto, 1) = '" & tmpKonto & "'")
                If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                    uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                End If
                ' The prior value is also kept as a magnitude, so a PS balance of -450 becomes
                ' 450.
                If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                ' A row is written only when gross or prior is nonzero. For example, debit 500 and
                ' credit 500 with no PS lines give 0 and 0, so no row is added for that prefix.
                If uBruto > 0 Or uPretodna > 0 Then
                    rstFiabsa.AddNew()
                    rstFiabsa.Fields("gruparacuna").Value = tmpKonto
                    rstFiabsa.Fields("pozicija").Value = tmpOpis
                    ' Format with "#,0" rounds to whole units and inserts the current culture's
                    ' group separator, so 1234.6 is stored as text like 1,235.
                    rstFiabsa.Fields("bruto").Value = Format(uBruto, "#,0")
                    rstFiabsa.Fields("ispravka").Value = Format(uIspravka, "#,0")
                    rstFiabsa.Fields("neto").Value = Format(uNeto, "#,0")
                    rstFiabsa.Fields("prethodna").Value = Format(uPretodna, "#,0")
                    ' dbUpdateRegular commits the new row immediately, which has to happen before
                    ' the next AddNew on the same recordset.
                    rstFiabsa.Update(UpdateTypeEnum.dbUpdateRegular, False)
                End If
            End If

            ' A second handle on the same source file serves this class's two-digit prefixes. It
            ' is opened once per class pass and closed after that class's inner loops finish.
            bdKnjizenjaPOD1 = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
            ' The second digit runs 0 to 9, giving ten two-digit prefixes per class; class 2, for
            ' instance, yields '20' to '29'.
            For klasa1 = 0 To 9
                uBruto = 0
                uNeto = 0
                uPretodna = 0
                uIspravka = 0
                ' These are the same positive-amount totals as the class query, but matched on
                ' left(konto,2) against the class digit followed by the second digit.
                rds = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                   "FROM dnevnik" & vbCrLf &
                                   "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,2) ='" & RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                   )
                ' The aggregate query returns one row even when nothing matches, so RecordCount is
                ' above zero and this block also runs for empty prefixes. Gross then stays 0
                ' unless the sums are filled.
                If rds.RecordCount > 0 Then
                    tmpKonto = RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1)))
                    tmpOpis = NazivKonta(tmpKonto)

                    If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(0).Value) Then
                        uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                        If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                    End If
                    uIspravka = 0
                    ' The two-digit correction uses the same negative-amount selection as the
                    ' class level, now on left(Konto,2).
                    rdsPrihodiPrenesena = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                                                           "            From dnevnik" & vbCrLf &
                                                           "            Where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and  Left(Konto, 2) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                    ' The correction rule matches the class level: it takes the magnitude of a
                    ' negative debit sum, then of a negative credit sum if there is one.
                    If rdsPrihodiPrenesena.RecordCount > 0 Then
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                            If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                                uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                            End If
                        End If
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                            If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                                uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                            End If
                        End If
                    End If
                    ' Net for the two-digit prefix is again |gross - correction|, taken before the
                    ' PS lookup.
                    uNeto = uBruto - uIspravka
                    If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                    uPretodna = 0
                    ' The PS balance for the two-digit prefix is looked up even when gross came
                    ' out 0, so a prefix with only PS lines can still produce a row.
                    rdsPrihodiPrenesena = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                                                           "            From dnevnik" & vbCrLf &
                                                           "            Where nazivdok = 'PS' and Left(Konto, 2) = '" & tmpKonto & "'")
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                        uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                    End If
                    If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                    ' The two-digit row is appended before any of its three-digit rows, which
                    ' keeps the table in prefix order: '02' precedes '020' to '029'.
                    If uBruto > 0 Or uPretodna > 0 Then
                        rstFiabsa.AddNew()
                        rstFiabsa.Fields("gruparacuna").Value = tmpKonto
                        rstFiabsa.Fields("pozicija").Value = tmpOpis
                        rstFiabsa.Fields("bruto").Value = Format(uBruto, "#,0")
                        rstFiabsa.Fields("ispravka").Value = Format(uIspravka, "#,0")
                        rstFiabsa.Fields("neto").Value = Format(uNeto, "#,0")
                        rstFiabsa.Fields("prethodna").Value = Format(uPretodna, "#,0")
                        rstFiabsa.Update(UpdateTypeEnum.dbUpdateRegular, False)
                    End If

                End If
                ' A third handle is opened for every two-digit prefix and closed after its ten
                ' three-digit prefixes. This routine therefore keeps at most three handles on
                ' knjizenja.mdb open at once.
                bdKnjizenjaPOD2 = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

                ' The third digit completes a three-digit prefix. Class 0, second digit 2 and
                ' third digit 5 give tmpKonto '025', which matches every konto starting with 025.
                For Klasa2 = 0 To 9
                    uBruto = 0
                    uNeto = 0
                    uPretodna = 0
                    uIspravka = 0
                    ' This is the positive-amount total on left(konto,3) for the concatenated
                    ' three digits.
                    rds = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                           "FROM dnevnik" & vbCrLf &
                                           "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,3) ='" & RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & RTrim(LTrim(Str(Klasa2))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                           )
                    ' At this level the Null test on the sums gates all the work. A prefix with no
                    ' qualifying lines skips the correction query, the PS lookup and the write.
                    If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                        tmpKonto = RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & RTrim(LTrim(Str(Klasa2)))
                        tmpOpis = NazivKonta(tmpKonto)

                        uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                        If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                        uIspravka = 0
                        ' The negative-amount lines for the three-digit prefix supply the
                        ' correction, just as at the shallower levels.
                        rdsPrihodiPrenesena = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                                                               "            From dnevnik" & vbCrLf &
                            "            Where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and  Left(Konto, 3) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                        If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                            If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                                If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                                    uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                                End If
                            End If
                            If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                                If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                                    uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                                End If
                            End If
                        End If
                        ' Net is |gross - correction|; for example, gross 1000 and correction 1200
                        ' give 200.
                        uNeto = uBruto - uIspravka
                        If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                        uPretodna = 0
                        ' This is the PS balance for the three-digit prefix; it is reached only
                        ' when the positive-amount sums were not empty.
                        rdsPrihodiPrenesena = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                                                               "            From dnevnik" & vbCrLf &
                                                               "            Where nazivdok = 'PS' and Left(Konto, 3) = '" & tmpKonto & "'")
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                            uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                        End If
                        If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                        ' The three-digit row follows the same nonzero rule and column layout as
                        ' the rows above it.
                        If uBruto > 0 Or uPretodna > 0 Then
                            rstFiabsa.AddNew()
                            rstFiabsa.Fields("gruparacuna").Value = tmpKonto
                            rstFiabsa.Fields("pozicija").Value = tmpOpis
                            rstFiabsa.Fields("bruto").Value = Format(uBruto, "#,0")
                            rstFiabsa.Fields("ispravka").Value = Format(uIspravka, "#,0")
                            rstFiabsa.Fields("neto").Value = Format(uNeto, "#,0")
                            rstFiabsa.Fields("prethodna").Value = Format(uPretodna, "#,0")
                            rstFiabsa.Update(UpdateTypeEnum.dbUpdateRegular, False)
                        End If

                    End If
                Next
                ' This Close pairs with the open at the top of each second-digit pass.
                bdKnjizenjaPOD2.Close()
            Next
            ' This Close releases the second handle once all of the class's two- and three-digit
            ' prefixes are written.
            bdKnjizenjaPOD1.Close()
        Next
    End Sub
    ''' <summary>
    ''' Runs the same prefix walk for classes 3 and 4 and writes fiabsp. Each row holds gruparacuna,
    ''' pozicija, tekuca and prethodna, where tekuca is the gross magnitude of the positive-amount
    ''' lines.
    ''' </summary>
    Public Sub IzradiFIABSP()
        Dim bdKnjizenjaPOD As Database
        Dim bdKnjizenjaPOD1, bdKnjizenjaPOD2 As Database
        Dim bdFikprii As Database
        Dim wrkDefault As DBEngine
        Dim rds, rdsPrihodiPrenesena As Recordset
        Dim tmpKonto, tmpOpis As String
        Dim uBruto, uNeto, uPretodna, uIspravka As Decimal
        Dim Klasa As Integer
        Dim Klasa1 As Integer
        Dim Klasa2 As Integer
        wrkDefault = New DBEngine
        ' The target file name is built the same way as in IzradiFIABSA, so all four routines
        ' write into the same temporary database.
        bdFikprii = wrkDefault.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        bdKnjizenjaPOD = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' Clearing fiabsp first keeps repeated runs from piling up rows.
        bdFikprii.Execute("delete * from fiabsp")


        Dim rstFiabsp As Recordset
        ' This recordset is only appended to during the class loops.
        rstFiabsp = bdFikprii.OpenRecordset("fiabsp")
        ' The class digit here takes only the values 3 and 4.
        For Klasa = 3 To 4
            ' These are the class totals of positive debits and credits, excluding documents whose
            ' name begins with 'Zakljucno knjizenje'.
            rds = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                   "FROM dnevnik" & vbCrLf &
                "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,1) ='" & RTrim(LTrim(Str(Klasa))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                   )
            uBruto = 0
            uNeto = 0
            uPretodna = 0
            uIspravka = 0
            ' Null sums mean the class has no qualifying lines, so only its two-digit prefixes are
            ' then examined.
            If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                tmpKonto = RTrim(LTrim(Str(Klasa)))
                tmpOpis = NazivKonta(tmpKonto)

                ' The gross amount is |sum of debits - sum of credits|; debit 0 and credit 9000
                ' give 9000.
                uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                uIspravka = 0
                ' Negative debit or credit lines for the class feed uIspravka.
                rdsPrihodiPrenesena = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                            "            From dnevnik" & vbCrLf &
                            "            Where  left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and Left(Konto, 1) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                If rdsPrihodiPrenesena.RecordCount > 0 Then
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                        If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                            uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                        End If
                    End If
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                        If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                            uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                        End If
                    End If
                End If
                uNeto = uBruto - uIspravka
                If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                uPretodna = 0
                ' The prior value comes from 'PS' lines only, with debit minus credit, and is then
                ' made non-negative.
                rdsPrihodiPrenesena = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                            "            From dnevnik" & vbCrLf &
                            "            Where nazivdok = 'PS' and Left(Konto, 1) = '" & tmpKonto & "'")
                If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                    uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                End If
                If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                ' A class row is written when either the current gross or the prior value is
                ' nonzero.
                If uBruto > 0 Or uPretodna > 0 Then
                    rstFiabsp.AddNew()
                    rstFiabsp.Fields("gruparacuna").Value = tmpKonto
                    rstFiabsp.Fields("pozicija").Value = tmpOpis
                    ' tekuca receives the rounded gross magnitude as formatted text, for example
                    ' 9,000 for 9000.
                    rstFiabsp.Fields("tekuca").Value = Format(uBruto, "#,0")
                    rstFiabsp.Fields("prethodna").Value = Format(uPretodna, "#,0")
                    rstFiabsp.Update(UpdateTypeEnum.dbUpdateRegular, False)
                End If
            End If

            ' The handle for two-digit prefixes is opened once per class and closed at the end of
            ' the class pass.
            bdKnjizenjaPOD1 = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
            ' The ten second digits give prefixes '30' to '39' for class 3 and '40' to '49' for
            ' class 4.
            For klasa1 = 0 To 9
                uBruto = 0
                uNeto = 0
                uPretodna = 0
                uIspravka = 0
                ' These are the positive-amount totals matched on the first two konto characters.
                rds = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                   "FROM dnevnik" & vbCrLf &
                "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,2) ='" & RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                   )
                ' This block is entered for empty prefixes too, because the single aggregate row
                ' is always present; gross is set only when the sums are not Null.
                If rds.RecordCount > 0 Then
                    tmpKonto = RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1)))
                    tmpOpis = NazivKonta(tmpKonto)

                    If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(0).Value) Then
                        uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                        If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                    End If
                    uIspravka = 0
                    ' The correction query for the two-digit prefix selects negative-amount lines,
                    ' excluding closing documents.
                    rdsPrihodiPrenesena = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                                                           "            From dnevnik" & vbCrLf &
                            "            Where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and  Left(Konto, 2) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                    If rdsPrihodiPrenesena.RecordCount > 0 Then
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                            If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                                uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                            End If
                        End If
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                            If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                                uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                            End If
                        End If
                    End If
                    uNeto = uBruto - uIspravka
                    If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                    uPretodna = 0
                    ' This gets the PS balance for the two-digit prefix.
                    rdsPrihodiPrenesena = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                                                           "            From dnevnik" & vbCrLf &
                            "            Where nazivdok = 'PS' and Left(Konto, 2) = '" & tmpKonto & "'")
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                        uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                    End If
                    If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                    ' The two-digit row goes in before its three-digit children.
                    If uBruto > 0 Or uPretodna > 0 Then
                        rstFiabsp.AddNew()
                        rstFiabsp.Fields("gruparacuna").Value = tmpKonto
                        rstFiabsp.Fields("pozicija").Value = tmpOpis
                        rstFiabsp.Fields("tekuca").Value = Format(uBruto, "#,0")
                        rstFiabsp.Fields("prethodna").Value = Format(uPretodna, "#,0")
                        rstFiabsp.Update(UpdateTypeEnum.dbUpdateRegular, False)
                    End If

                End If
                ' A fresh handle for the three-digit level is opened once per second digit.
                bdKnjizenjaPOD2 = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

                ' The third digit makes prefixes such as '401' from class 4, second digit 0 and
                ' third digit 1.
                For Klasa2 = 0 To 9
                    uBruto = 0
                    uNeto = 0
                    uPretodna = 0
                    uIspravka = 0
                    ' These are the three-character prefix totals over positive-amount lines.
                    rds = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                           "FROM dnevnik" & vbCrLf &
                "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,3) ='" & RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & RTrim(LTrim(Str(Klasa2))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                           )
                    ' Without qualifying lines, nothing for this three-digit prefix is computed or
                    ' written.
                    If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                        tmpKonto = RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & RTrim(LTrim(Str(Klasa2)))
                        tmpOpis = NazivKonta(tmpKonto)

                        uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                        If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                        uIspravka = 0
                        ' Negative-amount lines for the three-digit prefix are read for the
                        ' correction.
                        rdsPrihodiPrenesena = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                                                               "            From dnevnik" & vbCrLf &
                            "            Where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and  Left(Konto, 3) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                        If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                            If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                                If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                                    uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                                End If
                            End If
                            If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                                If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                                    uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                                End If
                            End If
                        End If
                        uNeto = uBruto - uIspravka
                        If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                        uPretodna = 0
                        ' This gets the PS balance for the three-digit prefix.
                        rdsPrihodiPrenesena = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                                                               "            From dnevnik" & vbCrLf &
                                                               "            Where nazivdok = 'PS' and Left(Konto, 3) = '" & tmpKonto & "'")
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                            uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                        End If
                        If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                        ' The nonzero rule and columns are the same as at the class and two-digit
                        ' levels.
                        If uBruto > 0 Or uPretodna > 0 Then
                            rstFiabsp.AddNew()
                            rstFiabsp.Fields("gruparacuna").Value = tmpKonto
                            rstFiabsp.Fields("pozicija").Value = tmpOpis
                            rstFiabsp.Fields("tekuca").Value = Format(uBruto, "#,0")
                            rstFiabsp.Fields("prethodna").Value = Format(uPretodna, "#,0")
                            rstFiabsp.Update(UpdateTypeEnum.dbUpdateRegular, False)
                        End If

                    End If

                Next
                ' This Close pairs with the open just before the third-digit loop.
                bdKnjizenjaPOD2.Close()
            Next
            ' This Close releases the two-digit handle after the class is finished.
            bdKnjizenjaPOD1.Close()
        Next
    End Sub
    ''' <summary>
    ''' Runs the same prefix walk for classes 5 to 7 and writes fiabu. Its columns match fiabsp:
    ''' gruparacuna, pozicija, tekuca for the gross magnitude and prethodna for the PS-based prior
    ''' value.
    ''' </summary>
    Public Sub IzradiFIABU()
        Dim bdKnjizenjaPOD As Database
        Dim bdKnjizenjaPOD1, bdKnjizenjaPOD2 As Database
        Dim bdFikprii As Database
        Dim wrkDefault As DBEngine
        Dim rds, rdsPrihodiPrenesena As Recordset
        Dim tmpKonto, tmpOpis As String
        Dim uBruto, uNeto, uPretodna, uIspravka As Decimal
        Dim Klasa As Integer
        Dim Klasa1 As Integer
        Dim Klasa2 As Integer
        wrkDefault = New DBEngine
        ' This opens the shared temporary target and the year's source journal.
        bdFikprii = wrkDefault.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        bdKnjizenjaPOD = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' Deleting every fiabu row first means the table reflects only this run.
        bdFikprii.Execute("delete * from fiabu")

        Dim rstFiabu As Recordset
        ' The fiabu recordset receives the appended rows.
        rstFiabu = bdFikprii.OpenRecordset("fiabu")
        ' The class digit here runs 5, 6 and 7.
        For Klasa = 5 To 7
            ' This totals the class over positive-amount lines outside 'Zakljucno knjizenje'
            ' documents.
            rds = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                   "FROM dnevnik" & vbCrLf &
                "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,1) ='" & RTrim(LTrim(Str(Klasa))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                   )
            uBruto = 0
            uNeto = 0
            uPretodna = 0
            uIspravka = 0
            ' A non-Null sum means the class has lines, so a class-level row may be produced.
            If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                tmpKonto = RTrim(LTrim(Str(Klasa)))
                tmpOpis = NazivKonta(tmpKonto)

                ' Gross is made non-negative: debit 700 and credit 2500 give 1800.
                uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                uIspravka = 0
                ' Negative-amount lines for the class are read here for the correction step.
                rdsPrihodiPrenesena = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                            "            From dnevnik" & vbCrLf &
                            "            Where  left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and Left(Konto, 1) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                If rdsPrihodiPrenesena.RecordCount > 0 Then
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                        If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                            uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                        End If
                    End If
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                        If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                            uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                        End If
                    End If
                End If
                uNeto = uBruto - uIspravka
                If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                uPretodna = 0
                ' The PS-only balance for the class becomes prethodna after its sign is dropped.
                rdsPrihodiPrenesena = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                            "            From dnevnik" & vbCrLf &
                            "            Where nazivdok = 'PS' and Left(Konto, 1) = '" & tmpKonto & "'")
                If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                    uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                End If
                If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                ' The class row is skipped when both gross and prior are zero.
                If uBruto > 0 Or uPretodna > 0 Then
                    rstFiabu.AddNew()
                    rstFiabu.Fields("gruparacuna").Value = tmpKonto
                    rstFiabu.Fields("pozicija").Value = tmpOpis
                    ' Both amounts are rounded to whole units and formatted with group separators
                    ' before storing.
                    rstFiabu.Fields("tekuca").Value = Format(uBruto, "#,0")
                    rstFiabu.Fields("prethodna").Value = Format(uPretodna, "#,0")
                    rstFiabu.Update(UpdateTypeEnum.dbUpdateRegular, False)
                End If
            End If

            ' The second handle lives for one class pass.
            bdKnjizenjaPOD1 = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
            ' The ten second digits give prefixes '50' to '79' across the three classes.
            For klasa1 = 0 To 9
                uBruto = 0
                uNeto = 0
                uPretodna = 0
                uIspravka = 0
                ' These are the two-digit positive-amount totals.
                rds = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                   "FROM dnevnik" & vbCrLf &
                "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,2) ='" & RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                   )
                ' This block runs for each two-digit prefix, whether or not the sums are Null.
                If rds.RecordCount > 0 Then
                    tmpKonto = RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1)))
                    tmpOpis = NazivKonta(tmpKonto)

                    If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(0).Value) Then
                        uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                        If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                    End If
                    uIspravka = 0
                    rdsPrihodiPrenesena = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                                                           "            From dnevnik" & vbCrLf &
                            "            Where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and  Left(Konto, 2) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                    If rdsPrihodiPrenesena.RecordCount > 0 Then
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                            If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                                uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                            End If
                        End If
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                            If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                                uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                            End If
                        End If
                    End If
                    uNeto = uBruto - uIspravka
                    If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                    uPretodna = 0
                    ' This looks up the PS balance for the two-digit prefix.
                    rdsPrihodiPrenesena = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                                                           "            From dnevnik" & vbCrLf &
                            "            Where nazivdok = 'PS' and Left(Konto, 2) = '" & tmpKonto & "'")
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                        uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                    End If
                    If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                    ' The two-digit row is written if gross or prior is nonzero.
                    If uBruto > 0 Or uPretodna > 0 Then
                        rstFiabu.AddNew()
                        rstFiabu.Fields("gruparacuna").Value = tmpKonto
                        rstFiabu.Fields("pozicija").Value = tmpOpis
                        rstFiabu.Fields("tekuca").Value = Format(uBruto, "#,0")
                        rstFiabu.Fields("prethodna").Value = Format(uPretodna, "#,0")
                        rstFiabu.Update(UpdateTypeEnum.dbUpdateRegular, False)
                    End If

                End If
                ' The third handle is reopened for each second digit.
                bdKnjizenjaPOD2 = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

                ' The third digit completes prefixes such as '620'.
                For Klasa2 = 0 To 9
                    uBruto = 0
                    uNeto = 0
                    uPretodna = 0
                    uIspravka = 0
                    ' These are the three-digit positive-amount totals.
                    rds = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                           "FROM dnevnik" & vbCrLf &
                "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,3) ='" & RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & RTrim(LTrim(Str(Klasa2))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                           )
                    ' Empty three-digit prefixes end here with no row.
                    If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                        tmpKonto = RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & RTrim(LTrim(Str(Klasa2)))
                        tmpOpis = NazivKonta(tmpKonto)

                        uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                        If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                        uIspravka = 0
                        rdsPrihodiPrenesena = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                                                               "            From dnevnik" & vbCrLf &
                            "            Where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and  Left(Konto, 3) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                        If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                            If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                                If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                                    uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                                End If
                            End If
                            If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                                If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                                    uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                                End If
                            End If
                        End If
                        uNeto = uBruto - uIspravka
                        If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                        uPretodna = 0
                        ' This gets the PS balance for the three-digit prefix.
                        rdsPrihodiPrenesena = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                                                               "            From dnevnik" & vbCrLf &
                                                               "            Where nazivdok = 'PS' and Left(Konto, 3) = '" & tmpKonto & "'")
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                            uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                        End If
                        If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                        ' The three-digit row follows the same nonzero rule.
                        If uBruto > 0 Or uPretodna > 0 Then
                            rstFiabu.AddNew()
                            rstFiabu.Fields("gruparacuna").Value = tmpKonto
                            rstFiabu.Fields("pozicija").Value = tmpOpis
                            rstFiabu.Fields("tekuca").Value = Format(uBruto, "#,0")
                            rstFiabu.Fields("prethodna").Value = Format(uPretodna, "#,0")
                            rstFiabu.Update(UpdateTypeEnum.dbUpdateRegular, False)
                        End If

                    End If

                Next
                ' This closes the three-digit handle opened before the third-digit loop.
                bdKnjizenjaPOD2.Close()
            Next
            ' This closes the two-digit handle after the class pass.
            bdKnjizenjaPOD1.Close()
        Next
    End Sub
    ''' <summary>
    ''' Fills fiaa1 over classes 1, 2, 4, 5 and 6 with the tekuca/prethodna layout. Class 1 is
    ''' restricted to the prefix '10' and its children, and its one-digit row is deleted at the end.
    ''' This is the only routine that closes its main source handle.
    ''' </summary>
    Public Sub IzradiFIAA1()
        Dim bdKnjizenjaPOD As Database
        Dim bdKnjizenjaPOD1, bdKnjizenjaPOD2 As Database
        Dim bdFikprii As Database
        Dim wrkDefault As DBEngine
        Dim rds, rdsPrihodiPrenesena As Recordset
        Dim tmpKonto, tmpOpis As String
        Dim uBruto, uNeto, uPretodna, uIspravka As Decimal
        Dim Klasa As Integer
        Dim Klasa1 As Integer
        Dim Klasa2 As Integer
        wrkDefault = New DBEngine
        ' The temporary target is the same file the other routines write to.
        bdFikprii = wrkDefault.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        bdKnjizenjaPOD = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' Clearing fiaa1 makes the run a full rebuild of that table.
        bdFikprii.Execute("delete * from fiaa1")


        Dim rstfiaa1 As Recordset
        ' Rows are appended through this recordset until the final delete.
        rstfiaa1 = bdFikprii.OpenRecordset("fiaa1")
        ' The class digit runs 1 to 6, and the jump below leaves out class 3.
        For Klasa = 1 To 6
            ' Jumping to preskoci1 bypasses the whole class pass, including the open and close of
            ' bdKnjizenjaPOD1, so that handle stays paired.
            If Klasa = 3 Then GoTo preskoci1

            ' This totals the class over positive-amount lines outside closing documents.
            rds = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                   "FROM dnevnik" & vbCrLf &
                                   "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,1) ='" & RTrim(LTrim(Str(Klasa))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                   )
            uBruto = 0
            uNeto = 0
            uPretodna = 0
            uIspravka = 0
            ' Null sums mean no class row; the class's two-digit prefixes are still visited.
            If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                tmpKonto = RTrim(LTrim(Str(Klasa)))
                tmpOpis = NazivKonta(tmpKonto)

                uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                uIspravka = 0
                ' Negative-amount lines for the class supply the correction.
                rdsPrihodiPrenesena = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                            "            From dnevnik" & vbCrLf &
                            "            Where  left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and Left(Konto, 1) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                If rdsPrihodiPrenesena.RecordCount > 0 Then
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                        If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                            uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                        End If
                    End If
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                        If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                            uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                        End If
                    End If
                End If
                uNeto = uBruto - uIspravka
                If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                uPretodna = 0
                ' The class's PS balance becomes prethodna after its sign is removed.
                rdsPrihodiPrenesena = bdKnjizenjaPOD.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                            "            From dnevnik" & vbCrLf &
                            "            Where nazivdok = 'PS' and Left(Konto, 1) = '" & tmpKonto & "'")
                If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                    uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                End If
                If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                ' A class row, including the row for class 1, is added when gross or prior is
                ' nonzero.
                If uBruto > 0 Or uPretodna > 0 Then
                    rstfiaa1.AddNew()
                    rstfiaa1.Fields("gruparacuna").Value = tmpKonto
                    rstfiaa1.Fields("pozicija").Value = tmpOpis
                    rstfiaa1.Fields("tekuca").Value = Format(uBruto, "#,0")
                    rstfiaa1.Fields("prethodna").Value = Format(uPretodna, "#,0")
                    rstfiaa1.Update(UpdateTypeEnum.dbUpdateRegular, False)
                End If
            End If

            ' A second handle is opened for each class that is not skipped.
            bdKnjizenjaPOD1 = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
            For klasa1 = 0 To 9
                ' For class 1 only second digit 0 is processed, so class 1 contributes '10' and
                ' '100' to '109'. The jump to preskoci also passes over the open and close of
                ' bdKnjizenjaPOD2, keeping them paired.
                If Klasa = 1 And klasa1 > 0 Then GoTo preskoci
                uBruto = 0
                uNeto = 0
                uPretodna = 0
                uIspravka = 0
                ' These are the two-digit positive-amount totals for the current prefix.
                rds = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                   "FROM dnevnik" & vbCrLf &
                                   "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,2) ='" & RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                   )
                ' The single aggregate row makes this block run for each processed two-digit
                ' prefix.
                If rds.RecordCount > 0 Then
                    tmpKonto = RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1)))
                    tmpOpis = NazivKonta(tmpKonto)

                    If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(0).Value) Then
                        uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                        If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                    End If
                    uIspravka = 0
                    ' Negative-amount lines for the two-digit prefix are read for the correction.
                    rdsPrihodiPrenesena = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                                                           "            From dnevnik" & vbCrLf &
                            "            Where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and  Left(Konto, 2) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                    If rdsPrihodiPrenesena.RecordCount > 0 Then
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                            If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                                uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                            End If
                        End If
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                            If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                                uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                            End If
                        End If
                    End If
                    uNeto = uBruto - uIspravka
                    If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                    uPretodna = 0
                    ' This gets the PS balance for the two-digit prefix.
                    rdsPrihodiPrenesena = bdKnjizenjaPOD1.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                                                           "            From dnevnik" & vbCrLf &
                            "            Where nazivdok = 'PS' and Left(Konto, 2) = '" & tmpKonto & "'")
                    If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                        uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                    End If
                    If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                    ' The two-digit row is written before its three-digit children.
                    If uBruto > 0 Or uPretodna > 0 Then
                        rstfiaa1.AddNew()
                        rstfiaa1.Fields("gruparacuna").Value = tmpKonto
                        rstfiaa1.Fields("pozicija").Value = tmpOpis
                        rstfiaa1.Fields("tekuca").Value = Format(uBruto, "#,0")
                        rstfiaa1.Fields("prethodna").Value = Format(uPretodna, "#,0")
                        rstfiaa1.Update(UpdateTypeEnum.dbUpdateRegular, False)
                    End If

                End If
                ' The third handle is opened only for second digits that were not skipped.
                bdKnjizenjaPOD2 = wrkDefault.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

                ' The third digit builds prefixes such as '105' or '254'.
                For Klasa2 = 0 To 9
                    uBruto = 0
                    uNeto = 0
                    uPretodna = 0
                    uIspravka = 0
                    ' These are the three-digit positive-amount totals.
                    rds = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje) ,Sum(potrazuje) " & vbCrLf &
                                           "FROM dnevnik" & vbCrLf &
                                           "where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and left(konto,3) ='" & RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & RTrim(LTrim(Str(Klasa2))) & "' and (duguje > 0 or potrazuje > 0)" & vbCrLf
                                           )
                    ' A three-digit prefix with no qualifying lines produces nothing.
                    If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                        tmpKonto = RTrim(LTrim(Str(Klasa))) & RTrim(LTrim(Str(klasa1))) & RTrim(LTrim(Str(Klasa2)))
                        tmpOpis = NazivKonta(tmpKonto)

                        uBruto = rds.Fields(0).Value - rds.Fields(1).Value
                        If uBruto < 0 Then uBruto = 0 - (rds.Fields(0).Value - rds.Fields(1).Value)
                        uIspravka = 0
                        ' Negative-amount lines for the three-digit prefix are read for the
                        ' correction.
                        rdsPrihodiPrenesena = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje) , sum(potrazuje)" & vbCrLf &
                                                               "            From dnevnik" & vbCrLf &
                            "            Where left(nazivdok,19 ) <> 'Zakljucno knjizenje'  and  Left(Konto, 3) = '" & tmpKonto & "' and (duguje < 0 or potrazuje < 0)")
                        If Not IsDBNull(rds.Fields(0).Value) Or Not IsDBNull(rds.Fields(1).Value) Then
                            If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                                If rdsPrihodiPrenesena.Fields(0).Value < 0 Then
                                    uIspravka = 0 - rdsPrihodiPrenesena.Fields(0).Value
                                End If
                            End If
                            If Not IsDBNull(rdsPrihodiPrenesena.Fields(1).Value) Then
                                If rdsPrihodiPrenesena.Fields(1).Value < 0 Then
                                    uIspravka = 0 - rdsPrihodiPrenesena.Fields(1).Value
                                End If
                            End If
                        End If
                        uNeto = uBruto - uIspravka
                        If uNeto < 0 Then uNeto = 0 - (uBruto - uIspravka)
                        uPretodna = 0
                        ' This gets the PS balance for the three-digit prefix.
                        rdsPrihodiPrenesena = bdKnjizenjaPOD2.OpenRecordset("select Sum(duguje - potrazuje)" & vbCrLf &
                                                               "            From dnevnik" & vbCrLf &
                                                               "            Where nazivdok = 'PS' and Left(Konto, 3) = '" & tmpKonto & "'")
                        If Not IsDBNull(rdsPrihodiPrenesena.Fields(0).Value) Then
                            uPretodna = rdsPrihodiPrenesena.Fields(0).Value
                        End If
                        If uPretodna < 0 Then uPretodna = 0 - rdsPrihodiPrenesena.Fields(0).Value
                        ' The row is appended when gross or prior is nonzero.
                        If uBruto > 0 Or uPretodna > 0 Then
                            rstfiaa1.AddNew()
                            rstfiaa1.Fields("gruparacuna").Value = tmpKonto
                            rstfiaa1.Fields("pozicija").Value = tmpOpis
                            rstfiaa1.Fields("tekuca").Value = Format(uBruto, "#,0")
                            rstfiaa1.Fields("prethodna").Value = Format(uPretodna, "#,0")
                            rstfiaa1.Update(UpdateTypeEnum.dbUpdateRegular, False)
                        End If

                    End If

                Next
                ' This closes the third handle before moving to the next second digit.
                bdKnjizenjaPOD2.Close()
' This is the target for the class-1 skip; it sits after the Close so a handle that was never
' opened is not closed.
preskoci:
            Next
            ' This closes the two-digit handle once the class is done.
            bdKnjizenjaPOD1.Close()
' This is the target for the class-3 skip, placed after the Close of bdKnjizenjaPOD1 so that
' handle is neither opened nor closed for that class.
preskoci1:
        Next
        ' This removes the one-digit class-1 row written earlier, so class 1 appears in fiaa1 only
        ' at the '10' and '10x' levels. The comparison is against the text '1' that tmpKonto held.
        bdFikprii.Execute("delete from fiaa1 where gruparacuna = '1'")
        ' This closes the main source handle once every class has been processed.
        bdKnjizenjaPOD.Close()
    End Sub
 End Module
