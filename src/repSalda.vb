Option Strict Off
Option Explicit On

'''<summary>
'''Report repSalda: receivables or payables per partner: saldapartnera.
'''</summary>
Public Class repSalda
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("saldapartnera")
        DodajTekst(1, "Text23", "Text24", "Text25", "Text11", "Text16", "Text13", "Text15")
    End Sub
End Class
