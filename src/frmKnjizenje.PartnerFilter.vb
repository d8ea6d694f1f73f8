' Holds partner lookup and bookkeeping-screen behaviour for frmKnjizenje. NalogSpremljenPrivremeno
' compares the temporary journal database with the rows in DataGridView2. Typing in TextBox7 runs
' FILTER, which queries the partners database and pops DataGridPart up over the form. Picking a
' row copies the partner into the global PARTNER_ variables and into the entry controls.
' KONTO_RIJEC, TIPDOK and NacinKnjizenja steer the query and the preset combo text, and PARTNER_PR
' is cleared whenever the list is hidden.
Imports System
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports DAO
Imports ADODB
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A value of 1 makes FILTER use the plain sifra/naziv search, whatever RUCNO_KNJIZENJE is.
    ''' </summary>
    Private NacinKnjizenja As Integer
    ''' <summary>
    ''' Two-digit document code; the row click compares it with fixed codes to preset the combo
    ''' texts for partners whose type starts with "5".
    ''' </summary>
    Private TIPDOK As String
    ''' <summary>
    ''' Chooses the entity filter in FILTER; when it is empty, the wide search runs without an
    ''' entity condition.
    ''' </summary>
    Private KONTO_RIJEC As String
    Private PARTNER_PR As String

    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridPart As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridSelekt As System.Windows.Forms.DataGridView
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents DateDok As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' Returns 1 when the grid matches the temporary journal, and 0 when they differ. Both sides
    ''' are turned into one string by joining fields 1 to 31 of every row, so column 0 never takes
    ''' part in the comparison.
    ''' </summary>
    Public Function NalogSpremljenPrivremeno() As Integer
        NalogSpremljenPrivremeno = 1
        Dim db As New DAO.DBEngine
        Dim dbs As DAO.Database
        'Prvo provjeravam da li je ovaj nalog vec sacuvan a da je AZURIRANA ostala vrijednost na 0
        dbs = db.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim rstmp As DAO.Recordset
        Dim KodSnimanje As String = ""
        ' Ordering by id keeps the joined text in the same row order as the grid, which the
        ' comparison depends on.
        rstmp = dbs.OpenRecordset("select * from dnevnik order by id")
        Do Until rstmp.EOF
            ' Lets the form keep painting while a large journal is read.
            Application.DoEvents()
            For K = 1 To 31
                ' Null fields add nothing, so a null and an empty string give the same text.
                If Not IsDBNull(rstmp.Fields(K).Value) Then KodSnimanje = KodSnimanje & rstmp.Fields(K).Value.ToString
            Next
            rstmp.MoveNext()
        Loop
        Dim TrenutniKodSnimanje As String = ""
        ' An empty grid counts as saved, and no comparison is made.
        If Me.DataGridView2.Rows.Count > 0 Then
            For j = 0 To Me.DataGridView2.Rows.Count - 1
                For K = 1 To 31
                    ' An empty cell is left out, as an empty field is above.
                    If Not IsDBNull(Me.DataGridView2.Rows(j).Cells(K).Value) AndAlso Me.DataGridView2.Rows(j).Cells(K).Value IsNot Nothing Then TrenutniKodSnimanje = TrenutniKodSnimanje & Me.DataGridView2.Rows(j).Cells(K).Value.ToString
                Next
            Next
        Else
            NalogSpremljenPrivremeno = 1
            Exit Function
        End If
        ' Values are joined with no separator, so only the combined text counts: fields "12","3"
        ' match cells "1","23".
        If KodSnimanje <> TrenutniKodSnimanje Then NalogSpremljenPrivremeno = 0
    End Function
    Private Sub frmKnjizenje_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the status label right-aligned, 5 pixels from the form's edge.
        Me.LabelStatus.Left = Me.Width - Me.LabelStatus.Width - 5

        Me.DataGridView2.Width = Me.Width - 20

        ' Leaves a bottom margin of 30% of the grid's top offset; with Top 100 and a form Height
        ' of 600, the grid becomes 470 high.
        Me.DataGridView2.Height = Me.Height - (Me.DataGridView2.Top * 1.3)
        Me.DataGridView2.ColumnHeadersHeight = 100

        ' DataGridSelekt is laid exactly over DataGridView2 and brought to the front, so it covers
        ' it at every size.
        Me.DataGridSelekt.Location = Me.DataGridView2.Location
        Me.DataGridSelekt.Top = Me.DataGridView2.Top
        Me.DataGridSelekt.Left = Me.DataGridView2.Left
        Me.DataGridSelekt.Size = Me.DataGridView2.Size
        Me.DataGridSelekt.BringToFront()
        ' With IZNOSI_KALK on, the two amount labels and boxes move to fixed positions on every
        ' resize.
        If IZNOSI_KALK = True Then
            Me.Label10.Location = New System.Drawing.Point(11, 72)
            Me.Label11.Location = New System.Drawing.Point(11, 47)

            Me.TextBox4.Location = New System.Drawing.Point(235, 70)
            Me.TextBox5.Location = New System.Drawing.Point(235, 45)
        End If
    End Sub

    Private Sub GroupBox6_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub GroupBox8_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub GroupBox7_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub TextBox7_Click(sender As Object, e As EventArgs)
        Me.TextBox7.SelectAll()
    End Sub

    Private Sub TextBox7_GotFocus(sender As Object, e As EventArgs)

    End Sub

    Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs)
        ' The Down arrow moves into the popup list only while it is shown.
        If e.KeyCode = Keys.Down Then If Me.DataGridPart.Visible = True Then Me.DataGridPart.Focus()
    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs)
        ' Clearing the box runs no query, so the last list stays as it was.
        If Me.TextBox7.Text <> "" Then Call FILTER(Me.TextBox7.Text)
    End Sub
    ''' <summary>
    ''' Builds a partner search for the typed text, binds the result to DataGridPart and shows the
    ''' list only when the first row has a sifra.
    ''' </summary>
    Private Sub FILTER(ByVal Rijec As String)
        Dim IznosSaPdv As Decimal
        ' The typed length sets the prefix compare: typing "12" gives LEFT(sifra,'2') = "12",
        ' while naziv is matched as "12%", a starts-with match.
        Dim DuzinaString As Integer = Len(Rijec)
        Dim pathstring As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PARTNERI_A

        ' SQL select upit
        Dim sql_select As String = "SELECT * FROM partneri WHERE LEFT(sifra,'" & DuzinaString & "') = ? or  naziv like ?   order BY naziv"

        ' Automatic entry, or NacinKnjizenja = 1, keeps the plain search; in manual mode the plain
        ' search also stays for any FIRMA_ENTITET other than "Republika Srpska".
        If RUCNO_KNJIZENJE = 0 Or NacinKnjizenja = 1 Then
            sql_select = "SELECT * FROM partneri WHERE LEFT(sifra,'" & DuzinaString & "') = ? or  naziv like ?   order BY naziv"
        Else
            If FIRMA_ENTITET = "Republika Srpska" Then

                Dim entitetRijec As String = ""

                ' Each pair of KONTO_RIJEC codes maps to one entity. A non-empty code outside
                ' these pairs leaves entitetRijec empty, so the query asks for entitet = ''.
                If KONTO_RIJEC = "432" Or KONTO_RIJEC = "201" Then
                    entitetRijec = "Republika Srpska"
                End If
                If KONTO_RIJEC = "433" Or KONTO_RIJEC = "202" Then
                    entitetRijec = "Federacija BIH"
                End If
                If KONTO_RIJEC = "434" Or KONTO_RIJEC = "203" Then
                    entitetRijec = "Brcko Distrikt"
                End If
                If KONTO_RIJEC = "435" Or KONTO_RIJEC = "204" Then
                    entitetRijec = "Ostalo"
                End If
                If KONTO_RIJEC <> "" Then
                    ' The wide search also matches prefixes of jib, pdv and mjesto, and sorts by
                    ' sifra instead of naziv.
                    sql_select = "SELECT * FROM partneri WHERE entitet = '" & entitetRijec & "' and (LEFT(sifra,'" & DuzinaString & "') = ? or  naziv like ? or LEFT(jib,'" & DuzinaString & "') = ? or LEFT(pdv,'" & DuzinaString & "') = ? or LEFT(mjesto,'" & DuzinaString & "') = ?)  order BY sifra"
                Else
                    sql_select = "SELECT * FROM partneri WHERE  (LEFT(sifra,'" & DuzinaString & "') = ? or  naziv like ? or LEFT(jib,'" & DuzinaString & "') = ? or LEFT(pdv,'" & DuzinaString & "') = ? or LEFT(mjesto,'" & DuzinaString & "') = ?)  order BY sifra"

                End If
            End If
        End If

        ' Objekti za pristup podacima
        Dim objKonekcija As New OleDbConnection(pathstring)
        Dim objDataSet = New DataSet
        Dim objAdapter = New OleDbDataAdapter(sql_select, objKonekcija)
        ' OLE DB parameters are positional, so they are added in the order of the ? marks. The
        ' three extra ones are added only when the text of the wide query is present.
        objAdapter.SelectCommand.Parameters.AddWithValue("@sifra", Rijec)
        objAdapter.SelectCommand.Parameters.AddWithValue("@naziv", Rijec & "%")
        If sql_select.Contains("LEFT(jib,") Then
            objAdapter.SelectCommand.Parameters.AddWithValue("@jib", Rijec)
            objAdapter.SelectCommand.Parameters.AddWithValue("@pdv", Rijec)
            objAdapter.SelectCommand.Parameters.AddWithValue("@mjesto", Rijec)
        End If

        ' otvaranje konekcije
        objKonekcija.Open()

        ' punjene DataSet-a i prihvat podataka iz baze
        objAdapter.Fill(objDataSet, "partneri")

        ' zatvaranje konekcije
        DataGridPart.DataSource = objDataSet.Tables("partneri")
        objKonekcija.Close()

        'sakrivam sve nepotrebne kolone
        For h = 11 To Me.DataGridPart.Columns.Count - 1
            DataGridPart.Columns(h).Visible = False
        Next

        DataGridPart.Columns(0).Visible = False
        DataGridPart.Columns(1).HeaderText = "Sifra"
        DataGridPart.Columns(2).HeaderText = "Naziv"
        DataGridPart.Columns(3).Visible = False
        DataGridPart.Columns(4).Visible = False
        DataGridPart.Columns(5).HeaderText = "Mjesto"
        DataGridPart.Columns(6).Visible = False
        DataGridPart.Columns(7).Visible = False
        DataGridPart.Columns(8).Visible = False
        DataGridPart.Columns(9).HeaderText = "JIB broj"
        DataGridPart.Columns(10).HeaderText = "PDV broj"

        DataGridPart.Columns(11).Visible = False
        DataGridPart.Columns(12).Visible = False

        ' Column widths come from the ini file, after the headers are set.
        Call SirineKolonaDG3()

        ' An empty result, or a first row without sifra, hides the list and clears PARTNER_PR.
        If DataGridPart.Rows.Count > 0 Then

            ' From here on, errors in this method are skipped.
            On Error Resume Next
            If Convert.ToString(DataGridPart.Rows(0).Cells(1).Value) <> "" Then
                DataGridPart.BringToFront()
                DataGridPart.Visible = True
            Else
                DataGridPart.Visible = False
                PARTNER_PR = ""
            End If
        Else
            DataGridPart.Visible = False
            PARTNER_PR = ""
        End If
    End Sub
    Private Sub SirineKolonaDG3()
        ' Reads a width for each column from 1 upward from section KNJIZENJEDATAGRID3. Str gives
        ' positive numbers a leading space, so column 1 is read under the key " 1". A missing,
        ' zero or non-numeric entry gives Val 0 and keeps the current width.
        Dim ini As New IniFile(appPath + "\" + "quaviria.ini")
        Dim i As Integer
        For i = 1 To Me.DataGridPart.Columns.Count - 1

            If Val(ini.GetINISetting("KNJIZENJEDATAGRID3", Str(i))) <> 0 Then DataGridPart.Columns(i).Width = Val(ini.GetINISetting("KNJIZENJEDATAGRID3", Str(i)))

        Next i
    End Sub
    Private Sub DataGridPart_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        ' Cells are read by fixed position: 1 sifra, 2 naziv, 5 mjesto, 8 type, 6 entity, 9 JIB,
        ' 10 PDV.
        PARTNER_SIFRA = DataGridPart.CurrentRow.Cells(1).Value.ToString
        PARTNER_NAZIV = DataGridPart.CurrentRow.Cells(2).Value.ToString
        PARTNER_MJESTO = DataGridPart.CurrentRow.Cells(5).Value.ToString
        PARTNER_TIP = DataGridPart.CurrentRow.Cells(8).Value.ToString
        PARTNER_ENTITET = DataGridPart.CurrentRow.Cells(6).Value.ToString
        PARTNER_JIB = DataGridPart.CurrentRow.Cells(9).Value.ToString

        If RUCNO_KNJIZENJE = 0 Then
            ' For a type starting with "5", TIPDOK picks the import or export text. Automatic
            ' entry sets ComboBox3/ComboBox2, and manual entry sets ComboBox7/ComboBox9.
            If Strings.Left(PARTNER_TIP, 1) = "5" Then
                If TIPDOK = "01" Or TIPDOK = "03" Or TIPDOK = "04" Or TIPDOK = "05" Then Me.ComboBox3.Text = "04 - JCI (Uvoz)"
                If TIPDOK = "02" Then Me.ComboBox3.Text = "05 – Ostalo (Fakture za usluge primljene iz inostranstva itd)"
                If TIPDOK = "11" Or TIPDOK = "12" Or TIPDOK = "15" Then Me.ComboBox2.Text = "04 - JCI (Izvoz)"
                If TIPDOK = "13" Then Me.ComboBox2.Text = "05 – Ostalo (Fakture za usluge izvršene stranom licu itd)"
            End If
        Else
            If Strings.Left(PARTNER_TIP, 1) = "5" Then
                If TIPDOK = "01" Or TIPDOK = "03" Or TIPDOK = "04" Or TIPDOK = "05" Then Me.ComboBox7.Text = "04 - JCI (Uvoz)"
                If TIPDOK = "02" Then Me.ComboBox7.Text = "05 – Ostalo (Fakture za usluge primljene iz inostranstva itd)"
                If TIPDOK = "11" Or TIPDOK = "12" Or TIPDOK = "15" Then Me.ComboBox9.Text = "04 - JCI (Izvoz)"
                If TIPDOK = "13" Then Me.ComboBox9.Text = "05 – Ostalo (Fakture za usluge izvršene stranom licu itd)"
            End If
        End If
        ' The PDV number is kept only when it is exactly 12 characters long; any other length
        ' stores an empty string.
        If Len(DataGridPart.CurrentRow.Cells(10).Value.ToString) = 12 Then PARTNER_PDV = DataGridPart.CurrentRow.Cells(10).Value.ToString Else PARTNER_PDV = ""

        ' Automatic entry shows only the name, place and entity, while manual entry fills the
        ' separate sifra, name, place, entity and type boxes.
        If RUCNO_KNJIZENJE = 0 Then
            Me.TextBox7.Text = PARTNER_NAZIV
            Me.Label59.Text = PARTNER_MJESTO
            Me.Label60.Text = PARTNER_ENTITET
        Else
            Me.TextBox15.Text = PARTNER_SIFRA
            Me.TextBox16.Text = PARTNER_NAZIV
            Me.TextBox17.Text = PARTNER_MJESTO
            Me.TextBox18.Text = PARTNER_ENTITET
            Me.TextBox14.Text = PARTNER_TIP
        End If

        ' These indexes are set after the text assignments above, so in automatic mode ComboBox2
        ' and ComboBox3 end up on item 3 or item 0.
        If Strings.Left(PARTNER_TIP, 1) = "5" Then
            Me.ComboBox2.SelectedIndex = 3
            Me.ComboBox3.SelectedIndex = 3
        Else
            Me.ComboBox2.SelectedIndex = 0
            Me.ComboBox3.SelectedIndex = 0

        End If
        ' Closing the list clears PARTNER_PR and sends focus on to TextBox10.
        Me.DataGridPart.Visible = False
        PARTNER_PR = ""
        Me.TextBox10.Focus()
    End Sub

    Private Sub TextBoxes_Enter(sender As Object, e As EventArgs)
        ' One shared handler for many boxes; the sender has to be a TextBox or DirectCast fails.
        DirectCast(sender, System.Windows.Forms.TextBox).BackColor = Color.Yellow
    End Sub
    Private Sub TextBoxes_Leave(sender As Object, e As EventArgs)
        DirectCast(sender, System.Windows.Forms.TextBox).BackColor = Color.White
    End Sub
    Private Sub Izgled()
        ' A value of 1 swaps the date picker for the masked date box; other values leave
        ' visibility as it is.
        If NACIN_UNOSENJA_DATUMA = 1 Then
            Me.DateTimePicker3.Visible = False
            Me.DateDok.Visible = True
        End If
    End Sub
End Class
