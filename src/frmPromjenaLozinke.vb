Public Class frmPromjenaLozinke
    Inherits System.Windows.Forms.Form
End Class
