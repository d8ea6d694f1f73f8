''' <summary>
''' Replaces a value in every line of the voucher BROJ_NALOGAST (set by frmKnjizenje before it opens
''' this window): the column, the value the lines hold now (from the voucher's own values) and the new
''' one. The working copy of the voucher (TMP dnevnik) is changed and frmKnjizenje's grid read again.
''' </summary>
Public Class frmReplaceStavke
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Public Sub New()
        ' The controls are built here in the constructor, with no separate InitializeComponent.
        ComboBox1 = New System.Windows.Forms.ComboBox()
        ComboBox2 = New System.Windows.Forms.ComboBox()
        TextBox1 = New System.Windows.Forms.TextBox()
        Button1 = New System.Windows.Forms.Button()
        Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Dim Natpisi() As String = {"Kolona", "Sadašnja vrijednost", "Nova vrijednost"}
        For i As Integer = 0 To 2
            Me.Controls.Add(New System.Windows.Forms.Label With {.Text = Natpisi(i), .Location = New System.Drawing.Point(12, 15 + i * 30), .Size = New System.Drawing.Size(120, 20)})
        Next
        ' The column can only be one from the list. ComboBox2 is left editable, so a present value
        ' may also be typed.
        ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox1.Location = New System.Drawing.Point(135, 12)
        ComboBox1.Name = "ComboBox1"
        ComboBox1.Size = New System.Drawing.Size(260, 21)
        ComboBox2.Location = New System.Drawing.Point(135, 42)
        ComboBox2.Name = "ComboBox2"
        ComboBox2.Size = New System.Drawing.Size(260, 21)
        TextBox1.Location = New System.Drawing.Point(135, 72)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New System.Drawing.Size(260, 20)
        Button1.Location = New System.Drawing.Point(189, 105)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(100, 28)
        Button1.Text = "Zamijeni"
        Button2.Location = New System.Drawing.Point(295, 105)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(100, 28)
        Button2.Text = "Zatvori"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {ComboBox1, ComboBox2, TextBox1, Button1, Button2})
        ' With Button2 as CancelButton, Esc closes the window without changing anything.
        Me.CancelButton = Button2
        Me.ClientSize = New System.Drawing.Size(410, 145)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmReplaceStavke"
        Me.Text = "Zamjena vrijednosti u stavkama naloga"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmReplaceStavke_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & " " & BROJ_NALOGAST
        For Each Kol As DataGridViewColumn In frmKnjizenje.DataGridView2.Columns
            ' Only visible columns are listed, and the first column (index 0) never is. The header
            ' text is the key Kolona later looks up.
            If Kol.Visible And Kol.Index > 0 Then ComboBox1.Items.Add(Kol.HeaderText)
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, which fills ComboBox2 with the first
        ' column's values.
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Finds the grid column whose header equals the chosen text. With two equal headers the first
    ''' wins, and with no match it returns Nothing.
    ''' </summary>
    Private Function Kolona() As DataGridViewColumn
        For Each Kol As DataGridViewColumn In frmKnjizenje.DataGridView2.Columns
            If Kol.HeaderText = ComboBox1.Text Then Return Kol
        Next
        Return Nothing
    End Function

    ' The values the voucher's lines hold in the chosen column, each once.
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ComboBox2.Items.Clear()
        If Kolona() Is Nothing Then Exit Sub
        For Each Red As DataGridViewRow In frmKnjizenje.DataGridView2.Rows
            ' Appending "" turns Nothing or DBNull into "", so all empty cells appear as one blank
            ' entry. All values are compared as text.
            Dim v As String = Red.Cells(Kolona.Index).Value & ""
            If Not ComboBox2.Items.Contains(v) Then ComboBox2.Items.Add(v)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An empty present value is refused, so blank cells cannot be replaced from this window.
        If Kolona() Is Nothing Or ComboBox2.Text = "" Then
            MsgBox("Izaberite kolonu i vrijednost koju mijenjate")
            Exit Sub
        End If
        ' DataPropertyName is taken as the dnevnik field bound to the column. The field name goes
        ' into the SQL text in brackets, while all values go in as parameters.
        Dim Polje As String = Kolona.DataPropertyName
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = dbe.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        Dim Upit As String = "PARAMETERS pNovo Text ( 255 ), pStaro Text ( 255 ), pBroj Text ( 255 ); UPDATE dnevnik SET [" & Polje & "] = pNovo"
        ' A new account brings its name along.
        If LCase(Polje) = "konto" Then Upit = Upit.Replace("PARAMETERS pNovo Text ( 255 ),", "PARAMETERS pNovo Text ( 255 ), pNaziv Text ( 255 ),") & ", nazivkonta = pNaziv"
        ' The brojnaloga condition limits the change to the lines of the voucher opened in
        ' frmKnjizenje.
        Dim qd As DAO.QueryDef = db.CreateQueryDef("", Upit & " WHERE [" & Polje & "] = pStaro AND brojnaloga = pBroj")
        qd.Parameters("pNovo").Value = TextBox1.Text
        If LCase(Polje) = "konto" Then qd.Parameters("pNaziv").Value = NazivKonta(TextBox1.Text)
        qd.Parameters("pStaro").Value = ComboBox2.Text
        qd.Parameters("pBroj").Value = BROJ_NALOGAST
        ' If no line holds the present value, nothing changes, but the success message below is
        ' still shown.
        qd.Execute()
        db.Close()
        ' Instead of reading the grid directly, this enables frmKnjizenje's Timer1, which re-reads
        ' it.
        frmKnjizenje.Timer1.Enabled = True
        MsgBox("Vrijednost je zamijenjena")
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
