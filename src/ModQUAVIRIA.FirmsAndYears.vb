' Covers startup and housekeeping for the firm and year pickers on the main form, plus
' registration calls to a web endpoint. DodajFirme reads every firm from the main database, lists
' it in ComboBox2, makes sure the current year's folder exists (seeding it from templates) and
' hands each firm to the table and schema routines. DodajGodine then fills ComboBox1 with business
' years and sets POSLOVNA_GODINA. BROJNALOGA uses FIRMA_PATH and POSLOVNA_GODINA, so it needs a
' firm and year chosen first. ZaglavljaRedova wires grids so that clicks on a row header raise the
' grid's own row-header events.
Imports DAO
Partial Module ModQUAVIRIA

    Sub regWeb(Program As String, Email As String, Naziv As String, JIB As String, SerialA As String, TelefonA As String, AnydeskA As String)

        ' With errors ignored, a failed open or send leaves the loop below polling an object that
        ' may never reach the awaited state.
        On Error Resume Next
        Dim httpObj As MSXML2.XMLHTTP
        httpObj = New MSXML2.XMLHTTP

        ' No async argument is passed, so the request runs asynchronously and send returns at
        ' once. All values are concatenated into the query string exactly as given.
        httpObj.open("POST", URLRegistracija + "/registracije/instalacija.php?pgm=" + Program + "&jib=" + JIB + "&mail=" + Email + "&naziv=" + Naziv + "&ser=" + SerialA + "&comp=" + COMPUTER_NAME + "&tlf=" + TelefonA + "&ani=" + AnydeskA)
        httpObj.send()
        ' DoEvents keeps the UI responsive while polling. The activation flag is written only
        ' after a completed request answers with status 200.
        While True
            Application.DoEvents()
            If (httpObj.readyState = 4) And (httpObj.status = 200) Then
                SaveSetting("QUAVIRIA", "REG", "AKTIVIRANO", "1")
                Exit While
            End If
        End While

    End Sub

    ''' <summary>
    ''' Clamps length to the string's length instead of throwing, so Left("abc", 5) gives "abc".
    ''' </summary>
    Function Left(ByVal [string] As String,
                  ByVal length As Integer) As String
        If length > [string].Length Then length = [string].Length
        Return [string].Substring(0, length)
    End Function

    Public Function FILEEXIST(ByVal FileNameA As String, ByVal Path As String) As Integer
        ' vraca -1 ako fajl postoji ,a 0 ako ne postoji , u zagradi mora biti samo naziv fajla bez putanje (path)

        Dim FileName, FullFN As String, InPath As String
        ' Only the file name part of FileNameA is kept. For example, FileNameA "x\a.mdb" with Path
        ' "d" tests "d\a.mdb".
        FileName = FileNameA
        InPath = Path

        ' Get name of file
        FileName = System.IO.Path.GetFileName(FileName)
        ' Combine paths to FileName and InPath
        FullFN = System.IO.Path.Combine(InPath, FileName)
        ' Test to see if the file exists
        If System.IO.File.Exists(FullFN) Then
            Return -1
        Else
            Return 0
        End If
    End Function
    Public Sub DodajFirme()

        frmMain.ComboBox2.Items.Clear()

        ' Adds missing columns to poslovnejedinice in the main database before any firm is read,
        ' so later code can rely on them.
        If Not FieldExists("erkospath", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableStr("poslovnejedinice", "erkospath", 10, PATH_GLAVNA_BAZA, 255, "")
        If Not FieldExists("udaljena", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableInt("poslovnejedinice", "udaljena", 3, PATH_GLAVNA_BAZA, 0, 0)
        If Not FieldExists("analitika", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableStr("poslovnejedinice", "analitika", 10, PATH_GLAVNA_BAZA, 3, "")
        If Not FieldExists("prmarza", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableInt("poslovnejedinice", "prmarza", 5, PATH_GLAVNA_BAZA, 0, 0)
        If Not FieldExists("praviruc", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableInt("poslovnejedinice", "praviruc", 3, PATH_GLAVNA_BAZA, 0, 0)
        If Not FieldExists("websajt", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableStr("poslovnejedinice", "websajt", 10, PATH_GLAVNA_BAZA, 255, "")
        If Not FieldExists("webdir", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableStr("poslovnejedinice", "webdir", 10, PATH_GLAVNA_BAZA, 255, "")
        If Not FieldExists("downdir", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableStr("poslovnejedinice", "downdir", 10, PATH_GLAVNA_BAZA, 255, "")
        If Not FieldExists("ftpuser", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableStr("poslovnejedinice", "ftpuser", 10, PATH_GLAVNA_BAZA, 255, "")
        If Not FieldExists("ftppasw", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableStr("poslovnejedinice", "ftppasw", 10, PATH_GLAVNA_BAZA, 255, "")

        If Not FieldExists("extens", "poslovnejedinice", PATH_GLAVNA_BAZA) Then AddFieldToTableStr("poslovnejedinice", "extens", 10, PATH_GLAVNA_BAZA, 255, "")


        ' Clears the selected firm, so nothing stays selected until the user picks again.
        FIRMA_SIFRA = ""
        FIRMA_NAZIV = ""

        Dim yDao As DBEngine
        yDao = New DBEngine

        Dim db1p As Database
        db1p = yDao.OpenDatabase(PATH_GLAVNA_BAZA)

        Dim rs As Recordset
        rs = db1p.OpenRecordset("select * from firme order by naziv")

        ' DAO reports a reliable RecordCount only after moving to the last record. The move is
        ' skipped on an empty set, where MoveLast would fail.
        If Not rs.EOF Then rs.MoveLast()
        BrojFirmi = rs.RecordCount
        If BrojFirmi > 0 Then rs.MoveFirst()

        Do While rs.EOF = False
            ' The list text is the second and fourth columns of firme. ComboBox indexes follow the
            ' naziv sort order.
            frmMain.ComboBox2.Items.Add(rs.Fields(1).Value & " - " & rs.Fields(3).Value)

            ' Template databases are copied only when the current year's folder is newly created.
            ' An existing year folder is left untouched even if files are missing from it.
            If System.IO.Directory.Exists(rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy")) = False Then
                System.IO.Directory.CreateDirectory(rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy"))

                If Not FileExists(rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy") & "\knjizenja.mdb") Then
                    Dim fileA, fileB As String

                    fileA = DIR_TEMPLATE_BAZA & "\knjizenja.mdb"
                    fileB = rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy") & "\knjizenja.mdb"

                    ' A missing template is skipped silently, so the year folder can end up
                    ' without that database.
                    If System.IO.File.Exists(fileA) = True Then
                        System.IO.File.Copy(fileA, fileB)
                    End If

                End If

                If Not FileExists(rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy") & "\partneri.mdb") Then
                    Dim fileA, fileB As String

                    fileA = DIR_TEMPLATE_BAZA & "\partneri.mdb"
                    fileB = rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy") & "\partneri.mdb"

                    If System.IO.File.Exists(fileA) = True Then
                        System.IO.File.Copy(fileA, fileB)
                    End If

                End If


                If Not FileExists(rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy") & "\kontiplan.mdb") Then
                    Dim fileA, fileB As String

                    fileA = DIR_TEMPLATE_BAZA & "\kontniplan.mdb"
                    fileB = rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy") & "\kontniplan.mdb"

                    If System.IO.File.Exists(fileA) = True Then
                        System.IO.File.Copy(fileA, fileB)
                    End If

                End If

                If Not FileExists(rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy") & "\seme.mdb") Then
                    Dim fileA, fileB As String

                    fileA = DIR_TEMPLATE_BAZA & "\seme.mdb"
                    fileB = rs.Fields("DirektorijumFirma").Value & "\" & Format(Now, "yyyy") & "\seme.mdb"

                    If System.IO.File.Exists(fileA) = True Then
                        System.IO.File.Copy(fileA, fileB)
                    End If
                End If

            End If

            ' Runs for every firm on each call, whether or not the year folder was just created.
            ' The seme.mdb path is in the firm folder, not the year folder.
            KreirajTabele(rs.Fields(1).Value, rs.Fields("DirektorijumFirma").Value, rs.Fields("DirektorijumFirma").Value & "\seme.mdb", Format(Now, "yyyy"))

            AzurirajBaze(rs.Fields(1).Value, rs.Fields("DirektorijumFirma").Value, rs.Fields("DirektorijumFirma").Value & "\seme.mdb", Format(Now, "yyyy"))

            ' PrebaciSemu is called only while the firm folder still lacks seme.mdb.
            If (System.IO.File.Exists(rs.Fields("DirektorijumFirma").Value & "\seme.mdb") = False) Then
                PrebaciSemu(rs.Fields(1).Value, rs.Fields("DirektorijumFirma").Value)
            End If

            rs.MoveNext()
        Loop

        ' Exactly one firm is auto-selected. With zero or several firms, the user must choose.
        If BrojFirmi = 1 Then
            frmMain.ComboBox2.SelectedIndex = 0
        Else
            frmMain.ComboBox2.SelectedIndex = -1

        End If

        db1p.Close()

    End Sub

    ''' <summary>
    ''' With current year Y and Pocetna = Y-3, the list is Y, Y-1, Y-2, Y-3 and the method exits. A
    ''' Pocetna later than Y gives a negative count, so only Y is listed.
    ''' </summary>
    Public Sub DodajGodine(ByVal Pocetna As String)

        ' Prvo stavljamo poslovne godine,pocevsi od tekuce godine pa do
        ' godine navedene u parametru "Pocetna" u vezi firme.
        Dim PrvaGodina, NTrenutneGodine, I1 As Integer
        Dim TrenutnaGodina As String
        Dim I As Integer
        frmMain.ComboBox1.Items.Clear()


        If Pocetna = "" Then
        Else

            ' Val returns 0 on non-numeric text, so Pocetna "abc" gives Y years after the current
            ' one, down to year 0.
            PrvaGodina = Val(Format(Now, "yyyy"))
            NTrenutneGodine = PrvaGodina - Val(Pocetna)
            TrenutnaGodina = Format(Now, "yyyy")

            frmMain.ComboBox1.Items.Add(TrenutnaGodina)

            For I1 = 1 To NTrenutneGodine
                frmMain.ComboBox1.Items.Add(LTrim(RTrim(Str(Val(TrenutnaGodina) - I1))))
            Next I1

            POSLOVNA_GODINA = Format(Now, "yyyy")
            Exit Sub

        End If


        ' Reached only when Pocetna is empty: lists the current year and the 20 years before it
        ' (21 entries), and shows the current year as text.
        For I = 0 To 20
            frmMain.ComboBox1.Items.Add(Val(Format(Now, "yyyy")) - I)
        Next I

        frmMain.ComboBox1.Text = Format(Now, "yyyy")
        POSLOVNA_GODINA = Format(Now, "yyyy")

    End Sub


    ''' <summary>
    ''' Uses module-level values rather than parameters for program, JIB, mail, name and serial. It
    ''' returns "0" unless the server sends non-empty text, which goes through Val.
    ''' </summary>
    Public Function Provjera()
        Dim httpObj As MSXML2.XMLHTTP
        Dim status As Object
        status = "0"

        httpObj = New MSXML2.XMLHTTP

        ' Passing False makes send block until the response arrives, so the loop below normally
        ' checks only once.
        httpObj.open("POST", URLRegistracija + "/registracije/provjera.php?pgm=" + Program + "&jib=" + JIB + "&mail=" + Email + "&naziv=" + Naziv + "&ser=" + SerialA + "&comp=" + COMPUTER_NAME, False)
        httpObj.send()
        While True
            Application.DoEvents()
            If (httpObj.readyState = 4) And (httpObj.status = 200) Then
                If httpObj.responseText <> "" Then
                    status = Val(httpObj.responseText)
                End If
                Exit While
            End If
        End While
        Return status

    End Function

    Public Sub DodajDrzave(ByVal FormA As Form, ByVal Combo As ComboBox)

        Combo.Items.Clear()
        ' The order of these entries is the order of ComboBox indexes for callers that select by
        ' position.
        Combo.Items.Add("Bosna i Hercegovina")
        Combo.Items.Add("Crna Gora")
        Combo.Items.Add("Hrvatska")
        Combo.Items.Add("Srbija")
        Combo.Items.Add("_______________________________________________________________")

    End Sub

    ' Mono's DataGridView raises no RowHeaderMouseClick or RowHeaderMouseDoubleClick, and a click on a
    ' row's header only selects the row: the grids whose row headers pick a row get both from the mouse
    ' clicks on a row's header, as on Windows, where the row also becomes current; a click with Ctrl or
    ' Shift keeps the lines they select, which Mono's grid drops when its current cell is set.
    Public Sub ZaglavljaRedova(ByVal ParamArray Grids() As DataGridView)
        ' In VB.NET each For Each pass has its own G, so each lambda raises events on its own
        ' grid.
        For Each G In Grids
            AddHandler G.MouseClick, Sub(s, e) KlikNaZaglavlje(G, e, "OnRowHeaderMouseClick")
            AddHandler G.MouseDoubleClick, Sub(s, e) KlikNaZaglavlje(G, e, "OnRowHeaderMouseDoubleClick")
        Next
    End Sub

    Private Sub KlikNaZaglavlje(ByVal G As DataGridView, ByVal e As MouseEventArgs, ByVal Dogadjaj As String)
        Dim H As DataGridView.HitTestInfo = G.HitTest(e.X, e.Y)
        ' Clicks on cells, column headers or empty space fall through here unchanged.
        If H.Type <> DataGridViewHitTestType.RowHeader Then Exit Sub
        ' Only an unmodified click moves the current cell, to the row's first visible cell, so
        ' Ctrl/Shift multi-row selections are kept.
        If Control.ModifierKeys = Keys.None Then G.CurrentCell = G.Rows(H.RowIndex).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        ' The protected On… method is found by name and invoked through reflection. Column index
        ' -1 marks the row header, and the original mouse arguments are passed on.
        GetType(DataGridView).GetMethod(Dogadjaj, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(G, {New DataGridViewCellMouseEventArgs(-1, H.RowIndex, e.X, e.Y, e)})
    End Sub

    Function BROJNALOGA() As String
        Dim KnnjeznikDao As DBEngine
        KnnjeznikDao = New DBEngine

        Dim dbK As Database
        ' Opens the chosen firm's knjizenja.mdb for the chosen year, so FIRMA_PATH and
        ' POSLOVNA_GODINA must already be set.
        dbK = KnnjeznikDao.OpenDatabase(FIRMA_PATH + "\" + POSLOVNA_GODINA + "\knjizenja.mdb")

        Dim rsk As Recordset
        ' Val turns brojnaloga text into a number, so the largest number is found numerically, not
        ' by string order.
        rsk = dbK.OpenRecordset("select max(val(brojnaloga)) from nalozi")
        BROJNALOGA = "1"

        ' A DBNull maximum, as on an empty nalozi table, returns "2". Otherwise the result is the
        ' largest number plus one, so a maximum of 41 gives "42".
        If IsDBNull(rsk.Fields(0).Value) = True And IsDBNull(rsk.Fields(0).Value) = True Then

            BROJNALOGA = "2"
        Else
            BROJNALOGA = LTrim(CInt(rsk.Fields(0).Value + 1).ToString)
        End If

        dbK.Close()
    End Function

End Module
