Public Class frmOtvaranjeNaloga
    Inherits System.Windows.Forms.Form

End Class
