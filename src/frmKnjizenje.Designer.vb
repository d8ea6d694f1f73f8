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
        Me.ListPomoc = New System.Windows.Forms.ListBox()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.Combo2 = New System.Windows.Forms.ComboBox()
        Me.Combo1 = New System.Windows.Forms.ComboBox()
        Me.Combo3 = New System.Windows.Forms.ComboBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Button22 = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.PANULDBR = New System.Windows.Forms.Panel()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PANDAPR = New System.Windows.Forms.Panel()
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelAK3 = New System.Windows.Forms.Label()
        Me.LabelAK1 = New System.Windows.Forms.Label()
        Me.LabelAK2 = New System.Windows.Forms.Label()
        Me.LabelSG1 = New System.Windows.Forms.Label()
        Me.LabelSG2 = New System.Windows.Forms.Label()
        Me.LabelSG3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckPomoc = New System.Windows.Forms.CheckBox()
        Me.PanFocus = New System.Windows.Forms.Panel()
        Me.Timer7 = New System.Windows.Forms.Timer(Me.components)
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
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.Button511 = New System.Windows.Forms.Button()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton22 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SakrijKolonuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrikažiKoloneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton24 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton25 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton26 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Timer8 = New System.Windows.Forms.Timer(Me.components)
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton27 = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label66 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.DataGridPart = New System.Windows.Forms.DataGridView()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridSelekt = New System.Windows.Forms.DataGridView()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.DateDok = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.DataGridKonto = New System.Windows.Forms.DataGridView()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ComboKolona = New System.Windows.Forms.ComboBox()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.ComboA3 = New System.Windows.Forms.ComboBox()
        Me.ComboA2 = New System.Windows.Forms.ComboBox()
        Me.ComboA1 = New System.Windows.Forms.ComboBox()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.DatePrijem = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.DatePrijemR = New System.Windows.Forms.MaskedTextBox()
        Me.DateDokR = New System.Windows.Forms.MaskedTextBox()
        Me.DateOtv = New System.Windows.Forms.MaskedTextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.ButtonFilter = New System.Windows.Forms.Button()
        Me.ButtonFind = New System.Windows.Forms.Button()
        Me.ButtonNotFilter = New System.Windows.Forms.Button()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboVrijednost = New System.Windows.Forms.ComboBox()
        Me.DatePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DatePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DatePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.DateZak = New System.Windows.Forms.MaskedTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.GroupBoxZbirSelekt = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ERKOSRMKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.SuspendLayout()
        Me.ListPomoc.Name = "ListPomoc"
        Me.Controls.Add(Me.ListPomoc)
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton11)
        Me.CheckBox4.Name = "CheckBox4"
        Me.Controls.Add(Me.CheckBox4)
        Me.CheckBox5.Name = "CheckBox5"
        Me.Controls.Add(Me.CheckBox5)
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton12)
        Me.Combo2.Name = "Combo2"
        Me.Controls.Add(Me.Combo2)
        Me.Combo1.Name = "Combo1"
        Me.Controls.Add(Me.Combo1)
        Me.Combo3.Name = "Combo3"
        Me.Controls.Add(Me.Combo3)
        Me.Label56.Name = "Label56"
        Me.Controls.Add(Me.Label56)
        Me.Button22.Name = "Button22"
        Me.Controls.Add(Me.Button22)
        Me.GroupBox13.Name = "GroupBox13"
        Me.Controls.Add(Me.GroupBox13)
        Me.Button23.Name = "Button23"
        Me.Controls.Add(Me.Button23)
        Me.Button24.Name = "Button24"
        Me.Controls.Add(Me.Button24)
        Me.GroupBox15.Name = "GroupBox15"
        Me.Controls.Add(Me.GroupBox15)
        Me.Label60.Name = "Label60"
        Me.Controls.Add(Me.Label60)
        Me.Label59.Name = "Label59"
        Me.Controls.Add(Me.Label59)
        Me.Label58.Name = "Label58"
        Me.Controls.Add(Me.Label58)
        Me.Label57.Name = "Label57"
        Me.Controls.Add(Me.Label57)
        Me.GroupBox14.Name = "GroupBox14"
        Me.Controls.Add(Me.GroupBox14)
        Me.PANULDBR.Name = "PANULDBR"
        Me.Controls.Add(Me.PANULDBR)
        Me.TextBox11.Name = "TextBox11"
        Me.Controls.Add(Me.TextBox11)
        Me.Label26.Name = "Label26"
        Me.Controls.Add(Me.Label26)
        Me.PANDAPR.Name = "PANDAPR"
        Me.Controls.Add(Me.PANDAPR)
        Me.LabelAK3.Name = "LabelAK3"
        Me.Controls.Add(Me.LabelAK3)
        Me.LabelAK1.Name = "LabelAK1"
        Me.Controls.Add(Me.LabelAK1)
        Me.LabelAK2.Name = "LabelAK2"
        Me.Controls.Add(Me.LabelAK2)
        Me.LabelSG1.Name = "LabelSG1"
        Me.Controls.Add(Me.LabelSG1)
        Me.LabelSG2.Name = "LabelSG2"
        Me.Controls.Add(Me.LabelSG2)
        Me.LabelSG3.Name = "LabelSG3"
        Me.Controls.Add(Me.LabelSG3)
        Me.Panel1.Name = "Panel1"
        Me.Controls.Add(Me.Panel1)
        Me.Panel2.Name = "Panel2"
        Me.Controls.Add(Me.Panel2)
        Me.CheckPomoc.Name = "CheckPomoc"
        Me.Controls.Add(Me.CheckPomoc)
        Me.PanFocus.Name = "PanFocus"
        Me.Controls.Add(Me.PanFocus)
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton13)
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton14)
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton4)
        Me.CheckBox6.Name = "CheckBox6"
        Me.Controls.Add(Me.CheckBox6)
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton15)
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton16)
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton17)
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton18)
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton19)
        Me.GroupBox9.Name = "GroupBox9"
        Me.Controls.Add(Me.GroupBox9)
        Me.Label54.Name = "Label54"
        Me.Controls.Add(Me.Label54)
        Me.Label55.Name = "Label55"
        Me.Controls.Add(Me.Label55)
        Me.Label61.Name = "Label61"
        Me.Controls.Add(Me.Label61)
        Me.Label62.Name = "Label62"
        Me.Controls.Add(Me.Label62)
        Me.Label63.Name = "Label63"
        Me.Controls.Add(Me.Label63)
        Me.Label64.Name = "Label64"
        Me.Controls.Add(Me.Label64)
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton20)
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton21)
        Me.Button511.Name = "Button511"
        Me.Controls.Add(Me.Button511)
        Me.CheckBox7.Name = "CheckBox7"
        Me.Controls.Add(Me.CheckBox7)
        Me.CheckBox8.Name = "CheckBox8"
        Me.Controls.Add(Me.CheckBox8)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.Controls.Add(Me.ToolStrip2)
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton22)
        Me.ToolStripButton23.Name = "ToolStripButton23"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton23)
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton8)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStrip1.Items.Add(Me.ToolStripSeparator7)
        Me.ComboBox1.Name = "ComboBox1"
        Me.Controls.Add(Me.ComboBox1)
        Me.Label65.Name = "Label65"
        Me.Controls.Add(Me.Label65)
        Me.ComboBox4.Name = "ComboBox4"
        Me.Controls.Add(Me.ComboBox4)
        Me.GroupBox10.Name = "GroupBox10"
        Me.Controls.Add(Me.GroupBox10)
        Me.TextBox19.Name = "TextBox19"
        Me.Controls.Add(Me.TextBox19)
        Me.ComboBox5.Name = "ComboBox5"
        Me.Controls.Add(Me.ComboBox5)
        Me.SakrijKolonuToolStripMenuItem.Name = "SakrijKolonuToolStripMenuItem"
        Me.ContextMenuStrip1.Items.Add(Me.SakrijKolonuToolStripMenuItem)
        Me.PrikažiKoloneToolStripMenuItem.Name = "PrikažiKoloneToolStripMenuItem"
        Me.ContextMenuStrip1.Items.Add(Me.PrikažiKoloneToolStripMenuItem)
        Me.ToolStripButton24.Name = "ToolStripButton24"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton24)
        Me.ToolStripButton25.Name = "ToolStripButton25"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton25)
        Me.ToolStripButton26.Name = "ToolStripButton26"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton26)
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStrip1.Items.Add(Me.ToolStripSeparator11)
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStrip1.Items.Add(Me.ToolStripSeparator10)
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStrip1.Items.Add(Me.ToolStripSeparator9)
        Me.Button5.Name = "Button5"
        Me.Controls.Add(Me.Button5)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStrip1.Items.Add(Me.ToolStripSeparator2)
        Me.ToolStripButton27.Name = "ToolStripButton27"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton27)
        Me.Label66.Name = "Label66"
        Me.Controls.Add(Me.Label66)
        Me.TextBox5.Name = "TextBox5"
        Me.Controls.Add(Me.TextBox5)
        Me.TextBox4.Name = "TextBox4"
        Me.Controls.Add(Me.TextBox4)
        Me.Label11.Name = "Label11"
        Me.Controls.Add(Me.Label11)
        Me.Label10.Name = "Label10"
        Me.Controls.Add(Me.Label10)
        Me.TextBox10.Name = "TextBox10"
        Me.Controls.Add(Me.TextBox10)
        Me.ComboBox3.Name = "ComboBox3"
        Me.Controls.Add(Me.ComboBox3)
        Me.ComboBox2.Name = "ComboBox2"
        Me.Controls.Add(Me.ComboBox2)
        Me.TextBox7.Name = "TextBox7"
        Me.Controls.Add(Me.TextBox7)
        Me.DataGridPart.Name = "DataGridPart"
        Me.Controls.Add(Me.DataGridPart)
        Me.TextBox18.Name = "TextBox18"
        Me.Controls.Add(Me.TextBox18)
        Me.TextBox17.Name = "TextBox17"
        Me.Controls.Add(Me.TextBox17)
        Me.TextBox16.Name = "TextBox16"
        Me.Controls.Add(Me.TextBox16)
        Me.TextBox15.Name = "TextBox15"
        Me.Controls.Add(Me.TextBox15)
        Me.ComboBox7.Name = "ComboBox7"
        Me.Controls.Add(Me.ComboBox7)
        Me.ComboBox9.Name = "ComboBox9"
        Me.Controls.Add(Me.ComboBox9)
        Me.TextBox14.Name = "TextBox14"
        Me.Controls.Add(Me.TextBox14)
        Me.DataGridView2.Name = "DataGridView2"
        Me.Controls.Add(Me.DataGridView2)
        Me.DataGridSelekt.Name = "DataGridSelekt"
        Me.Controls.Add(Me.DataGridSelekt)
        Me.LabelStatus.Name = "LabelStatus"
        Me.Controls.Add(Me.LabelStatus)
        Me.DateDok.Name = "DateDok"
        Me.Controls.Add(Me.DateDok)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.Controls.Add(Me.GroupBox4)
        Me.TextBox6.Name = "TextBox6"
        Me.Controls.Add(Me.TextBox6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.Controls.Add(Me.GroupBox3)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.Controls.Add(Me.DateTimePicker2)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.Controls.Add(Me.GroupBox1)
        Me.GroupBox7.Name = "GroupBox7"
        Me.Controls.Add(Me.GroupBox7)
        Me.TextBox3.Name = "TextBox3"
        Me.Controls.Add(Me.TextBox3)
        Me.TextBox1.Name = "TextBox1"
        Me.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.Controls.Add(Me.GroupBox2)
        Me.GroupBox6.Name = "GroupBox6"
        Me.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.Controls.Add(Me.GroupBox5)
        Me.DataGridView1.Name = "DataGridView1"
        Me.Controls.Add(Me.DataGridView1)
        Me.TextBox12.Name = "TextBox12"
        Me.Controls.Add(Me.TextBox12)
        Me.GroupBox8.Name = "GroupBox8"
        Me.Controls.Add(Me.GroupBox8)
        Me.TextBox8.Name = "TextBox8"
        Me.Controls.Add(Me.TextBox8)
        Me.TextBox9.Name = "TextBox9"
        Me.Controls.Add(Me.TextBox9)
        Me.TextBox13.Name = "TextBox13"
        Me.Controls.Add(Me.TextBox13)
        Me.DataGridKonto.Name = "DataGridKonto"
        Me.Controls.Add(Me.DataGridKonto)
        Me.GroupBox11.Name = "GroupBox11"
        Me.Controls.Add(Me.GroupBox11)
        Me.GroupBox12.Name = "GroupBox12"
        Me.Controls.Add(Me.GroupBox12)
        Me.DataGridView4.Name = "DataGridView4"
        Me.Controls.Add(Me.DataGridView4)
        Me.CheckBox2.Name = "CheckBox2"
        Me.Controls.Add(Me.CheckBox2)
        Me.Button11.Name = "Button11"
        Me.Controls.Add(Me.Button11)
        Me.Button14.Name = "Button14"
        Me.Controls.Add(Me.Button14)
        Me.Button15.Name = "Button15"
        Me.Controls.Add(Me.Button15)
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton9)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.Controls.Add(Me.ToolStrip1)
        Me.ComboKolona.Name = "ComboKolona"
        Me.Controls.Add(Me.ComboKolona)
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStrip1.Items.Add(Me.ToolStripDropDownButton1)
        Me.Label19.Name = "Label19"
        Me.Controls.Add(Me.Label19)
        Me.Label18.Name = "Label18"
        Me.Controls.Add(Me.Label18)
        Me.Label39.Name = "Label39"
        Me.Controls.Add(Me.Label39)
        Me.Label3.Name = "Label3"
        Me.Controls.Add(Me.Label3)
        Me.Button4.Name = "Button4"
        Me.Controls.Add(Me.Button4)
        Me.TextBox2.Name = "TextBox2"
        Me.Controls.Add(Me.TextBox2)
        Me.Label25.Name = "Label25"
        Me.Controls.Add(Me.Label25)
        Me.CheckBox1.Name = "CheckBox1"
        Me.Controls.Add(Me.CheckBox1)
        Me.RadioButton3.Name = "RadioButton3"
        Me.Controls.Add(Me.RadioButton3)
        Me.ComboA3.Name = "ComboA3"
        Me.Controls.Add(Me.ComboA3)
        Me.ComboA2.Name = "ComboA2"
        Me.Controls.Add(Me.ComboA2)
        Me.ComboA1.Name = "ComboA1"
        Me.Controls.Add(Me.ComboA1)
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton7)
        Me.DatePrijem.Name = "DatePrijem"
        Me.Controls.Add(Me.DatePrijem)
        Me.TextBox20.Name = "TextBox20"
        Me.Controls.Add(Me.TextBox20)
        Me.Button17.Name = "Button17"
        Me.Controls.Add(Me.Button17)
        Me.DatePrijemR.Name = "DatePrijemR"
        Me.Controls.Add(Me.DatePrijemR)
        Me.DateDokR.Name = "DateDokR"
        Me.Controls.Add(Me.DateDokR)
        Me.DateOtv.Name = "DateOtv"
        Me.Controls.Add(Me.DateOtv)
        Me.Label53.Name = "Label53"
        Me.Controls.Add(Me.Label53)
        Me.Button1.Name = "Button1"
        Me.Controls.Add(Me.Button1)
        Me.Button2.Name = "Button2"
        Me.Controls.Add(Me.Button2)
        Me.Button3.Name = "Button3"
        Me.Controls.Add(Me.Button3)
        Me.Button7.Name = "Button7"
        Me.Controls.Add(Me.Button7)
        Me.Button8.Name = "Button8"
        Me.Controls.Add(Me.Button8)
        Me.Button9.Name = "Button9"
        Me.Controls.Add(Me.Button9)
        Me.Button16.Name = "Button16"
        Me.Controls.Add(Me.Button16)
        Me.Button18.Name = "Button18"
        Me.Controls.Add(Me.Button18)
        Me.Button19.Name = "Button19"
        Me.Controls.Add(Me.Button19)
        Me.Button20.Name = "Button20"
        Me.Controls.Add(Me.Button20)
        Me.Button21.Name = "Button21"
        Me.Controls.Add(Me.Button21)
        Me.ButtonFilter.Name = "ButtonFilter"
        Me.Controls.Add(Me.ButtonFilter)
        Me.ButtonFind.Name = "ButtonFind"
        Me.Controls.Add(Me.ButtonFind)
        Me.ButtonNotFilter.Name = "ButtonNotFilter"
        Me.Controls.Add(Me.ButtonNotFilter)
        Me.ComboBox10.Name = "ComboBox10"
        Me.Controls.Add(Me.ComboBox10)
        Me.ComboBox11.Name = "ComboBox11"
        Me.Controls.Add(Me.ComboBox11)
        Me.ComboBox12.Name = "ComboBox12"
        Me.Controls.Add(Me.ComboBox12)
        Me.ComboBox13.Name = "ComboBox13"
        Me.Controls.Add(Me.ComboBox13)
        Me.ComboVrijednost.Name = "ComboVrijednost"
        Me.Controls.Add(Me.ComboVrijednost)
        Me.DatePicker1.Name = "DatePicker1"
        Me.Controls.Add(Me.DatePicker1)
        Me.DatePicker2.Name = "DatePicker2"
        Me.Controls.Add(Me.DatePicker2)
        Me.DatePicker3.Name = "DatePicker3"
        Me.Controls.Add(Me.DatePicker3)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.Controls.Add(Me.DateTimePicker4)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.Controls.Add(Me.DateTimePicker5)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.Controls.Add(Me.DateTimePicker6)
        Me.DateZak.Name = "DateZak"
        Me.Controls.Add(Me.DateZak)
        Me.Label7.Name = "Label7"
        Me.Controls.Add(Me.Label7)
        Me.Label8.Name = "Label8"
        Me.Controls.Add(Me.Label8)
        Me.Label9.Name = "Label9"
        Me.Controls.Add(Me.Label9)
        Me.Label30.Name = "Label30"
        Me.Controls.Add(Me.Label30)
        Me.Label32.Name = "Label32"
        Me.Controls.Add(Me.Label32)
        Me.Label33.Name = "Label33"
        Me.Controls.Add(Me.Label33)
        Me.Label38.Name = "Label38"
        Me.Controls.Add(Me.Label38)
        Me.Label44.Name = "Label44"
        Me.Controls.Add(Me.Label44)
        Me.Label47.Name = "Label47"
        Me.Controls.Add(Me.Label47)
        Me.Label48.Name = "Label48"
        Me.Controls.Add(Me.Label48)
        Me.Label50.Name = "Label50"
        Me.Controls.Add(Me.Label50)
        Me.GroupBoxZbirSelekt.Name = "GroupBoxZbirSelekt"
        Me.Controls.Add(Me.GroupBoxZbirSelekt)
        Me.CheckBox3.Name = "CheckBox3"
        Me.Controls.Add(Me.CheckBox3)
        Me.RadioButton4.Name = "RadioButton4"
        Me.Controls.Add(Me.RadioButton4)
        Me.RadioButton5.Name = "RadioButton5"
        Me.Controls.Add(Me.RadioButton5)
        Me.TabControl1.Name = "TabControl1"
        Me.Controls.Add(Me.TabControl1)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton1)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton2)
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton3)
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton5)
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton6)
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStrip1.Items.Add(Me.ToolStripButton10)
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStrip1.Items.Add(Me.ToolStripSeparator8)
        Me.ERKOSRMKToolStripMenuItem.Name = "ERKOSRMKToolStripMenuItem"
        Me.ToolStripDropDownButton1.DropDownItems.Add(Me.ERKOSRMKToolStripMenuItem)
        Me.ResumeLayout(False)
    End Sub
End Class
