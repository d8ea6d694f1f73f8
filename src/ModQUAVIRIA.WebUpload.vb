' Sends bookkeeping data from local Access databases to a web service over HTTP GET, one request
' per row. The journal, business units, partners, chart of accounts and firms each have a Slanje
' sender, and most have a Brisanje call that asks the service to delete that kind of data. Each
' sender opens its database through DAO and walks the recordset, moving frmMain.ProgressBar1 as it
' goes. Text values pass through WebVrijednost before they go into the query string. Only journal
' rows are flagged once sent; the other senders resend every matching row on each call.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing
Imports System.Text.Encoding
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Net

Partial Module ModQUAVIRIA

    Public Sub SlanjeNaWEB(ByVal BrojNaloga As String, ByVal Sve As Integer)

        ' A WEB_URL of "1" or empty turns web upload off, so nothing is read or sent.
        If WEB_URL = "1" Or WEB_URL = "" Then Exit Sub

        Dim BrojNaloga1 As String
        ' The original argument is kept because BrojNaloga can be overwritten per row when Sve is
        ' 1; the closing message depends on whether a single nalog was requested.
        BrojNaloga1 = BrojNaloga

        frmMain.ProgressBar1.Visible = True

        Dim SQLString As String
        ' With a nalog number, only that nalog's unsent rows (url = 0) are taken, in id order;
        ' with an empty number, every unsent row in the journal is taken.
        If BrojNaloga <> "" Then
            SQLString = "select * from dnevnik where brojnaloga = '" + Replace(BrojNaloga, "'", "''") + "' and url =0 order by id"
        Else
            SQLString = "select * from dnevnik where  url = 0 "
        End If


        Dim DbE As DAO.DBEngine = New DAO.DBEngine
        ' The journal lives in a per-year database, FIRMA_PATH\POSLOVNA_GODINA\knjizenja.mdb.
        Dim DB As DAO.Database = DbE.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")

        Dim ad As DAO.Recordset

        Dim dt As DateTime
        Try
        ad = DB.OpenRecordset(SQLString)

        While (Not ad.EOF)
            System.Windows.Forms.Application.DoEvents()

            Dim partnersifra As String
            Dim parterenmail As String
            Dim parternatel As String

            ' When the row has no partner code, address, email and phone are all sent empty and
            ' the partner lookups are not called; partnersifra here holds the looked-up address,
            ' not the code.
            If IsDBNull(ad.Fields("partnersifra").Value) = True And IsDBNull(ad.Fields("partnersifra").Value) = True Then
                partnersifra = ""
            Else
                partnersifra = PartnerAdresa(CStr(ad.Fields("partnersifra").Value))
            End If


            If IsDBNull(ad.Fields("partnersifra").Value) = True And IsDBNull(ad.Fields("partnersifra").Value) = True Then
                parterenmail = ""
            Else
                parterenmail = PartnerEmail(CStr(ad.Fields("partnersifra").Value))
            End If

            If IsDBNull(ad.Fields("partnersifra").Value) = True And IsDBNull(ad.Fields("partnersifra").Value) = True Then
                parternatel = ""
            Else
                parternatel = PartnerTelefon(CStr(ad.Fields("partnersifra").Value))
            End If

            ' With Sve = 1 each request carries the row's own nalog number; otherwise every
            ' request carries the number passed in, even when it is empty.
            If Sve = 1 Then
                BrojNaloga = ad.Fields("brojnaloga").Value
            End If

            ' Formatting to yyyy-MM-dd and parsing back drops any time of day, so a value of
            ' 2.3.2020 14:30 becomes midnight of that day before it is appended to the URL.
            dt = CDate(Format(CDate(ad.Fields("datumknjizenja").Value), "yyyy-MM-dd"))


            ' Free-text fields go through WebVrijednost; numeric and code fields such as id,
            ' konto, duguje and potrazuje are appended as they are.
            Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/dodajstavke.php?idf=" & FIRMA_SIFRA & "&pg=" & POSLOVNA_GODINA & "&id=" & ad.Fields("id").Value & "&nal=" & BrojNaloga & "&dat=" & dt & "&opis=" & WebVrijednost(ad.Fields("nazivdok").Value & " br. " & ad.Fields("brojdok").Value) & "&ps=" & ad.Fields("partnersifra").Value & "&pn=" & WebVrijednost(ad.Fields("partnernaziv").Value) & "&pa=" & WebVrijednost(partnersifra) & "&pm=" & WebVrijednost(ad.Fields("partnermjesto").Value) & "&pjib=" & ad.Fields("partenrjib").Value & "&pt=" & WebVrijednost(parternatel) & "&pe=" & WebVrijednost(parterenmail) & "&konto=" & ad.Fields("konto").Value & "&kn=" & WebVrijednost(ad.Fields("nazivkonta").Value) & "&dug=" & ad.Fields("duguje").Value & "&pot=" & ad.Fields("potrazuje").Value & "&sld=" & ad.Fields("saldo").Value & "&pj=" & ad.Fields("SIFRAPJ").Value))
            request.Method = "GET"
            ' GetResponse blocks until the server answers and throws on an error status. In that
            ' case the row stays at url = 0, the Finally block closes the recordset and database,
            ' and the exception leaves the method with the progress bar still shown.
            Dim response As HttpWebResponse = request.GetResponse()

            ' After one DoEvents the loop ends as soon as the response's ToString gives any text.
            While True
                System.Windows.Forms.Application.DoEvents()

                If response.ToString() <> "" Then

                    Exit While
                End If
            End While

            response.Close()
            ' The row is flagged url = 1 only after a response has arrived, so a later call skips
            ' rows already accepted and retries the rest.
            ad.Edit()
            ad.Fields("url").Value = 1
            ad.Update()

            ' PercentPosition is the recordset's current position as a percentage, read before
            ' MoveNext.
            frmMain.ProgressBar1.Value = ad.PercentPosition
            ad.MoveNext()
        End While
        Finally
            If ad IsNot Nothing Then ad.Close()
            DB.Close()
        End Try
        frmMain.ProgressBar1.Visible = False

        ' The success message appears only when the whole journal was sent, not after a single
        ' nalog.
        If BrojNaloga1 = "" Then
            MsgBox("Prenos na web je uspjesno izvrsen")
        End If
    End Sub

    ' Escapes the characters that would end or split one query string value (% & # +); New Uri
    ' escapes the rest as before. A null is sent as an empty string.
    Private Function WebVrijednost(ByVal Vrijednost As Object) As String
        ' % is replaced first so that the %xx codes added for the other characters are not escaped
        ' again; for example, "50% & more" becomes "50%25 %26 more".
        Return Replace(Replace(Replace(Replace("" & Vrijednost, "%", "%25"), "&", "%26"), "#", "%23"), "+", "%2B")
    End Function

    Public Sub BrisanjeNaloga(ByVal BrojNaloga As String)
        '-----------------------------------------------------------------------------
        ' po izlasku iz stavke izlaska na WEB 

        If WEB_URL = "1" Or WEB_URL = "" Then

            ' When upload is off, the flag is still set, so code that checks WEB_NALOG_IZBRISAN
            ' behaves as if the delete had been done.
            WEB_NALOG_IZBRISAN = 1

        Else
            ' The nalog number is appended without WebVrijednost.
            Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/brisanjenaloga.php?idf=" & FIRMA_SIFRA & "&pg=" & POSLOVNA_GODINA & "&nal=" & BrojNaloga))
            request.Method = "GET"
            Dim response As HttpWebResponse = request.GetResponse()

            While True
                System.Windows.Forms.Application.DoEvents()

                If response.ToString() <> "" Then

                    Exit While
                End If
            End While
            response.Close()

            ' The flag is set only when GetResponse returned; if it throws, the flag keeps its
            ' previous value.
            WEB_NALOG_IZBRISAN = 1

        End If

    End Sub

    ''' <summary>
    ''' Sends every business unit whose jibfirme equals FIRMA_SIFRA from the main database to
    ''' dodajpj.php, one request per row. No row is marked as sent, so each call resends all of
    ''' them.
    ''' </summary>
    Public Sub SlanjeNaWEBPJ()

        frmMain.ProgressBar1.Visible = True

        Dim SQLString As String

        SQLString = "select * from poslovnejedinice where jibfirme = '" + Replace(FIRMA_SIFRA, "'", "''") + "'"

        Dim DbE As DAO.DBEngine = New DAO.DBEngine
        Dim DB As DAO.Database = DbE.OpenDatabase(PATH_GLAVNA_BAZA)

        Dim ad As DAO.Recordset
        Try
        ad = DB.OpenRecordset(SQLString)

        While (Not ad.EOF)
            System.Windows.Forms.Application.DoEvents()

            Dim naziv As String
            Dim adresa As String
            Dim mjesto As String

            ' A null in any of these columns is sent as an empty string.
            naziv = "" & ad.Fields("naziv").Value
            adresa = "" & ad.Fields("adresa").Value
            mjesto = "" & ad.Fields("mjesto").Value


            Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/dodajpj.php?idf=" & FIRMA_SIFRA & "&pjib=" & ad.Fields("jib").Value & "&pjn=" & WebVrijednost(naziv) & "&pja=" + WebVrijednost(adresa) + "&pjm=" + WebVrijednost(mjesto)))
            request.Method = "GET"
            Dim response As HttpWebResponse = request.GetResponse()

            While True
                System.Windows.Forms.Application.DoEvents()

                If response.ToString() <> "" Then

                    Exit While
                End If
            End While

            response.Close()

            frmMain.ProgressBar1.Value = ad.PercentPosition
            ad.MoveNext()
        End While
        Finally
            If ad IsNot Nothing Then ad.Close()
            DB.Close()
        End Try
        frmMain.ProgressBar1.Visible = False
        MsgBox("Prenos na web je uspjesno izvrsen")

    End Sub

    ''' <summary>
    ''' Asks the service to delete the current firm's business units, with the firm identified only
    ''' by FIRMA_SIFRA.
    ''' </summary>
    Public Sub BrisanjeNaWEBPJ()
        Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/brisanjepj.php?idf=" & FIRMA_SIFRA))
        request.Method = "GET"
        Dim response As HttpWebResponse = request.GetResponse()

        While True
            System.Windows.Forms.Application.DoEvents()

            If response.ToString() <> "" Then

                Exit While
            End If
        End While
        response.Close()
    End Sub

    ''' <summary>
    ''' Sends each partner with a non-empty name, in name order, from the PARTNERI_A database to
    ''' dodajpart.php; every call resends all of them.
    ''' </summary>
    Public Sub SlanjeNaWEBPART()

        frmMain.ProgressBar1.Visible = True

        Dim SQLString As String

        SQLString = "select * from partneri where naziv <> '' order by naziv"

        Dim DbE As DAO.DBEngine = New DAO.DBEngine
        Dim DB As DAO.Database = DbE.OpenDatabase(PARTNERI_A)

        Dim ad As DAO.Recordset
        Try
        ad = DB.OpenRecordset(SQLString)

        While (Not ad.EOF)
            System.Windows.Forms.Application.DoEvents()

            Dim naziv As String
            ' The query's naziv <> '' also excludes null names, so this direct assignment to
            ' String always receives text.
            naziv = ad.Fields("naziv").Value

            Dim parteradresa As String
            parteradresa = "" & ad.Fields("adresa").Value

            Dim partnermjesto As String
            partnermjesto = "" & ad.Fields("mjesto").Value


            ' The request carries the partner's sifra, name, address and place, with the email
            ' column sent as pt and the web column as pe.
            Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/dodajpart.php?idf=" & FIRMA_SIFRA & "&ps=" & ad.Fields("sifra").Value & "&pn=" & WebVrijednost(ad.Fields("naziv").Value) & "&pa=" & WebVrijednost(parteradresa) & "&pm=" & WebVrijednost(partnermjesto) & "&pt=" & WebVrijednost(ad.Fields("email").Value) & "&pe=" & WebVrijednost(ad.Fields("web").Value)))
            request.Method = "GET"
            Dim response As HttpWebResponse = request.GetResponse()

            While True
                System.Windows.Forms.Application.DoEvents()

                If response.ToString() <> "" Then

                    Exit While
                End If
            End While

            response.Close()

            frmMain.ProgressBar1.Value = ad.PercentPosition
            ad.MoveNext()
        End While
        Finally
            If ad IsNot Nothing Then ad.Close()
            DB.Close()
        End Try
        frmMain.ProgressBar1.Visible = False

        MsgBox("Prenos na web je uspjesno izvrsen")

    End Sub

    Public Sub BrisanjeNaWEBPART()
        Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/brisanjepart.php?idf=" & FIRMA_SIFRA))
        request.Method = "GET"
        Dim response As HttpWebResponse = request.GetResponse()

        While True
            System.Windows.Forms.Application.DoEvents()

            If response.ToString() <> "" Then

                Exit While
            End If
        End While
        response.Close()
    End Sub

    ''' <summary>
    ''' Sends each account with both a number and a name, in account order, from the KONTA_A
    ''' database to dodajkonta.php; every call resends all of them.
    ''' </summary>
    Public Sub SlanjeNaWEBKONTA()

        frmMain.ProgressBar1.Visible = True

        Dim SQLString As String

        SQLString = "select * from kontniplan where konto <> '' and nazivkonta <> '' order by konto"

        Dim DbE As DAO.DBEngine = New DAO.DBEngine
        Dim DB As DAO.Database = DbE.OpenDatabase(KONTA_A)

        Dim ad As DAO.Recordset
        Try
        ad = DB.OpenRecordset(SQLString)

        While (Not ad.EOF)
            System.Windows.Forms.Application.DoEvents()


            ' The account number goes in unescaped, and only the name goes through WebVrijednost.
            Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/dodajkonta.php?idf=" & FIRMA_SIFRA & "&kk=" & ad.Fields("konto").Value & "&kn=" & WebVrijednost(ad.Fields("nazivkonta").Value)))
            request.Method = "GET"
            Dim response As HttpWebResponse = request.GetResponse()

            While True
                System.Windows.Forms.Application.DoEvents()

                If response.ToString() <> "" Then

                    Exit While
                End If
            End While

            response.Close()

            frmMain.ProgressBar1.Value = ad.PercentPosition
            ad.MoveNext()
        End While
        Finally
            If ad IsNot Nothing Then ad.Close()
            DB.Close()
        End Try
        frmMain.ProgressBar1.Visible = False

        MsgBox("Prenos na web je uspjesno izvrsen")

    End Sub

    Public Sub BrisanjeNaWEBKONTA()
        Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/brisanjekonta.php?idf=" & FIRMA_SIFRA))
        request.Method = "GET"
        Dim response As HttpWebResponse = request.GetResponse()

        While True
            System.Windows.Forms.Application.DoEvents()

            If response.ToString() <> "" Then

                Exit While
            End If
        End While
        response.Close()

    End Sub

    ''' <summary>
    ''' Sends the firm whose jib equals FIRMA_SIFRA from the main database to dodajfirme.php.
    ''' </summary>
    Public Sub SlanjeNaWEBFIRMI()

        frmMain.ProgressBar1.Visible = True

        Dim SQLString As String

        SQLString = "select * from FIRME where jib = '" + Replace(FIRMA_SIFRA, "'", "''") + "'"

        Dim DbE As DAO.DBEngine = New DAO.DBEngine
        Dim DB As DAO.Database = DbE.OpenDatabase(PATH_GLAVNA_BAZA)

        Dim ad As DAO.Recordset
        Try
        ad = DB.OpenRecordset(SQLString)

        While (Not ad.EOF)
            System.Windows.Forms.Application.DoEvents()

            Dim naziv As String
            Dim adresa As String
            Dim mjesto As String

            ' These columns are assigned without a "" prefix, so a null naziv, adresa or mjesto
            ' raises a conversion exception before that row's request is built.
            naziv = ad.Fields("naziv").Value
            adresa = ad.Fields("adresa").Value
            mjesto = ad.Fields("mjesto").Value


            ' The row's jib is sent both as idf and as fjib.
            Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/dodajfirme.php?idf=" & ad.Fields("jib").Value & "&fjib=" & ad.Fields("jib").Value & "&fn=" & WebVrijednost(naziv) & "&fa=" & WebVrijednost(adresa) & "&fm=" & WebVrijednost(mjesto) & "&ft=" & WebVrijednost(ad.Fields("telefon").Value) & "&fe=" & WebVrijednost(ad.Fields("email").Value)))
            request.Method = "GET"
            Dim response As HttpWebResponse = request.GetResponse()



            While True
                System.Windows.Forms.Application.DoEvents()

                If response.ToString() <> "" Then

                    Exit While
                End If
            End While

            response.Close()

            frmMain.ProgressBar1.Value = ad.PercentPosition
            ad.MoveNext()
        End While
        Finally
            If ad IsNot Nothing Then ad.Close()
            DB.Close()
        End Try
        frmMain.ProgressBar1.Visible = False


        MsgBox("Prenos na web je uspjesno izvrsen")

    End Sub

    Public Sub BrisanjeNaWEBFIRMI()
        ' The request carries no firm identifier, so the delete it asks for is not limited to
        ' FIRMA_SIFRA.
        Dim request As HttpWebRequest = WebRequest.Create(New Uri(WEB_URL + "/brisanjefirmi.php"))
        request.Method = "GET"
        Dim response As HttpWebResponse = request.GetResponse()

        While True
            System.Windows.Forms.Application.DoEvents()

            If response.ToString() <> "" Then

                Exit While
            End If
        End While
        response.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when the table exists and holds a field whose name matches FieldName,
    ''' ignoring case. A missing table or a database that cannot be opened jumps to Izlaz and leaves
    ''' the default result of False.
    ''' </summary>
    Public Function FieldExists(ByVal FieldName As String, ByVal TableName As String, ByVal Baza As String) As Boolean

        Dim Tddef As DAO.TableDef
        Dim Fld As DAO.Field
        On Error GoTo Izlaz

        Dim DbE As DAO.DBEngine = New DAO.DBEngine
        Dim Db As DAO.Database = DbE.OpenDatabase(Baza)
        Tddef = Db.TableDefs(TableName)
        For Each Fld In Tddef.Fields
            If UCase(Fld.Name) = UCase(FieldName) Then
                FieldExists = True
                Exit For
            End If
        Next
        Db.Close()
        ' Setting Db to Nothing on the normal path keeps the Izlaz line from closing it a second
        ' time.
        Db = Nothing

Izlaz:
        If Db IsNot Nothing Then Db.Close()
    End Function
    ''' <summary>
    ''' Adds a field with a default value to a table in strDatabase, waits until FieldExists can see
    ''' it through a new connection, and then writes the default into every existing row. Any error
    ''' shows a message and closes the database without raising.
    ''' </summary>
    Public Sub AddFieldToTableInt(strTable As String, strField As String, nFieldType As Integer, strDatabase As String, fieldSize As Integer, defaultVrijednost As Integer)

        On Error GoTo ErrorHandler

        'Open the database
        Dim DbE As DAO.DBEngine = New DAO.DBEngine
        Dim Db As DAO.Database = DbE.OpenDatabase(strDatabase)

        '_TableDef object
        Dim td As DAO.TableDef
        Dim fld As DAO.Field
        td = Db.TableDefs(strTable)

        'Create a new field
        If fieldSize > 0 Then
            ' With a size, the field is created with that size and also allows zero-length values;
            ' otherwise the engine's default size for nFieldType is used.
            fld = td.CreateField(strField, nFieldType, fieldSize)
            fld.AllowZeroLength = True
            fld.DefaultValue = defaultVrijednost
            td.Fields.Append(fld)
        Else
            fld = td.CreateField(strField, nFieldType)
            fld.DefaultValue = defaultVrijednost
            td.Fields.Append(fld)
        End If

        ' FieldExists opens its own DBEngine each time, so this loop polls until the appended
        ' field shows up through a separate connection. It has no limit and keeps polling until
        ' the field is found.
        Do While True
            System.Windows.Forms.Application.DoEvents()
            If FieldExists(strField, strTable, strDatabase) = True Then
                Exit Do
            End If
        Loop

        ' DefaultValue only applies to rows added later, so existing rows get the default through
        ' this UPDATE.
        Db.Execute("update " & strTable & " set " & strField & " = " & defaultVrijednost)
        td = Nothing
        Db.Close()

        Exit Sub

' Errors from any step above, including the polling loop and the UPDATE, end here.
ErrorHandler:
        MsgBox("Greska u otvaranju novog fielda u glavnoj bazi")
        If Db IsNot Nothing Then Db.Close()
    End Sub
End Module
