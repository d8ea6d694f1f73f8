Option Strict Off
Option Explicit On

'''<summary>
'''Report repIzvodi2: the open-item statements on A4: zaglavlje, one row per partner.
'''</summary>
Public Class repIzvodi2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("zaglavlje", "firma", "adresa", "pj", "pdv", "nazivdokumenta", "perioddo", "partner", "vrsta")
        DodajNatpis(0, "Naslov", "IZVOD OTVORENIH STAVKI")
    End Sub
End Class
