' Holds the lookups and event handlers for a form with two grids: DataGridView1 for KUF and
' DataGridView2 for KIF. Each lookup function builds its own DAO engine and opens either the
' yearly knjizenja.mdb or the main database. It runs one query, filtered where relevant by the
' period chosen in ComboBox1, the document number and the partner, and closes the database before
' returning. Grid edits are written straight back to the dnevnik table, using the row id held in
' column 0, and then SUMKUF or SUMKIF is called. The tab handler sets the shared DOKUMENT value,
' which the context menu reads to pick the grid and column to open. Column widths are saved to the
' ini file on closing, and the labels above each grid are realigned whenever a column width
' changes.
Imports System
Imports System.IO
Imports System.Math
Imports System.Data.OleDb
Imports System.IO.Compression
Imports DAO

Partial Public Class frmKUFKIF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cell last seen under the mouse in DataGridView1, so CellMouseMove only resets the tooltip
    ''' when the pointer enters a different cell. Both start at 0, so a first move into cell (0,0)
    ''' sets no tooltip.
    ''' </summary>
    Dim cellColumnIndex As Integer
    Dim cellRowIndex As Integer

    ''' <summary>
    ''' These are declared WithEvents so the Handles clauses below, such as
    ''' TabControl2.SelectedIndexChanged, can bind to them.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Concatenating with an empty string turns the value into text, so Nothing becomes an empty
    ''' string. Each single quote is then doubled so the value fits inside a quoted SQL literal, for
    ''' example a'b becomes a''b.
    ''' </summary>
    Private Function SqlTekst(ByVal Vrijednost As Object) As String
        SqlTekst = Replace(Vrijednost & "", "'", "''")
    End Function

    ''' <summary>
    ''' Sums osnovicapdv over journal rows whose account starts with 47, for the period in
    ''' ComboBox1, this document number and this partner code. It returns 0 when nothing matches.
    ''' </summary>
    Function IznosFakture(ByVal Partner As String, ByVal Brojdok As String) As Decimal
        'ja budem tražio iznos koji je zadužen; Svi troškovi sa svom pdv-om su na duguje, pa ću pronactit u dnevniku gdje se nalazi
        'konto 47, PDV pravi, stvarno plaćeni iznos pdv-a
        Dim Rst As DAO.Recordset
        Dim dbFix As DAO.Database
        Dim dbeFIX As New DAO.DBEngine
        IznosFakture = 0

        ' Each business year has its own folder under FIRMA_PATH, so the result depends on the
        ' current POSLOVNA_GODINA.
        dbFix = dbeFIX.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")

        Rst = dbFix.OpenRecordset("select sum(osnovicapdv) from dnevnik where left(konto,2) = '47' and " &
                                  " epdvporeski = '" & SqlTekst(ComboBox1.Text) & "' " &
                                  " and Brojdok = '" & SqlTekst(Brojdok) & "' and partnersifra = '" & SqlTekst(Partner) & "'")

        ' An aggregate query always returns one row, and its sum is Null when no row matches. That
        ' makes this Null check the real test for "no data", and it keeps the result at 0.
        If Not IsDBNull(Rst.Fields(0).Value) Then
            If Rst.RecordCount > 0 Then
                'stvarno plaćeni iznos pdv-a 
                IznosFakture = Format(Rst.Fields(0).Value, "0.00")
            End If
        End If

        dbFix.Close()
    End Function
    ''' <summary>
    ''' Uses the same filter as IznosFakture, but sums the potrazuje column of the account 47 rows.
    ''' </summary>
    Function IznosPdvFak(ByVal Partner As String, ByVal Brojdok As String) As Decimal
        'ja budem tražio iznos koji je zadužen; Svi troškovi sa svom pdv-om su na duguje, pa ću pronactit u dnevniku gdje se nalazi
        'konto 47, PDV pravi, stvarno plaćeni iznos pdv-a
        If Brojdok = "blagajna 2/23" Then MsgBox(Brojdok)
        Dim Rst As DAO.Recordset
        Dim dbFix As DAO.Database
        Dim dbeFIX As New DAO.DBEngine
        IznosPdvFak = 0


        dbFix = dbeFIX.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")

        Rst = dbFix.OpenRecordset("select sum(potrazuje) from dnevnik where left(konto,2) = '47' and " &
                                  " epdvporeski = '" & SqlTekst(ComboBox1.Text) & "' " &
                                  " and Brojdok = '" & SqlTekst(Brojdok) & "' and partnersifra = '" & SqlTekst(Partner) & "'")

        If Not IsDBNull(Rst.Fields(0).Value) Then
            If Rst.RecordCount > 0 Then
                'stvarno plaćeni iznos pdv-a 
                IznosPdvFak = Format(Rst.Fields(0).Value, "0.00")
            End If
        End If

        dbFix.Close()
    End Function

    ''' <summary>
    ''' Returns 1 if at least one account 47 row exists for this period, document and partner code,
    ''' and 0 otherwise. It is an Integer flag, not a Boolean.
    ''' </summary>
    Function ImaGaNaKOntu47(ByVal Partner As String, ByVal Brojdok As String) As Integer
        'ako ima zapis na knjizi 47 tu faktura u knjizenjima
        Dim Rst As DAO.Recordset
        Dim dbFix As DAO.Database
        Dim dbeFIX As New DAO.DBEngine
        ImaGaNaKOntu47 = 0


        dbFix = dbeFIX.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")

        Rst = dbFix.OpenRecordset("select * from dnevnik where left(konto,2) = '47' and " &
                                  " epdvporeski = '" & SqlTekst(ComboBox1.Text) & "' " &
                                  " and Brojdok = '" & SqlTekst(Brojdok) & "' and partnersifra = '" & SqlTekst(Partner) & "'")
        ' DAO RecordCount right after opening counts only the records accessed so far, so it can
        ' show 1 when there are more rows. That is enough for a test of whether any row exists.
        If Rst.RecordCount > 0 Then
            ImaGaNaKOntu47 = 1
        End If
        dbFix.Close()
    End Function
    ''' <summary>
    ''' Existence test on accounts starting with 2700. Unlike the account 47 lookups, Partner is
    ''' compared against the partenrjib column, so callers must pass the value that column holds
    ''' rather than the partner code.
    ''' </summary>
    Function ImaGaNaKOntuPDV(ByVal Partner As String, ByVal Brojdok As String) As Integer
        'ako ima zapis na knjizi 2700 tu je pdv
        Dim Rst As DAO.Recordset
        Dim dbFix As DAO.Database
        Dim dbeFIX As New DAO.DBEngine
        ImaGaNaKOntuPDV = 0


        dbFix = dbeFIX.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")

        Rst = dbFix.OpenRecordset("select * from dnevnik where left(konto,4) = '2700' and " &
                                  " epdvporeski = '" & SqlTekst(ComboBox1.Text) & "' " &
                                  " and Brojdok = '" & SqlTekst(Brojdok) & "' and partenrjib = '" & SqlTekst(Partner) & "'")
        If Rst.RecordCount > 0 Then
            ImaGaNaKOntuPDV = 1
        End If
        dbFix.Close()

    End Function
    ''' <summary>
    ''' Always returns "1", whatever Tabela is.
    ''' </summary>
    Function RedniBrojPDV(ByVal Tabela As String) As String
        RedniBrojPDV = "1"

    End Function
    ''' <summary>
    ''' Finds the business unit of the current company (FIRMA_JIB) by its jib in the main database
    ''' and returns its SifraPoslovneJediniceuPDV. It returns an empty string when no unit matches.
    ''' EntitetPDV and SjedistePDV run the same query and differ only in the field they return.
    ''' </summary>
    Private Function SifrapjPDV(ByVal PjSifra As String) As String
        SifrapjPDV = ""
        Dim dbeFik As New DAO.DBEngine
        Dim dbFik As DAO.Database
        Dim Rst As DAO.Recordset
        dbFik = dbeFik.OpenDatabase(PATH_GLAVNA_BAZA)
        Rst = dbFik.OpenRecordset("select * from poslovnejedinice where jibfirme = '" & SqlTekst(FIRMA_JIB) & "' and jib = '" & SqlTekst(PjSifra) & "'")
        If Rst.RecordCount > 0 Then
            SifrapjPDV = Rst.Fields("SifraPoslovneJediniceuPDV").Value
        End If
        dbFik.Close()
    End Function
    ''' <summary>
    ''' Same lookup as SifrapjPDV, but returns the entitet field, or an empty string when no unit
    ''' matches.
    ''' </summary>
    Private Function EntitetPDV(ByVal PjSifra As String) As String
        EntitetPDV = ""
        Dim dbeFik As New DAO.DBEngine
        Dim dbFik As DAO.Database
        Dim Rst As DAO.Recordset

        dbFik = dbeFik.OpenDatabase(PATH_GLAVNA_BAZA)
        Rst = dbFik.OpenRecordset("select * from poslovnejedinice where jibfirme = '" & SqlTekst(FIRMA_JIB) & "' and jib = '" & SqlTekst(PjSifra) & "'")
        If Rst.RecordCount > 0 Then
            EntitetPDV = Rst.Fields("entitet").Value
        End If
        dbFik.Close()
    End Function
    ''' <summary>
    ''' Same lookup as SifrapjPDV, but returns the Mjesto field, or an empty string when no unit
    ''' matches.
    ''' </summary>
    Private Function SjedistePDV(ByVal PjSifra As String) As String
        SjedistePDV = ""
        Dim dbeFik As New DAO.DBEngine
        Dim dbFik As DAO.Database
        Dim Rst As DAO.Recordset

        dbFik = dbeFik.OpenDatabase(PATH_GLAVNA_BAZA)
        Rst = dbFik.OpenRecordset("select * from poslovnejedinice where jibfirme = '" & SqlTekst(FIRMA_JIB) & "' and jib = '" & SqlTekst(PjSifra) & "'")
        If Rst.RecordCount > 0 Then
            SjedistePDV = Rst.Fields("Mjesto").Value
        End If
        dbFik.Close()
    End Function
    Private Sub loadFile(myCoolSelectedFile As String)
        ' The file is opened through the shell with whatever program is associated with it. A
        ' missing path shows a message instead of raising an error.
        If System.IO.File.Exists(myCoolSelectedFile) Then
            System.Diagnostics.Process.Start(myCoolSelectedFile)
        Else
            MsgBox("This file does not exist.")

        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closing raises FormClosing, which saves the column widths, and then FormClosed.
        Me.Close()


    End Sub

    ''' <summary>
    ''' Before reloading the KUF view, every journal row with an empty, Null or '00-00' period gets
    ''' one built from its datumprijema as MM-yy. For example, month 03 of a year ending in 23 gives
    ''' '03-23'. Those rows then match the period filters used by the lookups above.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        'ovo previše jednostavno, ali onda ne mogu nikako provjeravat
        dbFik = DbeFIK.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        dbFik.Execute("update dnevnik set epdvporeski = format(datumprijema,'MM-yy') where isnull(epdvporeski) or epdvporeski = ''  or epdvporeski = '00-00'")
        dbFik.Close()


        LoadKUF()
        LabelResizeKUF()
    End Sub

    Private Sub frmKUFKIF_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Each column width is stored under the section KUFKIFDG1 or KUFKIFDG2. The key is Str(i),
        ' which puts a leading space before non-negative numbers, so the keys are " 0", " 1" and
        ' so on, and any reader must use the same form.
        Dim IniF As IniFile = New IniFile(appPath & "\quaviria.ini")
        'Save Column Sizes
        Dim i As Integer
        For i = 0 To DataGridView1.Columns.Count - 1
            IniF.PutINISetting("KUFKIFDG1", Str(i), DataGridView1.Columns(i).Width)
        Next i

        For i = 0 To DataGridView2.Columns.Count - 1
            IniF.PutINISetting("KUFKIFDG2", Str(i), DataGridView2.Columns(i).Width)
        Next
    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself first so the body runs once per enabling. The grid is
    ''' shown only after SUMKUF has run.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        DataGridView1.Height = frmMain.Height
        SUMKUF()
        DataGridView1.Visible = True

    End Sub

    ''' <summary>
    ''' Same one-shot pattern as Timer1, applied to the KIF grid and SUMKIF.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        DataGridView2.Height = frmMain.Height
        SUMKIF()
        DataGridView2.Visible = True
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Writes the edited cell to the dnevnik row whose id is in column 0. Column 10 is the
    ''' non-deductible VAT amount, column 11 the tax period and column 12 tipdokuino. Edits to any
    ''' other column are not saved.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        dbFik = DbeFIK.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        Try
        If e.ColumnIndex = 10 Then
            Dim IzraS As Decimal
            IzraS = CDec(Replace(DataGridView1.CurrentRow.Cells(10).Value, ",", DECIMAL_SEPARATOR))
            ' Both comma and dot are replaced by DECIMAL_SEPARATOR, so "12.50" with a comma
            ' separator becomes "12,50", which parses as 12.5. Text with thousands separators ends
            ' up with two separators and CDec throws.
            IzraS = CDec(Replace(Replace(DataGridView1.CurrentRow.Cells(10).Value, ",", DECIMAL_SEPARATOR), ".", DECIMAL_SEPARATOR))

            dbFik.Execute("update dnevnik set pdvkojisenemozeodbiti = '" & IzraS & "' where id = " & CLng(DataGridView1.CurrentRow.Cells(0).Value))
        End If
        If e.ColumnIndex = 11 Then dbFik.Execute("update dnevnik set epdvporeski = '" & SqlTekst(DataGridView1.CurrentRow.Cells(11).Value) & "' where id = " & CLng(DataGridView1.CurrentRow.Cells(0).Value))
        If e.ColumnIndex = 12 Then dbFik.Execute("update dnevnik set tipdokuino = '" & SqlTekst(DataGridView1.CurrentRow.Cells(12).Value) & "' where id = " & CLng(DataGridView1.CurrentRow.Cells(0).Value))
        Finally
            dbFik.Close()
        End Try
        SUMKUF()
    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    ''' <summary>
    ''' Writes KIF grid edits back by the id in column 0: column 9 is uslugeizvoz, column 10 the tax
    ''' period and column 11 tipdokuino.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit

        dbFik = DbeFIK.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        ' The entered value is stored negated, so typing 100 saves -100.
        If e.ColumnIndex = 9 Then dbFik.Execute("update dnevnik set uslugeizvoz = '" & (0 - DataGridView2.CurrentRow.Cells(9).Value) & "' where id = " & CLng(DataGridView2.CurrentRow.Cells(0).Value))
        If e.ColumnIndex = 10 Then dbFik.Execute("update dnevnik set epdvporeski = '" & SqlTekst(DataGridView2.CurrentRow.Cells(10).Value) & "' where id = " & CLng(DataGridView2.CurrentRow.Cells(0).Value))
        If e.ColumnIndex = 11 Then dbFik.Execute("update dnevnik set tipdokuino = '" & SqlTekst(DataGridView2.CurrentRow.Cells(11).Value) & "' where id = " & CLng(DataGridView2.CurrentRow.Cells(0).Value))
        dbFik.Close()
        SUMKIF()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' Reloads only the tab currently shown: index 0 is KUF and index 1 is KIF.
        If TabControl2.SelectedIndex = 0 Then
            LoadKUF()

        End If
        If TabControl2.SelectedIndex = 1 Then
            LoadKIF()

        End If

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmKUFKIF_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
    End Sub

    Private Sub frmKUFKIF_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the KUF grid filling its tab page below Panel1.
        DataGridView1.Height = TabPage3.Height - Panel1.Height
    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs) Handles TabPage3.Click

    End Sub

    ''' <summary>
    ''' Tab index 1 shows KIF and any other index shows KUF. DOKUMENT is set here, and
    ''' OtvoriNalogToolStripMenuItem1 depends on it to choose the grid and column. GroupBox2 is
    ''' visible only on the KIF tab.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl2.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        If TabControl2.SelectedIndex = 1 Then
            DOKUMENT = "KIF"
            LoadKIF()
            LabelResizeKIF()
            GroupBox2.Visible = True

        Else
            DOKUMENT = "KUF"
            LoadKUF()
            LabelResizeKUF()
            GroupBox2.Visible = False
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub
    ''' <summary>
    ''' Places Label2 to Label5 above columns 7 to 10 of the KUF grid. Each label's Left is the
    ''' grid's Left plus its row header width plus the widths of columns 1 up to the column before
    ''' it; column 0 is never counted. For example, with grid Left 10, header 40 and columns 1–6
    ''' each 80 wide, Label2.Left = 10 + 40 + 480 = 530.
    ''' </summary>
    Private Sub LabelResizeKUF()
        'TO SU LABELE ZA DUGOVNI I POTRAZNI PDV
        Dim iSlijeva As Integer
        Dim iGrid As Integer

        ' If the grid has fewer columns, for example before it is loaded, the failing lines are
        ' skipped instead of raising an error.
        On Error Resume Next
        iGrid = DataGridView1.Left + DataGridView1.RowHeadersWidth
        For x = 1 To 6
            iSlijeva = iSlijeva + DataGridView1.Columns(x).Width
        Next
        Label2.Left = iSlijeva + iGrid
        Label2.Width = DataGridView1.Columns(7).Width
        iSlijeva = 0
        For x = 1 To 7
            iSlijeva = iSlijeva + DataGridView1.Columns(x).Width
        Next
        Label3.Left = iSlijeva + iGrid
        Label3.Width = DataGridView1.Columns(8).Width
        iSlijeva = 0
        For x = 1 To 8
            iSlijeva = iSlijeva + DataGridView1.Columns(x).Width
        Next
        Label4.Left = iSlijeva + iGrid
        Label4.Width = DataGridView1.Columns(9).Width
        iSlijeva = 0
        For x = 1 To 9
            iSlijeva = iSlijeva + DataGridView1.Columns(x).Width
        Next
        Label5.Left = iSlijeva + iGrid
        Label5.Width = DataGridView1.Columns(10).Width
        '11 porezni period
        '12 knjiga
    End Sub
    ''' <summary>
    ''' Does for the KIF grid what LabelResizeKIF's KUF counterpart does: Label6 to Label8 sit over
    ''' columns 6 to 8, and Label9 spans columns 9 to 11. There is no error trap here, so the grid
    ''' must already have at least 12 columns.
    ''' </summary>
    Private Sub LabelResizeKIF()
        'TO SU LABELE ZA DUGOVNI I POTRAZNI PDV
        Dim iSlijeva As Integer
        Dim iGrid As Integer

        iGrid = DataGridView2.Left + DataGridView2.RowHeadersWidth
        For x = 1 To 5
            iSlijeva = iSlijeva + DataGridView2.Columns(x).Width
        Next
        Label6.Left = iSlijeva + iGrid
        Label6.Width = DataGridView2.Columns(6).Width
        iSlijeva = 0
        For x = 1 To 6
            iSlijeva = iSlijeva + DataGridView2.Columns(x).Width
        Next
        Label7.Left = iSlijeva + iGrid
        Label7.Width = DataGridView2.Columns(7).Width
        iSlijeva = 0
        For x = 1 To 7
            iSlijeva = iSlijeva + DataGridView2.Columns(x).Width
        Next
        Label8.Left = iSlijeva + iGrid
        Label8.Width = DataGridView2.Columns(8).Width
        iSlijeva = 0
        For x = 1 To 8
            iSlijeva = iSlijeva + DataGridView2.Columns(x).Width
        Next
        Label9.Left = iSlijeva + iGrid
        Label9.Width = DataGridView2.Columns(9).Width + DataGridView2.Columns(10).Width + DataGridView2.Columns(11).Width


    End Sub

    ''' <summary>
    ''' Keeps the KIF labels aligned while the user drags column borders.
    ''' </summary>
    Private Sub DataGridView2_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DataGridView2.ColumnWidthChanged
        LabelResizeKIF()

    End Sub

    ''' <summary>
    ''' Keeps the KUF labels aligned while the user drags column borders.
    ''' </summary>
    Private Sub DataGridView1_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged
        LabelResizeKUF()

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        ' A right click does not move the current cell, so the row selected and later acted on by
        ' the menu is the current row, not always the row under the mouse. The error trap covers a
        ' grid with no current row.
        If e.Button = MouseButtons.Right Then
            On Error Resume Next
            DataGridView1.CurrentRow.Selected = True
            ' The menu is placed at the screen position of the mouse pointer.
            ContextMenuStrip1.Left = Cursor.Position.X
            ContextMenuStrip1.Top = Cursor.Position.Y
            ContextMenuStrip1.Show()
        End If

    End Sub

    Private Sub DataGridView1_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            On Error Resume Next
            DataGridView1.CurrentRow.Selected = True
            ContextMenuStrip1.Left = Cursor.Position.X
            ContextMenuStrip1.Top = Cursor.Position.Y
            ContextMenuStrip1.Show()

        End If
    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        OtvoriNalog(DataGridView1.CurrentRow.Cells(13).Value.ToString)

    End Sub

    ''' <summary>
    ''' The nalog reference is read from column 13 of the KUF grid or column 12 of the KIF grid,
    ''' chosen by the DOKUMENT value that was set when the tab changed.
    ''' </summary>
    Private Sub OtvoriNalogToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OtvoriNalogToolStripMenuItem1.Click
        If DOKUMENT = "KUF" Then OtvoriNalog(DataGridView1.CurrentRow.Cells(13).Value.ToString)
        If DOKUMENT = "KIF" Then OtvoriNalog(DataGridView2.CurrentRow.Cells(12).Value.ToString)
    End Sub

    Private Sub DataGridView2_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.RowHeaderMouseClick
        If e.Button = MouseButtons.Right Then
            On Error Resume Next
            DataGridView2.CurrentRow.Selected = True
            ContextMenuStrip1.Left = Cursor.Position.X
            ContextMenuStrip1.Top = Cursor.Position.Y
            ContextMenuStrip1.Show()

        End If
    End Sub

    Private Sub DataGridView2_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown
        If e.Button = MouseButtons.Right Then
            On Error Resume Next
            DataGridView2.CurrentRow.Selected = True
            ContextMenuStrip1.Left = Cursor.Position.X
            ContextMenuStrip1.Top = Cursor.Position.Y
            ContextMenuStrip1.Show()
        End If
    End Sub

    Private Sub DataGridView1_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
        ' The tooltip is refreshed only when the pointer moves to another cell, so it does not
        ' flicker. Header cells, where an index is negative, get no tooltip.
        If e.ColumnIndex <> cellColumnIndex OrElse e.RowIndex <> cellRowIndex Then
            ToolTip2.Hide(DataGridView1)
            cellColumnIndex = e.ColumnIndex   ' Update the column index.
            cellRowIndex = e.RowIndex     ' Update the row index.
            If (cellColumnIndex >= 0) AndAlso (cellRowIndex >= 0) Then
                ' The cell value is converted with Convert.ToString, so a Null or empty cell gives
                ' an empty tooltip instead of raising an error.
                ToolTip2.SetToolTip(DataGridView1, Convert.ToString(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
            End If
        End If
    End Sub

    Private Sub frmKUFKIF_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Calls the main form's Label5_Click handler each time this form becomes active.
        frmMain.Label5_Click(Nothing, Nothing)

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub frmKUFKIF_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Calls the same main form handler again after this form has closed.
        frmMain.Label5_Click(Nothing, Nothing)

    End Sub
End Class
