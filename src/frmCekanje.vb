Public Class frmCekanje
    Inherits System.Windows.Forms.Form
End Class
