Public Class frmKontniPlan

End Class
