''' <summary>
''' Alati › Promijeni šifru: a user of quaviria.mdb (administratori) changes his password after
''' giving the old one; the new one is typed twice.
''' </summary>
Public Class frmPromjenaLozinke
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Dim labels = {Me.Label1, Me.Label2, Me.Label3, Me.Label4}
        Dim boxes = {Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4}
        Dim texts = {"Korisničko ime", "Stara lozinka", "Nova lozinka", "Ponovi novu lozinku"}
        For i = 0 To 3
            labels(i).Location = New System.Drawing.Point(24, 27 + 36 * i)
            labels(i).Name = "Label" & (i + 1)
            labels(i).Size = New System.Drawing.Size(140, 20)
            labels(i).Text = texts(i)
            boxes(i).Location = New System.Drawing.Point(170, 24 + 36 * i)
            boxes(i).Name = "TextBox" & (i + 1)
            boxes(i).Size = New System.Drawing.Size(200, 23)
            boxes(i).TabIndex = i
            If i > 0 Then boxes(i).PasswordChar = "*"c
            Me.Controls.Add(labels(i))
            Me.Controls.Add(boxes(i))
        Next
        Me.Button1.Location = New System.Drawing.Point(170, 172)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 28)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Spremi"
        Me.Button2.Location = New System.Drawing.Point(275, 172)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 28)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Odustani"
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(400, 220)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPromjenaLozinke"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Promjena lozinke"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmPromjenaLozinke_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The name starts as the logged-in user, but the box is not read-only and can be changed.
        TextBox1.Text = Prijavljen
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Both checks on the new password run before the database is opened, so a typing mistake
        ' never touches quaviria.mdb.
        If TextBox3.Text = "" Then
            MsgBox("Unesite novu lozinku")
            TextBox3.Focus()
            Exit Sub
        ElseIf TextBox3.Text <> TextBox4.Text Then
            MsgBox("Nova lozinka i ponovljena lozinka se ne slažu")
            TextBox4.Focus()
            Exit Sub
        End If
        Dim dbS As New DAO.DBEngine
        Dim con As DAO.Database = dbS.OpenDatabase(ModQUAVIRIA.appPath & "\quaviria.mdb")
        ' The user name goes in as a parameter value, not as part of the SQL text.
        Dim qd As DAO.QueryDef = con.CreateQueryDef("", "PARAMETERS pKorisnik Text; select * from administratori where korisnickoime = pKorisnik")
        qd.Parameters("pKorisnik").Value = TextBox1.Text
        Dim rs As DAO.Recordset = qd.OpenRecordset()
        ' OrElse stops at an empty result, so lozinka is never read when no user matches.
        If rs.RecordCount = 0 OrElse rs.Fields("lozinka").Value & "" <> TextBox2.Text Then
            con.Close()
            ' One message covers both an unknown name and a wrong old password.
            MsgBox("Pogrešno korisničko ime ili stara lozinka")
            TextBox2.Focus()
            Exit Sub
        End If
        ' Only the recordset's current row, the first match, gets the new password.
        rs.Edit()
        rs.Fields("lozinka").Value = TextBox3.Text
        rs.Update()
        con.Close()
        MsgBox("Lozinka je promijenjena")
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
