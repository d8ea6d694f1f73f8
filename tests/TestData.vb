''' <summary>
''' The shared test fixture: a fresh data folder built from the shipped templates, with one company,
''' one business unit and the current year, its quaviria.ini read through the program's LOADSETTINGS
''' (the part of the start behind the licence check), and the company, unit and year chosen as the main
''' window's lists choose them. Call NewData on the UI thread (inside Ui.Run).
''' </summary>
Public Module TestData
    Public Const FirmaJib As String = "4400000000001"
    Public Const FirmaNaziv As String = "Test d.o.o."
    Public Const PjJib As String = "4400000000002"
    Public Const PjNaziv As String = "Prodavnica 1"
    Public ReadOnly Godina As String = Format(Now, "yyyy")

    ' The program's default form instances (My.Forms), reached late-bound.
    Public ReadOnly Property Forms As Object
        Get
            Return Global.quaviria.My.MyProject.Forms
        End Get
    End Property

    ' Where the build lays the program's shipped files next to the tests.
    Private ReadOnly Shipped As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"

    ''' <summary>The folder (appPath) of a new data set; the company's files are under FIRMA_PATH.</summary>
    Public Function NewData() As String
        Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "quaviria-data-" & Guid.NewGuid().ToString("N"))
        For Each f In {"quaviria.mdb", "DATA/firme.mdb"}.Concat(IO.Directory.GetFiles(Shipped & "template").Concat(IO.Directory.GetFiles(Shipped & "DATA/Template")).Select(Function(x) x.Substring(Shipped.Length)))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.Combine(root, f)))
            IO.File.Copy(IO.Path.Combine(Shipped, f), IO.Path.Combine(root, f))
        Next
        Dim data = IO.Path.Combine(root, "DATA")
        Dim firma = IO.Path.Combine(data, FirmaJib)

        ' The company's files as frmFirma copies them for a new company of the Republika Srpska.
        IO.Directory.CreateDirectory(IO.Path.Combine(firma, Godina))
        For Each c In {"knjizenja", "partneri", "kontniplanrs|kontniplan"}
            IO.File.Copy(IO.Path.Combine(data, "Template", c.Split("|"c)(0) & ".mdb"), IO.Path.Combine(firma, Godina, c.Split("|"c).Last() & ".mdb"))
        Next
        IO.File.Copy(IO.Path.Combine(data, "Template", "seme.mdb"), IO.Path.Combine(firma, "seme.mdb"))

        Dim db = New DAO.DBEngine().OpenDatabase(IO.Path.Combine(data, "firme.mdb"))
        Dim rs = db.OpenRecordset("firme")
        rs.AddNew()
        Dim values As Object() = {FirmaJib, "400000000001", FirmaNaziv, "Glavna 1", "Banja Luka", "Bosna i Hercegovina", "Republika Srpska",
            "", "", "", "", "", "051000000", "test@example.com", "", "Privredna organizacija", "Veleprodaja",
            IO.Path.Combine(firma, "seme.mdb"), firma, "", "", "", ""}
        For i = 0 To values.Length - 1
            rs.Fields(i + 1).Value = values(i)
        Next
        rs.Fields("webslanje").Value = 0
        rs.Fields("datumpocetka").Value = "01.01." & Godina
        rs.Update()
        rs = db.OpenRecordset("poslovnejedinice")
        rs.AddNew()
        values = {FirmaJib, PjJib, PjNaziv, "Glavna 1", "Banja Luka", "Republika Srpska", "", "Veleprodaja", "1", "", 0, "", 0, 0, "", "", "", "", "", ""}
        For i = 0 To values.Length - 1
            rs.Fields(i + 1).Value = values(i)
        Next
        rs.Update()
        db.Close()

        IO.File.WriteAllText(IO.Path.Combine(root, "quaviria.ini"), String.Join(vbCrLf, {
            "[BAZE]", "PATH_GLAVNA_BAZA=" & IO.Path.Combine(data, "firme.mdb"), "SERVER_PUTANJA=" & root, "FASCIKA_TMP=" & root,
            "DIR_TEMPLATE_BAZA=" & IO.Path.Combine(data, "Template"), "DIR_DATA_FOLDER=" & data,
            "[STOPE]", "KURSEUR=1.95583", "STOPA_PDV=17", "PR_STOPA_PDV=14.5299", "STOPA_PAUSAL=5",
            "[NACINRADA]", "IZNOSI_KALK=0", "TRI_KOMBA=0", "ACROBAT_PREGLED=0", "ORAZAC_KNJ_UPRE_NAL=0", "GASENJE_PROZORA_KARTICE=0",
            "GASENJE_PROZORA_BILANSA=0", "SEMA_MDI=0", "PROGRAM_VISEPUTA=1", "ZAJEDNICKAKNJIZENJA=0", "POSTAVI_NA_PRETODNU_PG=0", "OTVORI_NALOG=0",
            "[KONTA]", "KONTO_BLAGAJNA=2430", "KONTO_BLAGAJNA_SV=2430", "KONTO_PRELAZNI=2490", "KONTO_PRELAZNI_SV=2490",
            "KONTO_DOBAVLJACI=4320", "KONTO_DOBAVLJACI_FBIH=4330", "KONTO_DOBAVLJACI_BD=4340", "KONTO_DOBAVLJACI_UVOZ=4350",
            "KONTO_KUPCI=2010", "KONTO_KUPCI_FBIH=2020", "KONTO_KUPCI_BD=2030", "KONTO_KUPCI_IZVOZ=2040",
            "KONTO_PDV_ULAZNI=2700", "KONTO_PDV_IZLAZNI=4700", "KONTO_PDV_IZLAZNI_GOT=4710", "KONTO_PDV_IZLAZNI_FLICA=4720",
            "[ACROBAT]", "ACROBAT_OBAVESTENJE=0", ""}))

        appPath = root
        LOADSETTINGS()
        DECIMAL_SEPARATOR = Mid(CStr(1 / 2), 2, 1) : POSLOVNA_GODINA_TEKUCA = Format(Now, "yyyy") ' as LOADPROGRAM sets them before the licence check

        ' The company, unit and year as the main window's ComboBox2, ComboBox3 and ComboBox1 set them.
        FIRMA_SIFRA = FirmaJib : FIRMA_AKTIVNA_SIFRA = FirmaJib : FIRMA_JIB = FirmaJib : FIRMA_NAZIV = FirmaNaziv
        FIRMA_PDV = "400000000001" : FIRMA_PDV_OBVEZNIK = 1 : FIRMA_IMA_PJ = 1
        FIRMA_ADRESA = "Glavna 1" : FIRMA_MJESTO = "Banja Luka" : FIRMA_DRZAVA = "Bosna i Hercegovina" : FIRMA_ENTITET = "Republika Srpska"
        FIRMA_TIP = "Privredna organizacija" : PJ_TIP = "Veleprodaja" : FIRMA_POCETAK = Godina : FIRMA_EMAIL = "test@example.com"
        FIRMA_PATH = firma : PUTANJA_SEME_KNIZENJA = IO.Path.Combine(firma, "seme.mdb") : FIRMA_BAZA_WELNERIO = "" : BAZA_IZVOR = ""
        POSLOVNA_GODINA = Godina : GODINA_ZAKLJUCANA = 0 : ZABRANA = 0
        PARTNERI_A = firma & "\" & Godina & "\partneri.mdb" : KONTA_A = firma & "\" & Godina & "\kontniplan.mdb"
        PJ_SIFRA = PjJib : PJ_NAZIV = PjNaziv : PJ_JIB = PjJib : PJ_MJESTO = "Banja Luka" : PJ_ENTITET = "Republika Srpska"
        PJ_PDV = FIRMA_PDV : PJ_TIP_PART = "0 - Registrovani PDV obveznik" : PJ_UDALJENA = 0
        Return root
    End Function

    ' The server stand-in, in this process, on the port given or a free one.
    Public Function StartServer(folder As String, Optional port As Integer = 0) As Integer
        If port = 0 Then
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start() : port = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
        End If
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              QuaviriaServer.Server.Main({port.ToString(), folder})
                                          Catch ex As Exception ' the port is taken: a server already answers there
                                          End Try
                                      End Sub) With {.IsBackground = True}
        t.Start()
        Threading.Thread.Sleep(500)
        Return port
    End Function

    ' The program's folder is Application.StartupPath, under the test host the host's own folder: the
    ' start routine finds the shipped quaviria.ini and quaviria.mdb laid there (taken away after) and
    ' the update site that ini names. What an earlier run left there is laid over.
    Public Sub InProgramFolder(body As Action)
        Dim laid As New List(Of String)
        For Each name In {"quaviria.ini", "quaviria.mdb", "version.txt"}
            Dim target = IO.Path.Combine(Application.StartupPath, name)
            laid.Add(target)
            If name <> "version.txt" Then IO.File.Copy(IO.Path.Combine(Shipped, name), target, True) Else IO.File.Delete(target)
        Next
        Dim url = New IniFile(IO.Path.Combine(Shipped, "quaviria.ini")).GetINISetting("PGM", "URLUpdate")
        StartServer(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "quaviria-site-" & Guid.NewGuid().ToString("N"))).FullName, CInt(url.Split(":"c)(1)))
        Try
            Ui.Run(body)
        Finally
            For Each f In laid
                IO.File.Delete(f)
            Next
        End Try
    End Sub

    ' Lets the forms' timers (grid refresh, totals) run for a while.
    Public Sub Pump(Optional ms As Integer = 800)
        Dim t = Now.AddMilliseconds(ms)
        While Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>The main window shown without its start (Load), so that the program's windows open in it.</summary>
    Public Function MainWindow() As frmMain
        Dim main As frmMain = Global.quaviria.My.MyProject.Forms.frmMain
        RemoveHandler main.Load, AddressOf main.frmMain_Load
        main.Show()
        Return main
    End Function

    ' The mouse clicked on a grid's cell, as Mono hands the click to the grid (pressed, released, clicked).
    Public Sub ClickCell(g As DataGridView, row As Integer, column As Integer)
        Dim r = g.GetCellDisplayRectangle(column, row, False)
        Dim m As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        For Each n In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            GetType(DataGridView).GetMethod(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {m})
        Next
    End Sub

    ' Types into a cell and leaves it, as the user does.
    Public Sub EditCell(g As DataGridView, row As Integer, col As Integer, value As Object)
        g.CurrentCell = g.Rows(row).Cells(col)
        g.BeginEdit(True)
        If g.EditingControl Is Nothing Then
            CType(g.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = value
        Else
            g.EditingControl.Text = CStr(value)
        End If
        g.EndEdit()
    End Sub

    ' A click on the header of a grid row, as the user picks a row.
    Public Sub ClickRowHeader(g As DataGridView, row As Integer)
        ClickCell(g, row, -1)
    End Sub

    ' A message to a control's window procedure, as Mono's X driver hands on a real key press or click.
    Private Sub Send(c As Control, msg As Integer, wParam As Integer, lParam As Integer)
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {Message.Create(c.Handle, msg, New IntPtr(wParam), New IntPtr(lParam))})
    End Sub

    ' A real click on a grid's cell (column -1: its row header), on the start of its text: the button
    ' pressed and released on the grid's window, which moves the keyboard as Mono moves it.
    Public Sub ClickCellWindow(g As DataGridView, row As Integer, column As Integer)
        Dim r = g.GetCellDisplayRectangle(column, row, False)
        Dim xy = (r.Y + r.Height \ 2) << 16 Or (r.X + 6)
        Send(g, &H201, 1, xy) ' WM_LBUTTONDOWN
        Send(g, &H202, 0, xy) ' WM_LBUTTONUP
    End Sub

    ' Real key presses: each key, pressed and then its character, goes to the control of the form that
    ' has the keyboard, and nowhere while none has it.
    Public Sub TypeKeys(f As Control, text As String)
        For Each ch In text
            Dim c = KeyboardControl(f)
            If c Is Nothing Then Continue For
            Send(c, &H100, AscW(Char.ToUpper(ch)), 0) ' WM_KEYDOWN
            Send(c, &H102, AscW(ch), 0) ' WM_CHAR
        Next
    End Sub

    ' A key that types no character (Del), pressed where the keyboard is, as TypeKeys types.
    Public Sub PressKey(f As Control, k As Keys)
        Dim c = KeyboardControl(f)
        If c IsNot Nothing Then Send(c, &H100, k, 0) ' WM_KEYDOWN
    End Sub

    ' Ctrl held down while the body runs, as Mono's X driver notes a key that is held.
    Public Sub HoldingCtrl(body As Action)
        Dim driver = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim keyboard = driver.GetField("Keyboard", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim held As Byte() = keyboard.GetType().GetField("key_state_table", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(keyboard)
        held(Keys.ControlKey) = &H80
        Try
            body()
        Finally
            held(Keys.ControlKey) = 0
        End Try
    End Sub

    Private Function KeyboardControl(c As Control) As Control
        If c.Focused Then Return c
        Return c.Controls.Cast(Of Control).Select(AddressOf KeyboardControl).FirstOrDefault(Function(x) x IsNot Nothing)
    End Function

    ' The rows of a query, each row's fields joined with sep (amounts with two decimals, null as "").
    Public Function Rows(db As DAO.Database, sql As String, Optional sep As String = "|") As List(Of String)
        Dim l As New List(Of String)
        Dim rs = db.OpenRecordset(sql)
        While Not rs.EOF
            Dim f As New List(Of String)
            For i = 0 To rs.Fields.Count - 1
                Dim v = rs.Fields(i).Value
                f.Add(If(TypeOf v Is Decimal OrElse TypeOf v Is Double, CDec(v).ToString("0.00", Globalization.CultureInfo.InvariantCulture), v & ""))
            Next
            l.Add(String.Join(sep, f))
            rs.MoveNext()
        End While
        db.Close()
        Return l
    End Function

    Public Function Rows(path As String, sql As String) As List(Of String)
        Return Rows(New DAO.DBEngine().OpenDatabase(path), sql)
    End Function

    Public Function Query(file As String, sql As String) As DAO.Recordset
        Return New DAO.DBEngine().OpenDatabase(file).OpenRecordset(sql)
    End Function
End Module
