Public Class frmReplaceStavke
    Inherits System.Windows.Forms.Form

End Class
