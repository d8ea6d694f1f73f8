' Shows the FIRME table in DataGridView1 and, in DataGridView2, the poslovnejedinice rows whose
' jibfirme equals the shared JIB. Clicking a row header in the upper grid stores JIB and
' FIRMANAZIV and reloads the lower grid; clicking one in the lower grid stores JIBPJ. Add and edit
' buttons open frmFirma or frmPJ, then pump messages until that window sets the global
' POP_UP_ZATVOREN to 1, and then reload the affected grid. Deletes run parameterised DAO queries
' and reload through a one-shot timer. Column widths are read from quaviria.ini after each reload
' and written back there when the form closes.
Imports System.Data.OleDb

Public Class frmFirme
    ''' <summary>
    ''' Shared fields keep their values across form instances and can be read by other forms; JIB
    ''' holds column 1 of the chosen upper-grid row.
    ''' </summary>
    Public Shared JIB As String
    Public Shared FIRMANAZIV As String
    Public Shared JIBPJ As String

    Dim tt As ToolTip
    ''' <summary>
    ''' Counts wait loops still running. POP_UP_ZATVOREN goes back to 0 only when the count reaches
    ''' 0. With two nested waits, the inner one exits at depth 1 and leaves the flag at 1, so the
    ''' outer one also sees it and exits at depth 0, which resets the flag.
    ''' </summary>
    Dim cekanjeDubina As Integer


    Private Sub frmFirme_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated

    End Sub

    ''' <summary>
    ''' Starts at column 1 because column 0 is hidden in both grids. Keys come from Str(i), which
    ''' puts a leading space before positive numbers, such as " 3". SirineKolonaDG1 and
    ''' SirineKolonaDG2 build their keys the same way, so the keys match.
    ''' </summary>
    Private Sub frmFirme_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim c As New IniFile(appPath & "\quaviria.ini")

        Dim i As Integer
        For i = 1 To DataGridView1.Columns.Count - 1
            c.PutINISetting("FRMFIRMEDATAGRID1", Str(i), DataGridView1.Columns(i).Width)
        Next i

        For i = 1 To DataGridView2.Columns.Count - 1
            c.PutINISetting("FRMFIRMEDATAGRID2", Str(i), DataGridView2.Columns(i).Width)
        Next i

    End Sub

    ''' <summary>
    ''' Each time the form gets focus, the firm grid is reloaded through the refresh button's
    ''' handler.
    ''' </summary>
    Private Sub frmFirme_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus

        Button7_Click(Nothing, Nothing)

    End Sub

    Private Sub frmFirme_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ZaglavljaRedova(DataGridView1, DataGridView2)
        DOKUMENT_OTVOREN = "REGISTARFIRMI"

        If LICENSA = 21 Then

        Else

            Dim sqlqueryCount As String
            Dim dbEng As DAO.DBEngine
            Dim db As DAO.Database
            Dim rsCount As DAO.Recordset

            dbEng = New DAO.DBEngine
            db = dbEng.OpenDatabase(PATH_GLAVNA_BAZA)

            sqlqueryCount = "select * from firme"
            rsCount = db.OpenRecordset(sqlqueryCount)

            ' DAO RecordCount only counts records visited so far, so MoveLast is needed before it
            ' gives the full total.
            If rsCount.RecordCount > 0 Then
                rsCount.MoveLast()
            End If

            Dim brojFirmi As Integer
            brojFirmi = rsCount.RecordCount

            db.Close()

        End If


        tt = New ToolTip With {
            .AutoPopDelay = 5000,
            .InitialDelay = 250,
            .ReshowDelay = 250,
            .BackColor = Color.Yellow}
        tt.SetToolTip(Button1, "Dodaj novu firmu")
        tt.SetToolTip(Button2, "Uredi oznacenu firmu")
        tt.SetToolTip(Button3, "Izbrisi oznacenu firmu")
        tt.SetToolTip(Button7, "Osvjezi podatke o firmama")

        tt.SetToolTip(Button6, "Dodaj novu poslovnu jedinicu")
        tt.SetToolTip(Button5, "Uredi oznacenu poslovnu jedinicu")
        tt.SetToolTip(Button4, "Izbrisi oznacenu poslovnu jediniciu")
        tt.SetToolTip(Button8, "Osvjezi podatke o poslovnim jeedinicam")

        WindowState = FormWindowState.Maximized

        ' The unit grid loads with whatever JIB is left from earlier use, because the field is
        ' Shared.
        DatagridREFRESH()
        DatagridPJREFRESH()

    End Sub

    Private Sub frmFirme_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' For example, a form 1000 wide with a grid Left of 12 gives both grids a width of 1000 -
        ' 48 = 952.
        DataGridView1.Width = Me.Width - DataGridView1.Left * 4
        DataGridView2.Width = DataGridView1.Width

        ' The upper grid takes half of the height below its top. With Height 800 and Top 40, it
        ' gets 380.
        DataGridView1.Height = (Me.Height - DataGridView1.Top) / 2

        ' Continuing that example, the lower grid starts at 40 + 380 + 40 + 10 = 470 and gets a
        ' height of 380 - 80 = 300.
        DataGridView2.Top = DataGridView1.Top + DataGridView1.Height + DataGridView1.Top + 10
        DataGridView2.Height = DataGridView1.Height - DataGridView1.Top * 2

        ' Label2 sits below the upper grid at the same offset Label1 has from the top of the form,
        ' and the unit buttons are raised by a third of the label height to line up with it.
        Label2.Top = DataGridView1.Top + DataGridView1.Height + Label1.Top

        Button4.Top = Label2.Top - Label2.Height / 3
        Button5.Top = Label2.Top - Label2.Height / 3
        Button6.Top = Label2.Top - Label2.Height / 3
        Button8.Top = Label2.Top - Label2.Height / 3

    End Sub

    Private Sub frmFirme_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub QUAVIRIADataSetBindingSource_CurrentChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim sqlqueryCount As String
        Dim dbEng As DAO.DBEngine
        Dim db As DAO.Database
        Dim rsCount As DAO.Recordset

        dbEng = New DAO.DBEngine
        db = dbEng.OpenDatabase(PATH_GLAVNA_BAZA)

        sqlqueryCount = "select * from firme"
        rsCount = db.OpenRecordset(sqlqueryCount)

        ' MoveLast makes RecordCount hold the full row count, as in the load handler.
        If rsCount.RecordCount > 0 Then
            rsCount.MoveLast()
        End If

        Dim brojFirmi As Integer
        brojFirmi = rsCount.RecordCount

        db.Close()

        frmFirma.Show(frmMain)
        ' The caption is "Dodaj" here and "Spremi" in Button2_Click; frmFirma is also sent
        ' LoadData only in the edit case.
        frmFirma.Button1.Text = "Dodaj"

        If DIR_ePDV_FOLDER <> "" Then
            frmFirma.TextBox9.Text = DIR_ePDV_FOLDER
        End If


        ' The popup signals that it has closed only by setting POP_UP_ZATVOREN to 1. DoEvents
        ' keeps the interface running while this handler stays blocked, and the grid reloads only
        ' after that signal.
        POP_UP_ZATVOREN = 0

        cekanjeDubina += 1
        While True
            Application.DoEvents()
            If POP_UP_ZATVOREN = 1 Then
                DatagridREFRESH()
                cekanjeDubina -= 1
                If cekanjeDubina = 0 Then POP_UP_ZATVOREN = 0
                Exit While
            End If
        End While


    End Sub

    Private Sub DatagridREFRESH()

        Dim PATH_FIRME As String

        PATH_FIRME = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PATH_GLAVNA_BAZA

        ' Rows are ordered by JIB, and the grid is rebuilt from a new DataSet on every call, so
        ' edits made elsewhere show up here.
        Dim Query As String = "SELECT * FROM FIRME ORDER BY JIB"

        ' Create new OleDbConnection and OleDbAdapter objects.
        Dim connection As New OleDbConnection(PATH_FIRME)
        Dim dataset As New DataSet
        Dim adapter As New OleDbDataAdapter(Query, connection)

        ' Open connection and fill Dataset.
        connection.Open()
        adapter.Fill(dataset, "firme")

        DataGridView1.DataSource = dataset.Tables("firme")

        connection.Close()

        ' Column 0 is hidden, and SirineKolonaDG1 also hides columns 8 onward.
        DataGridView1.Columns(0).Visible = False

        SirineKolonaDG1()

    End Sub

    Public Sub DatagridPJREFRESH()

        Dim PATH_FIRME As String

        PATH_FIRME = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PATH_GLAVNA_BAZA

        Dim Query As String = "SELECT * FROM poslovnejedinice where jibfirme = ? order by id"

        ' Create new OleDbConnection and OleDbAdapter objects.
        Dim connection As New OleDbConnection(PATH_FIRME)
        Dim dataset As New DataSet
        Dim adapter As New OleDbDataAdapter(Query, connection)
        ' OleDb binds "?" parameters by position, so the name is only a label. If(JIB, "") turns
        ' Nothing into an empty string, so before any selection only rows with an empty jibfirme
        ' can match.
        adapter.SelectCommand.Parameters.AddWithValue("jibfirme", If(JIB, ""))

        ' Open connection and fill Dataset.
        connection.Open()
        adapter.Fill(dataset, "poslovnejedinice")

        DataGridView2.DataSource = dataset.Tables("poslovnejedinice")

        DataGridView2.Refresh()

        connection.Close()

        ' These fixed indexes need the table to have at least ten columns; with fewer, the indexer
        ' throws.
        DataGridView2.Columns(0).Visible = False
        DataGridView2.Columns(1).Visible = False

        DataGridView2.Columns(8).HeaderText = "Tip poslovne jedinice"
        DataGridView2.Columns(9).HeaderText = "Sifra poslovne jedinice u programu ePDV"

        SirineKolonaDG2()

    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click


        ' In VB, comparing a Nothing string with "" gives equal, so an unset JIB fails this test
        ' just as an empty one does.
        If JIB <> "" Then
            frmFirma.Show(frmMain)
            frmFirma.Button1.Text = "Spremi"
            frmFirma.LoadData()
            POP_UP_ZATVOREN = 0
            cekanjeDubina += 1

            While True
                Application.DoEvents()
                If POP_UP_ZATVOREN = 1 Then
                    DatagridREFRESH()
                    cekanjeDubina -= 1
                    If cekanjeDubina = 0 Then POP_UP_ZATVOREN = 0
                    Exit While
                End If
            End While



        Else
            MsgBox("Oznacite firmu")
        End If

    End Sub

    Private Sub DataGridView1_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        ' If CurrentRow or a cell value is Nothing, the failing line is skipped and the old value
        ' stays; the lines after it still run.
        On Error Resume Next
        ' Cell 1 becomes the firm key and cell 3 the name, and the lower grid then reloads for the
        ' new key.
        JIB = DataGridView1.CurrentRow.Cells(1).Value.ToString()
        FIRMANAZIV = DataGridView1.CurrentRow.Cells(3).Value.ToString()
        DatagridPJREFRESH()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        If JIB <> "" Then

            Dim msg As MsgBoxResult

            msg = MsgBox("Da li zelite da izbrisete firmu sa jibom " & JIB & " ?" & Chr(13) & Chr(10) &
                  "Bice izbrisane sve poslovne jedinice i knjizenja ove firme ! ", MsgBoxStyle.YesNo)

            If msg = vbNo Then
                Exit Sub
            End If

            Dim dbEng As DAO.DBEngine
            Dim db As DAO.Database
            Dim qd As DAO.QueryDef

            dbEng = New DAO.DBEngine
            db = dbEng.OpenDatabase(PATH_GLAVNA_BAZA)

            ' The firm row is deleted first, then every unit row whose JIBFIRME holds the same
            ' value, each through a typed parameter.
            qd = db.CreateQueryDef("", "PARAMETERS pJib Text; delete from firme where jib = pJib")
            qd.Parameters("pJib").Value = JIB
            qd.Execute()
            qd = db.CreateQueryDef("", "PARAMETERS pJib Text; delete from poslovnejedinice where JIBFIRME = pJib")
            qd.Parameters("pJib").Value = JIB
            qd.Execute()
            db.Close()

            ' Clearing the selection empties the lower grid on reload and makes the edit and
            ' delete buttons refuse until a new row is clicked.
            JIB = ""
            FIRMANAZIV = ""
            JIBPJ = ""
            DatagridPJREFRESH()

            ' The upper grid reloads on the timer's first tick, which switches the timer off again
            ' so the reload happens once.
            Timer1.Enabled = True

            MsgBox("Firma je uspjesno izbrisana")

        Else
            MsgBox("Firma za brisanje nije odredjena")
        End If

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        If JIB <> "" Then
            ' The popup gets the current firm value and name through its labels before it is
            ' shown.
            frmPJ.Label17.Text = JIB
            frmPJ.Label19.Text = FIRMANAZIV
            frmPJ.Show(frmMain)
            frmPJ.Button1.Text = "Dodaj"
            POP_UP_ZATVOREN = 0
            cekanjeDubina += 1

            While True
                Application.DoEvents()
                If POP_UP_ZATVOREN = 1 Then
                    DatagridPJREFRESH()
                    cekanjeDubina -= 1
                    If cekanjeDubina = 0 Then POP_UP_ZATVOREN = 0
                    Exit While
                End If
            End While

        Else
            MsgBox("Oznacite firmu i poslovnu jedinicu")
        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click


        ' "And" evaluates both sides; a unit must be chosen as well as a firm.
        If JIB <> "" And JIBPJ <> "" Then
            frmPJ.Label17.Text = JIB
            frmPJ.Label19.Text = FIRMANAZIV
            frmPJ.Show(frmMain)
            frmPJ.Button1.Text = "Spremi"
            frmPJ.LoadData()
            POP_UP_ZATVOREN = 0
            cekanjeDubina += 1

            While True
                Application.DoEvents()
                If POP_UP_ZATVOREN = 1 Then
                    DatagridPJREFRESH()
                    cekanjeDubina -= 1
                    If cekanjeDubina = 0 Then POP_UP_ZATVOREN = 0
                    Exit While
                End If
            End While


        Else
            MsgBox("Oznacite firmu i poslovnu jedinicu koju uredjujete.")
        End If


    End Sub

    Private Sub DataGridView2_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.RowHeaderMouseClick
        On Error Resume Next
        ' Cell 2 is the first column left visible, because columns 0 and 1 are hidden in
        ' DatagridPJREFRESH.
        JIBPJ = DataGridView2.CurrentRow.Cells(2).Value.ToString()
    End Sub

    Public Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        DatagridREFRESH()
    End Sub

    Private Sub SirineKolonaDG1()
        Dim IniAPI As New IniFile(appPath & "\quaviria.ini")

        Dim i As Integer
        For i = 1 To DataGridView1.Columns.Count - 1
            ' Val of a missing key is 0, so a missing or zero setting leaves the column at its
            ' default width.
            If Val(IniAPI.GetINISetting("FRMFIRMEDATAGRID1", Str(i))) <> 0 Then
                DataGridView1.Columns(i).Width = Val(IniAPI.GetINISetting("FRMFIRMEDATAGRID1", Str(i)))
            End If
        Next i

        ' Runs after the widths are applied, so columns 8 and later stay hidden whatever is stored
        ' for them.
        For i = 8 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).Visible = False
        Next i
    End Sub

    Private Sub SirineKolonaDG2()
        Dim IniAPI As New IniFile(appPath & "\quaviria.ini")

        Dim i As Integer
        For i = 1 To DataGridView2.Columns.Count - 1
            ' Unlike the upper grid, this tests for a non-empty string, so any stored text is
            ' applied through Val.
            If IniAPI.GetINISetting("FRMFIRMEDATAGRID2", Str(i)) <> "" Then
                DataGridView2.Columns(i).Width = Val(IniAPI.GetINISetting("FRMFIRMEDATAGRID2", Str(i)))
            End If
        Next i


    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        DatagridPJREFRESH()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        If JIB <> "" And JIBPJ <> "" Then

            Dim msg As MsgBoxResult

            msg = MsgBox("Da li zelite da izbrisete poslovnu jedinicu sa jibom " & JIBPJ & " ?" & Chr(13) & Chr(10) &
                  "Bice izbrisana sva knjizenja ove poslovne jedinice ! ", MsgBoxStyle.YesNo)

            If msg = vbNo Then
                Exit Sub
            End If

            Dim dbEng As DAO.DBEngine
            Dim db As DAO.Database
            Dim qd As DAO.QueryDef

            dbEng = New DAO.DBEngine
            db = dbEng.OpenDatabase(PATH_GLAVNA_BAZA)

            ' Both values must match, so a unit with the same jib under a different firm is left
            ' alone.
            qd = db.CreateQueryDef("", "PARAMETERS pJibFirme Text, pJib Text; delete from poslovnejedinice where jibfirme = pJibFirme and jib = pJib")
            qd.Parameters("pJibFirme").Value = JIB
            qd.Parameters("pJib").Value = JIBPJ
            qd.Execute()
            db.Close()

            ' The unit grid reloads once on Timer2's first tick.
            Timer2.Enabled = True

        Else
            MsgBox("Poslovna jedinica za brisanje nije odredjena")
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Switching the timer off first makes each Enabled = True produce exactly one reload.
        Timer1.Enabled = False
        DatagridREFRESH()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        DatagridPJREFRESH()
    End Sub
End Class
