Option Strict Off
Option Explicit On

'''<summary>
'''Report repKartice: an account card: DnevnikTMP_Stampanje with its running balance.
'''</summary>
Public Class repKartice
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("DnevnikTMP_Stampanje", "brojnaloga", "nazivdok", "brojdok", "datumdokumenta", "konto", "partnernaziv", "duguje", "potrazuje", "saldo")
        DodajTekst(1, "Text15", "Text8", "Text9", "Text10", "Text11", "Text12", "Text13", "Text6", "Text17", "Text2", "Text18")
        DodajTekst(2, "Text19", "Text21", "Text4")
        DodajTekst(4, "Text16")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "repKartice.rpt"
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
            Return "quaviria.repKartice.rpt"
        End Get
        Set
            'do nothing
        End Set
    End Property
End Class
