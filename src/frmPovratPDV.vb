''' <summary>
''' Shows, for a chosen tax period, two grids of VAT refunds: refund records from the povratipdv
''' table, and cash-journal payouts of document type 104 enriched with partner data. The period
''' combo lists the previous month, the whole business year and its twelve months in MM-YY form. Any
''' change of selection reloads both grids, and column widths are saved to an INI file on closing
''' and restored after each load. The print button passes either a query string or a freshly filled
''' temporary table to the print form through shared globals.
''' </summary>
Public Class frmPovratPDV
    Private Sub frmPovratPDV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadPeriodPDV()

    End Sub
    ''' <summary>
    ''' Builds the combo items: index 0 is the month before the current one, index 1 is the whole
    ''' business year, and then come MM-YY items for months 01 to 12.
    ''' </summary>
    Private Sub LoadPeriodPDV()
        Dim GODINAPOREZIPERIOD As String
        ' In January the previous period is December of the year before the business year. A
        ' business year ending in "16" gives "12-15", because Str adds a leading space that the
        ' trims remove. In other months it is the previous month with the business year's suffix:
        ' in May this is "04-16".
        If Format(Date.Now, "MM") = "01" Then
            GODINAPOREZIPERIOD = "12-" & LTrim(RTrim(Str(Val(Strings.Right(POSLOVNA_GODINA, 2)) - 1)))
        Else
            GODINAPOREZIPERIOD = Format((Val(Format(Date.Now, "MM")) - 1), "00") & "-" & Strings.Right(POSLOVNA_GODINA, 2)
        End If
        ComboPorPer.Items.Add(GODINAPOREZIPERIOD)
        ComboPorPer.Items.Add(POSLOVNA_GODINA)
        For i = 1 To 12
            ComboPorPer.Items.Add(Format(i, "00") & "-" & Strings.Right(POSLOVNA_GODINA, 2))
        Next
        ' Setting the index raises SelectedIndexChanged, which performs the first load of both
        ' grids.
        ComboPorPer.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Reloads grid 1 from the refund table for the selected period and appends a totals row. The
    ''' grid's columns must already exist, because rows are added positionally as eleven values.
    ''' </summary>
    Public Sub Datagrid1REFRESH()

        ' The grid stays hidden while it fills and is shown again at the end, after the widths are
        ' applied.
        DataGridView1.Visible = False
        DataGridView1.Rows.Clear()
        ProgressBar1.Visible = True
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = dbe.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim rs As DAO.Recordset
        ' Choosing the whole year reads every row. Otherwise, characters 4–5 of the datum text and
        ' its last two characters are joined as MM-YY and compared with the combo text.
        If ComboPorPer.Text = POSLOVNA_GODINA Then
            rs = db.OpenRecordset("SELECT * FROM povratipdv ORDER BY id")
        Else
            rs = db.OpenRecordset("SELECT * FROM povratipdv where mid(datum,4,2) & '-' & right(datum,2) = '" & ComboPorPer.Text & "'  ORDER BY id")
        End If
        If rs.RecordCount > 0 Then

            While rs.EOF = False
                ' DoEvents lets the form repaint and the progress bar advance during a long read.
                Application.DoEvents()
                ' The three amount fields are formatted to two decimals before insertion, so those
                ' cells hold strings.
                DataGridView1.Rows.Add(rs.Fields(0).Value, rs.Fields(1).Value, rs.Fields(2).Value, rs.Fields(3).Value, rs.Fields(4).Value, rs.Fields(5).Value, rs.Fields(6).Value, rs.Fields(7).Value, Format(rs.Fields(8).Value, "0.00"), Format(rs.Fields(9).Value, "0.00"), Format(rs.Fields(10).Value, "0.00"))
                ProgressBar1.Value = rs.PercentPosition
                rs.MoveNext()
            End While

        End If
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "Datum"
        DataGridView1.Columns(2).HeaderText = "Kupac"
        DataGridView1.Columns(3).HeaderText = "Broj putne isprave"
        DataGridView1.Columns(4).HeaderText = "Odredišna zemlja"
        DataGridView1.Columns(5).HeaderText = "Adresa"
        DataGridView1.Columns(6).HeaderText = "Broj tekućeg računa"
        DataGridView1.Columns(7).HeaderText = "Broj fakture"
        DataGridView1.Columns(8).HeaderText = "Iznos bez PDV"
        DataGridView1.Columns(9).HeaderText = "Iznos PDV"
        DataGridView1.Columns(10).HeaderText = "Iznos sa PDV"

        DataGridView1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(8).DefaultCellStyle.Format = "0.00"
        DataGridView1.Columns(9).DefaultCellStyle.Format = "0.00"
        DataGridView1.Columns(10).DefaultCellStyle.Format = "0.00"

        DataGridView1.Columns(10).DefaultCellStyle.BackColor = Color.PaleGreen
        DataGridView1.Columns(9).DefaultCellStyle.BackColor = Color.Bisque
        DataGridView1.Columns(8).DefaultCellStyle.BackColor = Color.LightBlue
        Dim rsUPDV As DAO.Recordset
        ' The totals row is added in every case. The sums come from a second query with the same
        ' filter, and a null sum or an empty period shows 0.00.
        If rs.RecordCount > 0 Then

            If ComboPorPer.Text = POSLOVNA_GODINA Then
                rsUPDV = db.OpenRecordset("SELECT sum(iznosbezpdv),sum(iznospdv),sum(iznossapdv)    FROM povratipdv ")
            Else
                rsUPDV = db.OpenRecordset("SELECT sum(iznosbezpdv),sum(iznospdv),sum(iznossapdv)    FROM povratipdv where mid(datum,4,2) & '-' & right(datum,2) = '" & ComboPorPer.Text & "'")
            End If
            If Not IsDBNull(rsUPDV.Fields(0).Value) Then
                ' The label goes in the Kupac column so that it reads as a caption next to the
                ' amount totals.
                DataGridView1.Rows.Add("", "", "U K U P N O", "", "", "", "", "", Format(rsUPDV.Fields(0).Value, "0.00"), Format(rsUPDV.Fields(1).Value, "0.00"), Format(rsUPDV.Fields(2).Value, "0.00"))
            Else
                DataGridView1.Rows.Add("", "", "U K U P N O", "", "", "", "", "", Format(0, "0.00"), Format(0, "0.00"), Format(0, "0.00"))
            End If
        Else
            DataGridView1.Rows.Add("", "", "U K U P N O", "", "", "", "", "", Format(0, "0.00"), Format(0, "0.00"), Format(0, "0.00"))
        End If
        db.Close()
        ' Widths are applied after the rows and headers are in place, so saved widths override any
        ' sizing done while filling.
        SirineKolonaDG1()
        DataGridView1.Visible = True
        ProgressBar1.Visible = False

    End Sub
    ''' <summary>
    ''' Reloads grid 2 with cash-journal payouts (tipdok '104') for the selected period, numbered
    ''' from 1 in order of date, then id. Passport, country and address come from the partner
    ''' database.
    ''' </summary>
    Public Sub Datagrid2REFRESH()

        DataGridView2.Visible = False
        DataGridView2.Rows.Clear()
        Dim pdv, drzava, adresa As String
        Dim rb As Integer

        rb = 1
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = dbe.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        Dim rs As DAO.Recordset
        If ComboPorPer.Text = POSLOVNA_GODINA Then
            rs = db.OpenRecordset("SELECT * FROM dnevnikblagajne where tipdok = '104'  ORDER BY cdate(datum), id")
        Else
            rs = db.OpenRecordset("SELECT * FROM dnevnikblagajne where mid(datum,4,2) & '-' & right(datum,2) = '" & ComboPorPer.Text & "' and tipdok = '104'  ORDER BY cdate(datum), id")
        End If
        Dim db1 As DAO.Database
        Dim rs1 As DAO.Recordset
        ProgressBar1.Visible = True
        Dim ss As String
        While rs.EOF = False
            Application.DoEvents()
            ' Field 12 holds the partner code used for the lookup. Field 13 is shown as the buyer,
            ' field 2 as the date, and field 8 as the paid amount.
            ss = rs.Fields(12).Value
            ' The partner database is opened and closed once for each journal row.
            db1 = dbe.OpenDatabase(PARTNERI_A)
            If ss <> "" Then
                ' Single quotes in the code are doubled so the literal in the SQL string stays
                ' intact. When the code is empty or has no partner match, the three partner
                ' columns are left blank.
                rs1 = db1.OpenRecordset("select * from partneri where sifra = '" & Replace(ss, "'", "''") & "'")
                If rs1.RecordCount > 0 Then
                    pdv = rs1.Fields("pdv").Value
                    drzava = rs1.Fields("drzava").Value
                    ' The address is the partner's street followed by a comma and the place.
                    adresa = rs1.Fields("adresa").Value & ", " & rs1.Fields("mjesto").Value
                Else
                    pdv = ""
                    drzava = ""
                    adresa = ""
                End If
            Else
                pdv = ""
                drzava = ""
                adresa = ""
            End If
            DataGridView2.Rows.Add(rb, rs.Fields(2).Value, rs.Fields(13).Value, pdv, drzava, adresa, "", "", "", Format(rs.Fields(8).Value, "0.00"), "")
            db1.Close()
            ProgressBar1.Value = rs.PercentPosition
            rs.MoveNext()
            rb = rb + 1
        End While
        ' Columns 6, 7, 8 and 10 keep the same layout as grid 1 but receive no data here, so they
        ' are hidden.
        DataGridView2.Columns(6).Visible = False
        DataGridView2.Columns(7).Visible = False
        DataGridView2.Columns(8).Visible = False
        DataGridView2.Columns(10).Visible = False
        DataGridView2.Columns(0).HeaderText = "Redni broj"
        DataGridView2.Columns(1).HeaderText = "Datum"
        DataGridView2.Columns(2).HeaderText = "Kupac"
        DataGridView2.Columns(3).HeaderText = "Broj putne isprave"
        DataGridView2.Columns(4).HeaderText = "Odredišna zemlja"
        DataGridView2.Columns(5).HeaderText = "Adresa"
        DataGridView2.Columns(6).HeaderText = "Broj tekućeg računa"
        DataGridView2.Columns(7).HeaderText = "Broj fakture"
        DataGridView2.Columns(8).HeaderText = "Iznos bez PDV"
        DataGridView2.Columns(9).HeaderText = "ISPLAĆENI IZNOS"
        DataGridView2.Columns(10).HeaderText = "Iznos sa PDV"
        DataGridView2.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView2.Columns(8).DefaultCellStyle.Format = "0.00"
        DataGridView2.Columns(9).DefaultCellStyle.Format = "0.00"
        DataGridView2.Columns(10).DefaultCellStyle.Format = "0.00"

        DataGridView2.Columns(10).DefaultCellStyle.BackColor = Color.PaleGreen
        DataGridView2.Columns(9).DefaultCellStyle.BackColor = Color.Bisque
        DataGridView2.Columns(8).DefaultCellStyle.BackColor = Color.LightBlue
        Dim rsUDPV As DAO.Recordset
        ' After the loop has walked the whole recordset, RecordCount reflects all rows. The totals
        ' row then shows the sum of izlaz under the same filter, or 0.00 when the period has no
        ' payouts.
        If rs.RecordCount > 0 Then
            If ComboPorPer.Text = POSLOVNA_GODINA Then
                rsUDPV = db.OpenRecordset("SELECT sum(izlaz)   FROM dnevnikblagajne where tipdok = '104'")
            Else
                rsUDPV = db.OpenRecordset("SELECT sum(izlaz)   FROM dnevnikblagajne where mid(datum,4,2) & '-' & right(datum,2) = '" & ComboPorPer.Text & "' and tipdok = '104'")
            End If
            DataGridView2.Rows.Add("", "", "U K U P N O", "", "", "", "", "", "", Format(rsUDPV.Fields(0).Value, "0.00"), "")
        Else
            DataGridView2.Rows.Add("", "", "U K U P N O", "", "", "", "", "", "", Format(0, "0.00"), "")
        End If
        db.Close()
        ProgressBar1.Visible = False
        SirineKolonaDG2()
        DataGridView2.Visible = True

    End Sub

    ''' <summary>
    ''' Restores grid 1 column widths from its INI section. Each key is Str(i), which has a leading
    ''' space, for example " 3", matching the keys the closing handler writes. A missing or zero
    ''' value leaves the width unchanged.
    ''' </summary>
    Private Sub SirineKolonaDG1()
        Dim i As Integer
        Dim iniSection As String = "POVRATDATAGRID1"
        Dim ss As IniFile = New IniFile(appPath & "\quaviria.ini")
        For i = 0 To DataGridView1.Columns.Count - 1
            If Val(ss.GetINISetting(iniSection, Str(i))) <> 0 Then
                DataGridView1.Columns(i).Width = Val(ss.GetINISetting(iniSection, Str(i)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same width restore as for grid 1, using grid 2's own section.
    ''' </summary>
    Private Sub SirineKolonaDG2()
        Dim i As Integer
        Dim iniSection As String = "POVRATDATAGRID2"
        Dim ss As IniFile = New IniFile(appPath & "\quaviria.ini")
        For i = 0 To DataGridView2.Columns.Count - 1
            If Val(ss.GetINISetting(iniSection, Str(i))) <> 0 Then
                DataGridView2.Columns(i).Width = Val(ss.GetINISetting(iniSection, Str(i)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves the current width of every column under the same Str(i) keys that the restore methods
    ''' read. For grid 1 the loop starts at 1, so no width is stored for the hidden id column.
    ''' </summary>
    Private Sub frmPovratPDV_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim iniSection, iniEntry As String
        Dim i As Integer
        Dim ss As IniFile = New IniFile(appPath & "\quaviria.ini")
        iniSection = "POVRATDATAGRID1"
        For i = 1 To DataGridView1.Columns.Count - 1
            iniEntry = Str(i)
            ss.PutINISetting(iniSection, iniEntry, DataGridView1.Columns(i).Width)
        Next
        iniSection = "POVRATDATAGRID2"
        For i = 0 To DataGridView2.Columns.Count - 1
            iniEntry = Str(i)
            ss.PutINISetting(iniSection, iniEntry, DataGridView2.Columns(i).Width)
        Next

    End Sub

    ''' <summary>
    ''' Shows the wait cursor around the reload of both grids, so any period change refreshes both
    ''' tabs together.
    ''' </summary>
    Private Sub ComboPorPer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboPorPer.SelectedIndexChanged

        Me.Cursor = Cursors.WaitCursor
        Datagrid1REFRESH()
        Datagrid2REFRESH()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The active tab decides the report. On the first tab, the print form receives a query over
    ''' the refund table. On the second, a temporary table is rebuilt from the cash journal and the
    ''' print form reads it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Cursor = Cursors.WaitCursor


        If TabControl1.SelectedIndex = 0 Then
            If ComboPorPer.Text = POSLOVNA_GODINA Then
                ' The query sits in a shared global and is ordered by date, then invoice number.
                ' The period filter matches the one used for grid 1.
                SQLPOVRATIVD = "select * from povratipdv order by cdate(datum), brojfakture "
            Else
                SQLPOVRATIVD = "select * from povratipdv where mid(datum,4,2) & '-' & right(datum,2) = '" & ComboPorPer.Text & "'  order by cdate(datum), brojfakture "
            End If
            AKTIVAN_DOKUMENT = "POVRATIREKAP"
            PRIKAZ_PDF = 0
            ' The print form's default instance is closed first, so the Show that follows opens a
            ' new instance that reads the global settings just set.
            frmStampanje.Close()
            frmStampanje.WindowState = FormWindowState.Maximized
            frmStampanje.Show(frmMain)
            Me.Cursor = Cursors.Default

        Else
            AKTIVAN_DOKUMENT = "POVRATIISP"
            Dim rb As Integer
            rb = 1
            Dim dbe As New DAO.DBEngine
            ' The temporary database lives under the application path and is named by firm code
            ' and business year. Its povratipdvisplate table is emptied before each rebuild, so it
            ' holds only the selected period.
            Dim db As DAO.Database = dbe.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
            db.Execute("delete * from povratipdvisplate")
            Dim rs As DAO.Recordset = db.OpenRecordset("povratipdvisplate")
            Dim db1 As DAO.Database
            Dim rs1 As DAO.Recordset
            db1 = dbe.OpenDatabase(PARTNERI_A)
            Dim db2 As DAO.Database
            db2 = dbe.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
            Dim rs2 As DAO.Recordset
            Dim pdv, drzava, adresa As String
            If ComboPorPer.Text = POSLOVNA_GODINA Then
                rs2 = db2.OpenRecordset("SELECT * FROM dnevnikblagajne where  tipdok = '104'  ORDER BY cdate(datum), id")
            Else
                rs2 = db2.OpenRecordset("SELECT * FROM dnevnikblagajne where mid(datum,4,2) & '-' & right(datum,2) = '" & ComboPorPer.Text & "' and tipdok = '104'  ORDER BY cdate(datum), id")
            End If
            ' Each payout becomes one row with serial number, date, buyer, partner passport (the
            ' partner's pdv field), country, address and amount. The lookup is the same as in grid
            ' 2, except that the partner database stays open for the whole loop.
            If rs2.RecordCount > 0 Then
                ProgressBar1.Visible = True
                While rs2.EOF = False

                    Application.DoEvents()
                    If rs2.Fields(12).Value <> "" Then
                        rs1 = db1.OpenRecordset("select * from partneri where sifra = '" & Replace(rs2.Fields(12).Value, "'", "''") & "'")
                        If rs1.RecordCount > 0 Then
                            pdv = rs1.Fields("pdv").Value
                            drzava = rs1.Fields("drzava").Value
                            adresa = rs1.Fields("adresa").Value & ", " & rs1.Fields("mjesto").Value
                        Else
                            pdv = ""
                            drzava = ""
                            adresa = ""
                        End If
                        rs1.Close()
                    Else
                        pdv = ""

                        drzava = ""
                        adresa = ""
                    End If
                    With rs
                        .AddNew()
                        .Fields("rbr").Value = rb
                        .Fields("datum").Value = rs2.Fields(2).Value
                        .Fields("kupac").Value = rs2.Fields(13).Value
                        .Fields("isprava").Value = pdv
                        .Fields("drzava").Value = drzava
                        .Fields("adresa").Value = adresa
                        .Fields("iznos").Value = rs2.Fields(8).Value
                        .Update()
                    End With
                    ProgressBar1.Value = rs2.PercentPosition
                    rs2.MoveNext()
                    rb = rb + 1
                End While
            End If


            ' All recordsets and databases are closed before the print form opens, so the newly
            ' added rows are saved when it reads the table.
            db2.Close()
            db1.Close()
            rs.Close()
            db.Close()
            PRIKAZ_PDF = 0
            frmStampanje.Close()
            ProgressBar1.Visible = False
            frmStampanje.WindowState = FormWindowState.Maximized
            frmStampanje.Show(frmMain)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
