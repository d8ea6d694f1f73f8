Public Class frmFindReplace
    Inherits System.Windows.Forms.Form

End Class
