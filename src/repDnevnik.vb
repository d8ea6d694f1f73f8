Option Strict Off
Option Explicit On

'''<summary>
'''Report repDnevnik: the journal: DnevnikTMP_Stampanje as PripremaZaStampu fills it.
'''</summary>
Public Class repDnevnik
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("DnevnikTMP_Stampanje", "brojnaloga", "datumknjizenja", "nazivdok", "brojdok", "datumdokumenta", "konto", "partnernaziv", "duguje", "potrazuje")
        DodajNatpis(0, "Naslov", "DNEVNIK KNJIŽENJA")
        DodajTekst(1, "Text8", "Text9", "Text10", "Text11", "Text12", "Text13")
    End Sub
End Class
