Public Class frmREG
    Inherits System.Windows.Forms.Form
    Friend WithEvents TabControl1 As New System.Windows.Forms.TabControl
    Friend WithEvents TextBox4 As New System.Windows.Forms.TextBox
End Class
