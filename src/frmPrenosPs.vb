''' <summary>
''' Carries closing balances from one business year's journal database into the next year's as
''' opening-balance entries. StaraPG and NovaPG name the year folders under FIRMA_PATH and are read
''' by every method. DatumNaloga is set on the start click and dates each new row. The start button
''' either hands off to the closing-entries form, offered only when the old year has none, or runs
''' PrenosPocetnogStanja. That method prepares the new-year folder and journal, then calls
''' Analitika, Sintetika and Nalog in that order; Nalog must come last because it totals the order-1
''' rows the other two write.
''' </summary>
Public Class frmPrenosPs
    ''' <summary>
    ''' Source year folder name, shown in TextBox1 and read by ImaZak, Analitika, Sintetika and
    ''' KopirajFajlove when they build database paths.
    ''' </summary>
    Dim StaraPG As String
    ''' <summary>
    ''' Target year folder name, shown in TextBox2; every row written during the transfer goes into
    ''' this year's knjizenja.mdb.
    ''' </summary>
    Dim NovaPG As String
    Dim Brojnaloga As String
    ''' <summary>
    ''' 1 January of NovaPG, set in Button1_Click before any transfer step runs, and stamped as
    ''' booking, document and receipt date on every new row and on the order header.
    ''' </summary>
    Dim DatumNaloga As Date

    Private Sub frmPrenosPs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Brojnaloga = "1"
        Dim danas As Date
        danas = Today
        StaraPG = ModQUAVIRIA.POSLOVNA_GODINA
        ' The next year is derived numerically, e.g. "2023" gives Val 2023, plus 1, giving "2024";
        ' a non-numeric year makes Val return 0, so NovaPG becomes "1".
        NovaPG = LTrim(RTrim(CStr(Val(ModQUAVIRIA.POSLOVNA_GODINA) + 1)))

        TextBox1.Text = StaraPG
        TextBox2.Text = NovaPG

        ' The option to run closing entries first is offered only when the old year has none.
        If ImaZak() = 0 Then
            CheckBox1.Visible = True
        Else
            CheckBox1.Visible = False
        End If

        Dim dbes As DAO.DBEngine
        Dim PRNdb As DAO.Database

        dbes = New DAO.DBEngine


        PRNdb = dbes.OpenDatabase(ModQUAVIRIA.FIRMA_PATH & "\" & StaraPG & "\" & "knjizenja.mdb")


        ' Partner code '0' in the old-year journal is blanked before any transfer, so in
        ' Analitika's GROUP BY on partnersifra those rows fall into the same group as rows that
        ' already have a blank code.
        PRNdb.Execute("update dnevnik set partnersifra = '', partnernaziv = '' where partnersifra = '0'")
        PRNdb.Close()

    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        ' Only leaving the box updates StaraPG, and ImaZak then re-checks the typed year so the
        ' checkbox follows it.
        StaraPG = TextBox1.Text

        If ImaZak() = 0 Then
            CheckBox1.Visible = True
        Else
            CheckBox1.Visible = False
        End If

    End Sub

    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        ' Unlike TextBox1, nothing is re-checked here; only the target folder name changes.
        NovaPG = TextBox2.Text

    End Sub

    ''' <summary>
    ''' Returns 1 when the old-year journal holds at least one row whose nazivdok starts with the
    ''' 19-character text 'Zakljucno knjizenje', otherwise 0.
    ''' </summary>
    Private Function ImaZak() As Integer
        Dim i As Integer = 0
        Dim dbes As DAO.DBEngine
        Dim Dobd As DAO.Database
        Dim Rs9 As DAO.Recordset

        dbes = New DAO.DBEngine

        Dobd = dbes.OpenDatabase(ModQUAVIRIA.FIRMA_PATH & "\" & StaraPG & "\" & "knjizenja.mdb")
        Rs9 = Dobd.OpenRecordset("select * from dnevnik where left(nazivdok,19) = 'Zakljucno knjizenje'")

        If Rs9.RecordCount > 0 Then
            i = 1
        End If


        Dobd.Close()
        Return i
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Provjeri ima li zakljucno knjizenje ako nema radi zakljucna pa onda poc stanje
        'uzmi sve transakcije po subanalitickim kontima preuzmi tu vrijednost preko PS

        DatumNaloga = "01.01." & NovaPG
        ' DatumNaloga is converted from text using the current culture, but because day and month
        ' are both 01 their order does not matter, e.g. "01.01.2024" is 1 January 2024 either way.
        If CheckBox1.Checked Then
            'radi završna knjizenja
            ZAKLJUCNA_IZ_PRENOS = 1
            ' The flag is set before this form closes and the closing-entries form opens with
            ' frmMain as owner, so no transfer runs on this path.
            Me.Close()
            frmZakljucnaKnjizenjaPro.Show(frmMain)
        Else
            ' Showing the group box makes the progress bars and the Label5 status text visible
            ' while the transfer runs.
            GroupBox1.Visible = True
            PrenosPocetnogStanja()
        End If

    End Sub
    ''' <summary>
    ''' Runs the whole transfer in one pass on the UI thread: file setup, removal of earlier opening
    ''' rows, partner balances, account balances, then the order header, advancing ProgressBar2
    ''' after each stage.
    ''' </summary>
    Private Sub PrenosPocetnogStanja()
        Dim dbes As DAO.DBEngine
        Dim Nowdb As DAO.Database
        Dim Rs9 As DAO.Recordset

        'prebaci fajlove knjizenja, partneri, seme, kontniplan
        KopirajFajlove()

        ProgressBar2.Value = 20

        dbes = New DAO.DBEngine


        Nowdb = dbes.OpenDatabase(ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "knjizenja.mdb")
        Rs9 = Nowdb.OpenRecordset("select * from dnevnik where left(nazivdok,2) = 'PS'")

        ' Earlier opening rows are removed first, so running the transfer again replaces the
        ' balances instead of doubling them; the 'PS' prefix matches both the "PS Partner: ..."
        ' rows from Analitika and the "PS" rows from Sintetika.
        If Rs9.RecordCount > 0 Then
            Nowdb.Execute("delete from dnevnik where left(nazivdok,2) = 'PS'")
            Nowdb.Execute("delete from nalozi where left(opisnaloga,2) = 'PS'")
            Nowdb.Close()
            ' The new-year database is closed before its path is passed to ACCCompactDB, which
            ' receives the file, a BACK file name and the year folder.
            Call ACCCompactDB(ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "knjizenja.mdb", ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "knjizenjaBACK.mdb", ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG)

        Else
            Nowdb.Close()
        End If

        ProgressBar2.Value = 30

        Label5.Text = "Analitika partnera"
        ' Each step function returns 1 only after it has finished its work, so each of these loops
        ' calls DoEvents once and then exits.
        Dim fETA As Integer = Analitika()
        While True
            System.Windows.Forms.Application.DoEvents()
            If fETA = 1 Then
                Exit While
            End If
        End While

        ProgressBar2.Value = 50

        Label5.Text = "Sintetika"
        Dim sETA As Integer = Sintetika()
        While True
            System.Windows.Forms.Application.DoEvents()
            If sETA = 1 Then
                Exit While
            End If
        End While

        ProgressBar2.Value = 90

        ' Nalog runs after both balance steps because it sums the order-1 rows that they have just
        ' written.
        Dim nETA As Integer = Nalog()
        While True
            System.Windows.Forms.Application.DoEvents()
            If nETA = 1 Then
                Exit While
            End If
        End While

        ProgressBar2.Value = 100

        MsgBox("Prenos pocetnog stanja je zavrsen")


        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes one opening row per partner and account for the customer and supplier accounts,
    ''' netting the old year's debit and credit totals; returns 1 when done.
    ''' </summary>
    Private Function Analitika() As Integer
        Dim dbes As DAO.DBEngine
        Dim Prevdb As DAO.Database
        Dim Nowdb As DAO.Database
        Dim Rs, Rs1 As DAO.Recordset
        Dim i As Integer = 0

        dbes = New DAO.DBEngine

        Dim g As String

        Prevdb = dbes.OpenDatabase(ModQUAVIRIA.FIRMA_PATH & "\" & StaraPG & "\" & "knjizenja.mdb")
        Nowdb = dbes.OpenDatabase(ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "knjizenja.mdb")

        ' Groups old-year journal rows by partner and account, keeping only accounts whose first
        ' three characters match one of the eight customer or supplier prefixes; Sintetika uses
        ' the exact complement of this filter.
        g = "SELECT DISTINCTROW dnevnik.partnersifra, dnevnik.konto, Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje]" & vbCrLf _
        & "FROM dnevnik" & vbCrLf _
        & "GROUP BY dnevnik.partnersifra, dnevnik.konto" & vbCrLf _
        & "HAVING (((left(dnevnik.konto,3))  = '" & Strings.Left(KONTO_KUPCI, 3) & "') or ((left(dnevnik.konto,3))  = '" & Strings.Left(KONTO_KUPCI_BD, 3) & "') or ((left(dnevnik.konto,3))  = '" & Strings.Left(KONTO_KUPCI_FBIH, 3) & "') or ((left(dnevnik.konto,3))  = '" & Strings.Left(KONTO_KUPCI_IZVOZ, 3) & "') or " _
        & "((left(dnevnik.konto,3))  = '" & Strings.Left(KONTO_DOBAVLJACI, 3) & "') or ((left(dnevnik.konto,3))  = '" & Strings.Left(KONTO_DOBAVLJACI_BD, 3) & "')  or ((left(dnevnik.konto,3))  = '" & Strings.Left(KONTO_DOBAVLJACI_FBIH, 3) & "') or ((left(dnevnik.konto,3))  = '" & Strings.Left(KONTO_DOBAVLJACI_UVOZ, 3) & "')  )  order by konto"

        Rs = Prevdb.OpenRecordset(g)

        Rs1 = Nowdb.OpenRecordset("dnevnik")

        Dim dug As Decimal
        Dim pot As Decimal
        Dim strsaldo As Decimal
        Dim br As Integer

        While Not Rs.EOF

            ' PostaviPart fills the shared PARTNER_* values that are written into fields 8 to 14
            ' below; an unknown partner code leaves them all blank.
            PostaviPart(Rs.Fields(0).Value)
            Application.DoEvents()

            dug = Rs.Fields("Sum Of duguje").Value
            pot = Rs.Fields("Sum Of potrazuje").Value
            strsaldo = dug - pot

            ' A group whose debit and credit cancel out writes nothing, e.g. 500 debit and 500
            ' credit.
            If strsaldo <> 0 Then
                Rs1.AddNew()
                br = Rs1.Fields.Count - 1

                ' Field 0 is left untouched; DAO type codes 3, 4, 5 and 8 (Integer, Long,
                ' Currency, Date) get 0 and every other field gets an empty string, so no column
                ' of the new row stays unset.
                For i = 1 To br
                    If Rs1.Fields(i).Type = 3 Or Rs1.Fields(i).Type = 4 Or Rs1.Fields(i).Type = 5 Or Rs1.Fields(i).Type = 8 Then
                        Rs1.Fields(i).Value = 0
                    Else
                        Rs1.Fields(i).Value = ""

                    End If
                Next i

                Rs1.Fields("brojnaloga").Value = "1"
                Rs1.Fields("sifrafirme").Value = FIRMA_SIFRA
                Rs1.Fields("sifrapj").Value = FIRMA_SIFRA
                Rs1.Fields("poslovnagodina").Value = NovaPG
                Rs1.Fields("tipdok").Value = "200"
                Rs1.Fields("brojdok").Value = "1"

                ' Partner data is written by position, so this depends on dnevnik keeping its
                ' partner columns at ordinals 8 to 14 in this order.
                Rs1.Fields(8).Value = PARTNER_SIFRA
                Rs1.Fields(9).Value = PARTNER_NAZIV
                Rs1.Fields(10).Value = PARTNER_ENTITET
                Rs1.Fields(11).Value = PARTNER_MJESTO
                Rs1.Fields(12).Value = PARTNER_JIB
                Rs1.Fields(13).Value = PARTNER_PDV
                Rs1.Fields(14).Value = PARTNER_TIP

                Rs1.Fields("datumknjizenja").Value = DatumNaloga
                Rs1.Fields("datumdokumenta").Value = DatumNaloga
                Rs1.Fields("datumprijema").Value = DatumNaloga
                Rs1.Fields("konto").Value = Rs.Fields(1).Value

                ' Only the net amount is carried, on one side: 1500 debit and 400 credit gives
                ' duguje 1100, saldo 1100; 200 debit and 700 credit gives potrazuje 500, saldo
                ' -500.
                If dug - pot > 0 Then
                    Rs1.Fields("duguje").Value = dug - pot
                    Rs1.Fields("potrazuje").Value = 0
                    Rs1.Fields("saldo").Value = dug - pot

                ElseIf dug - pot < 0 Then
                    Rs1.Fields("duguje").Value = 0
                    Rs1.Fields("potrazuje").Value = pot - dug
                    Rs1.Fields("saldo").Value = 0 - (pot - dug)
                End If


                ' The "PS" prefix is what lets PrenosPocetnogStanja find and delete these rows on
                ' a later run.
                Rs1.Fields("nazivdok").Value = "PS Partner: " & Rs.Fields(0).Value
                Rs1.Fields("nazivkonta").Value = NazivKonta(Rs.Fields(1).Value)
                Rs1.Fields("datumblagajne").Value = "0"
                Rs1.Fields("epdvporeski").Value = "00-00"
                Rs1.Fields("tipknj").Value = "AFIK"

                Rs1.Update(1)

            End If


            ' PercentPosition runs from 0 to 100 over the grouped result set, so the bar tracks
            ' this query's progress.
            ProgressBar1.Value = Rs.PercentPosition
            Rs.MoveNext()
        End While

        Prevdb.Close()
        Nowdb.Close()
        i = 1

        Return i

    End Function
    ''' <summary>
    ''' Writes one opening row per account for every account outside the customer and supplier
    ''' prefixes, with no partner data; returns 1 when done.
    ''' </summary>
    Private Function Sintetika() As Integer
        Dim dbes As DAO.DBEngine
        Dim Prevdb As DAO.Database
        Dim Nowdb As DAO.Database
        Dim Rs, Rs1 As DAO.Recordset
        Dim i As Integer = 0
        dbes = New DAO.DBEngine

        Dim g As String

        Prevdb = dbes.OpenDatabase(ModQUAVIRIA.FIRMA_PATH & "\" & StaraPG & "\" & "knjizenja.mdb")
        Nowdb = dbes.OpenDatabase(ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "knjizenja.mdb")

        ' The grouping has no partner column here, so the account is field 0 rather than field 1
        ' as in Analitika.
        g = "SELECT DISTINCTROW dnevnik.konto, Sum(dnevnik.duguje) AS [Sum Of duguje], Sum(dnevnik.potrazuje) AS [Sum Of potrazuje]" & vbCrLf _
            & "FROM dnevnik" & vbCrLf _
            & "GROUP BY dnevnik.konto" & vbCrLf _
            & "HAVING (((left(dnevnik.konto,3))  <> '" & Strings.Left(KONTO_KUPCI, 3) & "') and ((left(dnevnik.konto,3))  <> '" & Strings.Left(KONTO_KUPCI_BD, 3) & "') and ((left(dnevnik.konto,3))  <> '" & Strings.Left(KONTO_KUPCI_FBIH, 3) & "') and ((left(dnevnik.konto,3))  <> '" & Strings.Left(KONTO_KUPCI_IZVOZ, 3) & "') and " _
             & "((left(dnevnik.konto,3))  <> '" & Strings.Left(KONTO_DOBAVLJACI, 3) & "') and ((left(dnevnik.konto,3))  <> '" & Strings.Left(KONTO_DOBAVLJACI_BD, 3) & "') and ((left(dnevnik.konto,3))  <> '" & Strings.Left(KONTO_DOBAVLJACI_FBIH, 3) & "') and ((left(dnevnik.konto,3))  <> '" & Strings.Left(KONTO_DOBAVLJACI_UVOZ, 3) & "')) order by konto"


        Rs = Prevdb.OpenRecordset(g)

        Rs1 = Nowdb.OpenRecordset("dnevnik")

        Dim dug As Decimal
        Dim pot As Decimal
        Dim strsaldo As Decimal
        Dim br As Integer
        While Not Rs.EOF

            Application.DoEvents()

            dug = Rs.Fields("Sum Of duguje").Value
            pot = Rs.Fields("Sum Of potrazuje").Value
            strsaldo = dug - pot

            If strsaldo <> 0 Then
                Rs1.AddNew()
                br = Rs1.Fields.Count - 1

                For i = 1 To br
                    If Rs1.Fields(i).Type = 3 Or Rs1.Fields(i).Type = 4 Or Rs1.Fields(i).Type = 5 Or Rs1.Fields(i).Type = 8 Then
                        Rs1.Fields(i).Value = 0
                    Else
                        Rs1.Fields(i).Value = ""

                    End If
                Next i

                Rs1.Fields("brojnaloga").Value = "1"
                Rs1.Fields("sifrafirme").Value = FIRMA_SIFRA
                Rs1.Fields("sifrapj").Value = FIRMA_SIFRA
                Rs1.Fields("poslovnagodina").Value = NovaPG
                Rs1.Fields("tipdok").Value = "200"
                Rs1.Fields("brojdok").Value = "1"
                ' Both branches blank the field, so the partner columns 8 to 14 always end up
                ' empty on these account-level rows.
                For i = 8 To 14

                    If Rs1.Fields(i).Value = "0" Then
                        Rs1.Fields(i).Value = ""
                    Else
                        Rs1.Fields(i).Value = ""
                    End If

                Next i

                Rs1.Fields("datumknjizenja").Value = DatumNaloga
                Rs1.Fields("datumdokumenta").Value = DatumNaloga
                Rs1.Fields("datumprijema").Value = DatumNaloga
                Rs1.Fields("konto").Value = Rs.Fields(0).Value

                If dug - pot > 0 Then
                    Rs1.Fields("duguje").Value = dug - pot
                    Rs1.Fields("potrazuje").Value = 0
                    Rs1.Fields("saldo").Value = dug - pot

                ElseIf dug - pot < 0 Then
                    Rs1.Fields("duguje").Value = 0
                    Rs1.Fields("potrazuje").Value = pot - dug
                    Rs1.Fields("saldo").Value = 0 - (pot - dug)
                End If


                ' Plain "PS" marks account-level opening rows; the same prefix is used by the
                ' deletion in PrenosPocetnogStanja.
                Rs1.Fields("nazivdok").Value = "PS"
                Rs1.Fields("nazivkonta").Value = NazivKonta(Rs.Fields(0).Value)
                Rs1.Fields("datumblagajne").Value = "0"
                Rs1.Fields("epdvporeski").Value = "00-00"
                Rs1.Fields("tipknj").Value = "AFIK"

                Rs1.Update(1)

            End If

            ProgressBar1.Value = Rs.PercentPosition
            Rs.MoveNext()
        End While

        Prevdb.Close()
        Nowdb.Close()
        i = 1

        Return i

    End Function
    ''' <summary>
    ''' Looks up one partner in the PARTNERI_A database and copies its details into the shared
    ''' PARTNER_* variables, resetting them first so a code that is not found leaves them all blank.
    ''' </summary>
    Private Sub PostaviPart(ByVal Sifra As String)
        PARTNER_SIFRA = ""
        PARTNER_NAZIV = ""
        PARTNER_MJESTO = ""
        PARTNER_TIP = ""
        PARTNER_ENTITET = ""
        PARTNER_JIB = ""
        PARTNER_PDV = ""


        Dim dbes As DAO.DBEngine

        Dim PartnerDb As DAO.Database
        Dim Rs234 As DAO.Recordset
        Dim STR As String

        dbes = New DAO.DBEngine

        PartnerDb = dbes.OpenDatabase(ModQUAVIRIA.PARTNERI_A)
        ' Single quotes in the code are doubled so that, e.g., A'B becomes A''B and stays inside
        ' the SQL string literal.
        STR = "SELECT * FROM partneri WHERE sifra= '" & Replace(Sifra, "'", "''") & "'"
        Rs234 = PartnerDb.OpenRecordset(STR)


        If Rs234.RecordCount > 0 Then
            ' Partner details are read by column position, so the partneri table layout must match
            ' these ordinals.
            PARTNER_SIFRA = Rs234.Fields(1).Value
            PARTNER_NAZIV = Rs234.Fields(2).Value
            PARTNER_MJESTO = Rs234.Fields(5).Value
            PARTNER_TIP = Rs234.Fields(8).Value 'tip partnera - 5 KUPAC 6 DOBAVLJAC
            PARTNER_ENTITET = Rs234.Fields(6).Value
            PARTNER_JIB = Rs234.Fields(9).Value
            PARTNER_PDV = Rs234.Fields(10).Value
        Else
            PARTNER_SIFRA = ""
            PARTNER_NAZIV = ""
            PARTNER_MJESTO = ""
            PARTNER_TIP = ""
            PARTNER_ENTITET = ""
            PARTNER_JIB = ""
            PARTNER_PDV = ""
        End If
        PartnerDb.Close()
    End Sub
    ''' <summary>
    ''' Creates the new-year folder and seeds its databases: an empty-structure journal from the
    ''' template folder, and the partner, scheme and chart-of-accounts files copied from the old
    ''' year.
    ''' </summary>
    Private Sub KopirajFajlove()
        ' Nothing is copied unless FILEEXIST returns 0 for the new-year journal; any other result
        ' skips this whole block.
        If (FILEEXIST(ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "knjizenja.mdb", ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG) = 0) Then

            If System.IO.Directory.Exists(ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG) = False Then
                System.IO.Directory.CreateDirectory(ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG)
            End If

            Dim NazivFajla As String
            Dim NovaDestinacija As String

            ' The journal comes from DIR_TEMPLATE_BAZA, not from the old year, while the three
            ' files below are copied from StaraPG; a missing source file is skipped.
            NazivFajla = ModQUAVIRIA.DIR_TEMPLATE_BAZA & "\" & "knjizenja.mdb"
            NovaDestinacija = ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "knjizenja.mdb"

            If System.IO.File.Exists(NazivFajla) Then
                ' File.Copy without the overwrite argument throws if the destination already
                ' exists.
                System.IO.File.Copy(NazivFajla, NovaDestinacija)
            End If

            NazivFajla = ModQUAVIRIA.FIRMA_PATH & "\" & StaraPG & "\" & "partneri.mdb"
            NovaDestinacija = ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "partneri.mdb"

            If System.IO.File.Exists(NazivFajla) Then
                System.IO.File.Copy(NazivFajla, NovaDestinacija)
            End If

            'KOPIRAJ SEME 
            NazivFajla = ModQUAVIRIA.FIRMA_PATH & "\" & StaraPG & "\" & "seme.mdb"
            NovaDestinacija = ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "seme.mdb"

            If System.IO.File.Exists(NazivFajla) Then
                System.IO.File.Copy(NazivFajla, NovaDestinacija)
            End If

            'KONTNI PLAN
            NazivFajla = ModQUAVIRIA.FIRMA_PATH & "\" & StaraPG & "\" & "kontniplan.mdb"
            NovaDestinacija = ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "kontniplan.mdb"

            If System.IO.File.Exists(NazivFajla) Then
                System.IO.File.Copy(NazivFajla, NovaDestinacija)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Creates or updates the header record for order 1 in nalozi, using the debit and credit
    ''' totals of all order-1 journal rows; returns 1 when done.
    ''' </summary>
    Private Function Nalog() As Integer

        Dim dbes As DAO.DBEngine
        Dim PRNdb As DAO.Database
        Dim Rs1 As DAO.Recordset

        Dim dugp, potp As Decimal
        dbes = New DAO.DBEngine
        Dim ProslaGodinaDuosak, ProslaGodinaPotraznaUkupno As Decimal
        Dim ProslaGodinaDuosakNaloga, ProslaGodinaPotraznaNaloga As Decimal

        ' These two stay 0, so fields 5 to 7 are written as 0 and fields 11 to 13 equal this
        ' order's own totals.
        ProslaGodinaDuosakNaloga = 0
        ProslaGodinaPotraznaNaloga = 0
        PRNdb = dbes.OpenDatabase(ModQUAVIRIA.FIRMA_PATH & "\" & NovaPG & "\" & "knjizenja.mdb")

        ' Every row written by Analitika and Sintetika has brojnaloga "1", so these are the
        ' opening-balance totals; an empty result gives a null sum, which is treated as 0.
        Rs1 = PRNdb.OpenRecordset("select sum(duguje), sum(potrazuje) from dnevnik where  brojnaloga = '1'")


        If Not IsDBNull(Rs1.Fields(0).Value) AndAlso Rs1.Fields(0).Value <> 0 Then
            dugp = Rs1.Fields(0).Value
            potp = Rs1.Fields(1).Value
        Else
            dugp = 0
            potp = 0
        End If

        Rs1 = PRNdb.OpenRecordset("select sum(duguje), sum(potrazuje) from dnevnik")
        If Not IsDBNull(Rs1.Fields(0).Value) AndAlso Rs1.Fields(0).Value <> 0 Then
            ProslaGodinaDuosak = Rs1.Fields(0).Value
            ProslaGodinaPotraznaUkupno = Rs1.Fields(1).Value
        Else
            ProslaGodinaDuosak = 0
            ProslaGodinaPotraznaUkupno = 0
        End If


        ' An existing order-1 header is edited in place and a missing one is added, so repeated
        ' runs keep a single header.
        Rs1 = PRNdb.OpenRecordset("select * from nalozi where  brojnaloga = '1'")

        If Rs1.RecordCount > 0 Then
            Rs1.Edit()
        Else
            Rs1.AddNew()
        End If


        Rs1.Fields(1).Value = "1"
        Rs1.Fields(2).Value = "Pocetno stanje"
        Rs1.Fields(3).Value = DatumNaloga
        Rs1.Fields(4).Value = DatumNaloga
        Rs1.Fields(5).Value = ProslaGodinaDuosakNaloga
        Rs1.Fields(6).Value = ProslaGodinaPotraznaNaloga
        Rs1.Fields(7).Value = ProslaGodinaDuosakNaloga - ProslaGodinaPotraznaNaloga
        Rs1.Fields(8).Value = dugp
        Rs1.Fields(9).Value = potp
        ' The order's balance is debit minus credit, e.g. 12000 and 12000 gives 0 when the
        ' transferred balances are even.
        Rs1.Fields(10).Value = dugp - potp
        Rs1.Fields(11).Value = ProslaGodinaDuosakNaloga + dugp
        Rs1.Fields(12).Value = ProslaGodinaPotraznaNaloga + potp
        Rs1.Fields(13).Value = (ProslaGodinaDuosakNaloga + dugp) - (ProslaGodinaPotraznaNaloga + potp)
        Rs1.Fields(14).Value = PJ_SIFRA
        Rs1.Fields(15).Value = 0
        Rs1.Fields(16).Value = NovaPG

        Rs1.Update(1)
        PRNdb.Close()

        ' Returning 1 is what lets the waiting loop in PrenosPocetnogStanja exit.
        Nalog = 1

    End Function
End Class
