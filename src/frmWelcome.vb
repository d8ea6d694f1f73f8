''' <summary>
''' The login window frmMain_Load shows when quaviria.mdb holds users (administratori). A user name
''' and password that match a row set Prijavljen and NivoKorisnika and enable the main window;
''' closing the window without logging in ends the program, as the start waits for a login.
''' </summary>
Public Class frmWelcome
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(24, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Text = "Korisničko ime"
        Me.TextBox1.Location = New System.Drawing.Point(140, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(200, 23)
        Me.TextBox1.TabIndex = 0
        Me.Label2.Location = New System.Drawing.Point(24, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "Lozinka"
        Me.TextBox2.Location = New System.Drawing.Point(140, 60)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.PasswordChar = "*"c
        Me.TextBox2.Size = New System.Drawing.Size(200, 23)
        Me.TextBox2.TabIndex = 1
        Me.Button1.Location = New System.Drawing.Point(140, 100)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 28)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Prijava"
        Me.Button2.Location = New System.Drawing.Point(245, 100)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 28)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Izlaz"
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(370, 148)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWelcome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prijava korisnika"
        Me.ResumeLayout(False)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dbS As New DAO.DBEngine
        Dim con As DAO.Database = dbS.OpenDatabase(ModQUAVIRIA.appPath & "\quaviria.mdb")
        ' The typed name is passed as a parameter, so it never becomes part of the SQL text.
        Dim qd As DAO.QueryDef = con.CreateQueryDef("", "PARAMETERS pKorisnik Text; select * from administratori where korisnickoime = pKorisnik")
        qd.Parameters("pKorisnik").Value = TextBox1.Text
        Dim rs As DAO.Recordset = qd.OpenRecordset()
        ' The password is compared as stored, letter case included.
        If rs.RecordCount > 0 AndAlso rs.Fields("lozinka").Value & "" = TextBox2.Text Then
            NivoKorisnika = Val(rs.Fields("nivo").Value & "")
            ' Setting Prijavljen here is what lets frmWelcome_FormClosing close the window later
            ' without ending the program.
            Prijavljen = rs.Fields("korisnickoime").Value & ""
            con.Close()
            frmMain.Enabled = True
        Else
            con.Close()
            MsgBox("Pogrešno korisničko ime ili lozinka")
            ' After a failed attempt only the password is cleared; the user name stays for another
            ' try.
            TextBox2.Text = ""
            TextBox2.Focus()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        End
    End Sub

    Private Sub frmWelcome_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close by the user before any login ends the program. A close started by code, or
        ' any close after a login, leaves it running.
        If Prijavljen = "" And e.CloseReason = CloseReason.UserClosing Then
            End
        End If
    End Sub
End Class
