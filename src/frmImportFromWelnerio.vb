''' <summary>
''' Import from ERKOS files: books the documents of the goods program (FIRMA_BAZA_WELNERIO) dated in
''' the chosen period into the voucher in preparation, through the booking procedures of
''' modInoprtWelnerio. DatePickerDo is also the posting date those procedures write.
''' </summary>
Public Class frmImportFromWelnerio
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1, Label2 As System.Windows.Forms.Label
    Friend WithEvents DatePickerOd As New System.Windows.Forms.DateTimePicker
    Friend WithEvents DatePickerDo As New System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBox1, CheckBox2, CheckBox3, CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1, Button2 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Text = "Period od"
        Me.DatePickerOd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePickerOd.Location = New System.Drawing.Point(110, 12)
        Me.DatePickerOd.Size = New System.Drawing.Size(120, 22)
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Text = "do"
        Me.DatePickerDo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePickerDo.Location = New System.Drawing.Point(110, 42)
        Me.DatePickerDo.Size = New System.Drawing.Size(120, 22)
        Me.CheckBox1.Location = New System.Drawing.Point(12, 80)
        Me.CheckBox1.Size = New System.Drawing.Size(220, 22)
        Me.CheckBox1.Text = "Kalkulacije"
        Me.CheckBox1.Checked = True
        Me.CheckBox2.Location = New System.Drawing.Point(12, 105)
        Me.CheckBox2.Size = New System.Drawing.Size(220, 22)
        Me.CheckBox2.Text = "Nivelacije"
        Me.CheckBox2.Checked = True
        Me.CheckBox3.Location = New System.Drawing.Point(12, 130)
        Me.CheckBox3.Size = New System.Drawing.Size(220, 22)
        Me.CheckBox3.Text = "Izlazni računi"
        Me.CheckBox3.Checked = True
        Me.CheckBox4.Location = New System.Drawing.Point(12, 155)
        Me.CheckBox4.Size = New System.Drawing.Size(220, 22)
        Me.CheckBox4.Text = "Dnevni prometi"
        Me.CheckBox4.Checked = True
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 185)
        Me.ProgressBar1.Size = New System.Drawing.Size(250, 16)
        Me.ProgressBar1.Visible = False
        Me.Button1.Location = New System.Drawing.Point(12, 210)
        Me.Button1.Size = New System.Drawing.Size(120, 35)
        Me.Button1.Text = "Uvezi"
        Me.Button2.Location = New System.Drawing.Point(142, 210)
        Me.Button2.Size = New System.Drawing.Size(120, 35)
        Me.Button2.Text = "Odustani"
        Me.ClientSize = New System.Drawing.Size(275, 255)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.DatePickerOd, Me.Label2, Me.DatePickerDo, Me.CheckBox1, Me.CheckBox2, Me.CheckBox3, Me.CheckBox4, Me.ProgressBar1, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Uvoz iz ERKOS datoteka"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmImportFromWelnerio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The period starts on the 1st of the month that DatePickerDo shows, so the 17th of a
        ' month gives the 1st of that month.
        DatePickerOd.Value = DateSerial(Year(DatePickerDo.Value), Month(DatePickerDo.Value), 1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Documents not yet posted (quaviria = 0) of the business year (pg, the year's last two
    ''' digits) whose dd.MM.yyyy date falls in the period are booked by type: 10 calculations, 01
    ''' price changes, 31/32/36 sales invoices, 30 daily turnover. The posting form is then opened
    ''' again, so that its Load takes the description and period from IMPORT_OPIS/IMPORT_DATUM_*.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If FIRMA_BAZA_WELNERIO = "" Then
            MsgBox("Odredite bazu podataka")
            Exit Sub
        End If
        ' pg holds only the last two digits of the four-digit business year.
        PG_WELNERIO = Strings.Right(POSLOVNA_GODINA, 2)
        ' The yyyyMMdd form makes plain string comparison follow calendar order.
        Dim DatumOD As String = Format(DatePickerOd.Value, "yyyyMMdd")
        Dim DatumDo As String = Format(DatePickerDo.Value, "yyyyMMdd")

        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(FIRMA_BAZA_WELNERIO)
        Dim qd As DAO.QueryDef = db.CreateQueryDef("", "PARAMETERS pPG Text; select * from dok_osnovna where pg = pPG and quaviria = 0")
        qd.Parameters("pPG").Value = PG_WELNERIO
        Dim rs As DAO.Recordset = qd.OpenRecordset()
        Dim Dokumenti As New List(Of String())
        ' Every unposted document of the year is read, and the period is filtered here in code
        ' rather than in SQL.
        While Not rs.EOF
            Dim Datum As String = rs.Fields("datum").Value & ""
            ' A stored dd.MM.yyyy text is rearranged to yyyyMMdd: characters 7–10, then 4–5, then
            ' 1–2. A date stored in any other shape gives a key that does not order correctly.
            Dim Kljuc As String = Mid(Datum, 7, 4) & Mid(Datum, 4, 2) & Mid(Datum, 1, 2)
            If Kljuc >= DatumOD And Kljuc <= DatumDo Then
                ' Each entry holds, in order: type, number, receipt number, date.
                Dokumenti.Add({rs.Fields("tipdok").Value & "", rs.Fields("brojdok").Value & "", rs.Fields("brojdokprijem").Value & "", Datum})
            End If
            rs.MoveNext()
        End While
        ' The database is closed before booking, and the documents are kept in memory.
        db.Close()

        Dim Broj As Integer = 0
        ProgressBar1.Visible = True
        For i = 0 To Dokumenti.Count - 1
            ' DoEvents lets the progress bar repaint between documents.
            Application.DoEvents()
            Dim d As String() = Dokumenti(i)
            Select Case d(0)
                Case "10"
                    ' In the single-line If, the statement after the colon belongs to the If too,
                    ' so Broj grows only for checked types. Price changes (01) do not add to Broj.
                    If CheckBox1.Checked Then KnjiziKalkulacije(d(1), d(2)) : Broj += 1
                Case "01"
                    If CheckBox2.Checked Then KnjiziNivelacije(d(1), d(0), d(1), d(3))
                Case "31", "32", "36"
                    If CheckBox3.Checked Then KnjiziIzlazniRacun(d(1), d(0), d(1), d(3)) : Broj += 1
                Case "30"
                    If CheckBox4.Checked Then KnjiziDnevniPromet(d(1), d(0), d(1), d(3)) : Broj += 1
            End Select
            ' The bar shows a percentage. For example, 3 of 8 documents gives 37.5, which CInt
            ' rounds to 38. With no documents the loop does not run, so there is no division.
            ProgressBar1.Value = CInt(100 * (i + 1) / Dokumenti.Count)
        Next
        ProgressBar1.Visible = False

        ' With nothing counted, the window stays open and the IMPORT_* values are left as they
        ' were.
        If Broj = 0 Then
            MsgBox("Nema podataka u izabranom periodu")
            Exit Sub
        End If

        ' The description uses only day and month, for example "ERKOS od 01.03 do 17.03".
        IMPORT_OPIS = "ERKOS od " & Format(DatePickerOd.Value, "dd.MM") & " do " & Format(DatePickerDo.Value, "dd.MM")
        IMPORT_DATUM_OD = Format(DatePickerOd.Value, "dd.MM.yyyy")
        IMPORT_DATUM_DO = Format(DatePickerDo.Value, "dd.MM.yyyy")
        MsgBox("Uvezeno dokumenata: " & Broj)
        Me.Close()
        ' The default instance is closed and shown again so that its Load runs anew.
        frmKnjizenje.Close()
        frmKnjizenje.MdiParent = frmMain
        frmKnjizenje.WindowState = FormWindowState.Maximized
        frmKnjizenje.Show()
    End Sub

End Class
