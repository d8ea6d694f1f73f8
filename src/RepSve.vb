Option Strict Off
Option Explicit On

'''<summary>
'''Report RepSve: all account cards in one: the preformatted lines of svekartice.
'''</summary>
Public Class RepSve
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("svekartice", "red")
    End Sub
End Class
