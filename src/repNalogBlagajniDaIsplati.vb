Option Strict Off
Option Explicit On

'''<summary>
'''Report repNalogBlagajniDaIsplati: the cash payment order: the dnevnikblagajne rows of one voucher.
'''</summary>
Public Class repNalogBlagajniDaIsplati
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("dnevnikblagajne", "rbr", "datum", "tem1", "tem2", "opis", "partnernaziv", "ulaz", "izlaz")
        DodajNatpis(0, "Naslov", "NALOG BLAGAJNI DA ISPLATI")
        DodajTekst(1, "Text23", "Text24", "Text25")
    End Sub
End Class
