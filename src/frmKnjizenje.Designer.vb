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
End Class
