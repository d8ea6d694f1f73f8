Public Class frmWelcome
    Inherits System.Windows.Forms.Form
End Class
