Public Class frmPJ

    Public Sub LoadData()
    End Sub

End Class
