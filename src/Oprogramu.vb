Public Class Oprogramu
    Inherits System.Windows.Forms.Form
End Class
