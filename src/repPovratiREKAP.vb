Option Strict Off
Option Explicit On

'''<summary>
'''Report repPovratiREKAP: the VAT refund recapitulation: povratipdv.
'''</summary>
Public Class repPovratiREKAP
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
        DodajTabelu("povratipdv")
        DodajTekst(1, "Text23", "Text25", "Text11", "Text16", "Text13", "Text15")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "repPovratiREKAP.rpt"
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
            Return "quaviria.repPovratiREKAP.rpt"
        End Get
        Set
            'do nothing
        End Set
    End Property
End Class
