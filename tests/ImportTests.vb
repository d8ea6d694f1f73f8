''' <summary>
''' Imports and exports: bank statements, the goods program's documents (frmWelnerio, ERKOS files), a
''' unit's databases by FTP, the old program's data, the company's web application.
''' </summary>
Public Class ImportTests
    Private Shared ReadOnly Property Forms As Object
        Get
            Return Global.quaviria.My.MyProject.Forms
        End Get
    End Property

    ' The voucher in preparation: the posting form on a new voucher, as Nalog › Novi opens it.
    Private Shared Function NewVoucher() As frmKnjizenje
        Dim tmp = appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        If Not IO.File.Exists(tmp.Replace("\", "/")) Then IO.File.Copy(DIR_TEMPLATE_BAZA.Replace("\", "/") & "/knjizenjaTMP.mdb", tmp.Replace("\", "/"))
        Dim main As frmMain = Forms.frmMain
        main.NoviToolStripMenuItem_Click(Nothing, Nothing)
        Return Forms.frmKnjizenje
    End Function

    ' The lines of the voucher in preparation: konto, duguje, potrazuje.
    Private Shared Function VoucherLines() As List(Of String)
        Dim l As New List(Of String)
        Dim rs = New DAO.DBEngine().OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb").OpenRecordset("select * from dnevnik order by id")
        While Not rs.EOF
            l.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1:0.00} {2:0.00}", rs.Fields("konto").Value, CDec(rs.Fields("duguje").Value), CDec(rs.Fields("potrazuje").Value)))
            rs.MoveNext()
        End While
        Return l
    End Function

    ' A click on a row's header, as the user makes it.
    Private Shared Sub ClickRowHeader(g As DataGridView, row As Integer)
        g.CurrentCell = g.Rows(row).Cells(1)
        GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(g, {New DataGridViewCellMouseEventArgs(-1, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
    End Sub

    <Fact>
    Public Sub BankStatementIsSavedOpenedAndPostedIntoTheVoucher()
        Ui.Run(Sub()
                   NewData()
                   Dim k = NewVoucher()
                   k.ToolStripButton20.PerformClick()
                   Dim f As frmKnjizenjeIzvoda = Forms.frmKnjizenjeIzvoda
                   ' Podesavanje › Banke and Vrste knjizenja.
                   f.PodesavanjeToolStripMenuItem.PerformClick()
                   f.DataGridView2.Rows.Add("01", "Banka A", "2410", "Glavna 2", "Banja Luka", "555-1")
                   f.Button1.PerformClick()
                   f.DataGridView3.Rows.Add("N01", "Naplata od kupca", "2010", "Naplata", "1")
                   f.Button2.PerformClick()
                   ' A statement: the bank, its number, two lines and the totals.
                   f.TabControl1.SelectedTab = f.TabPage1
                   f.ComboBox1.SelectedIndex = 0
                   f.TextBox1.Text = "7"
                   f.DateTimePicker1.Value = New Date(CInt(Godina), 3, 15)
                   f.DataGridView1.Rows.Add("", "Naplata od kupca", "Uplata", "2010", "Kupci", "1", "Kupac", "Banja Luka", "Republika Srpska", "0", "4400000000009", "", 0, 117, 0, "", "")
                   f.DataGridView1.Rows.Add("", "", "Provizija", "5530", "Troskovi", "", "", "", "", "", "", "", 2, 0, 0, "", "")
                   f.TextBox2.Text = "2" : f.TextBox3.Text = "117"
                   f.SpremiToolStripMenuItem.PerformClick()
                   Assert.Contains(Ui.Seen, Function(s) s.Contains("spremljen"))
                   ' Izvod › Novi, then Otvori it again from the archive.
                   f.NoviToolStripMenuItem.PerformClick()
                   Assert.Equal(0, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                   f.OtvoriToolStripMenuItem.PerformClick()
                   Dim o As frmOtvoriIzvode = Forms.frmOtvoriIzvode
                   Assert.Equal("7", o.DataGridView1.Rows(0).Cells(1).Value)
                   ClickRowHeader(o.DataGridView1, 0)
                   o.Button1.PerformClick()
                   Assert.Equal("7", f.TextBox1.Text)
                   ' Alati › Proknjizi u finansijsko knjigovodstvo: the bank's line takes the totals, each line the
                   ' other side of its amounts.
                   f.ProknjiziUFinansijskoKnjigovodstvoToolStripMenuItem.PerformClick()
                   Assert.Equal({"2410 2.00 117.00", "2010 117.00 0.00", "5530 0.00 2.00"}, VoucherLines())
               End Sub)
    End Sub
End Class
