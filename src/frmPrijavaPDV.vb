' Builds the PDV return posting for a month chosen in ComboBox1. Picking a period sums debits on
' 270 accounts by receipt date (Ulazni) and credits on 470 accounts by document date (Izlazni)
' from that year's knjizenja.mdb, shows both and their difference in the text boxes, then builds a
' journal proposal in the grid. Button3 rebuilds the proposal from whatever the text boxes hold,
' so hand edits there carry through. Button1 checks that the grid balances and writes it to the
' temporary ledger database as document type 109, keyed by the combo text.
Imports DAO

Public Class frmPrijavaPDV
    ''' <summary>
    ''' Debit and credit totals of the grid rows, set by PredlogKnjizenja and summed again by
    ''' Button1_Click before posting.
    ''' </summary>
    Dim Duguje As Decimal
    Dim Potrazuje As Decimal
    ''' <summary>
    ''' Sums read back from the text boxes after the queries run; they are reset to zero on each new
    ''' period.
    ''' </summary>
    Dim Ulazni As Decimal
    Dim Izlazni As Decimal

    Private Sub frmPrijavaPDV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim BrojMjeseca As Integer
        Dim PrethodnaGodina As String
        ' The list runs from December of the previous year through November of the business year,
        ' so each item is the month whose return is filed in the business year. Str pads a
        ' positive number with a leading space, so the first item reads like "12 - 2023".
        PrethodnaGodina = Str(Val(POSLOVNA_GODINA) - 1)
        ComboBox1.Items.Add("12 -" + PrethodnaGodina)
        For BrojMjeseca = 1 To 11 Step 1
            ComboBox1.Items.Add(Format(BrojMjeseca, "00") + " - " + POSLOVNA_GODINA)
        Next BrojMjeseca

        ' The pickers start on today's day and month, moved into the business year; choosing a
        ' period overwrites them.
        DateTimePicker1.Value = DateSerial(CInt(Val(POSLOVNA_GODINA)), Date.Today.Month, Date.Today.Day)
        DateTimePicker2.Value = DateSerial(CInt(Val(POSLOVNA_GODINA)), Date.Today.Month, Date.Today.Day)

        TextBox1.Text = Format(0, "0.00")
        TextBox2.Text = Format(0, "0.00")
        TextBox3.Text = Format(0, "0.00")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim SljedeciMjesec As String
        Dim DatumOd As Integer
        Dim DatumDo As Integer
        Dim upitUlazni As String
        Dim upitIzlazni As String
        Dim _PoslGodina As String
        Dim objDBEngineM As DBEngine
        Dim objDatabaseM As Database
        Dim objRecordsetM As Recordset
        Dim objRecordsetM1 As Recordset

        Ulazni = 0
        Izlazni = 0

        ' The two-digit month after the chosen one, e.g. "03 - 2024" gives "04". The December item
        ' would give "13", which is why the next branch handles it separately.
        SljedeciMjesec = Format(Val(CDbl(Strings.Left(ComboBox1.Text, 2)) + 1), "00")

        ' Both pickers are set to the 10th of the following month in the business year, built as
        ' "10.MM.yyyy"; December of the previous year maps to "10.01" of the business year.
        ' DateTimePicker2 becomes the posting date in Button1_Click.
        If Strings.Left(ComboBox1.Text, 2) <> "12" Then
            DateTimePicker1.Value = CDate("10" & "." & SljedeciMjesec + "." & POSLOVNA_GODINA)
            DateTimePicker2.Value = CDate("10" & "." & SljedeciMjesec + "." & POSLOVNA_GODINA)
        Else
            DateTimePicker1.Value = CDate("10" & "." & "01" + "." & POSLOVNA_GODINA)
            DateTimePicker2.Value = CDate("10" & "." & "01" + "." & POSLOVNA_GODINA)
        End If

        TextBox1.Text = Format(0, "0.00")
        TextBox2.Text = Format(0, "0.00")
        TextBox3.Text = Format(0, "0.00")

        ' The bounds are yyMMdd numbers from the combo text, e.g. "03 - 2024" gives 240301 to
        ' 240331. Day 31 is used for every month, which still covers shorter months.
        DatumOd = CInt(Val(Strings.Right(ComboBox1.Text, 2) + Strings.Left(ComboBox1.Text, 2) + "01"))
        DatumDo = CInt(Val(Strings.Right(ComboBox1.Text, 2) + Strings.Left(ComboBox1.Text, 2) + "31"))

        ' Each query rebuilds yyMMdd from a date stored as "dd.mm.yyyy" text (chars 9-10 are the
        ' year's last two digits, 4-5 the month, 1-2 the day), so the range test holds only for
        ' dates in that layout. Orders numbered '1' are left out of these sums.
        upitUlazni = "select sum(duguje) from dnevnik where brojnaloga <> '1' and left(konto, 3) = '270' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & DatumOd & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & DatumDo & "'"
        upitIzlazni = "select sum(potrazuje) from dnevnik where brojnaloga <> '1' and left(konto, 3) = '470' and val(mid(datumdokumenta,9,2) & mid(datumdokumenta,4,2) & left(datumdokumenta,2)) >= '" & DatumOd & "' and val(mid(datumdokumenta,9,2) & mid(datumdokumenta,4,2) & left(datumdokumenta,2)) <=  '" & DatumDo & "'"
        ' The database folder is chosen by the year in the combo text, so the December item reads
        ' the previous year's database when it exists.
        _PoslGodina = Strings.Right(ComboBox1.Text, 4)

        objDBEngineM = New DAO.DBEngine

        ' If the period's year has its own database, it is summed there. Otherwise the business
        ' year's database is used, and only order '1' rows are counted.
        If FileExists(FIRMA_PATH & "\" & _PoslGodina & "\knjizenja.mdb") Then
            objDatabaseM = objDBEngineM.OpenDatabase(FIRMA_PATH & "\" & _PoslGodina & "\knjizenja.mdb")
            objRecordsetM = objDatabaseM.OpenRecordset(upitUlazni)
            If Not IsDBNull(objRecordsetM.Fields(0).Value) Then
                TextBox1.Text = CStr(objRecordsetM.Fields(0).Value)
            Else
                TextBox1.Text = Format(0, "0.00")
            End If

            objRecordsetM1 = objDatabaseM.OpenRecordset(upitIzlazni)
            If Not IsDBNull(objRecordsetM1.Fields(0).Value) Then
                TextBox2.Text = CStr(objRecordsetM1.Fields(0).Value)
            Else
                TextBox2.Text = Format(0, "0.00")
            End If
            objDatabaseM.Close()

            ' The sums go through the text boxes and back so that both branches feed the proposal
            ' the same way; a null SUM, which Access returns when no rows match, is shown as 0.00.
            Ulazni = CDec(TextBox1.Text)
            Izlazni = CDec(TextBox2.Text)
            TextBox3.Text = Format(Izlazni - Ulazni, "0.00")
            Button3_Click(Nothing, Nothing)
        Else
            If Not FileExists(FIRMA_PATH & "\" & _PoslGodina & "\knjizenja.mdb") Then
                objDatabaseM = objDBEngineM.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

                upitUlazni = "select sum(duguje) from dnevnik where brojnaloga = '1' and left(konto, 3) = '270' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & DatumOd & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & DatumDo & "'"
                upitIzlazni = "select sum(potrazuje) from dnevnik where brojnaloga = '1' and left(konto, 3) = '470' and val(mid(datumdokumenta,9,2) & mid(datumdokumenta,4,2) & left(datumdokumenta,2)) >= '" & DatumOd & "' and val(mid(datumdokumenta,9,2) & mid(datumdokumenta,4,2) & left(datumdokumenta,2)) <=  '" & DatumDo & "'"

                objRecordsetM = objDatabaseM.OpenRecordset(upitUlazni)
                If Not IsDBNull(objRecordsetM.Fields(0).Value) Then
                    TextBox1.Text = CStr(objRecordsetM.Fields(0).Value)
                Else
                    TextBox1.Text = Format(0, "0.00")
                End If

                objRecordsetM1 = objDatabaseM.OpenRecordset(upitIzlazni)
                If Not IsDBNull(objRecordsetM1.Fields(0).Value) Then
                    TextBox2.Text = CStr(objRecordsetM1.Fields(0).Value)
                Else
                    TextBox2.Text = Format(0, "0.00")
                End If
                objDatabaseM.Close()

                Ulazni = CDec(TextBox1.Text)
                Izlazni = CDec(TextBox2.Text)
                TextBox3.Text = Format(Izlazni - Ulazni, "0.00")
                Button3_Click(Nothing, Nothing)
            Else
                MsgBox("Nemam podataka za " + ComboBox1.Text)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub PredlogKnjizenja()
        ' Rebuilds the proposal from the current text box values rather than from the fields, so
        ' hand edits to TextBox1 and TextBox2 are honoured.
        DataGridView1.Rows.Clear()
        Dim UlazniPDV As Decimal
        Dim IzlazniPDV As Decimal
        UlazniPDV = CDec(TextBox1.Text)
        IzlazniPDV = CDec(TextBox2.Text)
        TextBox3.Text = Format(IzlazniPDV - UlazniPDV, "0.00")

        If CDec(TextBox3.Text) < 0 Then
            Dim RazlikaPDVZaGore As Decimal
            Dim RazlikaPDVZaDole As Decimal
            ' Splits the excess of 270 over 470 into a whole part and a fraction. For a difference
            ' of -123.40: -123.40 + 0.5 = -122.90, negated and formatted "0" gives 123, while the
            ' full amount is 123.40.
            RazlikaPDVZaGore = CDec(Format(0 - CDec(CDbl(TextBox3.Text) + 0.5), "0"))
            RazlikaPDVZaDole = CDec(Format(0 - CDec(Format(IzlazniPDV - UlazniPDV, "0.00")), "0.00"))
            ' Credits 2700 with the full 123.40, debits 2790 with 123, and the 0.40 remainder is
            ' debited to 5799 so that both sides match.
            DataGridView1.Rows.Add(New Object() {"2700", NazivKonta("2700"), "0", "" & Format(RazlikaPDVZaDole, "0.00")})
            DataGridView1.Rows.Add(New Object() {"2790", NazivKonta("2790"), "" & Format(RazlikaPDVZaGore, "0.00"), "0"})
            If RazlikaPDVZaDole - RazlikaPDVZaGore <> 0 Then DataGridView1.Rows.Add(New Object() {"5799", NazivKonta("5799"), "" & Format(RazlikaPDVZaDole - RazlikaPDVZaGore, "0.00"), "0"})
        End If

        If CDec(TextBox3.Text) > 0 Then
            Dim RazlikaPDVZaGore As Decimal
            Dim RazlikaPDVZaDole As Decimal
            ' Same split for a positive difference. For 2450.75: 2450.75 - 0.5 = 2450.25 gives
            ' 2450 on 4790, and the 0.75 remainder goes to 6799.
            RazlikaPDVZaGore = CDec(Format(CDec(CDbl(TextBox3.Text) - 0.5), "0"))
            RazlikaPDVZaDole = CDec(Format(CDec(Format(IzlazniPDV - UlazniPDV, "0.00")), "0.00"))
            ' Debit of 4700 equals Izlazni, and credits are Ulazni + whole part + remainder =
            ' Izlazni, so the order balances. If rounding made the whole part larger than the full
            ' amount, the gap is debited to 5799 instead.
            DataGridView1.Rows.Add(New Object() {"2700", NazivKonta("2700"), "0", "" & Format(UlazniPDV, "0.00")})
            DataGridView1.Rows.Add(New Object() {"4700", NazivKonta("4700"), "" & Format(IzlazniPDV, "0.00"), "0"})
            DataGridView1.Rows.Add(New Object() {"4790", NazivKonta("4790"), "0", "" & Format(RazlikaPDVZaGore, "0.00")})
            If RazlikaPDVZaDole - RazlikaPDVZaGore > 0 Then DataGridView1.Rows.Add(New Object() {"6799", NazivKonta("6799"), "0", "" & Format(RazlikaPDVZaDole - RazlikaPDVZaGore, "0.00")})
            If RazlikaPDVZaDole - RazlikaPDVZaGore < 0 Then DataGridView1.Rows.Add(New Object() {"5799", NazivKonta("5799"), "" & Format((0 - (RazlikaPDVZaDole - RazlikaPDVZaGore)), "0.00"), "0"})
        End If

        ' Button1_Click re-sums these totals from the grid before it checks them, and a refresh
        ' rebuilds the grid from the proposal.
        Duguje = 0
        Potrazuje = 0
        For i As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
            Duguje = Duguje + CDec(DataGridView1.Rows(i).Cells(2).Value)
            Potrazuje = Potrazuje + CDec(DataGridView1.Rows(i).Cells(3).Value)
            Label7.Text = CStr(Duguje)
            Label8.Text = CStr(Potrazuje)
        Next i

        ' With a zero difference neither branch adds rows, so the grid stays empty and only this
        ' message is shown.
        If CDec(TextBox3.Text) = 0 Then
            MsgBox("Ne knjiže se prijave koje nemaju razlike izlaznog i ulaznog PDV-a")
            Exit Sub
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        PredlogKnjizenja()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim objDBEngineM As DAO.DBEngine
        Dim objDatabaseM As DAO.Database
        Dim objRecordsetM As DAO.Recordset
        Dim i As Integer

        Duguje = 0
        Potrazuje = 0
        For i = 0 To DataGridView1.RowCount - 1 Step 1
            ' Rows with no konto are skipped here and when writing, so a blank row or the grid's
            ' new-row line adds nothing to either total.
            If DataGridView1.Rows(i).Cells(0).Value <> "" Then
                Duguje = Duguje + CDec(DataGridView1.Rows(i).Cells(2).Value)
                Potrazuje = Potrazuje + CDec(DataGridView1.Rows(i).Cells(3).Value)
            End If
        Next i

        If Duguje <> Potrazuje Then
            MsgBox("Nalog neće biti u ravnoteži. Ne može se knjižiti")
            Exit Sub
        End If

        objDBEngineM = New DAO.DBEngine
        ' Posting goes to a per-company, per-year temporary database in the application folder,
        ' not to the knjizenja.mdb that was queried.
        objDatabaseM = objDBEngineM.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        objRecordsetM = objDatabaseM.OpenRecordset("dnevnik")
        ' Removing earlier type-109 rows for the same period first means that posting the same
        ' month again replaces the old entry instead of doubling it. Quotes are doubled so that
        ' the period text stays inside the SQL literal.
        objDatabaseM.Execute("delete * from dnevnik where tipdok = '109' and brojdok = '" & Replace(ComboBox1.Text, "'", "''") & "'")

        For i = 0 To DataGridView1.RowCount - 1 Step 1
            If DataGridView1.Rows(i).Cells(0).Value <> "" Then
                objRecordsetM.AddNew()
                ' Every field after the first is zeroed before the named ones are filled, so
                ' columns not set below are stored as 0 rather than empty.
                For j As Integer = 1 To objRecordsetM.Fields.Count() - 1 Step 1
                    objRecordsetM.Fields(j).Value = 0
                Next j

                ' The order number comes from frmKnjizenje.Label3, so that form's label must
                ' already hold the current order number.
                objRecordsetM.Fields("brojnaloga").Value = frmKnjizenje.Label3.Text
                objRecordsetM.Fields("sifrafirme").Value = FIRMA_SIFRA
                objRecordsetM.Fields("sifrapj").Value = FIRMA_SIFRA
                objRecordsetM.Fields("poslovnagodina").Value = POSLOVNA_GODINA
                objRecordsetM.Fields("tipdok").Value = "109"
                objRecordsetM.Fields("brojdok").Value = ComboBox1.Text
                objRecordsetM.Fields("tipdokuino").Value = "0"
                objRecordsetM.Fields("partnersifra").Value = "0"
                objRecordsetM.Fields("partnernaziv").Value = ""
                objRecordsetM.Fields("partnerentitet").Value = ""
                objRecordsetM.Fields("partnermjesto").Value = ""
                objRecordsetM.Fields("partenrjib").Value = ""
                objRecordsetM.Fields("partnerpdv").Value = ""
                objRecordsetM.Fields("partnertip").Value = ""
                ' All three dates take DateTimePicker2's value, which is the 10th of the following
                ' month unless the user changed it.
                objRecordsetM.Fields("datumknjizenja").Value = DateTimePicker2.Value
                objRecordsetM.Fields("datumdokumenta").Value = DateTimePicker2.Value
                objRecordsetM.Fields("datumprijema").Value = DateTimePicker2.Value
                objRecordsetM.Fields("konto").Value = DataGridView1.Rows(i).Cells(0).Value
                objRecordsetM.Fields("duguje").Value = CDec(DataGridView1.Rows(i).Cells(2).Value)
                objRecordsetM.Fields("potrazuje").Value = CDec(DataGridView1.Rows(i).Cells(3).Value)
                ' Saldo is debit minus credit for the row, e.g. 0 - 2450 = -2450 on the 4790 line.
                objRecordsetM.Fields("saldo").Value = CDec(DataGridView1.Rows(i).Cells(2).Value) - CDec(DataGridView1.Rows(i).Cells(3).Value)
                objRecordsetM.Fields("nazivdok").Value = "PDV prijava"
                objRecordsetM.Fields("NazivKonta").Value = DataGridView1.Rows(i).Cells(1).Value
                objRecordsetM.Fields("kontonaziv").Value = DataGridView1.Rows(i).Cells(1).Value
                objRecordsetM.Update(1, False)
            End If
        Next i
        objRecordsetM.Close()
        objDatabaseM.Close()
        ' PDV_PRIJAVA is 1 only while frmMain.ToolStripButton1_Click runs, so code reached from
        ' that handler can tell it was called from here. It is reset to 0 right after.
        PDV_PRIJAVA = 1
        frmMain.ToolStripButton1_Click(Nothing, Nothing)
        PDV_PRIJAVA = 0

    End Sub
End Class
