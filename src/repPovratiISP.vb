Option Strict Off
Option Explicit On

'''<summary>
'''Report repPovratiISP: the VAT refund payments list: povratipdvisplate.
'''</summary>
Public Class repPovratiISP
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("povratipdvisplate")
        DodajTekst(1, "Text23", "Text25", "Text11", "Text16", "Text13", "Text15")
    End Sub
End Class
