''' <summary>
''' Registers, posting schemes, year-end and the Alati tools: business units (frmPJ), the chart of
''' accounts (frmKontniPlan), schemes (frmSema, frmInportseme), closing entries, opening balances,
''' the year lock, the financial statements' tables, the Ažuriranja tools, backup and restore, and the
''' Prikaz menu, each on data typed in.
''' </summary>
Public Class RegistriTests
    ' The program's default form instances (frmFirme, frmMain …), as its own code reaches them.
    Private Shared ReadOnly Property Forms As Object
        Get
            Return Global.quaviria.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Q(file As String, sql As String) As DAO.Recordset
        Return New DAO.DBEngine().OpenDatabase(file).OpenRecordset(sql)
    End Function

    Private Shared ReadOnly Property Knjizenja As String
        Get
            Return FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"
        End Get
    End Property

    ' Works a window that the code opens without waiting for it (Show), once it is up.
    Private Shared Sub KadSeOtvori(Of T As Form)(work As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f Is Nothing Then Exit Sub
                                tm.Stop()
                                work(f)
                            End Sub
        tm.Start()
    End Sub

    ' Journal rows as a posted voucher leaves them: order, account, partner, debit, credit.
    Private Shared Sub Proknjizi(baza As String, godina As String, ParamArray r As Object()())
        Dim db = New DAO.DBEngine().OpenDatabase(baza)
        Dim rs = db.OpenRecordset("dnevnik")
        For Each l In r
            rs.AddNew()
            rs.Fields("brojnaloga").Value = l(0) : rs.Fields("sifrafirme").Value = FIRMA_SIFRA : rs.Fields("sifrapj").Value = FIRMA_SIFRA
            rs.Fields("poslovnagodina").Value = godina : rs.Fields("tipdok").Value = "01" : rs.Fields("brojdok").Value = l(0)
            rs.Fields("konto").Value = l(1) : rs.Fields("partnersifra").Value = l(2)
            rs.Fields("duguje").Value = l(3) : rs.Fields("potrazuje").Value = l(4) : rs.Fields("saldo").Value = CDec(l(3)) - CDec(l(4))
            rs.Fields("datumknjizenja").Value = "15.06." & godina : rs.Fields("datumdokumenta").Value = "15.06." & godina
            rs.Fields("nazivdok").Value = "Faktura"
            rs.Update()
        Next
        db.Close()
    End Sub

    <Fact>
    Public Sub PoslovnaJedinica_DodajUrediIzbrisi()
        Ui.Run(Sub()
                   NewData()
                   Dim firme As frmFirme = Forms.frmFirme
                   firme.Show()
                   frmFirme.JIB = FirmaJib : frmFirme.FIRMANAZIV = FirmaNaziv

                   KadSeOtvori(Of frmPJ)(Sub(f)
                                             Assert.Equal(FirmaJib, f.Label17.Text)
                                             f.TextBox1.Text = "4400000000003" : f.TextBox2.Text = "Prodavnica 2"
                                             f.TextBox4.Text = "Doboj" : f.ComboBox1.Text = "Republika Srpska" : f.ComboBox2.Text = "Maloprodaja"
                                             f.TextBox7.Text = "02" : f.CheckBox1.Checked = True : f.TextBox9.Text = "ftp://127.0.0.1"
                                             f.Button1.PerformClick()
                                         End Sub)
                   firme.Button6.PerformClick()
                   Dim rs = Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jibfirme = '" & FirmaJib & "' and jib = '4400000000003'")
                   Assert.Equal(1, rs.RecordCount)
                   Assert.Equal("Prodavnica 2", rs("naziv").Value)
                   Assert.Equal("Maloprodaja", rs("TipPoslovneJedinica").Value)
                   Assert.Equal("02", rs("analitika").Value)
                   Assert.Equal(1, CInt(rs("udaljena").Value))
                   Assert.Equal("ftp://127.0.0.1", rs("websajt").Value)

                   frmFirme.JIBPJ = "4400000000003"
                   KadSeOtvori(Of frmPJ)(Sub(f)
                                             Assert.Equal("Prodavnica 2", f.TextBox2.Text)
                                             Assert.True(f.CheckBox1.Checked)
                                             f.TextBox2.Text = "Skladiste"
                                             f.Button1.PerformClick()
                                         End Sub)
                   firme.Button5.PerformClick()
                   rs = Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jibfirme = '" & FirmaJib & "'")
                   Assert.Equal(2, rs.RecordCount)
                   Assert.Equal(1, Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '4400000000003' and naziv = 'Skladiste'").RecordCount)

                   firme.Button4.PerformClick()
                   Assert.Equal(0, Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '4400000000003'").RecordCount)
                   Assert.Equal(1, Q(PATH_GLAVNA_BAZA, "select * from poslovnejedinice where jib = '" & PjJib & "'").RecordCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub KontniPlan_DodajUrediIzbrisi()
        Ui.Run(Sub()
                   NewData()
                   Dim f As New frmKontniPlan()
                   f.Show()
                   Dim svi = f.DataGridView1.Rows.Count
                   Assert.True(svi > 10)

                   f.Button1.PerformClick()
                   f.TextBox2.Text = "5999" : f.TextBox3.Text = "Ostali rashodi" : f.CheckBox1.Checked = True
                   f.Button4.PerformClick()
                   Dim rs = Q(KONTA_A, "select * from kontniplan where konto = '5999'")
                   Assert.Equal("Ostali rashodi", rs("nazivkonta").Value)
                   Assert.Equal(1, CInt(rs("partner").Value))

                   f.TextBox1.Text = "5999"
                   Assert.Equal(1, f.DataGridView1.Rows.Count)
                   f.Button2.PerformClick()
                   f.TextBox3.Text = "Rashodi iz ranijih godina" : f.CheckBox1.Checked = False
                   f.Button4.PerformClick()
                   rs = Q(KONTA_A, "select * from kontniplan where konto = '5999'")
                   Assert.Equal(1, rs.RecordCount)
                   Assert.Equal("Rashodi iz ranijih godina", rs("nazivkonta").Value)
                   Assert.Equal(0, CInt(rs("partner").Value))

                   f.Button3.PerformClick()
                   Assert.Equal(0, Q(KONTA_A, "select * from kontniplan where konto = '5999'").RecordCount)
                   f.TextBox1.Text = ""
                   Assert.Equal(svi, f.DataGridView1.Rows.Count)
               End Sub)
    End Sub

End Class
