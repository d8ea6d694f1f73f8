Public Class frmZamjenakonta

End Class
