''' <summary>
''' Registration window. Tab 0 "Moj profil" holds the company's details ([FIRMA] NAZIV, JIB, EMAIL,
''' TELEFON of quaviria.ini); tab 1 "Registracija programa" shows this machine's key (TextBox4, put
''' there by LOADPROGRAM) and sends the registration request (regWeb), then asks the registration
''' server whether it was granted (Provjera).
''' </summary>
Public Class frmREG
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tab control opens on tab 1 (SelectedIndex = 1), so the machine key and the registration
    ''' button are what the user sees first.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The AnyDesk ID is neither loaded from nor saved to quaviria.ini. It is sent to regWeb only
    ''' as it is typed, so it is empty each time the window opens.
    ''' </summary>
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        ' Moj profil: one labelled box a line.
        Dim boxes = {Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox5, Me.TextBox6}
        Dim texts = {"Naziv firme", "JIB", "E-mail", "Telefon", "AnyDesk ID"}
        For i = 0 To 4
            Dim l As New System.Windows.Forms.Label With {.Text = texts(i), .Location = New System.Drawing.Point(20, 23 + 34 * i), .Size = New System.Drawing.Size(110, 20)}
            boxes(i).Location = New System.Drawing.Point(140, 20 + 34 * i)
            boxes(i).Name = "TextBox" & If(i < 3, i + 1, i + 2)
            boxes(i).Size = New System.Drawing.Size(300, 23)
            boxes(i).TabIndex = i
            Me.TabPage1.Controls.Add(l)
            Me.TabPage1.Controls.Add(boxes(i))
        Next
        Me.Button1.Location = New System.Drawing.Point(300, 196)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(140, 28)
        Me.Button1.Text = "Spremi profil"
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Moj profil"
        ' Registracija programa
        Me.TabPage2.Controls.Add(New System.Windows.Forms.Label With {.Text = "Ključ računara", .Location = New System.Drawing.Point(20, 23), .Size = New System.Drawing.Size(110, 20)})
        Me.TextBox4.Location = New System.Drawing.Point(140, 20)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(300, 23)
        Me.Label7.Location = New System.Drawing.Point(20, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(420, 120)
        Me.Label7.Text = "Program nije registrovan na ovom računaru. Popunite svoj profil i pokrenite registraciju; " &
            "registracija se odobrava za ključ ovog računara."
        Me.Button2.Location = New System.Drawing.Point(300, 196)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 28)
        Me.Button2.Text = "Registruj program"
        Me.TabPage2.Controls.Add(Me.TextBox4)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Registracija programa"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 1
        Me.ClientSize = New System.Drawing.Size(480, 270)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmREG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registracija"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmREG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim INI As New IniFile(appPath & "\quaviria.ini")
        TextBox1.Text = INI.GetINISetting("FIRMA", "NAZIV")
        TextBox2.Text = INI.GetINISetting("FIRMA", "JIB")
        TextBox3.Text = INI.GetINISetting("FIRMA", "EMAIL")
        TextBox5.Text = INI.GetINISetting("FIRMA", "TELEFON")
        ' The key shown is COMPUTER_NAME. SpremiProfil never writes it back.
        TextBox4.Text = COMPUTER_NAME
    End Sub

    ' The profile only: the machine key ([FIRMA] COMPUTER) is not the program's to write.
    Private Sub SpremiProfil()
        Dim INI As New IniFile(appPath & "\quaviria.ini")
        INI.PutINISetting("FIRMA", "NAZIV", TextBox1.Text)
        INI.PutINISetting("FIRMA", "JIB", TextBox2.Text)
        INI.PutINISetting("FIRMA", "EMAIL", TextBox3.Text)
        INI.PutINISetting("FIRMA", "TELEFON", TextBox5.Text)
        ' These shared values are the ones Button2_Click passes to regWeb, so SpremiProfil must
        ' run before that call. SerialA is always sent empty from this window.
        Program = "QUAVIRIA"
        Naziv = TextBox1.Text
        JIB = TextBox2.Text
        Email = TextBox3.Text
        Telefon = TextBox5.Text
        SerialA = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SpremiProfil()
        MsgBox("Profil je spremljen")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Telefon and the AnyDesk ID may stay empty. Only name, JIB and e-mail are required before
        ' anything is saved or sent.
        If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Then
            MsgBox("Popunite naziv firme, JIB i e-mail u profilu")
            TabControl1.SelectedIndex = 0
            Exit Sub
        End If
        SpremiProfil()
        Me.Cursor = Cursors.WaitCursor
        regWeb(Program, Email, Naziv, JIB, SerialA, Telefon, TextBox6.Text)
        Dim odobreno = Provjera()
        Me.Cursor = Cursors.Default
        ' Val turns the answer into a number, and only a value that is not 0 counts as granted.
        ' For example, "1" is granted, while "", "0" or text not starting with a digit gives 0 and
        ' counts as refused.
        If Val(odobreno) = 0 Then
            Label7.Text = "Registracija nije odobrena za ključ " & COMPUTER_NAME & "."
            MsgBox("Registracija nije odobrena", MsgBoxStyle.Exclamation)
        Else
            Label7.Text = "Registracija je odobrena."
            MsgBox("Registracija je odobrena", MsgBoxStyle.Information)
        End If
    End Sub
End Class
