Partial Class frmKnjizenje
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListPomoc As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer4 As Timer
    Friend WithEvents ToolStripButton12 As ToolStripButton
    Friend WithEvents Combo2 As ComboBox
    Friend WithEvents Combo1 As ComboBox
    Friend WithEvents Combo3 As ComboBox
    Friend WithEvents Label56 As Label
    Friend WithEvents Timer5 As Timer
    Friend WithEvents Button22 As Button
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents Button23 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents Label60 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents PANULDBR As Panel
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents PANDAPR As Panel
    Friend WithEvents Timer6 As Timer
    Friend WithEvents LabelAK3 As Label
    Friend WithEvents LabelAK1 As Label
    Friend WithEvents LabelAK2 As Label
    Friend WithEvents LabelSG1 As Label
    Friend WithEvents LabelSG2 As Label
    Friend WithEvents LabelSG3 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CheckPomoc As CheckBox
    Friend WithEvents PanFocus As Panel
    Friend WithEvents Timer7 As Timer
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn

    Friend WithEvents ToolStripButton13 As ToolStripButton
    Friend WithEvents ToolStripButton14 As ToolStripButton
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents CheckBox6 As CheckBox

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents ButtonFilter As System.Windows.Forms.Button
    Friend WithEvents ButtonFind As System.Windows.Forms.Button
    Friend WithEvents ButtonNotFilter As System.Windows.Forms.Button
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboVrijednost As System.Windows.Forms.ComboBox
    Friend WithEvents DatePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DatePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DatePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateZak As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxZbirSelekt As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ERKOSRMKToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TabPageNalog As System.Windows.Forms.TabPage = New System.Windows.Forms.TabPage()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.DateOtv = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateZak = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.Button511 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ComboKolona = New System.Windows.Forms.ComboBox()
        Me.ComboVrijednost = New System.Windows.Forms.ComboBox()
        Me.ButtonFilter = New System.Windows.Forms.Button()
        Me.ButtonFind = New System.Windows.Forms.Button()
        Me.ButtonNotFilter = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.GroupBoxZbirSelekt = New System.Windows.Forms.GroupBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.DatePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DatePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DatePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.ListPomoc = New System.Windows.Forms.ListBox()
        Me.DataGridPart = New System.Windows.Forms.DataGridView()
        Me.DataGridKonto = New System.Windows.Forms.DataGridView()
        Me.DataGridSelekt = New System.Windows.Forms.DataGridView()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ComboA1 = New System.Windows.Forms.ComboBox()
        Me.ComboA2 = New System.Windows.Forms.ComboBox()
        Me.ComboA3 = New System.Windows.Forms.ComboBox()
        Me.LabelAK1 = New System.Windows.Forms.Label()
        Me.LabelAK2 = New System.Windows.Forms.Label()
        Me.LabelAK3 = New System.Windows.Forms.Label()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.PANULDBR = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.DateDok = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.PANDAPR = New System.Windows.Forms.Panel()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.DatePrijem = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me.Combo2 = New System.Windows.Forms.ComboBox()
        Me.Combo3 = New System.Windows.Forms.ComboBox()
        Me.LabelSG1 = New System.Windows.Forms.Label()
        Me.LabelSG2 = New System.Windows.Forms.Label()
        Me.LabelSG3 = New System.Windows.Forms.Label()
        Me.PanFocus = New System.Windows.Forms.Panel()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.CheckPomoc = New System.Windows.Forms.CheckBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.DateDokR = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.DatePrijemR = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton25 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton26 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton24 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton22 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton27 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ERKOSRMKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SakrijKolonuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrikažiKoloneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer8 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        CType(Me.DataGridPart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridSelekt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        TabPageNalog.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBoxZbirSelekt.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.PANULDBR.SuspendLayout()
        Me.PANDAPR.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.PanFocus.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton8, Me.ToolStripButton16, Me.ToolStripButton5, Me.ToolStripButton9, Me.ToolStripButton12, Me.ToolStripButton6, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripButton3, Me.ToolStripButton2, Me.ToolStripButton7, Me.ToolStripButton25, Me.ToolStripButton26, Me.ToolStripSeparator7, Me.ToolStripButton24, Me.ToolStripButton21, Me.ToolStripButton19, Me.ToolStripButton22, Me.ToolStripButton17, Me.ToolStripButton18, Me.ToolStripButton4, Me.ToolStripSeparator9, Me.ToolStripButton15, Me.ToolStripButton20, Me.ToolStripButton23, Me.ToolStripSeparator8, Me.ToolStripDropDownButton1, Me.ToolStripSeparator10, Me.ToolStripButton27, Me.ToolStripButton13, Me.ToolStripSeparator11, Me.ToolStripButton11, Me.ToolStripButton10})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1264, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Text = "Novi nalog"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton16.Text = "Otvori nalog"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Text = "Spremi (zaključi) nalog"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.Text = "Pregled štampe"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton12.Text = "PDF"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Text = "Izbriši nalog"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Text = "Automatsko"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Text = "Poluautomatsko"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Text = "Ručno kroz tabelu"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Text = "Spremi tabelu"
        Me.ToolStripButton7.Visible = False
        '
        'ToolStripButton25
        '
        Me.ToolStripButton25.Name = "ToolStripButton25"
        Me.ToolStripButton25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton25.Text = "Ispravka u prozoru"
        '
        'ToolStripButton26
        '
        Me.ToolStripButton26.Name = "ToolStripButton26"
        Me.ToolStripButton26.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton26.Text = "Ispravka u tabeli"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'ToolStripButton24
        '
        Me.ToolStripButton24.Name = "ToolStripButton24"
        Me.ToolStripButton24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton24.Text = "Zbroji odabrane"
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton21.Text = "Izbriši odabrane"
        Me.ToolStripButton21.Visible = False
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton19.Text = "Traži"
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStripButton22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton22.Text = "Traži i zamijeni"
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton17.Text = "Zamjena stavki"
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton18.Text = "Promjena broja naloga"
        Me.ToolStripButton18.Visible = False
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Text = "PS nalog pod brojem 1"
        Me.ToolStripButton4.Visible = False
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton15.Text = "PDV prijava"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton20.Text = "Izvodi"
        '
        'ToolStripButton23
        '
        Me.ToolStripButton23.Name = "ToolStripButton23"
        Me.ToolStripButton23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton23.Text = "Uvoz iz RMK"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Text = "Uvoz iz datoteka"
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ERKOSRMKToolStripMenuItem})
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'ToolStripButton27
        '
        Me.ToolStripButton27.Name = "ToolStripButton27"
        Me.ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton27.Text = "FTP preuzimanje"
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton13.Text = "Poslovna jedinica"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton11.Text = "Podešavanje knjiženja"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton10.Text = "Zatvori"
        '
        'ERKOSRMKToolStripMenuItem
        '
        Me.ERKOSRMKToolStripMenuItem.Name = "ERKOSRMKToolStripMenuItem"
        Me.ERKOSRMKToolStripMenuItem.Text = "ERKOS RMK"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.ComboBox5)
        Me.GroupBox4.Controls.Add(Me.TextBox6)
        Me.GroupBox4.Controls.Add(Me.DateOtv)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox4.Controls.Add(Me.DateZak)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 28)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(600, 100)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.Text = "Broj i opis naloga, datum otvaranja i zatvaranja"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(10, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 22)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "U PRIPREMI"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Location = New System.Drawing.Point(180, 18)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(410, 21)
        Me.ComboBox5.TabIndex = 3
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(10, 45)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(580, 20)
        Me.TextBox6.TabIndex = 4
        '
        'DateOtv
        '
        Me.DateOtv.Mask = "00\.00\.0000"
        Me.DateOtv.Location = New System.Drawing.Point(10, 72)
        Me.DateOtv.Name = "DateOtv"
        Me.DateOtv.Size = New System.Drawing.Size(80, 20)
        Me.DateOtv.TabIndex = 5
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(92, 72)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(20, 20)
        Me.DateTimePicker1.TabIndex = 6
        '
        'DateZak
        '
        Me.DateZak.Mask = "00\.00\.0000"
        Me.DateZak.Location = New System.Drawing.Point(130, 72)
        Me.DateZak.Name = "DateZak"
        Me.DateZak.Size = New System.Drawing.Size(80, 20)
        Me.DateZak.TabIndex = 7
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(212, 72)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(20, 20)
        Me.DateTimePicker2.TabIndex = 8
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Location = New System.Drawing.Point(610, 28)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(220, 100)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.Text = "TRENUTNI ZBIR NALOGA"
        '
        'Label18
        '
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(10, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(200, 22)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "0.00"
        '
        'Label19
        '
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(10, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(200, 22)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "0.00"
        '
        'Label39
        '
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label39.Location = New System.Drawing.Point(10, 70)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(200, 22)
        Me.Label39.TabIndex = 12
        Me.Label39.Text = "0.00"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label62)
        Me.GroupBox9.Controls.Add(Me.Label55)
        Me.GroupBox9.Controls.Add(Me.Label61)
        Me.GroupBox9.Location = New System.Drawing.Point(835, 28)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(170, 100)
        Me.GroupBox9.TabIndex = 13
        Me.GroupBox9.Text = "Zbir faktura"
        '
        'Label62
        '
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label62.Location = New System.Drawing.Point(10, 18)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(150, 22)
        Me.Label62.TabIndex = 14
        Me.Label62.Text = "0.00"
        '
        'Label55
        '
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label55.Location = New System.Drawing.Point(10, 44)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(150, 22)
        Me.Label55.TabIndex = 15
        Me.Label55.Text = "0.00"
        '
        'Label61
        '
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label61.Location = New System.Drawing.Point(10, 70)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(150, 22)
        Me.Label61.TabIndex = 16
        Me.Label61.Text = "0.00"
        '
        'LabelStatus
        '
        Me.LabelStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelStatus.Location = New System.Drawing.Point(1010, 28)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(250, 60)
        Me.LabelStatus.TabIndex = 17
        Me.LabelStatus.Text = "IZRADA NOVOG NALOGA"
        '
        'Button511
        '
        Me.Button511.Location = New System.Drawing.Point(1010, 95)
        Me.Button511.Name = "Button511"
        Me.Button511.Size = New System.Drawing.Size(30, 25)
        Me.Button511.TabIndex = 18
        Me.Button511.Text = "?"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(TabPageNalog)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(5, 132)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(220, 58)
        Me.TabControl1.TabIndex = 19
        '
        'TabPageNalog
        '
        TabPageNalog.Location = New System.Drawing.Point(4, 22)
        TabPageNalog.Name = "TabPageNalog"
        TabPageNalog.Size = New System.Drawing.Size(212, 32)
        TabPageNalog.TabIndex = 20
        TabPageNalog.Text = "Nalog"
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(212, 32)
        Me.TabPage3.TabIndex = 21
        Me.TabPage3.Text = "Odabrane stavke"
        '
        'ComboKolona
        '
        Me.ComboKolona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboKolona.Location = New System.Drawing.Point(230, 138)
        Me.ComboKolona.Name = "ComboKolona"
        Me.ComboKolona.Size = New System.Drawing.Size(170, 21)
        Me.ComboKolona.TabIndex = 22
        '
        'ComboVrijednost
        '
        Me.ComboVrijednost.Location = New System.Drawing.Point(405, 138)
        Me.ComboVrijednost.Name = "ComboVrijednost"
        Me.ComboVrijednost.Size = New System.Drawing.Size(170, 21)
        Me.ComboVrijednost.TabIndex = 23
        '
        'ButtonFilter
        '
        Me.ButtonFilter.Location = New System.Drawing.Point(580, 136)
        Me.ButtonFilter.Name = "ButtonFilter"
        Me.ButtonFilter.Size = New System.Drawing.Size(75, 25)
        Me.ButtonFilter.TabIndex = 24
        Me.ButtonFilter.Text = "Filtriraj"
        '
        'ButtonFind
        '
        Me.ButtonFind.Location = New System.Drawing.Point(660, 136)
        Me.ButtonFind.Name = "ButtonFind"
        Me.ButtonFind.Size = New System.Drawing.Size(75, 25)
        Me.ButtonFind.TabIndex = 25
        Me.ButtonFind.Text = "Traži"
        '
        'ButtonNotFilter
        '
        Me.ButtonNotFilter.Location = New System.Drawing.Point(740, 136)
        Me.ButtonNotFilter.Name = "ButtonNotFilter"
        Me.ButtonNotFilter.Size = New System.Drawing.Size(75, 25)
        Me.ButtonNotFilter.TabIndex = 26
        Me.ButtonNotFilter.Text = "Poništi filter"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(820, 136)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(110, 25)
        Me.Button16.TabIndex = 27
        Me.Button16.Text = "Štampaj odabrano"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(230, 165)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 25)
        Me.Button3.TabIndex = 28
        Me.Button3.Text = "Zaključi nalog"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(345, 165)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(110, 25)
        Me.Button9.TabIndex = 29
        Me.Button9.Text = "Otključaj tabelu"
        '
        'Button15
        '
        Me.Button15.Enabled = False
        Me.Button15.Location = New System.Drawing.Point(460, 165)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(110, 25)
        Me.Button15.TabIndex = 30
        Me.Button15.Text = "Spremi tabelu"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(580, 170)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(40, 15)
        Me.Label44.TabIndex = 31
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(625, 170)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(200, 15)
        Me.Label53.TabIndex = 32
        '
        'GroupBoxZbirSelekt
        '
        Me.GroupBoxZbirSelekt.Controls.Add(Me.Label50)
        Me.GroupBoxZbirSelekt.Controls.Add(Me.Label48)
        Me.GroupBoxZbirSelekt.Controls.Add(Me.Label47)
        Me.GroupBoxZbirSelekt.Visible = False
        Me.GroupBoxZbirSelekt.Location = New System.Drawing.Point(935, 128)
        Me.GroupBoxZbirSelekt.Name = "GroupBoxZbirSelekt"
        Me.GroupBoxZbirSelekt.Size = New System.Drawing.Size(325, 62)
        Me.GroupBoxZbirSelekt.TabIndex = 33
        Me.GroupBoxZbirSelekt.Text = "Odabrano"
        '
        'Label50
        '
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label50.Location = New System.Drawing.Point(8, 22)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(100, 22)
        Me.Label50.TabIndex = 34
        Me.Label50.Text = "0.00"
        '
        'Label48
        '
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label48.Location = New System.Drawing.Point(112, 22)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(100, 22)
        Me.Label48.TabIndex = 35
        Me.Label48.Text = "0.00"
        '
        'Label47
        '
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label47.Location = New System.Drawing.Point(216, 22)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(100, 22)
        Me.Label47.TabIndex = 36
        Me.Label47.Text = "0.00"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(6, 196)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(20, 20)
        Me.Button5.TabIndex = 37
        Me.Button5.Text = "R"
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.Visible = False
        Me.ComboBox10.Location = New System.Drawing.Point(300, 220)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox10.TabIndex = 38
        '
        'ComboBox11
        '
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.Visible = False
        Me.ComboBox11.Location = New System.Drawing.Point(300, 220)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox11.TabIndex = 39
        '
        'ComboBox12
        '
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.Visible = False
        Me.ComboBox12.Location = New System.Drawing.Point(300, 220)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox12.TabIndex = 40
        '
        'ComboBox13
        '
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.Visible = False
        Me.ComboBox13.Items.AddRange(New Object() {"01 - Ulazne fakture za robu i usluge iz zemlje", "02 - Ulazna faktura za vlastitu potrošnju (Vanposlovne svrhe)", "03 - Ulazna faktura – avansna (Dati avansi)", "04 - JCI (Uvoz)", "05 – Ostalo (Fakture za usluge primljene iz inostranstva itd)", "01 - Izlazna faktura za robu i usluge iz zemlje", "02 - Izlazna faktura za vlastitu potrošnju (Vanposlovne svrhe)", "03 - Izlazna faktura – avansna (Primljeni avansi)", "04 - JCI (Izvoz)", "05 – Ostalo (Fakture za usluge izvršene stranom licu itd)"})
        Me.ComboBox13.Location = New System.Drawing.Point(300, 220)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox13.TabIndex = 41
        '
        'DatePicker1
        '
        Me.DatePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePicker1.Visible = False
        Me.DatePicker1.Location = New System.Drawing.Point(300, 220)
        Me.DatePicker1.Name = "DatePicker1"
        Me.DatePicker1.Size = New System.Drawing.Size(100, 20)
        Me.DatePicker1.TabIndex = 42
        '
        'DatePicker2
        '
        Me.DatePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePicker2.Visible = False
        Me.DatePicker2.Location = New System.Drawing.Point(300, 220)
        Me.DatePicker2.Name = "DatePicker2"
        Me.DatePicker2.Size = New System.Drawing.Size(100, 20)
        Me.DatePicker2.TabIndex = 43
        '
        'DatePicker3
        '
        Me.DatePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DatePicker3.Visible = False
        Me.DatePicker3.Location = New System.Drawing.Point(300, 220)
        Me.DatePicker3.Name = "DatePicker3"
        Me.DatePicker3.Size = New System.Drawing.Size(100, 20)
        Me.DatePicker3.TabIndex = 44
        '
        'CheckBox3
        '
        Me.CheckBox3.Visible = False
        Me.CheckBox3.Location = New System.Drawing.Point(300, 196)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(200, 20)
        Me.CheckBox3.TabIndex = 45
        Me.CheckBox3.Text = "Prenesi konto u novu stavku"
        '
        'ListPomoc
        '
        Me.ListPomoc.Visible = False
        Me.ListPomoc.Location = New System.Drawing.Point(300, 240)
        Me.ListPomoc.Name = "ListPomoc"
        Me.ListPomoc.Size = New System.Drawing.Size(350, 150)
        Me.ListPomoc.TabIndex = 46
        '
        'DataGridPart
        '
        Me.DataGridPart.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridPart.Visible = False
        Me.DataGridPart.AllowUserToAddRows = False
        Me.DataGridPart.AllowUserToDeleteRows = False
        Me.DataGridPart.ReadOnly = True
        Me.DataGridPart.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridPart.RowHeadersWidth = 25
        Me.DataGridPart.Location = New System.Drawing.Point(300, 240)
        Me.DataGridPart.Name = "DataGridPart"
        Me.DataGridPart.Size = New System.Drawing.Size(600, 250)
        Me.DataGridPart.TabIndex = 47
        '
        'DataGridKonto
        '
        Me.DataGridKonto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridKonto.Visible = False
        Me.DataGridKonto.AllowUserToAddRows = False
        Me.DataGridKonto.AllowUserToDeleteRows = False
        Me.DataGridKonto.ReadOnly = True
        Me.DataGridKonto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridKonto.RowHeadersWidth = 25
        Me.DataGridKonto.Location = New System.Drawing.Point(300, 240)
        Me.DataGridKonto.Name = "DataGridKonto"
        Me.DataGridKonto.Size = New System.Drawing.Size(500, 250)
        Me.DataGridKonto.TabIndex = 48
        '
        'DataGridSelekt
        '
        Me.DataGridSelekt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridSelekt.Visible = False
        Me.DataGridSelekt.AllowUserToAddRows = False
        Me.DataGridSelekt.ReadOnly = True
        Me.DataGridSelekt.Location = New System.Drawing.Point(5, 195)
        Me.DataGridSelekt.Name = "DataGridSelekt"
        Me.DataGridSelekt.Size = New System.Drawing.Size(1250, 480)
        Me.DataGridSelekt.TabIndex = 49
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.Location = New System.Drawing.Point(5, 195)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(1250, 480)
        Me.DataGridView2.TabIndex = 50
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.ComboA1)
        Me.Panel1.Controls.Add(Me.ComboA2)
        Me.Panel1.Controls.Add(Me.ComboA3)
        Me.Panel1.Controls.Add(Me.LabelAK1)
        Me.Panel1.Controls.Add(Me.LabelAK2)
        Me.Panel1.Controls.Add(Me.LabelAK3)
        Me.Panel1.Controls.Add(Me.CheckBox8)
        Me.Panel1.Controls.Add(Me.CheckBox5)
        Me.Panel1.Controls.Add(Me.GroupBox15)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox8)
        Me.Panel1.Controls.Add(Me.GroupBox7)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Visible = False
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Location = New System.Drawing.Point(190, 127)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(880, 515)
        Me.Panel1.TabIndex = 51
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.SteelBlue
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label30.Location = New System.Drawing.Point(854, 2)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(20, 18)
        Me.Label30.TabIndex = 52
        Me.Label30.Text = "X"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.SteelBlue
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label25.Location = New System.Drawing.Point(0, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(878, 22)
        Me.Label25.TabIndex = 53
        Me.Label25.Text = "AUTOMATSKO KNJIŽENJE PO ŠEMI KNJIŽENJA"
        '
        'ComboA1
        '
        Me.ComboA1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboA1.Location = New System.Drawing.Point(10, 28)
        Me.ComboA1.Name = "ComboA1"
        Me.ComboA1.Size = New System.Drawing.Size(220, 21)
        Me.ComboA1.TabIndex = 54
        '
        'ComboA2
        '
        Me.ComboA2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboA2.Location = New System.Drawing.Point(240, 28)
        Me.ComboA2.Name = "ComboA2"
        Me.ComboA2.Size = New System.Drawing.Size(220, 21)
        Me.ComboA2.TabIndex = 55
        '
        'ComboA3
        '
        Me.ComboA3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboA3.Location = New System.Drawing.Point(470, 28)
        Me.ComboA3.Name = "ComboA3"
        Me.ComboA3.Size = New System.Drawing.Size(220, 21)
        Me.ComboA3.TabIndex = 56
        '
        'LabelAK1
        '
        Me.LabelAK1.Visible = False
        Me.LabelAK1.Location = New System.Drawing.Point(10, 52)
        Me.LabelAK1.Name = "LabelAK1"
        Me.LabelAK1.Size = New System.Drawing.Size(220, 15)
        Me.LabelAK1.TabIndex = 57
        '
        'LabelAK2
        '
        Me.LabelAK2.Visible = False
        Me.LabelAK2.Location = New System.Drawing.Point(240, 52)
        Me.LabelAK2.Name = "LabelAK2"
        Me.LabelAK2.Size = New System.Drawing.Size(220, 15)
        Me.LabelAK2.TabIndex = 58
        '
        'LabelAK3
        '
        Me.LabelAK3.Visible = False
        Me.LabelAK3.Location = New System.Drawing.Point(470, 52)
        Me.LabelAK3.Name = "LabelAK3"
        Me.LabelAK3.Size = New System.Drawing.Size(220, 15)
        Me.LabelAK3.TabIndex = 59
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(700, 28)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(170, 20)
        Me.CheckBox8.TabIndex = 60
        Me.CheckBox8.Text = "Nivelacija cijena"
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(700, 50)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(170, 20)
        Me.CheckBox5.TabIndex = 61
        Me.CheckBox5.Text = "Zadrži vrstu i partnera"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.TextBox7)
        Me.GroupBox15.Controls.Add(Me.Button7)
        Me.GroupBox15.Controls.Add(Me.Button8)
        Me.GroupBox15.Controls.Add(Me.Label57)
        Me.GroupBox15.Controls.Add(Me.Label59)
        Me.GroupBox15.Controls.Add(Me.Label58)
        Me.GroupBox15.Controls.Add(Me.Label60)
        Me.GroupBox15.Location = New System.Drawing.Point(10, 75)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(430, 75)
        Me.GroupBox15.TabIndex = 62
        Me.GroupBox15.Text = "Partner (šifra ili naziv)"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(10, 20)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(300, 20)
        Me.TextBox7.TabIndex = 63
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(315, 18)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(50, 24)
        Me.Button7.TabIndex = 64
        Me.Button7.Text = "Novi"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(370, 18)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(50, 24)
        Me.Button8.TabIndex = 65
        Me.Button8.Text = "Uredi"
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(10, 48)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(50, 15)
        Me.Label57.TabIndex = 66
        Me.Label57.Text = "Mjesto:"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(60, 48)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(150, 15)
        Me.Label59.TabIndex = 67
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(220, 48)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(50, 15)
        Me.Label58.TabIndex = 68
        Me.Label58.Text = "Entitet:"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(270, 48)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(150, 15)
        Me.Label60.TabIndex = 69
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label63)
        Me.GroupBox6.Controls.Add(Me.TextBox10)
        Me.GroupBox6.Controls.Add(Me.PANULDBR)
        Me.GroupBox6.Controls.Add(Me.Label64)
        Me.GroupBox6.Controls.Add(Me.DateDok)
        Me.GroupBox6.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox6.Controls.Add(Me.PANDAPR)
        Me.GroupBox6.Controls.Add(Me.Label65)
        Me.GroupBox6.Controls.Add(Me.ComboBox4)
        Me.GroupBox6.Controls.Add(Me.GroupBox5)
        Me.GroupBox6.Location = New System.Drawing.Point(450, 75)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(420, 150)
        Me.GroupBox6.TabIndex = 70
        Me.GroupBox6.Text = "Dokument"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(10, 22)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(100, 15)
        Me.Label63.TabIndex = 71
        Me.Label63.Text = "Broj dokumenta"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(110, 19)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(120, 20)
        Me.TextBox10.TabIndex = 72
        '
        'PANULDBR
        '
        Me.PANULDBR.Controls.Add(Me.Label26)
        Me.PANULDBR.Controls.Add(Me.TextBox11)
        Me.PANULDBR.Location = New System.Drawing.Point(240, 15)
        Me.PANULDBR.Name = "PANULDBR"
        Me.PANULDBR.Size = New System.Drawing.Size(175, 28)
        Me.PANULDBR.TabIndex = 73
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(0, 7)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(95, 15)
        Me.Label26.TabIndex = 74
        Me.Label26.Text = "Broj kalkulacije"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(95, 4)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(75, 20)
        Me.TextBox11.TabIndex = 75
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(10, 50)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(100, 15)
        Me.Label64.TabIndex = 76
        Me.Label64.Text = "Datum dokumenta"
        '
        'DateDok
        '
        Me.DateDok.Mask = "00\.00\.0000"
        Me.DateDok.Location = New System.Drawing.Point(110, 47)
        Me.DateDok.Name = "DateDok"
        Me.DateDok.Size = New System.Drawing.Size(80, 20)
        Me.DateDok.TabIndex = 77
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker3.Location = New System.Drawing.Point(192, 47)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(20, 20)
        Me.DateTimePicker3.TabIndex = 78
        '
        'PANDAPR
        '
        Me.PANDAPR.Controls.Add(Me.Label66)
        Me.PANDAPR.Controls.Add(Me.DatePrijem)
        Me.PANDAPR.Controls.Add(Me.DateTimePicker4)
        Me.PANDAPR.Location = New System.Drawing.Point(240, 43)
        Me.PANDAPR.Name = "PANDAPR"
        Me.PANDAPR.Size = New System.Drawing.Size(175, 28)
        Me.PANDAPR.TabIndex = 79
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(0, 7)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(85, 15)
        Me.Label66.TabIndex = 80
        Me.Label66.Text = "Datum prijema"
        '
        'DatePrijem
        '
        Me.DatePrijem.Mask = "00\.00\.0000"
        Me.DatePrijem.Location = New System.Drawing.Point(85, 4)
        Me.DatePrijem.Name = "DatePrijem"
        Me.DatePrijem.Size = New System.Drawing.Size(68, 20)
        Me.DatePrijem.TabIndex = 81
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker4.Location = New System.Drawing.Point(154, 4)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(20, 20)
        Me.DateTimePicker4.TabIndex = 82
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(10, 78)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(100, 15)
        Me.Label65.TabIndex = 83
        Me.Label65.Text = "Poreski period"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Location = New System.Drawing.Point(110, 75)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox4.TabIndex = 84
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ComboBox3)
        Me.GroupBox5.Controls.Add(Me.ComboBox2)
        Me.GroupBox5.Location = New System.Drawing.Point(10, 100)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 45)
        Me.GroupBox5.TabIndex = 85
        Me.GroupBox5.Text = "Tip dokumenta UINO (ulazni / izlazni)"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Items.AddRange(New Object() {"01 - Ulazne fakture za robu i usluge iz zemlje", "02 - Ulazna faktura za vlastitu potrošnju (Vanposlovne svrhe)", "03 - Ulazna faktura – avansna (Dati avansi)", "04 - JCI (Uvoz)", "05 – Ostalo (Fakture za usluge primljene iz inostranstva itd)"})
        Me.ComboBox3.Location = New System.Drawing.Point(5, 17)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(193, 21)
        Me.ComboBox3.TabIndex = 86
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Items.AddRange(New Object() {"01 - Izlazna faktura za robu i usluge iz zemlje", "02 - Izlazna faktura za vlastitu potrošnju (Vanposlovne svrhe)", "03 - Izlazna faktura – avansna (Primljeni avansi)", "04 - JCI (Izvoz)", "05 – Ostalo (Fakture za usluge izvršene stranom licu itd)"})
        Me.ComboBox2.Location = New System.Drawing.Point(202, 17)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(193, 21)
        Me.ComboBox2.TabIndex = 87
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox6)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 155)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(430, 100)
        Me.GroupBox1.TabIndex = 88
        Me.GroupBox1.Text = "Podaci sa fakture"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(135, 15)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "Iznos bez PDV"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(150, 19)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(120, 20)
        Me.TextBox1.TabIndex = 90
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(135, 15)
        Me.Label8.TabIndex = 91
        Me.Label8.Text = "Iznos PDV"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(150, 44)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(120, 20)
        Me.TextBox2.TabIndex = 92
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(135, 15)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "Iznos sa PDV"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(150, 69)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(120, 20)
        Me.TextBox3.TabIndex = 94
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(276, 19)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(152, 20)
        Me.CheckBox1.TabIndex = 95
        Me.CheckBox1.Text = "Obračunaj PDV"
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(276, 44)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(152, 20)
        Me.CheckBox6.TabIndex = 96
        Me.CheckBox6.Text = "Iznos u EUR (po kursu)"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(276, 69)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(152, 20)
        Me.CheckBox2.TabIndex = 97
        Me.CheckBox2.Text = "Republika Srpska"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label54)
        Me.GroupBox2.Controls.Add(Me.TextBox13)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.TextBox5)
        Me.GroupBox2.Location = New System.Drawing.Point(450, 230)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 100)
        Me.GroupBox2.TabIndex = 98
        Me.GroupBox2.Text = "Podaci sa kalkulacije"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(11, 22)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(200, 15)
        Me.Label54.TabIndex = 99
        Me.Label54.Text = "Zavisni troškovi"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(235, 20)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(120, 20)
        Me.TextBox13.TabIndex = 100
        Me.TextBox13.Text = "0"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(11, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(200, 15)
        Me.Label10.TabIndex = 101
        Me.Label10.Text = "Prodajna vrijednost bez PDV"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(235, 45)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(120, 20)
        Me.TextBox4.TabIndex = 102
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(11, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(200, 15)
        Me.Label11.TabIndex = 103
        Me.Label11.Text = "Prodajna vrijednost sa PDV"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(235, 70)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(120, 20)
        Me.TextBox5.TabIndex = 104
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label38)
        Me.GroupBox8.Controls.Add(Me.TextBox8)
        Me.GroupBox8.Controls.Add(Me.TextBox9)
        Me.GroupBox8.Location = New System.Drawing.Point(10, 260)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(430, 75)
        Me.GroupBox8.TabIndex = 105
        Me.GroupBox8.Text = "PDV (KUF)"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(10, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(135, 15)
        Me.Label38.TabIndex = 106
        Me.Label38.Text = "PDV koji se može odbiti"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(150, 19)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(120, 20)
        Me.TextBox8.TabIndex = 107
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(150, 44)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(120, 20)
        Me.TextBox9.TabIndex = 108
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextBox12)
        Me.GroupBox7.Controls.Add(Me.DataGridView1)
        Me.GroupBox7.Location = New System.Drawing.Point(10, 340)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(860, 125)
        Me.GroupBox7.TabIndex = 109
        Me.GroupBox7.Text = "Ostala konta (iznos, pa Enter za konta)"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(10, 19)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(120, 20)
        Me.TextBox12.TabIndex = 110
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.Add("Konto", "Konto")
        Me.DataGridView1.Columns.Add("Duguje", "Duguje")
        Me.DataGridView1.Columns.Add("Potrazuje", "Potražuje")
        Me.DataGridView1.Visible = False
        Me.DataGridView1.Location = New System.Drawing.Point(140, 15)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(710, 102)
        Me.DataGridView1.TabIndex = 111
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 475)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 30)
        Me.Button1.TabIndex = 112
        Me.Button1.Text = "Novi dokument"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(130, 475)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 30)
        Me.Button4.TabIndex = 113
        Me.Button4.Text = "Spremi dokument"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(250, 475)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(110, 30)
        Me.Button11.TabIndex = 114
        Me.Button11.Text = "Zaključi nalog"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(370, 475)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 30)
        Me.Button2.TabIndex = 115
        Me.Button2.Text = "Zatvori"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.GroupBox13)
        Me.Panel2.Controls.Add(Me.Button22)
        Me.Panel2.Controls.Add(Me.CheckPomoc)
        Me.Panel2.Controls.Add(Me.Label56)
        Me.Panel2.Controls.Add(Me.GroupBox14)
        Me.Panel2.Controls.Add(Me.GroupBox11)
        Me.Panel2.Controls.Add(Me.GroupBox12)
        Me.Panel2.Controls.Add(Me.DataGridView4)
        Me.Panel2.Controls.Add(Me.Button23)
        Me.Panel2.Controls.Add(Me.Button24)
        Me.Panel2.Controls.Add(Me.Button19)
        Me.Panel2.Controls.Add(Me.Button17)
        Me.Panel2.Controls.Add(Me.Button14)
        Me.Panel2.Controls.Add(Me.Button18)
        Me.Panel2.Visible = False
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Location = New System.Drawing.Point(130, 127)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1000, 580)
        Me.Panel2.TabIndex = 116
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.SteelBlue
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label32.Location = New System.Drawing.Point(974, 2)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(20, 18)
        Me.Label32.TabIndex = 117
        Me.Label32.Text = "X"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.SteelBlue
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label33.Location = New System.Drawing.Point(0, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(998, 22)
        Me.Label33.TabIndex = 118
        Me.Label33.Text = "POLUAUTOMATSKO KNJIŽENJE"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Combo1)
        Me.GroupBox13.Controls.Add(Me.Combo2)
        Me.GroupBox13.Controls.Add(Me.Combo3)
        Me.GroupBox13.Controls.Add(Me.LabelSG1)
        Me.GroupBox13.Controls.Add(Me.LabelSG2)
        Me.GroupBox13.Controls.Add(Me.LabelSG3)
        Me.GroupBox13.Controls.Add(Me.PanFocus)
        Me.GroupBox13.Location = New System.Drawing.Point(10, 24)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(650, 58)
        Me.GroupBox13.TabIndex = 119
        Me.GroupBox13.Text = "Vrsta dokumenta (ulazni / izlazni / ostali)"
        '
        'Combo1
        '
        Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo1.Location = New System.Drawing.Point(8, 16)
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(205, 21)
        Me.Combo1.TabIndex = 120
        '
        'Combo2
        '
        Me.Combo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo2.Location = New System.Drawing.Point(222, 16)
        Me.Combo2.Name = "Combo2"
        Me.Combo2.Size = New System.Drawing.Size(205, 21)
        Me.Combo2.TabIndex = 121
        '
        'Combo3
        '
        Me.Combo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo3.Location = New System.Drawing.Point(436, 16)
        Me.Combo3.Name = "Combo3"
        Me.Combo3.Size = New System.Drawing.Size(205, 21)
        Me.Combo3.TabIndex = 122
        '
        'LabelSG1
        '
        Me.LabelSG1.Visible = False
        Me.LabelSG1.Location = New System.Drawing.Point(8, 40)
        Me.LabelSG1.Name = "LabelSG1"
        Me.LabelSG1.Size = New System.Drawing.Size(205, 14)
        Me.LabelSG1.TabIndex = 123
        '
        'LabelSG2
        '
        Me.LabelSG2.Visible = False
        Me.LabelSG2.Location = New System.Drawing.Point(222, 40)
        Me.LabelSG2.Name = "LabelSG2"
        Me.LabelSG2.Size = New System.Drawing.Size(205, 14)
        Me.LabelSG2.TabIndex = 124
        '
        'LabelSG3
        '
        Me.LabelSG3.Visible = False
        Me.LabelSG3.Location = New System.Drawing.Point(436, 40)
        Me.LabelSG3.Name = "LabelSG3"
        Me.LabelSG3.Size = New System.Drawing.Size(205, 14)
        Me.LabelSG3.TabIndex = 125
        '
        'PanFocus
        '
        Me.PanFocus.Visible = False
        Me.PanFocus.BackColor = System.Drawing.Color.Orange
        Me.PanFocus.Location = New System.Drawing.Point(5, 13)
        Me.PanFocus.Name = "PanFocus"
        Me.PanFocus.Size = New System.Drawing.Size(211, 27)
        Me.PanFocus.TabIndex = 126
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(670, 28)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(100, 50)
        Me.Button22.TabIndex = 127
        Me.Button22.Text = "DODAJ NOVU VRSTU"
        '
        'CheckPomoc
        '
        Me.CheckPomoc.Location = New System.Drawing.Point(780, 28)
        Me.CheckPomoc.Name = "CheckPomoc"
        Me.CheckPomoc.Size = New System.Drawing.Size(115, 20)
        Me.CheckPomoc.TabIndex = 128
        Me.CheckPomoc.Text = "Kontiraj tabelu"
        '
        'Label56
        '
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label56.Location = New System.Drawing.Point(900, 28)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(90, 22)
        Me.Label56.TabIndex = 129
        Me.Label56.Text = "0.00"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.TextBox20)
        Me.GroupBox14.Controls.Add(Me.DateDokR)
        Me.GroupBox14.Controls.Add(Me.DateTimePicker5)
        Me.GroupBox14.Controls.Add(Me.DatePrijemR)
        Me.GroupBox14.Controls.Add(Me.DateTimePicker6)
        Me.GroupBox14.Controls.Add(Me.ComboBox1)
        Me.GroupBox14.Controls.Add(Me.CheckBox4)
        Me.GroupBox14.Controls.Add(Me.CheckBox7)
        Me.GroupBox14.Location = New System.Drawing.Point(10, 82)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(980, 44)
        Me.GroupBox14.TabIndex = 130
        Me.GroupBox14.Text = "Broj dokumenta, datum dokumenta, datum prijema, poreski period"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(8, 16)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(120, 20)
        Me.TextBox20.TabIndex = 131
        '
        'DateDokR
        '
        Me.DateDokR.Mask = "00\.00\.0000"
        Me.DateDokR.Location = New System.Drawing.Point(140, 16)
        Me.DateDokR.Name = "DateDokR"
        Me.DateDokR.Size = New System.Drawing.Size(80, 20)
        Me.DateDokR.TabIndex = 132
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker5.Location = New System.Drawing.Point(222, 16)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(20, 20)
        Me.DateTimePicker5.TabIndex = 133
        '
        'DatePrijemR
        '
        Me.DatePrijemR.Mask = "00\.00\.0000"
        Me.DatePrijemR.Location = New System.Drawing.Point(255, 16)
        Me.DatePrijemR.Name = "DatePrijemR"
        Me.DatePrijemR.Size = New System.Drawing.Size(80, 20)
        Me.DatePrijemR.TabIndex = 134
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker6.Location = New System.Drawing.Point(337, 16)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(20, 20)
        Me.DateTimePicker6.TabIndex = 135
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(370, 16)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox1.TabIndex = 136
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(460, 16)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(130, 20)
        Me.CheckBox4.TabIndex = 137
        Me.CheckBox4.Text = "Zadrži zaglavlje"
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(600, 16)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(250, 20)
        Me.CheckBox7.TabIndex = 138
        Me.CheckBox7.Text = "Bez partnera i tipa UINO"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.RadioButton4)
        Me.GroupBox11.Controls.Add(Me.RadioButton5)
        Me.GroupBox11.Controls.Add(Me.ComboBox7)
        Me.GroupBox11.Controls.Add(Me.ComboBox9)
        Me.GroupBox11.Location = New System.Drawing.Point(10, 130)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(480, 145)
        Me.GroupBox11.TabIndex = 139
        Me.GroupBox11.Text = "Tip dokumenta UINO"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton4.TabIndex = 140
        Me.RadioButton4.Text = "Ulazni"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(100, 18)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton5.TabIndex = 141
        Me.RadioButton5.Text = "Izlazni"
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Items.AddRange(New Object() {"01 - Ulazne fakture za robu i usluge iz zemlje", "02 - Ulazna faktura za vlastitu potrošnju (Vanposlovne svrhe)", "03 - Ulazna faktura – avansna (Dati avansi)", "04 - JCI (Uvoz)", "05 – Ostalo (Fakture za usluge primljene iz inostranstva itd)"})
        Me.ComboBox7.Location = New System.Drawing.Point(10, 42)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(460, 21)
        Me.ComboBox7.TabIndex = 142
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.Items.AddRange(New Object() {"01 - Izlazna faktura za robu i usluge iz zemlje", "02 - Izlazna faktura za vlastitu potrošnju (Vanposlovne svrhe)", "03 - Izlazna faktura – avansna (Primljeni avansi)", "04 - JCI (Izvoz)", "05 – Ostalo (Fakture za usluge izvršene stranom licu itd)"})
        Me.ComboBox9.Location = New System.Drawing.Point(10, 42)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(460, 21)
        Me.ComboBox9.TabIndex = 143
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.TextBox15)
        Me.GroupBox12.Controls.Add(Me.TextBox16)
        Me.GroupBox12.Controls.Add(Me.TextBox17)
        Me.GroupBox12.Controls.Add(Me.TextBox18)
        Me.GroupBox12.Controls.Add(Me.TextBox14)
        Me.GroupBox12.Controls.Add(Me.Button21)
        Me.GroupBox12.Controls.Add(Me.Button20)
        Me.GroupBox12.Location = New System.Drawing.Point(500, 130)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(490, 145)
        Me.GroupBox12.TabIndex = 144
        Me.GroupBox12.Text = "Partner (šifra, naziv, mjesto, entitet, tip)"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(10, 18)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(100, 20)
        Me.TextBox15.TabIndex = 145
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(115, 18)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(365, 20)
        Me.TextBox16.TabIndex = 146
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(10, 45)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(200, 20)
        Me.TextBox17.TabIndex = 147
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(215, 45)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(150, 20)
        Me.TextBox18.TabIndex = 148
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(370, 45)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(110, 20)
        Me.TextBox14.TabIndex = 149
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(10, 75)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(110, 28)
        Me.Button21.TabIndex = 150
        Me.Button21.Text = "Novi partner"
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(125, 75)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(110, 28)
        Me.Button20.TabIndex = 151
        Me.Button20.Text = "Uredi partnera"
        '
        'DataGridView4
        '
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column14})
        Me.DataGridView4.AllowUserToAddRows = True
        Me.DataGridView4.RowHeadersWidth = 25
        Me.DataGridView4.Location = New System.Drawing.Point(10, 281)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.Size = New System.Drawing.Size(880, 250)
        Me.DataGridView4.TabIndex = 152
        '
        'Button23
        '
        Me.Button23.Visible = False
        Me.Button23.Location = New System.Drawing.Point(900, 284)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(90, 32)
        Me.Button23.TabIndex = 153
        '
        'Button24
        '
        Me.Button24.Visible = False
        Me.Button24.Location = New System.Drawing.Point(900, 322)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(90, 32)
        Me.Button24.TabIndex = 154
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(10, 540)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(110, 30)
        Me.Button19.TabIndex = 155
        Me.Button19.Text = "Novi dokument"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(130, 540)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(110, 30)
        Me.Button17.TabIndex = 156
        Me.Button17.Text = "Spremi dokument"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(250, 540)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(110, 30)
        Me.Button14.TabIndex = 157
        Me.Button14.Text = "Zaključi nalog"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(370, 540)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(110, 30)
        Me.Button18.TabIndex = 158
        Me.Button18.Text = "Zatvori"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Konto"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Duguje"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Potražuje"
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.HeaderText = "PDV koji se može odbiti"
        Me.Column7.Name = "Column7"
        '
        'Column8
        '
        Me.Column8.HeaderText = "PDV koji se ne može odbiti"
        Me.Column8.Name = "Column8"
        '
        'Column9
        '
        Me.Column9.HeaderText = "Iznos koji ne podliježe PDV-u"
        Me.Column9.Name = "Column9"
        '
        'Column10
        '
        Me.Column10.HeaderText = "Šifra partnera"
        Me.Column10.Name = "Column10"
        '
        'Column11
        '
        Me.Column11.HeaderText = "Tip dok. UINO"
        Me.Column11.Name = "Column11"
        '
        'Column12
        '
        Me.Column12.HeaderText = "Naziv dokumenta"
        Me.Column12.Name = "Column12"
        '
        'Column13
        '
        Me.Column13.HeaderText = "Broj dokumenta"
        Me.Column13.Name = "Column13"
        '
        'Column14
        '
        Me.Column14.HeaderText = "Naziv konta"
        Me.Column14.Name = "Column14"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SakrijKolonuToolStripMenuItem, Me.PrikažiKoloneToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.SakrijKolonuToolStripMenuItem.Name = "SakrijKolonuToolStripMenuItem"
        Me.SakrijKolonuToolStripMenuItem.Text = "Sakrij kolonu"
        Me.PrikažiKoloneToolStripMenuItem.Name = "PrikažiKoloneToolStripMenuItem"
        Me.PrikažiKoloneToolStripMenuItem.Text = "Prikaži kolone"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'frmKnjizenje
        '
        Me.ClientSize = New System.Drawing.Size(1264, 700)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.Button511)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ComboKolona)
        Me.Controls.Add(Me.ComboVrijednost)
        Me.Controls.Add(Me.ButtonFilter)
        Me.Controls.Add(Me.ButtonFind)
        Me.Controls.Add(Me.ButtonNotFilter)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.GroupBoxZbirSelekt)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ComboBox10)
        Me.Controls.Add(Me.ComboBox11)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.ComboBox13)
        Me.Controls.Add(Me.DatePicker1)
        Me.Controls.Add(Me.DatePicker2)
        Me.Controls.Add(Me.DatePicker3)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.ListPomoc)
        Me.Controls.Add(Me.DataGridPart)
        Me.Controls.Add(Me.DataGridKonto)
        Me.Controls.Add(Me.DataGridSelekt)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.KeyPreview = True
        Me.Name = "frmKnjizenje"
        Me.Text = "Knjiženje naloga"
        CType(Me.DataGridPart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridSelekt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        TabPageNalog.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBoxZbirSelekt.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.PANULDBR.ResumeLayout(False)
        Me.PANDAPR.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.PanFocus.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
