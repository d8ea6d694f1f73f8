''' <summary>
''' Enters a new receipt or payment of the cash book day (ID_STAVKE_DB = 0) or edits the row of TMP
''' dnevnikblagajne whose id is ID_STAVKE_DB; frmDnevnikBlagajne shows it in its grid. Document types
''' come from seme.mdb dokumentiblagajne (grupa 0 receipts, 1 payments), with their accounts and item
''' type. Receipts are numbered in tem1, payments in tem2.
''' </summary>
Public Class frmStavkaBlagajne

    ' tip, opis, grupa, kontod, kontop, artikl of every document type
    Dim Dokumenti As New List(Of Object())
    Dim PartnerMjesto As String = ""
    Dim PartnerEntitet As String = ""
    Dim PartnerTip As String = ""
    Dim Ucitavanje As Boolean

    Private Function TmpBaza() As String
        Return appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
    End Function

    Private Sub frmStavkaBlagajne_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Ucitavanje = True
        DateTimePicker1.Value = frmDnevnikBlagajne.DateTimePicker1.Value
        ' Rows: cash, card, transfer. Columns: total, of it products, of it services, and their PDV.
        ' The zeros are text, as an edited entry's amounts below: Mono parses what is typed over a
        ' cell as the type of its value.
        Dim nula As String = Format(0, "0.00")
        DataGridView1.Rows.Add("Gotovina", nula, nula, nula, nula, nula, nula)
        DataGridView1.Rows.Add("Kartica", nula, nula, nula, nula, nula, nula)
        DataGridView1.Rows.Add("Virman", nula, nula, nula, nula, nula, nula)

        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = dbe.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        Dim rs As DAO.Recordset = db.OpenRecordset("select tip, opis, grupa, kontod, kontop, artikl from dokumentiblagajne order by id")
        While Not rs.EOF
            Dokumenti.Add(New Object() {rs.Fields(0).Value & "", rs.Fields(1).Value & "", Val(rs.Fields(2).Value & ""), rs.Fields(3).Value & "", rs.Fields(4).Value & "", Val(rs.Fields(5).Value & "")})
            rs.MoveNext()
        End While
        db.Close()

        If ID_STAVKE_DB = 0 Then
            Me.Text = "Nova stavka blagajne"
            RadioButton1.Checked = True
            PopuniTipove()
            Ucitavanje = False
            If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
            Exit Sub
        End If

        Me.Text = "Izmjena stavke blagajne"
        db = dbe.OpenDatabase(TmpBaza)
        Dim qd As DAO.QueryDef = db.CreateQueryDef("", "PARAMETERS pId Long; select * from dnevnikblagajne where id = pId")
        qd.Parameters("pId").Value = ID_STAVKE_DB
        rs = qd.OpenRecordset()
        If Not rs.EOF Then
            ' A payment has its number in tem2 or an outflow.
            If rs.Fields("tem2").Value & "" <> "" Or Broj(rs.Fields("izlaz").Value) <> 0 Then
                RadioButton2.Checked = True
            Else
                RadioButton1.Checked = True
            End If
            PopuniTipove()
            For i As Integer = 0 To ComboBox1.Items.Count - 1
                If Split(ComboBox1.Items(i), " - ")(0) = rs.Fields("tipdok").Value & "" Then ComboBox1.SelectedIndex = i
            Next
            If ComboBox1.SelectedIndex < 0 And ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
            If IsDate(rs.Fields("datum").Value & "") Then DateTimePicker1.Value = CDate(rs.Fields("datum").Value)
            TextBox1.Text = If(RadioButton2.Checked, rs.Fields("tem2").Value, rs.Fields("tem1").Value) & ""
            TextBox2.Text = rs.Fields("opis").Value & ""
            TextBox3.Text = rs.Fields("brojracuna").Value & ""
            TextBox4.Text = rs.Fields("partnersifra").Value & ""
            Label7.Text = rs.Fields("partnernaziv").Value & ""
            PartnerMjesto = rs.Fields("partnermjesto").Value & ""
            PartnerEntitet = rs.Fields("partnerentitet").Value & ""
            PartnerTip = rs.Fields("partnertip").Value & ""
            TextBox5.Text = rs.Fields("kontod").Value & ""
            TextBox6.Text = rs.Fields("kontop").Value & ""
            Dim polja()() As String = {New String() {If(RadioButton2.Checked, "izlaz", "ulaz"), "GotP", "GotU", "GotPDV", "GotPPDV", "GotUPDV"},
                                       New String() {"kartica", "karticap", "karticau", "KukPDV", "KPPDV", "KUPDV"},
                                       New String() {"virman", "virmanp", "virmanu", "VukPDV", "VPPDV", "VUPDV"}}
            For r As Integer = 0 To 2
                For c As Integer = 0 To 5
                    DataGridView1.Rows(r).Cells(c + 1).Value = Format(Broj(rs.Fields(polja(r)(c)).Value), "0.00")
                Next
            Next
        End If
        db.Close()
        Ucitavanje = False
    End Sub

    ''' <summary>Fills the document type combo with the receipt (grupa 0) or payment (grupa 1) types.</summary>
    Private Sub PopuniTipove()
        ComboBox1.Items.Clear()
        For Each d In Dokumenti
            If d(2) = If(RadioButton2.Checked, 1, 0) Then ComboBox1.Items.Add(d(0) & " - " & d(1))
        Next
    End Sub

    Private Function Dokument() As Object()
        If ComboBox1.SelectedIndex < 0 Then Return Nothing
        Dim tip As String = Split(ComboBox1.Text, " - ")(0)
        Return Dokumenti.FirstOrDefault(Function(d) d(0) = tip)
    End Function

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If Ucitavanje Then Exit Sub
        PopuniTipove()
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If Ucitavanje Then Exit Sub
        Dim d() As Object = Dokument()
        If d Is Nothing Then Exit Sub
        ' The type brings its accounts; a new entry also gets the proposed document number.
        TextBox5.Text = d(3)
        TextBox6.Text = d(4)
        If ID_STAVKE_DB = 0 And BLAGAJNA_BROJ = 1 Then TextBox1.Text = BrojDokumenta("", d(0))
    End Sub

    ''' <summary>
    ''' The next document number: receipts continue tem1 (Tem1), payments tem2 of the same kind,
    ''' first in the working journal and then in the year's ledger. A typed number is kept.
    ''' </summary>
    Private Function BrojDokumenta(Broj As String, TipD As String) As String
        If RadioButton1.Checked Then Return Tem1(Broj, TipD)
        If Broj <> "" Then Return Broj
        Dim dbe As New DAO.DBEngine
        For Each baza In {TmpBaza(), FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"}
            Dim db As DAO.Database = dbe.OpenDatabase(baza)
            Dim qd As DAO.QueryDef = db.CreateQueryDef("", "PARAMETERS pVrsta Long, pTip Text ( 255 ); select tem2 from dnevnikblagajne where tipdok <> '000' and vrsta = pVrsta and left(tipdok,1) = pTip order by val(tem2) desc")
            qd.Parameters("pVrsta").Value = BLAGAJNAD
            qd.Parameters("pTip").Value = Strings.Left(TipD, 1)
            Dim rs As DAO.Recordset = qd.OpenRecordset()
            If Not rs.EOF Then
                If Val(rs.Fields(0).Value & "") > 0 Then
                    Broj = LTrim(Str(Val(rs.Fields(0).Value) + 1))
                End If
            End If
            db.Close()
            If Broj <> "" Then Return Broj
        Next
        Return "1"
    End Function

    Private Sub TextBox4_Leave(sender As Object, e As EventArgs) Handles TextBox4.Leave
        ' The partner's name, place, entity and type are taken from the partner register.
        Label7.Text = PartNaziv(TextBox4.Text)
        PartnerMjesto = PartMjesto(TextBox4.Text)
        PartnerEntitet = PartEntitet(TextBox4.Text)
        PartnerTip = PartTip(TextBox4.Text)
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' With BLAGAJNA_PDV = 1 a receipt's amount proposes its PDV at the set rate (of the gross).
        If BLAGAJNA_PDV <> 1 Or Not RadioButton1.Checked Then Exit Sub
        If e.ColumnIndex < 1 Or e.ColumnIndex > 3 Then Exit Sub
        Dim ukupno As Decimal = Iznos(e.RowIndex, e.ColumnIndex)
        DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex + 3).Value = Format(ukupno * PR_STOPA_PDV / 100, "0.00")
    End Sub

    Private Function Broj(v As Object) As Decimal
        If v Is Nothing OrElse IsDBNull(v) Then Return 0
        Return CDec(v)
    End Function

    ' An amount typed with a decimal comma or point.
    Private Function Iznos(r As Integer, c As Integer) As Decimal
        Dim v As String = Replace(DataGridView1.Rows(r).Cells(c).Value & "", ",", ".")
        Return CDec(Val(v))
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Spremi()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Saves, then prints the payment or collection order of this entry.
        Dim broj As String = Spremi()
        If broj = "" Then Exit Sub
        TEMELJNICA = broj
        AKTIVAN_DOKUMENT = If(RadioButton2.Checked, "BLAGAJNA_STAVKA_ISPLATA", "BLAGAJNA_STAVKA_NAPLATA")
        PRIKAZ_PDF = 0
        Dim stampaj As New frmStampanje
        stampaj.WindowState = FormWindowState.Maximized
        stampaj.Show(frmMain)
        AKTIVAN_DOKUMENT = "BLAGAJNA"
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>Writes the entry into TMP dnevnikblagajne and returns its document number ("" when not saved).</summary>
    Private Function Spremi() As String
        Dim d() As Object = Dokument()
        If d Is Nothing Then
            MsgBox("Odaberite tip dokumenta")
            Return ""
        End If
        Dim broj As String = BrojDokumenta(EEnum(TextBox1.Text), d(0))

        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = dbe.OpenDatabase(TmpBaza)
        Dim rs As DAO.Recordset
        If ID_STAVKE_DB = 0 Then
            ' A new entry comes last (rbr) and joins the day's voucher number, "0" while none.
            Dim rsB As DAO.Recordset = db.OpenRecordset("select brojnaloga from dnevnikblagajne order by id")
            Dim rbr As Integer = 1
            Dim brojNaloga As String = "0"
            While Not rsB.EOF
                If rbr = 1 And rsB.Fields(0).Value & "" <> "" Then brojNaloga = rsB.Fields(0).Value
                rbr += 1
                rsB.MoveNext()
            End While
            rs = db.OpenRecordset("dnevnikblagajne")
            rs.AddNew()
            rs.Fields("rbr").Value = rbr
            rs.Fields("brojnaloga").Value = brojNaloga
        Else
            Dim qd As DAO.QueryDef = db.CreateQueryDef("", "PARAMETERS pId Long; select * from dnevnikblagajne where id = pId")
            qd.Parameters("pId").Value = ID_STAVKE_DB
            rs = qd.OpenRecordset()
            rs.Edit()
        End If

        With rs
            .Fields("pj").Value = PJ_SIFRA
            .Fields("datum").Value = Format(DateTimePicker1.Value, "dd.MM.yyyy")
            .Fields("tem1").Value = If(RadioButton1.Checked, broj, "")
            .Fields("tem2").Value = If(RadioButton2.Checked, broj, "")
            .Fields("opis").Value = TextBox2.Text
            .Fields("opisd").Value = d(1)
            .Fields("brojracuna").Value = TextBox3.Text
            .Fields("tipdok").Value = d(0)
            .Fields("vrsta").Value = BLAGAJNAD
            .Fields("artikl").Value = d(5)
            .Fields("kontod").Value = TextBox5.Text
            .Fields("kontop").Value = TextBox6.Text
            .Fields("partnersifra").Value = TextBox4.Text
            .Fields("partnernaziv").Value = If(TextBox4.Text = "", "", Label7.Text)
            .Fields("partnermjesto").Value = If(TextBox4.Text = "", "", PartnerMjesto)
            .Fields("partnerentitet").Value = If(TextBox4.Text = "", "", PartnerEntitet)
            .Fields("partnertip").Value = If(TextBox4.Text = "", "", PartnerTip)
            ' The cash total is the inflow of a receipt or the outflow of a payment.
            .Fields("ulaz").Value = If(RadioButton1.Checked, Iznos(0, 1), 0)
            .Fields("izlaz").Value = If(RadioButton2.Checked, Iznos(0, 1), 0)
            .Fields("GotP").Value = Iznos(0, 2)
            .Fields("GotU").Value = Iznos(0, 3)
            .Fields("GotPDV").Value = Iznos(0, 4)
            .Fields("GotPPDV").Value = Iznos(0, 5)
            .Fields("GotUPDV").Value = Iznos(0, 6)
            .Fields("kartica").Value = Iznos(1, 1)
            .Fields("karticap").Value = Iznos(1, 2)
            .Fields("karticau").Value = Iznos(1, 3)
            .Fields("KukPDV").Value = Iznos(1, 4)
            .Fields("KPPDV").Value = Iznos(1, 5)
            .Fields("KUPDV").Value = Iznos(1, 6)
            .Fields("virman").Value = Iznos(2, 1)
            .Fields("virmanp").Value = Iznos(2, 2)
            .Fields("virmanu").Value = Iznos(2, 3)
            .Fields("VukPDV").Value = Iznos(2, 4)
            .Fields("VPPDV").Value = Iznos(2, 5)
            .Fields("VUPDV").Value = Iznos(2, 6)
        End With
        rs.Update()
        db.Close()

        ' The journal's grid refreshes on its Timer2 tick.
        frmDnevnikBlagajne.Timer2.Enabled = True
        Me.Close()
        Return broj
    End Function

End Class
