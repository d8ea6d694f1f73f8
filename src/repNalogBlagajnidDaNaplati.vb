Option Strict Off
Option Explicit On

'''<summary>
'''Report repNalogBlagajnidDaNaplati: the cash receipt order: the dnevnikblagajne rows of one voucher.
'''</summary>
Public Class repNalogBlagajnidDaNaplati
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("dnevnikblagajne", "rbr", "datum", "tem1", "tem2", "opis", "partnernaziv", "ulaz", "izlaz")
        DodajNatpis(0, "Naslov", "NALOG BLAGAJNI DA NAPLATI")
        DodajTekst(1, "Text23", "Text24", "Text25")
    End Sub
End Class
