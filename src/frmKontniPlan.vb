''' <summary>
''' The company's chart of accounts, table kontniplan of KONTA_A: list and filter it, add, edit
''' and delete an account. Column 0 is the account, 1 its name, 2 "Konto ima partnera".
''' </summary>
Public Class frmKontniPlan
    ' The account of the row being edited, so its row is found even when the account is changed.
    Dim StariKonto As String = ""

    Private Sub frmKontniPlan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DatagridREFRESH()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from KONTA_A on every call; it runs on load, on each keystroke in the
    ''' filter box, and after every delete or save, so the current filter always stays applied.
    ''' </summary>
    Sub DatagridREFRESH()
        Dim conStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & KONTA_A
        Dim con As New OleDb.OleDbConnection(conStr)
        Dim ds As New DataSet
        Dim myAdapter As OleDb.OleDbDataAdapter

        ' An empty filter lists the whole plan; otherwise accounts starting with the text or names
        ' containing it.
        If TextBox1.Text = "" Then
            myAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM kontniplan ORDER BY konto", con)
        Else
            ' OleDb parameters are positional, so the three AddWithValue calls must stay in the
            ' order of the question marks. For example, the filter "20" gives LEFT(konto, 2) =
            ' '20' or nazivkonta like '%20%'.
            myAdapter = New OleDb.OleDbDataAdapter("SELECT * FROM kontniplan WHERE LEFT(konto, ?) = ? or nazivkonta like ? ORDER BY konto", con)
            myAdapter.SelectCommand.Parameters.AddWithValue("@duzina", Len(TextBox1.Text))
            myAdapter.SelectCommand.Parameters.AddWithValue("@konto", TextBox1.Text)
            myAdapter.SelectCommand.Parameters.AddWithValue("@nazivkonta", "%" & TextBox1.Text & "%")
        End If
        con.Open()
        myAdapter.Fill(ds, "kontniplan")
        DataGridView1.DataSource = ds.Tables("kontniplan")
        con.Close()

        ' Headers can be set only after the table is bound, because the columns are created by
        ' that binding; which fields they name depends on the column order of kontniplan.
        DataGridView1.Columns(0).HeaderText = "Konto"
        DataGridView1.Columns(1).HeaderText = "Naziv konta"
        DataGridView1.Columns(2).HeaderText = "Konto ima partnera"
        For i = 3 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).Visible = False
        Next
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        DatagridREFRESH()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An empty StariKonto together with the "Dodaj" caption puts Button4 into add mode.
        StariKonto = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        CheckBox1.Checked = False
        Button4.Text = "Dodaj"
        GroupBox1.Visible = True
        TextBox2.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        StariKonto = DataGridView1.CurrentRow.Cells(0).Value.ToString
        TextBox2.Text = StariKonto
        TextBox3.Text = DataGridView1.CurrentRow.Cells(1).Value.ToString
        ' Val of the cell text decides the box: "1" ticks it, while "0" or "" leaves it clear.
        CheckBox1.Checked = (Val(DataGridView1.CurrentRow.Cells(2).Value.ToString) <> 0)
        Button4.Text = "Spremi"
        GroupBox1.Visible = True
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim konto As String = DataGridView1.CurrentRow.Cells(0).Value.ToString
        Dim naziv As String = DataGridView1.CurrentRow.Cells(1).Value.ToString

        If MsgBox("Da li zelite da izbrisete konto: " & vbNewLine & konto & " - " & naziv, MsgBoxStyle.YesNo) = vbNo Then Exit Sub

        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = dbe.OpenDatabase(KONTA_A)
        ' The PARAMETERS clause declares pKonto as Text, so the account is passed as a value;
        ' every row with that account is deleted.
        Dim qd As DAO.QueryDef = db.CreateQueryDef("", "PARAMETERS pKonto Text; delete from kontniplan where konto = pKonto")
        qd.Parameters("pKonto").Value = konto
        qd.Execute()
        db.Close()
        DatagridREFRESH()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim dbe As New DAO.DBEngine
        Dim db As DAO.Database = dbe.OpenDatabase(KONTA_A)
        Dim rs As DAO.Recordset

        ' The caption is the mode, as in frmPartneri: "Dodaj" adds a row, "Spremi" edits one.
        If Button4.Text = "Dodaj" Then
            rs = db.OpenRecordset("kontniplan")
            rs.AddNew()
            ' Columns the form does not fill get 0 or "" by their DAO type.
            For i = 2 To rs.Fields.Count - 1
                ' These are the DAO numeric and date field types (3 Integer, 4 Long, 5 Currency, 8
                ' Date). All other types get an empty string.
                If rs.Fields(i).Type = 3 Or rs.Fields(i).Type = 4 Or rs.Fields(i).Type = 5 Or rs.Fields(i).Type = 8 Then
                    rs.Fields(i).Value = 0
                Else
                    rs.Fields(i).Value = ""
                End If
            Next
        Else
            ' The row is looked up by StariKonto, not by TextBox2, so changing the account in the
            ' editor changes that row's key rather than adding a new row.
            Dim qd As DAO.QueryDef = db.CreateQueryDef("", "PARAMETERS pKonto Text; select * from kontniplan where konto = pKonto")
            qd.Parameters("pKonto").Value = StariKonto
            rs = qd.OpenRecordset()
            rs.Edit()
        End If

        ' Only the account is trimmed; frmMain also trims every konto when a company is chosen.
        rs.Fields(0).Value = Trim(TextBox2.Text)
        rs.Fields(1).Value = TextBox3.Text
        ' The flag is stored as 1 or 0, which the Val test in Button2_Click reads back.
        rs.Fields(2).Value = If(CheckBox1.Checked, 1, 0)
        rs.Update()
        db.Close()

        GroupBox1.Visible = False
        DatagridREFRESH()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Closing the editor writes nothing; its fields keep their text until Button1 or Button2
        ' resets them.
        GroupBox1.Visible = False
    End Sub

End Class
