<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWelnerio
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBox82 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.TextBox73 = New System.Windows.Forms.TextBox()
        Me.TextBox74 = New System.Windows.Forms.TextBox()
        Me.TextBox75 = New System.Windows.Forms.TextBox()
        Me.TextBox76 = New System.Windows.Forms.TextBox()
        Me.TextBox77 = New System.Windows.Forms.TextBox()
        Me.TextBox78 = New System.Windows.Forms.TextBox()
        Me.TextBox79 = New System.Windows.Forms.TextBox()
        Me.TextBox80 = New System.Windows.Forms.TextBox()
        Me.TextBox81 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(603, 262)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(103, 43)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Izlazi"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(17, 262)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(124, 43)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Odustani"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(214, 89)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(455, 23)
        Me.TextBox1.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Putanja baze RMK (ks2015.mdb)"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(17, 15)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(689, 26)
        Me.ProgressBar1.TabIndex = 9
        Me.ProgressBar1.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(213, 59)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(493, 24)
        Me.ComboBox1.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(166, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Odaberite poslovnu jedinicu"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(485, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(221, 72)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "U odabranom periodu prethodna knjiženja će biti zamijenjena novim, ukoliko već po" &
    "stoje u finansijskom knjigovodstvu."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(14, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(217, 72)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Izraditi naog finansijskog knjigvodstva na osnovu dokumenata iz Robno materijalno" &
    "g knjigovodstva za period "
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(317, 139)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(131, 27)
        Me.DateTimePicker1.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(275, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 19)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Od:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(275, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 19)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "do:"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(317, 172)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(131, 27)
        Me.DateTimePicker2.TabIndex = 16
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(814, 383)
        Me.TabControl1.TabIndex = 18
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.CheckBox7)
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.CheckBox4)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.ComboBox2)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.ProgressBar1)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.DateTimePicker2)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.DateTimePicker1)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(806, 354)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Uvoz"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(494, 262)
        Me.Button8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(103, 43)
        Me.Button8.TabIndex = 25
        Me.Button8.Text = "Dnevni prometi"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(385, 262)
        Me.Button7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(103, 43)
        Me.Button7.TabIndex = 24
        Me.Button7.Text = "Donosi robe i interne fakture"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Font = New System.Drawing.Font("Tahoma", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox7.Location = New System.Drawing.Point(521, 218)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(185, 25)
        Me.CheckBox7.TabIndex = 23
        Me.CheckBox7.Text = "Samo dnevni prometi"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(676, 88)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(30, 28)
        Me.Button6.TabIndex = 22
        Me.Button6.Text = "..."
        Me.Button6.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Font = New System.Drawing.Font("Tahoma", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.CheckBox4.Location = New System.Drawing.Point(16, 218)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(381, 25)
        Me.CheckBox4.TabIndex = 21
        Me.CheckBox4.Text = "Ponoviti uvoz podataka za gore navedeni period"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(165, 262)
        Me.Button4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(103, 43)
        Me.Button4.TabIndex = 20
        Me.Button4.Text = "Nivelacije"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(214, 88)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(456, 24)
        Me.ComboBox2.TabIndex = 19
        Me.ComboBox2.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(276, 262)
        Me.Button3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(103, 43)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "Ulazi"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBox8)
        Me.TabPage2.Controls.Add(Me.TextBox82)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.Button9)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.RadioButton1)
        Me.TabPage2.Controls.Add(Me.CheckBox6)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Controls.Add(Me.RadioButton4)
        Me.TabPage2.Controls.Add(Me.RadioButton2)
        Me.TabPage2.Controls.Add(Me.RadioButton5)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.CheckBox3)
        Me.TabPage2.Controls.Add(Me.RadioButton3)
        Me.TabPage2.Controls.Add(Me.CheckBox5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(806, 354)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opcije uvoza"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TextBox82
        '
        Me.TextBox82.Location = New System.Drawing.Point(371, 22)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(344, 23)
        Me.TextBox82.TabIndex = 15
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(208, 25)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(145, 16)
        Me.Label37.TabIndex = 14
        Me.Label37.Text = "Fascikla za preuzimanje"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(723, 22)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(40, 23)
        Me.Button9.TabIndex = 13
        Me.Button9.Text = "..."
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(438, 274)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(150, 43)
        Me.Button5.TabIndex = 8
        Me.Button5.Text = "Rekapitulacija zahtjeva za povrat PDV-a"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(20, 25)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(123, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Za prethodni dan"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(21, 271)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(264, 20)
        Me.CheckBox6.TabIndex = 10
        Me.CheckBox6.Text = "Analitika kupaca po poslovnim jedinicama"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(21, 193)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(271, 20)
        Me.CheckBox2.TabIndex = 6
        Me.CheckBox2.Text = "Uvoz vršiti zaključno sa prethodnim danom"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(20, 103)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(157, 20)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Za sve prethodne dane"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(20, 51)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(153, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Za prethodnu sedmicu"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(20, 129)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(274, 20)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "Sve neknjiženo u finansijsko knjigvovodstvo"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(21, 167)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(303, 20)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.Text = "Sva gotovina je na stavci dnevnog prometa kase"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(20, 219)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(359, 20)
        Me.CheckBox3.TabIndex = 7
        Me.CheckBox3.Text = "Prilikom uvoza obračunavati PDV zanemariti iznose Erkosa"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(20, 77)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(143, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Za prethodni mjesec"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(20, 245)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(306, 20)
        Me.CheckBox5.TabIndex = 9
        Me.CheckBox5.Text = "Analitika blgajne, pdv-a po poslovnim jedinicama"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.TabControl2)
        Me.TabPage9.Location = New System.Drawing.Point(4, 25)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(806, 354)
        Me.TabPage9.TabIndex = 2
        Me.TabPage9.Text = "Predefinisana konta"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(3, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(800, 348)
        Me.TabControl2.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel4)
        Me.TabPage4.Controls.Add(Me.Panel3)
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Controls.Add(Me.Panel1)
        Me.TabPage4.Controls.Add(Me.Label32)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(792, 319)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "ROBA"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.TextBox21)
        Me.Panel4.Controls.Add(Me.TextBox20)
        Me.Panel4.Controls.Add(Me.TextBox19)
        Me.Panel4.Controls.Add(Me.TextBox18)
        Me.Panel4.Controls.Add(Me.TextBox22)
        Me.Panel4.Controls.Add(Me.TextBox17)
        Me.Panel4.Controls.Add(Me.TextBox23)
        Me.Panel4.Controls.Add(Me.TextBox26)
        Me.Panel4.Controls.Add(Me.TextBox24)
        Me.Panel4.Controls.Add(Me.TextBox25)
        Me.Panel4.Location = New System.Drawing.Point(449, 10)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(59, 303)
        Me.Panel4.TabIndex = 69
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.DimGray
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(3, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 23)
        Me.Label21.TabIndex = 29
        Me.Label21.Text = "INO"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(4, 33)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(50, 23)
        Me.TextBox21.TabIndex = 30
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(4, 58)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(50, 23)
        Me.TextBox20.TabIndex = 31
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(4, 84)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(50, 23)
        Me.TextBox19.TabIndex = 32
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(4, 109)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(50, 23)
        Me.TextBox18.TabIndex = 33
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(4, 273)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(50, 23)
        Me.TextBox22.TabIndex = 64
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(4, 134)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(50, 23)
        Me.TextBox17.TabIndex = 34
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(4, 248)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(50, 23)
        Me.TextBox23.TabIndex = 63
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(4, 172)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(50, 23)
        Me.TextBox26.TabIndex = 60
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(4, 223)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(50, 23)
        Me.TextBox24.TabIndex = 62
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(4, 197)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(50, 23)
        Me.TextBox25.TabIndex = 61
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.TextBox16)
        Me.Panel3.Controls.Add(Me.TextBox15)
        Me.Panel3.Controls.Add(Me.TextBox14)
        Me.Panel3.Controls.Add(Me.TextBox13)
        Me.Panel3.Controls.Add(Me.TextBox12)
        Me.Panel3.Controls.Add(Me.TextBox31)
        Me.Panel3.Controls.Add(Me.TextBox30)
        Me.Panel3.Controls.Add(Me.TextBox29)
        Me.Panel3.Controls.Add(Me.TextBox27)
        Me.Panel3.Controls.Add(Me.TextBox28)
        Me.Panel3.Location = New System.Drawing.Point(382, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(59, 303)
        Me.Panel3.TabIndex = 68
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.DimGray
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(3, 5)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 23)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "BD"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(4, 33)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(50, 23)
        Me.TextBox16.TabIndex = 24
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(4, 58)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(50, 23)
        Me.TextBox15.TabIndex = 25
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(4, 84)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(50, 23)
        Me.TextBox14.TabIndex = 26
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(4, 109)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(50, 23)
        Me.TextBox13.TabIndex = 27
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(4, 134)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(50, 23)
        Me.TextBox12.TabIndex = 28
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(4, 172)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(50, 23)
        Me.TextBox31.TabIndex = 55
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(4, 197)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(50, 23)
        Me.TextBox30.TabIndex = 56
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(4, 223)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(50, 23)
        Me.TextBox29.TabIndex = 57
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(4, 273)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(50, 23)
        Me.TextBox27.TabIndex = 59
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(4, 248)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(50, 23)
        Me.TextBox28.TabIndex = 58
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.TextBox11)
        Me.Panel2.Controls.Add(Me.TextBox10)
        Me.Panel2.Controls.Add(Me.TextBox9)
        Me.Panel2.Controls.Add(Me.TextBox8)
        Me.Panel2.Controls.Add(Me.TextBox7)
        Me.Panel2.Controls.Add(Me.TextBox36)
        Me.Panel2.Controls.Add(Me.TextBox35)
        Me.Panel2.Controls.Add(Me.TextBox34)
        Me.Panel2.Controls.Add(Me.TextBox33)
        Me.Panel2.Controls.Add(Me.TextBox32)
        Me.Panel2.Location = New System.Drawing.Point(317, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(59, 303)
        Me.Panel2.TabIndex = 67
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.DimGray
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(3, 5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 23)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "FBIH"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(4, 33)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(50, 23)
        Me.TextBox11.TabIndex = 18
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(4, 58)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(50, 23)
        Me.TextBox10.TabIndex = 19
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(4, 84)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(50, 23)
        Me.TextBox9.TabIndex = 20
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(4, 109)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(50, 23)
        Me.TextBox8.TabIndex = 21
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(4, 134)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(50, 23)
        Me.TextBox7.TabIndex = 22
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(4, 172)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(50, 23)
        Me.TextBox36.TabIndex = 50
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(4, 197)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(50, 23)
        Me.TextBox35.TabIndex = 51
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(4, 223)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(50, 23)
        Me.TextBox34.TabIndex = 52
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(4, 248)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(50, 23)
        Me.TextBox33.TabIndex = 53
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(4, 273)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(50, 23)
        Me.TextBox32.TabIndex = 54
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.TextBox4)
        Me.Panel1.Controls.Add(Me.TextBox5)
        Me.Panel1.Controls.Add(Me.TextBox6)
        Me.Panel1.Controls.Add(Me.TextBox41)
        Me.Panel1.Controls.Add(Me.TextBox40)
        Me.Panel1.Controls.Add(Me.TextBox39)
        Me.Panel1.Controls.Add(Me.TextBox38)
        Me.Panel1.Controls.Add(Me.TextBox37)
        Me.Panel1.Location = New System.Drawing.Point(252, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(59, 303)
        Me.Panel1.TabIndex = 66
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.DimGray
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(3, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(50, 23)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "RS"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(4, 33)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(50, 23)
        Me.TextBox2.TabIndex = 1
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(4, 58)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(50, 23)
        Me.TextBox3.TabIndex = 4
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(4, 84)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(50, 23)
        Me.TextBox4.TabIndex = 7
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(4, 109)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(50, 23)
        Me.TextBox5.TabIndex = 10
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(4, 134)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(50, 23)
        Me.TextBox6.TabIndex = 13
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(4, 172)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(50, 23)
        Me.TextBox41.TabIndex = 36
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(4, 197)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(50, 23)
        Me.TextBox40.TabIndex = 39
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(4, 223)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(50, 23)
        Me.TextBox39.TabIndex = 42
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(4, 248)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(50, 23)
        Me.TextBox38.TabIndex = 45
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(4, 273)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(50, 23)
        Me.TextBox37.TabIndex = 48
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.DimGray
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(514, 15)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(272, 23)
        Me.Label32.TabIndex = 65
        Me.Label32.Text = "PUBLIC VARIJABLA U PROGRAMU"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label32.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(511, 287)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(262, 16)
        Me.Label22.TabIndex = 49
        Me.Label22.Text = "INPORT_KONTO_PRIHODI_MP_FBIH_BD_INO"
        Me.Label22.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(19, 287)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(218, 16)
        Me.Label23.TabIndex = 47
        Me.Label23.Text = "Prihodi od prodaje robe Maloprodaja"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(511, 262)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(275, 16)
        Me.Label24.TabIndex = 46
        Me.Label24.Text = "INPORT_KONTO_TROSKOVI_MP_FBIH_BD_INO"
        Me.Label24.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(19, 262)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(212, 16)
        Me.Label25.TabIndex = 44
        Me.Label25.Text = "Troškovi nabavke robe Maloprodaja"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(511, 237)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(238, 16)
        Me.Label26.TabIndex = 43
        Me.Label26.Text = "INPORT_KONTO_RUC_MP_FBIH_BD_INO"
        Me.Label26.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(19, 237)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(181, 16)
        Me.Label27.TabIndex = 41
        Me.Label27.Text = "Ukalkulisana RUC Maloprodaja"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(511, 211)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(252, 16)
        Me.Label28.TabIndex = 40
        Me.Label28.Text = "INPORT_KONTO_UKPDV_MP_FBIH_BD_INO"
        Me.Label28.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(19, 211)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(176, 16)
        Me.Label29.TabIndex = 38
        Me.Label29.Text = "Ukalkulisani PDV Maloprodaja"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(511, 186)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(243, 16)
        Me.Label30.TabIndex = 37
        Me.Label30.Text = "INPORT_KONTO_SKLR_MP_FBIH_BD_INO"
        Me.Label30.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(19, 186)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(164, 16)
        Me.Label31.TabIndex = 35
        Me.Label31.Text = "Skladiste robe Maloprodaja"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.DimGray
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(19, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(227, 23)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Opis konta     "
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(511, 148)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(260, 16)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "INPORT_KONTO_PRIHODI_VP_FBIH_BD_INO"
        Me.Label15.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(19, 148)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(216, 16)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Prihodi od prodaje robe Veleprodaja"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(511, 123)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(273, 16)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "INPORT_KONTO_TROSKOVI_VP_FBIH_BD_INO"
        Me.Label13.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(19, 123)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(210, 16)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Troškovi nabavke robe Veleprodaja"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(511, 98)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(236, 16)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "INPORT_KONTO_RUC_VP_FBIH_BD_INO"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(19, 98)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(179, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Ukalkulisana RUC Veleprodaja"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(511, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(250, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "INPORT_KONTO_UKPDV_VP_FBIH_BD_INO"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(174, 16)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Ukalkulisani PDV Veleprodaja"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(511, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(241, 16)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "INPORT_KONTO_SKLR_VP_FBIH_BD_INO"
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(162, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Skladiste robe Veleprodaja"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel5)
        Me.TabPage5.Controls.Add(Me.Panel6)
        Me.TabPage5.Controls.Add(Me.Panel7)
        Me.TabPage5.Controls.Add(Me.Panel8)
        Me.TabPage5.Controls.Add(Me.Label39)
        Me.TabPage5.Controls.Add(Me.Label41)
        Me.TabPage5.Controls.Add(Me.Label43)
        Me.TabPage5.Controls.Add(Me.Label45)
        Me.TabPage5.Controls.Add(Me.Label47)
        Me.TabPage5.Controls.Add(Me.Label48)
        Me.TabPage5.Controls.Add(Me.Label50)
        Me.TabPage5.Controls.Add(Me.Label52)
        Me.TabPage5.Controls.Add(Me.Label54)
        Me.TabPage5.Controls.Add(Me.Label56)
        Me.TabPage5.Controls.Add(Me.Label58)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(792, 319)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "USLUGE"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label33)
        Me.Panel5.Controls.Add(Me.TextBox42)
        Me.Panel5.Controls.Add(Me.TextBox43)
        Me.Panel5.Controls.Add(Me.TextBox44)
        Me.Panel5.Controls.Add(Me.TextBox45)
        Me.Panel5.Controls.Add(Me.TextBox46)
        Me.Panel5.Controls.Add(Me.TextBox47)
        Me.Panel5.Controls.Add(Me.TextBox48)
        Me.Panel5.Controls.Add(Me.TextBox49)
        Me.Panel5.Controls.Add(Me.TextBox50)
        Me.Panel5.Controls.Add(Me.TextBox51)
        Me.Panel5.Location = New System.Drawing.Point(584, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(59, 303)
        Me.Panel5.TabIndex = 95
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.DimGray
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(3, 5)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(50, 23)
        Me.Label33.TabIndex = 29
        Me.Label33.Text = "INO"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(4, 33)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(50, 23)
        Me.TextBox42.TabIndex = 30
        '
        'TextBox43
        '
        Me.TextBox43.Location = New System.Drawing.Point(4, 58)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(50, 23)
        Me.TextBox43.TabIndex = 31
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(4, 84)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(50, 23)
        Me.TextBox44.TabIndex = 32
        '
        'TextBox45
        '
        Me.TextBox45.Location = New System.Drawing.Point(4, 109)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(50, 23)
        Me.TextBox45.TabIndex = 33
        Me.TextBox45.Visible = False
        '
        'TextBox46
        '
        Me.TextBox46.Location = New System.Drawing.Point(4, 273)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(50, 23)
        Me.TextBox46.TabIndex = 64
        Me.TextBox46.Visible = False
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(4, 134)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(50, 23)
        Me.TextBox47.TabIndex = 34
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(4, 248)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(50, 23)
        Me.TextBox48.TabIndex = 63
        Me.TextBox48.Visible = False
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(4, 172)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(50, 23)
        Me.TextBox49.TabIndex = 60
        Me.TextBox49.Visible = False
        '
        'TextBox50
        '
        Me.TextBox50.Location = New System.Drawing.Point(4, 223)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(50, 23)
        Me.TextBox50.TabIndex = 62
        Me.TextBox50.Visible = False
        '
        'TextBox51
        '
        Me.TextBox51.Location = New System.Drawing.Point(4, 197)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(50, 23)
        Me.TextBox51.TabIndex = 61
        Me.TextBox51.Visible = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label34)
        Me.Panel6.Controls.Add(Me.TextBox52)
        Me.Panel6.Controls.Add(Me.TextBox53)
        Me.Panel6.Controls.Add(Me.TextBox54)
        Me.Panel6.Controls.Add(Me.TextBox55)
        Me.Panel6.Controls.Add(Me.TextBox56)
        Me.Panel6.Controls.Add(Me.TextBox57)
        Me.Panel6.Controls.Add(Me.TextBox58)
        Me.Panel6.Controls.Add(Me.TextBox59)
        Me.Panel6.Controls.Add(Me.TextBox60)
        Me.Panel6.Controls.Add(Me.TextBox61)
        Me.Panel6.Location = New System.Drawing.Point(517, 10)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(59, 303)
        Me.Panel6.TabIndex = 94
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.DimGray
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(3, 5)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(50, 23)
        Me.Label34.TabIndex = 23
        Me.Label34.Text = "BD"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(4, 33)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(50, 23)
        Me.TextBox52.TabIndex = 24
        '
        'TextBox53
        '
        Me.TextBox53.Location = New System.Drawing.Point(4, 58)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(50, 23)
        Me.TextBox53.TabIndex = 25
        '
        'TextBox54
        '
        Me.TextBox54.Location = New System.Drawing.Point(4, 84)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(50, 23)
        Me.TextBox54.TabIndex = 26
        '
        'TextBox55
        '
        Me.TextBox55.Location = New System.Drawing.Point(4, 109)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(50, 23)
        Me.TextBox55.TabIndex = 27
        Me.TextBox55.Visible = False
        '
        'TextBox56
        '
        Me.TextBox56.Location = New System.Drawing.Point(4, 134)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(50, 23)
        Me.TextBox56.TabIndex = 28
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(4, 172)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(50, 23)
        Me.TextBox57.TabIndex = 55
        Me.TextBox57.Visible = False
        '
        'TextBox58
        '
        Me.TextBox58.Location = New System.Drawing.Point(4, 197)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(50, 23)
        Me.TextBox58.TabIndex = 56
        Me.TextBox58.Visible = False
        '
        'TextBox59
        '
        Me.TextBox59.Location = New System.Drawing.Point(4, 223)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(50, 23)
        Me.TextBox59.TabIndex = 57
        Me.TextBox59.Visible = False
        '
        'TextBox60
        '
        Me.TextBox60.Location = New System.Drawing.Point(4, 273)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(50, 23)
        Me.TextBox60.TabIndex = 59
        Me.TextBox60.Visible = False
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(4, 248)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(50, 23)
        Me.TextBox61.TabIndex = 58
        Me.TextBox61.Visible = False
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label35)
        Me.Panel7.Controls.Add(Me.TextBox62)
        Me.Panel7.Controls.Add(Me.TextBox63)
        Me.Panel7.Controls.Add(Me.TextBox64)
        Me.Panel7.Controls.Add(Me.TextBox65)
        Me.Panel7.Controls.Add(Me.TextBox66)
        Me.Panel7.Controls.Add(Me.TextBox67)
        Me.Panel7.Controls.Add(Me.TextBox68)
        Me.Panel7.Controls.Add(Me.TextBox69)
        Me.Panel7.Controls.Add(Me.TextBox70)
        Me.Panel7.Controls.Add(Me.TextBox71)
        Me.Panel7.Location = New System.Drawing.Point(452, 10)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(59, 303)
        Me.Panel7.TabIndex = 93
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.DimGray
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(3, 5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(50, 23)
        Me.Label35.TabIndex = 17
        Me.Label35.Text = "FBIH"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(4, 33)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(50, 23)
        Me.TextBox62.TabIndex = 18
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(4, 58)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(50, 23)
        Me.TextBox63.TabIndex = 19
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(4, 84)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(50, 23)
        Me.TextBox64.TabIndex = 20
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(4, 109)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(50, 23)
        Me.TextBox65.TabIndex = 21
        Me.TextBox65.Visible = False
        '
        'TextBox66
        '
        Me.TextBox66.Location = New System.Drawing.Point(4, 134)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(50, 23)
        Me.TextBox66.TabIndex = 22
        '
        'TextBox67
        '
        Me.TextBox67.Location = New System.Drawing.Point(4, 172)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(50, 23)
        Me.TextBox67.TabIndex = 50
        Me.TextBox67.Visible = False
        '
        'TextBox68
        '
        Me.TextBox68.Location = New System.Drawing.Point(4, 197)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(50, 23)
        Me.TextBox68.TabIndex = 51
        Me.TextBox68.Visible = False
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(4, 223)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(50, 23)
        Me.TextBox69.TabIndex = 52
        Me.TextBox69.Visible = False
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(4, 248)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(50, 23)
        Me.TextBox70.TabIndex = 53
        Me.TextBox70.Visible = False
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(4, 273)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(50, 23)
        Me.TextBox71.TabIndex = 54
        Me.TextBox71.Visible = False
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label36)
        Me.Panel8.Controls.Add(Me.TextBox72)
        Me.Panel8.Controls.Add(Me.TextBox73)
        Me.Panel8.Controls.Add(Me.TextBox74)
        Me.Panel8.Controls.Add(Me.TextBox75)
        Me.Panel8.Controls.Add(Me.TextBox76)
        Me.Panel8.Controls.Add(Me.TextBox77)
        Me.Panel8.Controls.Add(Me.TextBox78)
        Me.Panel8.Controls.Add(Me.TextBox79)
        Me.Panel8.Controls.Add(Me.TextBox80)
        Me.Panel8.Controls.Add(Me.TextBox81)
        Me.Panel8.Location = New System.Drawing.Point(387, 10)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(59, 303)
        Me.Panel8.TabIndex = 92
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.DimGray
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(3, 5)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(50, 23)
        Me.Label36.TabIndex = 16
        Me.Label36.Text = "RS"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(4, 33)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(50, 23)
        Me.TextBox72.TabIndex = 1
        '
        'TextBox73
        '
        Me.TextBox73.Location = New System.Drawing.Point(4, 58)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(50, 23)
        Me.TextBox73.TabIndex = 4
        '
        'TextBox74
        '
        Me.TextBox74.Location = New System.Drawing.Point(4, 84)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(50, 23)
        Me.TextBox74.TabIndex = 7
        '
        'TextBox75
        '
        Me.TextBox75.Location = New System.Drawing.Point(4, 109)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(50, 23)
        Me.TextBox75.TabIndex = 10
        Me.TextBox75.Visible = False
        '
        'TextBox76
        '
        Me.TextBox76.Location = New System.Drawing.Point(4, 134)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(50, 23)
        Me.TextBox76.TabIndex = 13
        '
        'TextBox77
        '
        Me.TextBox77.Location = New System.Drawing.Point(4, 172)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(50, 23)
        Me.TextBox77.TabIndex = 36
        Me.TextBox77.Visible = False
        '
        'TextBox78
        '
        Me.TextBox78.Location = New System.Drawing.Point(4, 197)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(50, 23)
        Me.TextBox78.TabIndex = 39
        Me.TextBox78.Visible = False
        '
        'TextBox79
        '
        Me.TextBox79.Location = New System.Drawing.Point(4, 223)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(50, 23)
        Me.TextBox79.TabIndex = 42
        Me.TextBox79.Visible = False
        '
        'TextBox80
        '
        Me.TextBox80.Location = New System.Drawing.Point(4, 248)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.Size = New System.Drawing.Size(50, 23)
        Me.TextBox80.TabIndex = 45
        Me.TextBox80.Visible = False
        '
        'TextBox81
        '
        Me.TextBox81.Location = New System.Drawing.Point(4, 273)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.Size = New System.Drawing.Size(50, 23)
        Me.TextBox81.TabIndex = 48
        Me.TextBox81.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(13, 285)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(218, 16)
        Me.Label39.TabIndex = 89
        Me.Label39.Text = "Prihodi od prodaje robe Maloprodaja"
        Me.Label39.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(13, 260)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(212, 16)
        Me.Label41.TabIndex = 87
        Me.Label41.Text = "Troškovi nabavke robe Maloprodaja"
        Me.Label41.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(13, 235)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(181, 16)
        Me.Label43.TabIndex = 85
        Me.Label43.Text = "Ukalkulisana RUC Maloprodaja"
        Me.Label43.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(13, 209)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(176, 16)
        Me.Label45.TabIndex = 83
        Me.Label45.Text = "Ukalkulisani PDV Maloprodaja"
        Me.Label45.Visible = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(13, 184)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(164, 16)
        Me.Label47.TabIndex = 81
        Me.Label47.Text = "Skladiste robe Maloprodaja"
        Me.Label47.Visible = False
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.DimGray
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(13, 13)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(368, 23)
        Me.Label48.TabIndex = 80
        Me.Label48.Text = "Opis konta     "
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(13, 146)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(162, 16)
        Me.Label50.TabIndex = 78
        Me.Label50.Text = "Prihodi od zakupa objekata"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(13, 121)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(210, 16)
        Me.Label52.TabIndex = 76
        Me.Label52.Text = "Troškovi nabavke robe Veleprodaja"
        Me.Label52.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(13, 96)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(353, 16)
        Me.Label54.TabIndex = 74
        Me.Label54.Text = "Prihodi od prodaje usluga neposredno povezanih sa izvozom"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(13, 70)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(235, 16)
        Me.Label56.TabIndex = 72
        Me.Label56.Text = "Prihodi od vršenja usluga fizickim licima"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(13, 45)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(306, 16)
        Me.Label58.TabIndex = 70
        Me.Label58.Text = "Prihodi od prodaje usluga povezanim pravnim licima"
        '
        'TabPage6
        '
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(792, 319)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "MATERIJAL"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Location = New System.Drawing.Point(4, 25)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(792, 319)
        Me.TabPage7.TabIndex = 4
        Me.TabPage7.Text = "PROIZVODI"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Location = New System.Drawing.Point(4, 25)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(792, 319)
        Me.TabPage8.TabIndex = 5
        Me.TabPage8.Text = "OSNOVNA SREDSTVA"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(20, 297)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(251, 20)
        Me.CheckBox8.TabIndex = 16
        Me.CheckBox8.Text = "Analitika PDV  po poslovnim jedinicama"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'frmWelnerio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(831, 403)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmWelnerio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Uvoz Naloga iz Robno Materijalnog knjigovodstva"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Button2, Button5, Button6 As System.Windows.Forms.Button
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabPage1, TabPage2, TabPage4, TabPage5, TabPage6, TabPage7, TabPage8, TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Panel4, Panel5, Panel6, Panel7, Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label1, Label3, Label4, Label5, Label6, Label7, Label8, Label9, Label10, Label11, Label12, Label13, Label14, Label15, Label16, Label17, Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19, Label20, Label21, Label22, Label23, Label24, Label25, Label26, Label27, Label28, Label29, Label30, Label31, Label32, Label33, Label34, Label35, Label36 As System.Windows.Forms.Label
    Friend WithEvents TextBox45, TextBox46, TextBox48, TextBox49, TextBox50, TextBox51, TextBox55, TextBox57, TextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox59, TextBox60, TextBox61, TextBox65, TextBox67, TextBox68, TextBox69, TextBox70, TextBox71 As System.Windows.Forms.TextBox
End Class
