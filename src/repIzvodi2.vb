Option Strict Off
Option Explicit On

'''<summary>
'''Report repIzvodi2: the open-item statements on A4: zaglavlje, one row per partner.
'''</summary>
Public Class repIzvodi2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("zaglavlje", "firma", "adresa", "pj", "pdv", "nazivdokumenta", "perioddo", "partner", "vrsta")
        DodajNatpis(0, "Naslov", "IZVOD OTVORENIH STAVKI")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "repIzvodi2.rpt"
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
            Return "quaviria.repIzvodi2.rpt"
        End Get
        Set
            'do nothing
        End Set
    End Property
End Class
