' Moves voucher data between the company's yearly Access database and a temporary working database
' in the application folder, and provides the schema and file helpers used around it. OtvoriNalog
' empties the temporary tables and compacts the file through ACCCompactDB. It then copies one
' voucher header and its journal rows into the file and shows frmKnjizenje. NalogProknjizen later
' compares those temporary rows with the booked ones field by field. KontoKupca and
' KontoDobavljaca pick an account constant from a partner's type and entity, and all paths are
' built from module globals such as appPath, FIRMA_PATH, FIRMA_SIFRA and POSLOVNA_GODINA.
Imports quaviria.frmMain
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Security.Cryptography
Imports System.IO.Compression
Imports ADODB
Imports System.IO.File
Imports ADODB.Field
Imports ADODB.DataTypeEnum
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop

Partial Module ModQUAVIRIA

    ''' <summary>
    ''' Adds a column through DAO, then sets that column to an empty string in every existing row. A
    ''' positive fieldSize creates a sized field that allows zero-length values, while zero or less
    ''' uses the type's default size. Any error jumps to the handler, which closes the database and
    ''' returns without signalling the caller.
    ''' </summary>
    Sub AddFieldToTableStr(strTable As String, strField As String, nFieldType As Integer, strDatabase As String, fieldSize As Integer, defaultVrijednost As String)

        On Error GoTo Error_add
        Dim dbe As DAO.DBEngine, db As DAO.Database, tdf As DAO.TableDef, fld As DAO.Field

        dbe = New DAO.DBEngine
        db = dbe.OpenDatabase(strDatabase)
        tdf = db.TableDefs(strTable)
        If fieldSize > 0 Then
            fld = tdf.CreateField(strField, nFieldType, fieldSize)
            fld.AllowZeroLength = True
            fld.DefaultValue = defaultVrijednost
            tdf.Fields.Append(fld)
        Else
            fld = tdf.CreateField(strField, nFieldType)
            fld.DefaultValue = defaultVrijednost
            tdf.Fields.Append(fld)
        End If
        ' Pumps UI messages until FieldExists reports the new column; if it never does, this loop
        ' does not end.
        Do
            Application.DoEvents()
        Loop Until FieldExists(strField, strTable, strDatabase)
        ' The table and field names are joined into the SQL unquoted, so they must be plain
        ' identifiers.
        db.Execute("update " & strTable & " set " & strField & " = ''")
        tdf = Nothing
        db.Close()

        Exit Sub
Error_add:
1:
        If db IsNot Nothing Then db.Close()

    End Sub

    ''' <summary>
    ''' Compacts Baza into BazaTMP with the Access DAO engine, copies the compacted file back over
    ''' Baza and deletes BazaTMP. It returns 1 on every path, including the failure paths.
    ''' </summary>
    Function ACCCompactDB(ByVal Baza As String, ByVal BazaTMP As String, PathB As String) As Integer
        Dim N As Integer = 0
        ' Derives the lock file name by swapping the last three characters, so "data.mdb" becomes
        ' "data.ldb". Deleting that file comes first, and a failed delete skips compaction
        ' entirely.
        Dim compdb As String = Left(Baza, Len(Baza) - 3) & "ldb"

        If FileExists(compdb) Then
            Try
                Kill(compdb)
            Catch ex As Exception
                GoTo compact_error_be
            End Try
        End If

        Dim dbe As New Microsoft.Office.Interop.Access.Dao.DBEngine
        Try
            dbe.CompactDatabase(Baza, BazaTMP)
            Debug.Print("compact done")
        Catch ex As Exception
            Debug.Print(Err.Description)
            GoTo compact_error_be
        End Try

        ' When FILEEXIST reports 0, the function returns without copying. Otherwise the loops pump
        ' UI messages until FILEEXIST reports -1, first for the compacted file and then for Baza.
        If FILEEXIST(BazaTMP, PathB) = 0 Then
            N = 1
            Return N
        Else
            Do
                Application.DoEvents()
            Loop Until (FILEEXIST(BazaTMP, PathB) = -1)

            File.Copy(BazaTMP, Baza, True)

            Do
                Application.DoEvents()
            Loop Until (FILEEXIST(Baza, PathB) = -1)
            If FILEEXIST(BazaTMP, PathB) = -1 Then Kill(BazaTMP)
        End If

        N = 1
        Return N
compact_error_be:
100:
        N = 1

        Return N

    End Function

    ''' <summary>
    ''' Queries the OLE DB "Tables" schema for rows named tblName; all errors are ignored, and the
    ''' call also resets Nalog_Stavka_Index to -1.
    ''' </summary>
    Function TableExist(ByVal tblName As String, ByVal cnnStr As String) As Boolean

        On Error Resume Next

        Dim res As Boolean
        Dim cnn As OleDbConnection
        cnn = New OleDbConnection(cnnStr)
        cnn.Open()

        ' The array has four slots; slot 2 is the table-name restriction, and the slots left
        ' Nothing match any catalog, schema or table type.
        Dim restrict(3) As String
        restrict(2) = tblName

        Dim userTbls As DataTable
        userTbls = cnn.GetSchema("Tables", restrict)

        If userTbls.Rows.Count = 0 Then
            res = False
        Else
            res = True
        End If

        userTbls.Dispose()
        cnn.Close()
        cnn.Dispose()
        Nalog_Stavka_Index = -1
        Return res
    End Function

    Function FileExists(ByVal fileName As String) As Boolean

        If File.Exists(fileName) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads voucher NalogBroj into the temporary database and opens frmKnjizenje on it. The
    ''' temporary tables are emptied and the file is compacted first, so only this voucher's rows
    ''' remain. dbMain is closed before ACCCompactDB so the file is not held open during compaction,
    ''' then reopened for the copy.
    ''' </summary>
    Sub OtvoriNalog(ByVal NalogBroj As String)

        frmKnjizenje.Close()

        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database

        db = dbe.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        Dim dbMain As DAO.Database

        dbMain = dbe.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        dbMain.Execute("DELETE from nalozi")
        dbMain.Execute("DELETE from dnevnik")
        dbMain.Close()

        ACCCompactDB(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_knjizenjaTMPBACK1.mdb", appPath)

        dbMain = dbe.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        Dim RsNalozi As DAO.Recordset
        ' Apostrophes in the voucher number are doubled, so O'1 becomes 'O''1'. Only the first
        ' matching row is read.
        RsNalozi = db.OpenRecordset("select * from nalozi where brojnaloga = '" & Strings.Replace(NalogBroj, "'", "''") & "'")

        ' A null tipknj counts as not AFIK; NALOG_AFIK is 1 only for the exact value "AFIK".
        If IsDBNull(RsNalozi.Fields("tipknj").Value) Then

            NALOG_AFIK = 0

        Else

            If RsNalozi.Fields("tipknj").Value = "AFIK" Then
                NALOG_AFIK = 1
            Else
                NALOG_AFIK = 0
            End If
        End If


        Dim RsNalozi_maintemp As DAO.Recordset
        RsNalozi_maintemp = dbMain.OpenRecordset("NALOZI")

        Dim i As Integer

        RsNalozi_maintemp.AddNew()

        ' Field 0 is skipped and the rest are copied by position, so both NALOZI tables must share
        ' column order. Field 4 is then overwritten with its value rewritten as dd.MM.yyyy text.
        For i = 1 To RsNalozi.Fields.Count - 1

            RsNalozi_maintemp.Fields(i).Value = RsNalozi.Fields(i).Value

        Next

        RsNalozi_maintemp.Fields(4).Value = Format(CDate(RsNalozi.Fields(4).Value), "dd.MM.yyyy")
        RsNalozi_maintemp.Update()

        RsNalozi = Nothing
        RsNalozi_maintemp = Nothing

        Dim RsDnevnik As DAO.Recordset

        ' Ordering by id keeps the journal rows in entry order, and NalogProknjizen relies on that
        ' order when it pairs rows.
        RsDnevnik = db.OpenRecordset("select * from dnevnik where brojnaloga = '" & Strings.Replace(NalogBroj, "'", "''") & "' order by id")

        Dim RsDnevnik_maintemp As DAO.Recordset

        RsDnevnik_maintemp = dbMain.OpenRecordset("dnevnik")

        While Not RsDnevnik.EOF

            Application.DoEvents()

            RsDnevnik_maintemp.AddNew()

            ' The positional copy stops four fields short of the end, and the named assignments
            ' below fill the rest. iddnevnika stores the booked row's id as text.
            For i = 1 To RsDnevnik.Fields.Count - 4

                RsDnevnik_maintemp.Fields(i).Value = RsDnevnik.Fields(i).Value

            Next

            RsDnevnik_maintemp.Fields("usluge").Value = RsDnevnik.Fields("usluge").Value
            RsDnevnik_maintemp.Fields("uslugeizvoz").Value = RsDnevnik.Fields("uslugeizvoz").Value
            RsDnevnik_maintemp.Fields("epdvporeski").Value = RsDnevnik.Fields("epdvporeski").Value
            RsDnevnik_maintemp.Fields("iddnevnika").Value = RsDnevnik.Fields("id").Value.ToString()
            RsDnevnik_maintemp.Fields("osnovicapdv").Value = RsDnevnik.Fields("osnovicapdv").Value
            RsDnevnik_maintemp.Fields("tipknj").Value = RsDnevnik.Fields("tipknj").Value
            RsDnevnik_maintemp.Update()

            RsDnevnik.MoveNext()

        End While

        dbMain.Close()
        db.Close()

        ' The form is shown only after both databases are closed, with its status label set to the
        ' closed-voucher text on a green background.
        frmKnjizenje.MdiParent = frmMain
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()


        frmKnjizenje.LabelStatus.BackColor = Color.FromArgb(158, 218, 152)
        frmKnjizenje.LabelStatus.Text = "NALOG JE ZAKLJUČEN"

    End Sub




    ''' <summary>
    ''' Returns 1 when the temporary journal matches the booked one and 0 when it differs; an empty
    ''' temporary journal counts as a match. The voucher number comes from field 1 of the first
    ''' temporary row. The booked database folder comes from frmMain.ComboBox1.Text, not
    ''' POSLOVNA_GODINA.
    ''' </summary>
    Function NalogProknjizen() As Integer
        Dim Rez As Integer


        Rez = 1

        Dim dbe As New DAO.DBEngine
        Dim dbMain As DAO.Database
        Dim db As DAO.Database


        dbMain = dbe.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        db = dbe.OpenDatabase(FIRMA_PATH & "\" & frmMain.ComboBox1.Text & "\knjizenja.mdb")


        Dim RsDnevnik_Last As DAO.Recordset
        Dim Prom As String

        RsDnevnik_Last = dbMain.OpenRecordset("select * from dnevnik order by id")

        If RsDnevnik_Last.RecordCount = 0 Then
            NalogProknjizen = 1
            dbMain.Close()
            db.Close()
            Exit Function
        End If

        ' Calling MoveLast before reading RecordCount makes DAO count every row, not only the rows
        ' visited so far; MoveFirst then returns to the start for the comparison.
        RsDnevnik_Last.MoveLast()

        Dim RecordCntMainTemp As Integer

        RecordCntMainTemp = RsDnevnik_Last.RecordCount

        RsDnevnik_Last.MoveFirst()

        Dim RsDnevnik_Book As DAO.Recordset

        RsDnevnik_Book = db.OpenRecordset("select * from dnevnik where brojnaloga = '" & Strings.Replace("" & RsDnevnik_Last.Fields(1).Value, "'", "''") & "' order by id")

        Dim RecordCntBook As Integer

        If RsDnevnik_Book.RecordCount > 0 Then
            RsDnevnik_Book.MoveLast()
            RsDnevnik_Book.MoveFirst()
        End If

        RecordCntBook = RsDnevnik_Book.RecordCount

        If RsDnevnik_Book.RecordCount = 0 Then
            NalogProknjizen = 0
            dbMain.Close()
            db.Close()
            Exit Function
        End If

        ' For example, 5 temporary rows against 4 booked rows returns 0 without comparing any
        ' values.
        If RecordCntBook <> RecordCntMainTemp Then
            NalogProknjizen = 0
            dbMain.Close()
            db.Close()
            Exit Function
        End If


        ' Rows are paired by position, with both sides ordered by id, and fields 1 to 31 are
        ' compared. Two nulls count as equal, while one null or any differing value returns 0 at
        ' once. An error here, such as a table with fewer than 32 fields, jumps to the handler,
        ' which returns 1.
        While Not RsDnevnik_Last.EOF

            Prom = ""

            Dim PK As String
            Dim Main As String

            On Error GoTo NalogProknjizen_500
            Dim brPolja As Integer

            For brPolja = 1 To 31

                If IsDBNull(RsDnevnik_Book.Fields(brPolja).Value) And IsDBNull(RsDnevnik_Last.Fields(brPolja).Value) Then

                ElseIf IsDBNull(RsDnevnik_Book.Fields(brPolja).Value) Or IsDBNull(RsDnevnik_Last.Fields(brPolja).Value) Then
                    NalogProknjizen = 0
                    Exit Function
                Else
                    If RsDnevnik_Book.Fields(brPolja).Value <> RsDnevnik_Last.Fields(brPolja).Value Then
                        NalogProknjizen = 0
                        Exit Function
                    End If
                End If
5:
            Next

            RsDnevnik_Book.MoveNext()

            RsDnevnik_Last.MoveNext()

        End While

        NalogProknjizen = Rez

        Exit Function

NalogProknjizen_500:
500:

        NalogProknjizen = 1

    End Function


    ''' <summary>
    ''' Picks the customer account for partner PartSifra. A tippartnera starting with "5" gives
    ''' KONTO_KUPCI_IZVOZ. A missing partner, or a FIRMA_ENTITET other than "REPUBLIKA SRPSKA",
    ''' gives KONTO_KUPCI. Otherwise the partner's entitet, compared in upper case, selects
    ''' KONTO_KUPCI, KONTO_KUPCI_FBIH or KONTO_KUPCI_BD, and any other entitet leaves the result
    ''' empty.
    ''' </summary>
    Public Function KontoKupca(ByVal PartSifra As String) As String

        Dim strsql_kupdob As String
        Dim rs_tmp As DAO.Recordset
        Dim dbs_tmp As DAO.Database
        Dim dbe As New DAO.DBEngine

        KontoKupca = ""

        dbs_tmp = dbe.OpenDatabase(PARTNERI_A)

        strsql_kupdob = "select * from partneri where sifra = '" & Strings.Replace(PartSifra, "'", "''") & "'"

        rs_tmp = dbs_tmp.OpenRecordset(strsql_kupdob)

        If rs_tmp.RecordCount > 0 Then

            If Left(rs_tmp.Fields("tippartnera").Value, 1) = "5" Then
                KontoKupca = KONTO_KUPCI_IZVOZ
                dbs_tmp.Close()
                Exit Function
            End If
            ' For example, FIRMA_ENTITET "Republika Srpska" with a partner entitet of "Federacija
            ' BiH" matches once both are upper-cased and yields KONTO_KUPCI_FBIH.
            If UCase(FIRMA_ENTITET) = "REPUBLIKA SRPSKA" Then
                If UCase(rs_tmp.Fields("entitet").Value) = "REPUBLIKA SRPSKA" Then
                    KontoKupca = KONTO_KUPCI
                End If
                If UCase(rs_tmp.Fields("entitet").Value) = "FEDERACIJA BIH" Then
                    KontoKupca = KONTO_KUPCI_FBIH
                End If
                If UCase(rs_tmp.Fields("entitet").Value) = "BRCKO DISTRIKT" Then
                    KontoKupca = KONTO_KUPCI_BD
                End If
            Else
                KontoKupca = KONTO_KUPCI
            End If
        Else
            KontoKupca = KONTO_KUPCI
        End If

        dbs_tmp.Close()

    End Function


    ''' <summary>
    ''' Follows the same rules as KontoKupca on the supplier side. Type "5" partners get
    ''' KONTO_DOBAVLJACI_UVOZ; the entity then selects KONTO_DOBAVLJACI, KONTO_DOBAVLJACI_FBIH or
    ''' KONTO_DOBAVLJACI_BD.
    ''' </summary>
    Public Function KontoDobavljaca(ByVal PartSifra As String) As String

        Dim strsql_kupdob As String
        Dim rs_tmp As DAO.Recordset
        Dim dbs_tmp As DAO.Database
        Dim dbe As New DAO.DBEngine

        KontoDobavljaca = ""

        dbs_tmp = dbe.OpenDatabase(PARTNERI_A)

        strsql_kupdob = "select * from partneri where sifra = '" & Strings.Replace(PartSifra, "'", "''") & "'"

        rs_tmp = dbs_tmp.OpenRecordset(strsql_kupdob)

        If rs_tmp.RecordCount > 0 Then
            If Left(rs_tmp.Fields("tippartnera").Value, 1) = "5" Then
                KontoDobavljaca = KONTO_DOBAVLJACI_UVOZ
                dbs_tmp.Close()
                Exit Function
            End If
            If UCase(FIRMA_ENTITET) = "REPUBLIKA SRPSKA" Then
                If UCase(rs_tmp.Fields("entitet").Value) = "REPUBLIKA SRPSKA" Then
                    KontoDobavljaca = KONTO_DOBAVLJACI
                End If
                If UCase(rs_tmp.Fields("entitet").Value) = "FEDERACIJA BIH" Then
                    KontoDobavljaca = KONTO_DOBAVLJACI_FBIH
                End If
                If UCase(rs_tmp.Fields("entitet").Value) = "BRCKO DISTRIKT" Then
                    KontoDobavljaca = KONTO_DOBAVLJACI_BD
                End If
            Else
                KontoDobavljaca = KONTO_DOBAVLJACI
            End If
        Else
            KontoDobavljaca = KONTO_DOBAVLJACI
        End If

        dbs_tmp.Close()

    End Function

End Module
