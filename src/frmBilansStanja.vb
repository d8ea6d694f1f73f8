Public Class frmBilansStanja

End Class
