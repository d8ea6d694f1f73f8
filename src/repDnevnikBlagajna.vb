Option Strict Off
Option Explicit On

'''<summary>
'''Report repDnevnikBlagajna: the cash book: dnevnikblagajne.
'''</summary>
Public Class repDnevnikBlagajna
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' Sets the cash book up as one table (dnevnikblagajne), with the listed columns laid out in
    ''' that order, plus a fixed title.
    ''' </summary>
    Public Sub New()
        MyBase.New
        DodajTabelu("dnevnikblagajne", "rbr", "datum", "tem1", "tem2", "opis", "partnernaziv", "ulaz", "izlaz")
        DodajNatpis(0, "Naslov", "DNEVNIK BLAGAJNE")
        ' Empty text objects go in the page header (section 1) and, on the next line, the page
        ' footer (section 4), to be set by name.
        DodajTekst(1, "Text8", "Text30", "Text31")
        DodajTekst(4, "Text21", "Text13", "Text27")
    End Sub
End Class
