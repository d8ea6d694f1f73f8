Namespace My
    ' The start: frmMain, the MDI container every other window opens in, through its default instance.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.quaviria.frmMain
        End Sub
    End Class
End Namespace
