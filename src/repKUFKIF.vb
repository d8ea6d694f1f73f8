Option Strict Off
Option Explicit On

'''<summary>
'''Report repKUFKIF: the book of received or issued invoices: kufkif.
'''</summary>
Public Class repKUFKIF
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("kufkif")
        DodajTekst(1, "Text15", "Text12", "Text13", "Text17", "Text11", "Text20", "Text19")
    End Sub
End Class
