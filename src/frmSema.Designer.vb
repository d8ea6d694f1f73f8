<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSema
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSema))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DatotekaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NovaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtvoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SpremiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpremiKaoPredlozakToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZatvoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UredjivanjeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DodajOvuŠemuUPredloškeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.IzbrisiOvuSemuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportujŠemuIzDrugeFirmeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboVrstaDok = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBox33 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBox32 = New System.Windows.Forms.ComboBox()
        Me.ComboBox31 = New System.Windows.Forms.ComboBox()
        Me.DataGridKonto = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataGridKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column1, Me.Column2, Me.Column3})
        Me.DataGridView1.Location = New System.Drawing.Point(0, 244)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1151, 641)
        Me.DataGridView1.TabIndex = 0
        '
        'Column6
        '
        Me.Column6.HeaderText = "Konto na koji se knjizi"
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.HeaderText = "DUGUJE"
        Me.Column7.Name = "Column7"
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column8
        '
        Me.Column8.HeaderText = "POTRAZUJE"
        Me.Column8.Name = "Column8"
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column9
        '
        Me.Column9.HeaderText = "Skraceni naziv dokumenta za opis knjizenja"
        Me.Column9.Name = "Column9"
        Me.Column9.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column1
        '
        Me.Column1.HeaderText = "Zamjenski konto BD"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Zamjenski konto FBIH"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Zamjenski konto RS"
        Me.Column3.Name = "Column3"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(1272, 392)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(157, 22)
        Me.TextBox1.TabIndex = 51
        Me.TextBox1.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1269, 373)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 16)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "KONTO"
        Me.Label6.Visible = False
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"0", "Iznos bez PDV sa fakture", "Iznos PDV sa fakture", "Iznos sa PDV sa fakture", "Prodajna VR bez PDV sa kalkulacije", "Prodajna VR Sa PDV sa kalkulacije", "Razlika u Cijeni sa kalkulacije", "Ukalkulisani PDV u kalkulaciji", "Zavisni troskovi sa kalkulacije"})
        Me.ComboBox6.Location = New System.Drawing.Point(768, 612)
        Me.ComboBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(278, 24)
        Me.ComboBox6.TabIndex = 53
        Me.ComboBox6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1547, 283)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(221, 16)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "DUGOVNA STAVKA DOKUMENTA"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1833, 283)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(227, 16)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "POTRAŽNA STAVKA DOKUMENTA"
        Me.Label8.Visible = False
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"0", "Iznos bez PDV sa fakture", "Iznos PDV sa fakture", "Iznos sa PDV sa fakture", "Prodajna VR bez PDV sa kalkulacije", "Prodajna VR Sa PDV sa kalkulacije", "Razlika u Cijeni sa kalkulacije", "Ukalkulisani PDV u kalkulaciji", "Zavisni troskovi sa kalkulacije"})
        Me.ComboBox7.Location = New System.Drawing.Point(1134, 598)
        Me.ComboBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(278, 24)
        Me.ComboBox7.TabIndex = 57
        Me.ComboBox7.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2123, 283)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(213, 16)
        Me.Label9.TabIndex = 59
        Me.Label9.Text = "Naziv dokumenta za opis knjizenja"
        Me.Label9.Visible = False
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"ULAZNI DOKUMENTI:", "00 - PS[Pocetno stanje]", "01 - Ul.Rn[Ulazni racun]", "02 - KLK[Kalkulacija prodajne cijene]", "03 - ULRM[Ulaz repromaterijala]", "04 - ULPM[Ulaz potrosnog materijala]", "05 - IntF[Interna faktura za vlastitu potrosnju]", "05 - AVFU[Avansna faktura za date avanse]", "06 - Ul.RnU[Uvozna faktura JCI]", "07 - RNP[Radni nalog za proizvodnju]", "08 - RNS[Radni nalog za servis]", "---------------------------------------------------------------------------------------------------", "IZLAZNI DOKUMENTI:", "11 - Izl.Rn[Izlazna faktura roba]", "12 - Izl.RnPR[Izlazna faktura proizvodi]", "13 - Izl.RnU[Izlazna faktura usluge]", "14 - IntFIzl[Izlazna faktura VLASTITA POTROSNJA]", "15 - AFVI[Izlazna faktura za primljene avanse]", "16 - DPRK[Dnevni promet registar kase]", "---------------------------------------------------------------------------------------------------", "OSTALI DOKUMENTII:", "21 - IZVOD[Bankovni izvod]", "22 - RASHOD[Rashodi]", "23 - PRIHOD[Prihodi]", "24 - Plate[Isplata licnih primanja]", "---------------------------------------------------------------------------------------------------", "MOJI DOKUMENTI:"})
        Me.ComboBox8.Location = New System.Drawing.Point(846, 702)
        Me.ComboBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(278, 24)
        Me.ComboBox8.TabIndex = 58
        Me.ComboBox8.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatotekaToolStripMenuItem, Me.UredjivanjeToolStripMenuItem, Me.AlatiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1684, 24)
        Me.MenuStrip1.TabIndex = 65
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DatotekaToolStripMenuItem
        '
        Me.DatotekaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NovaToolStripMenuItem, Me.OtvoriToolStripMenuItem, Me.ToolStripMenuItem1, Me.SpremiToolStripMenuItem, Me.SpremiKaoPredlozakToolStripMenuItem, Me.ToolStripMenuItem2, Me.ZatvoriToolStripMenuItem})
        Me.DatotekaToolStripMenuItem.Name = "DatotekaToolStripMenuItem"
        Me.DatotekaToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.DatotekaToolStripMenuItem.Text = "Datoteka"
        '
        'NovaToolStripMenuItem
        '
        Me.NovaToolStripMenuItem.Name = "NovaToolStripMenuItem"
        Me.NovaToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.NovaToolStripMenuItem.Text = "Nova"
        '
        'OtvoriToolStripMenuItem
        '
        Me.OtvoriToolStripMenuItem.Name = "OtvoriToolStripMenuItem"
        Me.OtvoriToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.OtvoriToolStripMenuItem.Text = "Otvori"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(184, 6)
        '
        'SpremiToolStripMenuItem
        '
        Me.SpremiToolStripMenuItem.Name = "SpremiToolStripMenuItem"
        Me.SpremiToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SpremiToolStripMenuItem.Text = "Spremi"
        '
        'SpremiKaoPredlozakToolStripMenuItem
        '
        Me.SpremiKaoPredlozakToolStripMenuItem.Name = "SpremiKaoPredlozakToolStripMenuItem"
        Me.SpremiKaoPredlozakToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SpremiKaoPredlozakToolStripMenuItem.Text = "Spremi kao predlozak"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(184, 6)
        '
        'ZatvoriToolStripMenuItem
        '
        Me.ZatvoriToolStripMenuItem.Name = "ZatvoriToolStripMenuItem"
        Me.ZatvoriToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ZatvoriToolStripMenuItem.Text = "Zatvori"
        '
        'UredjivanjeToolStripMenuItem
        '
        Me.UredjivanjeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DodajOvuŠemuUPredloškeToolStripMenuItem, Me.ToolStripMenuItem3, Me.IzbrisiOvuSemuToolStripMenuItem})
        Me.UredjivanjeToolStripMenuItem.Name = "UredjivanjeToolStripMenuItem"
        Me.UredjivanjeToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.UredjivanjeToolStripMenuItem.Text = "Uredjivanje"
        '
        'DodajOvuŠemuUPredloškeToolStripMenuItem
        '
        Me.DodajOvuŠemuUPredloškeToolStripMenuItem.Name = "DodajOvuŠemuUPredloškeToolStripMenuItem"
        Me.DodajOvuŠemuUPredloškeToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.DodajOvuŠemuUPredloškeToolStripMenuItem.Text = "Dodaj ovu šemu u predloške"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(221, 6)
        '
        'IzbrisiOvuSemuToolStripMenuItem
        '
        Me.IzbrisiOvuSemuToolStripMenuItem.Name = "IzbrisiOvuSemuToolStripMenuItem"
        Me.IzbrisiOvuSemuToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.IzbrisiOvuSemuToolStripMenuItem.Text = "Izbrisi ovu šemu knjiženja"
        '
        'AlatiToolStripMenuItem
        '
        Me.AlatiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportujŠemuIzDrugeFirmeToolStripMenuItem, Me.EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem})
        Me.AlatiToolStripMenuItem.Name = "AlatiToolStripMenuItem"
        Me.AlatiToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.AlatiToolStripMenuItem.Text = "Alati"
        '
        'ImportujŠemuIzDrugeFirmeToolStripMenuItem
        '
        Me.ImportujŠemuIzDrugeFirmeToolStripMenuItem.Name = "ImportujŠemuIzDrugeFirmeToolStripMenuItem"
        Me.ImportujŠemuIzDrugeFirmeToolStripMenuItem.Size = New System.Drawing.Size(323, 22)
        Me.ImportujŠemuIzDrugeFirmeToolStripMenuItem.Text = "Importuj šemu iz druge firme"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.DataGridView2)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Location = New System.Drawing.Point(809, 370)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(944, 548)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Red
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(916, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 24)
        Me.Label14.TabIndex = 96
        Me.Label14.Text = "X"
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(652, 488)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(132, 44)
        Me.Button6.TabIndex = 63
        Me.Button6.Text = "Odustani"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(796, 488)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(132, 44)
        Me.Button2.TabIndex = 62
        Me.Button2.Text = "Otvori"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column5, Me.Column10, Me.Column11, Me.Column13, Me.Column14})
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGridView2.Location = New System.Drawing.Point(3, 48)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(938, 428)
        Me.DataGridView2.TabIndex = 0
        Me.DataGridView2.Visible = False
        '
        'Column4
        '
        Me.Column4.HeaderText = "Redni Broj"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 50
        '
        'Column5
        '
        Me.Column5.HeaderText = "Vrsta Dokumenta"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 230
        '
        'Column10
        '
        Me.Column10.HeaderText = "Tip Firme"
        Me.Column10.Name = "Column10"
        Me.Column10.Width = 200
        '
        'Column11
        '
        Me.Column11.HeaderText = "Džava"
        Me.Column11.Name = "Column11"
        Me.Column11.Width = 120
        '
        'Column13
        '
        Me.Column13.HeaderText = "Entitet"
        Me.Column13.Name = "Column13"
        Me.Column13.Width = 120
        '
        'Column14
        '
        Me.Column14.HeaderText = "Vrsta kontnog plana"
        Me.Column14.Name = "Column14"
        Me.Column14.Width = 150
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(938, 30)
        Me.Label13.TabIndex = 94
        Me.Label13.Text = "Šeme knjiženja u ovoj firmi"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.ComboBox5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.ComboBox4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.ComboBox3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.ComboVrstaDok)
        Me.GroupBox2.Location = New System.Drawing.Point(865, 186)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(712, 328)
        Me.GroupBox2.TabIndex = 67
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Red
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(680, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 24)
        Me.Label11.TabIndex = 93
        Me.Label11.Text = "X"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(706, 30)
        Me.Label10.TabIndex = 92
        Me.Label10.Text = "Osobine nove šeme knjiženja"
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(660, 80)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(40, 36)
        Me.Button9.TabIndex = 91
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(392, 268)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(132, 44)
        Me.Button7.TabIndex = 90
        Me.Button7.Text = "Odustani"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(536, 268)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(132, 44)
        Me.Button8.TabIndex = 89
        Me.Button8.Text = "Dalje"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(48, 188)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 18)
        Me.Label5.TabIndex = 88
        Me.Label5.Text = "Entitet"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"Privredna organizacija", "Budzetska organizacija", "Nevladina organizacija", "Bankovna organizacija"})
        Me.ComboBox5.Location = New System.Drawing.Point(260, 216)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(380, 24)
        Me.ComboBox5.TabIndex = 87
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(48, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 18)
        Me.Label4.TabIndex = 86
        Me.Label4.Text = "Država"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Veleprodaja", "Veleprodaja sa diskontom", "Maloprodaja", "Skladiste repromaterijala", "Skladiste gotovih proizvoda #1", "Skladiste gotovih proizvoda #2", "Skladiste gotovih proizvoda #3", "Skladiste gotovih proizvoda #4", "Skladiste gotovih proizvoda #5", "Skladiste nedovrsene proizvodnje", "Ostalo"})
        Me.ComboBox2.Location = New System.Drawing.Point(260, 120)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(380, 24)
        Me.ComboBox2.TabIndex = 85
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(48, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 18)
        Me.Label3.TabIndex = 84
        Me.Label3.Text = "Tip firme ili poslovne jedinice"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"Brcko Distrikt", "Federacija BiH", "Republika Srpska", "Ostalo"})
        Me.ComboBox4.Location = New System.Drawing.Point(260, 184)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(380, 24)
        Me.ComboBox4.TabIndex = 83
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 220)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 18)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Vrsta kontnog plana"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"Bosna i Hercegovina", "Crna Gora", "Hrvatska", "Srbija"})
        Me.ComboBox3.Location = New System.Drawing.Point(260, 152)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(380, 24)
        Me.ComboBox3.TabIndex = 81
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 18)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Vrsta dokumenta"
        '
        'ComboVrstaDok
        '
        Me.ComboVrstaDok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboVrstaDok.DropDownWidth = 480
        Me.ComboVrstaDok.FormattingEnabled = True
        Me.ComboVrstaDok.Items.AddRange(New Object() {"ULAZNI DOKUMENTI", "01 - Ulazna faktura roba sa kalkulacijom", "02 - Ulazna faktura usluge", "03 - Ulazna faktura materijal", "04 - Ulazna faktura za VLASTITE POTREBE", "05 - Ulazna faktura AVANS", "06 - Radni nalog - proizvodna kalkulacija", "07 - Radni nalog - servis", "08 - Knjižna obavijest dobavljača", "-----------------------------------------------------------------------------------------------------------------------------------------------------------", "IZLAZNI DOKUMENTI", "11 - Izlazna faktura roba", "12 - Izlazna faktura proizvodi", "13 - Izlazna faktura usluge", "14 - Izlazna faktura VLASTITA POTROSNJA", "15 - Izlazna faktura AVANS", "16 - Dnevni promet registar kase", "17 - Knjižna obavijest kupci", "------------------------------------------------------------------------------------------------------------------------------------------------------------", "BANKOVNI IZVODI", "21 - Izvodi sa banke naplata", "22 - Izvodi sa banke isplata", "23 - Troskovi", "24 - Plate", "31 - Prihodi", "---------------------------------------------------------------------------------------------------------------", "MOJI DOKUMENTI"})
        Me.ComboVrstaDok.Location = New System.Drawing.Point(260, 88)
        Me.ComboVrstaDok.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboVrstaDok.Name = "ComboVrstaDok"
        Me.ComboVrstaDok.Size = New System.Drawing.Size(380, 24)
        Me.ComboVrstaDok.TabIndex = 79
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator1, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator2, Me.ToolStripButton5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1684, 40)
        Me.ToolStrip1.TabIndex = 68
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(32, 32)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Izradi novu šemu knjiženja"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 37)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.ToolTipText = "Otvori šemu knjiženja iz arhive"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 37)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.ToolTipText = "Sačuvaj ovu šemu knjiženja"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(36, 37)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        Me.ToolStripButton4.ToolTipText = "Dodaj ovu šemu knjiženja u predloške"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(36, 37)
        Me.ToolStripButton5.Text = "ToolStripButton5"
        Me.ToolStripButton5.ToolTipText = "Izbriši ovu šemu knjiženja"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label12.Location = New System.Drawing.Point(0, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(1684, 36)
        Me.Label12.TabIndex = 69
        Me.Label12.Text = "Šema knjiženja  nije odabrana"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox33
        '
        Me.ComboBox33.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox33.DropDownWidth = 480
        Me.ComboBox33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ComboBox33.FormattingEnabled = True
        Me.ComboBox33.Location = New System.Drawing.Point(542, 180)
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox33.Size = New System.Drawing.Size(264, 23)
        Me.ComboBox33.TabIndex = 70
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(841, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Label15"
        Me.Label15.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(722, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 72
        Me.Label16.Text = "Label16"
        Me.Label16.Visible = False
        '
        'ComboBox32
        '
        Me.ComboBox32.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox32.DropDownWidth = 300
        Me.ComboBox32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ComboBox32.FormattingEnabled = True
        Me.ComboBox32.Location = New System.Drawing.Point(270, 180)
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox32.Size = New System.Drawing.Size(264, 23)
        Me.ComboBox32.TabIndex = 73
        '
        'ComboBox31
        '
        Me.ComboBox31.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox31.DropDownWidth = 300
        Me.ComboBox31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ComboBox31.FormattingEnabled = True
        Me.ComboBox31.Location = New System.Drawing.Point(0, 180)
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox31.Size = New System.Drawing.Size(264, 23)
        Me.ComboBox31.TabIndex = 74
        '
        'DataGridKonto
        '
        Me.DataGridKonto.AllowUserToAddRows = False
        Me.DataGridKonto.AllowUserToDeleteRows = False
        Me.DataGridKonto.AllowUserToResizeRows = False
        Me.DataGridKonto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridKonto.EnableHeadersVisualStyles = False
        Me.DataGridKonto.Location = New System.Drawing.Point(-54, 409)
        Me.DataGridKonto.Name = "DataGridKonto"
        Me.DataGridKonto.Size = New System.Drawing.Size(832, 438)
        Me.DataGridKonto.TabIndex = 81
        Me.DataGridKonto.Visible = False
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(169, 230)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(45, 44)
        Me.Button1.TabIndex = 82
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem
        '
        Me.EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem.Name = "EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem"
        Me.EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem.Size = New System.Drawing.Size(323, 22)
        Me.EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem.Text = "Eksportuj šemu knjiženja u drugu firmu -  firme"
        '
        'frmSema
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1684, 885)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DataGridKonto)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ComboBox31)
        Me.Controls.Add(Me.ComboBox32)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.ComboBox33)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBox8)
        Me.Controls.Add(Me.ComboBox7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmSema"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Uredjivanje šeeme knjiženja"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.DataGridKonto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents DatotekaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NovaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OtvoriToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents SpremiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpremiKaoPredlozakToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents ZatvoriToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Button2 As Button
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn
    Friend WithEvents Button6 As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboVrstaDok As ComboBox
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents UredjivanjeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IzbrisiOvuSemuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents DodajOvuŠemuUPredloškeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton5 As ToolStripButton
    Friend WithEvents ComboBox33 As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents ComboBox32 As ComboBox
    Friend WithEvents ComboBox31 As ComboBox
    Friend WithEvents DataGridKonto As DataGridView
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Button1 As Button
    Friend WithEvents AlatiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportujŠemuIzDrugeFirmeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EksportujŠemuKnjiženjaUDruguFirmuFirmeToolStripMenuItem As ToolStripMenuItem
End Class
