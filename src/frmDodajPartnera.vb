Public Class frmDodajPartnera
    Inherits System.Windows.Forms.Form
End Class
