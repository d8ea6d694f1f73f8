''' <summary>
''' Opens a posted voucher: the vouchers of the business year (knjizenja.mdb nalozi) in a list, and
''' Otvori or a double click on a row hands its number to OtvoriNalog.
''' </summary>
Public Class frmOtvaranjeNaloga
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' The grid is read-only and allows only one selected full row, so CurrentRow always stands for
    ''' a single voucher, and Button1_Click reads that voucher's number from it.
    ''' </summary>
    Public Sub New()
        DataGridView1 = New System.Windows.Forms.DataGridView()
        Button1 = New System.Windows.Forms.Button()
        Button2 = New System.Windows.Forms.Button()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.ReadOnly = True
        DataGridView1.MultiSelect = False
        DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        ' Rows.Add in the Load handler fills cells by position, so its values must stay in this
        ' column order. Button1_Click also relies on the voucher number being cell 0.
        DataGridView1.Columns.Add("brojnaloga", "Broj naloga")
        DataGridView1.Columns.Add("opisnaloga", "Opis naloga")
        DataGridView1.Columns.Add("datumotvaranja", "Datum otvaranja")
        DataGridView1.Columns.Add("datumzatvaranja", "Datum zatvaranja")
        DataGridView1.Columns.Add("duguje", "Duguje")
        DataGridView1.Columns.Add("potrazuje", "Potražuje")
        DataGridView1.Columns(1).Width = 300
        DataGridView1.Location = New System.Drawing.Point(0, 0)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.Size = New System.Drawing.Size(800, 420)
        DataGridView1.TabIndex = 0
        Button1.Location = New System.Drawing.Point(584, 428)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(100, 30)
        Button1.TabIndex = 1
        Button1.Text = "Otvori"
        Button2.Location = New System.Drawing.Point(690, 428)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(100, 30)
        Button2.TabIndex = 2
        Button2.Text = "Zatvori"
        ' Enter runs Otvori and Esc runs Zatvori, so the window can be used from the keyboard
        ' alone.
        Me.AcceptButton = Button1
        Me.CancelButton = Button2
        Me.ClientSize = New System.Drawing.Size(800, 466)
        Me.Controls.Add(DataGridView1)
        Me.Controls.Add(Button1)
        Me.Controls.Add(Button2)
        Me.Name = "frmOtvaranjeNaloga"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Otvaranje naloga iz arhive"
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOtvaranjeNaloga_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The callers set the wait cursor before showing this window.
        If Me.Owner IsNot Nothing Then Me.Owner.Cursor = Cursors.Default
        Dim dbe As New DAO.DBEngine
        ' Each business year has its own knjizenja.mdb, found under the company folder in a
        ' subfolder named after POSLOVNA_GODINA.
        Dim db As DAO.Database = dbe.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' val() sorts the numbers numerically. A text sort would put "10" between "1" and "2";
        ' with val() it comes after "9".
        Dim rs As DAO.Recordset = db.OpenRecordset("select * from nalozi order by val(brojnaloga)")
        While Not rs.EOF
            ' Appending "" turns a Null field into an empty string, so the grid never receives a
            ' database null. Format with "0.00" gives two decimals, so 1234.5 is shown as 1234.50.
            DataGridView1.Rows.Add(rs.Fields("brojnaloga").Value & "", rs.Fields("opisnaloga").Value & "", rs.Fields("datumotvaranja").Value & "", _
                                   rs.Fields("datumzatvaranja").Value & "", Format(rs.Fields("duguje").Value, "0.00"), Format(rs.Fields("potrazuje").Value, "0.00"))
            ' Without MoveNext the loop would never reach EOF and would add the same row forever.
            rs.MoveNext()
        End While
        ' The grid keeps only the strings copied out of the recordset, so the database can be
        ' closed before the user chooses a row.
        db.Close()
        ' The last voucher is the one chosen at first.
        If DataGridView1.Rows.Count > 0 Then DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The Load handler already selects a row whenever one exists, so this message shows mainly
        ' when the year has no vouchers.
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Označite nalog")
            Exit Sub
        End If
        Dim Broj As String = DataGridView1.CurrentRow.Cells(0).Value
        ' The window closes before OtvoriNalog runs, so the voucher opens after this list is gone.
        Me.Close()
        OtvoriNalog(Broj)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A RowIndex of -1 means the column header, so double-clicking a header opens nothing.
        ' Button1_Click uses neither argument, so passing Nothing is harmless.
        If e.RowIndex >= 0 Then Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
