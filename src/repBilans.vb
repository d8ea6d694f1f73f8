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

    Public Overrides Property ResourceName() As String
        Get
            Return "repBilans.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "quaviria.repBilans.rpt"
        End Get
        Set
            'do nothing
        End Set
    End Property
End Class
