Option Strict Off
Option Explicit On

'''<summary>
'''Report repPovratiREKAP: the VAT refund recapitulation: povratipdv.
'''</summary>
Public Class repPovratiREKAP
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("povratipdv")
        DodajTekst(1, "Text23", "Text25", "Text11", "Text16", "Text13", "Text15")
    End Sub
End Class
