' Lists per-date totals of the dnevnikblagajne rows whose vrsta equals BLAGAJNAD, read from the
' company-year knjizenja.mdb, and lets the user pick a date. Picking copies that date's
' dnevnikblagajne rows, and the dnevnik rows whose datumblagajne matches it, into the per-company
' temporary database, then updates frmDnevnikBlagajne and closes. Both handlers rely on the shared
' FIRMA_PATH, POSLOVNA_GODINA and BLAGAJNAD values; the copy also uses appPath and FIRMA_SIFRA.
Imports System.Data
Imports System.Data.OleDb
Public Class frmOpenDB
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub frmOpenDB_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim strConnect As String
        Dim sSQL As String
        strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
        & FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb"

        ' Subtracts summed izlaz from summed ulaz per datum, so a date with ulaz 150 and izlaz 40
        ' gives Expr1 110; ordering by cdate(datum) sorts by date, newest first, rather than as
        ' text.
        sSQL = "SELECT DISTINCTROW dnevnikblagajne.datum, Sum(dnevnikblagajne.ulaz) AS [Sum Of ulaz], Sum(dnevnikblagajne.izlaz) AS [Sum Of izlaz], [Sum Of ulaz]-[Sum Of izlaz] AS Expr1
FROM dnevnikblagajne
WHERE (((dnevnikblagajne.vrsta)= " & BLAGAJNAD & "))
GROUP BY dnevnikblagajne.datum
ORDER BY cdate(dnevnikblagajne.datum) desc"


        Dim cn As New OleDb.OleDbConnection(strConnect)
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sSQL, cn)


        cn.Open()
        da.Fill(ds, "dnevnikblagajne")
        DataGridView1.DataSource = ds.Tables("dnevnikblagajne")
        cn.Close()
        ds = Nothing
        da = Nothing

        '3. customizirat datagrid
        '===========================================================================
        DataGridView1.Columns(0).HeaderText = "Datum"
        ' Column indexes follow the SELECT order: 0 datum, 1 and 2 the sums, 3 the difference.
        DataGridView1.Columns(1).HeaderText = "Ulaz"
        DataGridView1.Columns(2).HeaderText = "Izlaz"
        DataGridView1.Columns(3).HeaderText = "Saldo"

        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(1).DefaultCellStyle.BackColor = Color.PaleGreen
        DataGridView1.Columns(2).DefaultCellStyle.BackColor = Color.Bisque

        ' Two decimals are shown, so a balance of 110 appears as 110.00.
        DataGridView1.Columns(1).DefaultCellStyle.Format = "0.00"
        DataGridView1.Columns(2).DefaultCellStyle.Format = "0.00"
        DataGridView1.Columns(3).DefaultCellStyle.Format = "0.00"

        DataGridView1.Columns(0).Width = 80
        DataGridView1.Columns(1).Width = 148
        DataGridView1.Columns(2).Width = 148
        DataGridView1.Columns(3).Width = 148

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sDatum As String
        Dim sBrojNaloga As String

        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        ' Cell 0 holds the datum text, reused as the literal in both WHERE clauses below.
        sDatum = DataGridView1.CurrentRow.Cells(0).Value
        Me.Cursor = Cursors.WaitCursor

        Dim oDnevni As New DAO.DBEngine

        Dim dbsFIK As DAO.Database
        Dim rstFIK As DAO.Recordset

        Dim dbsDnevniTmp As DAO.Database
        Dim rstDnevniTMP As DAO.Recordset

        ' BRISI TABELU DNEVNIKTMP
        '-----------------------------------------------------
        dbsFIK = oDnevni.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\knjizenja.mdb")
        ' Doubling single quotes keeps a quote in the date text from ending the SQL string
        ' literal.
        rstFIK = dbsFIK.OpenRecordset("select * from dnevnikblagajne where datum = '" & Replace(sDatum, "'", "''") & "' and vrsta = " & BLAGAJNAD)

        dbsDnevniTmp = oDnevni.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")


        ' Clearing first leaves the temporary table holding only the chosen date's rows.
        dbsDnevniTmp.Execute("delete * from dnevnikblagajne")
        rstDnevniTMP = dbsDnevniTmp.OpenRecordset("dnevnikblagajne")

        Do While Not rstFIK.EOF
            ' Overwritten on every row, so afterwards it holds the last row's brojnaloga, or stays
            ' Nothing when no row matched.
            sBrojNaloga = rstFIK.Fields.Item("brojnaloga").Value

            With rstDnevniTMP
                .AddNew()
                Dim a1 As Integer
                Dim fldCountb As Integer = rstDnevniTMP.Fields.Count - 1
                ' Copies by position from index 1 to the target's last field, so field 0 is
                ' skipped and the source must have the same field order and at least as many
                ' fields.
                For a1 = 1 To fldCountb
                    .Fields(a1).Value = rstFIK.Fields(a1).Value
                Next a1
                .Update()
            End With

            rstFIK.MoveNext()
        Loop

        rstFIK = dbsFIK.OpenRecordset("select * from dnevnik where datumblagajne ='" & Replace(sDatum, "'", "''") & "' ")

        ' Only when this query finds rows is dnevniktmpbl cleared and refilled and the other
        ' form's labels updated; otherwise dnevniktmpbl keeps its earlier contents.
        If rstFIK.RecordCount > 0 Then

            dbsDnevniTmp.Execute("delete * from dnevniktmpbl")
            rstDnevniTMP = dbsDnevniTmp.OpenRecordset("dnevniktmpbl")

            Do While Not rstFIK.EOF
                With rstDnevniTMP
                    .AddNew()
                    Dim a As Integer
                    Dim fldCount As Integer = rstDnevniTMP.Fields.Count - 1
                    For a = 1 To fldCount
                        .Fields(a).Value = rstFIK.Fields(a).Value
                    Next a
                    .Update()
                End With

                rstFIK.MoveNext()
            Loop

            frmDnevnikBlagajne.ZBIR()
            frmDnevnikBlagajne.TextBox6.Text = "Blagajna " & sDatum
            frmDnevnikBlagajne.Label3.Text = sBrojNaloga
            frmDnevnikBlagajne.TabControl1.TabPages(1).Text = "Pregled naloga u FIK"

        End If
        ' Both databases are closed before the other form refreshes its grid.
        dbsDnevniTmp.Close()
        dbsFIK.Close()

        Me.Cursor = Cursors.Default
        frmDnevnikBlagajne.Datagrid1REFRESH()
        frmDnevnikBlagajne.TabControl1.SelectedIndex = 0

        Me.Close()
    End Sub

End Class
