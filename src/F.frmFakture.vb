' Shows a filtered list of rows from the dnevnik table in the year's knjizenja.mdb, with a row
' count, two sums and their difference. The filter is set by the document-kind combo (Vrsta), a
' partner-type combo, an entity combo, a partner combo and a date range. Every filter control
' calls Filter, which builds three SQL strings. DAO runs them for the labels, and OLE DB runs the
' row query again to bind the grid. LoadF keeps those handlers quiet while Load sets the controls.
' Edits to the grid are written back to dnevnik, column widths are kept in an INI file, and the
' print button copies the grid into a temporary kufkif table before opening frmStampanje.
Imports System.Data.OleDb

Public Class frmFakture

    ''' <summary>
    ''' Guard flag shared by every filter handler: while it is 1 they skip Filter, so setting
    ''' controls in code does not start a query. Load sets it to 1, then back to 0 before the first
    ''' real query.
    ''' </summary>
    Private LoadF As Integer

    ''' <summary>
    ''' Order matters here: set defaults under the guard, open the guard, fill the partner list,
    ''' then switch the document combo, which runs the first visible Filter.
    ''' </summary>
    Private Sub frmFakture_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' With the guard up, the combo and date changes below raise their events without running
        ' Filter on half-set values.
        LoadF = 1

        Me.WindowState = FormWindowState.Maximized

        ' Filter reads these indexes as Vrsta and StraneDomace and reads the third combo's text as
        ' Entitet, so each needs a valid selection before any query runs.
        ToolStripComboBox1.SelectedIndex = 0
        ToolStripComboBox2.SelectedIndex = 0
        ToolStripComboBox3.SelectedIndex = 0

        Dim firstDate As Date

        Dim SelectedMonth As String
        Dim LastDayOfHieM As Integer

        ' Keeps today's day and month but swaps in POSLOVNA_GODINA as the year. The string is
        ' parsed into a Date in "dd.MM.yyyy" order.
        firstDate = Format(Date.Today, "dd.MM.") & POSLOVNA_GODINA
        ' Steps back one month so the default range is the previous month.
        firstDate = DateAdd("m", -1, firstDate)

        SelectedMonth = Format(firstDate, "MM.yyyy")
        ' Counts the days up to the same day of the next month, which gives the length of
        ' firstDate's month. For example, the 15th of February to the 15th of March is 28 days in
        ' a non-leap year.
        LastDayOfHieM = DateDiff("d", firstDate, DateAdd("m", 1, firstDate))

        ' Only the month digits come from SelectedMonth, and the year is always POSLOVNA_GODINA.
        ' Run in January, firstDate falls in December of the prior year, yet the range becomes the
        ' 1st to the 31st of December of POSLOVNA_GODINA itself.
        DateTimePicker1.Value = "01" & "." & Microsoft.VisualBasic.Left(SelectedMonth, 2) & "." & POSLOVNA_GODINA
        DateTimePicker2.Value = LastDayOfHieM & "." & Microsoft.VisualBasic.Left(SelectedMonth, 2) & "." & POSLOVNA_GODINA

        ' The guard opens before LoadPart, so selecting the first partner inside LoadPart already
        ' runs Filter through ComboBox1_SelectedIndexChanged.
        LoadF = 0

        LoadPart()

        ' Moving from index 0 to 1 raises SelectedIndexChanged with the guard open, so the grid is
        ' filtered again with Vrsta = 1.
        ToolStripComboBox1.SelectedIndex = 1

        ' Restores the default cursor on frmMain once the form has loaded and queried.
        frmMain.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Fills ComboBox1 with partner names from the partneri table in the PARTNERI_A database,
    ''' sorted by naziv. Items are appended without clearing, and the only caller shown is Load.
    ''' </summary>
    Private Sub LoadPart()
        Dim dao_data As New DAO.DBEngine
        Dim db As DAO.Database = dao_data.OpenDatabase(PARTNERI_A)
        Dim Sql As String
        Dim rs As DAO.Recordset

        Sql = "SELECT * FROM partneri order by naziv"
        rs = db.OpenRecordset(Sql)

        ' This fixed first entry is the "all partners" choice. Filter checks for exactly this
        ' text, or an empty text, and then leaves out the partnernaziv condition.
        ComboBox1.Items.Add("SVI PARTNERI")
        Do Until rs.EOF
            ComboBox1.Items.Add(rs.Fields("naziv").Value)
            rs.MoveNext()
        Loop
        ' Selecting index 0 raises ComboBox1_SelectedIndexChanged. With LoadF already 0, this runs
        ' Filter.
        ComboBox1.SelectedIndex = 0

        db.Close()

    End Sub

    ''' <summary>
    ''' Stretches the grid down to the form's bottom edge, below GroupBox1 and the tool strip. This
    ''' runs only on activation, and the Resize handlers are empty.
    ''' </summary>
    Private Sub frmFakture_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        DataGridView1.Height = Me.Height - (ToolStrip1.Height + GroupBox1.Top + GroupBox1.Height)

    End Sub

    Private Sub ToolStripButton10_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton10.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the row query and two sum queries from the filter values, shows the count, the sums
    ''' and their difference, then binds the grid and sets its columns. Vrsta 0 uses the
    ''' KONTO_KUPCI* accounts, duguje and datumknjizenja, sorted by val(brojdok). Vrsta 1 uses the
    ''' KONTO_DOBAVLJACI* accounts, potrazuje and datumprijema, sorted by datumprijema.
    ''' </summary>
    Private Sub Filter(ByVal Vrsta As Integer, ByVal StraneDomace As Integer, ByVal Entitet As String, ByVal Odd As Date, ByVal Dod As Date)
        ' Any failing statement is skipped and the next one runs. A bad query or a missing column
        ' index therefore does not stop the rest of the method.
        On Error Resume Next
        Dim SqlString As String
        Dim Partner As String

        ' Doubles single quotes so partner and entity names containing an apostrophe stay inside
        ' the SQL string literals built below.
        Partner = Replace(ComboBox1.Text, "'", "''")
        Entitet = Replace(Entitet, "'", "''")

        Dim dao_data As New DAO.DBEngine
        Dim dbC As DAO.Database = dao_data.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        Dim rs As DAO.Recordset
        Dim rs2 As DAO.Recordset
        Dim rs3 As DAO.Recordset

        Dim odS As Integer
        Dim doS As Integer

        Dim myConnectionString As String

        Dim stringSa As String
        Dim stringPDV As String


        ' The range ends become yyMMdd numbers. The 5th of March in a year ending in 07 formats as
        ' "070305", and Val turns it into 70305.
        odS = Val(Format(Odd, "yyMMdd"))
        doS = Val(Format(Dod, "yyMMdd"))

        ' The OLE DB connection points at the same knjizenja.mdb that dbC opened, so the grid
        ' shows the rows that the DAO count was taken from.
        myConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb"

        SqlString = ""
        stringSa = ""
        stringPDV = ""

        ' The outer split is partner: the first branch has no partnernaziv condition, and the Else
        ' branch adds partnernaziv = Partner to all three queries.
        If Partner = "SVI PARTNERI" Or Partner = "" Then

            If Vrsta = 0 Then
                ' Rewrites kif on every row of dnevnik, not only the filtered ones, as duguje
                ' minus pdvkojisemozeodbiti formatted to two decimals. This happens before the
                ' SELECT, so the grid reads the new values.
                dbC.Execute("update dnevnik set kif = Format(duguje - pdvkojisemozeodbiti,'0.00')")

                ' Entitet "SVI ENTITETI" means no partnerentitet condition; any other text filters
                ' on partnerentitet = Entitet.
                If Entitet = "SVI ENTITETI" Then
                    ' StraneDomace 0 takes all four KONTO_KUPCI* accounts with no partnertip
                    ' condition.
                    If StraneDomace = 0 Then
                        ' The date test rebuilds yyMMdd from the stored value read as
                        ' "dd.MM.yyyy": characters 9-10 are the year's last two digits, 4-5 the
                        ' month and 1-2 the day. That number is then compared with odS and doS.
                        SqlString = "select * from dnevnik where duguje > 0 and brojdok <> '0' and  left(nazivdok,2) <> 'PS'  and  (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'  ORder by  val(brojdok)"

                        ' The sums have their own WHERE clauses, which are not always the same as
                        ' the row query's (here there is no duguje > 0). A filter change has to be
                        ' made in all three strings of a branch.
                        stringSa = "select sum(duguje) from dnevnik where brojdok <> '0' AND   left(nazivdok,2) <> 'PS' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'"

                        ' The second total here sums potrazuje on konto '4700' over the same
                        ' dates, not pdvkojisemozeodbiti on the partner accounts.
                        stringPDV = "select sum(potrazuje) from dnevnik where brojdok <> '0' and  left(nazivdok,2) <> 'PS'  and   konto = '4700' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'"

                    ElseIf StraneDomace = 1 Then
                        ' StraneDomace 1 drops KONTO_KUPCI_IZVOZ and excludes partners whose
                        ' partnertip starts with '5'.
                        SqlString = "select * from dnevnik where duguje > 0 and  left(nazivdok,2) <> 'PS' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' ) and left(partnertip,1) <> '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'  ORder by val(brojdok)"
                        stringSa = "select sum(duguje) from dnevnik where duguje > 0 and  left(nazivdok,2) <> 'PS' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' ) and left(partnertip,1) <> '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'"

                        stringPDV = "select sum(pdvkojisemozeodbiti) from dnevnik where left(nazivdok,2) <> 'PS' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' ) and left(partnertip,1) <> '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'"

                    Else
                        ' Any other StraneDomace keeps only KONTO_KUPCI_IZVOZ rows whose
                        ' partnertip starts with '5'.
                        SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and  duguje > 0 and   brojdok <> '0' and   ( konto = '" & KONTO_KUPCI_IZVOZ & "' ) and left(partnertip,1) = '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'  ORder by val(brojdok)"
                        stringSa = "select sum(duguje) from dnevnik where  left(nazivdok,2) <> 'PS'  and brojdok <> '0' and (konto = '" & KONTO_KUPCI_IZVOZ & "') and left(partnertip,1) = '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'"

                        stringPDV = "select sum(potrazuje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   konto = '4700'  and left(partnertip,1) = '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'"

                    End If

                Else
                    ' A specific entity adds partnerentitet = Entitet to all three queries and
                    ' keeps all four customer accounts.
                    SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and duguje > 0 and   brojdok <> '0' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and partnerentitet = '" & Entitet & "' and  val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'  ORder by val(brojdok)"

                    stringSa = "select sum(duguje) from dnevnik where left(nazivdok,2) <> 'PS'  and  brojdok <> '0' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and partnerentitet = '" & Entitet & "' and  val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'"

                    stringPDV = "select sum(potrazuje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   konto = '4700' and partnerentitet = '" & Entitet & "' and  val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'"

                End If

            End If
            If Vrsta = 1 Then

                ' For Vrsta 1, kif is rebuilt from potrazuje instead of duguje, again across the
                ' whole table.
                dbC.Execute("update dnevnik set kif = Format(potrazuje - pdvkojisemozeodbiti,'0.00')")
                If Entitet = "SVI ENTITETI" Then
                    If StraneDomace = 0 Then
                        ' The rows must also have brojdok other than '1'. The date range is tested
                        ' on datumprijema, not datumknjizenja.
                        SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and potrazuje > 0 and  brojdok <> '0'  and  brojdok <> '1' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'  ORder by datumprijema"
                        stringSa = "select sum(potrazuje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'"
                        ' The second total sums duguje on konto '2700' over the same datumprijema
                        ' range.
                        stringPDV = "select sum(duguje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   konto = '2700' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'"

                    Else
                        ' Here both StraneDomace 1 and 2 keep only partnertip starting with '5'.
                        SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and potrazuje > 0 and  brojdok <> '0'  and  brojdok <> '1' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "')  and left(partnertip,1) = '5' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'  ORder by datumprijema"
                        stringSa = "select sum(potrazuje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "')  and left(partnertip,1) = '5' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'"
                        stringPDV = "select sum(duguje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   konto = '2700'  and left(partnertip,1) = '5' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'"

                    End If
                Else
                    SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and potrazuje > 0 and  brojdok <> '0'  and  brojdok <> '1' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and partnerentitet = '" & Entitet & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'  ORder by datumprijema"
                    stringSa = "select sum(potrazuje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and partnerentitet = '" & Entitet & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'"
                    stringPDV = "select sum(duguje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   konto = '2700' and partnerentitet = '" & Entitet & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'"

                End If

            End If


        Else

            ' The single-partner branch mirrors the all-partner one, but each total of the second
            ' kind is a sum of pdvkojisemozeodbiti on the partner accounts rather than a
            ' konto-specific sum.
            If Vrsta = 0 Then

                dbC.Execute("update dnevnik set kif = Format(duguje - pdvkojisemozeodbiti,'0.00')")
                If Entitet = "SVI ENTITETI" Then
                    If StraneDomace = 0 Then
                        SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and duguje > 0 and   brojdok <> '0' and  (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "'  ORder by val(brojdok)"
                        stringSa = "select sum(duguje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'  and partnernaziv = '" & Partner & "' "
                        stringPDV = "select sum(pdvkojisemozeodbiti) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'  and partnernaziv = '" & Partner & "' "

                    Else
                        ' The inline If picks the partnertip operator. For StraneDomace 1, "<>
                        ' '5'" excludes partnertip starting with 5; for any other nonzero value,
                        ' "= '5'" keeps only those.
                        SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and duguje > 0 and   brojdok <> '0' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and left(partnertip,1) " & If(StraneDomace = 1, "<>", "=") & " '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'  and partnernaziv = '" & Partner & "'  ORder by val(brojdok)"
                        stringSa = "select sum(duguje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and left(partnertip,1) " & If(StraneDomace = 1, "<>", "=") & " '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "
                        stringPDV = "select sum(pdvkojisemozeodbiti) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and left(partnertip,1) " & If(StraneDomace = 1, "<>", "=") & " '5' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "


                    End If
                Else
                    SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and duguje > 0 and   brojdok <> '0' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and partnerentitet = '" & Entitet & "' and  val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "'  and partnernaziv = '" & Partner & "'  ORder by val(brojdok)"

                    stringSa = "select sum(duguje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and partnerentitet = '" & Entitet & "' and  val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "

                    stringPDV = "select sum(pdvkojisemozeodbiti) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_KUPCI & "'  OR konto = '" & KONTO_KUPCI_BD & "'  OR konto = '" & KONTO_KUPCI_FBIH & "' OR konto = '" & KONTO_KUPCI_IZVOZ & "') and partnerentitet = '" & Entitet & "' and  val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) >= '" & odS & "' and val(mid(datumknjizenja,9,2) & mid(datumknjizenja,4,2) & left(datumknjizenja,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "

                End If

            End If
            ' The supplier branch for a single partner keeps the same structure as the Vrsta 1
            ' branch above.
            If Vrsta = 1 Then
                dbC.Execute("update dnevnik set kif = Format(potrazuje - pdvkojisemozeodbiti,'0.00')")
                If Entitet = "SVI ENTITETI" Then
                    If StraneDomace = 0 Then
                        SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and potrazuje > 0 and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "'  and partnernaziv = '" & Partner & "'  ORder by datumprijema"
                        stringSa = "select sum(potrazuje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "
                        stringPDV = "select sum(pdvkojisemozeodbiti) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "

                    Else
                        SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and potrazuje > 0 and  brojdok <> '0'  and  brojdok <> '1' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "')  and left(partnertip,1) = '5' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "'   ORder by datumprijema"
                        stringSa = "select sum(potrazuje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "')  and left(partnertip,1) = '5' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "
                        stringPDV = "select sum(pdvkojisemozeodbiti) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "')  and left(partnertip,1) = '5' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "
                    End If
                Else
                    SqlString = "select * from dnevnik where left(nazivdok,2) <> 'PS'  and potrazuje > 0 and  brojdok <> '0'  and  brojdok <> '1' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and partnerentitet = '" & Entitet & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "'   ORder by datumprijema"
                    stringSa = "select sum(potrazuje) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and partnerentitet = '" & Entitet & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "
                    stringPDV = "select sum(pdvkojisemozeodbiti) from dnevnik where left(nazivdok,2) <> 'PS'  and brojdok <> '0' and   (konto = '" & KONTO_DOBAVLJACI & "'  OR konto = '" & KONTO_DOBAVLJACI_BD & "'  OR konto = '" & KONTO_DOBAVLJACI_FBIH & "' OR konto = '" & KONTO_DOBAVLJACI_UVOZ & "') and partnerentitet = '" & Entitet & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) >= '" & odS & "' and val(mid(datumprijema,9,2) & mid(datumprijema,4,2) & left(datumprijema,2)) <=  '" & doS & "' and partnernaziv = '" & Partner & "' "

                End If

            End If


        End If

        ' If Vrsta is neither 0 nor 1, SqlString is still "" and this call fails. On Error Resume
        ' Next then carries on with the following lines.
        rs = dbC.OpenRecordset(SqlString)

        ' A DAO dynaset's RecordCount counts only the rows reached so far, so moving to the last
        ' row gives the full count. The EOF check avoids MoveLast on an empty result, where the
        ' count stays 0.
        If Not rs.EOF Then rs.MoveLast()
        Label10.Text = rs.RecordCount
        rs2 = dbC.OpenRecordset(stringSa)

        ' SUM over no matching rows returns Null, which is shown as 0.00.
        If IsDBNull(rs2.Fields(0).Value) Then
            Label2.Text = Format(0, "0.00")
        Else
            Label2.Text = Format(rs2.Fields(0).Value, "0.00")
        End If

        rs3 = dbC.OpenRecordset(stringPDV)
        If IsDBNull(rs3.Fields(0).Value) Then
            Label3.Text = Format(0, "0.00")
        Else

            Label3.Text = Format(rs3.Fields(0).Value, "0.00")
        End If

        ' Parses the two formatted labels back to Decimal and subtracts them. For example, 1200.00
        ' and 200.00 give 1000.00. Format and CDec both use the current culture, so the decimal
        ' separator matches.
        Label5.Text = Format(CDec(Label2.Text) - CDec(Label3.Text), "0.00")

        ' The DAO database is closed before OLE DB opens the same file for the grid.
        dbC.Close()

        Dim myConnection As OleDbConnection
        Dim myDataSet As DataSet
        Dim myDataAdapter As OleDbDataAdapter


        myConnection = New OleDbConnection(myConnectionString)
        myDataSet = New DataSet()
        ' The row query runs a second time through OLE DB because the grid binds to a DataTable.
        ' Label10 shows the count from the DAO run.
        myDataAdapter = New OleDbDataAdapter(SqlString, myConnection)

        myConnection.Open()

        myDataAdapter.Fill(myDataSet, "dnevnik")

        ' The grid keeps its own reference to the DataTable, so clearing myDataSet and
        ' myDataAdapter below leaves the rows shown.
        DataGridView1.DataSource = myDataSet.Tables("dnevnik")
        myConnection.Close()

        myDataSet = Nothing
        myDataAdapter = Nothing


        ' The indexes follow dnevnik's column order from "select *". Adding or moving a column in
        ' the table shifts every index here, in UpdateBaza and in the print export. The table
        ' needs at least 33 columns for index 32.
        DataGridView1.Columns(0).HeaderText = "ID"
        DataGridView1.Columns(1).HeaderText = "Broj naloga"

        DataGridView1.Columns(5).HeaderText = "Tip dokumenta"
        DataGridView1.Columns(6).HeaderText = "Broj dokumenta"

        DataGridView1.Columns(7).HeaderText = "Tip dokumenta UINO"
        DataGridView1.Columns(8).HeaderText = "Sifra partnera"
        DataGridView1.Columns(9).HeaderText = "Naziv partnera"

        For i = 10 To 13
            DataGridView1.Columns(i).Visible = False
        Next

        DataGridView1.Columns(14).HeaderText = "Tip Partnera"
        DataGridView1.Columns(15).HeaderText = "Datum knjizenja"
        DataGridView1.Columns(16).HeaderText = "Datum dokumenta"
        DataGridView1.Columns(17).HeaderText = "Datum prijema dokumenta"

        DataGridView1.Columns(15).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView1.Columns(16).DefaultCellStyle.Format = "dd.MM.yyyy"
        DataGridView1.Columns(17).DefaultCellStyle.Format = "dd.MM.yyyy"


        DataGridView1.Columns(18).HeaderText = "KONTO"
        DataGridView1.Columns(19).HeaderText = "Iznos fakture sa PDV"
        DataGridView1.Columns(20).HeaderText = "Iznos fakture sa PDV"

        ' Column 32 gets its header and stays visible. Columns 19 and 20 share one header, and
        ' only one of them is shown for each Vrsta.
        DataGridView1.Columns(32).HeaderText = "Iznos fakture bez PDV"

        DataGridView1.Columns(22).HeaderText = "Iznos PDV"
        DataGridView1.Columns(23).HeaderText = "PDV KOJI SE NEMOZE ODBITI"
        DataGridView1.Columns(24).HeaderText = "IZNOS KOJI NE PODLIJEŽE PDV-u"

        DataGridView1.Columns(25).HeaderText = "Naziv dokumenta za opis knjizenja"

        ' Everything from 23 onward is hidden, including the newly titled 23-25. Column 32 is made
        ' visible again further down.
        DataGridView1.Columns(21).Visible = False
        For i = 23 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).Visible = False
        Next

        ' Columns 18-24 use Verdana 10. All except konto (18) are right-aligned with two decimals.
        For i = 18 To 24

            DataGridView1.Columns(i).HeaderCell.Style.Font = New Font("Verdana", 10)
            DataGridView1.Columns(i).DefaultCellStyle.Font = New Font("Verdana", 10)

            If i = 18 Then
            Else
                DataGridView1.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridView1.Columns(i).DefaultCellStyle.Format = "0.00"
            End If
        Next

        DataGridView1.Columns(18).DefaultCellStyle.BackColor = Color.FromArgb(184, 209, 228)
        DataGridView1.Columns(19).DefaultCellStyle.BackColor = Color.FromArgb(158, 218, 152)
        DataGridView1.Columns(20).DefaultCellStyle.BackColor = Color.FromArgb(255, 204, 204)

        ' Everything is locked first. Then only columns 7 and 31 are opened for editing, and 31 is
        ' hidden below, so the user can only edit column 7.
        For i = 0 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(i).ReadOnly = True
        Next

        DataGridView1.Columns(7).ReadOnly = False
        DataGridView1.Columns(31).ReadOnly = False

        ' Saved widths are applied before the later visibility changes, which leave widths
        ' unchanged.
        SirineKolonaDG1()

        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(2).Visible = False
        DataGridView1.Columns(3).Visible = False
        DataGridView1.Columns(4).Visible = False
        DataGridView1.Columns(5).Visible = False
        DataGridView1.Columns(6).Visible = True

        DataGridView1.Columns(31).Visible = False

        ' Vrsta 0 shows column 19 and Vrsta 1 shows column 20. The print export picks the same
        ' column for sapdv.
        If Vrsta = 0 Then
            DataGridView1.Columns(19).Visible = True
            DataGridView1.Columns(20).Visible = False
        Else
            DataGridView1.Columns(19).Visible = False
            DataGridView1.Columns(20).Visible = True
        End If
        DataGridView1.Columns(32).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(32).Visible = True

        myConnection.Close()

        LoadF = 0

    End Sub

    ''' <summary>
    ''' Reads a width for each grid column from the FAKTUREGRID section of the INI file in appPath.
    ''' A missing, zero or non-numeric value gives Val = 0, and the column keeps its current width.
    ''' </summary>
    Private Sub SirineKolonaDG1()
        Dim i As Integer
        Dim INI As New IniFile(appPath & "\quaviria.ini")

        For i = 0 To DataGridView1.Columns.Count - 1
            ' Str adds a leading space for non-negative numbers, so the keys are " 0", " 1" and so
            ' on. FormClosing writes with the same Str keys, so reads and writes match.
            If Val(INI.GetINISetting("FAKTUREGRID", Str(i))) <> 0 Then
                DataGridView1.Columns(i).Width = Val(INI.GetINISetting("FAKTUREGRID", Str(i)))
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Stores the current width of each grid column under the same keys that SirineKolonaDG1 reads.
    ''' If Filter never bound the grid, there are no columns and nothing is written.
    ''' </summary>
    Private Sub frmFakture_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer
        Dim INI As New IniFile(appPath & "\quaviria.ini")
        ' The loop starts at 1, so column 0's key is only ever read here, never written.
        For i = 1 To DataGridView1.Columns.Count - 1
            INI.PutINISetting("FAKTUREGRID", Str(i), DataGridView1.Columns(i).Width)
        Next i


    End Sub

    ''' <summary>
    ''' Picking a start date moves the end date to the last day of that month, then refreshes the
    ''' grid.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged

        If LoadF = 0 Then


            Dim SelectedDate As Date

            Dim SelectedMonth As String
            Dim LastDayOfHieM As Integer

            SelectedDate = DateTimePicker1.Value

            SelectedMonth = Format(SelectedDate, "MM.yyyy")

            ' DaysInMonth gives the month's length directly. Any day picked in April gives 30, so
            ' the end date becomes "30.04." followed by the year.
            LastDayOfHieM = Date.DaysInMonth(SelectedDate.Year, SelectedDate.Month)
            ' If this changes DateTimePicker2, its own ValueChanged runs Filter first. The call
            ' below then runs Filter again with the same values.
            DateTimePicker2.Value = LastDayOfHieM & "." & SelectedMonth

            Filter(ToolStripComboBox1.SelectedIndex, ToolStripComboBox2.SelectedIndex, ToolStripComboBox3.Text, DateTimePicker1.Value, DateTimePicker2.Value)
        End If
    End Sub

    Private Sub ToolStripComboBox1_Click(sender As Object, e As System.EventArgs) Handles ToolStripComboBox1.Click

    End Sub

    ''' <summary>
    ''' Each filter control's change handler passes the same set of current values to Filter, and
    ''' the guard keeps them quiet during Load.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        If LoadF = 0 Then
            Filter(ToolStripComboBox1.SelectedIndex, ToolStripComboBox2.SelectedIndex, ToolStripComboBox3.Text, DateTimePicker1.Value, DateTimePicker2.Value)
        End If
    End Sub


    ''' <summary>
    ''' Writes one edited value back to dnevnik. Field is a grid column index, used as the table's
    ''' field ordinal, and Id is the row's id.
    ''' </summary>
    Private Sub UpdateBaza(ByVal Id As Long, ByVal Field As Integer, ByVal Vrijednost As String)

        Dim dao_data As New DAO.DBEngine
        Dim dbc As DAO.Database = dao_data.OpenDatabase(FIRMA_PATH & "\" & POSLOVNA_GODINA & "\" & "knjizenja.mdb")
        Dim rs As DAO.Recordset

        Dim key_FieldName As String

        ' Opening the table just to read a field name works because the grid columns come from
        ' "select * from dnevnik" and so share the table's field order.
        rs = dbc.OpenRecordset("dnevnik")
        key_FieldName = rs.Fields(Field).Name

        ' The value is always written as a quoted text literal, with apostrophes doubled.
        dbc.Execute("UPDATE dnevnik set " & key_FieldName & " = '" & Replace(Vrijednost.ToString, "'", "''") & "' where id = " & Id)
        dbc.Close()

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick


    End Sub

    ''' <summary>
    ''' Sends the row's column 0 (id), the edited column's index and the cell's text to UpdateBaza
    ''' when editing ends.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        UpdateBaza(DataGridView1.CurrentRow.Cells(0).Value, DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentRow.Cells(DataGridView1.CurrentCell.ColumnIndex).Value.ToString)

    End Sub

    Private Sub ToolStripComboBox2_Click(sender As Object, e As System.EventArgs) Handles ToolStripComboBox2.Click

    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        If LoadF = 0 Then
            Filter(ToolStripComboBox1.SelectedIndex, ToolStripComboBox2.SelectedIndex, ToolStripComboBox3.Text, DateTimePicker1.Value, DateTimePicker2.Value)
        End If
    End Sub

    Private Sub ToolStripComboBox3_Click(sender As Object, e As System.EventArgs) Handles ToolStripComboBox3.Click


    End Sub

    Private Sub ToolStripComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        If LoadF = 0 Then
            Filter(ToolStripComboBox1.SelectedIndex, ToolStripComboBox2.SelectedIndex, ToolStripComboBox3.Text, DateTimePicker1.Value, DateTimePicker2.Value)
        End If

    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        If LoadF = 0 Then
            Filter(ToolStripComboBox1.SelectedIndex, ToolStripComboBox2.SelectedIndex, ToolStripComboBox3.Text, DateTimePicker1.Value, DateTimePicker2.Value)
        End If
    End Sub

    ''' <summary>
    ''' Calls the combo handler directly to re-run Filter with the current settings. The handler
    ''' ignores sender and e, so Nothing is accepted.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton11.Click
        ToolStripComboBox1_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub frmFakture_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize

    End Sub

    Private Sub frmFakture_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd


    End Sub

    ''' <summary>
    ''' A partner change re-runs Filter. Filter reads the partner from ComboBox1.Text, not from the
    ''' selected index.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If LoadF = 0 Then
            Filter(ToolStripComboBox1.SelectedIndex, ToolStripComboBox2.SelectedIndex, ToolStripComboBox3.Text, DateTimePicker1.Value, DateTimePicker2.Value)
        End If
    End Sub

    ''' <summary>
    ''' Copies the visible grid rows into the kufkif table of the per-company, per-year temporary
    ''' database, sets AKTIVAN_DOKUMENT, then opens the print form through Timer1.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton9.Click

        ' Closes any open default instance of frmStampanje before the table it reads is rebuilt.
        frmStampanje.Close()

        Dim i As Integer
        Dim j As Integer
        Dim dao_data As New DAO.DBEngine
        Dim dbT As DAO.Database
        Dim rs As DAO.Recordset


        dbT = dao_data.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")

        ' Empties kufkif, then closes the database so this form holds no open handle while
        ' ACCCompactDB works on the file.
        dbT.Execute("delete * from kufkif")
        dbT.Close()

        ACCCompactDB(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb", appPath & "\" & FIRMA_SIFRA & "_knjizenjaTMPBACK.mdb", appPath)

        dbT = dao_data.OpenDatabase(appPath & "\" & FIRMA_SIFRA & "_" & POSLOVNA_GODINA & "_knjizenjaTMP.mdb")
        rs = dbT.OpenRecordset("kufkif")

        ' j is the running number written to rbr as text, starting at 1 for the first grid row.
        j = 1
        For i = 0 To DataGridView1.Rows.Count - 1
            rs.AddNew()
            rs.Fields("rbr").Value = LTrim(RTrim(j.ToString))
            ' The grid cells are read by the same fixed column indexes that Filter set up, so the
            ' kufkif fields depend on dnevnik's column order.
            rs.Fields("nalog").Value = DataGridView1.Rows(i).Cells(1).Value

            rs.Fields("uino").Value = DataGridView1.Rows(i).Cells(7).Value
            rs.Fields("partner").Value = DataGridView1.Rows(i).Cells(9).Value

            rs.Fields("datumdok").Value = DataGridView1.Rows(i).Cells(16).Value
            rs.Fields("datumprijema").Value = DataGridView1.Rows(i).Cells(17).Value
            rs.Fields("konto").Value = DataGridView1.Rows(i).Cells(18).Value

            rs.Fields("bezpdv").Value = DataGridView1.Rows(i).Cells(32).Value
            rs.Fields("pdv").Value = DataGridView1.Rows(i).Cells(22).Value

            ' Index 0 takes column 19 and any other index takes column 20, matching the column
            ' Filter shows.
            If ToolStripComboBox1.SelectedIndex = 0 Then
                rs.Fields("sapdv").Value = DataGridView1.Rows(i).Cells(19).Value
            Else
                rs.Fields("sapdv").Value = DataGridView1.Rows(i).Cells(20).Value
            End If

            rs.Update(1, False)
            j = j + 1

        Next

        ' Index 0 marks the data as KIF and any other index as KUF.
        If ToolStripComboBox1.SelectedIndex = 0 Then
            AKTIVAN_DOKUMENT = "KIF"
        Else
            AKTIVAN_DOKUMENT = "KUF"
        End If
        dbT.Close()

        ' The print form is opened from the timer tick, not directly from this click.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' The timer is switched off first so each click opens only one print form. The new instance is
    ''' shown maximized with frmMain as its owner.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False

        Dim frmStampanje As New frmStampanje
        frmStampanje.WindowState = FormWindowState.Maximized
        frmStampanje.Show(frmMain)
    End Sub

End Class
