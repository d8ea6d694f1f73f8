''' <summary>
''' Lists bank statements from the current business year's izvodi database in a grid, filtered by
''' the bank chosen in the combo box. The chosen statement's bank, date and number are then handed
''' to frmKnjizenjeIzvoda.OtvoriIzvod. Load fills the grid for all banks before the combo box is
''' filled, then sets LoadF so later bank changes reload the grid. Clicking a row header stores the
''' statement and moves the combo box to that row's bank. RowKlik keeps that combo change from
''' reloading the grid and clearing the choice.
''' </summary>
Public Class frmOtvoriIzvode
   Private LoadF, RowKlik As Integer
   Private BrojIzvoda As String
   Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
      Me.Close()
   End Sub

   Private Sub frmOtvoriIzvode_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
      ZaglavljaRedova(DataGridView1)
      Call LoadIzvodi("SVE BANKE")
      loadComboBank()
      LoadF = 1
   End Sub
   Private Sub loadComboBank()
      Dim dbZaposleni As New DAO.DBEngine
      Dim myDbZaposleni As DAO.Database
      myDbZaposleni = dbZaposleni.OpenDatabase(FIRMA_PATH & "\izvodi.mdb")
      Dim rsZaposleni As DAO.Recordset
      rsZaposleni = myDbZaposleni.OpenRecordset("select * from banke  ORDER BY ID")
      ' "SVE BANKE" is added first, so index 0 matches the literal LoadIzvodi tests for listing
      ' every bank.
      ComboBox1.Items.Add("SVE BANKE")
      While rsZaposleni.EOF = False
         ' The null check uses field 1, but the name shown comes from field 2.
         If Not IsDBNull(rsZaposleni.Fields(1).Value) Then
            ComboBox1.Items.Add(rsZaposleni.Fields(2).Value)
         End If
         rsZaposleni.MoveNext()
      End While
      ' This fires SelectedIndexChanged, but LoadF is still 0 here, so the grid loaded by Load
      ' isn't rebuilt.
      ComboBox1.SelectedIndex = 0
      myDbZaposleni.Close()
   End Sub
   Private Sub LoadIzvodi(ByVal BANKA As String)
      DataGridView1.Rows.Clear()
      Dim dbIzvodi As New DAO.DBEngine
      Dim myDbIzvodi As DAO.Database
      ' A missing year database is created by copying the application's template before it is
      ' opened.
      If FileExists(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\izvodi.mdb") = False Then
         IO.File.Copy(appPath & "\template\izvodi.mdb", FIRMA_PATH & "\" & POSLOVNA_GODINA & "\izvodi.mdb")
      End If
      myDbIzvodi = dbIzvodi.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\izvodi.mdb")

      Dim rsIzvodi As DAO.Recordset
      If BANKA = "SVE BANKE" Then
         rsIzvodi = myDbIzvodi.OpenRecordset("select * from izvodi_osnovna  ORDER BY val(brojizvoda)")
      Else
         Dim qdIzvodi As DAO.QueryDef
         ' The bank name is bound as a parameter, and val() sorts numbers numerically, so "10"
         ' follows "9".
         qdIzvodi = myDbIzvodi.CreateQueryDef("", "PARAMETERS pBanka Text; select * from izvodi_osnovna where banka = pBanka ORDER BY val(brojizvoda)")
         qdIzvodi.Parameters("pBanka").Value = BANKA
         rsIzvodi = qdIzvodi.OpenRecordset()
      End If
      While rsIzvodi.EOF = False
         If Not IsDBNull(rsIzvodi.Fields(1).Value) Then
            ' Fields 0 to 5 fill the grid columns in order, so cell 1 is the number, cell 2 the
            ' bank and cell 4 the date read on row header click.
            DataGridView1.Rows.Add(rsIzvodi.Fields(0).Value, rsIzvodi.Fields(1).Value, rsIzvodi.Fields(2).Value, rsIzvodi.Fields(3).Value, rsIzvodi.Fields(4).Value, rsIzvodi.Fields(5).Value)
         End If
         rsIzvodi.MoveNext()
      End While
      myDbIzvodi.Close()
   End Sub

   Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
      If LoadF = 0 Or RowKlik = 1 Then Exit Sub
      ' Changing the bank drops the chosen statement, so Button1 needs a new row pick.
      TextBox1.Text = ""
      BrojIzvoda = ""
      Call LoadIzvodi(ComboBox1.Text)
   End Sub

   Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

   End Sub

    Private Sub DataGridView1_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.RowEnter

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
      ' An empty date means no row header has been clicked for the listed statements.
      If TextBox1.Text = "" Then
         MsgBox("Označite izvod")
         Exit Sub
      End If
      frmKnjizenjeIzvoda.OtvoriIzvod(ComboBox1.Text, TextBox1.Text, BrojIzvoda)
      Me.Close()
    End Sub

   Private Sub DataGridView1_RowHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
      RowKlik = 1
      TextBox1.Text = Format(CDate(DataGridView1.CurrentRow.Cells(4).Value), "dd.MM.yyyy")
      BrojIzvoda = DataGridView1.CurrentRow.Cells(1).Value
      Dim ComboItemsCount As Integer
      ComboItemsCount = ComboBox1.Items.Count
      For i = 0 To ComboItemsCount - 1
         ' If no item equals the row's bank, the combo box keeps its current selection.
         If ComboBox1.Items(i) = DataGridView1.CurrentRow.Cells(2).Value Then
            ComboBox1.SelectedIndex = i
            Exit For
         End If
      Next
      RowKlik = 0
   End Sub
End Class
