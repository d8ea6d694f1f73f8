<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPJ
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Text = "JIB firme"
        Me.Label16.Location = New System.Drawing.Point(17, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Text = ""
        Me.Label17.Location = New System.Drawing.Point(250, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Text = "Naziv firme"
        Me.Label18.Location = New System.Drawing.Point(17, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Text = ""
        Me.Label19.Location = New System.Drawing.Point(250, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Text = "JIB poslovne jedinice"
        Me.Label1.Location = New System.Drawing.Point(17, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 4
        '
        'TextBox1
        '
        Me.TextBox1.MaxLength = 13
        Me.TextBox1.Location = New System.Drawing.Point(250, 75)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(360, 22)
        Me.TextBox1.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Naziv"
        Me.Label2.Location = New System.Drawing.Point(17, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 6
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(250, 103)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(360, 22)
        Me.TextBox2.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Adresa"
        Me.Label3.Location = New System.Drawing.Point(17, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 8
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(250, 131)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(360, 22)
        Me.TextBox3.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Mjesto"
        Me.Label4.Location = New System.Drawing.Point(17, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 10
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(250, 159)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(360, 22)
        Me.TextBox4.TabIndex = 11
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Text = "Telefon"
        Me.Label21.Location = New System.Drawing.Point(17, 190)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 12
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(250, 187)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(360, 22)
        Me.TextBox15.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Entitet"
        Me.Label5.Location = New System.Drawing.Point(17, 218)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 14
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.AddRange(New Object() {"Brcko Distrikt", "Federacija BiH", "Republika Srpska", "Ostalo"})
        Me.ComboBox1.Location = New System.Drawing.Point(250, 215)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(360, 22)
        Me.ComboBox1.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Tip poslovne jedinice"
        Me.Label6.Location = New System.Drawing.Point(17, 246)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 16
        '
        'ComboBox2
        '
        Me.ComboBox2.Items.AddRange(New Object() {"Veleprodaja", "Veleprodaja sa diskontom", "Maloprodaja", "Skladiste repromaterijala", "Skladiste gotovih proizvoda #1", "Skladiste gotovih proizvoda #2", "Skladiste gotovih proizvoda #3", "Skladiste gotovih proizvoda #4", "Skladiste gotovih proizvoda #5", "Skladiste nedovrsene proizvodnje", "Ostalo"})
        Me.ComboBox2.Location = New System.Drawing.Point(250, 243)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(360, 22)
        Me.ComboBox2.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Sifra poslovne jedinice u programu ePDV"
        Me.Label7.Location = New System.Drawing.Point(17, 274)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 18
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(250, 271)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(360, 22)
        Me.TextBox5.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Text = "Putanja baze poslovne jedinice"
        Me.Label8.Location = New System.Drawing.Point(17, 302)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 20
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(250, 299)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(320, 22)
        Me.TextBox6.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Text = "Analitika (nastavak konta)"
        Me.Label9.Location = New System.Drawing.Point(17, 330)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 22
        '
        'TextBox7
        '
        Me.TextBox7.MaxLength = 3
        Me.TextBox7.Location = New System.Drawing.Point(250, 327)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(360, 22)
        Me.TextBox7.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Text = "Prosjecna marza"
        Me.Label10.Location = New System.Drawing.Point(17, 358)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 24
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(250, 355)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(360, 22)
        Me.TextBox8.TabIndex = 25
        '
        'CheckBox1
        '
        Me.CheckBox1.Text = "Udaljena poslovna jedinica (baza se preuzima sa FTP-a)"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Location = New System.Drawing.Point(250, 383)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(360, 22)
        Me.CheckBox1.TabIndex = 26
        '
        'CheckBox2
        '
        Me.CheckBox2.Text = "Pravi razliku u cijeni"
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Location = New System.Drawing.Point(250, 411)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(360, 22)
        Me.CheckBox2.TabIndex = 27
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Text = "FTP sajt"
        Me.Label11.Location = New System.Drawing.Point(17, 442)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 28
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(250, 439)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(360, 22)
        Me.TextBox9.TabIndex = 29
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Text = "Direktorij na web sajtu"
        Me.Label12.Location = New System.Drawing.Point(17, 470)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 30
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(250, 467)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(360, 22)
        Me.TextBox10.TabIndex = 31
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Text = "Lokalni direktorij za preuzimanje"
        Me.Label13.Location = New System.Drawing.Point(17, 498)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 32
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(250, 495)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(320, 22)
        Me.TextBox11.TabIndex = 33
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Text = "FTP korisnik"
        Me.Label14.Location = New System.Drawing.Point(17, 526)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 34
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(250, 523)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(360, 22)
        Me.TextBox12.TabIndex = 35
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Text = "FTP lozinka"
        Me.Label15.Location = New System.Drawing.Point(17, 554)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 36
        '
        'TextBox13
        '
        Me.TextBox13.UseSystemPasswordChar = True
        Me.TextBox13.Location = New System.Drawing.Point(250, 551)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(360, 22)
        Me.TextBox13.TabIndex = 37
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Text = "Ekstenzije datoteka"
        Me.Label20.Location = New System.Drawing.Point(17, 582)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 38
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(250, 579)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(360, 22)
        Me.TextBox14.TabIndex = 39
        '
        'Button3
        '
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Location = New System.Drawing.Point(575, 299)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(35, 24)
        Me.Button3.TabIndex = 40
        '
        'Button4
        '
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Location = New System.Drawing.Point(575, 495)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(35, 24)
        Me.Button4.TabIndex = 41
        '
        'Button2
        '
        Me.Button2.Text = "Odustani"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Location = New System.Drawing.Point(250, 619)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 30)
        Me.Button2.TabIndex = 42
        '
        'Button1
        '
        Me.Button1.Text = "Dodaj"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Location = New System.Drawing.Point(483, 619)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(127, 30)
        Me.Button1.TabIndex = 43
        '
        'frmPJ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 669)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPJ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Poslovna jedinica"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
