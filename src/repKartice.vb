Option Strict Off
Option Explicit On

'''<summary>
'''Report repKartice: an account card: DnevnikTMP_Stampanje with its running balance.
'''</summary>
Public Class repKartice
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        ' The table, columns and text objects are the same as in repKarticedob, so both cards are
        ' laid out alike.
        DodajTabelu("DnevnikTMP_Stampanje", "brojnaloga", "nazivdok", "brojdok", "datumdokumenta", "konto", "partnernaziv", "duguje", "potrazuje", "saldo")
        ' The page header (section 1), details (section 2) and page footer (section 4) get empty
        ' text objects that are set by name.
        DodajTekst(1, "Text15", "Text8", "Text9", "Text10", "Text11", "Text12", "Text13", "Text6", "Text17", "Text2", "Text18")
        DodajTekst(2, "Text19", "Text21", "Text4")
        DodajTekst(4, "Text16")
    End Sub
End Class
