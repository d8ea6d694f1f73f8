' Lists and totals ledger rows of the dnevnik table for one period chosen in ComboBox1, reading
' knjizenja.mdb under FIRMA_PATH and POSLOVNA_GODINA through DAO. Loading the form builds the
' twelve MM-yy periods, preselects one and restores saved column widths. LoadKUF and LoadKIF then
' fill DataGridView1 and DataGridView2, enabling Timer1 or Timer2 once they finish, while SUMKUF
' and SUMKIF write totals into the labels of Panel1 and Panel2. Each of these methods opens dbFik
' on the shared DbeFIK engine and closes it again, and every query goes through the two parameter
' helpers, which need dbFik open. LoadKIF and SUMKIF share IznosPDV and the radio-button choice
' among three row sets, so SUMKIF's figures for the second and third choice are those summed by
' the last LoadKIF run.
Partial Public Class frmKUFKIF
    Inherits System.Windows.Forms.Form

    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn

    Private IznosFaktureSaPdv As Decimal
    ''' <summary>
    ''' Running VAT total shared by LoadKIF, which resets it to 0 and adds each listed row's VAT,
    ''' and SUMKIF, which overwrites it with a database sum only for RadioButton1 and otherwise
    ''' reports the value LoadKIF left.
    ''' </summary>
    Private IznosPDV As Decimal

    ''' <summary>
    ''' Created once on Load; each loading or summing method opens dbFik from it and closes it
    ''' before returning, so dbFik is open only inside those methods.
    ''' </summary>
    Private DbeFIK As DAO.DBEngine
    Private dbFik As DAO.Database


    Private DOKUMENT As String

    ''' <summary>
    ''' Declares one Text ( 255 ) parameter per value, named p0, p1 and so on in argument order, so
    ''' value n fills every pn in the SQL; with two values the text becomes PARAMETERS p0 Text ( 255
    ''' ), p1 Text ( 255 ); followed by the query. Appending an empty string turns a Nothing value
    ''' into empty text. The QueryDef has an empty name, so DAO keeps it temporary, and dbFik must
    ''' already be open.
    ''' </summary>
    Private Function PripremiParametarskiUpit(ByVal upit As String, ByVal ParamArray vrijednosti() As String) As DAO.QueryDef
        Dim deklaracija As String = ""
        For n As Integer = 0 To vrijednosti.Length - 1
            If n > 0 Then deklaracija = deklaracija & ", "
            deklaracija = deklaracija & "p" & n & " Text ( 255 )"
        Next
        Dim qd As DAO.QueryDef = dbFik.CreateQueryDef("", "PARAMETERS " & deklaracija & "; " & upit)
        For n As Integer = 0 To vrijednosti.Length - 1
            qd.Parameters("p" & n).Value = vrijednosti(n) & ""
        Next
        Return qd
    End Function

    ''' <summary>
    ''' Shortcut used for every SELECT; the UPDATE in LoadKIF goes through PripremiParametarskiUpit
    ''' directly so it can be executed rather than opened.
    ''' </summary>
    Private Function OtvoriParametarskiUpit(ByVal upit As String, ByVal ParamArray vrijednosti() As String) As DAO.Recordset
        Return PripremiParametarskiUpit(upit, vrijednosti).OpenRecordset()
    End Function

    Private Sub frmKUFKIF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridView1, DataGridView2)

        Me.DataGridView1.Height = frmMain.Height
        Me.DataGridView2.Height = frmMain.Height
        DOKUMENT = "KUF"
        DbeFIK = New DAO.DBEngine

        Me.Text = Me.Text & " " & FIRMA_NAZIV
        Me.ComboBox1.Items.Clear()
        ' Keeps the third and fourth characters of the business year, so a year of 2023 gives 23
        ' and the items run 01-23 to 12-23, the same text every query compares with epdvporeski.
        Dim godina As String = Mid(POSLOVNA_GODINA, 3, 2)
        For i As Integer = 1 To 12
            ComboBox1.Items.Add(Format(i, "00") & "-" & godina)

        Next

        ' Formatted the same way as the items; if the date it yields lies outside the business
        ' year, nothing matches and no period is preselected.
        Dim TekuciMjesec As String = Format(ZadnjiDanuProslomMjesecu(Date.Now), "MM-yy")


        'postavlja se na tekucu godinu
        For i As Integer = 0 To ComboBox1.Items.Count - 1

            If Me.ComboBox1.Items(i) = TekuciMjesec Then
                Me.ComboBox1.SelectedIndex = i
                Exit For
            End If

        Next


        ' Widths are stored per column index under sections KUFKIFDG1 and KUFKIFDG2; Str gives
        ' non-negative numbers a leading space, so column 3 is read under the key " 3". An empty
        ' setting leaves the designer width, while a non-empty one is converted implicitly to the
        ' integer width.
        Dim ini As IniFile = New IniFile(appPath & "\quaviria.ini")
        For i As Integer = 0 To Me.DataGridView1.Columns.Count - 1
            If ini.GetINISetting("KUFKIFDG1", Str(i)) <> "" Then
                Me.DataGridView1.Columns(i).Width = ini.GetINISetting("KUFKIFDG1", Str(i))
            End If
        Next
        For i As Integer = 0 To Me.DataGridView2.Columns.Count - 1
            If ini.GetINISetting("KUFKIFDG2", Str(i)) <> "" Then
                Me.DataGridView2.Columns(i).Width = ini.GetINISetting("KUFKIFDG2", Str(i))
            End If
        Next

    End Sub
    ''' <summary>
    ''' Fills DataGridView1 in two passes over the selected period: input-VAT lines first, then
    ''' supplier invoice lines filtered through ImaGaNaKOntuPDV. Both passes share RedniBroj, so the
    ''' second continues the numbering of the first.
    ''' </summary>
    Private Sub LoadKUF()

        Me.DataGridView1.Visible = False
        Me.DataGridView1.Rows.Clear()

        dbFik = DbeFIK.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        ' The Finally closes dbFik even when a read fails, but Timer1 is enabled only after both
        ' passes complete without an exception.
        Try
        ' Matches on the first two characters of konto, so every account sharing
        ' KONTO_PDV_ULAZNI's two-character prefix is included; only debit rows count, sorted
        ' numerically by order number so that 10 follows 9.
        Dim rsNalozi As DAO.Recordset = OtvoriParametarskiUpit("select * from dnevnik where  left(konto,2)  = p0 and epdvporeski = p1 and duguje <> 0   order by val(brojnaloga), datumprijema", Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2), Me.ComboBox1.Text)

        Dim RedniBroj As Integer = 1
        Do While Not rsNalozi.EOF
            Application.DoEvents()
            Dim oSnovicaPDV As Decimal

            ' Rows of document type 996 show a base of 0 in the base cell.
            If rsNalozi.Fields("tipdok").Value = "996" Then
                oSnovicaPDV = 0
            Else
                oSnovicaPDV = rsNalozi.Fields("osnovicapdv").Value
            End If


            ' Cell order must follow DataGridView1's columns: id, counter, document, receipt and
            ' posting dates, partner, document number, base, duguje, total, non-deductible VAT,
            ' period, tipdokuino and order number.
            Me.DataGridView1.Rows.Add(rsNalozi.Fields("ID").Value, RedniBroj, rsNalozi.Fields("datumdokumenta").Value, rsNalozi.Fields("datumprijema").Value, rsNalozi.Fields("datumknjizenja").Value, rsNalozi.Fields("Partnernaziv").Value, rsNalozi.Fields("brojdok").Value, oSnovicaPDV, rsNalozi.Fields("duguje").Value, rsNalozi.Fields("duguje").Value + rsNalozi.Fields("osnovicapdv").Value, rsNalozi.Fields("pdvkojisenemozeodbiti").Value, rsNalozi.Fields("epdvporeski").Value, rsNalozi.Fields("tipdokuino").Value, rsNalozi.Fields("brojnaloga").Value)

            RedniBroj = RedniBroj + 1
            rsNalozi.MoveNext()
        Loop
        rsNalozi = Nothing

        'uzima sa fakture za dobavljace 
        rsNalozi = OtvoriParametarskiUpit("select * from dnevnik where  (left(konto,2)  = p0) and potrazuje <> 0 and epdvporeski = p1 order by datumdokumenta", Microsoft.VisualBasic.Left(KONTO_DOBAVLJACI, 2), Me.ComboBox1.Text)
        ' Supplier lines are credit rows on accounts sharing KONTO_DOBAVLJACI's two-character
        ' prefix, in document-date order.
        Do While Not rsNalozi.EOF
            Application.DoEvents()

            Dim brojdokumenta As String = rsNalozi.Fields("brojdok").Value
            ' Only a result of 0 from ImaGaNaKOntuPDV for this partner's partenrjib and document
            ' number adds the row, with its base cell forced to 0.
            Dim KtoNaFakturi As Integer = ImaGaNaKOntuPDV(rsNalozi.Fields("partenrjib").Value, brojdokumenta)
            If KtoNaFakturi = 0 Then
                Me.DataGridView1.Rows.Add(rsNalozi.Fields("ID").Value, RedniBroj, rsNalozi.Fields("datumdokumenta").Value, rsNalozi.Fields("datumprijema").Value, rsNalozi.Fields("datumknjizenja").Value, rsNalozi.Fields("Partnernaziv").Value, rsNalozi.Fields("brojdok").Value, 0, rsNalozi.Fields("duguje").Value, rsNalozi.Fields("duguje").Value + rsNalozi.Fields("osnovicapdv").Value, rsNalozi.Fields("pdvkojisenemozeodbiti").Value, rsNalozi.Fields("epdvporeski").Value, rsNalozi.Fields("tipdokuino").Value, rsNalozi.Fields("brojnaloga").Value)

            End If

            ' PercentPosition runs from 0 to 100 and is converted to the bar's Integer Value; only
            ' this second pass moves the bar.
            Me.ProgressBar1.Value = rsNalozi.PercentPosition + 0.001
            RedniBroj = RedniBroj + 1
            rsNalozi.MoveNext()
        Loop

        Finally
            dbFik.Close()
        End Try

        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Totals the same rows as LoadKUF's first pass (base, duguje, their sum and non-deductible
    ''' VAT) into Label2 to Label5.
    ''' </summary>
    Private Sub SUMKUF()
        dbFik = DbeFIK.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")

        Dim rs As DAO.Recordset = OtvoriParametarskiUpit("select sum(osnovicapdv), sum(duguje), sum(duguje + osnovicapdv) , sum(pdvkojisenemozeodbiti) from dnevnik where   left(konto,2)  = p0 and epdvporeski = p1 and duguje <> 0 ", Microsoft.VisualBasic.Left(KONTO_PDV_ULAZNI, 2), Me.ComboBox1.Text)
        ' Labels are zeroed first because On Error Resume Next then skips any assignment that
        ' fails, leaving 0.00 shown; that setting also covers the closes and layout lines that
        ' follow.
        Me.Label2.Text = Format(0, "0.00")
        Me.Label3.Text = Format(0, "0.00")
        Me.Label4.Text = Format(0, "0.00")
        Me.Label5.Text = Format(0, "0.00")
        On Error Resume Next
        Me.Label2.Text = Format(rs.Fields(0).Value, "0.00")
        Me.Label3.Text = Format(rs.Fields(1).Value, "0.00")
        Me.Label4.Text = Format(rs.Fields(2).Value, "0.00")
        Me.Label5.Text = Format(rs.Fields(3).Value, "0.00")
        rs.Close()
        dbFik.Close()

        ' Shrinks the grid by the panel height so the totals panel fits beneath it on the tab
        ' page.
        Me.DataGridView1.Height = Me.TabPage3.Height - Me.Panel1.Height

        Me.Panel1.Visible = True

    End Sub
    ''' <summary>
    ''' Computes the totals shown in Label6 to Label9 for the chosen period and row set; exactly one
    ''' radio button must be checked, or rs stays Nothing.
    ''' </summary>
    Private Sub SUMKIF()
        dbFik = DbeFIK.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")

        Dim rs As DAO.Recordset
        ' Export rows are debit rows with nonzero uslugeizvoz on the cash or customer accounts;
        ' four constants are compared with konto's first four characters and KONTO_KUPCI_BD with
        ' the whole konto, and tipdokuino must be neither '0' nor empty.
        Dim rsIzvoz As DAO.Recordset = OtvoriParametarskiUpit("select * from dnevnik where  (left(konto,4)  = p0 or left(konto,4)  = p1 or konto  = p2 or left(konto,4)  = p3 or left(konto,4)  = p4) and epdvporeski = p5 and duguje <> 0  and uslugeizvoz <> 0 and tipdokuino <> '0' and tipdokuino <> ''  order by val(brojdok)", KONTO_BLAGAJNA, KONTO_KUPCI, KONTO_KUPCI_BD, KONTO_KUPCI_FBIH, KONTO_KUPCI_IZVOZ, Me.ComboBox1.Text)
        Dim rsIznosIzvoz As DAO.Recordset = OtvoriParametarskiUpit("select sum(osnovicapdv) from dnevnik where  (left(konto,4)  = p0 or left(konto,4)  = p1 or konto  = p2 or left(konto,4)  = p3 or left(konto,4)  = p4) and epdvporeski = p5 and duguje <> 0  and uslugeizvoz <> 0 and tipdokuino <> '0' and tipdokuino <> ''", KONTO_BLAGAJNA, KONTO_KUPCI, KONTO_KUPCI_BD, KONTO_KUPCI_FBIH, KONTO_KUPCI_IZVOZ, Me.ComboBox1.Text)


        ' Only this choice recomputes IznosPDV, as the credit sum of accounts starting with 47;
        ' for the other two the query only decides below whether the period has rows, and IznosPDV
        ' keeps the total from the last LoadKIF.
        If Me.RadioButton1.Checked = True Then
            rs = OtvoriParametarskiUpit("select sum(potrazuje) from dnevnik where  left(konto,2)  = '47'  and epdvporeski = p0 and potrazuje <> 0   ", Me.ComboBox1.Text)
            If IsDBNull(rs.Fields(0).Value) Then
                IznosPDV = 0
            Else
                IznosPDV = rs.Fields(0).Value
            End If

        ElseIf Me.RadioButton2.Checked = True Then

            rs = OtvoriParametarskiUpit("select sum(DUGUJE-pdvkojisemozeodbiti), sum(pdvkojisemozeodbiti), sum(DUGUJE) , sum(pdvkojisenemozeodbiti) from dnevnik where  left(konto,4)  = p0 and epdvporeski = p1 and duguje <> 0  and tipdokuino <> '0' and tipdokuino <> '' ", KONTO_BLAGAJNA, Me.ComboBox1.Text)

        ElseIf Me.RadioButton3.Checked = True Then
            rs = OtvoriParametarskiUpit("select sum(DUGUJE-pdvkojisemozeodbiti), sum(pdvkojisemozeodbiti), sum(DUGUJE) , sum(pdvkojisenemozeodbiti) from dnevnik where  ( left(konto,4)  = p0 or konto  = p1 or left(konto,4)  = p2 or left(konto,4)  = p3) and epdvporeski = p4 and duguje <> 0  and tipdokuino <> '0' and tipdokuino <> '' ", KONTO_KUPCI, KONTO_KUPCI_BD, KONTO_KUPCI_FBIH, KONTO_KUPCI_IZVOZ, Me.ComboBox1.Text)

        End If

        ' A Null first sum means no matching rows, so all totals show 0.00 and the export line
        ' stays empty.
        If IsDBNull(rs.Fields(0).Value) Then
            Me.Label6.Text = Format(0, "0.00")
            Me.Label7.Text = Format(0, "0.00")
            Me.Label8.Text = Format(0, "0.00")
            Me.Label9.Text = ""
        Else
            ' Base and total come from IznosPDV alone: with IznosPDV 34, Label6 gets 34 / 17 * 100
            ' = 200.00, Label7 34.00 and Label8 234.00.
            Me.Label6.Text = Format((IznosPDV / 17) * 100, "0.00")
            Me.Label7.Text = Format(IznosPDV, "0.00")
            Me.Label8.Text = Format(((IznosPDV / 17) * 100) + IznosPDV, "0.00")
            ' A DAO recordset's RecordCount counts only the rows visited so far, so moving to the
            ' last row makes it the full export count; EOF is checked first because MoveLast fails
            ' on an empty recordset.
            If Not rsIzvoz.EOF Then rsIzvoz.MoveLast()
            If rsIzvoz.RecordCount > 0 Then
                Me.Label9.Text = rsIzvoz.RecordCount & " izvoznih faktura u iznosu od: " & Format(rsIznosIzvoz.Fields(0).Value, "0.00")
            Else
                Me.Label9.Text = "Nema izvoznih faktura "
            End If
        End If

        rsIzvoz.Close()
        rsIznosIzvoz.Close()
        rs.Close()
        dbFik.Close()

        Me.DataGridView2.Height = Me.TabPage4.Height - Me.Panel2.Height
        Me.Panel2.Visible = True


    End Sub
    ''' <summary>
    ''' Fills DataGridView2 for the chosen period from one of three row sets picked by the radio
    ''' buttons, adding each row's VAT into IznosPDV. The Finally closes dbFik either way, but
    ''' Timer2 is enabled only if the whole read completes without an exception.
    ''' </summary>
    Private Sub LoadKIF()

        Me.DataGridView2.Visible = False
        IznosPDV = 0
        Me.DataGridView2.Rows.Clear()

        dbFik = DbeFIK.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        Try
        ' For this one company code, the deductible VAT of the matching cash and customer debit
        ' rows is rewritten in the database before each read, as duguje * 14.5299 / 100 formatted
        ' to two decimals; duguje 117 gives 16.999983, stored as 17.00.
        If FIRMA_SIFRA = "4404817700002" Then

            PripremiParametarskiUpit("update dnevnik set pdvkojisemozeodbiti = format(duguje * 14.5299/100,'0.00') where  (left(konto,4) = p0 or left(konto,4)  = p1 or left(konto,4)   = p2 or left(konto,4)  = p3 or left(konto,4)  = p4) and epdvporeski = p5 and duguje <> 0 and tipdokuino <> '0' and tipdokuino <> ''", KONTO_BLAGAJNA, KONTO_KUPCI, KONTO_KUPCI_BD, KONTO_KUPCI_FBIH, KONTO_KUPCI_IZVOZ, Me.ComboBox1.Text).Execute()

        End If

        Dim rsNalozi As DAO.Recordset
        Dim i As Integer = 1
        ' For RadioButton1 this recordset is replaced by the grouped query below; the other two
        ' derive the base as duguje minus pdvkojisemozeodbiti, so duguje 117 with 17.00 VAT lists
        ' base 100, VAT 17 and total 117.
        If Me.RadioButton1.Checked = True Then
            rsNalozi = OtvoriParametarskiUpit("select * from dnevnik where  left(konto,2) = '47' and  epdvporeski = p0 and potrazuje <> 0 order by val(brojnaloga), val(brojdok)", Me.ComboBox1.Text)

        ElseIf Me.RadioButton2.Checked = True Then

            rsNalozi = OtvoriParametarskiUpit("select *, duguje - pdvkojisemozeodbiti as [sum of osnovicapdv], pdvkojisemozeodbiti as [sum of potrazuje] from dnevnik where  left(konto,4) = p0 and epdvporeski = p1 and duguje <> 0 and tipdokuino <> '0' and tipdokuino <> '' order by val(brojnaloga), val(brojdok)", KONTO_BLAGAJNA, Me.ComboBox1.Text)

        ElseIf Me.RadioButton3.Checked = True Then

            rsNalozi = OtvoriParametarskiUpit("select *, duguje - pdvkojisemozeodbiti as [sum of osnovicapdv], pdvkojisemozeodbiti as [sum of potrazuje] from dnevnik where  (left(konto,4)  = p0 or left(konto,4)   = p1 or left(konto,4)  = p2 or left(konto,4)  = p3) and epdvporeski = p4 and duguje <> 0 and tipdokuino <> '0' and tipdokuino <> '' order by val(brojnaloga), val(brojdok)", KONTO_KUPCI, KONTO_KUPCI_BD, KONTO_KUPCI_FBIH, KONTO_KUPCI_IZVOZ, Me.ComboBox1.Text)

        End If

        ' Groups by every listed dnevnik column, including id, and sums the amount columns for
        ' accounts starting with 47 in the period given as p0, ordered by document date and
        ' number.
        Dim stringQuery As String = "SELECT DISTINCTROW dnevnik.id, dnevnik.brojnaloga, dnevnik.SIFRAFIRME, dnevnik.SIFRAPJ, dnevnik.POSLOVNAGODINA, dnevnik.tipdok, dnevnik.Brojdok, dnevnik.tipdokuino, dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnerentitet, dnevnik.partnermjesto, dnevnik.partenrjib, dnevnik.partnerpdv, dnevnik.partnertip, dnevnik.datumdokumenta, " &
                                      " dnevnik.datumknjizenja, " &
                                    " dnevnik.uslugeizvoz, dnevnik.epdvporeski, Sum(dnevnik.potrazuje) AS [Sum Of potrazuje], Sum(dnevnik.pdvkojisemozeodbiti) AS [Sum Of pdvkojisemozeodbiti], Sum(dnevnik.pdvkojisenemozeodbiti) AS [Sum Of pdvkojisenemozeodbiti], Sum(dnevnik.iznoszaoslobodjenjepdv) AS [Sum Of iznoszaoslobodjenjepdv], Sum(dnevnik.osnovicaPDV) AS [Sum Of osnovicaPDV]" & vbCrLf &
                                    "FROM dnevnik where left(konto,2)='47' and epdvporeski = p0 " & vbCrLf &
                                    "GROUP BY dnevnik.id, dnevnik.brojnaloga, dnevnik.SIFRAFIRME, dnevnik.SIFRAPJ, dnevnik.POSLOVNAGODINA, dnevnik.tipdok, dnevnik.Brojdok, dnevnik.tipdokuino, dnevnik.partnersifra, dnevnik.partnernaziv, dnevnik.partnerentitet, dnevnik.partnermjesto, dnevnik.partenrjib, dnevnik.partnerpdv, dnevnik.partnertip, dnevnik.datumdokumenta,dnevnik.datumknjizenja, dnevnik.uslugeizvoz, dnevnik.epdvporeski" & vbCrLf &
                                    " order by datumdokumenta, brojdok"
        ' The "Sum Of" aliases are read back below in lower case, since field names are
        ' matched regardless of case. The cash and customer queries above give the same names:
        ' the VAT in pdvkojisemozeodbiti and the debit less it as the base.
        If Me.RadioButton1.Checked = True Then rsNalozi = OtvoriParametarskiUpit(stringQuery, Me.ComboBox1.Text)

        Dim fBradni As DAO.Database

        i = 1
        Do While Not rsNalozi.EOF
            Application.DoEvents()


            Dim FakturaUnetaIZnos As Decimal
            fBradni = DbeFIK.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")

            IznosFaktureSaPdv = IznosFaktureSaPdv + FakturaUnetaIZnos
            ' The VAT of every line listed for the chosen radio button is added to this running
            ' sum. SUMKIF turns this sum into the displayed base, VAT and total.
            IznosPDV = IznosPDV + rsNalozi.Fields("sum of potrazuje").Value
            ' Cell 0 holds the dnevnik id that the KIF edits write back to; cell 1 takes the counter.
            Me.DataGridView2.Rows.Add(rsNalozi.Fields("id").Value, i, rsNalozi.Fields("datumdokumenta").Value, rsNalozi.Fields("datumknjizenja").Value, rsNalozi.Fields("partnernaziv").Value, rsNalozi.Fields("brojdok").Value, rsNalozi.Fields("sum of osnovicapdv").Value, rsNalozi.Fields("sum of potrazuje").Value, rsNalozi.Fields("sum of osnovicapdv").Value + rsNalozi.Fields("sum of potrazuje").Value, rsNalozi.Fields("uslugeizvoz").Value, rsNalozi.Fields("epdvporeski").Value, rsNalozi.Fields("tipdokuino").Value, rsNalozi.Fields("brojnaloga").Value)

            IznosFaktureSaPdv = IznosFaktureSaPdv
            fBradni.Close()
            i = i + 1
            rsNalozi.MoveNext()

        Loop

        Finally
            dbFik.Close()
        End Try

        Timer2.Enabled = True
    End Sub
End Class
