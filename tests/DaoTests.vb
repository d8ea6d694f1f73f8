''' <summary>
''' The Jet stand-in (stubs/Dao.vb, AccessDao.vb, OleDb.vb) under the program's own database helpers:
''' the Jet SQL the program sends, the DAO behaviours its jobs rest on, and the OleDb readers.
''' </summary>
Public Class DaoTests
    Private Shared ReadOnly Shipped As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"

    ' A copy of a shipped template in a folder of its own.
    Private Shared Function Copy(template As String) As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "quaviria-dao-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim f = IO.Path.Combine(dir, IO.Path.GetFileName(template))
        IO.File.Copy(Shipped & template, f)
        Return f
    End Function

    ' The program's System.Data.OleDb stand-in (the framework's has the same name here).
    Private Shared Function OleDb(type As String, ParamArray args As Object()) As Object
        Return Activator.CreateInstance(GetType(frmMain).Assembly.GetType("System.Data.OleDb." & type), args)
    End Function

    ' A ledger line as the posting forms write it: every field blanked by its DAO type, then the named ones.
    Private Shared Sub AddLine(rs As DAO.Recordset, konto As String, datum As String, duguje As Object, Optional partner As String = "")
        rs.AddNew()
        For i = 1 To rs.Fields.Count - 1
            If rs.Fields(i).Type = 3 Or rs.Fields(i).Type = 4 Or rs.Fields(i).Type = 5 Or rs.Fields(i).Type = 8 Then rs.Fields(i).Value = 0 Else rs.Fields(i).Value = ""
        Next
        rs.Fields("konto").Value = konto
        rs.Fields("datumknjizenja").Value = datum
        rs.Fields("duguje").Value = duguje
        rs.Fields("partnernaziv").Value = partner
        rs.Update(1, False)
    End Sub

    <Fact>
    Public Sub JetSqlIsTranslated()
        Dim f = Copy("DATA/Template/knjizenja.mdb")
        Dim db = New DAO.DBEngine().OpenDatabase(f.Replace("/", "\"))
        Dim rs = db.OpenRecordset("dnevnik")
        AddLine(rs, "2010", "05.01.2024", 100.1D, "Čačak")
        AddLine(rs, "2010", "20.02.2024", 0.2D)
        AddLine(rs, "4320", "03.03.2024", 0.1D)
        AddLine(rs, "4320", "15.12.2023", 7)

        ' Val(...) against a quoted number compares numbers; & joins text; Left/Mid/Right take lengths as text.
        rs = db.OpenRecordset("select * from dnevnik where val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '240201' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <= '240331' and left(konto,'1') <> '9' order by id")
        Assert.Equal(2, rs.RecordCount)
        Assert.Equal("20.02.2024", rs!datumknjizenja & "")
        ' DISTINCTROW, Sum in exact decimals, HAVING, Last, an alias used again in the same list.
        rs = db.OpenRecordset("SELECT DISTINCTROW dnevnik.konto, Last(dnevnik.datumknjizenja) AS zadnji, Sum(dnevnik.duguje) AS [Sum Of d], Sum(dnevnik.potrazuje) AS [Sum Of p], [Sum Of d]-[Sum Of p] AS Expr1 FROM dnevnik GROUP BY dnevnik.konto HAVING (((Sum(dnevnik.duguje))<>0)) ORDER BY dnevnik.konto")
        Assert.Equal("2010", rs(0).Value)
        Assert.Equal(100.3D, CDec(rs("Expr1").Value))
        rs.MoveNext()
        Assert.Equal(7.1D, CDec(rs("Sum Of d").Value))
        ' CDate sorts text dates as dates; Len, UCase, IsNull.
        rs = db.OpenRecordset("select * from dnevnik where len(konto) = 4 and ucase(partnernaziv) = 'ČAČAK' or isnull(kuf) order by cdate(datumknjizenja)")
        Assert.Equal(1, rs.RecordCount)
        rs = db.OpenRecordset("select datumknjizenja from dnevnik order by cdate(datumknjizenja)")
        Assert.Equal("15.12.2023", rs(0).Value)

        ' Format(...,'0.00') written back into a currency column, in a locale with a decimal comma; DELETE *.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("hr-HR")
        Try
            db.Execute("update dnevnik set duguje = format(duguje * 2,'0.00'), kif = format(duguje,'0.00') & ' KM' where konto = '4320'")
            Assert.Equal("0,10 KM", db.OpenRecordset("select kif from dnevnik where konto = '4320' and duguje = 0.2")(0).Value)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        rs = db.OpenRecordset("select sum(duguje) from dnevnik where konto = '4320'")
        Assert.Equal(14.2D, CDec(rs(0).Value))
        db.Execute("DELETE * FROM dnevnik where konto = '4320'")

        ' PARAMETERS with bare and bracketed names, and a bracketed name no header declares.
        Dim qd = db.CreateQueryDef("", "PARAMETERS pKonto Text ( 255 ); select * from dnevnik where konto = pKonto and datumknjizenja <> [pDatum] and left(datumknjizenja,6) & [pGodina] = '05.01.2024'")
        qd.Parameters("pKonto").Value = "2010"
        qd.Parameters("pDatum").Value = "x"
        qd.Parameters("pGodina").Value = "2024"
        Assert.Equal(1, qd.OpenRecordset().RecordCount)

        ' Jet DDL types give DAO's type codes; COUNTER(1,1) restarts the numbering of an emptied table.
        db.Execute("CREATE TABLE kufkif (ID AutoIncrement, rbr text, iznos currency, broj integer, znak BIT)")
        Dim t = db.TableDefs("kufkif")
        Assert.Equal({4, 10, 5, 4, 1}, t.Fields.Cast(Of DAO.Field).Select(Function(x) CInt(x.Type)))
        db.Execute("delete from dnevnik")
        db.Execute("ALTER TABLE dnevnik ALTER COLUMN id COUNTER(1,1)")
        rs = db.OpenRecordset("dnevnik")
        AddLine(rs, "2430", "01.01.2024", 1)
        Assert.Equal(1, CInt(db.OpenRecordset("dnevnik")(0).Value))
        db.Close()
    End Sub

    <Fact>
    Public Sub DaoBehavesAsTheProgramExpects()
        Dim f = Copy("DATA/Template/partneri.mdb")
        Dim db = New DAO.DBEngine().OpenDatabase(f)

        ' A table recordset keeps the table's column order; text fields take 0, numbers and dates.
        Dim rs = db.OpenRecordset("partneri")
        rs.AddNew()
        For i = 1 To rs.Fields.Count - 1
            rs.Fields(i).Value = 0
        Next
        rs.Fields(1).Value = "001" : rs.Fields(2).Value = "Đurđević" : rs.Fields(9).Value = 4400000000001 : rs.Fields(11).Value = New Date(2024, 3, 5)
        rs.Update(1)
        rs.AddNew()
        rs!sifra = "002" : rs!naziv = "šuma" : rs("mjesto").Value = "Banja Luka"
        rs.Update()
        rs = db.OpenRecordset("select * from partneri order by naziv")
        Assert.Equal({"ID", "sifra", "naziv", "adresa", "ptt", "mjesto", "entitet", "drzava", "tippartnera", "jib", "pdv", "web", "email"},
                     rs.Fields.Cast(Of DAO.Field).Select(Function(x) x.Name))
        Assert.Equal("Đurđević", rs(2).Value)
        Assert.Equal("0", rs!adresa & "")
        Assert.Equal("4400000000001", rs.Fields(9).Value)
        Assert.Equal("05.03.2024", rs.Fields("web").Value)
        ' rs!x used as a value, and a Field given to .Value stands for its value.
        Assert.True(rs!sifra = "001")
        Assert.Equal(2, rs.RecordCount)
        rs.MoveLast()
        Assert.Equal("šuma", rs!naziv & "")
        Assert.Equal(50.0F, rs.PercentPosition)
        rs.MoveNext()
        Assert.True(rs.EOF)
        Assert.Throws(Of DAO.DaoException)(Function() rs!naziv.Value)

        ' Text compares without case, also č ć đ š ž, in =, LIKE and ORDER BY; AddNew on a filtered
        ' recordset adds a row, Edit on one changes only its row.
        Assert.Equal(1, db.OpenRecordset("select * from partneri where naziv = 'ĐURĐEVIĆ'").RecordCount)
        Dim drz = db.OpenRecordset("select * from drzave where Ucase(Naziv) = 'ČEŠKA'")
        Assert.Equal(0, drz.RecordCount)
        drz.AddNew() : drz.Fields("Naziv").Value = "Češka" : drz.Update(1)
        Assert.Equal(1, db.OpenRecordset("select * from drzave where naziv like '%eŠK%'").RecordCount)
        rs = db.OpenRecordset("select * from partneri where sifra = '002'")
        rs.Edit() : rs.Fields("pdv").Value = "12,5" : rs.Update()
        Assert.Equal("0", db.OpenRecordset("select * from partneri where sifra = '001'")!pdv & "")
        Assert.Equal("12,5", db.OpenRecordset("select * from partneri where sifra = '002'")!pdv & "")

        ' Several handles on one file: a recordset read before a write from another engine keeps its
        ' rows; the program's compaction copies over the file while recordsets are still held, and the
        ' numbering goes on from the highest number left, as after Jet's compaction.
        Dim held = db.OpenRecordset("partneri")
        Dim other = New DAO.DBEngine().OpenDatabase(f)
        other.Execute("delete from partneri where sifra = '002'")
        Assert.Equal(2, held.RecordCount)
        Assert.Equal(1, ACCCompactDB(f, IO.Path.Combine(IO.Path.GetDirectoryName(f), "partneritmp.mdb"), IO.Path.GetDirectoryName(f)))
        rs = db.OpenRecordset("partneri")
        rs.AddNew() : rs!sifra = "003" : rs.Update()
        Assert.Equal(2, CInt(db.OpenRecordset("select id from partneri where sifra = '003'")(0).Value))

        ' TableDefs("missing") raises, so FieldExists answers False; fields added by the program's helpers.
        Assert.False(FieldExists("sifra", "nema", f))
        Assert.False(FieldExists("nema", "partneri", f))
        AddFieldToTableStr("partneri", "napomena", 10, f, 255, "")
        AddFieldToTableInt("partneri", "rabat", 5, f, 0, 0)
        Dim t = db.TableDefs("partneri")
        Assert.Equal({"napomena", "rabat"}, t.Fields.Cast(Of DAO.Field).Skip(13).Select(Function(x) x.Name))
        Assert.Equal({10, 5}, t.Fields.Cast(Of DAO.Field).Skip(13).Select(Function(x) CInt(x.Type)))
        Assert.Equal(0D, db.OpenRecordset("partneri")!rabat.Value)
        db.Close()
    End Sub

    <Fact>
    Public Sub OleDbReadsJetFilesAndExcelSheets()
        Dim f = Copy("DATA/Template/kontniplan.mdb")
        Dim conn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & f.Replace("/", "\")
        Assert.True(TableExist("kontniplan", conn))
        Assert.False(TableExist("partneri", conn))
        ' The chart of accounts filtered by the program's form: OleDb ? bound in order, LIKE without case.
        KONTA_A = f
        Dim konta As New List(Of String)
        Ui.Run(Sub()
                   Dim k As New frmKontniPlan
                   k.Show()
                   k.TextBox1.Text = "BRČKO"
                   konta.AddRange(k.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)))
               End Sub)
        Assert.Equal({"203", "2030", "434", "4340"}, konta)

        ' An Excel workbook: its sheets, and a sheet with its first row naming the columns.
        Dim x = IO.Path.Combine(IO.Path.GetDirectoryName(f), "partneri.xlsx")
        Using z = IO.Compression.ZipFile.Open(x, IO.Compression.ZipArchiveMode.Create)
            Dim put = Sub(n As String, t As String)
                          Using w As New IO.StreamWriter(z.CreateEntry(n).Open())
                              w.Write(t)
                          End Using
                      End Sub
            Const rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
            put("[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/></Types>")
            put("_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""r1"" Type=""" & rel & "/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
            put("xl/workbook.xml", "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""" & rel & """><sheets><sheet name=""Partneri"" sheetId=""1"" r:id=""r1""/></sheets></workbook>")
            put("xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""r1"" Type=""" & rel & "/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>")
            put("xl/worksheets/sheet1.xml", "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" &
                "<row><c t=""inlineStr""><is><t>id</t></is></c><c t=""inlineStr""><is><t>sifra</t></is></c><c t=""inlineStr""><is><t>naziv</t></is></c></row>" &
                "<row><c><v>1</v></c><c t=""inlineStr""><is><t>001</t></is></c><c t=""inlineStr""><is><t>Žica d.o.o.</t></is></c></row></sheetData></worksheet>")
        End Using
        Dim xc As Object = OleDb("OleDbConnection", "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & x & ";Extended Properties=""Excel 12.0 Xml;HDR=NO"";")
        xc.Open()
        Dim tables As DataTable = xc.GetOleDbSchemaTable(GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbSchemaGuid").GetField("Tables").GetValue(Nothing), Nothing)
        Assert.Equal({"Partneri$"}, tables.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TABLE_NAME"))))
        Dim xa As Object = OleDb("OleDbDataAdapter", "SELECT * FROM [Partneri$]", OleDb("OleDbConnection", "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & x & ";Extended Properties=Excel 12.0;"))
        Dim xs As New DataSet
        xa.Fill(xs, "& rijeckombo &")
        Dim row = xs.Tables("& rijeckombo &").Rows(0)
        Assert.Equal("001", row("sifra"))
        Assert.Equal("Žica d.o.o.", row("naziv"))
    End Sub
End Class
