''' <summary>
''' Find and replace in the lines of the voucher shown in frmKnjizenje: the column (at first the one
''' whose header was clicked last, KolonaTrazenje), the text sought and the text put in its place.
''' Traži moves to the next line holding the text; Zamijeni changes the line found, Zamijeni sve every
''' line. Changes go to the working copy of the voucher (TMP dnevnik) and the grid is read again.
''' </summary>
Public Class frmFindReplace
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    ''' <summary>
    ''' Index of the grid row found last. -1 means none, so the next search starts at row 0. It goes
    ''' back to -1 after a search that reaches the end without a match, and after Zamijeni sve.
    ''' </summary>
    Dim Pronadjeno As Integer = -1

    Public Sub New()
        ComboBox1 = New System.Windows.Forms.ComboBox()
        TextBox1 = New System.Windows.Forms.TextBox()
        TextBox2 = New System.Windows.Forms.TextBox()
        Button1 = New System.Windows.Forms.Button()
        Button2 = New System.Windows.Forms.Button()
        Button3 = New System.Windows.Forms.Button()
        Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Dim Natpisi() As String = {"Kolona", "Traži", "Zamijeni sa"}
        For i As Integer = 0 To 2
            Me.Controls.Add(New System.Windows.Forms.Label With {.Text = Natpisi(i), .Location = New System.Drawing.Point(12, 15 + i * 30), .Size = New System.Drawing.Size(80, 20)})
        Next
        ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox1.Location = New System.Drawing.Point(95, 12)
        ComboBox1.Name = "ComboBox1"
        ComboBox1.Size = New System.Drawing.Size(260, 21)
        TextBox1.Location = New System.Drawing.Point(95, 42)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New System.Drawing.Size(260, 20)
        TextBox2.Location = New System.Drawing.Point(95, 72)
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New System.Drawing.Size(260, 20)
        Dim Dugmad() As System.Windows.Forms.Button = {Button1, Button2, Button3, Button4}
        Dim Tekst() As String = {"Traži sljedeće", "Zamijeni", "Zamijeni sve", "Zatvori"}
        For i As Integer = 0 To 3
            Dugmad(i).Location = New System.Drawing.Point(370, 10 + i * 30)
            Dugmad(i).Name = "Button" & (i + 1)
            Dugmad(i).Size = New System.Drawing.Size(110, 26)
            Dugmad(i).Text = Tekst(i)
        Next
        Me.Controls.AddRange(New System.Windows.Forms.Control() {ComboBox1, TextBox1, TextBox2, Button1, Button2, Button3, Button4})
        ' Enter runs Traži sljedeće and Escape closes the window.
        Me.AcceptButton = Button1
        Me.CancelButton = Button4
        Me.ClientSize = New System.Drawing.Size(490, 135)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFindReplace"
        Me.Text = "Traži i zamijeni u stavkama naloga"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmFindReplace_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each Kol As DataGridViewColumn In frmKnjizenje.DataGridView2.Columns
            ' Column 0 is left out because Zamijeni reads each line's id from it. Hidden columns
            ' are left out as well.
            If Kol.Visible And Kol.Index > 0 Then ComboBox1.Items.Add(Kol.HeaderText)
        Next
        ' Appending "" turns a Nothing KolonaTrazenje into an empty string. If no header matches,
        ' IndexOf gives -1 and the next line falls back to the first column.
        ComboBox1.SelectedIndex = ComboBox1.Items.IndexOf(KolonaTrazenje & "")
        If ComboBox1.SelectedIndex = -1 And ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The column is found by its header text, so if two columns share a header the first one wins.
    ''' Nothing is returned when the list is empty.
    ''' </summary>
    Private Function Kolona() As DataGridViewColumn
        For Each Kol As DataGridViewColumn In frmKnjizenje.DataGridView2.Columns
            If Kol.HeaderText = ComboBox1.Text Then Return Kol
        Next
        Return Nothing
    End Function

    Private Function Ima(ByVal Red As Integer) As Boolean
        ' The search reads the text as shown in the grid (FormattedValue), not the stored value.
        ' Appending "" keeps an empty cell from failing.
        Dim Vrijednost As String = frmKnjizenje.DataGridView2.Rows(Red).Cells(Kolona.Index).FormattedValue & ""
        ' The match ignores case. An empty search text never matches.
        Return TextBox1.Text <> "" And InStr(1, Vrijednost, TextBox1.Text, CompareMethod.Text) > 0
    End Function

    ' Traži: the next line after the one found last; past the last line it starts again from the top.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Kolona() Is Nothing Then Exit Sub
        ' If no later row matches, the message is shown and Pronadjeno is reset. For example, with
        ' 10 rows, Pronadjeno = 7 and a match only in row 2, rows 8 and 9 fail, and the next click
        ' finds row 2.
        For Red As Integer = Pronadjeno + 1 To frmKnjizenje.DataGridView2.Rows.Count - 1
            If Ima(Red) Then
                Pronadjeno = Red
                frmKnjizenje.DataGridView2.CurrentCell = frmKnjizenje.DataGridView2.Rows(Red).Cells(Kolona.Index)
                Exit Sub
            End If
        Next
        Pronadjeno = -1
        MsgBox("Traženi tekst nije pronađen")
    End Sub

    Private Sub Zamijeni(ByVal Red As Integer)
        Dim Grid As DataGridView = frmKnjizenje.DataGridView2
        ' The UPDATE is keyed on the id in column 0, so a row without one is skipped.
        If Grid.Rows(Red).Cells(0).Value & "" = "" Then Exit Sub
        ' Every occurrence is replaced, ignoring case (start 1, count -1). For example, "Kupac
        ' abc" with "ABC" → "XYZ" gives "Kupac XYZ". The whole shown text is written back, so a
        ' formatted number is stored as that text.
        Dim Novo As String = Replace(Grid.Rows(Red).Cells(Kolona.Index).FormattedValue & "", TextBox1.Text, TextBox2.Text, 1, -1, CompareMethod.Text)
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = dbe.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        ' The column name is spliced into the SQL in brackets from DataPropertyName. The new value
        ' and the id go in as parameters, and the value is typed as Text(255).
        Dim qd As DAO.QueryDef = db.CreateQueryDef("", "PARAMETERS pVrijednost Text ( 255 ), pId Long; UPDATE dnevnik SET [" & Kolona.DataPropertyName & "] = pVrijednost WHERE id = pId")
        qd.Parameters("pVrijednost").Value = Novo
        qd.Parameters("pId").Value = CLng(Grid.Rows(Red).Cells(0).Value)
        qd.Execute()
        db.Close()
    End Sub

    ' Zamijeni: the line found by Traži, then the next one is sought.
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Kolona() Is Nothing Then Exit Sub
        ' With no current find, or a row that no longer holds the text, the button only searches.
        If Pronadjeno = -1 OrElse Not Ima(Pronadjeno) Then
            Button1_Click(Nothing, Nothing)
            Exit Sub
        End If
        Zamijeni(Pronadjeno)
        frmKnjizenje.Timer1.Enabled = True
        ' This search runs before the timer can tick, so it still sees the old grid. It starts
        ' after the row just replaced.
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Kolona() Is Nothing Then Exit Sub
        Dim Broj As Integer = 0
        ' Every row is checked from the top, whatever Pronadjeno holds. Each replacement opens and
        ' closes the TMP database on its own. Broj counts the rows where the text was found.
        For Red As Integer = 0 To frmKnjizenje.DataGridView2.Rows.Count - 1
            If Ima(Red) Then
                Zamijeni(Red)
                Broj = Broj + 1
            End If
        Next
        Pronadjeno = -1
        frmKnjizenje.Timer1.Enabled = True
        MsgBox("Zamijenjeno u " & Broj & " stavki")
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
End Class
