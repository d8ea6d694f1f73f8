Option Strict Off
Option Explicit On

'''<summary>
'''Report repNalog: the voucher (nalog za knjizenje): the voucher lines in the temp mdb's dnevnik.
'''</summary>
Public Class repNalog
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("dnevnik", "brojnaloga", "datumknjizenja", "nazivdok", "brojdok", "datumdokumenta", "konto", "partnernaziv", "duguje", "potrazuje")
        DodajNatpis(0, "Naslov", "NALOG ZA KNJIŽENJE")
        DodajTekst(1, "Text8", "Text9", "Text10", "Text11", "Text12", "Text13")
    End Sub
End Class
