Public Class frmPodesavanje1
    Inherits System.Windows.Forms.Form
End Class
