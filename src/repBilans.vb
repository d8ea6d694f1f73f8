Option Strict Off
Option Explicit On

'''<summary>
'''Report repBilans: the trial balance: brutobilans as modBilans.IzradiBilans fills it.
'''</summary>
Public Class repBilans
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("brutobilans", "konto", "nazivkonta", "pocduguje", "pocpotrazuje", "tekuceduguje", "tekucepotrazuje", "ukupnoduguje", "ukupnopotrazuje", "saldo")
        DodajTekst(1, "Text23", "Text24", "Text25", "Text11", "Text12", "Text13", "Text15")
    End Sub
End Class
