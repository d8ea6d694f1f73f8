Option Strict Off
Option Explicit On

'''<summary>
'''Report repPeriodicniBlagajna: the periodic cash report: PeriodicniBlagajna.
'''</summary>
Public Class repPeriodicniBlagajna
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        ' This report has no partnernaziv column, unlike the cash book.
        DodajTabelu("PeriodicniBlagajna", "rbr", "datum", "tem1", "tem2", "opis", "ulaz", "izlaz")
        ' The page header gets seven empty text objects and the page footer (section 4) gets one,
        ' all set by name.
        DodajTekst(1, "Text23", "Text24", "Text25", "Text11", "Text12", "Text13", "Text15")
        DodajTekst(4, "Text5")
    End Sub
End Class
