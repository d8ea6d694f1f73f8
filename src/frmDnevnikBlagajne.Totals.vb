' Runs a cash-journal form: it looks up partner fields and document-type descriptions, deletes a
' day's journal, totals debits and credits, and closes the journal into a saved order. ZBIR sums
' the temporary table and writes the totals and their difference into Label18, Label19 and
' Label39. ToolStripButton13_Click then reads those labels to refuse an unbalanced order, so ZBIR
' must run before closing. Label3 carries the order number: "U PRIPREMI" until SpremiNalogBL
' returns a number, which deletion later uses to find the order's dnevnik rows.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Math
Imports System.Data.Common
Imports ADODB

Partial Public Class frmDnevnikBlagajne
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Holds debit minus credit as set by ZBIR; a nonzero value blocks closing in
    ''' ToolStripButton13_Click.
    ''' </summary>
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' Opens the partner database at PARTNERI_A on each call and queries by sifra, doubling single
    ''' quotes so a code containing an apostrophe stays inside the string literal. Returns naziv
    ''' from the first matching row, or "" when no row matches.
    ''' </summary>
    Public Function PronadjiNaziv(Psifra As String) As String
        Dim Db As DAO.DBEngine = New DAO.DBEngine
        Dim DbAdr As DAO.Database = Db.OpenDatabase(PARTNERI_A)
        Dim rsAdr As DAO.Recordset
        Dim sSql As String

        sSql = "SELECT * FROM partneri WHERE sifra= '" & Replace(Psifra, "'", "''") & "'"
        rsAdr = DbAdr.OpenRecordset(sSql)

        If rsAdr.RecordCount > 0 Then
            PronadjiNaziv = rsAdr.Fields("naziv").Value
        Else
            PronadjiNaziv = ""
        End If

        DbAdr.Close()
    End Function
    ''' <summary>
    ''' Same lookup as PronadjiNaziv, returning the jib field, or "" when the code is not found.
    ''' </summary>
    Public Function PronadjiJIB(Psifra As String) As String
        Dim Db As DAO.DBEngine = New DAO.DBEngine
        Dim DbAdr As DAO.Database = Db.OpenDatabase(PARTNERI_A)
        Dim rsAdr As DAO.Recordset
        Dim sSql As String

        sSql = "SELECT * FROM partneri WHERE sifra= '" & Replace(Psifra, "'", "''") & "'"
        rsAdr = DbAdr.OpenRecordset(sSql)

        If rsAdr.RecordCount > 0 Then
            PronadjiJIB = rsAdr.Fields("jib").Value
        Else
            PronadjiJIB = ""
        End If

        DbAdr.Close()

    End Function
    ''' <summary>
    ''' Same lookup as PronadjiNaziv, returning the pdv field, or "" when the code is not found.
    ''' </summary>
    Public Function PronadjiPDV(Psifra As String) As String
        Dim Db As DAO.DBEngine = New DAO.DBEngine
        Dim DbAdr As DAO.Database = Db.OpenDatabase(PARTNERI_A)
        Dim rsAdr As DAO.Recordset
        Dim sSql As String

        sSql = "SELECT * FROM partneri WHERE sifra= '" & Replace(Psifra, "'", "''") & "'"
        rsAdr = DbAdr.OpenRecordset(sSql)

        If rsAdr.RecordCount > 0 Then
            PronadjiPDV = rsAdr.Fields("pdv").Value
        Else
            PronadjiPDV = ""
        End If

        DbAdr.Close()

    End Function
    ''' <summary>
    ''' Reads opis for a cash document type. There is no empty-result branch, so a type with no row
    ''' leaves the recordset without a current record, and reading the field raises an error.
    ''' </summary>
    Private Function NazivDok(TipDok As String) As String

        Dim Db As DAO.DBEngine = New DAO.DBEngine
        Dim dbDok As DAO.Database = Db.OpenDatabase(PUTANJA_SEME_KNIZENJA)
        Dim rsDok As DAO.Recordset = dbDok.OpenRecordset("select * from dokumentiblagajne where tip = '" & Replace(TipDok, "'", "''") & "'")

        NazivDok = rsDok.Fields("opis").Value

        rsDok.Close()
        dbDok.Close()

    End Function
    ''' <summary>
    ''' One-shot tick: the timer disables itself first, so each enabling yields exactly one grid
    ''' refresh.
    ''' </summary>
    Private Sub Timer4_Tick_1(sender As Object, e As EventArgs) Handles Timer4.Tick
        Timer4.Enabled = False

        Datagrid2REFRESH()

        ' Clears the selection the grid places on its first row after refresh, and guards the
        ' empty grid, where Rows(0) would fail.
        If DataGridView2.RowCount > 0 Then
            DataGridView2.Rows(0).Selected = False
        End If
        Cursor = Cursors.Default

    End Sub

    Private Sub GroupBox4_Enter(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Keeps the grid anchored at (4,120) and sized to the tab control, 6 pixels narrower.
    ''' </summary>
    Private Sub frmDnevnikBlagajne_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        DataGridView2.Location = New System.Drawing.Point(4, 120)
        DataGridView2.Height = TabControl1.Height
        DataGridView2.Width = TabControl1.Width - 6

    End Sub

    Private Sub frmDnevnikBlagajne_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

    End Sub

    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        Dim msg As Integer

        ' The delete runs only after a Yes answer; any other answer returns here.
        msg = MsgBox("Brisanje SVIH STAVKI dnevnika blagajne za " & Format(DateTimePicker1.Value, "dd.MM.yyyy") & vbCrLf & vbCrLf _
                     & "Ukoliko postoji nalog finansijskog knjiženja za ovaj dnevnik blagajne" & vbCrLf & "biće i on izbrisan !!!" _
                     & vbCrLf & vbCrLf & "Da li ste sigurni da želite da izbrišete ovaj dnevnik blagajne ?", vbYesNo)
        If msg = vbNo Then Exit Sub

        Dim Db As DAO.DBEngine = New DAO.DBEngine
        Dim dbVP As DAO.Database = Db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' In the temporary database, every row of vrsta BLAGAJNAD is removed regardless of date.
        dbVP.Execute("delete * from dnevnikblagajne where vrsta = " & BLAGAJNAD)

        Dim dbVP2 As DAO.Database = Db.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' In the yearly knjizenja.mdb, only rows of the picked date are removed, matched as a
        ' dd.MM.yyyy string, so the stored datum must use the same text format.
        dbVP2.Execute("delete * from dnevnikblagajne where datum = '" & Format(DateTimePicker1.Value, "dd.MM.yyyy") & "' and vrsta = " & BLAGAJNAD)

        '''*** brisanje naloga na osnovu broja naloga
        If Label3.Text <> "U PRIPREMI" Then
            ' A saved journal has its order number in Label3, and the posted order rows under that
            ' number are deleted with it.
            dbVP2.Execute("delete * from dnevnik where brojnaloga = '" & Label3.Text & "'")
        End If

        dbVP2.Close()
        dbVP.Close()

        Datagrid1REFRESH()

    End Sub
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub
    ''' <summary>
    ''' Sums duguje and potrazuje over DNEVNIKtmpbl. Returns 1 when balanced or empty and 0 when
    ''' unbalanced, and toggles the close button to match.
    ''' </summary>
    Public Function ZBIR() As Integer
        Dim NEMAZBIR As Integer = 1

        Dim Db As DAO.DBEngine = New DAO.DBEngine
        Dim dbVP As DAO.Database = Db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim rsVP As DAO.Recordset

        rsVP = dbVP.OpenRecordset("select sum(duguje) , sum(potrazuje)  from DNEVNIKtmpbl")


        ' An empty table yields NULL for both sums, which is shown as 0.00 and treated as
        ' balanced.
        If IsDBNull(rsVP.Fields(0).Value) And IsDBNull(rsVP.Fields(1).Value) Then
            Label18.Text = Format(0, "0.00")
            Label19.Text = Format(0, "0.00")
            NEMAZBIR = 1
        Else
            Dim dug As Decimal = ZbirIliNula(rsVP.Fields(0).Value)
            Dim pot As Decimal = ZbirIliNula(rsVP.Fields(1).Value)
            ' For example, dug 100.00 and pot 80.00 is unbalanced: it returns 0, hides the close
            ' button and turns GroupBox3 orange.
            If dug <> pot Then

                Label18.Text = Format(dug, "0.00")
                Label19.Text = Format(pot, "0.00")
                NEMAZBIR = 0
                ToolStripButton4.Visible = True
                ToolStripButton13.Visible = False
            Else
                Label18.Text = Format(dug, "0.00")
                Label19.Text = Format(pot, "0.00")
                NEMAZBIR = 1
                ToolStripButton4.Visible = True
                ToolStripButton13.Visible = True
            End If
        End If
        If NEMAZBIR = 0 Then

            GroupBox3.BackColor = Color.FromArgb(226, 122, 46)
        Else

            GroupBox3.BackColor = Color.FromArgb(192, 255, 192)

        End If

        ' The difference is computed from the formatted label text, so it uses the two-decimal
        ' values shown. In the example above, Label39 reads 20.00 and turns red.
        Label39.Text = Format(CDec(Label18.Text) - CDec(Label19.Text), "0.00")
        If CDec(Label39.Text) <> 0 Then
            Label39.BackColor = Color.FromArgb(255, 128, 128)
            Label39.ForeColor = Color.Black
        Else
            Label39.BackColor = Color.FromArgb(126, 164, 123)
            Label39.ForeColor = Color.White
        End If

        dbVP.Close()

        Return NEMAZBIR
    End Function
    ''' <summary>
    ''' Totals grid columns 7 and 8, rounding each cell to two decimals before adding. It always
    ''' returns 1; the labels receive the Decimal values converted to text.
    ''' </summary>
    Public Function ZBIRBLAGAJNE() As Integer
        Dim NEMAZBIR As Integer = 1


        Dim dugujezbir, potrazujezbir As Decimal
        dugujezbir = 0
        potrazujezbir = 0

        If DataGridView1.Rows.Count > 0 Then

            For X As Integer = 0 To DataGridView1.Rows.Count - 1
                dugujezbir = CDec(dugujezbir) + CDec(Format(DataGridView1.Rows(X).Cells(7).Value, "0.00"))
                potrazujezbir = CDec(potrazujezbir) + CDec(Format(DataGridView1.Rows(X).Cells(8).Value, "0.00"))

            Next X
        End If

        Label4.Text = dugujezbir
        Label5.Text = potrazujezbir
        Label6.Text = CDec(dugujezbir) - CDec(potrazujezbir)

        Return NEMAZBIR

    End Function


    Private Sub DateOtv_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs)

    End Sub

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        Cursor = Cursors.WaitCursor


        Dim BrNaloga As String
        ' Both the opening and closing dates are taken from the single date picker.
        DATUM_OTVARANJA = Format(DateTimePicker1.Value, "dd.MM.yyyy")
        DATUM_ZAKLJUCENJA = Format(DateTimePicker1.Value, "dd.MM.yyyy")

        If CDec(Label39.Text) <> 0 Then

            MsgBox("Ovaj nalog se ne moze zakljuciti jer nema ravnoteze")
            Cursor = Cursors.Default
            Exit Sub
        End If

        If TextBox6.Text = "" Then

            MsgBox("Unesite opis naloga !" & vbCrLf & "Ovaj podatak je potreban radi lakseg pretrazivanja naloga", MsgBoxStyle.Critical)
            TextBox6.Focus()
            Cursor = Cursors.Default
            Exit Sub

        End If

        '****** Provjera datuma
        Dim msg As New MessageBox(1, Me.Text, "Da li ste sigurni u ispravnost datuma otvaranja i zatvaranja naloga ?" + _
            vbCrLf + "Ako ste sigurni kliknite na 'Da', u suprotnom kliknite na 'Ne' i ispravite datume otvaranja i zatvaranja naloga", "Da", "Ne")
        Dim dlg As DialogResult
        dlg = msg.ShowDialog

        ' Only an explicit No cancels; any other dialog result continues to save.
        If dlg = System.Windows.Forms.DialogResult.Yes Then
        ElseIf dlg = System.Windows.Forms.DialogResult.No Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' The save and close buttons are hidden before saving, so the order cannot be submitted
        ' twice from this form.
        ToolStripButton4.Visible = False
        ToolStripButton13.Visible = False

        ' The current Label3 text and the label totals are passed in; the returned number replaces
        ' Label3.
        BrNaloga = SpremiNalogBL(Label3.Text, TextBox6.Text, DateTimePicker1.Value, DateTimePicker1.Value, CDec(Label18.Text), CDec(Label19.Text))
        Label3.Text = BrNaloga

        Dim Db As DAO.DBEngine = New DAO.DBEngine
        Dim dbVP As DAO.Database = Db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' No WHERE clause: every dnevnikblagajne row in the temporary database is stamped with the
        ' new order number.
        dbVP.Execute("update dnevnikblagajne set brojnaloga = '" & BrNaloga & "'")
        dbVP.Close()

        Dim msg1 As New MessageBox(0, Me.Text, "Nalog je uspjesno spremljen pod brojem " + Label3.Text, "Da", "Ne")
        Dim dlg1 As DialogResult
        dlg1 = msg1.ShowDialog
        ' Web sending needs both the flag and a non-empty URL. The flag is reset to 0 before
        ' BrisanjeNaloga, and events are pumped until WEB_NALOG_IZBRISAN becomes 1, so SlanjeNaWEB
        ' runs only after that step reports completion.
        If WEB_SLANJE = 1 Then
            If WEB_URL <> "" Then
                WEB_NALOG_IZBRISAN = 0
                BrisanjeNaloga(Label3.Text)

                Do
                    Application.DoEvents()
                Loop Until WEB_NALOG_IZBRISAN = 1
                SlanjeNaWEB(Label3.Text, 0)

            End If
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub frmDnevnikBlagajne_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub DataGridView1_GotFocus(sender As Object, e As EventArgs) Handles DataGridView1.GotFocus

    End Sub
    ''' <summary>
    ''' Restores DataGridView2 column widths from section BLAGAJNADATAGRID2 of quaviria.ini. Str
    ''' prefixes non-negative numbers with a space, so column 3 reads key " 3". Missing, zero or
    ''' non-numeric values leave the width unchanged.
    ''' </summary>
    Private Sub SirineKolonaDG2()

        Dim IniVP As New IniFile(appPath + "\" + "quaviria.ini")
        Dim X As Integer

        For X = 0 To DataGridView2.Columns.Count - 1
            If Val(IniVP.GetINISetting("BLAGAJNADATAGRID2", Str(X))) <> 0 Then DataGridView2.Columns(X).Width = Val(IniVP.GetINISetting("BLAGAJNADATAGRID2", Str(X)))
        Next
    End Sub

End Class
