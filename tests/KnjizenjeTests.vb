''' <summary>
''' Posting vouchers: frmKnjizenje, its panels and windows, driven through the program's own forms on
''' the test company (TestData), then the rules the posting rests on.
''' </summary>
Public Class KnjizenjeTests
    Private Shared ReadOnly Property Forms As Object
        Get
            Return Global.quaviria.My.MyProject.Forms
        End Get
    End Property

    ' The test company with the year's work file as the main window makes it, and the main window shown
    ' without its start (Load), so that the posting form opens in it.
    Private Shared Sub Firma()
        ' The program runs in the Bosnian regional settings (RegionalBIH at its start): dd.MM.yyyy dates,
        ' decimal comma; DECIMAL_SEPARATOR as the start (LOADPROGRAM) computes it.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("bs-Latn-BA")
        DECIMAL_SEPARATOR = Mid(CStr(1 / 2), 2, 1)
        TestData.NewData()
        Dim t = appPath & "/" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        If Not IO.File.Exists(t) Then IO.File.Copy(DIR_TEMPLATE_BAZA & "/knjizenjaTMP.mdb", t)
        Dim main As frmMain = Forms.frmMain
        RemoveHandler main.Load, AddressOf main.frmMain_Load
        main.Show()
        main.ComboBox3.Items.Add(TestData.PjJib & " - " & TestData.PjNaziv)
        main.ComboBox3.SelectedIndex = 0
    End Sub

    Private Shared Function Tmp() As DAO.Database
        Return New DAO.DBEngine().OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
    End Function

    Private Shared Function Knj() As DAO.Database
        Return New DAO.DBEngine().OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
    End Function

    ' The rows of a query, each as its fields joined by spaces (amounts with two decimals).
    Private Shared Function Redovi(db As DAO.Database, sql As String) As List(Of String)
        Dim l As New List(Of String)
        Dim rs = db.OpenRecordset(sql)
        While Not rs.EOF
            Dim f As New List(Of String)
            For i = 0 To rs.Fields.Count - 1
                Dim v = rs.Fields(i).Value
                f.Add(If(TypeOf v Is Decimal OrElse TypeOf v Is Double, CDec(v).ToString("0.00", Globalization.CultureInfo.InvariantCulture), v & ""))
            Next
            l.Add(String.Join(" ", f))
            rs.MoveNext()
        End While
        db.Close()
        Return l
    End Function

    ' Lines of a voucher (konto, duguje, potrazuje) written into a dnevnik as the posting jobs write them.
    Private Shared Sub Linije(db As DAO.Database, broj As String, ParamArray l()() As Object)
        Dim rs = db.OpenRecordset("dnevnik")
        For Each x In l
            rs.AddNew()
            rs.Fields("brojnaloga").Value = broj : rs.Fields("sifrafirme").Value = FIRMA_SIFRA : rs.Fields("sifrapj").Value = PJ_SIFRA
            rs.Fields("poslovnagodina").Value = POSLOVNA_GODINA : rs.Fields("tipdok").Value = "01" : rs.Fields("brojdok").Value = "F-1"
            rs.Fields("tipdokuino").Value = "0" : rs.Fields("partnersifra").Value = "0"
            For Each d In {"datumknjizenja", "datumdokumenta", "datumprijema"}
                rs.Fields(d).Value = "15.03." & POSLOVNA_GODINA
            Next
            rs.Fields("konto").Value = x(0) : rs.Fields("duguje").Value = x(1) : rs.Fields("potrazuje").Value = x(2)
            rs.Fields("saldo").Value = x(1) - x(2) : rs.Fields("nazivdok").Value = "UFR" : rs.Fields("epdvporeski").Value = "03-" & Strings.Right(POSLOVNA_GODINA, 2)
            rs.Update()
        Next
        db.Close()
    End Sub

    Private Shared Sub Pumpa(Optional ms As Integer = 800)
        Dim t = Now.AddMilliseconds(ms)
        While Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ' A new voucher from the main window, the form then showing the lines put into its work file.
    Private Shared Function NoviNalog(ParamArray l()() As Object) As frmKnjizenje
        Dim main As frmMain = Forms.frmMain
        main.NoviToolStripMenuItem_Click(Nothing, Nothing)
        Dim k As frmKnjizenje = Forms.frmKnjizenje
        If l.Length > 0 Then
            Linije(Tmp(), "U PRIPREMI", l)
            k.Timer1.Enabled = True
        End If
        Pumpa()
        Return k
    End Function

    ' The program's own question dialog answered with its first button (Da) or its second (Ne).
    Private Shared Sub Odgovor(da As Boolean)
        Ui.OnDialog = Sub(f)
                          If TypeOf f Is Global.quaviria.MessageBox Then
                              Dim m As Global.quaviria.MessageBox = f
                              Ui.Seen.Add(m.Label1.Text)
                              If da Then m.Button1.PerformClick() Else m.Button2.PerformClick()
                          Else
                              f.Close()
                          End If
                      End Sub
    End Sub

    ' A key pressed in one of the form's controls, or focus leaving it, as the user gives them.
    Private Shared Sub Tipka(c As Control, k As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub

    Private Shared Sub Napusti(c As Control)
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' A supplier in the company's partner register.
    Private Shared Sub Partner()
        Dim db = New DAO.DBEngine().OpenDatabase(PARTNERI_A)
        Dim rs = db.OpenRecordset("partneri")
        rs.AddNew()
        rs.Fields("sifra").Value = "100" : rs.Fields("naziv").Value = "Dobavljac d.o.o." : rs.Fields("mjesto").Value = "Doboj"
        rs.Fields("entitet").Value = "Republika Srpska" : rs.Fields("tippartnera").Value = "0 - Registrovani PDV obveznik"
        rs.Fields("jib").Value = "4400000000009" : rs.Fields("pdv").Value = "400000000009"
        rs.Update()
        db.Close()
    End Sub

    ' The header of a posted voucher.
    Private Shared Sub Zaglavlje(broj As String, opis As String, iznos As Decimal)
        Dim db = Knj()
        Dim rs = db.OpenRecordset("nalozi")
        rs.AddNew()
        rs.Fields("brojnaloga").Value = broj : rs.Fields("opisnaloga").Value = opis
        rs.Fields("datumotvaranja").Value = "15.03." & POSLOVNA_GODINA : rs.Fields("datumzatvaranja").Value = "15.03." & POSLOVNA_GODINA
        rs.Fields("duguje").Value = iznos : rs.Fields("potrazuje").Value = iznos : rs.Fields("poslovnagodina").Value = POSLOVNA_GODINA
        rs.Update()
        db.Close()
    End Sub

    <Fact>
    Public Sub NoviNalogPrazniNalogUPripremi()
        Ui.Run(Sub()
                   Firma()
                   Linije(Tmp(), "U PRIPREMI", {"1330", 100D, 0D}, {"4320", 0D, 100D})
                   Dim k = NoviNalog()
                   Assert.True(k.Visible)
                   Assert.Equal("U PRIPREMI", k.Label3.Text)
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("Nalog nije proknjižen"))
                   Assert.Empty(Redovi(Tmp(), "select konto from dnevnik"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ZakljucenjeNalogaUpisujeGaUKnjigu()
        Ui.Run(Sub()
                   Firma()
                   Dim k = NoviNalog({"1330", 100D, 0D}, {"2700", 17D, 0D}, {"4320", 0D, 117D})
                   Assert.Equal(3, k.DataGridView2.Rows.Count)
                   Assert.Equal("0,00", k.Label39.Text)
                   k.TextBox6.Text = "Ulazne fakture"
                   Odgovor(True)
                   k.Button3_Click(Nothing, Nothing)
                   Pumpa()
                   Assert.Equal({"2 1330 100.00 0.00", "2 2700 17.00 0.00", "2 4320 0.00 117.00"}, Redovi(Knj(), "select brojnaloga, konto, duguje, potrazuje from dnevnik order by id"))
                   Assert.Equal({"2 Ulazne fakture 117.00 117.00 0.00"}, Redovi(Knj(), "select brojnaloga, opisnaloga, duguje, potrazuje, saldo from nalozi"))
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("MessageBox"))
                   ' The form starts the next voucher.
                   Assert.Empty(Redovi(Tmp(), "select konto from dnevnik"))
               End Sub)
    End Sub
    <Fact>
    Public Sub ReopenVoucherInPreparation()
        Ui.Run(Sub()
                   Firma()
                   Linije(Tmp(), "U PRIPREMI", {"1330", 100D, 0D}, {"4320", 0D, 100D})
                   Dim main As frmMain = Forms.frmMain
                   main.ToolStripButton1_Click(Nothing, Nothing)
                   Pumpa()
                   Dim k As frmKnjizenje = Forms.frmKnjizenje
                   Assert.Equal(2, k.DataGridView2.Rows.Count)
                   Assert.Equal("100,00", k.Label18.Text)
                   Assert.Equal(2, Redovi(Tmp(), "select konto from dnevnik").Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenPostedVoucher()
        Ui.Run(Sub()
                   Firma()
                   Linije(Knj(), "2", {"1330", 100D, 0D}, {"4320", 0D, 100D})
                   Zaglavlje("2", "Ulaz robe", 100D)
                   Dim k = NoviNalog()
                   k.ToolStripButton16.PerformClick()
                   Dim o As frmOtvaranjeNaloga = Forms.frmOtvaranjeNaloga
                   Assert.Equal("Ulaz robe", o.DataGridView1.Rows(0).Cells(1).Value)
                   o.Button1.PerformClick()
                   Pumpa()
                   k = Forms.frmKnjizenje
                   Assert.Equal("NALOG JE ZAKLJUČEN", k.LabelStatus.Text)
                   Assert.Equal("2", k.Label3.Text)
                   Assert.Equal({"2 1330 100.00 0.00", "2 4320 0.00 100.00"}, Redovi(Tmp(), "select brojnaloga, konto, duguje, potrazuje from dnevnik order by id"))
               End Sub)
    End Sub

    <Fact>
    Public Sub SchemeBasedPosting()
        Ui.Run(Sub()
                   Firma()
                   Partner()
                   Dim db = New DAO.DBEngine().OpenDatabase(PUTANJA_SEME_KNIZENJA)
                   For Each r In {({"1330", "Iznos bez PDV sa fakture", "0"}), ({"2700", "Iznos PDV sa fakture", "0"}), ({"4320", "0", "Iznos sa PDV sa fakture"})}
                       db.Execute("insert into sema (dokument, vrstapj, drzava, entitet, vrstak, konto, iznosd, iznosp, nazivdok) values ('01', 'Veleprodaja', 'Bosna i Hercegovina', 'Republika Srpska', 'Privredna organizacija', '" & r(0) & "', '" & r(1) & "', '" & r(2) & "', 'UFR')")
                   Next
                   db.Close()
                   Dim k = NoviNalog()
                   k.ToolStripButton1.Visible = True
                   k.ToolStripButton1.PerformClick()
                   Assert.True(k.Panel1.Visible)
                   k.ComboA1.SelectedIndex = 1
                   k.TextBox7.Text = "100"
                   Tipka(k.TextBox7, Keys.Enter)
                   Assert.Equal("Doboj", k.Label59.Text)
                   k.TextBox10.Text = "F-15"
                   k.CheckBox1.Checked = True
                   k.TextBox1.Text = "100"
                   Napusti(k.TextBox1)
                   Assert.Equal("117,00", k.TextBox3.Text)
                   k.Button4.PerformClick()
                   Pumpa()
                   Assert.Equal({"01 F-15 1330 100.00 0.00 100", "01 F-15 2700 17.00 0.00 100", "01 F-15 4320 0.00 117.00 100"},
                                Redovi(Tmp(), "select tipdok, brojdok, konto, duguje, potrazuje, partnersifra from dnevnik order by id"))
                   Assert.Equal(3, k.DataGridView2.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub SemiAutomaticPostingThroughTheTable()
        Ui.Run(Sub()
                   Firma()
                   Partner()
                   Dim k = NoviNalog()
                   k.ToolStripButton3.Visible = True
                   k.ToolStripButton3.PerformClick()
                   Assert.True(k.Panel2.Visible)
                   k.Combo1.SelectedIndex = 1
                   Napusti(k.Combo1)
                   k.TextBox20.Text = "F-20"
                   Tipka(k.TextBox20, Keys.Enter)
                   k.DataGridView4.CurrentCell = k.DataGridView4.Rows(0).Cells(0)
                   k.TextBox15.Text = "100"
                   Tipka(k.TextBox15, Keys.Enter)
                   Assert.Equal("Dobavljac d.o.o.", k.TextBox16.Text)
                   k.DataGridView4.Rows.Clear()
                   k.DataGridView4.Rows.Add("1330", "100", "0", "0", "0", "0", "0", "0", "UFR", "F-20", "Roba")
                   k.DataGridView4.Rows.Add("4320", "0", "100", "0", "0", "0", "100", "01", "UFR", "F-20", "Dobavljaci")
                   k.Button17.PerformClick()
                   Pumpa()
                   Assert.Equal({"01 F-20 1330 100.00 0.00 0", "01 F-20 4320 0.00 100.00 Dobavljac d.o.o."},
                                Redovi(Tmp(), "select tipdok, brojdok, konto, duguje, potrazuje, partnernaziv from dnevnik order by id"))
               End Sub)
    End Sub
End Class
