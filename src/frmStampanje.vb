' Picks one Crystal Reports document by the shared value AKTIVAN_DOKUMENT (and, for the two
' cash-order reports, NALOGB) when the form loads, and shows it in Viewer. Load builds the report
' in one of two ways: it fills a DataSet from a Jet .mdb through OleDb and passes its first table
' to SetDataSource, or it redirects the report's first table to the temporary .mdb with
' ApplyLogOnInfo. Either way it then writes company header and caption strings into named text
' objects before assigning the report to Viewer. Several branches reset AKTIVAN_DOKUMENT or NALOGB
' afterwards so the next load of the form does not repeat that choice. FormClosing disposes the
' report's tables, database and document, and Resize keeps Viewer filling the form.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmStampanje
    ''' <summary>
    ''' Holds the report currently shown. It starts as an empty ReportDocument, so FormClosing has
    ''' an object to close even when Load matches no branch. Each Load branch replaces it with a
    ''' typed report class.
    ''' </summary>
    Dim Dok As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' The body is empty, so activating the form again neither rebuilds nor refreshes the report;
    ''' the report is built once, in Load.
    ''' </summary>
    Private Sub frmStampanje_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' On Error Resume Next makes any failing step, such as reading Database on the empty default
    ''' document, continue with the next statement. All cleanup calls are still attempted and
    ''' closing is not interrupted.
    ''' </summary>
    Private Sub frmStampanje_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Each table is disposed first, then the Database object, then the document is closed and
        ' disposed, so child objects are released before their owner.
        For Each TABELA In Dok.Database.Tables
            TABELA.Dispose()
        Next
        Dok.Database.Dispose()
        Dok.Close()
        Dok.Dispose()

        ' Requests an immediate collection so the disposed report engine objects can be reclaimed
        ' when the form closes.
        GC.Collect()
    End Sub
    ''' <summary>
    ''' The If/ElseIf chain is tested top to bottom and the first match wins. If nothing matches, or
    ''' AKTIVAN_DOKUMENT is "", Dok stays the empty document and Viewer keeps no source.
    ''' </summary>
    Private Sub frmStampanje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim pTextObject As TextObject
        'Initialize the ReportSource
        Viewer.ReportSource = Nothing
        ' Clears any report left from before, so the viewer starts blank until a branch attaches
        ' the new document.
        Viewer.Refresh()
        'We create a ConnectionInfo Object

        Dim connInfo As New ConnectionInfo()
        ' Used only by the branches that bind a report straight to the database file; it carries
        ' connInfo into ApplyLogOnInfo for the report's first table.
        Dim ImeTabeleLog As New TableLogOnInfo()
        Dim putanja As String
        ' The file name joins FIRMA_SIFRA and POSLOVNA_GODINA with underscores, e.g. appPath
        ' "C:\App", FIRMA_SIFRA "A1", POSLOVNA_GODINA "G5" gives "C:\App\A1_G5_knjizenjaTMP.mdb".
        putanja = appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
        With connInfo
            ' No database name, user or password is set on connInfo; the file path alone
            ' identifies the source.
            .ServerName = putanja
            '.ServerName will actually be the Crystal Database property fully qualified physical path to your db.
        End With
        'SAMO SVE KARTICE U JEDNOM BROJU
        If AKTIVAN_DOKUMENT = "SVEKARTICE" Then
            ' Reads every row of SVEKARTICE in ID order into memory and binds that copy to RepSve,
            ' so the report prints without opening its own connection.
            Dim ds As New DataSet
            Dim StringKonekcija1 As String
            ' Points at the same temporary file as putanja, written as a Jet 4.0 OLE DB connection
            ' string.
            StringKonekcija1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
            Dim konekcija1 As New OleDb.OleDbConnection(StringKonekcija1)
            Dim SQLupit As String
            konekcija1.Open()
            SQLupit = "select * from SVEKARTICE ORDER BY ID"
            Dim da As New OleDb.OleDbDataAdapter(SQLupit, konekcija1)
            ' Fill names the new DataTable after the SQL text. The code reads it back only by
            ' index 0, so the name has no effect.
            da.Fill(ds, SQLupit)
            ' The connection is closed right after Fill because the DataSet already holds the rows
            ' the report will use.
            konekcija1.Close()

            Dok = New RepSve
            Dok.SetDataSource(ds.Tables(0))
            Dok.Refresh()
            Viewer.Refresh()

            ' Attaching the document displays it. AKTIVAN_DOKUMENT is then cleared so this
            ' selection is not reused the next time the form loads.
            Viewer.ReportSource = Dok
            AKTIVAN_DOKUMENT = ""
            'SAMO KUF U JEDNOM BROJU
        ElseIf AKTIVAN_DOKUMENT = "KUF" Then
            'OVO JE KNJIGA ULAZNIH FAKTURA
            Dim ds2 As New DataSet
            ' The KUF branch loads the whole kufkif table, with no filter, into a DataSet and
            ' binds it to repKUFKIF.
            Dim StringKonekcija2 As String
            StringKonekcija2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
            Dim konekcija2 As New OleDb.OleDbConnection(StringKonekcija2)
            Dim SQLupit2 As String
            konekcija2.Open()
            SQLupit2 = "select * from kufkif"
            Dim da2 As New OleDb.OleDbDataAdapter(SQLupit2, konekcija2)
            da2.Fill(ds2, SQLupit2)
            konekcija2.Close()

            Dok = New repKUFKIF
            Dok.SetDataSource(ds2.Tables(0))
            Dok.Refresh()

            ' Header fields are found by object name in Sections(1) and assigned to a TextObject
            ' variable. Each name must exist in the report class being filled.
            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text12")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            ' Labels are prefixed, e.g. FIRMA_MJESTO "X" prints "Mjesto: X", and FIRMA_JIB "Y"
            ' prints "JIB: Y".
            pTextObject.Text = "Mjesto: " & FIRMA_MJESTO

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text17")
            pTextObject.Text = "JIB: " & FIRMA_JIB

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text20")
            ' This title is the only thing that differs from the KIF branch below, which reads the
            ' same table into the same report class.
            pTextObject.Text = "KNJIGA ULAZNIH FAKTURA"

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text19")
            ' The period comes from the two date pickers on frmFakture. The Date values are turned
            ' into strings by default conversion, so their format follows the current culture.
            pTextObject.Text = "Period od " & frmFakture.DateTimePicker1.Value & " do " & frmFakture.DateTimePicker2.Value

            Viewer.Refresh()

            Viewer.ReportSource = Dok
            AKTIVAN_DOKUMENT = ""
            'SAMO KIF U JEDNOM BROJU
        ElseIf AKTIVAN_DOKUMENT = "KIF" Then
                'KIF JE KNJIGA IZLAZNIH FAKTURUA
                Dim ds1 As New DataSet
                ' Same steps as the KUF branch: the whole kufkif table is read and bound to
                ' repKUFKIF.
                Dim StringKonekcija1 As String
                StringKonekcija1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
                Dim konekcija1 As New OleDb.OleDbConnection(StringKonekcija1)
                Dim SQLupit1 As String
                konekcija1.Open()
            SQLupit1 = "select * from kufkif"
            Dim da1 As New OleDb.OleDbDataAdapter(SQLupit1, konekcija1)
            da1.Fill(ds1, SQLupit1)
                konekcija1.Close()

                Dok = New repKUFKIF
                Dok.SetDataSource(ds1.Tables(0))
                Dok.Refresh()

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
                pTextObject.Text = FIRMA_NAZIV

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text12")
                pTextObject.Text = FIRMA_ADRESA

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
                pTextObject.Text = "Mjesto: " & FIRMA_MJESTO

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text17")
                pTextObject.Text = "JIB: " & FIRMA_JIB

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
                pTextObject.Text = "PDV: " & FIRMA_PDV

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text20")
                ' The title is the only text that distinguishes this output from the KUF book.
                pTextObject.Text = "KNJIGA IZLAZNIH FAKTURA"

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text19")
                pTextObject.Text = "Period od " & frmFakture.DateTimePicker1.Value & " do " & frmFakture.DateTimePicker2.Value

                Viewer.Refresh()

                Viewer.ReportSource = Dok
                AKTIVAN_DOKUMENT = ""
            ElseIf AKTIVAN_DOKUMENT = "BLAGAJNA_STAVKA_ISPLATA" Or NALOGB = 2 Then
                'AKO JE ''NALOG ZA ISPLATU BLAGAJNI''
                Dim ds1 As New DataSet
                ' Reached when AKTIVAN_DOKUMENT is BLAGAJNA_STAVKA_ISPLATA, or when NALOGB equals
                ' 2 and no earlier AKTIVAN_DOKUMENT value matched. Or evaluates both comparisons.
                Dim StringKonekcija1 As String
                StringKonekcija1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
                Dim konekcija1 As New OleDb.OleDbConnection(StringKonekcija1)
                Dim SQLupit1 As String
                konekcija1.Open()
                ' Selects the dnevnikblagajne rows whose tem2 equals TEMELJNICA. OleDb parameters
                ' are positional, so the "?" name is ignored and only their order counts.
                SQLupit1 = "select * from dnevnikblagajne where tem2 = ?"
                Dim da1 As New OleDb.OleDbDataAdapter(SQLupit1, konekcija1)
                ' If(TEMELJNICA, "") substitutes an empty string when TEMELJNICA is Nothing, so
                ' the parameter never carries Nothing.
                da1.SelectCommand.Parameters.AddWithValue("?", If(TEMELJNICA, ""))
                da1.Fill(ds1, SQLupit1)
                konekcija1.Close()

                ' The filtered rows feed repNalogBlagajniDaIsplati; the header then gets the
                ' company name, PJ_NAZIV and the JIB line.
                Dok = New repNalogBlagajniDaIsplati
                Dok.SetDataSource(ds1.Tables(0))
                Dok.Refresh()

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
                pTextObject.Text = FIRMA_NAZIV

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text24")
                pTextObject.Text = PJ_NAZIV

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
                pTextObject.Text = "JIB: " & FIRMA_JIB
                ' Here ReportSource is assigned before Viewer.Refresh, so the refresh acts on the
                ' newly attached report.
                Viewer.ReportSource = Dok
                Viewer.Refresh()
                ' NALOGB is reset so a later load cannot re-enter a cash-order branch through the
                ' NALOGB test. AKTIVAN_DOKUMENT is left unchanged here.
                NALOGB = 0
            ElseIf AKTIVAN_DOKUMENT = "BLAGAJNA_STAVKA_NAPLATA" Or NALOGB = 1 Then
                'AKO JE ''NALOG ZA NAPLATU''
                Dim ds1 As New DataSet
                Dim StringKonekcija1 As String
                StringKonekcija1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb"
                Dim konekcija1 As New OleDb.OleDbConnection(StringKonekcija1)
                Dim SQLupit1 As String
                konekcija1.Open()
                ' Mirrors the branch above, but filters on tem1 instead of tem2. It is reached by
                ' BLAGAJNA_STAVKA_NAPLATA or by NALOGB = 1.
                SQLupit1 = "select * from dnevnikblagajne where tem1 = ?"
                Dim da1 As New OleDb.OleDbDataAdapter(SQLupit1, konekcija1)
                da1.SelectCommand.Parameters.AddWithValue("?", If(TEMELJNICA, ""))
                da1.Fill(ds1, SQLupit1)
                konekcija1.Close()

                ' The matching rows are bound to repNalogBlagajnidDaNaplati with the same three
                ' header fields as the payout order.
                Dok = New repNalogBlagajnidDaNaplati
                Dok.SetDataSource(ds1.Tables(0))
                Dok.Refresh()

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
                pTextObject.Text = FIRMA_NAZIV

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text24")
                pTextObject.Text = PJ_NAZIV

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
                pTextObject.Text = "JIB: " & FIRMA_JIB
                Viewer.ReportSource = Dok
                Viewer.Refresh()
                ' Cleared for the same reason as in the payout branch.
                NALOGB = 0
            ElseIf AKTIVAN_DOKUMENT = "BLAGAJNA" Then
                ' No DataSet is used here. After ApplyLogOnInfo, repDnevnikBlagajna reads its
                ' first table straight from the temporary .mdb at putanja, so it prints whatever
                ' that table holds. Only table index 0 is redirected.
                Dok = New repDnevnikBlagajna
                ImeTabeleLog.ConnectionInfo = connInfo
                Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text30")
                ' "dd.MM.yyyy" pads day and month, e.g. day 5 of month 3 becomes "05.03." followed
                ' by the four-digit year, then " god.".
                pTextObject.Text = Format(frmDnevnikBlagajne.DateTimePicker1.Value, "dd.MM.yyyy") & " god."

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text31")
                ' Copies whatever text the tool strip label on frmDnevnikBlagajne shows at this
                ' moment.
                pTextObject.Text = frmDnevnikBlagajne.ToolStripLabel2.Text

                pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text8")
                pTextObject.Text = FIRMA_NAZIV

                pTextObject = Dok.ReportDefinition.Sections(4).ReportObjects("Text21")
                ' Footer values in Sections(4) use the format "0.00 " plus "KM". For example,
                ' 1234.5 becomes "1234.50 KM", with no thousands separator and the culture's
                ' decimal separator.
                pTextObject.Text = Format(DonosPara1, "0.00 ") & "KM"

                pTextObject = Dok.ReportDefinition.Sections(4).ReportObjects("Text13")
                pTextObject.Text = Format(PrometBlagajne, "0.00 ") & "KM"

                pTextObject = Dok.ReportDefinition.Sections(4).ReportObjects("Text27")
                ' SaldoBlagajne is assigned as it stands, without the number format used by the
                ' two footer lines above.
                pTextObject.Text = SaldoBlagajne
                ' Refresh comes after all the text objects are written and before the report is
                ' attached to the viewer.
                Dok.Refresh()
                Viewer.ReportSource = Dok
                Viewer.Refresh()
            ElseIf AKTIVAN_DOKUMENT = "IZVODI" Then
            ' IOSA4 = 1 selects repIzvodi2, and any other value selects repIzvodi. Both are then
            ' bound to the temporary .mdb in the same way, with no header text.
            If IOSA4 = 1 Then
                'AKO JE OSA4VELIKI
                Dok = New repIzvodi2
            Else
                Dok = New repIzvodi
            End If

            ImeTabeleLog.ConnectionInfo = connInfo
            Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)
            Dok.Refresh()
            Viewer.ReportSource = Dok
            Viewer.Refresh()
        ElseIf AKTIVAN_DOKUMENT = "SALDA_PART" Then
            ' The balances report reads its first table from the temporary .mdb, then fills
            ' company and unit header fields.
            Dok = New repSalda
            ImeTabeleLog.ConnectionInfo = connInfo
            Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)
            Dok.Refresh()

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text24")
            If PJ_NAZIV = "" Then
                pTextObject.Text = ""
            Else
                pTextObject.Text = PJ_NAZIV
            End If
            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
            ' POTRAZIVANJA = 1 gives the receivables caption, and any other value gives the debts
            ' caption. For example, KARTICA_DO "D", TextBox1 "2000" and TextBox2 "2999" give "...
            ' SA DANOM D KONTO: 2000 - 2999".
            If POTRAZIVANJA = 1 Then
                pTextObject.Text = "POTRAŽIVANJA SA DANOM " & KARTICA_DO & " KONTO: " & frmSaldaPart.TextBox1.Text & " - " & frmSaldaPart.TextBox2.Text
            Else
                pTextObject.Text = "DUGOVANJA SA DANOM " & KARTICA_DO & " KONTO: " & frmSaldaPart.TextBox1.Text & " - " & frmSaldaPart.TextBox2.Text
            End If
            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
            ' The JIB line prefers PJ_JIB when it is non-empty and otherwise falls back to
            ' FIRMA_JIB. BILANS, PERIODICNIBLAGAJNA, KARTICE, DNEVNIK and KNJIZENJE repeat this
            ' rule.
            If PJ_JIB <> "" Then
                pTextObject.Text = "JIB: " & PJ_JIB
            Else
                pTextObject.Text = "JIB: " & FIRMA_JIB
            End If
            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text16")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            pTextObject.Text = FIRMA_MJESTO

            Viewer.ReportSource = Dok
            Viewer.Refresh()

        ElseIf AKTIVAN_DOKUMENT = "POVRATIREKAP" Then
            Dim ds1 As New DataSet
            Dim StringKonekcija1 As String
            ' Unlike the other DataSet branches, this one opens knjizenja.mdb inside the
            ' FIRMA_PATH\POSLOVNA_GODINA folder, not the temporary file.
            StringKonekcija1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"
            Dim konekcija1 As New OleDb.OleDbConnection(StringKonekcija1)
            Dim SQLupit1 As String
            konekcija1.Open()
            ' The whole query text comes from the shared SQLPOVRATIVD, so its columns and filter
            ' are whatever was stored there before the form opened.
            SQLupit1 = SQLPOVRATIVD
            Dim da1 As New OleDb.OleDbDataAdapter(SQLupit1, konekcija1)
            da1.Fill(ds1, SQLupit1)
            konekcija1.Close()

            Dok = New repPovratiREKAP
            Dok.SetDataSource(ds1.Tables(0))
            Dok.Refresh()

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
            ' The month shown is the current text of frmPovratPDV.ComboPorPer.
            pTextObject.Text = "PREGLED IZDATIH ZAHTJEVA ZA POVRATA PDV-a STRANIM DRŽAVLJANIMA ZA MJESEC: " & frmPovratPDV.ComboPorPer.Text

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
            pTextObject.Text = "JIB: " & FIRMA_JIB

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text16")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            pTextObject.Text = FIRMA_MJESTO

            Viewer.Refresh()

            Viewer.ReportSource = Dok
            ' Cleared so the recap is not built again on the next load.
            AKTIVAN_DOKUMENT = ""
        ElseIf AKTIVAN_DOKUMENT = "POVRATIISP" Then

            ' Unlike the recap, this report is bound directly to the temporary .mdb, and
            ' AKTIVAN_DOKUMENT is not cleared afterwards.
            Dok = New repPovratiISP
            ImeTabeleLog.ConnectionInfo = connInfo
            Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)
            Dok.Refresh()

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
            pTextObject.Text = "PREGLED ISPLAĆENIH POVRATA PDV-a STRANIM DRŽAVLJANIMA ZA MJESEC:" & frmPovratPDV.ComboPorPer.Text

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
            pTextObject.Text = "JIB: " & FIRMA_JIB

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text16")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            pTextObject.Text = FIRMA_MJESTO

            Viewer.ReportSource = Dok
            Viewer.Refresh()
        ElseIf AKTIVAN_DOKUMENT = "BILANS" Then
            ' repBilans reads from the temporary .mdb, and its header uses the same company, unit,
            ' JIB, address and place fields as the balances report.
            Dok = New repBilans
            ImeTabeleLog.ConnectionInfo = connInfo
            Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)
            Dok.Refresh()

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text24")
            If PJ_NAZIV = "" Then
                pTextObject.Text = ""
            Else
                pTextObject.Text = PJ_NAZIV
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
            If PJ_JIB <> "" Then
                pTextObject.Text = "JIB: " & PJ_JIB
            Else
                pTextObject.Text = "JIB: " & FIRMA_JIB
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text12")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            pTextObject.Text = FIRMA_MJESTO
            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
            ' For example, BILANS_ODD "A" and BILANS_DOO "B" give "BRUTO BILANS ZA PEROD OD: A
            ' DO:B", with no space after "DO:".
            pTextObject.Text = "BRUTO BILANS ZA PEROD OD: " & BILANS_ODD & " DO:" & BILANS_DOO
            Viewer.ReportSource = Dok
            Viewer.Refresh()
        ElseIf AKTIVAN_DOKUMENT = "PERIODICNIBLAGAJNA" Then
            ' Uses the same header fields and period range as BILANS, plus a balance line in the
            ' footer section.
            Dok = New repPeriodicniBlagajna
            ImeTabeleLog.ConnectionInfo = connInfo
            Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)
            Dok.Refresh()

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text23")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text24")
            If PJ_NAZIV = "" Then
                pTextObject.Text = ""
            Else
                pTextObject.Text = PJ_NAZIV
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text25")
            If PJ_JIB <> "" Then
                pTextObject.Text = "JIB: " & PJ_JIB
            Else
                pTextObject.Text = "JIB: " & FIRMA_JIB
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text12")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            pTextObject.Text = FIRMA_MJESTO

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
            pTextObject.Text = "IZVJEŠTAJ BLAGAJNE ZA PEROD OD: " & BILANS_ODD & " DO:" & BILANS_DOO

            pTextObject = Dok.ReportDefinition.Sections(4).ReportObjects("Text5")
            ' Saldo_Blagajne is a separate shared value from the SaldoBlagajne used by the
            ' BLAGAJNA branch, and it is assigned without formatting.
            pTextObject.Text = Saldo_Blagajne

            Viewer.ReportSource = Dok
            Viewer.Refresh()

        ElseIf AKTIVAN_DOKUMENT = "KARTICE" Then
            ' KARTICE_DOB = 1 selects repKarticedob, and any other value selects repKartice. Every
            ' text object name written below must exist in whichever class is chosen.
            If KARTICE_DOB = 1 Then
                Dok = New repKarticedob
            Else
                Dok = New repKartice
            End If

            ImeTabeleLog.ConnectionInfo = connInfo
            Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)
            Dok.Refresh()

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text8")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text9")
            If PJ_NAZIV <> "" Then
                pTextObject.Text = PJ_NAZIV
            Else
                pTextObject.Text = ""
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text6")
            pTextObject.Text = KARTICA_KONTO & " - " & KARTICA_KONTO_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text17")
            ' The partner line is written only when KARTICA_PARTNER differs from " - ". Otherwise
            ' Text17 keeps the text designed into the report.
            If (KARTICA_PARTNER <> " - ") Then
                pTextObject.Text = "Partner: " & KARTICA_PARTNER
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text2")
            ' Period bounds are inserted as KARTICA_OD and KARTICA_DO stand, e.g. "Period od A do
            ' B".
            pTextObject.Text = "Period od " & KARTICA_OD & " do " & KARTICA_DO

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text10")
            If PJ_JIB <> "" Then
                pTextObject.Text = "JIB: " & PJ_JIB
            Else
                pTextObject.Text = "JIB: " & FIRMA_JIB
            End If
            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text15")
            ' ANALITIKA = 1 titles the card as analytic, and any other value titles it as
            ' synthetic. Only the caption changes, not the data.
            If ANALITIKA = 1 Then
                pTextObject.Text = "ANALITIČKA KARTICA KONTA"
            Else
                pTextObject.Text = "SINTETIČKA KARTICA KONTA"
            End If

            pTextObject = Dok.ReportDefinition.Sections(4).ReportObjects("Text16")
            ' KarticeEUR = 1 switches the footer total label (Sections(4)) and three column
            ' headers (Sections(2)) to their EUR variants. The printed values still come from the
            ' table.
            If KarticeEUR = 1 Then
                pTextObject.Text = "UKUPNO EUR"
            Else
                pTextObject.Text = "UKUPNO"
            End If

            pTextObject = Dok.ReportDefinition.Sections(2).ReportObjects("Text19")
            If KarticeEUR = 1 Then
                pTextObject.Text = "DUGUJE EUR"
            Else
                pTextObject.Text = "DUGUJE"
            End If

            pTextObject = Dok.ReportDefinition.Sections(2).ReportObjects("Text21")
            If KarticeEUR = 1 Then
                pTextObject.Text = "POTRAŽUJE EUR"
            Else
                pTextObject.Text = "POTRAŽUJE"
            End If

            pTextObject = Dok.ReportDefinition.Sections(2).ReportObjects("Text4")
            If KarticeEUR = 1 Then
                pTextObject.Text = "SALDO EUR"
            Else
                pTextObject.Text = "SALDO"
            End If


            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text12")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            pTextObject.Text = FIRMA_MJESTO

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text18")
            ' "#,0.00" groups thousands and keeps two decimals, e.g. 1234567.8 becomes
            ' "1,234,567.80", using the culture's separators.
            pTextObject.Text = Format(KARTICA_SUM, "#,0.00")

            Viewer.ReportSource = Dok
            Viewer.Refresh()

        ElseIf AKTIVAN_DOKUMENT = "DNEVNIK" Then
            ' The journal is bound to the temporary .mdb and receives only the shared company and
            ' unit header fields.
            Dok = New repDnevnik
            ImeTabeleLog.ConnectionInfo = connInfo
            Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)
            Dok.Refresh()

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text8")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text9")
            If PJ_NAZIV <> "" Then
                pTextObject.Text = PJ_NAZIV
            Else
                pTextObject.Text = ""
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text10")
            If PJ_JIB <> "" Then
                pTextObject.Text = "JIB: " & PJ_JIB
            Else
                pTextObject.Text = "JIB: " & FIRMA_JIB
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text12")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            pTextObject.Text = FIRMA_MJESTO

            Viewer.ReportSource = Dok
            Viewer.Refresh()

        ElseIf AKTIVAN_DOKUMENT = "KNJIZENJE" Then
            Dok = New repNalog
            ' Assigns the same path already set at the start of Load, so the connection target
            ' does not change.
            connInfo.ServerName = putanja

            ImeTabeleLog.ConnectionInfo = connInfo
            Dok.Database.Tables(0).ApplyLogOnInfo(ImeTabeleLog)
            Dok.Refresh()

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text8")
            pTextObject.Text = FIRMA_NAZIV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text9")
            If PJ_NAZIV <> "" Then
                pTextObject.Text = PJ_NAZIV
            Else
                pTextObject.Text = ""
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text10")
            If PJ_JIB <> "" Then
                pTextObject.Text = "JIB: " & PJ_JIB
            Else
                pTextObject.Text = "JIB: " & FIRMA_JIB
            End If

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text11")
            pTextObject.Text = "PDV: " & FIRMA_PDV

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text12")
            pTextObject.Text = FIRMA_ADRESA

            pTextObject = Dok.ReportDefinition.Sections(1).ReportObjects("Text13")
            pTextObject.Text = FIRMA_MJESTO

            Viewer.ReportSource = Dok
            Viewer.Refresh()

        ElseIf AKTIVAN_DOKUMENT = "" Then


        End If

    End Sub

    Private Sub frmStampanje_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Pins Viewer to the form's top-left corner and sizes it to the form's outer Width and
        ' Height, which include the border and caption.
        Viewer.Left = 0
        Viewer.Top = 0
        Viewer.Width = Me.Width - Viewer.Left
        Viewer.Height = Me.Height - Viewer.Top
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs)

    End Sub

    Private Sub Viewer_Resize(sender As Object, e As EventArgs) Handles Viewer.Resize

    End Sub

    Private Sub Viewer_Load(sender As Object, e As EventArgs) Handles Viewer.Load

    End Sub
End Class
